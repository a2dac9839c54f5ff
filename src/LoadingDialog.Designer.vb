<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class LoadingDialog
    Inherits WizardFormBase

    'Освобождение ресурсов
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Элементы формы
    Private components As System.ComponentModel.IContainer
    Private WithEvents uiProgressBar As System.Windows.Forms.ProgressBar
    Private WithEvents uiLayout As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiCancelButton As ActionButton
    Private WithEvents uiFormHeader As FormHeaderControl2
    'Таймер времени
    Private WithEvents uiElapsedTimer As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.uiLayout = New System.Windows.Forms.TableLayoutPanel
        Me.uiFormHeader = New FormHeaderControl2
        Me.uiProgressBar = New System.Windows.Forms.ProgressBar
        Me.uiCancelButton = New ActionButton
        Me.uiElapsedTimer = New System.Windows.Forms.Timer(Me.components)
        Me.uiLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLayout
        '
        Me.uiLayout.AutoSize = True
        Me.uiLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayout.ColumnCount = 2
        Me.uiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.uiLayout.Controls.Add(Me.uiFormHeader, 0, 0)
        Me.uiLayout.Controls.Add(Me.uiProgressBar, 0, 1)
        Me.uiLayout.Controls.Add(Me.uiCancelButton, 1, 1)
        Me.uiLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayout.Location = New System.Drawing.Point(0, 0)
        Me.uiLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayout.Name = StringTable.a(80589)
        Me.uiLayout.RowCount = 2
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.uiLayout.Size = New System.Drawing.Size(450, 138)
        Me.uiLayout.TabIndex = 5
        Me.uiLayout.UseWaitCursor = True
        '
        'uiFormHeader
        '
        Me.uiFormHeader.AutoSize = True
        Me.uiFormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiFormHeader.BackColor = System.Drawing.Color.White
        Me.uiLayout.SetColumnSpan(Me.uiFormHeader, 2)
        Me.uiFormHeader.Description = StringTable.a(102500)
        Me.uiFormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiFormHeader.Image = My.Resources.Resources.Hourglass_48
        Me.uiFormHeader.LinkImage = Nothing
        Me.uiFormHeader.LinkText = StringTable.a(76847)
        Me.uiFormHeader.LinkVisible = False
        Me.uiFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uiFormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFormHeader.Name = StringTable.a(98391)
        Me.uiFormHeader.ShowHelp = False
        Me.uiFormHeader.Size = New System.Drawing.Size(450, 73)
        Me.uiFormHeader.TabIndex = 4
        Me.uiFormHeader.TabStop = False
        Me.uiFormHeader.Title = StringTable.a(87326)
        Me.uiFormHeader.TitleFont = New System.Drawing.Font(StringTable.a(34871), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiFormHeader.UseWaitCursor = True
        '
        'uiProgressBar
        '
        Me.uiProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiProgressBar.Location = New System.Drawing.Point(10, 95)
        Me.uiProgressBar.Margin = New System.Windows.Forms.Padding(10)
        Me.uiProgressBar.MarqueeAnimationSpeed = 50
        Me.uiProgressBar.Maximum = 1000000
        Me.uiProgressBar.Name = StringTable.a(102531)
        Me.uiProgressBar.Size = New System.Drawing.Size(340, 21)
        Me.uiProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.uiProgressBar.TabIndex = 0
        Me.uiProgressBar.UseWaitCursor = True
        '
        'uiCancelButton
        '
        Me.uiCancelButton.AllowFocus = False
        Me.uiCancelButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.uiCancelButton.Appearance.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCancelButton.Appearance.Options.UseFont = True
        Me.uiCancelButton.AutoSize = True
        Me.uiCancelButton.Location = New System.Drawing.Point(360, 93)
        Me.uiCancelButton.Margin = New System.Windows.Forms.Padding(0, 10, 10, 10)
        Me.uiCancelButton.MinimumSize = New System.Drawing.Size(80, 25)
        Me.uiCancelButton.Name = StringTable.a(102589)
        Me.uiCancelButton.Size = New System.Drawing.Size(80, 25)
        Me.uiCancelButton.TabIndex = 5
        Me.uiCancelButton.Text = StringTable.a(49623)
        Me.uiCancelButton.UseWaitCursor = True
        Me.uiCancelButton.Visible = False
        '
        'uiElapsedTimer
        '
        Me.uiElapsedTimer.Enabled = True
        Me.uiElapsedTimer.Interval = 250
        '
        'LoadingDialog
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(450, 138)
        Me.ControlBox = False
        Me.Controls.Add(Me.uiLayout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.a(102572)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.UseWaitCursor = True
        Me.uiLayout.ResumeLayout(False)
        Me.uiLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
