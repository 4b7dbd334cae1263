''' <summary>
''' Shows one log session's records in a three-column list (time, type, text) and lets the user
''' search, filter by type, delete checked rows, sort and copy them. MyShow holds the full session
''' and SearchResult holds the last search output. The load handler first sets SearchResult to
''' MyShow, so filtering and deleting before any search act on every record. Search always starts
''' from MyShow, the type filter is applied on top of SearchResult, and the list shown after a
''' search or delete is SearchResult without the type filter. Most handlers swallow exceptions, but
''' the copy handlers show them in a message box.
''' </summary>
Public Class FormRecords
    Public MyShow As StructureType.RecordList
    Public SearchResult As StructureType.RecordList

#Region "Show Functions"
    Private Sub FormRecords_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The list is filled first, then SetLogType registers every type of this session in
        ' Variables.Filter so the filter dialog can offer them.
        RefreshRecords(MyShow)
        SearchResult = MyShow
        SetLogType()

        'Aero 效果
        FunctionOuter.UseAero(Handle, New FunctionOuter.Margins() With {.Bottom = 62})
    End Sub

    Public Sub RefreshRecords(ShowList As StructureType.RecordList)
        Try
            ' The title always comes from MyShow, not ShowList, so it names the session even while
            ' a search result is shown.
            Me.Text = MyShow.AppName & " v" & MyShow.Version & " " & MyShow.Time
            ListRecords.Items.Clear()
            ' Each record becomes one row: Time is the item text, and LogType and LogText are
            ' sub-items 1 and 2, the indexes the copy and delete handlers read back.
            For Each Record In ShowList.Records
                Dim RecordItem As New ListViewItem
                RecordItem.Text = Record.Time
                RecordItem.SubItems.Add(Record.LogType)
                RecordItem.SubItems.Add(Record.LogText)
                ListRecords.Items.Add(RecordItem)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 展示所有的、符合任一指定项目的（列表）记录
    ''' </summary>
    Public Sub RefreshRecords(ShowList As StructureType.RecordList, TypeFilter As List(Of String))
        Try
            Me.Text = MyShow.AppName & " v" & MyShow.Version & " " & MyShow.Time
            ListRecords.Items.Clear()

            '遍历所有记录
            For Each Record In ShowList.Records
                ' A record is kept when its LogType equals any entry of SelectedFilter, so an
                ' empty SelectedFilter shows no rows.
                Dim HaveCommon As Boolean = False

                '遍历所有需要展示的种类
                For Each Filter As String In SelectedFilter
                    If Filter = Record.LogType Then
                        HaveCommon = True
                        Exit For
                    End If
                Next

                '若包含任一项指定类别，则写入条目
                If HaveCommon = True Then
                    Dim RecordItem As New ListViewItem
                    RecordItem.Text = Record.Time
                    RecordItem.SubItems.Add(Record.LogType)
                    RecordItem.SubItems.Add(Record.LogText)
                    ListRecords.Items.Add(RecordItem)
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetLogType()
        Try
            '遍历所有记录
            For Each Record In MyShow.Records
                ' Only types not yet in Variables.Filter are added, so the list grows across calls
                ' without duplicates; records typed A, B, A with an empty Filter leave it as A, B.
                Dim UniqueType As Boolean = True

                '遍历全部已知种类
                For Each [Type] In Variables.Filter

                    '若记录类别在已知种类中，则不添加类别
                    If Record.LogType = [Type] Then
                        UniqueType = False
                        Exit For
                    End If
                Next

                '若未知，添加类别
                If UniqueType = True Then Variables.Filter.Add(Record.LogType)

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonFilter_Click(sender As System.Object, e As System.EventArgs) Handles ButtonFilter.Click
        Try
            SetLogType()
            Dim FormFilter As New FormFilter
            FormFilter.Owner = Me
            FormFilter.ShowDialog()
            ' The dialog is modal, so PressedOK is read only after it closes; on cancel the
            ' current rows stay as they are.
            If FormFilter.PressedOK Then
                RefreshRecords(SearchResult, SelectedFilter)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Delete Record"
    Private Sub ButtonDelSelected_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDelSelected.Click
        Try
            'DelSelected
            ' Only a session taken out of LogList goes back, at its own place; the current session is not in it.
            Dim Place As Integer = LogList.IndexOf(MyShow)
            ' The position is taken before any record changes, and the entry is put back at the
            ' same index so LogList keeps its order; when MyShow is not found, both steps are
            ' skipped.
            If Place >= 0 Then LogList.RemoveAt(Place)
            For Index As Integer = 0 To ListRecords.Items.Count - 1
                If ListRecords.Items(Index).Checked Then
                    ' The record is rebuilt from the row's three columns, and Remove drops the
                    ' first equal record from each list, so two checked identical rows remove two
                    ' records.
                    Dim Record As New StructureType.Record
                    Record.Time = ListRecords.Items(Index).Text
                    Record.LogType = ListRecords.Items(Index).SubItems(1).Text
                    Record.LogText = ListRecords.Items(Index).SubItems(2).Text
                    MyShow.Records.Remove(Record)
                    SearchResult.Records.Remove(Record)
                End If
            Next
            If Place >= 0 Then LogList.Insert(Place, MyShow)

            'Refresh
            RefreshRecords(SearchResult)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Copy Record"
    Private Sub ButtonCopyAll_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCopyAll.Click, MenuCopyAll.Click
        Try
            Dim TextAll As String = ""
            For Each Item As ListViewItem In ListRecords.Items
                ' Each visible row becomes one line like [time][type]text, so only what the
                ' current search or filter shows is copied.
                TextAll &= "[" & Item.Text & "]" & "[" & Item.SubItems(1).Text & "]" & Item.SubItems(2).Text & Environment.NewLine
            Next

            My.Computer.Clipboard.SetText(TextAll)
        Catch ex As Exception
            MsgBox(ex.Message, , "Error")
        End Try
    End Sub

    Private Sub MenuCopyText_Click(sender As System.Object, e As System.EventArgs) Handles MenuCopyText.Click
        Try
            If ListRecords.SelectedItems.Count > 0 Then
                ' Only the first selected row is used, and only its text column.
                My.Computer.Clipboard.SetText(ListRecords.SelectedItems(0).SubItems(2).Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "Error")
        End Try
    End Sub

