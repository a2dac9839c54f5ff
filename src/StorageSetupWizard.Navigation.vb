' Runs the step flow of a wizard covering sign-in, sign-up, email verification, and creating,
' joining or requesting access to storage. Every page change the wizard control asks for goes
' through OnPageChanging to ResolvePageTransition. That method maps the page being left to a step
' and, on a forward move, runs that step's handler from _stepStates. It then raises StepResumed
' until the target settles, updates the _stepHistory stack and returns the page to show, or
' Nothing to stay put. GoToStep and JumpToStep only set the selected page; JumpToStep also sets
' _stepChanging so the move counts as a jump. UpdateStepView refreshes the lists and option texts
' of the step being entered.
Partial Friend Class StorageSetupWizard
  Inherits WizardFormBase

#Region "Event handlers"

  ''' <summary>
  ''' Sets the page text and focus first. On the intro step, a True AccountIntro value from
  ''' Settings.af skips straight to sign-in; otherwise the box is checked, which raises
  ''' CheckedChanged if it was unchecked and makes OnDoNotShowIntroChanged write True to that same
  ''' setting.
  ''' </summary>
  Private Sub OnWizardLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    InitializePageText(uiWizard.SelectedPage)
    FocusStepControl()
    If [Step] = WizardStep.Intro Then
      If AppContext.Settings.af(Tellenia.eConfirmations.AccountIntro) Then
        GoToStep(WizardStep.SignIn)
      Else
        uiDoNotShowIntroAgain.Checked = True
      End If
    End If

  End Sub

  Private Sub OnCustomizeButtons(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.CustomizeCommandButtonsEventArgs) Handles uiWizard.CustomizeCommandButtons
    ' CustomizeCommandButtons can fire many times, but once _wizardLoaded is set, the styling
    ' below is not repeated.
    If _wizardLoaded Then Return
    _wizardLoaded = True

    ' Keeps the wizard's own Controls order and skips anything that is not a WizardButton.
    Dim buttons As IEnumerable(Of DevExpress.XtraWizard.WizardButton) = _
      From __control As Object In uiWizard.Controls _
      Where TypeOf (__control) Is DevExpress.XtraWizard.WizardButton _
      Select DirectCast(__control, DevExpress.XtraWizard.WizardButton)

    Dim buttonIndex As Integer = 0
    For Each b As DevExpress.XtraWizard.WizardButton In buttons
      buttonIndex += 1
      ' Gives tab indexes 1001, 1002, … in collection order, so the buttons form one block after
      ' lower-indexed controls.
      b.TabIndex = 1000 + buttonIndex
      b.Font = FontFactory.a(StringTable.a(80828), 10.0F, b.Font.Bold)
      b.MinimumSize = New Size(110, 27)
      b.LookAndFeel.UseWindowsXPTheme = True
      b.LookAndFeel.UseDefaultLookAndFeel = False
    Next

    ' The hidden button is chosen by position (Controls(0)), so reordering the wizard's controls
    ' changes which button disappears.
    If Not _allowCancel Then
      Dim hideButton As DevExpress.XtraWizard.WizardButton = TryCast(uiWizard.Controls(0), DevExpress.XtraWizard.WizardButton)
      If hideButton IsNot Nothing Then
        hideButton.Enabled = False
        hideButton.Visible = False
      End If
    End If

    ' Controls(1) must be a WizardButton, because Focus is called on the result without a Nothing
    ' check.
    Dim commitButton As DevExpress.XtraWizard.WizardButton = TryCast(uiWizard.Controls(1), DevExpress.XtraWizard.WizardButton)
    uiWizard.a()

    commitButton.Focus()

    ' On any page after the first, focus moves on to the page's first tab stop.
    If uiWizard.SelectedPage IsNot uiWizard.Pages(0) Then
      FocusNextControl()
    End If

  End Sub

  Private Sub OnPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangedEventArgs) Handles uiWizard.SelectedPageChanged
    Me.FocusStepControl()

  End Sub

  Private Sub OnPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles uiWizard.SelectedPageChanging
    ' Nothing from ResolvePageTransition cancels the change; otherwise the returned page, which
    ' may differ from e.Page, is shown.
    Dim page As DevExpress.XtraWizard.BaseWizardPage = Me.ResolvePageTransition(e.PrevPage, e.Page, e.Direction)
    If page Is Nothing Then
      e.Cancel = True
      Return
    End If

    ' Back is offered only when history has entries and cancelling is allowed; with an empty stack
    ' there is no Back.
    page.AllowBack = (_stepHistory.Count > 0) AndAlso _allowCancel
    e.Page = page
    InitializePageText(e.Page)
    ' On the two final pages, the Next button (Controls(3)) is hidden and disabled, and the button
    ' at Controls(2) takes its place, so both indexes are positional too.
    If (page Is uiPageCompletion OrElse page Is uiPageAccessRequestSent) Then
      Dim nextButton As DevExpress.XtraWizard.WizardButton = TryCast(uiWizard.Controls(3), DevExpress.XtraWizard.WizardButton)
      Dim commitButton As DevExpress.XtraWizard.WizardButton = TryCast(uiWizard.Controls(2), DevExpress.XtraWizard.WizardButton)
      commitButton.Location = nextButton.Location
      nextButton.Visible = False
      nextButton.Enabled = False
      commitButton.Location = nextButton.Location
    End If

  End Sub

  Private Sub OnContactSupportClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionReadMore.LinkClicked
    MessageService.HelpLinksFor(Me).OpenTopic(StringTable.a(172672))

  End Sub

  ''' <summary>
  ''' Mirrors the box into the setting on every change, including the one made in OnWizardLoad.
  ''' </summary>
  Private Sub OnDoNotShowIntroChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDoNotShowIntroAgain.CheckedChanged
    AppContext.Settings.af(Tellenia.eConfirmations.AccountIntro) = uiDoNotShowIntroAgain.Checked

  End Sub

  ''' <summary>
  ''' Unlike JumpToStep, this leaves _stepChanging False, so a forward move first runs the current
  ''' step's handler, which picks the step actually entered.
  ''' </summary>
  Private Sub OnStartSetupClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiActionSignIn.Click
    uiWizard.SelectedPage = GetPageForStep(WizardStep.JoinStorage)

  End Sub

  ''' <summary>
  ''' JumpToStep bypasses the current step's forward handler and pushes the target onto history.
  ''' </summary>
  Private Sub OnSignUpLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionForgotEmail.LinkClicked
    JumpToStep(WizardStep.ForgotEmail)

  End Sub

  Private Sub OnEmailLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionForgotPassword.LinkClicked
    AppContext2.yge.a(Email)

  End Sub

  Private Sub OnSignInLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionSignUpLink.LinkClicked
    JumpToStep(WizardStep.SignUp)

  End Sub

  ''' <summary>
  ''' The sign-in and sign-up boxes copy each other in both directions, so switching between the two
  ''' pages keeps what was typed.
  ''' </summary>
  Private Sub CopySignInEmailToSignUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInputSignInEmail.TextChanged
    uiInputSignUpEmail.Text = uiInputSignInEmail.Text

  End Sub

  Private Sub CopySignInPasswordToSignUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInputSignInPassword.TextChanged
    uiInputSignUpPassword.Text = uiInputSignInPassword.Text

  End Sub

  Private Sub OnVerifyEmailClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiActionSignUp.Click
    uiWizard.SelectedPage = GetPageForStep(WizardStep.VerifyEmail)

  End Sub

  Private Sub OnBackToSignInClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionSignInLink.LinkClicked
    JumpToStep(WizardStep.SignIn)

  End Sub

  Private Sub CopySignUpEmailToSignIn(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInputSignUpEmail.TextChanged
    uiInputSignInEmail.Text = uiInputSignUpEmail.Text

  End Sub

  Private Sub CopySignUpPasswordToSignIn(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInputSignUpPassword.TextChanged
    uiInputSignInPassword.Text = uiInputSignUpPassword.Text

  End Sub

  Private Sub OnResendClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiActionResendVerificationEmail.LinkClicked
    ResendVerificationEmail()

  End Sub

  Private Sub OnStorageSelectionChanged(ByVal sender As Object, ByVal e As LabelEventArgs) Handles uiLabelVerifyEmail.a
    HandleTokenReplacement(e)

  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' Does nothing while the form is hidden. Focus first goes to the page's first tab stop and then,
  ''' for some steps, to a specific field.
  ''' </summary>
  Private Sub FocusStepControl()
    If Not Visible Then Exit Sub

    FocusNextControl()
    If [Step] = WizardStep.SignIn Then
      ' The password box gets focus when TextHelper.a returns False for the email text; otherwise
      ' the first tab stop keeps focus.
      If Not TextHelper.a(uiInputSignInEmail.Text) Then
        uiInputSignInPassword.Focus()
      End If
    ElseIf [Step] = WizardStep.CreateStorage Then
      uiInputStorageName.Focus()
    ElseIf [Step] = WizardStep.CreateOrganization Then
      uiInputOrganizationName.Focus()
    Else
      ' Every other step gives focus to the wizard control itself, replacing what FocusNextControl
      ' chose.
      uiWizard.Focus()
    End If

  End Sub

  ''' <summary>
  ''' The link is disabled while the cancellable task over CheckEmailRegistered runs, and its result
  ''' is read as soon as pBm.b returns.
  ''' </summary>
  Private Sub ResendVerificationEmail()
    uiActionResendVerificationEmail.Enabled = False
    Dim pBm As CancellableTask(Of Boolean) = zn.b(Of Boolean)(AddressOf CheckEmailRegistered, Nothing)
    pBm.AllowCancel = True
    Dim pB As TaskResult(Of Boolean) = pBm.b(Me, Nothing)
    ' The form can be closed while the task runs, so disposed controls are left untouched.
    If IsDisposingOrDisposed Then Exit Sub

    ' The message appears only on success; on failure or cancel the link is just enabled again.
    If pB.IsSuccess Then
      MessageService.a(Me).a(StringTable.a(234315), Nothing)
    End If
    uiActionResendVerificationEmail.Enabled = True

  End Sub

  ''' <summary>
  ''' Plain navigation: the change goes through OnPageChanging with the direction the wizard
  ''' reports, not as a jump.
  ''' </summary>
  Friend Sub GoToStep(ByVal newStep As WizardStep)
    uiWizard.SelectedPage = GetPageForStep(newStep)
  End Sub

  Private Function ResolvePageTransition(ByVal prevPage As DevExpress.XtraWizard.BaseWizardPage, ByVal page As DevExpress.XtraWizard.BaseWizardPage, ByVal pageDirection As DevExpress.XtraWizard.Direction) As DevExpress.XtraWizard.BaseWizardPage
    Me.IsLongRunningTransition = False
    ' While _validating is set, the requested page is accepted as is; no step handler runs and
    ' history is not changed.
    If _validating Then
      Me.UpdateStepView(Me.GetStepForPage(page))
      Return page
    End If
    ' _finishing blocks reentry: a page change started from inside a transition, such as by a
    ' handler or by closing the form, is cancelled.
    If _finishing Then Return Nothing

    Try
      _finishing = True
      Dim moveDirection As StepDirection = StepDirection.Jump
      If _stepChanging Then
        moveDirection = StepDirection.Jump
      ElseIf pageDirection = DevExpress.XtraWizard.Direction.Backward Then
        If Not _allowCancel Then
          Return Nothing
        End If
        moveDirection = StepDirection.Backward
      Else
        moveDirection = StepDirection.Forward
      End If

      Dim currentStep As WizardStep = Me.GetStepForPage(prevPage)
      Dim args As New TransitionEventArgs(currentStep, moveDirection)
      If args.Direction = StepDirection.Forward Then
        ' _stepStates must hold an entry for every step that can be left forward; the handler sets
        ' NextStep or Cancel on args.
        Dim transition As PageTransition = _stepStates(currentStep)
        transition.Transition.Invoke(args)
      ElseIf args.Direction = StepDirection.Backward Then
        ' Stack enumeration starts at the top, which is the current step, so ElementAt(1) is the
        ' step before it. For example, history JoinStorage, SignIn (top first) goes back to
        ' SignIn. With one entry or none, the page the wizard asked for is used.
        args.NextStep = If(_stepHistory.Count > 1, _stepHistory.ElementAt(1), Me.GetStepForPage(page))
      Else
        args.NextStep = Me.GetStepForPage(page)
      End If

      If args.Cancel Then
        Return Nothing
      End If
      ' None means the flow is over, as after FinishWizard or AcceptWizard closes the form; the
      ' page change is cancelled and _completed is set.
      If args.NextStep = WizardStep.None Then
        _completed = True
        Return Nothing
      End If

      ' StepResumed is raised again while subscribers keep changing NextStep, and the loop ends
      ' after a pass that leaves it unchanged. For example, A to B then B to B stops after two
      ' raises. The 12th pass throws, so at most 11 raises are allowed.
      Dim attempts As Integer = 0
      Do
        If attempts > 10 Then
          Throw New InvalidOperationException(StringTable.a(234391))
        End If
        attempts += 1
        Dim lastStep As WizardStep = args.NextStep
        Me.RaiseStepCompleted(args)
        If args.Cancel Then
          Return Nothing
        End If
        If lastStep = args.NextStep Then
          Exit Do
        End If
      Loop

      ' Backward removes the top history entry, and Forward or Jump pushes the step being entered.
      ' The step the wizard opens on is not pushed, so Back from the only entry takes the page asked for.
      If args.NextStep <> WizardStep.None Then
        If args.Direction = StepDirection.Backward Then
          _stepHistory.Pop()
        ElseIf args.Direction = StepDirection.Forward OrElse args.Direction = StepDirection.Jump Then
          _stepHistory.Push(args.NextStep)
        End If
      End If
      Me.UpdateStepView(args.NextStep)
      page = Me.GetPageForStep(args.NextStep)
      Return page
    Finally
      ' After completion, IsLongRunningTransition keeps whatever the handlers set; otherwise it is
      ' cleared.
      If Not _completed Then
        IsLongRunningTransition = False
      End If
      ' Runs on every exit, exceptions included, so a failed transition does not block later ones.
      _finishing = False
    End Try

  End Function

  ''' <summary>
  ''' Selecting the current step does nothing. The flag is set only while SelectedPage is assigned,
  ''' because ResolvePageTransition runs inside that assignment.
  ''' </summary>
  Public Sub JumpToStep(ByVal newStep As WizardStep)
    If [Step] = newStep Then Exit Sub
    _stepChanging = True
    uiWizard.SelectedPage = GetPageForStep(newStep)
    _stepChanging = False

  End Sub

  Private Sub ProceedToNextStep(ByVal e As TransitionEventArgs)
    e.NextStep = WizardStep.SignIn

  End Sub

  Private Sub RaiseSkipRequested(ByVal e As TransitionEventArgs)
    RaiseEvent SkipRequested(Me, e)

  End Sub

  Private Sub OnPendingAccessRequestChosen(ByVal e As TransitionEventArgs)
    ' Options are mapped by SelectedOriginalIndex, and each choice control has its own order: here
    ' 0 cancels, 1 creates, 2 joins and 3 skips. Any other index throws.
    Select Case Me.uiInputPendingAccessRequest.SelectedOriginalIndex
      Case 0
        ' Together with Close, None makes ResolvePageTransition mark the flow completed and cancel
        ' the page change.
        e.NextStep = WizardStep.None
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

      Case 1
        e.NextStep = WizardStep.CreateStorage

      Case 2
        e.NextStep = Me.GetJoinStep()

      Case 3
        Me.RaiseSkipRequested(e)

      Case Else
        Throw New InvalidOperationException(StringTable.a(234415))
    End Select

  End Sub

  Private Sub OnAccessRequestDeniedChosen(ByVal e As TransitionEventArgs)
    Select Case Me.uiAccessRequestDeniedRadio.SelectedOriginalIndex
      Case 0
        e.NextStep = WizardStep.CreateStorage

      Case 1
        e.NextStep = Me.GetJoinStep()

      Case 2
        Me.RaiseSkipRequested(e)

      Case Else
        Throw New InvalidOperationException(StringTable.a(234415))
    End Select

  End Sub

  Private Sub OnAccessRevokedChosen(ByVal e As TransitionEventArgs)
    Select Case Me.uiInputAccessRevoked.SelectedOriginalIndex
      Case 0
        e.NextStep = WizardStep.CreateStorage

      Case 1
        e.NextStep = Me.GetJoinStep()

      Case 2
        Me.RaiseSkipRequested(e)

      Case Else
        Throw New InvalidOperationException(StringTable.a(234415))
    End Select

  End Sub

  Private Sub OnRequestAccessChosen(ByVal e As TransitionEventArgs)
    Select Case Me.uiInputRequestAccess.SelectedOriginalIndex
      Case 0
        ' In this control the skip option comes first, unlike in the other three choice handlers.
        Me.RaiseSkipRequested(e)

      Case 1
        e.NextStep = WizardStep.CreateStorage

      Case 2
        e.NextStep = Me.GetJoinStep()

      Case Else
        Throw New InvalidOperationException(StringTable.a(234415))
    End Select

  End Sub

  ''' <summary>
  ''' Each Raise… wrapper hands the same TransitionEventArgs to one event, whose subscribers set
  ''' NextStep or Cancel for the transition.
  ''' </summary>
  Private Sub RaiseStorageCreateRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepReset(Me, e)

  End Sub

  Private Sub RaiseJoinRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepCancelled(Me, e)

  End Sub

  Private Sub RaiseSignInRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepEntered(Me, e)

  End Sub

  Private Sub RaiseSignUpRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepChanged(Me, e)

  End Sub

  Private Sub RaiseVerificationRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepLeaving(Me, e)

  End Sub

  Private Sub RaiseResendRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepValidating(Me, e)

  End Sub

  Private Sub RaiseCreateRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepShowing(Me, e)

  End Sub

  Private Sub RaiseJoinMultiStorage(ByVal e As TransitionEventArgs)
    ' If the second join option is chosen with no storage selected, a warning is shown and
    ' StepHidden is not raised, so args keep the values they came with.
    If uiInputJoinMulti.SelectedIndex = 1 AndAlso uiJoinMultiStorages.SelectedItem Is Nothing Then
      MessageService.a(Me).ShowWarning(StringTable.a(234463), Nothing)
      Return
    End If
    RaiseEvent StepHidden(Me, e)

  End Sub

  Private Sub RaiseContinueRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepCompleted(Me, e)

  End Sub

  Private Sub RaiseBackRequested(ByVal e As TransitionEventArgs)
    RaiseEvent StepRetried(Me, e)

  End Sub

  Private Sub CancelWizard(ByVal e As TransitionEventArgs)
    DialogResult = System.Windows.Forms.DialogResult.Cancel
    Close()

  End Sub

  ''' <summary>
  ''' StepSkipped subscribers run first. The form closes with OK only when they neither cancelled
  ''' nor changed NextStep away from None.
  ''' </summary>
  Private Sub FinishWizard(ByVal e As TransitionEventArgs)
    RaiseEvent StepSkipped(Me, e)
    If Not e.Cancel AndAlso e.NextStep = WizardStep.None Then
      DialogResult = System.Windows.Forms.DialogResult.OK
      Close()
    End If

  End Sub

  Private Sub AcceptWizard(ByVal e As TransitionEventArgs)
    DialogResult = System.Windows.Forms.DialogResult.OK
    Close()

  End Sub

  Private Sub RaiseStepCompleted(ByVal e As TransitionEventArgs)
    RaiseEvent StepResumed(Me, e)

  End Sub

  ''' <summary>
  ''' None is ignored. For any other step, the storage list, choice options and owner list are
  ''' refreshed in that order.
  ''' </summary>
  Private Sub UpdateStepView(ByVal nextStep As WizardStep)
    If nextStep = WizardStep.None Then Exit Sub

    Me.RefreshStorageList(nextStep)
    Me.ToggleStepValidation(nextStep)
    Me.PopulateStorageOwners(nextStep)

    If nextStep = WizardStep.AccessRevoked Then
      If Not Me.DesignMode Then
        ' The Static local keeps the description from the first time this branch runs on this
        ' instance, so later runs fill the placeholder in the original template, not in text
        ' already filled.
        Static defaultResignText As String = uiInputAccessRevoked.Properties.Items(2).Description

        ' SelectedStorage must not be Nothing here, since its Owner is read directly.
        Dim joining As Storage = SelectedStorage
        uiInputAccessRevoked.Properties.Items(2).Description = defaultResignText.Replace(StringTable.a(234495), Me.GetOwnerDisplayName(joining.Owner).Replace(StringTable.a(1456), StringTable.a(1462)))
      End If

    ElseIf nextStep = WizardStep.RequestAccess Then
      If Not Me.DesignMode Then
        Static defaultAskText As String = uiInputRequestAccess.Properties.Items(0).Description

        Dim joining As Storage = SelectedStorage
        uiInputRequestAccess.Properties.Items(0).Description = defaultAskText.Replace(StringTable.a(234495), Me.GetOwnerDisplayName(joining.Owner).Replace(StringTable.a(1456), StringTable.a(1462)))
      End If

    ElseIf nextStep = WizardStep.VerifyEmail Then
      ' Next starts disabled each time the verify-email page is entered.
      uiPageVerifyEmail.AllowNext = False
    End If
  End Sub

  Private Sub RefreshStorageList(ByVal nextStep As WizardStep)
    Dim hadSelectedStorage As Storage = Me.SelectedStorage
    Dim lc As DevExpress.XtraEditors.ImageListBoxControl = Nothing
    If nextStep = WizardStep.JoinStorage Then
      lc = Me.uiJoinMultiStorages
    ElseIf nextStep = WizardStep.StorageJoined Then
      Me.UpdateStepSelection(nextStep)
    End If

    If lc IsNot Nothing Then
      lc.BeginUpdate()
      ' The flag stays set while items are cleared and re-added, and is cleared before the earlier
      ' storage is selected again.
      _suppressSelection = True
      lc.Items.Clear()

      Dim selectIndex As Integer = -1
      _recordsById = New Dictionary(Of Integer, Storage)
      ' Unlocked storages come first, then the rest by SortName. _recordsById maps each list item
      ' index to its Storage.
      For Each sPlusNameIconSortKey In From __storage As Storage In Knowledge.Storages.Values Order By __storage.Unlocked Descending, __storage.SortName Select New StorageListItem(Of Integer, String, Storage)(__storage.ImageIndex, __storage.SortName, __storage)
        Dim storage As Storage = sPlusNameIconSortKey.Value
        Dim index As Integer = lc.Items.Add(sPlusNameIconSortKey.DisplayName)
        _recordsById(index) = storage
        lc.Items(index).ImageIndex = sPlusNameIconSortKey.Icon
        ' Matches by Id. When nothing matches, selectIndex stays -1 and no item ends up selected.
        If hadSelectedStorage IsNot Nothing AndAlso hadSelectedStorage.Id.Equals(storage.Id) Then
          selectIndex = index
        End If
      Next
      lc.SelectedIndex = -1

      lc.EndUpdate()
      _suppressSelection = False
      ' The list grows to fit its items, but never taller than its panel.
      lc.Height = Math.Min(lc.CalcBestSize.Height, Me.uiPanelJoinMultiStorages.Height)
      lc.SelectedIndex = selectIndex
      lc.MakeItemVisible(selectIndex)
      UpdateStepSelection(nextStep)
    End If

    ' On JoinStorage, option 1 is chosen when the earlier storage still exists in
    ' Knowledge.Storages, and option 0 when it does not.
    If hadSelectedStorage IsNot Nothing Then
      Dim stillListed As Boolean = Knowledge.Storages.Values.Where(Function(__storage As Storage) hadSelectedStorage.Id.Equals(__storage.Id)).Count > 0
      If nextStep = WizardStep.JoinStorage Then
        If stillListed Then
          uiInputJoinMulti.SelectedIndex = 1
        Else
          uiInputJoinMulti.SelectedIndex = 0
        End If
        UpdateStepSelection(nextStep)
      End If
    End If

  End Sub

  ''' <summary>
  ''' Picks the choice control and option index for the step. For example, RequestAccess with any
  ''' storages present calls uiInputRequestAccess.b(2), and with none calls a(2). Steps not listed
  ''' leave lc Nothing and do nothing.
  ''' </summary>
  Private Sub ToggleStepValidation(ByVal nextStep As WizardStep)
    Dim lc As AccessChoiceInput = Nothing
    Dim defaultPageId As Integer = -1
    If nextStep = WizardStep.PendingAccessRequest Then
      lc = uiInputPendingAccessRequest
      defaultPageId = 2
    ElseIf nextStep = WizardStep.AccessRequestDenied Then
      lc = uiAccessRequestDeniedRadio
      defaultPageId = 1
    ElseIf nextStep = WizardStep.AccessRevoked Then
      lc = uiInputAccessRevoked
      defaultPageId = 1
    ElseIf nextStep = WizardStep.RequestAccess Then
      lc = uiInputRequestAccess
      defaultPageId = 2
    ElseIf nextStep = WizardStep.RemovedFromStorage Then
      lc = uiInputRemovedStorage
      defaultPageId = 1
    End If

    If lc IsNot Nothing Then
      Dim hasStorages As Boolean = Knowledge.Storages.Count > 0
      If hasStorages Then
        lc.b(defaultPageId)
      Else
        lc.a(defaultPageId)
      End If
    End If

  End Sub

  Private Sub PopulateStorageOwners(ByVal nextStep As WizardStep)
    Dim memberships As List(Of Membership) = Knowledge.Memberships
    ' The ?. operator gives Nothing when no user is signed in, and that value is still passed to
    ' CanDoCollaborateStorage.
    Dim signedInUserId As MembershipScope = AppContext3.Instance.Sync.User?.e()

    ' Runs for every step, whatever nextStep is. The list holds the organizations of memberships
    ' passing CanDoCollaborateStorage, sorted by NameWrapper, behind a leading row with value 0
    ' and no organization.
    Dim nameSortKeyIcon = From __projectOwner As Membership In memberships Where __projectOwner.CanDoCollaborateStorage(signedInUserId) Select __projectOwner.Organization

    Dim diS = From __organization As Organization In nameSortKeyIcon Order By __organization.NameWrapper Ascending Select New OrganizationRow(Of Integer, String, Organization)(__organization.StorageStrategyId, __organization.NameWrapper, __organization)

    Dim sourceData As IEnumerable(Of OrganizationRow(Of Integer, String, Organization)) = _
      CollectionHelper.PrependItem(diS, New OrganizationRow(Of Integer, String, Organization)(0, StringTable.a(259396), Nothing))

    ' The flag covers the rebinding, so no owner is left selected afterwards.
    _suppressOwnerSelection = True
    uiStorageOwner.BeginUpdate()
    uiStorageOwner.DisplayMember = StringTable.a(14700)
    uiStorageOwner.ValueMember = StringTable.a(234478)
    uiStorageOwner.ImageIndexMember = StringTable.a(257349)
    uiStorageOwner.DataSource = sourceData.ToList
    uiStorageOwner.SelectedIndex = -1
    uiStorageOwner.EndUpdate()
    _suppressOwnerSelection = False
    ' Height is the best size plus one extra item, capped at the panel height plus the page height
    ' left over beyond the layout.
    uiStorageOwner.Height = Math.Min(uiStorageOwner.CalcBestSize.Height + uiStorageOwner.ItemHeight, uiPanelStorageOwner.Height + uiPageCreateStorage.Height - uiLayoutCreateStorage.Height)

  End Sub

  Private Sub FocusNextControl()
    ' Starting from the page itself, moving forward over tab stops in nested controls with
    ' wraparound, this reaches the page's first tab stop.
    uiWizard.SelectedPage.SelectNextControl(uiWizard.SelectedPage, True, True, True, True)

  End Sub

#End Region

End Class
