Partial Friend Class StorageSetupWizard
    Inherits WizardFormBase

#Region "Private components"

    Private WithEvents uiWizard As SetupWizard

    Private WithEvents uiPageCompletion As DevExpress.XtraWizard.CompletionWizardPage
    Private WithEvents uiPageSignIn As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageLookupAccount As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageSignUp As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageJoinMultiStorage As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageJoinSingleStorage As DevExpress.XtraWizard.WizardPage

    Private WithEvents uiInputJoinMulti As DevExpress.XtraEditors.RadioGroup
    Private WithEvents uiJoinMultiStorages As DevExpress.XtraEditors.ImageListBoxControl
    Private WithEvents uiInputJoinSingle As DevExpress.XtraEditors.RadioGroup

    Private WithEvents uiPageCreateStorage As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Private WithEvents uiPageInviteOthers As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageAskForAccess As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageAccessRequestSent As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPagePendingAccessRequest As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageAccessRevoked As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageAccessRequestDenied As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiPageRequestAccess As DevExpress.XtraWizard.WizardPage

    Private WithEvents uiInputPendingAccessRequest As AccessChoiceInput
    Private WithEvents uiAccessRequestDeniedRadio As AccessChoiceInput
    Private WithEvents uiInputAccessRevoked As AccessChoiceInput
    Private WithEvents uiInputInviteOthersEmails As WatermarkTextBox
    Private WithEvents uiLabelJoinMultiOrNewStorage As TemplateLabel
    Private WithEvents uiLabelJoinSingleOrNewDatabasePrompt As TemplateLabel
    Private WithEvents uiLabelPendingAccessRequest As TemplateLabel
    Private WithEvents uiLabelAccessRequestDenied As TemplateLabel
    Private WithEvents uiLabelAccessRevoked As TemplateLabel
    Private WithEvents uiPageRemovedStorage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents uiInputSignInEmail As WatermarkTextBox
    Friend WithEvents uiInputStorageName As WatermarkTextBox
    Friend WithEvents uiInputRemovedStorage As AccessChoiceInput

    Private WithEvents uiInputPersonalStorage As RadioButton
    Private WithEvents uiInputOrganizationStorage As RadioButton

    Private WithEvents uiPageCreateOrganization As DevExpress.XtraWizard.WizardPage
    Friend WithEvents uiInputOrganizationName As WatermarkTextBox
    Friend WithEvents uiActionSignIn As Button
    Private WithEvents uiActionForgotEmail As ActionLink
    Private WithEvents uiActionSignUpLink As ActionLink
    Private WithEvents uiActionForgotPassword As ActionLink
    Friend WithEvents uiInputSignInPassword As WatermarkTextBox
    Friend WithEvents uiLabelSignUpFirstName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uiLabelSignUpLastName As DevExpress.XtraEditors.LabelControl
    Private WithEvents uiActionSignInLink As ActionLink
    Private WithEvents uiActionSignUp As Button
    Private WithEvents uiInputSignUpFirstName As WatermarkTextBox
    Private WithEvents uiInputSignUpLastName As WatermarkTextBox
    Friend WithEvents uiInputSignUpPassword As WatermarkTextBox
    Friend WithEvents uiInputSignUpEmail As WatermarkTextBox
    Friend WithEvents uiInputSignUpRePassword As WatermarkTextBox
    Private WithEvents uiPageVerifyEmail As DevExpress.XtraWizard.WizardPage
    Private WithEvents uiLabelVerifyEmail As TemplateLabel
    Private WithEvents uiActionResendVerificationEmail As ActionLink
    Friend WithEvents uiInputLookupAccount As WatermarkTextBox

#End Region

End Class
