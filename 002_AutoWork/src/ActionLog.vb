''' <summary>
''' Records one action: its type, the automaton that ran it, and the local time taken when the
''' instance is constructed. All three are fixed once the object exists.
''' </summary>
Public Class ActionLog
    Private mCAType As CAType
    Public ReadOnly Property ActionType As CAType
        Get
            Return mCAType
        End Get
    End Property

    Private mRunner As IAutomaton
    Public ReadOnly Property Runner As IAutomaton
        Get
            Return mRunner
        End Get
    End Property
    Sub New(Action As CAType, _Runner As IAutomaton)
        mCAType = Action
        mRunner = _Runner
    End Sub

    Private mTime As Date = Now
    Public ReadOnly Property Time As Date
        Get
            Return mTime
        End Get
    End Property
End Class
