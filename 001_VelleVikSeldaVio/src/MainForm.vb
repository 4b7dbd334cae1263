''' <summary>
''' Main window that lists log records and lets the user view, delete, save, clear and export them.
''' RefreshList rebuilds the ListView from LogList and then appends NowRecord as the last row. Other
''' handlers change LogList or call SaveLog and ReadRecord, then call RefreshList so the rows match
''' the data. Rows are matched back to records by their Time text, or by all four columns when
''' deleting. Nearly every handler swallows exceptions in an empty Catch, so failures leave the UI
''' unchanged without any message.
''' </summary>
Public Class MainForm
    Private Sub MainForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsFormActive = False
    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            SetLogLinkText(LogFileName)
            IsFormActive = True
            RefreshList()
            CheckTopMost.Checked = Me.TopMost
        Catch ex As Exception

        End Try

        ' This runs outside the Try, so an exception here escapes the Load handler. The 72-pixel
        ' bottom margin is passed to UseAero together with the form's handle.
        FunctionOuter.UseAero(Me.Handle, New FunctionOuter.Margins() With {.Bottom = 72})
    End Sub

    Private Sub LinkLog_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles LinkLog.LinkClicked
        Try
            ' This opens CompletePath, the full path, not the link text, which may be shortened.
            ' The VB And operator evaluates both conditions every time.
            If LinkLog.Text <> "None" And IO.File.Exists(CompletePath) Then
                FunctionOuter.OpenSelectFile(CompletePath)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetLogLinkText(sPath As String)
        Try
            CompletePath = sPath
            Dim sDirectory As String = IO.Path.GetDirectoryName(sPath)
            Dim sFileName As String = IO.Path.GetFileName(sPath)

            Using Measure As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(Measure)

                ' The text is measured on a throwaway 1x1 bitmap, so no visible control needs to
                ' be drawn. A path up to 580 pixels wide is shown whole.
                If g.MeasureString(sPath, LinkLog.Font).Width <= 580 Then
                    LinkLog.Text = sPath
                    Exit Sub
                End If

                Do While g.MeasureString(sDirectory + "...\" + sFileName, LinkLog.Font).Width > 580
                    ' Each pass drops five characters from the end of the directory until
                    ' "dir...\file" fits within 580 pixels. If the directory gets shorter than
                    ' five characters first, Substring throws and the Catch leaves the old link
                    ' text in place.
                    sDirectory = sDirectory.Substring(0, sDirectory.Length - 5)
                Loop
                LinkLog.Text = sDirectory + "...\" + sFileName
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Sub RefreshList() Handles ButtonRefresh.Click
        Try
            ' EndUpdate is in the Finally block, so the list repaints again even if filling it
            ' fails.
            ListRecord.BeginUpdate()
            ListRecord.Items.Clear()
            For Each aryOneLog As StructureType.RecordList In LogList
                Dim LogItem = New ListViewItem
                LogItem.Text = aryOneLog.Time
                LogItem.SubItems.Add(aryOneLog.AppName)
                LogItem.SubItems.Add(aryOneLog.Version)
                LogItem.SubItems.Add(aryOneLog.EditionTitle)
                ListRecord.Items.Add(LogItem)
            Next
            ' NowRecord is always added as the final row, after the saved entries.
            Dim NowItem = New ListViewItem
            NowItem.Text = NowRecord.Time
            NowItem.SubItems.Add(NowRecord.AppName)
            NowItem.SubItems.Add(NowRecord.Version)
            NowItem.SubItems.Add(NowRecord.EditionTitle)
            ListRecord.Items.Add(NowItem)
        Catch ex As Exception

        Finally
            ListRecord.EndUpdate()
        End Try
    End Sub

    Private Sub ButtonShowLog_Click(sender As System.Object, e As System.EventArgs) Handles ButtonShowLog.Click
        Try
            If ListRecord.SelectedItems.Count > 0 Then
                Dim Time As String = ListRecord.SelectedItems(0).Text
                ' Records are found by their Time text alone. The current record is checked first,
                ' and with duplicate times the first match in LogList opens.
                If NowRecord.Time = Time Then
                    With New FormRecords
                        .MyShow = NowRecord
                        .Owner = Me
                        ' The new window copies the main window's TopMost setting only when it
                        ' opens. Changing the setting later does not affect windows already open.
                        .TopMost = Me.TopMost
                        .Show()
                    End With
                Else
                    For Each aryLog As StructureType.RecordList In LogList
                        If aryLog.Time = Time Then
                            With New FormRecords
                                .MyShow = aryLog
                                .Owner = Me
                                .TopMost = Me.TopMost
                                .Show()
                            End With
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonClearLog_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClearLog.Click
        Try
            ' The clear comes before SaveLog and ReadRecord, and RefreshList runs last so the view
            ' shows what ReadRecord leaves in LogList.
            LogList.Clear()
            SaveLog(False)
            ReadRecord(LogFileName)
            RefreshList()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonSave_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSave.Click
        Try
            SaveLog(False)
            ReadRecord(LogFileName)
            RefreshList()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDelete.Click
        Try
            If ListRecord.SelectedItems.Count > 0 Then
                For i As Integer = 0 To ListRecord.SelectedItems.Count - 1
                    For j As Integer = 0 To LogList.Count - 1
                        ' All four columns must match. Exit For removes just the first matching
                        ' record for each selected row, so an exact duplicate stays in the list.
                        If LogList(j).Time = ListRecord.SelectedItems(i).Text And _
                            LogList(j).AppName = ListRecord.SelectedItems(i).SubItems(1).Text And _
                            LogList(j).Version = ListRecord.SelectedItems(i).SubItems(2).Text And _
                            LogList(j).EditionTitle = ListRecord.SelectedItems(i).SubItems(3).Text Then

                            LogList.RemoveAt(j)
                            Exit For
                        End If
                    Next
                Next
                RefreshList()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListRecord_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
        Handles ListRecord.ColumnClick
        ' Assigning a new sorter makes the ListView sort again by the clicked column's index.
        ListRecord.ListViewItemSorter = New ListViewItemComparer(e.Column)
    End Sub

    Private Sub ListRecord_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListRecord.MouseDoubleClick
        Try
            If ListRecord.SelectedItems.Count > 0 Then
                ' Passing Nothing is harmless because the show handler reads only the current
                ' selection.
                ButtonShowLog_Click(Nothing, Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonExport_Click(sender As System.Object, e As System.EventArgs) Handles ButtonExport.Click
        Try
            ' The button text acts as a two-step state: the first click shows checkboxes and
            ' relabels the button, and the second click goes through the checked items.
            If ButtonExport.Text = "导出日志" Then
                ListRecord.CheckBoxes = True
                ButtonExport.Text = "确认导出"
            ElseIf ButtonExport.Text = "确认导出" Then
                For Each itemExport As ListViewItem In ListRecord.Items
                    If itemExport.Checked = True Then

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckTopMost_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckTopMost.CheckedChanged
        Try
            Me.TopMost = CheckTopMost.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MainForm_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        Try
            ' The list follows the form size with fixed insets. For example, an 800x600 form gives
            ' a 784x490 list.
            Me.ListRecord.Size = New Size(Me.Size.Width - 16, Me.Size.Height - 110)
        Catch ex As Exception

        End Try
    End Sub
End Class
