Imports DevExpress.XtraWizard
Imports Tellenia.Stdlw.Synchronization

Partial Friend Class StorageSetupWizard
    Inherits WizardFormBase

#Region "UI Controls - User Interface"

#End Region

#Region "Fields"

#End Region

#Region "Event Handlers - User Interface"

#Region "Events - Repository Dialog"

    Private Sub OnStorageNameEntered(sender As Object, e As System.EventArgs) Handles uiInputStorageName.Enter

#Region "Select content of newly focused input"

        ' A Nothing Tag skips the selection entirely, so inputs with no recorded default keep the
        ' caret where focus put it. Otherwise the text is compared with the Tag, and selection
        ' happens only while the text still matches it.
        If (uiInputStorageName.Tag IsNot Nothing) AndAlso uiInputStorageName.Tag.Equals(uiInputStorageName.Text) Then

            ' Current text is the requested default text, select it to enable quick removal
            ' by the user
            uiInputStorageName.SelectAll()

        End If

#End Region

    End Sub

#End Region

#Region "Events - Link Control"

    ''' <summary>
    ''' Activating an owner entry implies organization ownership, so the organization radio is
    ''' checked. This method has no Handles clause, so it runs only where it is attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub OnOwnerListItemActivated(sender As Object, e As ComponentOwl.BetterListView.BetterListViewItemActivateEventArgs)

        uiInputOrganizationStorage.Checked = True

    End Sub

    ''' <summary>
    ''' The hint label gives the radio a larger click target. Setting Checked raises CheckedChanged
    ''' only if the radio was not already checked, and that event in turn resets the owner
    ''' selection.
    ''' </summary>
    Private Sub OnOrganizationRadioClicked(sender As Object, e As System.EventArgs) Handles uiLabelOrganizationStorageHint.Click

        uiInputOrganizationStorage.Checked = True

    End Sub

    Private Sub OnPersonalRadioClicked(sender As Object, e As System.EventArgs) Handles uiLabelPersonalStorageHint.Click

        uiInputPersonalStorage.Checked = True

    End Sub

#End Region

#Region "Events - Repositories Selection Changed"

    Private Sub OnPersonalOptionChanged(sender As Object, e As System.EventArgs) Handles uiInputJoinSingle.SelectedIndexChanged

        ' Any change of this choice refreshes the step selection for the same step as the other
        ' join handlers.
        UpdateStepSelection(WizardStep.a)

    End Sub

    Private Sub OnJoinStorageChosen(sender As Object, e As LabelEventArgs) Handles uiLabelJoinSingleOrNewDatabasePrompt.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

    Private Sub OnPersonalOptionSelected(sender As Object, e As System.EventArgs) Handles uiInputJoinMulti.SelectedIndexChanged

        UpdateStepSelection(WizardStep.a)

    End Sub

    ''' <summary>
    ''' _suppressSelection lets code change the list without forcing the join option or refreshing
    ''' the step.
    ''' </summary>
    Private Sub OnJoinMultiStoragesChanged(sender As Object, e As System.EventArgs) Handles uiJoinMultiStorages.SelectedIndexChanged

        ' Check if control is muted by code
        If _suppressSelection Then Return

        ' Select the input item accordingly
        If uiJoinMultiStorages.SelectedIndex >= 0 Then

            ' The last item of uiInputJoinMulti is the one tied to picking a listed storage. With
            ' three items, index 2 is selected. A cleared list selection (index -1) leaves the
            ' input unchanged.
            uiInputJoinMulti.SelectedIndex = uiInputJoinMulti.Properties.Items.Count - 1

        End If

        UpdateStepSelection(WizardStep.a)

    End Sub

    ''' <summary>
    ''' Repeats the change logic for clicks, because clicking an already selected row raises no
    ''' SelectedIndexChanged. It does not check _suppressSelection.
    ''' </summary>
    Private Sub OnJoinMultiStoragesSelected(sender As Object, e As System.EventArgs) Handles uiJoinMultiStorages.Click

        ' Select the input item accordingly
        If uiJoinMultiStorages.SelectedIndex >= 0 Then

            uiInputJoinMulti.SelectedIndex = uiInputJoinMulti.Properties.Items.Count - 1

        End If

        UpdateStepSelection(WizardStep.a)

    End Sub

    Private Sub OnJoinStorageSelected(sender As Object, e As LabelEventArgs) Handles uiLabelJoinMultiOrNewStorage.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

#End Region

#Region "Events - Repository Ownership Selection Changed"

    ''' <summary>
    ''' Fires on both checking and unchecking, so switching between the two radios can run both
    ''' handlers.
    ''' </summary>
    Private Sub OnOrganizationPageEntered(sender As Object, e As System.EventArgs) Handles uiInputOrganizationStorage.CheckedChanged

        ResetOwnerSelection()

    End Sub

    Private Sub OnOrganizationPageLeft(sender As Object, e As System.EventArgs) Handles uiInputPersonalStorage.CheckedChanged

        ResetOwnerSelection()

    End Sub

