Module Functions
    ''' <summary>
    ''' Example: 3725 gives "1h 2m 5s " with a trailing space. Zero parts are skipped, so 0 gives ""
    ''' unless IsInterval is set.
    ''' </summary>
    Public Function GetTimeRegular(sTime As Integer, Optional IsInterval As Boolean = False) As String
        Dim result As String = ""
        Try
            If IsInterval And sTime = 0 Then Return "未启用"
            Dim hour As Integer = sTime \ 3600
            Dim minute As Integer = Int((sTime - hour * 3600) / 60)
            Dim second As Integer = sTime Mod 60
            If hour <> 0 Then result &= hour & "h "
            If minute <> 0 Then result &= minute & "m "
            If second <> 0 Then result &= second & "s "
        Catch ex As Exception
            AddError(ex.Message, "GetTimeRegular")
        End Try
        Return result
    End Function

    ''' <summary>The name of the signed-in user's pet with this ID, or "" when there is none.</summary>
    Public Function GetComboPetName(PetID As String) As String
        Try
            Return MyUser.Friendsell.GetPetByID(PetID).PetName
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>The contest total that the label names: 累计场次 the rounds, 累计奖励 the reward.</summary>
    Public Function GetPetData(Datum As PetsDatum, key As String) As String
        Select Case key
            Case "累计场次: "
                Return CStr(Datum.Rounds)
            Case "累计奖励: "
                Return CStr(Datum.Reward)
        End Select
        Return Nothing
    End Function
End Module
