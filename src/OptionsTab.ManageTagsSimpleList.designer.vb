<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ListManagementForm
    Inherits ManagedFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Me.btnClose = New ActionButton()
        Me.chkUseColors = New System.Windows.Forms.CheckBox()
        Me.lvList = New AttachmentListView()
        Me.chDefault = New ComponentOwl.BetterListView.BetterListViewColumnHeader()
        Me.cmbColoringMode = New DefaultValueComboBox()
        Me.btnAdd = New ActionButton()
        Me.btnEdit = New ActionButton()
        Me.FormHeader = New FormHeaderControl2()
        Me.btnColor = New ActionButton()
        Me.btnDelete = New ActionButton()
        Me.btnMoveUp = New ActionButton()
        Me.btnMoveDown = New ActionButton()
        Me.CntVisualDivider1 = New SeparatorPanel()
        Me.cmbDefaultValue = New DefaultValueComboBox()
        Me.lblDefaultValue = New System.Windows.Forms.Label()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnC = New ActionButton()
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        CType(Me.lvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 11)
        TableLayoutPanel1.Controls.Add(Me.chkUseColors, 0, 8)
        TableLayoutPanel1.Controls.Add(Me.lvList, 0, 1)
        TableLayoutPanel1.Controls.Add(Me.cmbColoringMode, 1, 8)
        TableLayoutPanel1.Controls.Add(Me.btnAdd, 2, 1)
        TableLayoutPanel1.Controls.Add(Me.btnEdit, 2, 2)
        TableLayoutPanel1.Controls.Add(Me.FormHeader, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.btnColor, 2, 6)
        TableLayoutPanel1.Controls.Add(Me.btnDelete, 2, 3)
        TableLayoutPanel1.Controls.Add(Me.btnMoveUp, 2, 4)
        TableLayoutPanel1.Controls.Add(Me.btnMoveDown, 2, 5)
        TableLayoutPanel1.Controls.Add(Me.CntVisualDivider1, 0, 10)
        TableLayoutPanel1.Controls.Add(Me.cmbDefaultValue, 1, 9)
        TableLayoutPanel1.Controls.Add(Me.lblDefaultValue, 0, 9)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 12
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.Size = New System.Drawing.Size(366, 410)
        TableLayoutPanel1.TabIndex = 101
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnClose.Appearance.Options.UseFont = True
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.AutoSize = True
        Me.btnClose.Location = New System.Drawing.Point(255, 383)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.btnClose.MinimumSize = New System.Drawing.Size(101, 27)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(101, 27)
        Me.btnClose.TabIndex = 100
        Me.btnClose.Text = "Closeplainhtml"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "hti_xuiCloseManageContexts")
        '
        'chkUseColors
        '
        Me.chkUseColors.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkUseColors.AutoSize = True
        Me.chkUseColors.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkUseColors.Location = New System.Drawing.Point(10, 306)
        Me.chkUseColors.Margin = New System.Windows.Forms.Padding(10, 8, 0, 8)
        Me.chkUseColors.MinimumSize = New System.Drawing.Size(0, 26)
        Me.chkUseColors.Name = "chkUseColors"
        Me.chkUseColors.Size = New System.Drawing.Size(89, 26)
        Me.chkUseColors.TabIndex = 8
        Me.chkUseColors.Text = "Use colorplainhtml"
        Me.ToolTipMain.SetToolTip(Me.chkUseColors, "hti_xuiChkUseColorM")
        Me.chkUseColors.UseVisualStyleBackColor = True
        '
        'lvList
        '
        Me.lvList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvList.AutoScrollStepDelay = 100
        Me.lvList.AutoSizeItemsInDetailsView = True
        Me.lvList.Columns.AddRange(New Object() {Me.chDefault})
        Me.lvList.ColumnsDisplayMode = CType(0, ComponentOwl.BetterListView.BetterListViewColumnHeaderDisplayMode)
        TableLayoutPanel1.SetColumnSpan(Me.lvList, 2)
        Me.lvList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lvList.FontGroups = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lvList.HideSelectionMode = CType(1, ComponentOwl.BetterListView.BetterListViewHideSelectionMode)
        Me.lvList.Location = New System.Drawing.Point(8, 80)
        Me.lvList.Margin = New System.Windows.Forms.Padding(8, 8, 0, 8)
        Me.lvList.MouseWheelScrollExtent = 3.0!
        Me.lvList.Name = "lvList"
        TableLayoutPanel1.SetRowSpan(Me.lvList, 7)
        Me.lvList.Size = New System.Drawing.Size(239, 210)
        Me.lvList.TabIndex = 0
        '
        'chDefault
        '
        Me.chDefault.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chDefault.Name = "chDefault"
        Me.chDefault.Text = "Default"
        Me.chDefault.Width = 210
        '
        'cmbColoringMode
        '
        Me.cmbColoringMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.cmbColoringMode, 2)
        Me.cmbColoringMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColoringMode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbColoringMode.FormattingEnabled = True
        Me.cmbColoringMode.Location = New System.Drawing.Point(107, 306)
        Me.cmbColoringMode.Margin = New System.Windows.Forms.Padding(0, 8, 9, 8)
        Me.cmbColoringMode.Name = "cmbColoringMode"
        Me.cmbColoringMode.Size = New System.Drawing.Size(250, 26)
        Me.cmbColoringMode.TabIndex = 9
        Me.cmbColoringMode.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnAdd.Appearance.Options.UseFont = True
        Me.btnAdd.AutoSize = True
        Me.btnAdd.Image = My.Resources.Resources.Plus_16
        Me.btnAdd.Location = New System.Drawing.Point(255, 80)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(8)
        Me.btnAdd.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(103, 27)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "&Add..."
        Me.ToolTipMain.SetToolTip(Me.btnAdd, "hti_bTmAdd")
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnEdit.Appearance.Options.UseFont = True
        Me.btnEdit.AutoSize = True
        Me.btnEdit.Image = My.Resources.Resources.EditPlain_16
        Me.btnEdit.Location = New System.Drawing.Point(255, 115)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.btnEdit.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(103, 27)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit..."
        Me.ToolTipMain.SetToolTip(Me.btnEdit, "hti_bTmEdit")
        '
        'FormHeader
        '
        Me.FormHeader.AutoSize = True
        Me.FormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormHeader.BackColor = System.Drawing.Color.White
        TableLayoutPanel1.SetColumnSpan(Me.FormHeader, 3)
        Me.FormHeader.Description = "hti_ucFHManageSimple"
        Me.FormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormHeader.Image = My.Resources.Resources.Context_Shadow_48
        Me.FormHeader.Location = New System.Drawing.Point(0, 0)
        Me.FormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.FormHeader.Name = "FormHeader"
        Me.FormHeader.ShowHelp = False
        Me.FormHeader.Size = New System.Drawing.Size(366, 72)
        Me.FormHeader.TabIndex = 98
        Me.FormHeader.TabStop = False
        Me.FormHeader.Title = "hti_ucFHManageSimpleTit"
        Me.FormHeader.TitleFont = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'btnColor
        '
        Me.btnColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColor.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnColor.Appearance.Options.UseFont = True
        Me.btnColor.AutoSize = True
        Me.btnColor.Enabled = False
        Me.btnColor.Image = My.Resources.Resources.FillColorRainbow_16
        Me.btnColor.Location = New System.Drawing.Point(255, 255)
        Me.btnColor.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.btnColor.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(103, 27)
        Me.btnColor.TabIndex = 7
        Me.btnColor.Text = "Colorplainhtml"
        Me.ToolTipMain.SetToolTip(Me.btnColor, "hti_xuiBtnSelectColorM")
        Me.btnColor.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDelete.Appearance.Options.UseFont = True
        Me.btnDelete.AutoSize = True
        Me.btnDelete.Image = My.Resources.Resources.Delete_16
        Me.btnDelete.Location = New System.Drawing.Point(255, 150)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.btnDelete.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(103, 27)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.ToolTipMain.SetToolTip(Me.btnDelete, "hti_bTmDel")
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveUp.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnMoveUp.Appearance.Options.UseFont = True
        Me.btnMoveUp.AutoSize = True
        Me.btnMoveUp.Image = My.Resources.Resources.MoveUpSmooth_16
        Me.btnMoveUp.Location = New System.Drawing.Point(255, 185)
        Me.btnMoveUp.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.btnMoveUp.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(103, 27)
        Me.btnMoveUp.TabIndex = 5
        Me.btnMoveUp.Text = "Move &up"
        Me.ToolTipMain.SetToolTip(Me.btnMoveUp, "hti_bTmUp")
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveDown.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnMoveDown.Appearance.Options.UseFont = True
        Me.btnMoveDown.AutoSize = True
        Me.btnMoveDown.Image = My.Resources.Resources.MoveDownSmooth_16
        Me.btnMoveDown.Location = New System.Drawing.Point(255, 220)
        Me.btnMoveDown.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.btnMoveDown.MinimumSize = New System.Drawing.Size(103, 27)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(103, 27)
        Me.btnMoveDown.TabIndex = 6
        Me.btnMoveDown.Text = "Mo&ve down"
        Me.ToolTipMain.SetToolTip(Me.btnMoveDown, "hti_bTmDw")
        '
        'CntVisualDivider1
        '
        Me.CntVisualDivider1.AutoSize = True
        Me.CntVisualDivider1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CntVisualDivider1.BackColor = System.Drawing.SystemColors.ButtonShadow
        TableLayoutPanel1.SetColumnSpan(Me.CntVisualDivider1, 3)
        Me.CntVisualDivider1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CntVisualDivider1.Location = New System.Drawing.Point(0, 374)
        Me.CntVisualDivider1.Margin = New System.Windows.Forms.Padding(0)
        Me.CntVisualDivider1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CntVisualDivider1.Name = "CntVisualDivider1"
        Me.CntVisualDivider1.Size = New System.Drawing.Size(366, 1)
        Me.CntVisualDivider1.TabIndex = 101
        '
        'cmbDefaultValue
        '
        Me.cmbDefaultValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.cmbDefaultValue, 2)
        Me.cmbDefaultValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDefaultValue.FormattingEnabled = True
        Me.cmbDefaultValue.Items.AddRange(New Object() {"(0)", "Default Value From Last Folderplainhtml", "<Night Icons>", "<Night Icons>", "Last Value Usedplainhtml"})
        Me.cmbDefaultValue.Location = New System.Drawing.Point(107, 340)
        Me.cmbDefaultValue.Margin = New System.Windows.Forms.Padding(0, 0, 9, 8)
        Me.cmbDefaultValue.Name = "cmbDefaultValue"
        Me.cmbDefaultValue.Size = New System.Drawing.Size(250, 26)
        Me.cmbDefaultValue.TabIndex = 102
        '
        'lblDefaultValue
        '
        Me.lblDefaultValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDefaultValue.AutoSize = True
        Me.lblDefaultValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDefaultValue.Location = New System.Drawing.Point(8, 344)
        Me.lblDefaultValue.Margin = New System.Windows.Forms.Padding(8, 0, 0, 8)
        Me.lblDefaultValue.Name = "lblDefaultValue"
        Me.lblDefaultValue.Size = New System.Drawing.Size(99, 18)
        Me.lblDefaultValue.TabIndex = 103
        Me.lblDefaultValue.Text = "Default value:"
        '
        'ToolTipMain
        '
        Me.ToolTipMain.AutoPopDelay = 30000
        Me.ToolTipMain.InitialDelay = 600
        Me.ToolTipMain.IsBalloon = True
        Me.ToolTipMain.ReshowDelay = 100
        '
        'btnC
        '
        Me.btnC.Location = New System.Drawing.Point(259, 253)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(81, 51)
        Me.btnC.TabIndex = 100
        Me.btnC.Text = "C>"
        '
        'ListManagementForm
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(366, 418)
        Me.Controls.Add(TableLayoutPanel1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(382, 1050)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(382, 467)
        Me.Name = "ListManagementForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.ShowCorrectResizeCursor = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Simple List"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        CType(Me.lvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As ActionButton
    Friend WithEvents lvList As AttachmentListView
    Friend WithEvents btnAdd As ActionButton
    Friend WithEvents btnEdit As ActionButton
    Friend WithEvents chDefault As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Friend WithEvents btnDelete As ActionButton
    Friend WithEvents btnMoveDown As ActionButton
    Friend WithEvents btnMoveUp As ActionButton
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents FormHeader As FormHeaderControl2
    Friend WithEvents btnC As ActionButton
    Friend WithEvents cmbColoringMode As DefaultValueComboBox
    Friend WithEvents chkUseColors As System.Windows.Forms.CheckBox
    Friend WithEvents btnColor As ActionButton
    Friend WithEvents CntVisualDivider1 As SeparatorPanel
    Friend WithEvents cmbDefaultValue As DefaultValueComboBox
    Friend WithEvents lblDefaultValue As System.Windows.Forms.Label
End Class
