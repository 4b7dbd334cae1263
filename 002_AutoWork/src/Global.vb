' Shared state for the whole program, plus two logging helpers that write tagged records through
' the shared Logger and discard any exception the logger throws, so a logging failure never
' reaches the caller.
Imports VelleVik

Module Variables

    '全局变量定义
    Public Logger As New SeldaVio.MainCore
    Public config As AWConfiguration
    Public UITick As Integer = 0
    Public Action As Boolean = False
    Public MyUser As UserBase
    Public Instant As Boolean = False
    Public OnSystem As Boolean = False
    Public LoginThread, WorkThread As Threading.Thread
    ''' <summary>
    ''' Each of these arrays is declared with upper bound 0, so it starts with exactly one element.
    ''' </summary>
    Public SavedPetIDs(0) As String
    Public SavedAbuseTimers(0), SavedComfortTimers(0) As Integer
    Public InitRefresh As Boolean = True
    ''' <summary>The shortest interval of a setting, in seconds.</summary>
    Public Const MinTimer As Integer = 60
    Public _PetsData As New PetsData

End Module

Module Message

    Public Sub AddError(ErrorMessage As String, ePosition As String)
        Try
            ' The position is wrapped in angle brackets ahead of the text, e.g. position
            ' "GET.Method" and text "timeout" give "<GET.Method>timeout".
            Variables.Logger.AddRecord("Error", "<" & ePosition & ">" & ErrorMessage)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub AddEvent(EventMessage As String)
        Try
            Variables.Logger.AddRecord("Event", EventMessage)
        Catch ex As Exception
        End Try
    End Sub

End Module
