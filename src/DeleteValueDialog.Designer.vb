<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DeleteValueDialog
    Inherits WizardFormBase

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
        Me.uiFormHeader = New FormHeaderControl2()
        Me.uiInputRemember = New System.Windows.Forms.CheckBox()
        Me.uiLabelValue = New System.Windows.Forms.Label()
        Me.uiInputValue = New DefaultValueComboBox()
        Me.uiActionOk = New ActionButton()
        Me.uiActionCancel = New ActionButton()
        Dim TableLayoutPanel1 As SeparatorPanel = New SeparatorPanel()
        Dim TableLayoutPanel2 As New System.Windows.Forms.TableLayoutPanel()
        TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ButtonShadow
        TableLayoutPanel2.SetColumnSpan(TableLayoutPanel1, 4)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 158)
        TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel1.MinimumSize = New System.Drawing.Size(1, 1)
        TableLayoutPanel1.Name = "uiPanelFooterBorder"
        TableLayoutPanel1.Size = New System.Drawing.Size(438, 1)
        TableLayoutPanel1.TabIndex = 100
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.Controls.Add(Me.uiFormHeader, 0, 0)
        TableLayoutPanel2.Controls.Add(Me.uiInputRemember, 0, 6)
        TableLayoutPanel2.Controls.Add(Me.uiLabelValue, 0, 2)
        TableLayoutPanel2.Controls.Add(Me.uiInputValue, 0, 3)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 5)
        TableLayoutPanel2.Controls.Add(Me.uiActionOk, 2, 6)
        TableLayoutPanel2.Controls.Add(Me.uiActionCancel, 3, 6)
        TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel2.Name = "uiPanelRightWrapper"
        TableLayoutPanel2.RowCount = 7
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.Size = New System.Drawing.Size(438, 203)
        TableLayoutPanel2.TabIndex = 104
        '
        'uiFormHeader
        '
        Me.uiFormHeader.AutoSize = True
        Me.uiFormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiFormHeader.BackColor = System.Drawing.Color.White
        TableLayoutPanel2.SetColumnSpan(Me.uiFormHeader, 4)
        Me.uiFormHeader.Description = "Some value is deleted."
        Me.uiFormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiFormHeader.Image = My.Resources.Resources.Context_Shadow_48
        Me.uiFormHeader.LinkImage = Nothing
        Me.uiFormHeader.LinkText = "Delete"
        Me.uiFormHeader.LinkVisible = False
        Me.uiFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uiFormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFormHeader.Name = "uiFormHeader"
        Me.uiFormHeader.ShowHelp = False
        Me.uiFormHeader.Size = New System.Drawing.Size(438, 86)
        Me.uiFormHeader.TabIndex = 99
        Me.uiFormHeader.TabStop = False
        Me.uiFormHeader.Title = "Delete Value"
        Me.uiFormHeader.TitleFont = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'uiInputRemember
        '
        Me.uiInputRemember.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputRemember.AutoSize = True
        Me.uiInputRemember.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputRemember.Location = New System.Drawing.Point(10, 170)
        Me.uiInputRemember.Margin = New System.Windows.Forms.Padding(10, 8, 8, 8)
        Me.uiInputRemember.Name = "uiInputRemember"
        Me.uiInputRemember.Size = New System.Drawing.Size(141, 22)
        Me.uiInputRemember.TabIndex = 103
        Me.uiInputRemember.Text = "Always set to None"
        Me.uiInputRemember.UseVisualStyleBackColor = True
        '
        'uiLabelValue
        '
        Me.uiLabelValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uiLabelValue.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(Me.uiLabelValue, 4)
        Me.uiLabelValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelValue.Location = New System.Drawing.Point(8, 98)
        Me.uiLabelValue.Margin = New System.Windows.Forms.Padding(8, 12, 8, 0)
        Me.uiLabelValue.Name = "uiLabelValue"
        Me.uiLabelValue.Size = New System.Drawing.Size(290, 18)
        Me.uiLabelValue.TabIndex = 0
        Me.uiLabelValue.Text = "Select a replacement value."
        '
        'uiInputValue
        '
        TableLayoutPanel2.SetColumnSpan(Me.uiInputValue, 4)
        Me.uiInputValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputValue.FormattingEnabled = True
        Me.uiInputValue.Location = New System.Drawing.Point(10, 120)
        Me.uiInputValue.Margin = New System.Windows.Forms.Padding(10, 4, 8, 12)
        Me.uiInputValue.Name = "uiInputValue"
        Me.uiInputValue.Size = New System.Drawing.Size(263, 26)
        Me.uiInputValue.TabIndex = 1
        '
        'uiActionOk
        '
        Me.uiActionOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uiActionOk.Appearance.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionOk.Appearance.Options.UseFont = True
        Me.uiActionOk.AutoSize = True
        Me.uiActionOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiActionOk.Location = New System.Drawing.Point(248, 167)
        Me.uiActionOk.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.uiActionOk.MinimumSize = New System.Drawing.Size(87, 27)
        Me.uiActionOk.Name = "uiActionOk"
        Me.uiActionOk.Size = New System.Drawing.Size(87, 27)
        Me.uiActionOk.TabIndex = 2
        Me.uiActionOk.Text = "OK"
        '
        'uiActionCancel
        '
        Me.uiActionCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uiActionCancel.Appearance.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionCancel.Appearance.Options.UseFont = True
        Me.uiActionCancel.AutoSize = True
        Me.uiActionCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiActionCancel.Location = New System.Drawing.Point(343, 167)
        Me.uiActionCancel.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.uiActionCancel.MinimumSize = New System.Drawing.Size(87, 27)
        Me.uiActionCancel.Name = "uiActionCancel"
        Me.uiActionCancel.Size = New System.Drawing.Size(87, 27)
        Me.uiActionCancel.TabIndex = 3
        Me.uiActionCancel.Text = "Cancel"
        '
        'DeleteValueDialog
        '
        Me.AcceptButton = Me.uiActionOk
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.uiActionCancel
        Me.ClientSize = New System.Drawing.Size(438, 203)
        Me.Controls.Add(TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(444, 0)
        Me.Name = "frmValueDelete"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fList Selection"
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiFormHeader As FormHeaderControl2
    Private WithEvents uiInputRemember As CheckBox
    Private WithEvents uiLabelValue As Label
    Private WithEvents uiInputValue As DefaultValueComboBox
    Private WithEvents uiActionOk As ActionButton
    Private WithEvents uiActionCancel As ActionButton
End Class
