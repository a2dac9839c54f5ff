Imports System.ComponentModel
Imports System.IO
Imports DevExpress.XtraWizard


''' <summary>Shows all options to resolve an access-provider. Once the dialogs
''' body's executed and the wizard has finished, <see cref="Knowledge" /> reflects
''' the user's choice. </summary>
Partial Friend Class StorageSetupWizard
    Inherits WizardFormBase

    Private WithEvents uiLabelOrganizationStorageHint As System.Windows.Forms.Label
    Private WithEvents uiLabelPersonalStorageHint As System.Windows.Forms.Label


#Region "Pages - Access pending"

    Friend WithEvents uiBackToDatabaseList As ActionLink
    Friend WithEvents uiActionReadMore As ActionLink
    Private WithEvents uiLabelRequestAccess As TemplateLabel
    Private WithEvents uiInputRequestAccess As AccessChoiceInput

#End Region


#Region "Join Storage"

    Private WithEvents uiPanelJoinMultiStorages As System.Windows.Forms.Panel
    Private WithEvents uiPanelStorageOwner As System.Windows.Forms.Panel
    Friend WithEvents uiStorageOwner As DevExpress.XtraEditors.ImageListBoxControl
    Private WithEvents uiImageList As System.Windows.Forms.ImageList

#End Region


#Region "Create Storage"

    Private WithEvents uiLayoutCreateStorage As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLabelCompletionAddUser As AddUserLabel

#End Region


#Region "Intro"

    Private WithEvents uiDoNotShowIntroAgain As System.Windows.Forms.CheckBox
    Private WithEvents uiLabelJoinSingleOrNewStroageHint As DevExpress.XtraEditors.LabelControl
    Private WithEvents uiLayoutIntro As System.Windows.Forms.TableLayoutPanel

#End Region


#Region "Members"

    Private _dialogResult As DialogResult = DialogResult.None
    Private _stepHistory As Stack(Of WizardStep) = New Stack(Of WizardStep)
    Private _stepStates As Dictionary(Of WizardStep, PageTransition) = New Dictionary(Of WizardStep, PageTransition)
    Private _stepChanging As Boolean = False
    Private _validating As Boolean = False
    Private _completed As Boolean = False
    Private _finishing As Boolean = False
    Private _allowCancel As Boolean = False
    Private _suppressSelection As Boolean = False
    Private _suppressOwnerSelection As Boolean = False
    Private _wizardLoaded As Boolean = False

#End Region


    ''' <summary>Reference to the knowledge about the user and his environment</summary>
    Public Property Knowledge As KnowledgeBase
        Get
            ' Created on first read. Assigning Nothing makes the next read create a fresh
            ' instance.
            If _context Is Nothing Then _context = New KnowledgeBase
            Return _context
        End Get
        Set(value As KnowledgeBase)
            _context = value
        End Set
    End Property
    ''' <summary>Represents the current wizard page</summary>
    Public Property [Step] As WizardStep
        Get
            ' Returns None while no page is selected. A selected page that is not registered in
            ' _stepStates makes GetStepForPage throw KeyNotFoundException.
            Return If(uiWizard.SelectedPage Is Nothing, WizardStep.None, GetStepForPage(uiWizard.SelectedPage))
        End Get
        Set(value As WizardStep)
            ' The flag stays set for the whole switch and is cleared only after the page and the
            ' selection have been updated.
            _validating = True

            ' A step set right after completion is pushed onto the history once, and the flag is
            ' cleared so later switches do not push again.
            If _completed Then
                _stepHistory.Push(value)
                _completed = False
            End If

            ' The page must be switched before UpdateStepSelection, because passing None makes it
            ' read the new current step. Setting the step to None throws, because None has no
            ' entry in _stepStates.
            uiWizard.SelectedPage = GetPageForStep(value)
            UpdateStepSelection(WizardStep.None)
            _validating = False
            ' The intro layout is hidden when the WizardIntro confirmation setting is true.
            If value = WizardStep.Intro AndAlso AppContext.Settings.Confirmations(Tellenia.eConfirmations.WizardIntro) Then uiLayoutIntro.Visible = False

        End Set
    End Property
    Public Property Email As String
        Get
            ' Only the sign-up page reads its own field. Every other step, including None, reads
            ' the sign-in field. The setter writes both fields so either page shows the same
            ' value.
            If [Step] = WizardStep.SignUp Then Return TextHelper.Sanitize(uiInputSignUpEmail.Text)
            Return TextHelper.Sanitize(uiInputSignInEmail.Text)
        End Get
        Set(value As String)
            uiInputSignUpEmail.Text = value
            uiInputSignInEmail.Text = value
        End Set
    End Property
    Public ReadOnly Property FirstName As String
        Get
            Return TextHelper.Sanitize(uiInputSignUpFirstName.Text)
        End Get
    End Property
    Public ReadOnly Property LastName As String
        Get
            Return TextHelper.Sanitize(uiInputSignUpLastName.Text)
        End Get
    End Property
    Public Property Password As String
        Get
            ' Same rule as Email: the sign-up field is read only on the sign-up step. The setter
            ' fills both fields.
            If [Step] = WizardStep.SignUp Then Return TextHelper.Sanitize(uiInputSignUpPassword.Text)
            Return TextHelper.Sanitize(uiInputSignInPassword.Text)
        End Get
        Set(value As String)
            uiInputSignUpPassword.Text = value
            uiInputSignInPassword.Text = value
        End Set
    End Property
    Public Property PasswordCheck As String
        Get
            Return TextHelper.Sanitize(uiInputSignUpRePassword.Text)
        End Get
        Set(value As String)
            uiInputSignUpRePassword.Text = value
        End Set
    End Property
    ''' <summary>The <see cref="Storage" /> the user selected, or <c>Nothing</c> if 
    ''' not used or not applicable.</summary>
    Public Property SelectedStorage As Storage
        Get
            Return _selectedRecord
        End Get
        Set(value As Storage)
            _selectedRecord = value
        End Set
    End Property
    Public Property StorageName As String
        Get
            Return uiInputStorageName.Text
        End Get
        Set(value As String)
            ' Tag keeps the value as it was last assigned, while Text may be edited by the user
            ' afterwards.
            uiInputStorageName.Tag = value
            uiInputStorageName.Text = value
        End Set
    End Property
    ''' <summary>Returns a value whether the user selected either the 
    ''' «organization storage»- or «personal storage»-option.</summary>
    Public ReadOnly Property IsStorageTypeSelected As Boolean
        Get
            Return uiInputOrganizationStorage.Checked OrElse uiInputPersonalStorage.Checked
        End Get
    End Property
    Public ReadOnly Property IsStorageOwnerSelected As Boolean
        Get
            ' Unlike StorageOwner, this ignores the storage type and reports any list selection.
            Return uiStorageOwner.SelectedItem IsNot Nothing
        End Get
    End Property
    Public ReadOnly Property StorageOwner As Organization
        Get
            ' Returns Nothing for personal storage even when an owner is still selected in the
            ' list. CType throws if the selected value is not an Organization.
            Return If(IsTeamSetup, CType(uiStorageOwner.SelectedValue, Organization), Nothing)
        End Get
    End Property
    Public Property OrganizationName As String
        Get
            Return uiInputOrganizationName.Text
        End Get
        Set(value As String)
            uiInputOrganizationName.Text = value
        End Set
    End Property
    Public ReadOnly Property AccountHints As IEnumerable(Of String)
        Get

            Dim sValue As String
            ' Only the invite page reads the invite field. Every other step reads the lookup
            ' field.
            Select Case [Step]
                Case WizardStep.InviteOthers : sValue = uiInputInviteOthersEmails.Text
                Case Else : sValue = uiInputLookupAccount.Text
            End Select

            Return TextHelper.SplitEntries(sValue)
        End Get
    End Property
    ''' <summary>Equals `true`if the <see cref="uiInputOrganizationStorage" />-button 
    ''' checked, otherwise `false`</summary>
    Public ReadOnly Property IsTeamSetup As Boolean
        Get
            Return uiInputOrganizationStorage.Checked
        End Get
    End Property
    Public ReadOnly Property SelectInviteResolution As DialogResult
        Get
            Return _dialogResult
        End Get
    End Property
    Public WriteOnly Property IsLongRunningTransition As Boolean
        Set(value As Boolean)
            ' Disabling is refused while finishing, but re-enabling with False is always allowed.
            If _finishing AndAlso value Then Throw New InvalidOperationException("A system dialog has been requested while another one is active")
            uiWizard.Enabled = Not value
        End Set
    End Property


#Region "Events"

    Public Event StepEntered As EventHandler(Of TransitionEventArgs)
    Public Event StepLeaving As EventHandler(Of TransitionEventArgs)
    Public Event StepChanged As EventHandler(Of TransitionEventArgs)
    Public Event StepShowing As EventHandler(Of TransitionEventArgs)
    Public Event StepHidden As EventHandler(Of TransitionEventArgs)
    Public Event StepValidating As EventHandler(Of TransitionEventArgs)
    Public Event StepCompleted As EventHandler(Of TransitionEventArgs)
    Public Event StepCancelled As EventHandler(Of TransitionEventArgs)
    Public Event StepReset As EventHandler(Of TransitionEventArgs)
    Public Event StepRetried As EventHandler(Of TransitionEventArgs)
    Public Event StepSkipped As EventHandler(Of TransitionEventArgs)
    Public Event StepFailed As EventHandler(Of TransitionEventArgs)
    Public Event StepResumed As EventHandler(Of TransitionEventArgs)

#End Region


#Region "Initialize"

    Public Sub New()

        InitializeComponent()
        RegisterPageHandlers()

        ' The height is reduced only at runtime, so the designer keeps the full layout height.
        If LicenseManager.UsageMode <> LicenseUsageMode.Designtime Then Height -= 44

    End Sub

    Private Sub RegisterPageHandlers()

        ' Each step maps to exactly one page. GetStepForPage and GetPageForStep depend on this
        ' map, so every page must be registered here, and under only one step.
        _stepStates(WizardStep.Intro) = New PageTransition(
                uiPageIntro, AddressOf ProceedToNextStep)

        _stepStates(WizardStep.LookupAccount) = New PageTransition(
                uiPageLookupAccount, AddressOf RaiseJoinRequested)

        _stepStates(WizardStep.SignIn) = New PageTransition(
                uiPageSignIn, AddressOf RaiseSignInRequested)

        _stepStates(WizardStep.SignUp) = New PageTransition(
                uiPageSignUp, AddressOf RaiseVerificationRequested)

        _stepStates(WizardStep.VerifyEmail) = New PageTransition(
                uiPageVerifyEmail, AddressOf RaiseSignUpRequested)

        _stepStates(WizardStep.JoinSingleStorage) = New PageTransition(
                uiPageJoinSingleStorage, AddressOf RaiseCreateRequested)

        _stepStates(WizardStep.JoinMultiStorage) = New PageTransition(
                uiPageJoinMultiStorage, AddressOf RaiseJoinMultiStorage)

        _stepStates(WizardStep.CreateStorage) = New PageTransition(
                uiPageCreateStorage, AddressOf RaiseResendRequested)

        _stepStates(WizardStep.CreateOrganization) = New PageTransition(
                uiPageCreateOrganization, AddressOf RaiseContinueRequested)

        _stepStates(WizardStep.AskForAccess) = New PageTransition(
                uiPageAskForAccess, AddressOf RaiseBackRequested)

        _stepStates(WizardStep.AccessRequestSent) = New PageTransition(
                uiPageAccessRequestSent, AddressOf CancelWizard)

        _stepStates(WizardStep.PendingAccessRequest) = New PageTransition(
                uiPagePendingAccessRequest, AddressOf OnPendingAccessRequestChosen)

        _stepStates(WizardStep.AccessRequestDenied) = New PageTransition(
                uiPageAccessRequestDenied, AddressOf OnAccessRequestDeniedChosen)

        _stepStates(WizardStep.AccessRevoked) = New PageTransition(
                uiPageAccessRevoked, AddressOf OnAccessRevokedChosen)

        _stepStates(WizardStep.RequestAccess) = New PageTransition(
                uiPageRequestAccess, AddressOf OnRequestAccessChosen)

        _stepStates(WizardStep.RemovedStorage) = New PageTransition(
                uiPageRemovedStorage, AddressOf RaiseStorageCreateRequested)

        _stepStates(WizardStep.InviteOthers) = New PageTransition(
                uiPageInviteOthers, AddressOf FinishWizard)

        _stepStates(WizardStep.Completion) = New PageTransition(
                uiPageCompletion, AddressOf AcceptWizard)

    End Sub

    ''' <summary>
    ''' The item indexes matter. Multi item 1 is the index UpdateStepSelection treats as joining a
    ''' listed storage. Single item 0 is the index that selects the first storage.
    ''' </summary>
    Public Sub RefreshJoinTexts()
        uiInputJoinMulti.Properties.
          Items(1).Description = "S$Storage.ExplainJoinSelectedStorage"
        uiLabelJoinMultiOrNewStorage.TemplateText = "J$Storage.JoinNewOrExistingMulti"
        uiPageJoinSingleStorage.Text = "J$Storage.PageTitleJoin"

        uiInputJoinSingle.Properties.
          Items(0).Description = "S$Storage.ExplainJoinSelectedStorage"
        uiLabelJoinSingleOrNewDatabasePrompt.TemplateText = "J$Storage.JoinNewOrExistingSingle"

        ' The two hint texts are separated by one blank line.
        uiLabelJoinSingleOrNewStroageHint.Text =
          "J$Storage.HintCreateSingle" & Environment.NewLine &
          Environment.NewLine &
          "J$Storage.HintJoinSingle"

    End Sub

#End Region


#Region "Methods"

    ''' <summary>Returns the appropriate <see cref="WizardStep" />-value for the passed
    ''' <paramref name="page" />.</summary>
    ''' <param name="page">The <see cref="BaseWizardPage" /> whose corresponding
    ''' <see cref="WizardStep" />-value is yearned.</param>
    ''' <returns>The <see cref="WizardStep" />-value that corresponds to the passed 
    ''' <paramref name="page" /> or <see cref="WizardStep.None" /> if the passed 
    ''' <paramref name="page" /> equals <c>Nothing</c>.</returns>
    ''' <exception cref="KeyNotFoundException">Thrown if no corresponding 
    ''' <see cref="WizardStep" />-value could be found within this wizards list of 
    ''' supported <see cref="BaseWizardPage" />s.</exception>
    Private Function GetStepForPage(page As BaseWizardPage) As WizardStep

        ' Pages are matched by reference with a linear scan over the registered steps.
        If page Is Nothing Then Return WizardStep.None

        For Each current In _stepStates
            If current.Value.Page Is page Then Return current.Key
        Next

        Throw New KeyNotFoundException("Page type not supported by this wizard")
    End Function

    ''' <summary>Returns the <see cref="BaseWizardPage" />-instance of this wizard 
    ''' that corresponds to the passed <paramref name="targetStep" />.</summary>
    ''' <param name="targetStep">The <see cref="WizardStep" />-value whose corresponding
    ''' <see cref="BaseWizardPage" />-instance is required.</param>
    ''' <returns>The <see cref="BaseWizardPage" /> that corresponds to the passed 
    ''' <paramref name="targetStep" />-value.</returns>
    ''' <exception cref="KeyNotFoundException">Thrown if the passed 
    ''' <paramref name="targetStep" /> is not supported by this wizard.</exception>
    Private Function GetPageForStep(targetStep As WizardStep) As BaseWizardPage

        ' The dictionary indexer throws KeyNotFoundException for any step not registered,
        ' including None.
        Dim oResolution = _stepStates(targetStep)
        Return oResolution.Page

    End Function

    ''' <summary>Corrects the passed wizard <paramref name="page" />s title 
    ''' <see cref="BaseWizardPage.Text">text</see> and 
    ''' <see cref="Control.Tag">tag</see>-properties.</summary>
    ''' <remarks>If the <paramref name="page" />s <see cref="Control.Tag" /> is
    ''' <c>Nothing</c> or empty, it takes the page's title-text; the title-text
    ''' is then set to the <see cref="Control.Tag" />.</remarks>
    ''' <param name="page">The <see cref="BaseWizardPage" /> requiring to get its 
    ''' properties corrected.</param>
    Private Sub InitializePageText(page As BaseWizardPage)

        If DesignMode Then Return

        ' The first call copies the title into Tag. Every later call restores the title from Tag,
        ' so repeated calls are idempotent. Only an empty string Tag counts as empty here.
        If page.Tag Is Nothing OrElse String.Empty.Equals(page.Tag) Then page.Tag = page.Text
        page.Text = page.Tag.ToString

    End Sub

    ''' <summary>Returns a short name for the passed 
    ''' <paramref name="storage" />-<see cref="Storage" />.</summary>
    ''' <returns>The <see cref="Storage.Name">name</see> of the passed 
    ''' <paramref name="storage" />, preceded by the display name of the person who
    ''' owns it if that person is not the current user, and marked if the storage
    ''' is inaccessible; an empty string-value if the passed
    ''' <paramref name="storage" /> equals <c>Nothing</c>.</returns>
    Private Function GetStorageDisplayName(storage As Storage, Optional markInaccessible As Boolean = True) As String

        If storage Is Nothing Then Return ""

        ' A name TextHelper treats as empty becomes "".
        Dim sName = If(TextHelper.IsEmpty(storage.Name), "", storage.Name)

        ' A storage named "Tasks" owned by another account whose display name is "Team A" shows as
        ' "«Team A»Tasks". An empty owner name gives "«»Tasks".
        If storage.Owner IsNot Nothing AndAlso Not storage.OwnedByCurrentUser Then
            Dim sOwnerName = GetOwnerDisplayName(storage.Owner)
            sName = "«" & sOwnerName & "»" & sName
        End If

        ' The token replacements pass False, so the marker appears only in other callers' output.
        If markInaccessible AndAlso Not storage.IsAccessible Then sName &= "{{SymbolMessageDenied}}"

        Return sName

    End Function

    ''' <summary>Returns a short value that represents the hierachy-level of the <paramref name="storage"/> in regards 
    ''' to its owner. If the <paramref name="storage"/> or its owner equals <c>Nothing</c>, 
    ''' <c>-1</c> is returned. If the <paramref name="storage"/> is owned by the 
    ''' current user [<see cref="Storage.OwnedByCurrentUser"/>], the returned value is <c>2</c>, otherwise <c>1</c>.</summary>
    Private Function CompareStorageOrder(storage As Storage) As Int32
        ' Own storages get 2, others' get 1, and ownerless or missing storages get -1.
        Return If(storage?.Owner Is Nothing, -1, If(storage.OwnedByCurrentUser, 2, 1))
    End Function

    ''' <summary>Returns the passed <paramref name="owner"/>s display name.</summary>
    ''' <param name="owner">The <see cref="Organization"/> whose name is yearned.</param>
    ''' <returns>A <see cref="String"/> whose value represents the passed <paramref name="owner"/>s display name,
    ''' the account's e-mail if that name is empty, or an empty <see cref="String"/>-value if the passed
    ''' <paramref name="owner"/> equals <c>Nothing</c>.</returns>
    Private Function GetOwnerDisplayName(owner As Organization) As String
        If (owner Is Nothing) Then Return ""
        Dim sName As String = Organization.GetDisplayName(owner, False)
        If (Not TextHelper.IsEmpty(sName)) Then Return sName

        ' Only a UserAccount falls back to its email. Other organizations with an empty display
        ' name return that empty name.
        If (TypeOf (owner) Is UserAccount) Then
            Dim oAccount = CType(owner, UserAccount)
            sName = oAccount.Email
        End If

        Return sName
    End Function

    Private Sub HandleTokenReplacement(args As LabelEventArgs)

        ' While loading, every replacement is cancelled and the label keeps its token.
        If IsLoading Then
            args.Cancel = True
            Exit Sub
        End If

        Try

            Select Case args.Token

                ' No replacement is assigned when there is no repository handle.
                Case "Database" : Dim oHandle = DataAccess.RepositoryManager.Handle : If (oHandle IsNot Nothing) Then args.Replacement = Path.GetFileName(oHandle.ConnectionInfo.DatabasePath)

                Case "StorageCount" : args.Replacement = Knowledge.Storages.Count.ToString

                Case "workingstoragename"
                    Dim oStorage = SelectedStorage
                    ' With nothing selected on the single-join page, the first storage is used.
                    ' GetJoinStep sends only zero or one storage here. With none, the result is
                    ' "".
                    If ([Step] = WizardStep.JoinSingleStorage) AndAlso (oStorage Is Nothing) Then oStorage = Knowledge.Storages.Values.FirstOrDefault
                    ' No inaccessible marker here, but the owner prefix still applies.
                    args.Replacement = GetStorageDisplayName(oStorage, False)

                Case "accessrequeststoragename"
                    Dim oStorage = SelectedStorage
                    If ([Step] = WizardStep.JoinSingleStorage) AndAlso (oStorage Is Nothing) Then oStorage = Knowledge.Storages.Values.FirstOrDefault
                    ' Plain name only, without owner prefix or marker.
                    args.Replacement = If(oStorage IsNot Nothing, oStorage.Name, "")

                Case "storageownername"
                    Dim oStorage = SelectedStorage
                    If ((oStorage Is Nothing) OrElse (oStorage.Owner Is Nothing)) Then
                        args.Replacement = ""
                    Else
                        args.Replacement = GetOwnerDisplayName(oStorage.Owner)
                    End If

                Case "AccessLastRequested"
                    Dim oRequest = Knowledge.LastAccessRequest
                    ' An empty string when no request has been recorded.
                    args.Replacement = If(oRequest Is Nothing, "", DateHelper.FormatNullableDate(oRequest.RequestedAt, True))

                Case "myemail" : args.Replacement = Email

                ' Unknown tokens are cancelled rather than replaced.
                Case Else : args.Cancel = True

            End Select

            ' Every "<" in any replacement gets a backslash, e.g. "a<b" becomes "a\<b".
            If args.Replacement IsNot Nothing Then args.Replacement = args.Replacement.Replace("<", "\<")

        Catch xError As NullReferenceException

            ' The token becomes the message so the failing token can be identified. The original
            ' exception is kept as the inner one.
            Throw New NullReferenceException(args.Token, xError)

        End Try


    End Sub

    ''' <summary>Updates the <see cref="SelectedStorage" /> according to the selection on the join pages.</summary>
    ''' <param name="selectedStep">The <see cref="WizardStep" />-step whose selection applies; the current
    ''' <see cref="Step" /> if <see cref="WizardStep.None" />.</param>
    Private Sub UpdateStepSelection(Optional selectedStep As WizardStep = WizardStep.None)

        ' While suppressed, SelectedStorage keeps its current value.
        If _suppressSelection Then Return

        ' Resolved here so callers may pass None to mean the page now shown.
        If selectedStep = WizardStep.None Then selectedStep = [Step]

        Select Case selectedStep

            Case WizardStep.JoinSingleStorage

                ' Index 0 joins the first known storage. Any other index, including -1, leaves no
                ' storage selected.
                If uiInputJoinSingle.SelectedIndex = 0 Then
                    SelectedStorage = Knowledge.Storages.Values.FirstOrDefault
                Else
                    SelectedStorage = Nothing
                End If

            Case WizardStep.JoinMultiStorage

                ' _recordsById is indexed by list position, so it must stay in the same order as
                ' uiJoinMultiStorages. Otherwise the list selection is cleared so it cannot
                ' disagree with SelectedStorage.
                If uiInputJoinMulti.SelectedIndex = 1 AndAlso uiJoinMultiStorages.SelectedIndex >= 0 Then
                    SelectedStorage = _recordsById(uiJoinMultiStorages.SelectedIndex)
                Else
                    uiJoinMultiStorages.SelectedIndex = -1
                    SelectedStorage = Nothing
                End If

        End Select


    End Sub

    Private Sub ResetOwnerSelection()

        ' The owner selection is cleared unless a type is chosen and it is the organization type.
        If Not IsStorageTypeSelected Then
            uiStorageOwner.SelectedIndex = -1
        ElseIf Not IsTeamSetup Then
            uiStorageOwner.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>Returns the appropriate page a user should be redirected to in order to join an existing storage.</summary>
    Private Function GetJoinStep() As WizardStep
        ' Only more than one storage leads to the multi page. Zero or one leads to the single
        ' page.
        Return If(Knowledge.Storages.Count > 1, WizardStep.JoinMultiStorage, WizardStep.JoinSingleStorage)
    End Function
#End Region


End Class
