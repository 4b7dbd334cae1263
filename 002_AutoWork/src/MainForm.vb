Imports System.Threading
Imports System.Text.RegularExpressions
Imports AutoWork.Variables

Partial Public Class MainForm
    Public Delegate Sub dgRefreshPetList()
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The worker is stopped before config is saved, so it cannot act while the form shuts
        ' down.
        ToolStop_Click(Nothing, Nothing)
        Logger.Shutdown()
        config.Save(My.Application.Info.DirectoryPath & "\config.xml")
        Application.Exit()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Usless if deal with Cross-Thread UI
        CheckForIllegalCrossThreadCalls = False
        'Initialization
        Initialization.Initialize()
        'Display Version
        Dim VerStr As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Me.Text = "好友买卖艺术家 v" & VerStr & "  - By Dalvivik From Northwind"
        UseAero(Me.Handle, New Margins With {.Top = -1, .Left = -1, .Right = -1, .Bottom = -1})
    End Sub

    Private Sub TimerUI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUI.Tick
        Try
            If OnSystem Then Exit Sub
            ' This counts one-second TimerUI ticks. For example, uiRefreshTick = 5 redraws the
            ' timer list every 5 ticks.
            If UITick >= config.uiRefreshTick Then
                UITick = 1
                RefreshListData()
            Else
                UITick += 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckMulti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMulti.CheckedChanged
        ' Check boxes switch the pet list to multi-pet mode, which ButtonSetPet and the selection
        ' handler test for.
        ListPets.CheckBoxes = CheckMulti.Checked
        CheckAll.Enabled = CheckMulti.Checked
    End Sub
    Private Sub CheckAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAll.CheckedChanged
        Try
            Dim itm As ListViewItem
            For Each itm In ListPets.Items
                itm.Checked = CheckAll.Checked
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckCardA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCardA.CheckedChanged
        Try
            If CheckCardA.Checked Then
                ' Ticking the box sets 605. Unticking restores the designer default of 3605.
                TextAbuseTick.Text = 605
            Else
                TextAbuseTick.Text = 3605
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckCardC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCardC.CheckedChanged
        Try
            If CheckCardC.Checked Then
                TextComfortTick.Text = 605
            Else
                TextComfortTick.Text = 3605
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click
        Login()
    End Sub

    Private Sub ToolRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolRefresh.Click
        Try
            ' The UI timer skips its ticks while this flag is set. RefreshBackWork clears it once the
            ' timers are back; Catch clears it if the snapshot throws.
            OnSystem = True
            ' This snapshots the pets' IDs and timers so RefreshBackWork can put them back after
            ' the refetch. With zero pets, ReDim to -1 gives empty arrays and the restore loop
            ' does nothing.
            ReDim SavedPetIDs(MyUser.Friendsell.MyPets.Count - 1), SavedAbuseTimers(MyUser.Friendsell.MyPets.Count - 1), SavedComfortTimers(MyUser.Friendsell.MyPets.Count - 1)
            For i As Integer = 0 To MyUser.Friendsell.MyPets.Count - 1
                SavedPetIDs(i) = MyUser.Friendsell.MyPets(i).PetID
                SavedAbuseTimers(i) = MyUser.Friendsell.MyPets(i).AbuseTimer
                SavedComfortTimers(i) = MyUser.Friendsell.MyPets(i).ComfortTimer
            Next
            RefreshPetList()
        Catch ex As Exception
            OnSystem = False
        End Try

    End Sub

    ''' <summary>
    ''' Abort then Join, so the worker is gone before the caller goes on. FormClosed relies on this
    ''' before saving config.
    ''' </summary>
    Private Sub ToolStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStop.Click
        Try
            If (Not WorkThread Is Nothing) AndAlso WorkThread.IsAlive Then
                WorkThread.Abort()
                WorkThread.Join()
            End If

            TimerUI.Enabled = False
            ToolStart.Text = "开始"
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStart.Click
        Try
            ' The button caption is the state: 开始 starts a new thread, 暂停 pauses, 继续 resumes.
            ' Renaming a caption breaks the switch.
            If ToolStart.Text = "开始" Then
                Action = True
                WorkThread = New Thread(AddressOf AutoWorkThread)
                WorkThread.Start()
                TimerUI.Enabled = True
                ToolStart.Text = "暂停"
                ToolStart.Image = My.Resources.pause
                LabelLoginInfo.Text = "启动工作线程"
            ElseIf ToolStart.Text = "暂停" Then
                Action = False
                ToolStart.Text = "继续"
                ToolStart.Image = My.Resources.start
            ElseIf ToolStart.Text = "继续" Then
                Action = True
                ToolStart.Text = "暂停"
                ToolStart.Image = My.Resources.pause
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolOffset.Click
        Try
            Dim petindex As Integer
            If ListPetsData.SelectedItems.Count > 0 Then
                If Not Regex.IsMatch(ToolOffsetInput.Text, "^-?\d+$") Then
                    MsgBox("调整数值应为正整数或负整数.", , "Wrong Input Format")
                    Exit Sub
                End If
                Dim Type As Integer = ToolOffsetMode.SelectedIndex
                If Type < 0 Then
                    MsgBox("未选择需要调整的类型.", , "Unselected Type")
                    Exit Sub
                End If
                ' The pet is found by the ID stored in Tag, since rows are rebuilt on each refresh
                ' and positions can shift.
                petindex = MyUser.Friendsell.GetPetIndexByID(CStr(ListPetsData.SelectedItems(0).Tag))
                MyUser.Friendsell.MyPets(petindex).AdjustTimer(CInt(ToolOffsetInput.Text), Type)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListPets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPets.SelectedIndexChanged
        Try
            ' The fields are loaded only in single-select mode. With check boxes on, one pet's
            ' settings would not fit the whole set.
            If Not ListPets.CheckBoxes Then
                If ListPets.SelectedItems.Count > 0 Then
                    Dim p As PetBase = MyUser.Friendsell.GetPetByID(CStr(ListPets.SelectedItems(0).Tag))
                    TextAbuseTick.Text = p.AbuseInterval
                    TextComfortTick.Text = p.ComfortInterval
                    For i As Integer = 0 To ComboAbuse.Items.Count - 1
                        ' PostID is compared with the type as a string. If several items match,
                        ' the last one wins.
                        If CType(ComboAbuse.Items(i), CAType).PostID = p.AbuseType.ToString() Then
                            ComboAbuse.SelectedIndex = i
                        End If
                    Next
                    For i As Integer = 0 To ComboComfort.Items.Count - 1
                        If CType(ComboComfort.Items(i), CAType).PostID = p.ComfortType.ToString() Then
                            ComboComfort.SelectedIndex = i
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonSetPet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetPet.Click
        Try
            Dim comfort As Integer = ComboComfort.SelectedIndex
            Dim abuse As Integer = ComboAbuse.SelectedIndex
            If Not ListPets.CheckBoxes Then
                If ListPets.SelectedItems.Count > 0 Then
                    ' With no type chosen, SelectedIndex is -1 and the lookup throws. The error is
                    ' logged through AddError, and nothing is set.
                    MyUser.Friendsell.SetPet(CStr(ListPets.SelectedItems(0).Tag), CInt(CType(ComboAbuse.Items(abuse), CAType).PostID), CInt(CType(ComboComfort.Items(comfort), CAType).PostID), CInt(TextAbuseTick.Text), CInt(TextComfortTick.Text))
                End If
            Else
                For Each lt As ListViewItem In ListPets.Items
                    If lt.Checked Then
                        ' Only checked rows are changed, all with the same types and intervals.
                        MyUser.Friendsell.SetPet(CStr(lt.Tag), CInt(CType(ComboAbuse.Items(abuse), CAType).PostID), CInt(CType(ComboComfort.Items(comfort), CAType).PostID), CInt(TextAbuseTick.Text), CInt(TextComfortTick.Text))
                    End If
                Next
            End If
        Catch ex As Exception
            AddError(ex.Message, "Set Pet")
        End Try
    End Sub

    Private Sub ButtonHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHide.Click
        Try
            Me.Hide()
            Notifier.Visible = True
            Notifier.Text = Me.Text
            Notifier.ShowBalloonTip(5000, "好友买卖艺术家已转入后台运行.", "若需恢复, 请双击此托盘图标", ToolTipIcon.Info)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Notifier_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Notifier.MouseDoubleClick
        Try
            Me.Show()
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            Notifier.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolInstant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolInstant.Click
        ' AutoWorkThread runs InstantExecute on its next pass.
        Instant = True
    End Sub

    Private Sub CheckInstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInstant.CheckedChanged
        Try
            ' Kept in config, so InstantExecute reads it and closing saves it.
            config.InstantExcutingResetTimer = CheckInstant.Checked
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolOffsetInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolOffsetInput.Click
        ToolOffsetInput.SelectAll()
    End Sub

    Public Sub Login()
        Try
            MyUser = New UserBase()
            LabelLoginInfo.Text = "正在登录..."
            LoginThread = New Threading.Thread(AddressOf LoginBackWork)
            ' Both fields are read here on the UI thread and handed to the login thread as one
            ' array.
            Dim UserInfo As String() = {TextMail.Text, TextPwd.Text}
            LoginThread.Start(UserInfo)
        Catch ex As Exception
        End Try

    End Sub

    Public Sub LoginBackWork(ByVal UserInfo As String())
        Try
            Dim res As String
            res = MyUser.Login(UserInfo(0), UserInfo(1), "http://www.renren.com/home")
            ' A non-empty result is the reason sign-in failed: it is shown and nothing else happens.
            If res <> "" Then
                LabelLoginInfo.Text = res
                Exit Sub
            End If
            LabelLoginInfo.Text = "已登录"
            LabelNick.Text = "昵称: " & MyUser.NickName
            LabelUID.Text = "ID: " & MyUser.UserID
            ' The pet list is fetched only after sign-in has succeeded.
            RefreshPetList()
            ToolStart.Enabled = True
            ToolStop.Enabled = True
            ToolRefresh.Enabled = True
            ToolOffset.Enabled = True
            ToolInstant.Enabled = True
        Catch ex As Exception
            LabelLoginInfo.Text = "登录过程出现异常"
        End Try

    End Sub

    Public Sub RefreshListData()
        Try
            Dim LastIndex As Integer = -1
            ' The selected row is remembered by position, and reselected after the rebuild unless
            ' the list has shrunk below it.
            If ListPetsData.SelectedItems.Count > 0 Then LastIndex = ListPetsData.SelectedItems(0).Index
            ListPetsData.BeginUpdate()
            ListPetsData.Items.Clear()
            For Each p As PetBase In MyUser.Friendsell.MyPets
                Dim lt As New ListViewItem
                lt.Text = p.PetName
                lt.Tag = p.PetID
                With lt
                    .SubItems.Add(GetTimeRegular(p.AbuseInterval, True))
                    .SubItems.Add(GetTimeRegular(p.AbuseTimer, False))
                    .SubItems.Add(GetTimeRegular(p.ComfortInterval, True))
                    .SubItems.Add(GetTimeRegular(p.ComfortTimer, False))
                    ListPetsData.Items.Add(lt)
                End With
            Next

            If LastIndex >= ListPetsData.Items.Count Then
                LastIndex = -1
                ListPetsData.SelectedIndices.Clear()
            End If
            If LastIndex >= 0 Then
                ListPetsData.SelectedIndices.Add(LastIndex)
            End If
        Catch ex As Exception
        Finally
            ' EndUpdate sits in Finally so a failed rebuild does not leave the list frozen.
            ListPetsData.EndUpdate()
        End Try

    End Sub

    Public Sub RefreshPetList()
        LabelLoginInfo.Text = "正在获取宠物列表..."
        Dim RefreshThread As New Threading.Thread(AddressOf RefreshBackWork)
        RefreshThread.Start()
    End Sub

    Public Sub RefreshBackWork()
        Try
            MyUser.Friendsell.GetInfo()
            ' This is reached only if GetInfo did not throw. A failed fetch leaves MyPets and their
            ' timers as they were, so it shows the error and skips the restore below.
            InitRefresh = False
            LabelLoginInfo.Text = "获取宠物列表完成"
            Dim RefreshHandler As New dgRefreshPetList(AddressOf RefreshPetListInvoke)
            ' The list rebuild is marshalled to the UI thread. The labels above are set straight
            ' from this thread, which works only because cross-thread checks are off.
            Me.Invoke(RefreshHandler)
        Catch ex As Exception
            LabelLoginInfo.Text = ex.Message
            OnSystem = False
            Exit Sub
        End Try
        ' The first refresh has nothing to restore. Later ones match the saved IDs against the
        ' freshly fetched pets and pass the saved abuse (mode 0) and comfort (mode 1) timers back.
        ' Pets missing from the snapshot keep whatever GetInfo produced.
        Try
            If InitRefresh Then Exit Sub
            For i As Integer = 0 To SavedPetIDs.Length - 1
                For j As Integer = 0 To MyUser.Friendsell.MyPets.Count - 1
                    If SavedPetIDs(i) = MyUser.Friendsell.MyPets(j).PetID Then
                        MyUser.Friendsell.MyPets(j).AdjustTimer(SavedAbuseTimers(i), 0)
                        MyUser.Friendsell.MyPets(j).AdjustTimer(SavedComfortTimers(i), 1)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
        Finally
            OnSystem = False
        End Try
    End Sub

    Public Sub RefreshPetListInvoke()
        ListPets.BeginUpdate()
        ListPets.Items.Clear()
        For Each p As PetBase In MyUser.Friendsell.MyPets
            Try
                Dim lt As New ListViewItem
                lt.Text = p.PetName
                With lt
                    .Tag = p.PetID
                    .SubItems.Add(String.Format("{0}/{1}/{2}", p.MyValue, p.MyAsset, p.MyCash))
                    ListPets.Items.Add(lt)
                End With
            Catch ex As Exception
            End Try
        Next
        ListPets.EndUpdate()
        Try
            Dim p As PetBase = MyUser.Friendsell.Master
            Dim v, a, c As String
            LabelMyInfo.Text = String.Format("身价/资产/现金: {0}/{1}/{2}", p.MyValue, p.MyAsset, p.MyCash)
            If LabelMyInfo.Size.Width > 255 Then
                v = p.MyValue : a = p.MyAsset : c = p.MyCash
                ' This applies only when the label is wider than 255 px. Values over 1,000,000 are
                ' divided by 1000 as floating point, e.g. 1234567 shows as 1234.567K.
                If p.MyValue > 1000000 Then v = p.MyValue / 1000 & "K"
                If p.MyAsset > 1000000 Then a = p.MyAsset / 1000 & "K"
                If p.MyCash > 1000000 Then c = p.MyCash / 1000 & "K"
                LabelMyInfo.Text = String.Format("身价/资产/现金: {0}/{1}/{2}", v, a, c)
            End If
        Catch ex As Exception
        End Try

        RefreshListData()
    End Sub

    Public Sub AutoWorkThread()
        While True
            Try
                ' The flag is cleared before the run, so a request made during the run triggers
                ' one more pass. Continue skips the one-second sleep.
                If Instant Then
                    Instant = False
                    InstantExecute()
                    Continue While
                End If
                With MyUser.Friendsell
                    ' While paused the thread keeps polling but sends nothing.
                    If Action Then
                        For i As Integer = 0 To .MyPets.Count - 1
                            ' An interval of 0 turns that action off for the pet, as the tick
                            ' boxes' tooltip tells users.
                            If .MyPets(i).AbuseInterval > 0 Then
                                If .MyPets(i).AbuseTimer >= .MyPets(i).AbuseInterval Then
                                    .Abuse(.MyPets(i).PetID, .MyPets(i).AbuseType.ToString)
                                    .MyPets(i).AdjustTimer(-1, 0)
                                    ' This spaces requests one second apart, so a pet due for both
                                    ' actions takes about two seconds.
                                    Threading.Thread.Sleep(1000)
                                End If
                            End If
                            If .MyPets(i).ComfortInterval > 0 Then
                                If .MyPets(i).ComfortTimer >= .MyPets(i).ComfortInterval Then
                                    .Comfort(.MyPets(i).PetID, .MyPets(i).ComfortType.ToString)
                                    .MyPets(i).AdjustTimer(-1, 1)
                                    Threading.Thread.Sleep(1000)
                                End If
                            End If
                        Next
                    End If
                End With
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(1000)
        End While
    End Sub

    Public Sub InstantExecute()
        With MyUser.Friendsell
            For i As Integer = 0 To .MyPets.Count - 1
                ' Each pet has its own Try, so one failing request does not stop the rest.
                ' Intervals are ignored here, including those set to 0.
                Try
                    ' The timers start again from 0 only when 手动执行后重置计时 is on.
                    .Abuse(.MyPets(i).PetID, .MyPets(i).AbuseType.ToString)
                    If config.InstantExcutingResetTimer Then .MyPets(i).AdjustTimer(-1, 0)
                    .Comfort(.MyPets(i).PetID, .MyPets(i).ComfortType.ToString)
                    If config.InstantExcutingResetTimer Then .MyPets(i).AdjustTimer(-1, 1)
                Catch ex As Exception
                End Try
            Next
        End With
    End Sub

End Class
