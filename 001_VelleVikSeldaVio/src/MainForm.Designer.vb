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
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"2008/12/5 19:53:26", "ApplicationName", "99.99.99.99999", "Final Unlimited Edition"}, -1)
        Me.ListRecord = New System.Windows.Forms.ListView()
        Me.ColumnTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnEdition = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonShowLog = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonClearLog = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLog = New System.Windows.Forms.LinkLabel()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.CheckTopMost = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ListRecord
        '
        Me.ListRecord.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnTime, Me.ColumnName, Me.ColumnVersion, Me.ColumnEdition})
        Me.ListRecord.FullRowSelect = True
        Me.ListRecord.GridLines = True
        Me.ListRecord.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem4})
        Me.ListRecord.Location = New System.Drawing.Point(0, 0)
        Me.ListRecord.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListRecord.Name = "ListRecord"
        Me.ListRecord.Size = New System.Drawing.Size(674, 363)
        Me.ListRecord.TabIndex = 0
        Me.ListRecord.UseCompatibleStateImageBehavior = False
        Me.ListRecord.View = System.Windows.Forms.View.Details
        '
        'ColumnTime
        '
        Me.ColumnTime.Text = "Time"
        Me.ColumnTime.Width = 130
        '
        'ColumnName
        '
        Me.ColumnName.Text = "Name"
        Me.ColumnName.Width = 210
        '
        'ColumnVersion
        '
        Me.ColumnVersion.Text = "Version"
        Me.ColumnVersion.Width = 120
        '
        'ColumnEdition
        '
        Me.ColumnEdition.Text = "Edition"
        Me.ColumnEdition.Width = 185
        '
        'ButtonShowLog
        '
        Me.ButtonShowLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowLog.Location = New System.Drawing.Point(6, 374)
        Me.ButtonShowLog.Name = "ButtonShowLog"
        Me.ButtonShowLog.Size = New System.Drawing.Size(75, 25)
        Me.ButtonShowLog.TabIndex = 1
        Me.ButtonShowLog.Text = "显示信息"
        Me.ButtonShowLog.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.Location = New System.Drawing.Point(514, 374)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(75, 25)
        Me.ButtonDelete.TabIndex = 2
        Me.ButtonDelete.Text = "删除记录"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonClearLog
        '
        Me.ButtonClearLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClearLog.Location = New System.Drawing.Point(433, 374)
        Me.ButtonClearLog.Name = "ButtonClearLog"
        Me.ButtonClearLog.Size = New System.Drawing.Size(75, 25)
        Me.ButtonClearLog.TabIndex = 2
        Me.ButtonClearLog.Text = "清空日志"
        Me.ButtonClearLog.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.Location = New System.Drawing.Point(595, 374)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 25)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "保存修改"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 405)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "日志路径:"
        '
        'LinkLog
        '
        Me.LinkLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLog.AutoSize = True
        Me.LinkLog.Location = New System.Drawing.Point(65, 405)
        Me.LinkLog.Name = "LinkLog"
        Me.LinkLog.Size = New System.Drawing.Size(40, 17)
        Me.LinkLog.TabIndex = 4
        Me.LinkLog.TabStop = True
        Me.LinkLog.Text = "None"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.Location = New System.Drawing.Point(87, 374)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(75, 25)
        Me.ButtonRefresh.TabIndex = 1
        Me.ButtonRefresh.Text = "刷新"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.Location = New System.Drawing.Point(352, 374)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(75, 25)
        Me.ButtonExport.TabIndex = 6
        Me.ButtonExport.Text = "导出日志"
        Me.ButtonExport.UseVisualStyleBackColor = True
        Me.ButtonExport.Visible = False
        '
        'CheckTopMost
        '
        Me.CheckTopMost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckTopMost.AutoSize = True
        Me.CheckTopMost.Location = New System.Drawing.Point(168, 377)
        Me.CheckTopMost.Name = "CheckTopMost"
        Me.CheckTopMost.Size = New System.Drawing.Size(99, 21)
        Me.CheckTopMost.TabIndex = 7
        Me.CheckTopMost.Text = "置于屏幕顶层"
        Me.CheckTopMost.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(674, 434)
        Me.Controls.Add(Me.CheckTopMost)
        Me.Controls.Add(Me.ButtonExport)
        Me.Controls.Add(Me.LinkLog)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonClearLog)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonShowLog)
        Me.Controls.Add(Me.ListRecord)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(690, 472)
        Me.Name = "MainForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "日志"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListRecord As ListView
    Friend WithEvents ColumnName As ColumnHeader
    Friend WithEvents ColumnVersion As ColumnHeader
    Friend WithEvents ColumnEdition As ColumnHeader
    Friend WithEvents ColumnTime As ColumnHeader
    Friend WithEvents ButtonShowLog As Button
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents ButtonClearLog As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents LinkLog As LinkLabel
    Friend WithEvents ButtonRefresh As Button
    Friend WithEvents ButtonExport As Button
    Friend WithEvents CheckTopMost As CheckBox
End Class
