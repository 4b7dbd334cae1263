Imports VelleVik.SeldaVio

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The log library's jobs, through MainCore and the windows it opens.</summary>
Public Class LogTests
    ''' <summary>
    ''' NewLog sets this to a new temp file, so no two tests share a log. Tests reread it with
    ''' ReadRecord.
    ''' </summary>
    Private FileName As String

    ''' <summary>
    ''' Writes the given number of earlier sessions to a new log file, then starts the current session
    ''' on it with three records of two types.
    ''' </summary>
    Private Function NewLog(Earlier As Integer) As MainCore
        ' LogList is shared by every MainCore, so it is emptied first. As the first test shows,
        ' InitLog fills it with the sessions already in the file.
        Variables.LogList.Clear()
        FileName = Path.Combine(Path.GetTempPath(), "seldavio-" & Guid.NewGuid().ToString("N") & ".xml")
        ' Each earlier logger writes its own session on Shutdown, so the file holds Earlier1,
        ' Earlier2, … in that order.
        For i As Integer = 1 To Earlier
            Dim Before As New MainCore
            Before.InitLog(FileName, "Earlier" & i, "E", "0." & i, "I")
            Before.AddRecord("Event", "earlier run " & i)
            Before.Shutdown()
        Next
        ' The current session is not shut down, so it stays in memory as NowRecord, apart from
        ' LogList.
        Dim Logger As New MainCore
        Logger.InitLog(FileName, "Now", "N", "1.0", "I")
        Logger.AddRecord("Event", "started")
        Logger.AddRecord("Error", "disk full")
        Logger.AddRecord("Event", "stopped 42")
        Return Logger
    End Function

    Private Function OpenLogWindow(Logger As MainCore) As MainForm
        Logger.ShowForm()
        ' ShowForm opens a MainForm; the last open one is taken as the one just shown.
        Return Application.OpenForms.OfType(Of MainForm)().Last()
    End Function

    ''' <summary>
    ''' Starts a log with the given number of earlier sessions, opens the detail window of the current
    ''' session (the log window's last row), runs Check on it, then closes the log window.
    ''' </summary>
    Private Sub WithCurrentSession(Earlier As Integer, Check As Action(Of FormRecords))
        Dim Window As MainForm = OpenLogWindow(NewLog(Earlier))
        Try
            ' The current session is the last row. Selecting it and clicking ButtonShowLog opens a
            ' FormRecords for it.
            Window.ListRecord.Items(Window.ListRecord.Items.Count - 1).Selected = True
            Window.ButtonShowLog.PerformClick()
            Check(Application.OpenForms.OfType(Of FormRecords)().Last())
        Finally
            ' Closing in Finally keeps a failed check from leaving windows open for later tests,
            ' which run one at a time because of the assembly attribute.
            Window.Close()
        End Try
    End Sub

    Private Function Shown(Records As FormRecords) As String()
        ' SubItems(2) holds the record text. Sorting makes the checks independent of row order.
        Return Records.ListRecords.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub ShutdownWritesTheSessionAndSaveLeavesItOut()
        Dim Logger As MainCore = NewLog(1)
        ' Before any save, LogList holds only the earlier session that InitLog read.
        Assert.Equal("earlier run 1", Variables.LogList.Single().Records.Single().LogText)

        ' Save writes the file without the current session, so reloading with ReadRecord lists
        ' only Earlier1.
        Logger.Save()
        MyFunction.ReadRecord(FileName)
        Assert.Equal({"Earlier1"}, Variables.LogList.Select(Function(s) s.AppName))

        ' Shutdown adds the current session to the file. A new InitLog on it reads both sessions
        ' back with their records in the order added, and starts an empty NowRecord.
        Logger.Shutdown()
        Dim Reader As New MainCore
        Reader.InitLog(FileName, "Later", "L", "2.0", "I")
        Assert.Equal({"Earlier1", "Now"}, Variables.LogList.Select(Function(s) s.AppName))
        Assert.Equal({"Event", "Error", "Event"}, Variables.LogList(1).Records.Select(Function(r) r.LogType))
        Assert.Empty(Variables.NowRecord.Records)
    End Sub

    <Fact>
    Public Sub LogWindowListsDeletesSavesAndClears()
        Dim Window As MainForm = OpenLogWindow(NewLog(2))
        Try
            ' SubItems(1) holds the application name; Names reads the list again on each call.
            Dim Names = Function() Window.ListRecord.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
            Assert.Equal({"Earlier1", "Earlier2", "Now"}, Names())

            Window.ListRecord.Items(0).Selected = True
            ' Deleting row 0 drops Earlier1. Save then writes the remaining earlier session and,
            ' as in the first test, leaves the current one out.
            Window.ButtonDelete.PerformClick()
            Assert.Equal({"Earlier2", "Now"}, Names())
            Window.ButtonSave.PerformClick()
            MyFunction.ReadRecord(FileName)
            Assert.Equal({"Earlier2"}, Variables.LogList.Select(Function(s) s.AppName))

            ' ClearLog empties the earlier sessions in the file as well, while the current
            ' session's row stays.
            Window.ButtonClearLog.PerformClick()
            Assert.Equal({"Now"}, Names())
            MyFunction.ReadRecord(FileName)
            Assert.Empty(Variables.LogList)
        Finally
            Window.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DetailWindowSearchesPlainAndByPattern()
        WithCurrentSession(0, Sub(Records)
                                  ' Sets the text and the pattern box, clicks search and returns
                                  ' the sorted text of the shown rows.
                                  Dim Search = Function(Text As String, IsRegex As Boolean)
                                                   Records.TextSearch.Text = Text
                                                   Records.CheckRegex.Checked = IsRegex
                                                   Records.ButtonSearch.PerformClick()
                                                   Return Shown(Records)
                                               End Function
                                  Assert.Equal({"disk full", "started", "stopped 42"}, Shown(Records))
                                  Assert.Equal({"stopped 42"}, Search("stop", False))
                                  ' Without the pattern box, \d+$ is matched as plain text and
                                  ' finds nothing. With it, only the record ending in digits is
                                  ' shown. A malformed pattern shows no rows instead of throwing
                                  ' out of the click.
                                  Assert.Empty(Search("\d+$", False))
                                  Assert.Equal({"stopped 42"}, Search("\d+$", True))
                                  Assert.Empty(Search("(", True))
                              End Sub)
    End Sub

    ''' <summary>Answers the next filter dialog: checks the given types, then clicks the button.</summary>
    Private Sub AnswerFilter(Types As String(), Button As String)
        ' Set up before the click, because ButtonFilter shows FormFilter modally and the click
        ' only returns once the dialog is closed.
        AnswerDialog(Sub(Form)
                         Dim Dialog As FormFilter = CType(Form, FormFilter)
                         For i As Integer = 0 To Dialog.ListTypes.Items.Count - 1
                             ' Sets every item, so types not asked for are unticked even if
                             ' SelectedFilter had ticked them.
                             Dialog.ListTypes.SetItemChecked(i, Types.Contains(Dialog.ListTypes.Items(i)))
                         Next
                         If Button = "OK" Then Dialog.ButtonOK.PerformClick() Else Dialog.ButtonCancel.PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Public Sub FilterDialogShowsTheChosenTypesAndCancelChangesNothing()
        ' SelectedFilter outlives each test; Nothing leaves every type unticked when FormFilter
        ' loads.
        Variables.SelectedFilter = Nothing
        WithCurrentSession(0, Sub(Records)
                                  AnswerFilter({"Error"}, "OK")
                                  Records.ButtonFilter.PerformClick()
                                  ' OK with only Error ticked shows just the error record and
                                  ' stores that one type.
                                  Assert.Equal({"disk full"}, Shown(Records))
                                  Assert.Equal({"Error"}, Variables.SelectedFilter)

                                  ' Cancel with another type ticked changes neither the shown rows
                                  ' nor SelectedFilter.
                                  AnswerFilter({"Event"}, "Cancel")
                                  Records.ButtonFilter.PerformClick()
                                  Assert.Equal({"disk full"}, Shown(Records))
                                  Assert.Equal({"Error"}, Variables.SelectedFilter)
                              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteCheckedRemovesThoseRecordsAndKeepsTheSessionsOnce()
        WithCurrentSession(1, Sub(Records)
                                  ' Ticking a row's check box, not selecting it, marks it for
                                  ' ButtonDelSelected.
                                  Records.ListRecords.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text = "disk full").Checked = True
                                  Records.ButtonDelSelected.PerformClick()
                                  Assert.Equal({"started", "stopped 42"}, Shown(Records))
                                  ' The deletion reaches NowRecord too, and the earlier session is
                                  ' still listed once.
                                  Assert.Equal(2, Variables.NowRecord.Records.Count)
                                  Assert.Equal({"Earlier1"}, Variables.LogList.Select(Function(s) s.AppName))
                                  ' Deleting within a search result still removes only the ticked
                                  ' record from the view and from NowRecord.
                                  Records.TextSearch.Text = "st"
                                  Records.ButtonSearch.PerformClick()
                                  Records.ListRecords.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text = "stopped 42").Checked = True
                                  Records.ButtonDelSelected.PerformClick()
                                  Assert.Equal({"started"}, Shown(Records))
                                  Assert.Equal("started", Variables.NowRecord.Records.Single().LogText)
                              End Sub)
    End Sub

    <Fact>
    Public Sub CopyAllPutsEveryShownRowOnTheClipboard()
        WithCurrentSession(0, Sub(Records)
                                  Records.ButtonCopyAll.PerformClick()
                                  ' Each shown row becomes one line of clipboard text; empty
                                  ' pieces are dropped.
                                  Dim Lines As String() = Clipboard.GetText().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                                  Assert.Equal(3, Lines.Length)
                                  ' A line is the time to hundredths of a second in brackets, then
                                  ' the type in brackets, then the text.
                                  Assert.Matches("^\[\d\d:\d\d:\d\d\.\d\d\]\[Error\]disk full$", Lines.Single(Function(l) l.Contains("disk")))
                              End Sub)
    End Sub
End Class
