<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class StorageSetupWizard
    Inherits WizardFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents _wizard As SetupWizard
    Friend WithEvents _pageCompletion As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents _pageSignIn As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageLookupAccount As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageSignUp As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageJoinMultiStorage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageJoinSingleStorage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _inputJoinMulti As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents _joinMultiStorages As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents _inputJoinSingle As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents _pageCreateStorage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents _pageInviteOthers As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageAskForAccess As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageAccessRequestSent As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pagePendingAccessRequest As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageAccessRevoked As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageAccessRequestDenied As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _pageRequestAccess As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _inputPendingAccessRequest As AccessChoiceInput
    Friend WithEvents _accessRequestDeniedRadio As AccessChoiceInput
    Friend WithEvents _inputAccessRevoked As AccessChoiceInput
    Friend WithEvents _inputInviteOthersEmails As WatermarkTextBox
    Friend WithEvents _labelJoinMultiOrNewStorage As TemplateLabel
    Friend WithEvents _labelJoinSingleOrNewDatabasePrompt As TemplateLabel
    Friend WithEvents _labelPendingAccessRequest As TemplateLabel
    Friend WithEvents _labelAccessRequestDenied As TemplateLabel
    Friend WithEvents _labelAccessRevoked As TemplateLabel
    Friend WithEvents _pageRemovedStorage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _inputSignInEmail As WatermarkTextBox
    Friend WithEvents _inputStorageName As WatermarkTextBox
    Friend WithEvents _inputRemovedStorage As AccessChoiceInput
    Friend WithEvents _personalStorageOption As System.Windows.Forms.RadioButton
    Friend WithEvents _organizationStorageOption As System.Windows.Forms.RadioButton
    Friend WithEvents _pageCreateOrganization As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _inputOrganizationName As WatermarkTextBox
    Friend WithEvents _signInButton As System.Windows.Forms.Button
    Friend WithEvents _forgotEmailLink As ActionLink
    Friend WithEvents _signUpLink As ActionLink
    Friend WithEvents _forgotPasswordLink As ActionLink
    Friend WithEvents _inputSignInPassword As WatermarkTextBox
    Friend WithEvents _labelSignUpFirstName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents _labelSignUpLastName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents _signInLink As ActionLink
    Friend WithEvents _signUpButton As System.Windows.Forms.Button
    Friend WithEvents _inputSignUpFirstName As WatermarkTextBox
    Friend WithEvents _inputSignUpLastName As WatermarkTextBox
    Friend WithEvents _inputSignUpPassword As WatermarkTextBox
    Friend WithEvents _inputSignUpEmail As WatermarkTextBox
    Friend WithEvents _inputSignUpRePassword As WatermarkTextBox
    Friend WithEvents _pageVerifyEmail As DevExpress.XtraWizard.WizardPage
    Friend WithEvents _labelVerifyEmail As TemplateLabel
    Friend WithEvents _resendVerificationLink As ActionLink
    Friend WithEvents _inputLookupAccount As WatermarkTextBox
    Friend WithEvents _organizationHintLabel As System.Windows.Forms.Label
    Friend WithEvents _personalHintLabel As System.Windows.Forms.Label
    Friend WithEvents _backToDatabaseListLink As ActionLink
    Friend WithEvents _readMoreLink As ActionLink
    Friend WithEvents _labelRequestAccess As TemplateLabel
    Friend WithEvents _inputRequestAccess As AccessChoiceInput
    Friend WithEvents _panelJoinMultiStorages As System.Windows.Forms.Panel
    Friend WithEvents _panelStorageOwner As System.Windows.Forms.Panel
    Friend WithEvents _storageOwnerList As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents _imageList As System.Windows.Forms.ImageList
    Friend WithEvents _layoutCreateStorage As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _labelCompletionAddUser As AddUserLabel
    Friend WithEvents _doNotShowIntroAgainCheck As System.Windows.Forms.CheckBox
    Friend WithEvents _labelJoinSingleOrNewStorageHint As DevExpress.XtraEditors.LabelControl
    Friend WithEvents _layoutIntro As System.Windows.Forms.TableLayoutPanel

    Private _context As KnowledgeBase
    Private _selectedRecord As Storage
    Private _recordsById As IDictionary(Of Integer, Storage)
    Private _stepChangingHandler As EventHandler(Of TransitionEventArgs)
    Private _stepChangedHandler As EventHandler(Of TransitionEventArgs)
    Private _nextHandler As EventHandler(Of TransitionEventArgs)
    Private _backHandler As EventHandler(Of TransitionEventArgs)
    Private _cancelHandler As EventHandler(Of TransitionEventArgs)
    Private _finishHandler As EventHandler(Of TransitionEventArgs)
    Private _helpHandler As EventHandler(Of TransitionEventArgs)
    Private _selectedPageChangedHandler As EventHandler(Of TransitionEventArgs)
    Private _pageChangingHandler As EventHandler(Of TransitionEventArgs)
    Private _pageChangedHandler As EventHandler(Of TransitionEventArgs)
    Private _closedHandler As EventHandler(Of TransitionEventArgs)
    Private _shownHandler As EventHandler(Of TransitionEventArgs)
    Private _cancelClickedHandler As EventHandler(Of TransitionEventArgs)
End Class
