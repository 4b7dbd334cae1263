' Holds one automaton setting (CASetting), the program-wide configuration file (AWConfiguration)
' and the startup sequence. A CASetting is filled from an XML node by FromXmlNode. Its Type then
' selects every label returned by Name, Localized and LocalizedOffset. The "Others" labels are
' paired with values from SettingProgress, which formats Runtime or looks up pet data. At startup,
' Initialize sets up the log, loads config.xml through XmlSerializer into the shared config, and
' then InitUI fills the main form from that config.
Imports VelleVik.SeldaVio
Imports System.Xml
Imports System.IO

Public Class CASetting
    ''' <summary>The kinds of automaton a setting can drive.</summary>
    Public Enum CAType
        FarmOwner
        Fishery
        MatchStealer
        Shepherd
        FishManager
        Bartender
        PetFights
    End Enum

    #Region "Information"
    ''' <summary>Not to be written to configuration file</summary>
    Public RuntimeStatus As AutomatonStatus = AutomatonStatus.Offline

    ''' <summary>
    ''' Each CAType member maps to a fixed display name. Any value outside the enum, such as an
    ''' integer cast in, gets the fallback name.
    ''' </summary>
    Public ReadOnly Property Name As String
        Get
            Select Case Type
                Case CAType.FarmOwner
                    Return "庄园管理"
                Case CAType.Fishery
                    Return "鱼场管理"
                Case CAType.MatchStealer
                    Return "偷菜工具"
                Case CAType.Shepherd
                    Return "牧场管理"
                Case CAType.FishManager
                    Return "捕鱼机工具"
                Case CAType.Bartender
                    Return "调酒师"
                Case CAType.PetFights
                    Return "宠物大赛支持"
                Case Else
                    Return "未知"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the label for the form field named by key, chosen by Type. A key or Type with no
    ''' entry falls out of the Select blocks and reaches the final Return Nothing. For "Others",
    ''' several lines are returned, joined by CRLF.
    ''' </summary>
    Public ReadOnly Property Localized(key As String) As String
        Get
            Select Case key
                Case "Name"
                    Return Name
                Case "Owner"
                    Select Case Type
                        Case CAType.FarmOwner
                            Return "庄园: "
                        Case CAType.Fishery
                            Return "鱼场: "
                        Case CAType.MatchStealer, CAType.FishManager, CAType.PetFights
                            Return "目标: "
                        Case CAType.Bartender
                            Return "酒馆: "
                        Case CAType.Shepherd
                            Return "牧场: "
                    End Select
                Case "Interval"
                    Select Case Type
                        Case CAType.Bartender
                            Return "调酒时间: "
                        Case CAType.MatchStealer,
                             CAType.PetFights
                            Return "偷菜间隔: "
                        Case CAType.FarmOwner,
                             CAType.Fishery
                            Return "浇水间隔: "
                        Case CAType.Shepherd,
                             CAType.FishManager
                            Return "收集间隔: "
                    End Select
                Case "Canceled"
                    Select Case Type
                        Case CAType.Bartender
                            Return "自动调酒"
                        Case CAType.FarmOwner,
                             CAType.Fishery
                            Return "自动浇水"
                        Case CAType.PetFights
                            Return "自动比赛"
                        Case CAType.MatchStealer
                            Return "自动偷菜"
                        Case CAType.Shepherd,
                             CAType.FishManager
                            Return "自动收集"
                    End Select
                Case "Others"
                    Dim ret As New List(Of String)
                    Select Case Type
                        Case CAType.Bartender
                            ret.Add("温和: ")
                            ret.Add("迷乱: ")
                        Case CAType.Shepherd
                            ret.Add("草地: ")
                        Case CAType.Fishery
                            ret.Add("饵场: ")
                        Case CAType.FishManager
                            ret.Add("捕鱼机: ")
                            ret.Add("宝珠: ")
                        Case CAType.MatchStealer
                            ret.Add("温柔度: ")
                        Case CAType.PetFights
                            ret.Add("参赛宠物: ")
                            ret.Add("累计场次: ")
                            ret.Add("累计奖励: ")
                    End Select
                    ' Each label is concatenated with SettingProgress(label). A label with no
                    ' value there gets Nothing, which concatenates as empty, so only the label
                    ' shows. For PetFights this gives three lines: the pet name, the round count
                    ' and the reward. A Type with no case gives an empty string.
                    Return String.Join(vbCrLf, (From o In ret Select o & SettingProgress(o)).ToArray)
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' These keys must match the labels built in Localized exactly, including the trailing colon
    ''' and space. Change both places together or the values go missing.
    ''' </summary>
    Public ReadOnly Property SettingProgress(key As String) As String
        Get
            Select Case key
                Case "浇水间隔: ", "偷菜间隔: ", "调酒时间: ", "收集间隔: "
                    ' Runtime is formatted without IsInterval. A Runtime of 90 shows "1m 30s ",
                    ' and 0 shows an empty string rather than a not-enabled marker.
                    Return Functions.GetTimeRegular(Runtime, False)
                Case "参赛宠物: "
                    Return GetComboPetName(PetsId)
                Case "累计场次: ", "累计奖励: "
                    ' Looks up the stored data for the pet named by Others, then picks the rounds
                    ' or reward field by the same label.
                    Return GetPetData(_PetsData.GetPetsDatum(PetsId), key)
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Extra labels shown next to those from Localized. It returns Nothing where a Type has no
    ''' extra label, including every Type under "Name".
    ''' </summary>
    Public ReadOnly Property LocalizedOffset(key As String) As String()
        Get
            Select Case key
                Case "Name"
                    Return Nothing
                Case "Owner"
                    Select Case Type
                        Case CAType.FarmOwner
                            Return {"偷菜他人: "}
                        Case CAType.Fishery
                            Return {"赶鱼工具: "}
                        Case Else
                            Return Nothing
                    End Select
                Case "Interval"
                    Select Case Type
                        Case CAType.MatchStealer,
                             CAType.PetFights,
                             CAType.Fishery
                            Return {"执行时浮动时间: "}
                        Case CAType.Shepherd
                            Return {"自动出售吃的基数: "}
                    End Select
                Case "Canceled"
                    Select Case Type
                        Case CAType.FarmOwner
                            Return {"自动偷菜"}
                        Case CAType.Fishery
                            Return {"自动赶鱼"}
                        Case CAType.Shepherd
                            Return {"自动出售", "自动购羊"}
                        Case CAType.FishManager
                            Return {"自动扩展", "自动购宝珠"}
                        Case CAType.Bartender
                            Return {"自动调配", "自动上菜", "自动找酒馆狮子打工"}
                        Case CAType.MatchStealer
                            Return {"影响温柔度", "自动领取每日"}
                    End Select
            End Select
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ConfigCacheName As String
        Get
            ' For an ID of "42" this gives "cache.comfort.42.Cache", so two settings with the same
            ' ID share one cache name.
            Return "cache.comfort." & ID & ".Cache"
        End Get
    End Property
    #End Region
    #Region "Cache"
    Public Cache As Object
    #End Region
    #Region "Setting"
    ''' <summary>
    ''' Set only from the ID attribute in FromXmlNode. A node without that attribute makes
    ''' FromXmlNode return Nothing.
    ''' </summary>
    Public ID As String

    Public Type As CAType

    ''' <summary>Wait before execute timer
    ''' Will show <see cref="Functions.GetTimeRegular"></see></summary>
    Public Property Runtime As Integer
        Get
            Return mRuntime
        End Get
        Set(value As Integer)
            mRuntime = value
            ' -1 is stored as 0, so Runtime never reads back -1. Other negative values are kept as
            ' given.
            If value = -1 Then mRuntime = 0
        End Set
    End Property
    Private mRuntime As Integer = 0

    ''' <summary>Initialize the runtime.</summary>
    Public Property Interval() As Integer
        Get
            ' Clamped on read as well as on write, so the default 0 of mInterval reads back as
            ' MinTimer.
            Return Math.Max(mInterval, MinTimer)
        End Get
        Set(ByVal value As Integer)
            ' mInterval is raised to at least MinTimer, but Runtime receives the unclamped value.
            ' Setting Interval to -1 therefore leaves Interval at MinTimer and Runtime at 0.
            mInterval = Math.Max(value, MinTimer)
            Runtime = value
        End Set
    End Property
    Private mInterval As Integer

    ''' <summary>
    ''' For some type of CA, Interval equals to ActionInterval. This could sometime cause problem.
    ''' This property offer a standalone execution of the partial interval.
    ''' </summary>
    ''' <remarks>DO NOT set value while reading.</remarks>
    Public Property ActionInterval() As Integer
        Get
            Return Math.Max(mActionInterval, MinTimer)
        End Get
        Set(ByVal value As Integer)
            ' Unlike Interval, the raw value is stored and only clamped on read, and Runtime is
            ' left untouched.
            mActionInterval = value
        End Set
    End Property
    Private mActionInterval As Integer

    Public Owner As String
    Public Others As Object

    ''' <summary>The pet a PetFights setting enters, as its Others element names it.</summary>
    Public ReadOnly Property PetsId As String
        Get
            ' FromXmlNode stores the element text in Others, so CStr returns that text as given.
            Return CStr(Others)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Fills this instance in place and returns Me rather than a new object. Without an ID
    ''' attribute it stops and returns Nothing. Child elements are applied in document order, so a
    ''' repeated element overrides earlier ones. Because Interval also sets Runtime, a Runtime
    ''' element placed before Interval is overwritten. Unknown elements and non-element nodes are
    ''' skipped.
    ''' </summary>
    Public Function FromXmlNode(source As XmlNode) As CASetting

        'These stuffs are necessary therefore messy.
        For Each item As XmlAttribute In source.Attributes
            If item.Name = "ID" Then ID = item.Value
        Next
        If ID Is Nothing Then Return Nothing

        For Each xn As XmlNode In source.ChildNodes()
            If xn.NodeType = XmlNodeType.Element Then
                If xn.LocalName = "Interval" Then
                    ' CInt throws on non-numeric text, and the exception leaves FromXmlNode with
                    ' the fields read so far already set.
                    Interval = CInt(xn.InnerText)
                ElseIf xn.LocalName = "ActionInterval" Then
                    ActionInterval = CInt(xn.InnerText)
                ElseIf xn.LocalName = "Owner" Then
                    Owner = xn.InnerText
                ElseIf xn.LocalName = "Others" Then
                    Others = xn.InnerText
                ElseIf xn.LocalName = "Runtime" Then
                    ' Assigning the text to the Integer property relies on an implicit conversion,
                    ' which throws on non-numeric text. "-1" becomes 0 through the Runtime setter.
                    Runtime = xn.InnerText
                ElseIf xn.LocalName = "Type" Then
                    ' Enum.Parse accepts the member name or its number and throws on an unknown
                    ' name. The result is converted to CAType implicitly.
                    Type = [Enum].Parse(GetType(CAType), xn.InnerText)
                End If
            End If
        Next


        Return Me
    End Function
End Class

Public Enum AutomatonStatus
    Offline
End Enum

''' <summary>An automaton that runs the actions of one setting.</summary>
Public Interface IAutomaton
End Interface

