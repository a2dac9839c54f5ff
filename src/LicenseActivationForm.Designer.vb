<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseActivationForm
    Inherits WizardFormBase

    'Dialog overrides dispose to clean up the component list.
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

    'Required by the Dialog Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Dialog Designer
    'It can be modified using the Dialog Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim uiLabelPrompt As System.Windows.Forms.Label
        Dim uiLayoutMain As System.Windows.Forms.TableLayoutPanel
        Me.uiActionClose = New ActionButton
        Me.uiFormHeader = New FormHeaderControl2
        Me.uiInputCode = New WatermarkTextBox
        Me.uiActionUnlock = New ActionButton
        Me.uiActionPurchase = New ActionButton
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        uiLayoutMain = New System.Windows.Forms.TableLayoutPanel
        uiLabelPrompt = New System.Windows.Forms.Label
        uiLayoutMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLayoutMain
        '
        uiLayoutMain.AutoSize = True
        uiLayoutMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutMain.BackColor = System.Drawing.Color.Transparent
        uiLayoutMain.ColumnCount = 4
        uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        uiLayoutMain.Controls.Add(Me.uiActionClose, 3, 3)
        uiLayoutMain.Controls.Add(Me.uiFormHeader, 0, 0)
        uiLayoutMain.Controls.Add(Me.uiInputCode, 0, 2)
        uiLayoutMain.Controls.Add(uiLabelPrompt, 0, 1)
        uiLayoutMain.Controls.Add(Me.uiActionUnlock, 1, 3)
        uiLayoutMain.Controls.Add(Me.uiActionPurchase, 2, 3)
        uiLayoutMain.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutMain.Location = New System.Drawing.Point(0, 0)
        uiLayoutMain.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutMain.Name = "uiLayoutMain"
        uiLayoutMain.RowCount = 4
        uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        uiLayoutMain.Size = New System.Drawing.Size(529, 360)
        uiLayoutMain.TabIndex = 99
        '
        'uiActionClose
        '
        Me.uiActionClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiActionClose.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionClose.Appearance.Options.UseFont = True
        Me.uiActionClose.AutoSize = True
        Me.uiActionClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiActionClose.Location = New System.Drawing.Point(418, 333)
        Me.uiActionClose.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionClose.MinimumSize = New System.Drawing.Size(103, 27)
        Me.uiActionClose.Name = "uiActionClose"
        Me.uiActionClose.Size = New System.Drawing.Size(103, 27)
        Me.uiActionClose.TabIndex = 4
        Me.uiActionClose.Text = "&Close"
        '
        'uiFormHeader
        '
        Me.uiFormHeader.AutoSize = True
        Me.uiFormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiFormHeader.BackColor = System.Drawing.Color.White
        uiLayoutMain.SetColumnSpan(Me.uiFormHeader, 4)
        Me.uiFormHeader.Description = "You can upgrade to a higher edition if you purchased a license."
        Me.uiFormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiFormHeader.Image = My.Resources.Resources.Unlocked_48
        Me.uiFormHeader.LinkImage = Nothing
        Me.uiFormHeader.LinkText = ""
        Me.uiFormHeader.LinkVisible = False
        Me.uiFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uiFormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFormHeader.Name = "uiFormHeader"
        Me.uiFormHeader.ShowHelp = False
        Me.uiFormHeader.Size = New System.Drawing.Size(529, 99)
        Me.uiFormHeader.TabIndex = 98
        Me.uiFormHeader.TabStop = False
        Me.uiFormHeader.Title = "Unlock Task List Guru"
        Me.uiFormHeader.TitleFont = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'uiInputCode
        '
        Me.uiInputCode.AcceptsReturn = True
        uiLayoutMain.SetColumnSpan(Me.uiInputCode, 4)
        Me.uiInputCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiInputCode.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputCode.Location = New System.Drawing.Point(8, 131)
        Me.uiInputCode.Margin = New System.Windows.Forms.Padding(8, 4, 8, 0)
        Me.uiInputCode.Multiline = True
        Me.uiInputCode.Name = "uiInputCode"
        Me.uiInputCode.Size = New System.Drawing.Size(513, 194)
        Me.uiInputCode.TabIndex = 1
        '
        'uiLabelPrompt
        '
        uiLabelPrompt.AutoEllipsis = True
        uiLabelPrompt.AutoSize = True
        uiLayoutMain.SetColumnSpan(uiLabelPrompt, 4)
        uiLabelPrompt.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        uiLabelPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        uiLabelPrompt.Location = New System.Drawing.Point(8, 109)
        uiLabelPrompt.Margin = New System.Windows.Forms.Padding(8, 10, 8, 0)
        uiLabelPrompt.MaximumSize = New System.Drawing.Size(350, 300)
        uiLabelPrompt.Name = "uiLabelPrompt"
        uiLabelPrompt.Size = New System.Drawing.Size(93, 18)
        uiLabelPrompt.TabIndex = 0
        uiLabelPrompt.Text = "Licence Code:"
        uiLabelPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uiActionUnlock
        '
        Me.uiActionUnlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uiActionUnlock.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionUnlock.Appearance.Options.UseFont = True
        Me.uiActionUnlock.AutoSize = True
        Me.uiActionUnlock.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiActionUnlock.Enabled = False
        Me.uiActionUnlock.Image = My.Resources.Resources.Unlocked_16
        Me.uiActionUnlock.Location = New System.Drawing.Point(196, 333)
        Me.uiActionUnlock.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionUnlock.MinimumSize = New System.Drawing.Size(103, 27)
        Me.uiActionUnlock.Name = "uiActionUnlock"
        Me.uiActionUnlock.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.uiActionUnlock.Size = New System.Drawing.Size(103, 27)
        Me.uiActionUnlock.TabIndex = 2
        Me.uiActionUnlock.Text = "Unlock"
        Me.uiToolTip.SetToolTip(Me.uiActionUnlock, "Unlock application (You can press the CTRL-V to paste the clipboard in the Licens" & _
                "ce Code field)")
        '
        'uiActionPurchase
        '
        Me.uiActionPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uiActionPurchase.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionPurchase.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiActionPurchase.Appearance.Options.UseFont = True
        Me.uiActionPurchase.Appearance.Options.UseForeColor = True
        Me.uiActionPurchase.AutoSize = True
        Me.uiActionPurchase.Location = New System.Drawing.Point(307, 333)
        Me.uiActionPurchase.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionPurchase.MinimumSize = New System.Drawing.Size(103, 27)
        Me.uiActionPurchase.Name = "uiActionPurchase"
        Me.uiActionPurchase.Size = New System.Drawing.Size(103, 27)
        Me.uiActionPurchase.TabIndex = 3
        Me.uiActionPurchase.Text = "&Purchase..."
        Me.uiToolTip.SetToolTip(Me.uiActionPurchase, "Visit form web site and find out how to purchase a license UnlockCode")
        '
        'uiToolTip
        '
        Me.uiToolTip.AutoPopDelay = 30000
        Me.uiToolTip.InitialDelay = 600
        Me.uiToolTip.IsBalloon = True
        Me.uiToolTip.ReshowDelay = 100
        '
        'LicenseActivationForm
        '
        Me.AcceptButton = Me.uiActionUnlock
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiActionClose
        Me.ClientSize = New System.Drawing.Size(529, 368)
        Me.Controls.Add(uiLayoutMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseActivationForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Unlock Task List Guru"
        uiLayoutMain.ResumeLayout(False)
        uiLayoutMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiInputCode As WatermarkTextBox
    Private WithEvents uiActionUnlock As ActionButton
    Private WithEvents uiActionClose As ActionButton
    Private WithEvents uiActionPurchase As ActionButton
    Private WithEvents uiFormHeader As FormHeaderControl2
    Private WithEvents uiToolTip As System.Windows.Forms.ToolTip

End Class
