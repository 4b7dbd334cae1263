''' <summary>
''' One pet (an owned friend), or the user's own entry as FriendsellBase.Master. The timers count the
''' seconds since the pet was fetched or last acted on, paused work or not.
''' </summary>
Public Class PetBase
    Public PetID As String
    Public PetName As String
    Public MyValue As Integer
    Public MyAsset As Integer
    Public MyCash As Integer

    Public AbuseType As Integer
    Public ComfortType As Integer
    ''' <summary>Seconds between two abuses; 0 turns abuse off.</summary>
    Public AbuseInterval As Integer
    ''' <summary>Seconds between two comforts; 0 turns comfort off.</summary>
    Public ComfortInterval As Integer

    ' When each timer stood at 0.
    Private AbuseStart As Date = Now
    Private ComfortStart As Date = Now

    Public ReadOnly Property AbuseTimer As Integer
        Get
            Return CInt(Math.Floor((Now - AbuseStart).TotalSeconds))
        End Get
    End Property

    Public ReadOnly Property ComfortTimer As Integer
        Get
            Return CInt(Math.Floor((Now - ComfortStart).TotalSeconds))
        End Get
    End Property

    ''' <summary>
    ''' Mode 0 is the abuse timer, 1 the comfort timer. -1 sets the timer back to 0; any other value
    ''' moves it by that many seconds.
    ''' </summary>
    Public Sub AdjustTimer(value As Integer, mode As Integer)
        Dim Start As Date = If(mode = 0, AbuseStart, ComfortStart)
        Start = If(value = -1, Now, Start.AddSeconds(-value))
        If mode = 0 Then AbuseStart = Start Else ComfortStart = Start
    End Sub
End Class
