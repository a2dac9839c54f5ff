<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateSelectDialog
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
        Me.uiLayoutContent = New System.Windows.Forms.TableLayoutPanel()
        Me.uiInputDate = New DevExpress.XtraScheduler.DateNavigator()
        Dim ui_layoutOuter As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Dim ui_header As FormHeaderControl2 = New FormHeaderControl2()
        ui_layoutOuter.SuspendLayout()
        Me.uiLayoutContent.SuspendLayout()
        CType(Me.uiInputDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiInputDate.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiLayoutOuter
        '
        ui_layoutOuter.AutoSize = True
        ui_layoutOuter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        ui_layoutOuter.BackColor = System.Drawing.Color.Transparent
        ui_layoutOuter.ColumnCount = 1
        ui_layoutOuter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ui_layoutOuter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        ui_layoutOuter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        ui_layoutOuter.Controls.Add(ui_header, 0, 0)
        ui_layoutOuter.Controls.Add(Me.uiLayoutContent, 0, 1)
        ui_layoutOuter.Dock = System.Windows.Forms.DockStyle.Fill
        ui_layoutOuter.Location = New System.Drawing.Point(0, 0)
        ui_layoutOuter.Margin = New System.Windows.Forms.Padding(0)
        ui_layoutOuter.Name = "ui_layoutOuter"
        ui_layoutOuter.RowCount = 5
        ui_layoutOuter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        ui_layoutOuter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ui_layoutOuter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        ui_layoutOuter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        ui_layoutOuter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        ui_layoutOuter.Size = New System.Drawing.Size(334, 342)
        ui_layoutOuter.TabIndex = 103
        '
        'uiHeader
        '
        ui_header.AutoSize = True
        ui_header.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        ui_header.BackColor = System.Drawing.Color.White
        ui_layoutOuter.SetColumnSpan(ui_header, 11)
        ui_header.Description = TextShared.Date_Description
        ui_header.Dock = System.Windows.Forms.DockStyle.Fill
        ui_header.Image = My.Resources.Resources.Calendar1Month_48
        ui_header.LinkImage = Nothing
        ui_header.LinkText = String.Empty
        ui_header.LinkVisible = False
        ui_header.Location = New System.Drawing.Point(0, 0)
        ui_header.Margin = New System.Windows.Forms.Padding(0)
        ui_header.Name = "ui_header"
        ui_header.ShowHelp = False
        ui_header.ShowHr = False
        ui_header.Size = New System.Drawing.Size(334, 68)
        ui_header.TabIndex = 10
        ui_header.TabStop = False
        ui_header.Title = TextShared.Date_Title
        ui_header.TitleFont = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'uiLayoutContent
        '
        Me.uiLayoutContent.AutoSize = True
        Me.uiLayoutContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutContent.BackColor = System.Drawing.SystemColors.Window
        Me.uiLayoutContent.ColumnCount = 1
        Me.uiLayoutContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutContent.Controls.Add(Me.uiInputDate, 0, 0)
        Me.uiLayoutContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutContent.Location = New System.Drawing.Point(0, 68)
        Me.uiLayoutContent.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutContent.Name = "uiLayoutContent"
        Me.uiLayoutContent.Padding = New System.Windows.Forms.Padding(10)
        Me.uiLayoutContent.RowCount = 1
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 222.0!))
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 222.0!))
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 222.0!))
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 222.0!))
        Me.uiLayoutContent.Size = New System.Drawing.Size(334, 273)
        Me.uiLayoutContent.TabIndex = 104
        '
        'uiInputDate
        '
        Me.uiInputDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uiInputDate.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputDate.Appearance.Options.UseFont = True
        Me.uiInputDate.AutoSize = True
        Me.uiInputDate.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputDate.CalendarAppearance.DayCellSpecial.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.uiInputDate.CalendarAppearance.DayCellSpecial.Options.UseFont = True
        Me.uiInputDate.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiInputDate.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.uiInputDate.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.uiInputDate.Location = New System.Drawing.Point(10, 10)
        Me.uiInputDate.Margin = New System.Windows.Forms.Padding(0)
        Me.uiInputDate.Name = "uiInputDate"
        Me.uiInputDate.CellPadding = New System.Windows.Forms.Padding(2)
        Me.uiInputDate.SelectionBehavior = DevExpress.XtraEditors.Controls.CalendarSelectionBehavior.Simple
        Me.uiInputDate.SelectionMode = DevExpress.XtraEditors.Repository.CalendarSelectionMode.Single
        Me.uiInputDate.Size = New System.Drawing.Size(314, 253)
        Me.uiInputDate.TabIndex = 0
        '
        'DateSelectDialog
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(334, 342)
        Me.Controls.Add(ui_layoutOuter)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "frmDateInput"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = TextShared.Date_Title
        ui_layoutOuter.ResumeLayout(False)
        ui_layoutOuter.PerformLayout()
        Me.uiLayoutContent.ResumeLayout(False)
        Me.uiLayoutContent.PerformLayout()
        CType(Me.uiInputDate.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiInputDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiLayoutContent As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiInputDate As DevExpress.XtraScheduler.DateNavigator
End Class