''' <summary>A comfort or abuse type: the id that is posted to the site, and the name the lists show.</summary>
Public Class CAType
    Public PostID As String
    Public Name As String

    ''' <summary>
    ''' A combo box shows each item through ToString, so the lists filled in InitUI display Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

''' <summary>The program's settings, kept in config.xml beside the program.</summary>
Public Class AWConfiguration
    Public LoginURL As String
    ''' <summary>Seconds between two redraws of the timer list.</summary>
    Public uiRefreshTick As Integer
    Public InstantExcutingResetTimer As Boolean
    Public AbuseTypes As New List(Of CAType)
    Public ComfortTypes As New List(Of CAType)

    ''' <summary>
    ''' XmlSerializer maps public fields by name into a new instance. A missing file or malformed
    ''' XML throws to the caller, and Using still closes the reader.
    ''' </summary>
    Public Shared Function Read(path As String) As AWConfiguration
        Using ReadOut As New StreamReader(path)
            Return CType(New Serialization.XmlSerializer(GetType(AWConfiguration)).Deserialize(ReadOut), AWConfiguration)
        End Using
    End Function

    ''' <summary>
    ''' Overwrites the file at path with every public field, including both type lists with each
    ''' PostID and Name.
    ''' </summary>
    Public Sub Save(path As String)
        Using SaveIn As New StreamWriter(path)
            Call New Serialization.XmlSerializer(GetType(AWConfiguration)).Serialize(SaveIn, Me)
        End Using
    End Sub
End Class

Module Initialization
    ''' <summary>
    ''' Logging is set up first so later errors can be recorded, then the configuration is read,
    ''' then the form is filled. A failure in logging setup is swallowed silently. A failure reading
    ''' config.xml is reported through AddError, and InitUI still runs under its own error handling.
    ''' </summary>
    Public Sub Initialize()
        Try
            Dim VerStr As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
                & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
            Logger.InitLog(My.Application.Info.DirectoryPath & "\AutoWork.log", "AutoWork", "Evo", VerStr, "Reminiscence")
        Catch ex As Exception
        End Try
        Try
            Dim configlocation As String = My.Application.Info.DirectoryPath & "\config.xml"
            config = AWConfiguration.Read(configlocation)
        Catch ex As Exception
            AddError(ex.Message, "Reading Configuration")
        End Try
        InitUI()
    End Sub

    ''' <summary>
    ''' Resets the form: both combos are refilled from the configured types, the credential boxes
    ''' are emptied, the pet lists are cleared, the instant checkbox is taken from config and the
    ''' offset mode goes to its first entry. Clearing first lets this run again without duplicate
    ''' entries. Any exception is reported through AddError and skips the remaining steps.
    ''' </summary>
    Public Sub InitUI()
        Try
            With MainForm
                .ComboAbuse.Items.Clear()
                .ComboComfort.Items.Clear()
                For Each s As CAType In config.AbuseTypes
                    .ComboAbuse.Items.Add(s)
                Next
                For Each s As CAType In config.ComfortTypes
                    .ComboComfort.Items.Add(s)
                Next
                .TextMail.Text = ""
                .TextPwd.Text = ""
                .ListPets.Items.Clear()
                .ListPetsData.Items.Clear()
                .CheckInstant.Checked = config.InstantExcutingResetTimer
                .ToolOffsetMode.SelectedIndex = 0
            End With
        Catch ex As Exception
            AddError(ex.Message, "Initializing UI")
        End Try
    End Sub

End Module
