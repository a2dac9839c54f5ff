Imports DevExpress.XtraBars

''' <summary>
''' The Help menu (eHelpMenuActions): help and web pages, the check for updates (UpdateCheck,
''' UpdateForm), buying and entering a licence (LicenseActivationForm) and the program's
''' information.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>The actions of the Help menu, one entry per eHelpMenuActions value; InitializeHelpMenu binds them.</summary>
	Friend WithEvents ActionsHelpMenu As New ActionMenu(GetType(eHelpMenuActions))

	''' <summary>The maker's web site, under which the help and resource pages lie.</summary>
	Private Const HelpWebSite As String = "http://www.vendor.example"

	''' <summary>True once the Help menu's handlers and items are bound.</summary>
	Private _isHelpMenuBuilt As Boolean

	''' <summary>The Help menu is bound once the window's controls exist, when it loads.</summary>
	Private Sub OnLoadInitializeHelpMenu(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Me.InitializeHelpMenu()
	End Sub

	''' <summary>
	''' Gives every Help entry its handler (RunHelpAction with the entry's action) and binds the
	''' Help page's buttons, the header's buy and upgrade buttons and the tray's Help and About
	''' items to their entries. Runs once.
	''' </summary>
	Private Sub InitializeHelpMenu()
		If Me._isHelpMenuBuilt Then Return
		Me._isHelpMenuBuilt = True

		For Each value As eHelpMenuActions In [Enum].GetValues(GetType(eHelpMenuActions))
			Dim action As eHelpMenuActions = value
			AddHandler Me.ActionsHelpMenu(action).Execute, Sub(s As Object, args As ItemClickEventArgs) Me.RunHelpAction(action)
		Next

		Me.ActionsHelpMenu(eHelpMenuActions.Help).AddVisibleBinding(Me.btnHelp)
		Me.ActionsHelpMenu(eHelpMenuActions.Help).AddVisibleBinding(Me.systrayMenuHelp)
		Me.ActionsHelpMenu(eHelpMenuActions.HotkeyOverview).AddVisibleBinding(Me.btnHotkeyOverview)
		Me.ActionsHelpMenu(eHelpMenuActions.QuickStartGuide).AddVisibleBinding(Me.btnQuickStartGuide)
		Me.ActionsHelpMenu(eHelpMenuActions.CheckForUpdates).AddVisibleBinding(Me.btnCheckForUpdates)
		Me.ActionsHelpMenu(eHelpMenuActions.Purchase).AddVisibleBinding(Me.btnBuy)
		Me.ActionsHelpMenu(eHelpMenuActions.Purchase).AddVisibleBinding(Me._headerBuyButton)
		Me.ActionsHelpMenu(eHelpMenuActions.UpgradeToSTDLFromFreeSoft).AddVisibleBinding(Me.barBtnUpgradeToStdlInFileMenu)
		Me.ActionsHelpMenu(eHelpMenuActions.EnterOrReEnterLicenseCode).AddVisibleBinding(Me.btnEnterOrReEnterLicenseCode)
		Me.ActionsHelpMenu(eHelpMenuActions.UpgradeToSubscription).AddVisibleBinding(Me.btnUpgradeToSubscription)
		Me.ActionsHelpMenu(eHelpMenuActions.Facebook).AddVisibleBinding(Me.btnResourceFacebook)
		Me.ActionsHelpMenu(eHelpMenuActions.GooglePlus).AddVisibleBinding(Me.btnResourceGooglePlus)
		Me.ActionsHelpMenu(eHelpMenuActions.Twitter).AddVisibleBinding(Me.btnResourceTwitter)
		Me.ActionsHelpMenu(eHelpMenuActions.Blog).AddVisibleBinding(Me.btnResourceSTDLBlog)
		Me.ActionsHelpMenu(eHelpMenuActions.GetOrganizedStepByStepFreePDFebook).AddVisibleBinding(Me.btnResourceGetOrganizedStepByStep)
		Me.ActionsHelpMenu(eHelpMenuActions.MetaProductivity).AddVisibleBinding(Me.btnResourceMetaProductivity)
		Me.ActionsHelpMenu(eHelpMenuActions.ContactSupport).AddVisibleBinding(Me.btnContactSupport)
		Me.ActionsHelpMenu(eHelpMenuActions.WebsiteTellenia).AddVisibleBinding(Me.btnResourceTelleniaHomepage)
		Me.ActionsHelpMenu(eHelpMenuActions.WebsiteSTDL).AddVisibleBinding(Me.btnResourceSTDLHomepage)
		Me.ActionsHelpMenu(eHelpMenuActions.DownloadSTDLforDTDL).AddVisibleBinding(Me.btnDownloadSTDLforDTDL)
		Me.ActionsHelpMenu(eHelpMenuActions.AboutDialog).AddVisibleBinding(Me.btnAbout)
		Me.ActionsHelpMenu(eHelpMenuActions.AboutDialog).AddVisibleBinding(Me.systrayMenuAbout)
	End Sub

	''' <summary>
	''' Runs a Help action: a page of the maker's web site in the browser (EmailUtil.OpenUrl), the
	''' check for updates, buying (FeatureManager.Purchase), entering a licence code, or the
	''' program's name, edition and version.
	''' </summary>
	Private Sub RunHelpAction(ByVal action As eHelpMenuActions)
		Select Case action
			Case eHelpMenuActions.CheckForUpdates
				Me.CheckForUpdates()
			Case eHelpMenuActions.Purchase, eHelpMenuActions.UpgradeToSTDLFromFreeSoft, eHelpMenuActions.UpgradeToSubscription
				AppServices.FeatureManager.Purchase(Nothing, Nothing)
			Case eHelpMenuActions.EnterOrReEnterLicenseCode
				Me.EnterLicenseCode()
			Case eHelpMenuActions.AboutDialog
				MessageService.a(Me).a(AppServices.FeatureManager.FullName(True, True) & Environment.NewLine & Application.CompanyName, "About " & AppServices.FeatureManager.GetProductName(False, False))
			Case Else
				EmailUtil.OpenUrl(HelpWebSite & HelpPagePath(action))
		End Select
	End Sub

	''' <summary>The path of the maker's web page for a Help action that opens one.</summary>
	Private Shared Function HelpPagePath(ByVal action As eHelpMenuActions) As String
		Select Case action
			Case eHelpMenuActions.Help : Return "/help"
			Case eHelpMenuActions.HotkeyOverview : Return "/help/hotkeys"
			Case eHelpMenuActions.QuickStartGuide : Return "/help/quick-start"
			Case eHelpMenuActions.Facebook : Return "/facebook"
			Case eHelpMenuActions.GooglePlus : Return "/googleplus"
			Case eHelpMenuActions.Twitter : Return "/twitter"
			Case eHelpMenuActions.Blog : Return "/blog"
			Case eHelpMenuActions.WhatsNewLog : Return "/whats-new"
			Case eHelpMenuActions.GetOrganizedStepByStepFreePDFebook : Return "/get-organized"
			Case eHelpMenuActions.MetaProductivity : Return "/meta-productivity"
			Case eHelpMenuActions.ContactSupport : Return "/support"
			Case eHelpMenuActions.WebsiteSTDL : Return "/todolist"
			Case eHelpMenuActions.DownloadSTDLforDTDL : Return "/download"
			Case Else : Return "/"
		End Select
	End Function

	''' <summary>
	''' Asks the update server for a newer release (UpdateCheck.FindNewerVersion) and offers it in
	''' UpdateForm; tells the user when this release is the newest.
	''' </summary>
	Private Sub CheckForUpdates()
		Dim newer As VersionUpdateInfo
		ListRefresher.DoWaitCursor(False)
		Try
			newer = UpdateCheck.FindNewerVersion(False)
		Finally
			ListRefresher.DoNormalCursor()
		End Try
		If newer Is Nothing Then
			MessageService.a(Me).a(AppServices.FeatureManager.FullName(False, True) & " is the newest version.", Nothing)
			Return
		End If
		Using dialog As New UpdateForm()
			dialog.Info = newer
			dialog.ShowDialog(Me)
		End Using
	End Sub

	''' <summary>
	''' The automatic check (General.CheckForUpdates, UpdateForm's check box): once the window
	''' shows, a newer release that the user did not skip in UpdateForm is offered.
	''' </summary>
	Private Sub OnShownCheckForUpdates(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
		If Not AppContext.Settings.Values.General.CheckForUpdates Then Return
		Dim newer As VersionUpdateInfo = UpdateCheck.FindNewerVersion(True)
		If newer Is Nothing Then Return
		Using dialog As New UpdateForm()
			dialog.Info = newer
			dialog.ShowDialog(Me)
		End Using
	End Sub

	''' <summary>Opens the licence dialog; after an unlock the ribbon shows what the licence gives.</summary>
	Private Sub EnterLicenseCode()
		Using dialog As New LicenseActivationForm()
			dialog.ShowDialog(Me)
			If Not dialog.UnlockSuccessful Then Return
		End Using
		Me.ApplyFeatureRestrictions()
		Me.RefreshRibbon()
	End Sub

End Class
