''' <summary>
''' Lists every known record type from Variables.Filter as a checkable list, ticking those already
''' in SelectedFilter. OK replaces SelectedFilter with a new list of the ticked types, sets
''' PressedOK and closes. Cancel closes without touching either, so PressedOK stays False. Errors in
''' both handlers are swallowed.
''' </summary>
Public Class FormFilter
    Public PressedOK As Boolean = False

    Private Sub FormFilter_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            '列出全部已知种类，已选中的种类打勾
            ListTypes.Items.Clear()
            For Each [Type] As String In Variables.Filter
                ListTypes.Items.Add([Type], SelectedFilter IsNot Nothing AndAlso SelectedFilter.Contains([Type]))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        Try
            SelectedFilter = New List(Of String)
            For Each [Type] As String In ListTypes.CheckedItems
                SelectedFilter.Add([Type])
            Next
            PressedOK = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
