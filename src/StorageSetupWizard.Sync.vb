Imports System.Net

''' <summary>
''' The work the wizard's steps do at the sync service (AppContext3.Instance.Sync). When Next
''' leaves a page, ResolvePageTransition runs the page's transition, which raises its Step* event;
''' the handlers here make the call the page asks for and choose the step that follows, or cancel
''' the move after telling the user why. The owner of the wizard handles SkipRequested.
''' </summary>
Partial Friend Class StorageSetupWizard
	Inherits WizardFormBase

	''' <summary>
	''' Raised when the user picks the access option of an access page (pending, denied, revoked or
	''' requested access) that the owner of the wizard handles; the owner sets NextStep.
	''' </summary>
	Public Event SkipRequested As EventHandler(Of TransitionEventArgs)

	''' <summary>While the verification page is shown, asks now and then whether the address has been verified.</summary>
	Private WithEvents _verificationPoll As Timer

#Region " Steps "

	''' <summary>Sign-up page: makes the account; the service mails the link that verifies the address.</summary>
	Private Sub OnSignUpStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepLeaving
		If TextHelper.IsEmpty(Me.Email) OrElse TextHelper.IsEmpty(Me.Password) Then
			Me.RefuseStep(e, "Please enter your e-mail address and a password.")
			Return
		End If
		If Me.Password <> Me.PasswordCheck Then
			Me.RefuseStep(e, "The two passwords differ.")
			Return
		End If

		Try
			AppContext3.Instance.Sync.SignUp(Me.Email, Me.FirstName, Me.LastName, Me.Password)
		Catch ex As ServerRefusedException When ex.Status = 409
			Me.RefuseStep(e, "An account with this e-mail address exists already: please sign in.")
			Return
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			Me.RefuseStep(e, ex.Message)
			Return
		End Try

		e.NextStep = WizardStep.VerifyEmail
		Me.StartVerificationPoll()
	End Sub

	''' <summary>
	''' Sign-in page: signs in and goes on to the storages; an address not verified yet leads to the
	''' verification page.
	''' </summary>
	Private Sub OnSignInStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepEntered
		If Me.SignIn(e) Then
			e.NextStep = Me.GetStorageStep()
		ElseIf Not e.Cancel Then
			e.NextStep = WizardStep.VerifyEmail
			Me.StartVerificationPoll()
		End If
	End Sub

	''' <summary>Verification page: once the address is verified, signs in and goes on to the storages.</summary>
	Private Sub OnVerifyEmailStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepChanged
		Dim user As UserAccount = AppContext3.Instance.Sync.User
		Dim signedIn As Boolean = user IsNot Nothing AndAlso String.Equals(user.Email, Me.Email, StringComparison.OrdinalIgnoreCase)
		If Not signedIn Then signedIn = Me.SignIn(e)
		If signedIn Then
			e.NextStep = Me.GetStorageStep()
		ElseIf Not e.Cancel Then
			Me.RefuseStep(e, "Your e-mail address is not verified yet: please open the link in the e-mail sent to " & Me.Email & ".")
		End If
	End Sub

	''' <summary>
	''' Join pages: a storage the user may open completes the wizard; one the user may not open
	''' leads to the access pages; no storage chosen means making a new one.
	''' </summary>
	Private Sub OnJoinStorageStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepShowing, Me.StepHidden
		Dim storage As Storage = Me.SelectedStorage
		If storage Is Nothing Then
			e.NextStep = WizardStep.CreateStorage
		ElseIf storage.IsAccessible Then
			e.NextStep = WizardStep.Completion
		ElseIf Me.Knowledge.LastAccessRequest IsNot Nothing Then
			e.NextStep = WizardStep.PendingAccessRequest
		Else
			e.NextStep = WizardStep.AccessRevoked
		End If
	End Sub

	''' <summary>
	''' Storage page: makes the storage, the user's own or one of the chosen organization; the row
	''' without an organization leads to the page that makes a new organization first.
	''' </summary>
	Private Sub OnCreateStorageStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepValidating
		If TextHelper.IsEmpty(Me.StorageName) Then
			Me.RefuseStep(e, "Please enter a name for the storage.")
			Return
		End If
		If Me.IsTeamSetup AndAlso Not Me.IsStorageOwnerSelected Then
			Me.RefuseStep(e, "Please choose the organization that owns the storage.")
			Return
		End If
		If Me.IsTeamSetup AndAlso Me.StorageOwner Is Nothing Then
			e.NextStep = WizardStep.CreateOrganization
			Return
		End If
		Me.CreateStorage(e, Me.StorageOwner)
	End Sub

	''' <summary>Organization page: makes the organization, then the storage it owns.</summary>
	Private Sub OnCreateOrganizationStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepCompleted
		If TextHelper.IsEmpty(Me.OrganizationName) Then
			Me.RefuseStep(e, "Please enter a name for the organization.")
			Return
		End If
		Dim organization As Organization = Nothing
		If Not Me.CallService(e, Sub() organization = AppContext3.Instance.Sync.CreateOrganization(Me.OrganizationName)) Then Return
		Me.Knowledge = Nothing
		Me.CreateStorage(e, organization)
	End Sub

	''' <summary>Access page: asks the owner of the chosen storage for access.</summary>
	Private Sub OnAskForAccessStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepRetried
		If Not Me.CallService(e, Sub() AppContext3.Instance.Sync.RequestAccess(Me.SelectedStorage)) Then Return
		Me.Knowledge = Nothing
		e.NextStep = WizardStep.AccessRequestSent
	End Sub

	''' <summary>Invitation page: gives the addresses entered access to the storage, before the wizard closes.</summary>
	Private Sub OnInviteOthersStep(ByVal sender As Object, ByVal e As TransitionEventArgs) Handles Me.StepSkipped
		Dim addresses As List(Of String) = Me.AccountHints.ToList()
		If addresses.Count = 0 Then Return
		Me.CallService(e, Sub() AppContext3.Instance.Sync.Invite(Me.SelectedStorage, addresses))
	End Sub

#End Region

#Region " Helpers "

	''' <summary>
	''' Signs in with the address and password of the pages; True once signed in. An address not
	''' verified yet gives False; other refusals are shown and cancel the move.
	''' </summary>
	Private Function SignIn(ByVal e As TransitionEventArgs) As Boolean
		Try
			AppContext3.Instance.Sync.SignIn(Me.Email, Me.Password)
		Catch ex As ServerRefusedException When ex.Status = 403
			Return False
		Catch ex As ServerRefusedException When ex.Status = 401
			Me.RefuseStep(e, "The e-mail address or the password is wrong.")
			Return False
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			Me.RefuseStep(e, ex.Message)
			Return False
		End Try
		' What the service knows of the user is read again on next use.
		Me.Knowledge = Nothing
		Return True
	End Function

	''' <summary>The step after signing in: making a storage when the user sees none, else joining one.</summary>
	Private Function GetStorageStep() As WizardStep
		Return If(Me.Knowledge.Storages.Count = 0, WizardStep.CreateStorage, Me.GetJoinStep())
	End Function

	''' <summary>
	''' Makes the storage named on the storage page for the owner (Nothing: the user's own) and
	''' selects it; an organization's storage goes on to the invitation page.
	''' </summary>
	Private Sub CreateStorage(ByVal e As TransitionEventArgs, ByVal owner As Organization)
		Dim storage As Storage = Nothing
		If Not Me.CallService(e, Sub() storage = AppContext3.Instance.Sync.CreateStorage(TextHelper.Sanitize(Me.StorageName), owner)) Then Return
		Me.Knowledge = Nothing
		Me.SelectedStorage = storage
		e.NextStep = If(owner Is Nothing, WizardStep.Completion, WizardStep.InviteOthers)
	End Sub

	''' <summary>
	''' Makes the call at the sync service; a refusal or a service out of reach is shown and cancels
	''' the move. True when the call went through.
	''' </summary>
	Private Function CallService(ByVal e As TransitionEventArgs, ByVal serviceCall As Action) As Boolean
		Try
			serviceCall.Invoke()
			Return True
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			Me.RefuseStep(e, ex.Message)
			Return False
		End Try
	End Function

	''' <summary>Keeps the wizard on its page and tells the user why.</summary>
	Private Sub RefuseStep(ByVal e As TransitionEventArgs, ByVal text As String)
		e.Cancel = True
		MessageService.a(Me).ShowWarning(text, Nothing)
	End Sub

	Private Sub StartVerificationPoll()
		If Me._verificationPoll Is Nothing Then Me._verificationPoll = New Timer(Me.components) With {.Interval = 3000}
		Me._verificationPoll.Start()
	End Sub

	''' <summary>
	''' Tries to sign in while the verification page is shown; once the address is verified, Next
	''' is allowed (UpdateStepView disables it on entering the page).
	''' </summary>
	Private Sub OnVerificationPollTick(ByVal sender As Object, ByVal e As EventArgs) Handles _verificationPoll.Tick
		If Me.IsDisposingOrDisposed OrElse Me.[Step] <> WizardStep.VerifyEmail Then
			Me._verificationPoll.Stop()
			Return
		End If
		Try
			AppContext3.Instance.Sync.SignIn(Me.Email, Me.Password)
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			' Not verified yet, or the service is out of reach: asked again at the next tick.
			Return
		End Try
		Me._verificationPoll.Stop()
		Me.Knowledge = Nothing
		Me.uiPageVerifyEmail.AllowNext = True
	End Sub

#End Region

End Class