Private Sub MenuCopyRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCopyRow.Click
    Try
        If ListRecords.SelectedItems.Count > 0 Then
            My.Computer.Clipboard.SetText("[" & ListRecords.SelectedItems(0).Text & "]" & "[" & ListRecords.SelectedItems(0).SubItems(1).Text & "]" & ListRecords.SelectedItems(0).SubItems(2).Text)
        End If
    Catch ex As Exception
        MsgBox(ex.Message, , "Error")
    End Try
End Sub
#End Region

#Region "Search"
Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
    Try
        ' The search always runs over the full MyShow, not the previous result, and it replaces
        ' SearchResult, which later filtering and deleting then use.
        SearchResult = SearchRecord(TextSearch.Text, MyShow, CheckRegex.Checked)
        RefreshRecords(SearchResult)
    Catch ex As Exception
    End Try
End Sub
#End Region

#Region "Form Events"
    Private Sub ListRecords_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListRecords.ColumnClick
        Try
            ' Setting ListViewItemSorter makes the ListView sort at once by the clicked column's
            ' index.
            ListRecords.ListViewItemSorter = New ListViewItemComparer(e.Column)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FormRecords_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' This keeps the list filling the form. An 800 by 600 form gives a 784 by 500 list,
            ' and with columns 0 and 1 at 150 and 100 the text column gets 784 - 250 - 30 = 504.
            ListRecords.Size = New Size(Me.Size.Width - 16, Me.Size.Height - 100)
            ListRecords.Columns(2).Width = ListRecords.Size.Width - ListRecords.Columns(0).Width - ListRecords.Columns(1).Width - 30
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
