<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("宠物名")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckInstant = New System.Windows.Forms.CheckBox
        Me.ButtonHide = New System.Windows.Forms.Button
        Me.CheckAll = New System.Windows.Forms.CheckBox
        Me.CheckCardC = New System.Windows.Forms.CheckBox
        Me.CheckCardA = New System.Windows.Forms.CheckBox
        Me.ButtonSetPet = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboComfort = New System.Windows.Forms.ComboBox
        Me.ComboAbuse = New System.Windows.Forms.ComboBox
        Me.TextComfortTick = New System.Windows.Forms.MaskedTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextAbuseTick = New System.Windows.Forms.MaskedTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckMulti = New System.Windows.Forms.CheckBox
        Me.ListPets = New System.Windows.Forms.ListView
        Me.ColumnPet = New System.Windows.Forms.ColumnHeader
        Me.ColumnInfo = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LabelMyInfo = New System.Windows.Forms.Label
        Me.LabelLoginInfo = New System.Windows.Forms.Label
        Me.LabelNick = New System.Windows.Forms.Label
        Me.LabelUID = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonLogin = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextPwd = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextMail = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ToolPetCenter = New System.Windows.Forms.ToolStrip
        Me.ToolRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStart = New System.Windows.Forms.ToolStripButton
        Me.ToolStop = New System.Windows.Forms.ToolStripButton
        Me.ToolInstant = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolOffsetInput = New System.Windows.Forms.ToolStripTextBox
        Me.ToolOffset = New System.Windows.Forms.ToolStripButton
        Me.ToolOffsetMode = New System.Windows.Forms.ToolStripComboBox
        Me.ListPetsData = New System.Windows.Forms.ListView
        Me.Nick = New System.Windows.Forms.ColumnHeader
        Me.AbuseTick = New System.Windows.Forms.ColumnHeader
        Me.AbuseTimer = New System.Windows.Forms.ColumnHeader
        Me.ComfortTick = New System.Windows.Forms.ColumnHeader
        Me.ComfortTimer = New System.Windows.Forms.ColumnHeader
        Me.TimerUI = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTiper = New System.Windows.Forms.ToolTip(Me.components)
        Me.Notifier = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ToolPetCenter.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.TabPage1)
        Me.TabMain.Controls.Add(Me.TabPage2)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Location = New System.Drawing.Point(0, 0)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(554, 472)
        Me.TabMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(546, 442)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "用户设置"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckInstant)
        Me.GroupBox3.Controls.Add(Me.ButtonHide)
        Me.GroupBox3.Controls.Add(Me.CheckAll)
        Me.GroupBox3.Controls.Add(Me.CheckCardC)
        Me.GroupBox3.Controls.Add(Me.CheckCardA)
        Me.GroupBox3.Controls.Add(Me.ButtonSetPet)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.ComboComfort)
        Me.GroupBox3.Controls.Add(Me.ComboAbuse)
        Me.GroupBox3.Controls.Add(Me.TextComfortTick)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextAbuseTick)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.CheckMulti)
        Me.GroupBox3.Controls.Add(Me.ListPets)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 126)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(530, 313)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "宠物设置"
        '
        'CheckInstant
        '
        Me.CheckInstant.AutoSize = True
        Me.CheckInstant.Location = New System.Drawing.Point(281, 145)
        Me.CheckInstant.Name = "CheckInstant"
        Me.CheckInstant.Size = New System.Drawing.Size(132, 16)
        Me.CheckInstant.TabIndex = 11
        Me.CheckInstant.Text = "手动执行后重置计时"
        Me.CheckInstant.UseVisualStyleBackColor = True
        '
        'ButtonHide
        '
        Me.ButtonHide.Location = New System.Drawing.Point(449, 283)
        Me.ButtonHide.Name = "ButtonHide"
        Me.ButtonHide.Size = New System.Drawing.Size(75, 25)
        Me.ButtonHide.TabIndex = 10
        Me.ButtonHide.Text = "隐藏"
        Me.ButtonHide.UseVisualStyleBackColor = True
        '
        'CheckAll
        '
        Me.CheckAll.AutoSize = True
        Me.CheckAll.Enabled = False
        Me.CheckAll.Location = New System.Drawing.Point(266, 289)
        Me.CheckAll.Name = "CheckAll"
        Me.CheckAll.Size = New System.Drawing.Size(48, 16)
        Me.CheckAll.TabIndex = 9
        Me.CheckAll.Text = "全选"
        Me.CheckAll.UseVisualStyleBackColor = True
        '
        'CheckCardC
        '
        Me.CheckCardC.AutoSize = True
        Me.CheckCardC.Location = New System.Drawing.Point(449, 51)
        Me.CheckCardC.Name = "CheckCardC"
        Me.CheckCardC.Size = New System.Drawing.Size(72, 16)
        Me.CheckCardC.TabIndex = 8
        Me.CheckCardC.Text = "道具增效"
        Me.CheckCardC.UseVisualStyleBackColor = True
        '
        'CheckCardA
        '
        Me.CheckCardA.AutoSize = True
        Me.CheckCardA.Location = New System.Drawing.Point(449, 22)
        Me.CheckCardA.Name = "CheckCardA"
        Me.CheckCardA.Size = New System.Drawing.Size(72, 16)
        Me.CheckCardA.TabIndex = 7
        Me.CheckCardA.Text = "道具增效"
        Me.CheckCardA.UseVisualStyleBackColor = True
        '
        'ButtonSetPet
        '
        Me.ButtonSetPet.Location = New System.Drawing.Point(449, 142)
        Me.ButtonSetPet.Name = "ButtonSetPet"
        Me.ButtonSetPet.Size = New System.Drawing.Size(75, 25)
        Me.ButtonSetPet.TabIndex = 6
        Me.ButtonSetPet.Text = "设置"
        Me.ButtonSetPet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(278, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 17)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "安抚方式:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(278, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 17)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "折腾方式:"
        '
        'ComboComfort
        '
        Me.ComboComfort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboComfort.FormattingEnabled = True
        Me.ComboComfort.Location = New System.Drawing.Point(343, 111)
        Me.ComboComfort.Name = "ComboComfort"
        Me.ComboComfort.Size = New System.Drawing.Size(181, 25)
        Me.ComboComfort.TabIndex = 4
        '
        'ComboAbuse
        '
        Me.ComboAbuse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAbuse.FormattingEnabled = True
        Me.ComboAbuse.Location = New System.Drawing.Point(343, 80)
        Me.ComboAbuse.Name = "ComboAbuse"
        Me.ComboAbuse.Size = New System.Drawing.Size(181, 25)
        Me.ComboAbuse.TabIndex = 4
        '
        'TextComfortTick
        '
        Me.TextComfortTick.Location = New System.Drawing.Point(343, 49)
        Me.TextComfortTick.Mask = "999999"
        Me.TextComfortTick.Name = "TextComfortTick"
        Me.TextComfortTick.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.TextComfortTick.Size = New System.Drawing.Size(100, 23)
        Me.TextComfortTick.TabIndex = 3
        Me.TextComfortTick.Text = "3605"
        Me.ToolTiper.SetToolTip(Me.TextComfortTick, "输入0以阻止此功能")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(278, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "安抚间隔:"
        '
        'TextAbuseTick
        '
        Me.TextAbuseTick.Location = New System.Drawing.Point(343, 20)
        Me.TextAbuseTick.Mask = "999999"
        Me.TextAbuseTick.Name = "TextAbuseTick"
        Me.TextAbuseTick.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.TextAbuseTick.Size = New System.Drawing.Size(100, 23)
        Me.TextAbuseTick.TabIndex = 3
        Me.TextAbuseTick.Text = "3605"
        Me.ToolTiper.SetToolTip(Me.TextAbuseTick, "输入0以阻止此功能")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(278, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "折腾间隔:"
        '
        'CheckMulti
        '
        Me.CheckMulti.AutoSize = True
        Me.CheckMulti.Location = New System.Drawing.Point(266, 262)
        Me.CheckMulti.Name = "CheckMulti"
        Me.CheckMulti.Size = New System.Drawing.Size(48, 16)
        Me.CheckMulti.TabIndex = 1
        Me.CheckMulti.Text = "多选"
        Me.CheckMulti.UseVisualStyleBackColor = True
        '
        'ListPets
        '
        Me.ListPets.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnPet, Me.ColumnInfo})
        Me.ListPets.FullRowSelect = True
        Me.ListPets.GridLines = True
        Me.ListPets.HideSelection = False
        Me.ListPets.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem9})
        Me.ListPets.Location = New System.Drawing.Point(9, 22)
        Me.ListPets.MultiSelect = False
        Me.ListPets.Name = "ListPets"
        Me.ListPets.Size = New System.Drawing.Size(251, 285)
        Me.ListPets.TabIndex = 0
        Me.ListPets.UseCompatibleStateImageBehavior = False
        Me.ListPets.View = System.Windows.Forms.View.Details
        '
        'ColumnPet
        '
        Me.ColumnPet.Text = "宠物"
        Me.ColumnPet.Width = 100
        '
        'ColumnInfo
        '
        Me.ColumnInfo.Text = "身价/资产/现金"
        Me.ColumnInfo.Width = 145
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LabelMyInfo)
        Me.GroupBox2.Controls.Add(Me.LabelLoginInfo)
        Me.GroupBox2.Controls.Add(Me.LabelNick)
        Me.GroupBox2.Controls.Add(Me.LabelUID)
        Me.GroupBox2.Location = New System.Drawing.Point(274, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 114)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "用户信息"
        '
        'LabelMyInfo
        '
        Me.LabelMyInfo.AutoSize = True
        Me.LabelMyInfo.Location = New System.Drawing.Point(6, 54)
        Me.LabelMyInfo.Name = "LabelMyInfo"
        Me.LabelMyInfo.Size = New System.Drawing.Size(28, 17)
        Me.LabelMyInfo.TabIndex = 3
        Me.LabelMyInfo.Text = "     "
        '
        'LabelLoginInfo
        '
        Me.LabelLoginInfo.AutoSize = True
        Me.LabelLoginInfo.Location = New System.Drawing.Point(6, 84)
        Me.LabelLoginInfo.Name = "LabelLoginInfo"
        Me.LabelLoginInfo.Size = New System.Drawing.Size(65, 17)
        Me.LabelLoginInfo.TabIndex = 2
        Me.LabelLoginInfo.Text = "等待登录..."
        '
        'LabelNick
        '
        Me.LabelNick.AutoSize = True
        Me.LabelNick.Location = New System.Drawing.Point(120, 25)
        Me.LabelNick.Name = "LabelNick"
        Me.LabelNick.Size = New System.Drawing.Size(75, 17)
        Me.LabelNick.TabIndex = 1
        Me.LabelNick.Text = "昵称: 未登录"
        '
        'LabelUID
        '
        Me.LabelUID.AutoSize = True
        Me.LabelUID.Location = New System.Drawing.Point(6, 25)
        Me.LabelUID.Name = "LabelUID"
        Me.LabelUID.Size = New System.Drawing.Size(64, 17)
        Me.LabelUID.TabIndex = 0
        Me.LabelUID.Text = "ID: 未登录"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonLogin)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextPwd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextMail)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 114)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "用户登录"
        '
        'ButtonLogin
        '
        Me.ButtonLogin.Location = New System.Drawing.Point(172, 80)
        Me.ButtonLogin.Name = "ButtonLogin"
        Me.ButtonLogin.Size = New System.Drawing.Size(75, 25)
        Me.ButtonLogin.TabIndex = 2
        Me.ButtonLogin.Text = "登录"
        Me.ButtonLogin.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "密码:"
        '
        'TextPwd
        '
        Me.TextPwd.Location = New System.Drawing.Point(47, 51)
        Me.TextPwd.Name = "TextPwd"
        Me.TextPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPwd.Size = New System.Drawing.Size(200, 23)
        Me.TextPwd.TabIndex = 1
        Me.TextPwd.Text = "YOUR_PASSWORD"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "邮箱:"
        '
        'TextMail
        '
        Me.TextMail.Location = New System.Drawing.Point(47, 22)
        Me.TextMail.Name = "TextMail"
        Me.TextMail.Size = New System.Drawing.Size(200, 23)
        Me.TextMail.TabIndex = 0
        Me.TextMail.Text = "user@mail.example"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ToolPetCenter)
        Me.TabPage2.Controls.Add(Me.ListPetsData)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(546, 442)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "宠物中心"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ToolPetCenter
        '
        Me.ToolPetCenter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolRefresh, Me.ToolStripSeparator1, Me.ToolStart, Me.ToolStop, Me.ToolInstant, Me.ToolStripSeparator2, Me.ToolOffsetInput, Me.ToolOffset, Me.ToolOffsetMode})
        Me.ToolPetCenter.Location = New System.Drawing.Point(3, 3)
        Me.ToolPetCenter.Name = "ToolPetCenter"
        Me.ToolPetCenter.Size = New System.Drawing.Size(540, 25)
        Me.ToolPetCenter.TabIndex = 1
        '
        'ToolRefresh
        '
        Me.ToolRefresh.Enabled = False
        Me.ToolRefresh.Image = My.Resources.Resources.refresh
        Me.ToolRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolRefresh.Name = "ToolRefresh"
        Me.ToolRefresh.Size = New System.Drawing.Size(52, 22)
        Me.ToolRefresh.Text = "刷新"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStart
        '
        Me.ToolStart.Enabled = False
        Me.ToolStart.Image = My.Resources.Resources.start
        Me.ToolStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStart.Name = "ToolStart"
        Me.ToolStart.Size = New System.Drawing.Size(52, 22)
        Me.ToolStart.Text = "开始"
        Me.ToolStart.ToolTipText = "暂停并不会终止计时器,而是当满足时间要求时阻止折腾/安抚"
        '
        'ToolStop
        '
        Me.ToolStop.Enabled = False
        Me.ToolStop.Image = My.Resources.Resources._stop
        Me.ToolStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStop.Name = "ToolStop"
        Me.ToolStop.Size = New System.Drawing.Size(52, 22)
        Me.ToolStop.Text = "停止"
        '
        'ToolInstant
        '
        Me.ToolInstant.Enabled = False
        Me.ToolInstant.Image = My.Resources.Resources.instant
        Me.ToolInstant.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolInstant.Name = "ToolInstant"
        Me.ToolInstant.Size = New System.Drawing.Size(76, 22)
        Me.ToolInstant.Text = "立即执行"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolOffsetInput
        '
        Me.ToolOffsetInput.Name = "ToolOffsetInput"
        Me.ToolOffsetInput.Size = New System.Drawing.Size(100, 25)
        Me.ToolOffsetInput.Text = "正数或负数"
        '
        'ToolOffset
        '
        Me.ToolOffset.Enabled = False
        Me.ToolOffset.Image = My.Resources.Resources.adjust
        Me.ToolOffset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolOffset.Name = "ToolOffset"
        Me.ToolOffset.Size = New System.Drawing.Size(76, 22)
        Me.ToolOffset.Text = "调整计时"
        '
        'ToolOffsetMode
        '
        Me.ToolOffsetMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolOffsetMode.Items.AddRange(New Object() {"折腾", "安抚"})
        Me.ToolOffsetMode.Name = "ToolOffsetMode"
        Me.ToolOffsetMode.Size = New System.Drawing.Size(75, 25)
        '
        'ListPetsData
        '
        Me.ListPetsData.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Nick, Me.AbuseTick, Me.AbuseTimer, Me.ComfortTick, Me.ComfortTimer})
        Me.ListPetsData.FullRowSelect = True
        Me.ListPetsData.GridLines = True
        Me.ListPetsData.HideSelection = False
        Me.ListPetsData.Location = New System.Drawing.Point(0, 28)
        Me.ListPetsData.MultiSelect = False
        Me.ListPetsData.Name = "ListPetsData"
        Me.ListPetsData.Size = New System.Drawing.Size(546, 418)
        Me.ListPetsData.TabIndex = 0
        Me.ListPetsData.UseCompatibleStateImageBehavior = False
        Me.ListPetsData.View = System.Windows.Forms.View.Details
        '
        'Nick
        '
        Me.Nick.Text = "宠物昵称"
        Me.Nick.Width = 120
        '
        'AbuseTick
        '
        Me.AbuseTick.Text = "折腾间隔"
        Me.AbuseTick.Width = 100
        '
        'AbuseTimer
        '
        Me.AbuseTimer.Text = "折腾计时"
        Me.AbuseTimer.Width = 100
        '
        'ComfortTick
        '
        Me.ComfortTick.Text = "安抚间隔"
        Me.ComfortTick.Width = 100
        '
        'ComfortTimer
        '
        Me.ComfortTimer.Text = "安抚计时"
        Me.ComfortTimer.Width = 100
        '
        'TimerUI
        '
        Me.TimerUI.Interval = 1000
        '
        'Notifier
        '
        Me.Notifier.Icon = CType(resources.GetObject("Notifier.Icon"), System.Drawing.Icon)
        '
        'MainForm
        '
        Me.AcceptButton = Me.ButtonLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(554, 472)
        Me.Controls.Add(Me.TabMain)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AutoWork"
        Me.TabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ToolPetCenter.ResumeLayout(False)
        Me.ToolPetCenter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextMail As System.Windows.Forms.TextBox
    Friend WithEvents ButtonLogin As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelNick As System.Windows.Forms.Label
    Friend WithEvents LabelUID As System.Windows.Forms.Label
    Friend WithEvents LabelLoginInfo As System.Windows.Forms.Label
    Friend WithEvents ToolPetCenter As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListPetsData As System.Windows.Forms.ListView
    Friend WithEvents ToolStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListPets As System.Windows.Forms.ListView
    Friend WithEvents CheckMulti As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnPet As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextComfortTick As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextAbuseTick As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolOffsetInput As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolOffset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonSetPet As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboComfort As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAbuse As System.Windows.Forms.ComboBox
    Friend WithEvents Nick As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbuseTick As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbuseTimer As System.Windows.Forms.ColumnHeader
    Friend WithEvents ComfortTick As System.Windows.Forms.ColumnHeader
    Friend WithEvents ComfortTimer As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolOffsetMode As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CheckCardC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCardA As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents TimerUI As System.Windows.Forms.Timer
    Friend WithEvents LabelMyInfo As System.Windows.Forms.Label
    Friend WithEvents ColumnInfo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTiper As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonHide As System.Windows.Forms.Button
    Friend WithEvents Notifier As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolInstant As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckInstant As System.Windows.Forms.CheckBox

End Class
