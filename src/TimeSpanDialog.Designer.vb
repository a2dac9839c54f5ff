<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TimeSpanDialog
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
        Me.tboxTime = New DurationTextBox(Me.components)
        Me.btnOK = New ActionButton()
        Me.btnErase = New ActionButton()
        Me.btnCancel = New ActionButton()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.FormHeader = New FormHeaderControl2()
        Me.lblLine = New System.Windows.Forms.Label()
        Dim Panel1 As SeparatorPanel = New SeparatorPanel()
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Panel1.AutoSize = True
        Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Panel1.BackColor = System.Drawing.SystemColors.ButtonShadow
        TableLayoutPanel1.SetColumnSpan(Panel1, 4)
        Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Panel1.Location = New System.Drawing.Point(0, 127)
        Panel1.Margin = New System.Windows.Forms.Padding(0)
        Panel1.MinimumSize = New System.Drawing.Size(1, 1)
        Panel1.Name = "pnlSeparator4"
        Panel1.Size = New System.Drawing.Size(399, 1)
        Panel1.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.Controls.Add(Me.tboxTime, 0, 3)
        TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 6)
        TableLayoutPanel1.Controls.Add(Me.btnErase, 3, 3)
        TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 6)
        TableLayoutPanel1.Controls.Add(Panel1, 0, 5)
        TableLayoutPanel1.Controls.Add(Me.lblTime, 0, 2)
        TableLayoutPanel1.Controls.Add(Me.FormHeader, 0, 0)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 7
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(399, 172)
        TableLayoutPanel1.TabIndex = 98
        '
        'tboxTime
        '
        Me.tboxTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.tboxTime, 3)
        Me.tboxTime.EditorFormEnabled = True
        Me.tboxTime.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tboxTime.Location = New System.Drawing.Point(8, 89)
        Me.tboxTime.Margin = New System.Windows.Forms.Padding(8, 4, 0, 10)
        Me.tboxTime.Name = "tboxTime"
        Me.tboxTime.Size = New System.Drawing.Size(349, 25)
        Me.tboxTime.TabIndex = 1
        Me.tboxTime.Value = System.TimeSpan.Parse("10:00:00")
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(209, 136)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btnOK.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&OK"
        '
        'btnErase
        '
        Me.btnErase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnErase.Image = CType(Global.My.Resources.Resources.Eraser_Pink_16_n_p, System.Drawing.Image)
        Me.btnErase.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.btnErase.Location = New System.Drawing.Point(362, 89)
        Me.btnErase.Margin = New System.Windows.Forms.Padding(5, 4, 8, 10)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.Size = New System.Drawing.Size(29, 26)
        Me.btnErase.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        TableLayoutPanel1.SetColumnSpan(Me.btnCancel, 2)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Location = New System.Drawing.Point(304, 136)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btnCancel.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'lblTime
        '
        Me.lblTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTime.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Me.lblTime, 3)
        Me.lblTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTime.Location = New System.Drawing.Point(8, 67)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(8, 10, 8, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(44, 18)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Tag = "LV_I18_APP"
        Me.lblTime.Text = "Time"
        '
        'FormHeader
        '
        Me.FormHeader.AutoSize = True
        Me.FormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormHeader.BackColor = System.Drawing.Color.White
        TableLayoutPanel1.SetColumnSpan(Me.FormHeader, 4)
        Me.FormHeader.Description = ""
        Me.FormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormHeader.Image = Global.My.Resources.Resources.Clock_32_Shadowed
        Me.FormHeader.Location = New System.Drawing.Point(0, 0)
        Me.FormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.FormHeader.Name = "FormHeader"
        Me.FormHeader.ShowHelp = False
        Me.FormHeader.Size = New System.Drawing.Size(399, 55)
        Me.FormHeader.TabIndex = 97
        Me.FormHeader.TabStop = False
        Me.FormHeader.Title = "Time"
        Me.FormHeader.TitleFont = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.lblLine.Location = New System.Drawing.Point(-81, 118)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(495, 1)
        Me.lblLine.TabIndex = 95
        '
        'TimeSpanDialog
        '
        Me.AcceptButton = Me.btnOK
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(399, 172)
        Me.Controls.Add(TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(405, 200)
        Me.Name = "eEditors_SelectTimeAmount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As ActionButton
    Friend WithEvents btnCancel As ActionButton
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents FormHeader As FormHeaderControl2
    Friend WithEvents tboxTime As DurationTextBox
    Friend WithEvents btnErase As ActionButton

End Class
