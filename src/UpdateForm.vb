Imports System.ComponentModel
Imports DevExpress.XtraRichEdit
Imports DevExpress.Utils.Menu

''' <summary>
''' Dialog announcing an available update
''' </summary>
Partial Class UpdateForm

    ''' <summary>
    ''' Stores the new version info
    ''' </summary>
    Private _versionInfo As VersionUpdateInfo
    ''' <summary>
    ''' Gets or sets the new version info
    ''' </summary>
    Public Property Info As VersionUpdateInfo
        Get
            Return _versionInfo
        End Get
        Set(ByVal value As VersionUpdateInfo)
            ' Reference comparison: assigning the same instance again does not rebuild the
            ' controls. Assigning Nothing clears the field, but ApplyVersionInfo then exits early
            ' and the old text stays.
            If value IsNot _versionInfo Then
                _versionInfo = value
                ApplyVersionInfo()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the features
    ''' </summary>
    Private ReadOnly _features As ApplicationSettings

    ''' <summary>
    ''' Stores the settings manager
    ''' </summary>
    Private ReadOnly _settings As AppSettings

    Public Property ShowReleaseNotes As Boolean
        Get
            Return uiInputReleaseNotes.Expanded
        End Get
        Set(ByVal value As Boolean)
            uiInputReleaseNotes.Expanded = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new instance of the form
    ''' </summary>
    Public Sub New()

        MyBase.New()

        Me.InitializeComponent()

        ' In the designer the app context is not available, so _features and _settings stay
        ' Nothing. The Nothing check before saving the release-notes preference depends on this.
        If Not LicenseManager.UsageMode = LicenseUsageMode.Designtime Then

            Dim script = AppContext3.Instance
            _features = script.Features
            _settings = script.Settings

            Me.Icon = _features.Icon
            Me.Text = ToolTipBinder.OSS(Me.Text)

            Dim logo As Bitmap = _features.LogoImage
            ' Sizes the picture box to the logo so the layout column fits logos of any size.
            Me.uiImage.Size = logo.Size
            Me.uiImage.Image = logo
            Me.uiLabelTitle.Text = ToolTipBinder.OSS(Me.uiLabelTitle.Text)
            Me.uiLabelDescription.Text = ToolTipBinder.OSS(Me.uiLabelDescription.Text)
            Me.uiLabelText.Text = ToolTipBinder.OSS(Me.uiLabelText.Text)

            Me.ShowReleaseNotes = Me._settings.General.ShowReleaseNotes
        End If

        ' Runs in the designer as well, so the notes visibility and border style always match
        ' ShowReleaseNotes.
        Me.RefreshReleaseNoteHeader()

    End Sub

    ''' <summary>
    ''' Does the call-to-action
    ''' </summary>
    Private Sub DoAction()
        EmailUtil.OpenUrl(Me.Info.DownloadUrl)
    End Sub

    ''' <summary>
    ''' Does the call-to-action cancel
    ''' </summary>
    Private Sub DoActionCancel()
        ' Records the version so it can be skipped later. Info must be set before the user clicks.
        Me._settings.General.SkipVersion = Me.Info.Version
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the new version to the controls
    ''' </summary>
    Private Sub ApplyVersionInfo()

        Dim info As VersionUpdateInfo = Me.Info
        If info Is Nothing Then Exit Sub

        Dim _currentLicense As LicenseInfo = AppContext3.Instance.Licensing.License
        Dim _isRegistered = _currentLicense.IsRegistered
        If _isRegistered AndAlso AppContext2.Session.IsStdl Then
            If AppContext2.Session.IsStdlSubscription Then
                Dim _nowDate As Date = _currentLicense.PurchasedAt
                ' The subscription expires one year after purchase. AddYears maps a 29 February
                ' purchase to 28 February of the next year.
                Dim _renewDate = _nowDate.AddYears(1)
                Me.uiLabelPaidNote.Text = MessageBoxHelper.Format("Scade il {0}", DateHelper.FormatNullableDate(_renewDate, False))
            Else
                Me.uiLabelPaidNote.Text = MessageBoxHelper.Format("Licenza PRO", _
                                                                  AppServices.FeatureManager.FullName(False, False))
            End If
            Me.uiLabelPaidNote.Visible = True
        Else
            ' Hide paid note
            Me.uiLabelPaidNote.Visible = False
        End If

        ' EndUpdate sits in Finally so the document is not left locked if building the text
        ' throws.
        Me.uiReleaseNotes.Document.BeginUpdate()
        Try
            ' Append the title
            Me.uiReleaseNotes.Text = MessageBoxHelper.Format("Versione {0} rilasciata il {1}", _
                                                             info.Version, info.ReleaseDate.ToShortDateString()) & _
                                    Environment.NewLine & _
                                    Environment.NewLine

            ' Check if the changelog is empty
            If TextHelper.IsNullOrEmpty(info.Changelog) Then

                ' Append empty
                Me.uiReleaseNotes.Text &= Environment.NewLine

            Else

                ' Append the changelog
                Me.uiReleaseNotes.Text &= info.Changelog

            End If
            ' Runs only after all text is assigned, because each Text assignment replaces the
            ' document content.
            Me.uiReleaseNotes.HighlightUrls(True, False)
        Finally
            Me.uiReleaseNotes.Document.EndUpdate()
        End Try

        Me.RefreshFormSize()

    End Sub

    Private Sub RefreshReleaseNoteHeader()

        ' Refresh release notes
        Me.uiReleaseNotes.Visible = Me.ShowReleaseNotes

        Me.RefreshFormSize()
    End Sub

    Private Sub RefreshFormSize()
        If Me.ShowReleaseNotes Then
            ' Resizing is only allowed while the notes are shown, because they fill the 100% row
            ' that absorbs extra height.
            Me.FormBorderStyle = FormBorderStyle.Sizable
            Me.SizeGripStyle = SizeGripStyle.Show
        Else
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.SizeGripStyle = SizeGripStyle.Hide
        End If
        ' Keeps the current width and takes the height the content needs, since the height is
        ' passed as 0.
        Me.Size = Me.GetPreferredSize(New Size(Me.Width, 0))
    End Sub

    ''' <summary>
    ''' Saves our preference
    ''' </summary>
    Private Sub Control_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close, including Download, whose DialogResult closes the form, and
        ' Escape.
        AppContext.Settings.Values.General.CheckForUpdates = Me.uiInputAutoCheck.Checked
    End Sub

    ''' <summary>
    ''' Recalls our preference
    ''' </summary>
    Private Sub Control_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.uiInputAutoCheck.Checked = AppContext.Settings.Values.General.CheckForUpdates
    End Sub

    ''' <summary>
    ''' Does the call-to-action cancel
    ''' </summary>
    Private Sub uiActionCancel_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles uiActionCancel.LinkClicked
        Me.DoActionCancel()
    End Sub

    ''' <summary>
    ''' Toggles divider and release notes
    ''' </summary>
    Private Sub uiInputReleaseNotes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiInputReleaseNotes.CheckedChanged
        Me.RefreshReleaseNoteHeader()
        If Not Me.IsLoading AndAlso Not Me._settings Is Nothing Then
            Me._settings.General.ShowReleaseNotes = Me.ShowReleaseNotes
        End If
    End Sub

    ''' <summary>
    ''' Moves the caret to the start of the document
    ''' </summary>
    Private Sub uiReleaseNotes_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles uiReleaseNotes.Enter
        ' Moves to the start on focus so the header line is the first thing shown.
        Me.uiReleaseNotes.Document.CaretPosition = Me.uiReleaseNotes.Document.CreatePosition(0)
        Me.uiReleaseNotes.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Does the call-to-action
    ''' </summary>
    Private Sub DoDownload(ByVal sender As Object, ByVal e As EventArgs) Handles uiActionDownload.Click
        Me.DoAction()
    End Sub

    ''' <summary>
    ''' Intercepts clicks on hyperlinks inside document
    ''' </summary>
    Private Sub uiReleaseNotes_HyperlinkClick(ByVal sender As Object, ByVal e As HyperlinkClickEventArgs) Handles uiReleaseNotes.HyperlinkClick
        EmailUtil.OpenUrl(e.Hyperlink.NavigateUri)
    End Sub

    ''' <summary>
    ''' Clears the context menu to be empty
    ''' </summary>
    Private Sub uiReleaseNotes_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles uiReleaseNotes.PopupMenuShowing
        ' The cast assumes the menu is a DXSubMenuItem. Removing all items leaves an empty menu.
        CType(e.Menu, DXSubMenuItem).Items.Clear()
    End Sub

End Class
