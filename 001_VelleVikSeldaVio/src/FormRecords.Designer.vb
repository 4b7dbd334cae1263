<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRecords
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"23:59:37.17", "Error", "hehe"}, -1)
        Me.ListRecords = New System.Windows.Forms.ListView()
        Me.ColumnTime = New System.Windows.Forms.ColumnHeader()
        Me.ColumnType = New System.Windows.Forms.ColumnHeader()
        Me.ColumnRecord = New System.Windows.Forms.ColumnHeader()
        Me.ContextFunction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuCopyText = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCopyRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonDelSelected = New System.Windows.Forms.Button()
        Me.ButtonCopyAll = New System.Windows.Forms.Button()
        Me.ButtonFilter = New System.Windows.Forms.Button()
        Me.TextSearch = New System.Windows.Forms.TextBox()
        Me.CheckRegex = New System.Windows.Forms.CheckBox()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.ContextFunction.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListRecords
        '
        Me.ListRecords.CheckBoxes = True
        Me.ListRecords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnTime, Me.ColumnType, Me.ColumnRecord})
        Me.ListRecords.ContextMenuStrip = Me.ContextFunction
        Me.ListRecords.FullRowSelect = True
        Me.ListRecords.GridLines = True
        ListViewItem1.StateImageIndex = 0
        Me.ListRecords.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.ListRecords.Location = New System.Drawing.Point(0, 0)
        Me.ListRecords.Name = "ListRecords"
        Me.ListRecords.Size = New System.Drawing.Size(634, 343)
        Me.ListRecords.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListRecords.TabIndex = 0
        Me.ListRecords.UseCompatibleStateImageBehavior = False
        Me.ListRecords.View = System.Windows.Forms.View.Details
        '
        'ColumnTime
        '
        Me.ColumnTime.Text = "Time"
        Me.ColumnTime.Width = 100
        '
        'ColumnType
        '
        Me.ColumnType.Text = "Type"
        Me.ColumnType.Width = 50
        '
        'ColumnRecord
        '
        Me.ColumnRecord.Text = "Content"
        Me.ColumnRecord.Width = 455
        '
        'ContextFunction
        '
        Me.ContextFunction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCopyText, Me.MenuCopyRow, Me.MenuCopyAll})
        Me.ContextFunction.Name = "ContextFunction"
        Me.ContextFunction.Size = New System.Drawing.Size(125, 70)
        '
        'MenuCopyText
        '
        Me.MenuCopyText.Name = "MenuCopyText"
        Me.MenuCopyText.Size = New System.Drawing.Size(124, 22)
        Me.MenuCopyText.Text = "复制文本"
        '
        'MenuCopyRow
        '
        Me.MenuCopyRow.Name = "MenuCopyRow"
        Me.MenuCopyRow.Size = New System.Drawing.Size(124, 22)
        Me.MenuCopyRow.Text = "复制行"
        '
        'MenuCopyAll
        '
        Me.MenuCopyAll.Name = "MenuCopyAll"
        Me.MenuCopyAll.Size = New System.Drawing.Size(124, 22)
        Me.MenuCopyAll.Text = "复制全部"
        '
        'ButtonDelSelected
        '
        Me.ButtonDelSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelSelected.Location = New System.Drawing.Point(557, 351)
        Me.ButtonDelSelected.Name = "ButtonDelSelected"
        Me.ButtonDelSelected.Size = New System.Drawing.Size(75, 25)
        Me.ButtonDelSelected.TabIndex = 1
        Me.ButtonDelSelected.Text = "删除选中"
        Me.ButtonDelSelected.UseVisualStyleBackColor = True
        '
        'ButtonCopyAll
        '
        Me.ButtonCopyAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCopyAll.Location = New System.Drawing.Point(395, 351)
        Me.ButtonCopyAll.Name = "ButtonCopyAll"
        Me.ButtonCopyAll.Size = New System.Drawing.Size(75, 25)
        Me.ButtonCopyAll.TabIndex = 1
        Me.ButtonCopyAll.Text = "复制全部"
        Me.ButtonCopyAll.UseVisualStyleBackColor = True
        '
        'ButtonFilter
        '
        Me.ButtonFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFilter.Location = New System.Drawing.Point(476, 351)
        Me.ButtonFilter.Name = "ButtonFilter"
        Me.ButtonFilter.Size = New System.Drawing.Size(75, 25)
        Me.ButtonFilter.TabIndex = 1
        Me.ButtonFilter.Text = "过滤选项"
        Me.ButtonFilter.UseVisualStyleBackColor = True
        '
        'TextSearch
        '
        Me.TextSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextSearch.Location = New System.Drawing.Point(7, 352)
        Me.TextSearch.Name = "TextSearch"
        Me.TextSearch.Size = New System.Drawing.Size(150, 23)
        Me.TextSearch.TabIndex = 2
        '
        'CheckRegex
        '
        Me.CheckRegex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckRegex.AutoSize = True
        Me.CheckRegex.Location = New System.Drawing.Point(12, 378)
        Me.CheckRegex.Name = "CheckRegex"
        Me.CheckRegex.Size = New System.Drawing.Size(111, 21)
        Me.CheckRegex.TabIndex = 3
        Me.CheckRegex.Text = "使用正则表达式"
        Me.CheckRegex.UseVisualStyleBackColor = True
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSearch.Location = New System.Drawing.Point(160, 351)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(75, 25)
        Me.ButtonSearch.TabIndex = 4
        Me.ButtonSearch.Text = "搜索"
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'FormRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(634, 404)
        Me.Controls.Add(Me.ListRecords)
        Me.Controls.Add(Me.ButtonFilter)
        Me.Controls.Add(Me.ButtonDelSelected)
        Me.Controls.Add(Me.ButtonCopyAll)
        Me.Controls.Add(Me.TextSearch)
        Me.Controls.Add(Me.ButtonSearch)
        Me.Controls.Add(Me.CheckRegex)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(650, 442)
        Me.Name = "FormRecords"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "详细记录"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ContextFunction.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListRecords As System.Windows.Forms.ListView
    Friend WithEvents ColumnTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnRecord As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonDelSelected As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyAll As System.Windows.Forms.Button
    Friend WithEvents ButtonFilter As System.Windows.Forms.Button
    Friend WithEvents ContextFunction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuCopyText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCopyRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextSearch As System.Windows.Forms.TextBox
    Friend WithEvents CheckRegex As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
End Class
