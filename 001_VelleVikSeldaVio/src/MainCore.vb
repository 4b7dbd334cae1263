' Keeps the current log session in the shared Variables.NowRecord. InitLog sets the file name and
' builds a fresh record list, and both AddRecord overloads append to that list, so InitLog has to
' run first. ShowForm opens a MainForm only while Variables.IsFormActive is false. Save and
' Shutdown both call SaveLog and differ only in the flag they pass. Each public method swallows
' any exception, so failures leave no trace.
Imports System.IO

Public Class MainCore
    Private IsInited As Boolean = False
    Public Sub New()
    End Sub
    Public Sub ShowForm()
        Try
            If Not Variables.IsFormActive Then
                Dim LogForm As New MainForm
                LogForm.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Save()
        SaveLog(False)
    End Sub
    Public Sub Shutdown()
        SaveLog(True)
    End Sub

    Public Sub InitLog(ByVal FileName As String, ByVal AppName As String, ByVal Edition As String, ByVal Version As String, ByVal InnerEdition As String)
        Try
            Variables.LogFileName = FileName
            ' A missing log file is not an error, and the file is read before NowRecord is
            ' replaced with the new session.
            If File.Exists(FileName) Then
                ReadRecord(FileName)
            End If
            Variables.NowRecord = New StructureType.RecordList
            Variables.NowRecord.Records = New List(Of StructureType.Record)
            Variables.NowRecord.AppName = AppName
            Variables.NowRecord.EditionTitle = Edition
            Variables.NowRecord.Version = Version
            Variables.NowRecord.InnerEdition = InnerEdition
            Variables.NowRecord.Time = Now.ToString
        Catch ex As Exception

        End Try
    End Sub
    Public Sub AddRecord(ByVal rType As String, ByVal Content As String)
        Try
            Dim aRecord As New StructureType.Record
            aRecord.LogType = rType
            aRecord.LogText = Content
            ' The time of day keeps hundredths, e.g. "14:05:09.12", also on a whole second.
            aRecord.Time = Now.TimeOfDay.ToString("hh\:mm\:ss\.ff")
            Variables.NowRecord.Records.Add(aRecord)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This overload stores the given record as it is and does not stamp a time on it.
    ''' </summary>
    Public Sub AddRecord(ByVal sRecord As StructureType.Record)
        Try
            Variables.NowRecord.Records.Add(sRecord)
        Catch ex As Exception

        End Try
    End Sub
End Class
