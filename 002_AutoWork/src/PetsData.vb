''' <summary>
''' Contest totals of each pet, keyed by pet ID. Nothing in this program runs contests yet, so nothing
''' fills it and every pet reads as 0.
''' </summary>
Public Class PetsData
    Private Data As New Dictionary(Of String, PetsDatum)

    Public Function GetPetsDatum(PetID As String) As PetsDatum
        Dim Datum As PetsDatum = Nothing
        If PetID IsNot Nothing AndAlso Data.TryGetValue(PetID, Datum) Then Return Datum
        Return New PetsDatum
    End Function
End Class

Public Class PetsDatum
    Public Rounds As Integer
    Public Reward As Integer
End Class
