<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorPickerForm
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
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Me.FormHeader = New FormHeaderControl2()
        Me.pnlBoxes = New System.Windows.Forms.Panel()
        Me.tlpColors = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLordOfTheFocuses = New WatermarkTextBox()
        Me.btnOK = New ActionButton()
        Me.btnColor = New ActionButton()
        Me.btnCancel = New ActionButton()
        Me.CntVisualDivider1 = New SeparatorPanel()
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnC = New ActionButton()
        Me.lblLine = New System.Windows.Forms.Label()
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        pnlBoxes.SuspendLayout()
        Me.SuspendLayout()
        '
        'Table Panel
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.Controls.Add(Me.FormHeader, 0, 0)
        TableLayoutPanel1.Controls.Add(pnlBoxes, 0, 1)
        TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 3)
        TableLayoutPanel1.Controls.Add(Me.btnColor, 0, 3)
        TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 3)
        TableLayoutPanel1.Controls.Add(Me.CntVisualDivider1, 0, 2)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel1.Name = "Table Panel"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.Size = New System.Drawing.Size(436, 337)
        TableLayoutPanel1.TabIndex = 1
        '
        'FormHeader
        '
        Me.FormHeader.AutoSize = True
        Me.FormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormHeader.BackColor = System.Drawing.Color.White
        TableLayoutPanel1.SetColumnSpan(Me.FormHeader, 4)
        Me.FormHeader.Description = "Click the color that you want to use for this item."
        Me.FormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormHeader.Image = My.Resources.Resources.Colors_48
        Me.FormHeader.Location = New System.Drawing.Point(0, 0)
        Me.FormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.FormHeader.Name = "FormHeader"
        Me.FormHeader.ShowHelp = False
        Me.FormHeader.Size = New System.Drawing.Size(436, 69)
        Me.FormHeader.TabIndex = 98
        Me.FormHeader.TabStop = False
        Me.FormHeader.Title = "Color Chooser"
        Me.FormHeader.TitleFont = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'pnlBoxes
        '
        pnlBoxes.BackColor = System.Drawing.Color.White
        pnlBoxes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TableLayoutPanel1.SetColumnSpan(pnlBoxes, 4)
        pnlBoxes.Controls.Add(Me.tlpColors)
        pnlBoxes.Controls.Add(Me.txtLordOfTheFocuses)
        pnlBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        pnlBoxes.Location = New System.Drawing.Point(8, 77)
        pnlBoxes.Margin = New System.Windows.Forms.Padding(8)
        pnlBoxes.Name = "pnlBoxes"
        pnlBoxes.Size = New System.Drawing.Size(420, 208)
        pnlBoxes.TabIndex = 0
        pnlBoxes.TabStop = True
        '
        'tlpColors
        '
        Me.tlpColors.AutoSize = True
        Me.tlpColors.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpColors.ColumnCount = 1
        Me.tlpColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpColors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpColors.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpColors.Location = New System.Drawing.Point(0, 0)
        Me.tlpColors.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpColors.Name = "tlpColors"
        Me.tlpColors.Padding = New System.Windows.Forms.Padding(0, 0, 2, 2)
        Me.tlpColors.RowCount = 1
        Me.tlpColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 204.0!))
        Me.tlpColors.Size = New System.Drawing.Size(418, 206)
        Me.tlpColors.TabIndex = 1
        '
        'txtLordOfTheFocuses
        '
        Me.txtLordOfTheFocuses.Location = New System.Drawing.Point(-100, -100)
        Me.txtLordOfTheFocuses.Name = "txtLordOfTheFocuses"
        Me.txtLordOfTheFocuses.ReadOnly = True
        Me.txtLordOfTheFocuses.Size = New System.Drawing.Size(37, 21)
        Me.txtLordOfTheFocuses.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(218, 302)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btnOK.MinimumSize = New System.Drawing.Size(101, 27)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(101, 27)
        Me.btnOK.TabIndex = 101
        Me.btnOK.Text = "OK"
        '
        'btnColor
        '
        Me.btnColor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnColor.Appearance.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnColor.Appearance.Options.UseFont = True
        Me.btnColor.AutoSize = True
        Me.btnColor.Image = My.Resources.Resources.FillColorRainbow_16
        Me.btnColor.Location = New System.Drawing.Point(8, 302)
        Me.btnColor.Margin = New System.Windows.Forms.Padding(8)
        Me.btnColor.MinimumSize = New System.Drawing.Size(146, 27)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(146, 27)
        Me.btnColor.TabIndex = 100
        Me.btnColor.Text = "More Colors..."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Location = New System.Drawing.Point(327, 302)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btnCancel.MinimumSize = New System.Drawing.Size(101, 27)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 27)
        Me.btnCancel.TabIndex = 102
        Me.btnCancel.Text = "Cancel"
        '
        'CntVisualDivider1
        '
        Me.CntVisualDivider1.AutoSize = True
        Me.CntVisualDivider1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CntVisualDivider1.BackColor = System.Drawing.SystemColors.ButtonShadow
        TableLayoutPanel1.SetColumnSpan(Me.CntVisualDivider1, 4)
        Me.CntVisualDivider1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CntVisualDivider1.Location = New System.Drawing.Point(0, 293)
        Me.CntVisualDivider1.Margin = New System.Windows.Forms.Padding(0)
        Me.CntVisualDivider1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CntVisualDivider1.Name = "CntVisualDivider1"
        Me.CntVisualDivider1.Size = New System.Drawing.Size(436, 1)
        Me.CntVisualDivider1.TabIndex = 103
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
        Me.btnC.Text = "&C"
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.lblLine.Location = New System.Drawing.Point(-64, 286)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(565, 1)
        Me.lblLine.TabIndex = 95
        '
        'ColorPicker
        '
        Me.AcceptButton = Me.btnOK
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(436, 337)
        Me.Controls.Add(TableLayoutPanel1)
        Me.Controls.Add(Me.lblLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ColorPicker"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Color Chooser"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        pnlBoxes.ResumeLayout(False)
        pnlBoxes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As ActionButton
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents FormHeader As FormHeaderControl2
    Friend WithEvents btnC As ActionButton
    Friend WithEvents btnColor As ActionButton
    Friend WithEvents pnlBoxes As System.Windows.Forms.Panel
    Friend WithEvents txtLordOfTheFocuses As WatermarkTextBox
    Friend WithEvents btnOK As ActionButton
    Friend WithEvents CntVisualDivider1 As SeparatorPanel
    Private WithEvents tlpColors As System.Windows.Forms.TableLayoutPanel
End Class
