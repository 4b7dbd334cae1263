Imports System.Net
Imports System.Xml
Imports AutoWork

''' <summary>The game site stand-in, started once for the whole run, and the waits that window tests need.</summary>
Friend Module TestSupport
    ''' <summary>
    ''' These must match a user in the users.xml that GameSite loads, since SignIn asserts that
    ''' Login succeeds with them.
    ''' </summary>
    Public Const Mail As String = "user@mail.example", Password As String = "pass1234"
    ''' <summary>
    ''' Guards Start so the listener, the default proxy and the configuration are set up once per
    ''' test process. The GameSite listener keeps serving for the rest of the run.
    ''' </summary>
    Private Started As Boolean = False

    Public Sub Start()
        If Started Then Exit Sub
        ' users.xml and config.xml are read from the folder of the AutoWork assembly.
        Dim Folder As String = Path.GetDirectoryName(GetType(AutoWork.MainForm).Assembly.Location)
        ' A TcpListener on port 0 gets a free port from the system. The port is read and released
        ' at once, then handed to GameSite.
        Dim Free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, IPEndPoint).Port
        Free.Stop()
        ' GameSite listens on every host name of that port. Making it the default proxy sends
        ' requests aimed at the real site's URLs to it unchanged.
        GameSite.Site.Start(Port, Path.Combine(Folder, "users.xml"))
        WebRequest.DefaultWebProxy = New WebProxy("localhost", Port)
        ' The configuration is read only once, so a test that changes Variables.config must set it
        ' back, as ConfigurationIsReadAndSavedBack does.
        Variables.config = AWConfiguration.Read(Path.Combine(Folder, "config.xml"))
        Started = True
    End Sub

    ''' <summary>Signs in as the stand-in's user and fetches the pets, as MyUser.</summary>
    Public Function SignIn() As UserBase
        Start()
        ' A fresh UserBase each time keeps state from an earlier sign-in out of the test. Login
        ' returns "" on success and the site's message otherwise.
        Variables.MyUser = New UserBase
        Assert.Equal("", Variables.MyUser.Login(Mail, Password))
        ' Fills Master and MyPets; tests index the pets in the order the site lists them.
        Variables.MyUser.Friendsell.GetInfo()
        Return Variables.MyUser
    End Function

    Public Function PostsSince(Count As Integer) As String()
        ' Locks the same list that GameSite.Act locks while its listener thread adds posts.
        ' Skip(Count) keeps only the posts made after a count the test took earlier.
        SyncLock GameSite.Site.Posts
            Return GameSite.Site.Posts.Skip(Count).ToArray()
        End SyncLock
    End Function

    ''' <summary>When a modal window opens on this thread, hands it to Answer.</summary>
    Public Sub AnswerDialog(Answer As Action(Of Form))
        ' A Windows Forms timer ticks on this thread. Its ticks keep arriving while a modal dialog
        ' runs its own message loop, which is what lets the handler find and answer that dialog.
        Dim Ticker As New Timer With {.Interval = 100}
        AddHandler Ticker.Tick, Sub()
                                    ' A window shown with ShowDialog reports Modal as True, which
                                    ' tells it apart from the main window.
                                    Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    If Dialog Is Nothing Then Exit Sub
                                    ' Stops before answering, so one call answers one dialog; a
                                    ' test expecting several dialogs calls AnswerDialog before
                                    ' each.
                                    Ticker.Stop()
                                    Answer(Dialog)
                                End Sub
        Ticker.Start()
    End Sub

    ''' <summary>Pumps this thread's window messages until the condition holds, ten seconds at most.</summary>
    Public Sub WaitFor(Condition As Func(Of Boolean))
        Dim Deadline As Date = Now.AddSeconds(10)
        ' DoEvents lets timers, dialogs and posted window updates run on this thread while it
        ' waits. Sleep(20) keeps the loop from spinning.
        Do Until Condition() OrElse Now > Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Checking again turns a timeout into a failed test instead of a quiet return.
        Assert.True(Condition())
    End Sub
End Module

