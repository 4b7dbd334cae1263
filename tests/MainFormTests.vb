Imports AutoWork

''' <summary>AutoWork's window jobs, through MainForm as the program shows it, against the site stand-in.</summary>
Public Class MainFormTests
    ''' <summary>This thread's main window, new and shown as the program starts it.</summary>
    Private Function ShowWindow() As MainForm
        TestSupport.Start()
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next read builds a
        ' fresh MainForm, whose Load runs on Show.
        AutoWork.My.Forms.MainForm = Nothing
        Dim Window As MainForm = AutoWork.My.Forms.MainForm
        Window.Show()
        Return Window
    End Function

    Private Sub SignIn(Window As MainForm, Pwd As String)
        Window.TextMail.Text = Mail
        Window.TextPwd.Text = Pwd
        Window.ButtonLogin.PerformClick()
    End Sub

    Private Function SignedInWindow() As MainForm
        Dim Window As MainForm = ShowWindow()
        ' No timers from an earlier 刷新 to put back after this sign-in's fetch.
        Variables.SavedPetIDs = {}
        SignIn(Window, Password)
        ' Sign-in and the pet fetch finish only while messages are pumped. Three rows is the
        ' number of pets this user has in users.xml.
        WaitFor(Function() Window.ListPetsData.Items.Count = 3 AndAlso Window.ToolStart.Enabled)
        Return Window
    End Function

    Private Function Pet(Index As Integer) As PetBase
        ' Pets are indexed in MyPets order, the same order as the window's rows.
        Return Variables.MyUser.Friendsell.MyPets(Index)
    End Function

    <Fact>
    Public Sub WrongPasswordShowsTheSitesMessageAndRightOneListsThePets()
        Dim Window As MainForm = ShowWindow()
        ' The type lists are filled when the window loads, before any sign-in.
        Assert.True(Window.ComboAbuse.Items.Count > 0 AndAlso Window.ComboComfort.Items.Count > 0)
        SignIn(Window, "not-it")
        ' The site's message shows up in LabelLoginInfo, and Start stays disabled without a user.
        WaitFor(Function() Window.LabelLoginInfo.Text = "登录帐号或密码错误")
        Assert.Equal("ID: 未登录", Window.LabelUID.Text)
        Assert.False(Window.ToolStart.Enabled)

        Window = SignedInWindow()
        Assert.Equal("ID: 10000001", Window.LabelUID.Text)
        Assert.Equal("昵称: 测试用户", Window.LabelNick.Text)
        ' The first pet's row shows value, asset and cash joined by slashes; LabelMyInfo shows the
        ' master's asset and cash.
        Assert.Equal("3000/5200/120", Window.ListPets.Items(0).SubItems(1).Text)
        Assert.Contains("35000/800", Window.LabelMyInfo.Text)
    End Sub

    <Fact>
    Public Sub SetStoresTypesAndIntervalsForOnePetOrEveryCheckedPet()
        Dim Window As MainForm = SignedInWindow()
        Window.ListPets.Items(0).Selected = True
        ' The pet stores the PostID of the chosen CAType as its AbuseType.
        Window.ComboAbuse.SelectedIndex = 2
        Window.ComboComfort.SelectedIndex = 0
        Window.TextAbuseTick.Text = "605"
        Window.TextComfortTick.Text = "0"
        Window.ButtonSetPet.PerformClick()
        Dim AbuseID As Integer = CInt(CType(Window.ComboAbuse.Items(2), CAType).PostID)
        Assert.Equal({AbuseID, 605, 0}, {Pet(0).AbuseType, Pet(0).AbuseInterval, Pet(0).ComfortInterval})
        ' Without CheckMulti, Set changes only the selected pet.
        Assert.Equal(0, Pet(1).AbuseInterval)

        ' Selecting the pet again loads its stored intervals and abuse type back into the
        ' controls, replacing the index just chosen.
        Window.ListPets.Items(0).Selected = False
        Window.ComboAbuse.SelectedIndex = 0
        Window.ListPets.Items(0).Selected = True
        Assert.Equal({"605", "0"}, {Window.TextAbuseTick.Text, Window.TextComfortTick.Text})
        Assert.Equal(2, Window.ComboAbuse.SelectedIndex)

        ' With CheckMulti, Set applies to every ticked row. CheckAll ticks all three rows and row
        ' 2 is then unticked, so pet 2 keeps its interval of 0.
        Window.CheckMulti.Checked = True
        Window.CheckAll.Checked = True
        Window.ListPets.Items(2).Checked = False
        Window.TextAbuseTick.Text = "3605"
        Window.ButtonSetPet.PerformClick()
        Window.CheckMulti.Checked = False
        Assert.Equal({3605, 3605, 0}, {Pet(0).AbuseInterval, Pet(1).AbuseInterval, Pet(2).AbuseInterval})
    End Sub

    ''' <summary>Gives every pet the same intervals, and its timers the given seconds.</summary>
    Private Sub SetAll(AbuseInterval As Integer, ComfortInterval As Integer, Timers As Integer)
        ' Every pet gets abuse type 3 and comfort type 2. Each timer is reset with -1 first,
        ' because AdjustTimer otherwise adds to the current offset.
        For Each p As PetBase In Variables.MyUser.Friendsell.MyPets
            Variables.MyUser.Friendsell.SetPet(p.PetID, 3, 2, AbuseInterval, ComfortInterval)
            p.AdjustTimer(-1, 0) : p.AdjustTimer(-1, 1)
            p.AdjustTimer(Timers, 0) : p.AdjustTimer(Timers, 1)
        Next
    End Sub

    Private Sub Pump(Seconds As Double)
        ' Keeps messages flowing for the given time; the condition only holds once the deadline
        ' has passed.
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        WaitFor(Function() Now > Deadline)
    End Sub

    <Fact>
    Public Sub WorkerPostsOnlyDuePetsAndNothingWhilePaused()
        Dim Window As MainForm = SignedInWindow()
        ' Every pet gets a 1000 s abuse interval, comfort off and timers at 0, so nothing is due
        ' yet.
        SetAll(1000, 0, 0)
        Dim Before As Integer = GameSite.Site.Posts.Count
        ' The first click starts the worker and the second pauses it.
        Window.ToolStart.PerformClick()
        Window.ToolStart.PerformClick()
        Assert.Equal("继续", Window.ToolStart.Text)
        ' Pet 1's abuse becomes due while paused, and nothing may be posted during the pause.
        ' Comfort stays off despite its timer, because its interval is 0.
        Pet(1).AdjustTimer(2000, 0)
        Pet(1).AdjustTimer(2000, 1)
        Pump(2.5)
        Assert.Empty(PostsSince(Before))

        Window.ToolStart.PerformClick()
        Assert.Equal("暂停", Window.ToolStart.Text)
        ' After resuming, only pet 1's abuse is posted, with type 3 from SetAll. The further pump
        ' and the small AbuseTimer show that the post reset its timer, so it was not posted again.
        WaitFor(Function() PostsSince(Before).Length > 0)
        Pump(2.5)
        Window.ToolStop.PerformClick()
        Assert.Equal("开始", Window.ToolStart.Text)
        Assert.False(Variables.WorkThread.IsAlive)
        Assert.Equal({"abuse pet 20000002 type 3"}, PostsSince(Before))
        Assert.True(Pet(1).AbuseTimer < 10)
        ' Column 3 of pet 1's row shows the off text, because its comfort interval is 0.
        Assert.Equal("未启用", Window.ListPetsData.Items(1).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub InstantRunsEveryPetAndResetsTimersOnlyWhenChecked()
        Dim Window As MainForm = SignedInWindow()
        For Each Reset As Boolean In {True, False}
            ' Ticking CheckInstant writes straight to the configuration flag.
            Window.CheckInstant.Checked = Reset
            Assert.Equal(Reset, Variables.config.InstantExcutingResetTimer)
            ' With both intervals at 0 and timers at 300, Instant still posts abuse and comfort
            ' for all three pets: 3 × 2 = 6 posts.
            SetAll(0, 0, 300)
            Dim Before As Integer = GameSite.Site.Posts.Count
            Window.ToolStart.PerformClick()
            Window.ToolInstant.PerformClick()
            WaitFor(Function() PostsSince(Before).Length = 6)
            Window.ToolStop.PerformClick()
            Assert.Contains("comfort pet 20000003 type 2", PostsSince(Before))
            ' With reset on, the timers go back near 0, so not every timer is at 300 or more; with
            ' reset off, all of them stay there.
            Assert.Equal(Not Reset, Variables.MyUser.Friendsell.MyPets.All(Function(p) p.AbuseTimer >= 300 AndAlso p.ComfortTimer >= 300))
        Next
    End Sub

    <Fact>
    Public Sub AdjustMovesTheChosenTimerOfTheSelectedPetAndRefusesBadInput()
        Dim Window As MainForm = SignedInWindow()
        SetAll(0, 0, 0)
        ' The adjust tool works on the selected row of the ListPetsData tab.
        Window.TabMain.SelectedTab = Window.TabPage2
        Window.ListPetsData.Items(1).Selected = True
        ' Mode 1 picks the comfort timer. 600 puts it near 600 while abuse stays near 0; the
        ' ranges allow for elapsed seconds.
        Window.ToolOffsetMode.SelectedIndex = 1
        Window.ToolOffsetInput.Text = "600"
        Window.ToolOffset.PerformClick()
        Assert.InRange(Pet(1).ComfortTimer, 600, 610)
        Assert.InRange(Pet(1).AbuseTimer, 0, 10)

        Dim Caption As String = Nothing
        Dim Answer As Action(Of Form) = Sub(Box)
                                            Caption = Box.Text
                                            Box.Close()
                                        End Sub
        ' Neither input is an integer, so a message box with that caption appears. Each input
        ' needs its own AnswerDialog, because the ticker stops after one answer.
        For Each Input As String In {"1.5", "-"}
            AnswerDialog(Answer)
            Window.ToolOffsetInput.Text = Input
            Window.ToolOffset.PerformClick()
            Assert.Equal("Wrong Input Format", Caption)
        Next
        AnswerDialog(Answer)
        Window.ToolOffsetInput.Text = "-600"
        ' With no mode chosen, even a valid -600 brings up a box with that caption and leaves the
        ' timer where it was.
        Window.ToolOffsetMode.SelectedIndex = -1
        Window.ToolOffset.PerformClick()
        Assert.Equal("Unselected Type", Caption)
        Assert.InRange(Pet(1).ComfortTimer, 600, 610)
    End Sub

    <Fact>
    Public Sub RefreshFetchesThePetsAgainAndKeepsTheirTimers()
        Dim Window As MainForm = SignedInWindow()
        ' GetInfo puts a new list into MyPets, so a different reference shows that the refresh
        ' fetched again.
        Dim Listed As List(Of PetBase) = Variables.MyUser.Friendsell.MyPets
        ' GetInfo alone restarts timers at 0, so finding pet 2 back near 500 shows the window put
        ' its timer back after the fetch.
        Pet(2).AdjustTimer(500, 0)
        Window.ToolRefresh.PerformClick()
        WaitFor(Function() Variables.MyUser.Friendsell.MyPets IsNot Listed AndAlso Pet(2).AbuseTimer >= 500)
        Assert.InRange(Pet(2).AbuseTimer, 500, 510)

        ' With the site out of reach the refresh says so and leaves the timers alone.
        Dim Site As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Try
            ' Nothing listens on port 1, so the fetch fails and GetInfo's error message reaches
            ' the label. Finally restores the proxy for later tests.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("localhost", 1)
            Window.ToolRefresh.PerformClick()
            WaitFor(Function() Window.LabelLoginInfo.Text = "获取宠物列表时出现错误" AndAlso Not Variables.OnSystem)
        Finally
            Net.WebRequest.DefaultWebProxy = Site
        End Try
        ' The failed refresh leaves the pets and their timers as they were.
        Assert.InRange(Pet(2).AbuseTimer, 500, 510)
    End Sub

    <Fact>
    Public Sub HideSendsTheWindowToTheNotificationArea()
        Dim Window As MainForm = SignedInWindow()
        ' Hide hides the window and shows the notification icon. The test then shows the window
        ' again and hides the icon so neither carries over.
        Window.ButtonHide.PerformClick()
        Assert.False(Window.Visible)
        Assert.True(Window.Notifier.Visible)
        Window.Show()
        Window.Notifier.Visible = False
    End Sub
End Class
