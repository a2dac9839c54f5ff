<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateForm
    Inherits WizardFormBase
#Region " Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateForm))
        Me.uiActionCancel = New ActionLink()
        Me.uiActionDownload = New ActionButton()
        Me.uiLayoutContent = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLabelText = New AddUserLabel()
        Me.uiLabelPaidNote = New AddUserLabel()
        Me.uiInputReleaseNotes = New BetterLinkLabel()
        Me.uiReleaseNotes = New NoteEditor()
        Me.uiLabelTitle = New AddUserLabel()
        Me.uiLabelDescription = New AddUserLabel()
        Me.uiImage = New System.Windows.Forms.PictureBox()
        Me.uiInputAutoCheck = New System.Windows.Forms.CheckBox()
        Dim uiLayoutRoot As System.Windows.Forms.TableLayoutPanel
        Dim LT2 As SeparatorPanel = New SeparatorPanel()
        Dim uiLayoutActions As System.Windows.Forms.FlowLayoutPanel
        uiLayoutActions = New System.Windows.Forms.FlowLayoutPanel()
        uiLayoutRoot = New System.Windows.Forms.TableLayoutPanel()
        uiLayoutActions.SuspendLayout()
        uiLayoutRoot.SuspendLayout()
        Me.uiLayoutContent.SuspendLayout()
        CType(Me.uiImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LT2
        '
        LT2.AutoSize = True
        LT2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        LT2.BackColor = System.Drawing.SystemColors.ButtonShadow
        uiLayoutRoot.SetColumnSpan(LT2, 2)
        LT2.Dock = System.Windows.Forms.DockStyle.Fill
        LT2.Location = New System.Drawing.Point(0, 311)
        LT2.Margin = New System.Windows.Forms.Padding(0)
        LT2.MinimumSize = New System.Drawing.Size(1, 1)
        LT2.Name = "LT2"
        LT2.Size = New System.Drawing.Size(484, 1)
        LT2.TabIndex = 1012
        '
        'uiLayoutActions
        '
        uiLayoutActions.Anchor = System.Windows.Forms.AnchorStyles.Right
        uiLayoutActions.AutoSize = True
        uiLayoutActions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutActions.Controls.Add(Me.uiActionCancel)
        uiLayoutActions.Controls.Add(Me.uiActionDownload)
        uiLayoutActions.Location = New System.Drawing.Point(244, 322)
        uiLayoutActions.Margin = New System.Windows.Forms.Padding(0, 10, 10, 0)
        uiLayoutActions.Name = "uiLayoutActions"
        uiLayoutActions.Size = New System.Drawing.Size(230, 30)
        uiLayoutActions.TabIndex = 3
        uiLayoutActions.WrapContents = False
        '
        'uiActionCancel
        '
        Me.uiActionCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.uiActionCancel.AutoSize = True
        Me.uiActionCancel.Location = New System.Drawing.Point(10, 6)
        Me.uiActionCancel.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.uiActionCancel.Name = "uiActionCancel"
        Me.uiActionCancel.Size = New System.Drawing.Size(102, 17)
        Me.uiActionCancel.TabIndex = 1
        Me.uiActionCancel.TabStop = True
        Me.uiActionCancel.Text = " Non adesso"
        '
        'uiActionDownload
        '
        Me.uiActionDownload.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionDownload.Appearance.Options.UseFont = True
        Me.uiActionDownload.AutoSize = True
        Me.uiActionDownload.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiActionDownload.Location = New System.Drawing.Point(122, 0)
        Me.uiActionDownload.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.uiActionDownload.MinimumSize = New System.Drawing.Size(88, 0)
        Me.uiActionDownload.Name = "uiActionDownload"
        Me.uiActionDownload.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.uiActionDownload.Size = New System.Drawing.Size(98, 30)
        Me.uiActionDownload.TabIndex = 0
        Me.uiActionDownload.Text = "Scarica"
        '
        'uiLayoutRoot
        '
        uiLayoutRoot.AutoSize = True
        uiLayoutRoot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutRoot.ColumnCount = 2
        uiLayoutRoot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        uiLayoutRoot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRoot.Controls.Add(Me.uiLayoutContent, 0, 0)
        uiLayoutRoot.Controls.Add(Me.uiInputAutoCheck, 0, 2)
        uiLayoutRoot.Controls.Add(LT2, 0, 1)
        uiLayoutRoot.Controls.Add(uiLayoutActions, 1, 2)
        uiLayoutRoot.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutRoot.Location = New System.Drawing.Point(0, 0)
        uiLayoutRoot.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutRoot.Name = "uiLayoutRoot"
        uiLayoutRoot.RowCount = 3
        uiLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        uiLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        uiLayoutRoot.Size = New System.Drawing.Size(484, 352)
        uiLayoutRoot.TabIndex = 102
        '
        'uiLayoutContent
        '
        Me.uiLayoutContent.AutoSize = True
        Me.uiLayoutContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutContent.BackColor = System.Drawing.SystemColors.Window
        Me.uiLayoutContent.ColumnCount = 2
        uiLayoutRoot.SetColumnSpan(Me.uiLayoutContent, 2)
        Me.uiLayoutContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.uiLayoutContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutContent.Controls.Add(Me.uiLabelText, 1, 2)
        Me.uiLayoutContent.Controls.Add(Me.uiLabelPaidNote, 1, 3)
        Me.uiLayoutContent.Controls.Add(Me.uiInputReleaseNotes, 1, 4)
        Me.uiLayoutContent.Controls.Add(Me.uiReleaseNotes, 1, 5)
        Me.uiLayoutContent.Controls.Add(Me.uiLabelTitle, 1, 0)
        Me.uiLayoutContent.Controls.Add(Me.uiLabelDescription, 1, 1)
        Me.uiLayoutContent.Controls.Add(Me.uiImage, 0, 0)
        Me.uiLayoutContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutContent.Location = New System.Drawing.Point(0, 0)
        Me.uiLayoutContent.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutContent.Name = "uiLayoutContent"
        Me.uiLayoutContent.RowCount = 7
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.uiLayoutContent.Size = New System.Drawing.Size(484, 311)
        Me.uiLayoutContent.TabIndex = 1
        '
        'uiLabelText
        '
        Me.uiLabelText.AutoSize = True
        Me.uiLabelText.Location = New System.Drawing.Point(75, 70)
        Me.uiLabelText.Margin = New System.Windows.Forms.Padding(2, 0, 10, 8)
        Me.uiLabelText.Name = "uiLabelText"
        Me.uiLabelText.Size = New System.Drawing.Size(384, 34)
        Me.uiLabelText.TabIndex = 0
        Me.uiLabelText.Text = "La versione web di Task List Guru OnLine ha raggiunto la versione 3!<br>È stata i" & _
            "mplementata un'intera nuova mole di funzionalità, ottimizzazioni e correzioni di " & _
            "bug. <b>Scarica gratuitamente oggi il programma di installazione.</b>"
        '
        'uiLabelPaidNote
        '
        Me.uiLabelPaidNote.AutoSize = True
        Me.uiLabelPaidNote.AutoSizeDirection = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Vertical
        Me.uiLabelPaidNote.Location = New System.Drawing.Point(75, 112)
        Me.uiLabelPaidNote.Margin = New System.Windows.Forms.Padding(2, 0, 10, 8)
        Me.uiLabelPaidNote.Name = "uiLabelPaidNote"
        Me.uiLabelPaidNote.Size = New System.Drawing.Size(399, 17)
        Me.uiLabelPaidNote.TabIndex = 1
        Me.uiLabelPaidNote.Text = "Licenza PRO valida fino al <date>"
        Me.uiLabelPaidNote.Visible = False
        '
        'uiInputReleaseNotes
        '
        Me.uiInputReleaseNotes.ActiveLinkColor = System.Drawing.Color.Blue
        Me.uiInputReleaseNotes.AutoSize = True
        Me.uiInputReleaseNotes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.uiInputReleaseNotes.Image = CType(resources.GetObject("uiInputReleaseNotes.Image"), System.Drawing.Image)
        Me.uiInputReleaseNotes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiInputReleaseNotes.Location = New System.Drawing.Point(73, 142)
        Me.uiInputReleaseNotes.Margin = New System.Windows.Forms.Padding(0, 5, 10, 5)
        Me.uiInputReleaseNotes.MinimumSize = New System.Drawing.Size(0, 20)
        Me.uiInputReleaseNotes.Name = "uiInputReleaseNotes"
        Me.uiInputReleaseNotes.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.uiInputReleaseNotes.Size = New System.Drawing.Size(113, 20)
        Me.uiInputReleaseNotes.TabIndex = 2
        Me.uiInputReleaseNotes.TabStop = True
        Me.uiInputReleaseNotes.Text = " Note di rilascio"
        Me.uiInputReleaseNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'uiReleaseNotes
        '
        Me.uiReleaseNotes.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.uiReleaseNotes.Appearance.Text.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiReleaseNotes.Appearance.Text.Options.UseFont = True
        Me.uiReleaseNotes.DetectUrls = True
        Me.uiReleaseNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiReleaseNotes.EnableAutoDragDrop = True
        Me.uiReleaseNotes.HideSelection = False
        Me.uiReleaseNotes.Location = New System.Drawing.Point(99, 167)
        Me.uiReleaseNotes.Margin = New System.Windows.Forms.Padding(26, 0, 20, 0)
        Me.uiReleaseNotes.MinimumSize = New System.Drawing.Size(0, 120)
        Me.uiReleaseNotes.Modified = True
        Me.uiReleaseNotes.Name = "uiReleaseNotes"
        Me.uiReleaseNotes.Options.Behavior.Drop = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.uiReleaseNotes.Options.HorizontalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Hidden
        Me.uiReleaseNotes.Options.Hyperlinks.ModifierKeys = System.Windows.Forms.Keys.None
        Me.uiReleaseNotes.Options.VerticalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Visible
        Me.uiReleaseNotes.ReadOnly = True
        Me.uiReleaseNotes.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.uiReleaseNotes.SelectionBackColor = System.Drawing.Color.Transparent
        Me.uiReleaseNotes.SelectionColor = System.Drawing.Color.Transparent
        Me.uiReleaseNotes.Size = New System.Drawing.Size(365, 134)
        Me.uiReleaseNotes.TabIndex = 3
        Me.uiReleaseNotes.Views.SimpleView.Padding = New System.Windows.Forms.Padding(2)
        Me.uiReleaseNotes.Visible = False
        '
        'uiLabelTitle
        '
        Me.uiLabelTitle.AutoSize = True
        Me.uiLabelTitle.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelTitle.Location = New System.Drawing.Point(73, 10)
        Me.uiLabelTitle.Margin = New System.Windows.Forms.Padding(0, 10, 10, 5)
        Me.uiLabelTitle.Name = "uiLabelTitle"
        Me.uiLabelTitle.Size = New System.Drawing.Size(193, 30)
        Me.uiLabelTitle.TabIndex = 4
        Me.uiLabelTitle.Text = "Aggiornamento"
        '
        'uiLabelDescription
        '
        Me.uiLabelDescription.AutoSize = True
        Me.uiLabelDescription.Location = New System.Drawing.Point(75, 45)
        Me.uiLabelDescription.Margin = New System.Windows.Forms.Padding(2, 0, 10, 8)
        Me.uiLabelDescription.Name = "uiLabelDescription"
        Me.uiLabelDescription.Size = New System.Drawing.Size(313, 17)
        Me.uiLabelDescription.TabIndex = 5
        Me.uiLabelDescription.Text = "È disponibile un aggiornamento per Task List Guru OnLine a "
        '
        'uiImage
        '
        Me.uiImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.uiImage.Image = My.Resources.Resources.STDL_48_Shaddow
        Me.uiImage.InitialImage = Nothing
        Me.uiImage.Location = New System.Drawing.Point(10, 10)
        Me.uiImage.Margin = New System.Windows.Forms.Padding(10, 10, 8, 10)
        Me.uiImage.Name = "uiImage"
        Me.uiLayoutContent.SetRowSpan(Me.uiImage, 6)
        Me.uiImage.Size = New System.Drawing.Size(55, 55)
        Me.uiImage.TabIndex = 6
        Me.uiImage.TabStop = False
        '
        'uiInputAutoCheck
        '
        Me.uiInputAutoCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputAutoCheck.AutoSize = True
        Me.uiInputAutoCheck.Location = New System.Drawing.Point(10, 327)
        Me.uiInputAutoCheck.Margin = New System.Windows.Forms.Padding(10, 12, 0, 0)
        Me.uiInputAutoCheck.Name = "uiInputAutoCheck"
        Me.uiInputAutoCheck.Size = New System.Drawing.Size(212, 21)
        Me.uiInputAutoCheck.TabIndex = 2
        Me.uiInputAutoCheck.Text = "Controlla aggiornamenti al suo avvio"
        Me.uiInputAutoCheck.UseVisualStyleBackColor = True
        '
        'UpdateForm
        '
        Me.AcceptButton = Me.uiActionDownload
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiActionCancel
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(uiLayoutRoot)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "ReleaseNotesForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 9)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aggiornamento disponibile"
        uiLayoutActions.ResumeLayout(False)
        uiLayoutActions.PerformLayout()
        uiLayoutRoot.ResumeLayout(False)
        uiLayoutRoot.PerformLayout()
        Me.uiLayoutContent.ResumeLayout(False)
        Me.uiLayoutContent.PerformLayout()
        CType(Me.uiImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiActionDownload As ActionButton
    Private WithEvents uiReleaseNotes As NoteEditor
    Private WithEvents uiInputAutoCheck As System.Windows.Forms.CheckBox
    Private WithEvents uiLabelPaidNote As AddUserLabel
    Friend WithEvents uiLabelText As AddUserLabel
    Private WithEvents uiInputReleaseNotes As BetterLinkLabel
    Private WithEvents uiActionCancel As ActionLink
    Private WithEvents uiLayoutContent As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiLabelTitle As AddUserLabel
    Private WithEvents uiLabelDescription As AddUserLabel
    Private WithEvents uiImage As System.Windows.Forms.PictureBox
#End Region
End Class