''' <summary>Sign-in, the game's pets and actions, the configuration and the rules they rest on.</summary>
Public Class AutoWorkTests
    <Fact>
    Public Sub SignInTakesTheUsersIdAndNicknameOrReturnsTheSitesMessage()
        TestSupport.Start()
        Dim Wrong As New UserBase
        ' The site's error paragraph is longer; Login is expected to return only its part before
        ' the comma. UserID keeps its default after a failed sign-in.
        Assert.Equal("登录帐号或密码错误", Wrong.Login(Mail, "not-it"))
        Assert.Equal("Unknown", Wrong.UserID)

        Dim User As New UserBase
        Assert.Equal("", User.Login(Mail, Password))
        Assert.Equal("10000001", User.UserID)
        Assert.Equal("测试用户", User.NickName)
        ' Signs in again on the same object with another account. The password holds &, +, % and
        ' =, so it only matches if Login URL-encodes the form values that GameSite's ReadForm
        ' decodes.
        Assert.Equal("", User.Login("other+1@mail.example", "o&t+h%e=r"))
        Assert.Equal("10000002", User.UserID)
    End Sub

    <Fact>
    Public Sub GetInfoFillsTheUserAndPetsAndKeepsEachPetsSettings()
        Dim Game As FriendsellBase = SignIn().Friendsell
        ' The Integer values are turned into strings so both sides of Equal are sequences of
        ' String.
        Assert.Equal({"1234567", "35000", "800"}, {Game.Master.MyValue, Game.Master.MyAsset, Game.Master.MyCash}.Select(Function(v) CStr(v)))
        ' The order follows the Pet elements in users.xml, as home.do lists them.
        Assert.Equal({"阿花", "小黑", "大壮"}, Game.MyPets.Select(Function(p) p.PetName))
        Assert.Equal(2500, Game.GetPetByID("20000002").MyValue)

        ' GetInfo builds a new PetBase for each pet and copies only the types and intervals from
        ' the old one. So the timer moved by 100 s reads 0 afterwards.
        Game.SetPet("20000002", 3, 1, 605, 3605)
        Game.GetPetByID("20000002").AdjustTimer(100, 0)
        Game.GetInfo()
        Dim Pet As PetBase = Game.MyPets(Game.GetPetIndexByID("20000002"))
        Assert.Equal({3, 1, 605, 3605, 0}, {Pet.AbuseType, Pet.ComfortType, Pet.AbuseInterval, Pet.ComfortInterval, Pet.AbuseTimer})
        ' An ID that no pet has gives -1 from FindIndex.
        Assert.Equal(-1, Game.GetPetIndexByID("1"))
    End Sub

    <Fact>
    Public Sub AbuseAndComfortReachTheSiteWithPetAndType()
        Dim Game As FriendsellBase = SignIn().Friendsell
        ' Posts grows over the whole run, so only the posts after this count belong to this test.
        Dim Before As Integer = GameSite.Site.Posts.Count
        Game.Abuse("20000003", "2")
        Game.Comfort("20000003", "3")
        ' GameSite records each post before answering, so both posts are listed in call order once
        ' the calls return.
        Assert.Equal({"abuse pet 20000003 type 2", "comfort pet 20000003 type 3"}, PostsSince(Before))
    End Sub

    <Fact>
    Public Sub ConfigurationIsReadAndSavedBack()
        TestSupport.Start()
        Dim Config As AWConfiguration = Variables.config
        Assert.Equal("http://www.renren.com/Login.do", Config.LoginURL)
        Assert.True(Config.AbuseTypes.Count > 0 AndAlso Config.ComfortTypes.Count > 0)
        Dim Copy As String = Path.GetTempFileName()
        ' Flips a flag, saves to a temp file and reads it back. It then flips the flag again so
        ' the shared configuration is left as loaded; Back must hold the flipped value.
        Config.InstantExcutingResetTimer = Not Config.InstantExcutingResetTimer
        Config.Save(Copy)
        Dim Back As AWConfiguration = AWConfiguration.Read(Copy)
        Config.InstantExcutingResetTimer = Not Config.InstantExcutingResetTimer
        Assert.Equal(Not Config.InstantExcutingResetTimer, Back.InstantExcutingResetTimer)
        Assert.Equal(Config.uiRefreshTick, Back.uiRefreshTick)
        ' PostID and Name are joined so both the order and the contents of the types are compared.
        Assert.Equal(Config.ComfortTypes.Select(Function(t) t.PostID & t.Name), Back.ComfortTypes.Select(Function(t) t.PostID & t.Name))
    End Sub

    <Fact>
    Public Sub AdjustTimerMovesOrResetsTheChosenTimer()
        Dim Pet As New PetBase
        ' 90 moves AbuseStart 90 s back, so AbuseTimer reads 90. -30 moves ComfortStart 30 s
        ' ahead, so ComfortTimer floors to -30. -1 then resets only the abuse timer; as a value it
        ' cannot mean a one-second move.
        Pet.AdjustTimer(90, 0)
        Pet.AdjustTimer(-30, 1)
        Assert.Equal({90, -30}, {Pet.AbuseTimer, Pet.ComfortTimer})
        Pet.AdjustTimer(-1, 0)
        Assert.Equal({0, -30}, {Pet.AbuseTimer, Pet.ComfortTimer})
    End Sub

    ''' <summary>
    ''' Parses the XML and returns what FromXmlNode gives for a new CASetting, which may be Nothing.
    ''' </summary>
    Private Function Setting(Xml As String) As CASetting
        Dim Document As New XmlDocument
        Document.LoadXml(Xml)
        Return New CASetting().FromXmlNode(Document.DocumentElement)
    End Function

    <Fact>
    Public Sub SettingIsReadFromXmlAndLabelsCarryItsValues()
        ' Signing in fills MyPets, which Localized("Others") uses to name the pet by its ID.
        SignIn()
        ' A Setting with no ID attribute gives Nothing. With an ID, Runtime is taken from its own
        ' element.
        Assert.Null(Setting("<Setting><Interval>100</Interval></Setting>"))
        Assert.Equal(5, Setting("<Setting ID=""a""><Interval>100</Interval><Runtime>5</Runtime></Setting>").Runtime)

        Dim Fights As CASetting = Setting("<Setting ID=""b""><Type>PetFights</Type><Runtime>5</Runtime><Interval>10</Interval><Others>20000001</Others></Setting>")
        ' For a PetFights setting, Interval comes back as MinTimer and Runtime as the 10 given
        ' under Interval, not the 5 under Runtime.
        Assert.Equal({MinTimer, 10}, {Fights.Interval, Fights.Runtime})
        Assert.Equal("宠物大赛支持", Fights.Localized("Name"))
        Assert.Equal("偷菜间隔: ", Fights.Localized("Interval"))
        ' Given the interval label, SettingProgress gives the interval in the same form
        ' GetTimeRegular writes.
        Assert.Equal("10s ", Fights.SettingProgress(Fights.Localized("Interval")))
        ' Others holds pet ID 20000001. The label shows that pet's name and its PetsData totals,
        ' which are 0 because GetPetsDatum returns a new PetsDatum for an unknown ID.
        Assert.Equal("参赛宠物: 阿花" & vbCrLf & "累计场次: 0" & vbCrLf & "累计奖励: 0", Fights.Localized("Others"))
        ' An ID that no pet has leaves the name empty but keeps the label line.
        Fights.Others = "1"
        Assert.StartsWith("参赛宠物: " & vbCrLf, Fights.Localized("Others"))
    End Sub

    <Fact>
    Public Sub GetTimeRegularWritesHoursMinutesAndSeconds()
        ' 3725 = 3600 + 120 + 5 gives hours, minutes and seconds. With 3605 the zero minutes are
        ' left out. 0 gives "", or, with True, the text the pets table shows for a timer that is
        ' off.
        Assert.Equal("1h 2m 5s ", GetTimeRegular(3725))
        Assert.Equal("1h 5s ", GetTimeRegular(3605))
        Assert.Equal("", GetTimeRegular(0))
        Assert.Equal("未启用", GetTimeRegular(0, True))
    End Sub
End Class