#End Region

#Region "Events - Storage Owner Selection Changed"

    Private Sub OnStorageOwnerChanged(sender As Object, e As System.EventArgs) Handles uiStorageOwner.SelectedIndexChanged

        ' Check if control being changed without user interaction
        If _suppressOwnerSelection Then Return

        ' Index -1 means the selection was cleared, and that must not force organization
        ' ownership.
        If uiStorageOwner.SelectedIndex >= 0 Then OnStorageOwnerSelected(sender, e)

    End Sub

    Private Sub OnStorageOwnerSelected(sender As Object, e As System.EventArgs) Handles uiStorageOwner.Click

        uiInputOrganizationStorage.Checked = True
        ' Checking the radio may already reset through CheckedChanged. This explicit call covers
        ' the case where it was already checked and no event fires.
        ResetOwnerSelection()

    End Sub

#End Region

#Region "Events - Access Request"

    ''' <summary>
    ''' This handler and the three below forward their label events unchanged to the same token
    ''' handler.
    ''' </summary>
    Private Sub OnOwnerSelectionApplied(sender As Object, e As LabelEventArgs) Handles uiLabelRequestAccess.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

    Private Sub OnOwnerSelectionChanged(sender As Object, e As LabelEventArgs) Handles uiLabelAccessRevoked.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

    Private Sub OnOwnerSelectionCommitted(sender As Object, e As LabelEventArgs) Handles uiLabelPendingAccessRequest.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

    Private Sub OnOwnerSelectionRefreshed(sender As Object, e As LabelEventArgs) Handles uiLabelAccessRequestDenied.a

        ' Forward event
        HandleTokenReplacement(e)

    End Sub

#End Region

#End Region

#Region "Private Methods - Helpers"

    Private Function CheckEmailRegistered() As QueryTask(Of Boolean)

        ' Returns the pending query task for the current Email value rather than a result, so
        ' callers must await it or continue from it.
        Return AppContext3.Instance.Sync.QueryFactory.Users.g(Email)

    End Function

    ''' <summary>
    ''' Shared, so it can be passed as a predicate without a form instance.
    ''' </summary>
    Private Shared Function IsOwnedByCurrentUser(storageEntry As Storage) As Boolean

        Return storageEntry.OwnedByCurrentUser

    End Function

    Private Function GetStorageDisplayName(storageEntry As Storage) As String

        Return GetStorageDisplayName(storageEntry, True)

    End Function

    Private Function CreateStorageRow(storageEntry As Storage) As StorageListItem(Of Integer, String, Storage)

        ' The row's key comes from CompareStorageOrder, the text from the display name, and the
        ' storage itself is kept as the payload.
        Return New StorageListItem(Of Integer, String, Storage)(CompareStorageOrder(storageEntry), GetStorageDisplayName(storageEntry, True), storageEntry)

    End Function

    Private Shared Function GetMembershipAccount(membershipEntry As Membership) As Organization

        Return membershipEntry.Account

    End Function

    Private Shared Function GetOrganizationName(org As Organization) As String

        Return Organization.b(org)

    End Function

    Private Shared Function CreateOrganizationRow(org As Organization) As OrganizationRow(Of Integer, String, Organization)

        ' Every organization row gets the constant key 1, unlike storage rows, whose key varies
        ' per storage.
        Return New OrganizationRow(Of Integer, String, Organization)(1, Organization.b(org), org)

    End Function

    Private Shared Function IsWizardButton(candidate As Object) As Boolean

        Return TypeOf candidate Is WizardButton

    End Function

    Private Shared Function AsWizardButton(candidate As Object) As WizardButton

        ' DirectCast throws InvalidCastException for anything that is not a WizardButton, so
        ' callers should filter with IsWizardButton first.
        Return DirectCast(candidate, WizardButton)

    End Function

#End Region

#Region "Nested Types"

    ''' <summary>
    ''' Binds a target storage so IsSameStorage can serve as a one-argument predicate.
    ''' </summary>
    Friend Class SelectedStorageHolder

        Public TargetStorage As Storage

        Public Function IsSameStorage(storageEntry As Storage) As Boolean

            ' TargetStorage must be set first, or accessing Id throws a NullReferenceException.
            ' Matching by Id lets distinct instances of the same storage compare equal.
            Return TargetStorage.Id.Equals(storageEntry.Id)

        End Function

    End Class

    Friend Class MembershipFilter

        Public Scope As MembershipScope

        Public Function IsRemovableMember(membershipEntry As Membership) As Boolean

            ' True only when the user id equals Scope.b(), the role is Admin, and the account id
            ' differs from that same value. For a value of 7, an admin membership of user 7 in
            ' account 7 gives False, while the same membership in account 9 gives True.
            Return (membershipEntry.User.Id = Scope.b()) AndAlso _
                   (membershipEntry.Role = SyncRole.Admin) AndAlso _
                   (membershipEntry.Account.Id <> Scope.b())

        End Function

    End Class

#End Region

End Class
