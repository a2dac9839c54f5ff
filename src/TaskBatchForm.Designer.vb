<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskBatchForm
    Inherits OptionsFormBase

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
        Me.lblTips = New AddUserLabel()
        Me.FormHeader = New FormHeaderControl2()
        Me.txtTasks = New WatermarkTextBox()
        Me.btnOK = New ActionButton()
        Me.btnCancel = New ActionButton()
        Me.cntLine = New SeparatorPanel()
        Me.chkPreserveOrder = New System.Windows.Forms.CheckBox()
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Dim FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.BackColor = Color.Transparent
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.Controls.Add(Me.lblTips, 0, 3)
        TableLayoutPanel1.Controls.Add(Me.FormHeader, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.txtTasks, 0, 1)
        TableLayoutPanel1.Controls.Add(FlowLayoutPanel1, 0, 5)
        TableLayoutPanel1.Controls.Add(Me.cntLine, 0, 4)
        TableLayoutPanel1.Controls.Add(Me.chkPreserveOrder, 0, 2)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel1.Name = "_TableLayoutPanel_AO551"
        TableLayoutPanel1.RowCount = 6
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.Size = New System.Drawing.Size(623, 398)
        TableLayoutPanel1.TabIndex = 26
        '
        'lblTips
        '
        Me.lblTips.AutoSize = True
        Me.lblTips.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTips.Location = New System.Drawing.Point(5, 340)
        Me.lblTips.Margin = New System.Windows.Forms.Padding(5, 0, 3, 4)
        Me.lblTips.Name = "lblTips"
        Me.lblTips.Size = New System.Drawing.Size(0, 18)
        Me.lblTips.TabIndex = 29
        '
        'FormHeader
        '
        Me.FormHeader.AutoSize = True
        Me.FormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormHeader.BackColor = System.Drawing.Color.White
        Me.FormHeader.Description = "Add part or full description"
        Me.FormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormHeader.Image = My.Resources.Resources.BatchAdd_48
        Me.FormHeader.LinkImage = Nothing
        Me.FormHeader.LinkText = "Kvick Notes"
        Me.FormHeader.LinkVisible = False
        Me.FormHeader.Location = New System.Drawing.Point(0, 0)
        Me.FormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.FormHeader.Name = "FormHeader"
        Me.FormHeader.ShowHelp = True
        Me.FormHeader.Size = New System.Drawing.Size(623, 69)
        Me.FormHeader.TabIndex = 25
        Me.FormHeader.TabStop = False
        Me.FormHeader.Title = "Add Multiple To-Do Tasks"
        Me.FormHeader.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'txtTasks
        '
        Me.txtTasks.AcceptsReturn = True
        Me.txtTasks.AllowDrop = True
        Me.txtTasks.DateShortcutsEnabled = True
        Me.txtTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtTasks.Location = New System.Drawing.Point(8, 77)
        Me.txtTasks.Margin = New System.Windows.Forms.Padding(8)
        Me.txtTasks.Multiline = True
        Me.txtTasks.Name = "txtTasks"
        Me.txtTasks.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTasks.Size = New System.Drawing.Size(607, 229)
        Me.txtTasks.TabIndex = 0
        Me.txtTasks.WordWrap = False
        '
        'FlowLayoutPanel1
        '
        FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        FlowLayoutPanel1.AutoSize = True
        FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        FlowLayoutPanel1.Controls.Add(Me.btnOK)
        FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        FlowLayoutPanel1.Location = New System.Drawing.Point(433, 363)
        FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
        FlowLayoutPanel1.Name = "_FlowLayoutPanel_4843"
        FlowLayoutPanel1.Size = New System.Drawing.Size(190, 35)
        FlowLayoutPanel1.TabIndex = 26
        FlowLayoutPanel1.WrapContents = False
        '
        'btnOK
        '
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(0, 8)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.btnOK.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.ToolTipMain.SetToolTip(Me.btnOK, "Hold Ctrl and press Enter")
        '
        'btnCancel
        '
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Location = New System.Drawing.Point(95, 8)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.btnCancel.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'cntLine
        '
        Me.cntLine.AutoSize = True
        Me.cntLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cntLine.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.cntLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntLine.Location = New System.Drawing.Point(8, 362)
        Me.cntLine.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.cntLine.MinimumSize = New System.Drawing.Size(1, 1)
        Me.cntLine.Name = "cntLine"
        Me.cntLine.Size = New System.Drawing.Size(607, 1)
        Me.cntLine.TabIndex = 27
        '
        'chkPreserveOrder
        '
        Me.chkPreserveOrder.AutoSize = True
        Me.chkPreserveOrder.Location = New System.Drawing.Point(10, 314)
        Me.chkPreserveOrder.Margin = New System.Windows.Forms.Padding(10, 0, 10, 8)
        Me.chkPreserveOrder.Name = "chkPreserveOrder"
        Me.chkPreserveOrder.Size = New System.Drawing.Size(156, 18)
        Me.chkPreserveOrder.TabIndex = 30
        Me.chkPreserveOrder.Text = "Preserve original order"
        Me.chkPreserveOrder.UseVisualStyleBackColor = True
        '
        'ToolTipMain
        '
        Me.ToolTipMain.AutoPopDelay = 30000
        Me.ToolTipMain.InitialDelay = 600
        Me.ToolTipMain.IsBalloon = True
        Me.ToolTipMain.ReshowDelay = 100
        '
        'TaskBatchForm
        '
        Me.AcceptButton = Me.btnOK
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(623, 406)
        Me.Controls.Add(TableLayoutPanel1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(639, 400)
        Me.Name = "frmNoteNew"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.ShowCorrectResizeCursor = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Multiple To-Do Tasks"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCancel As ActionButton
    Friend WithEvents btnOK As ActionButton
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents FormHeader As FormHeaderControl2
    Friend WithEvents cntLine As SeparatorPanel
    Friend WithEvents lblTips As AddUserLabel
    Friend WithEvents txtTasks As WatermarkTextBox
    Private WithEvents chkPreserveOrder As System.Windows.Forms.CheckBox
End Class
