Partial Friend Class StorageSetupWizard
    Inherits WizardFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StorageSetupWizard))
        Me.uiActionSignUpLink = New ActionLink()
        Me.uiInputSignUpRePassword = New WatermarkTextBox()
        Me.uiInputSignUpEmail = New WatermarkTextBox()
        Me.uiInputSignUpPassword = New WatermarkTextBox()
        Me.uiInputSignUpFirstName = New WatermarkTextBox()
        Me.uiInputSignUpLastName = New WatermarkTextBox()
        Me.uiLabelSignUpFirstName = New DevExpress.XtraEditors.LabelControl()
        Me.uiLabelSignUpLastName = New DevExpress.XtraEditors.LabelControl()
        Me.uiActionSignInLink = New ActionLink()
        Me.uiActionSignUp = New Button()
        Me.uiLabelVerifyEmail = New TemplateLabel()
        Me.uiActionResendVerificationEmail = New ActionLink()
        Me.uiInputLookupAccount = New WatermarkTextBox()
        Me.uiInputOrganizationName = New WatermarkTextBox()
        Me.uiInputInviteOthersEmails = New WatermarkTextBox()
        Me.uiLayoutIntro = New TableLayoutPanel()
        Me.uiActionReadMore = New ActionLink()
        Me.uiDoNotShowIntroAgain = New CheckBox()
        Me.uiLabelJoinMultiOrNewStorage = New TemplateLabel()
        Me.uiInputJoinMulti = New DevExpress.XtraEditors.RadioGroup()
        Me.uiPanelJoinMultiStorages = New Panel()
        Me.uiJoinMultiStorages = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.uiImageList = New ImageList(Me.components)
        Me.uiLabelJoinSingleOrNewDatabasePrompt = New TemplateLabel()
        Me.uiLabelJoinSingleOrNewStroageHint = New DevExpress.XtraEditors.LabelControl()
        Me.uiInputJoinSingle = New DevExpress.XtraEditors.RadioGroup()
        Me.uiInputSignInEmail = New WatermarkTextBox()
        Me.uiInputSignInPassword = New WatermarkTextBox()
        Me.uiActionSignIn = New Button()
        Me.uiActionForgotPassword = New ActionLink()
        Me.uiActionForgotEmail = New ActionLink()
        Me.uiInputRemovedStorage = New AccessChoiceInput()
        Me.uiLabelCompletionAddUser = New AddUserLabel()
        Me.uiInputAccessRevoked = New AccessChoiceInput()
        Me.uiLabelAccessRevoked = New TemplateLabel()
        Me.uiLabelAccessRequestDenied = New TemplateLabel()
        Me.uiAccessRequestDeniedRadio = New AccessChoiceInput()
        Me.uiLabelPendingAccessRequest = New TemplateLabel()
        Me.uiInputPendingAccessRequest = New AccessChoiceInput()
        Me.uiLabelRequestAccess = New TemplateLabel()
        Me.uiInputRequestAccess = New AccessChoiceInput()
        Me.uiBackToDatabaseList = New ActionLink()
        Me.uiLayoutCreateStorage = New TableLayoutPanel()
        Me.uiInputStorageName = New WatermarkTextBox()
        Me.uiInputOrganizationStorage = New RadioButton()
        Me.uiLabelOrganizationStorageHint = New Label()
        Me.uiInputPersonalStorage = New RadioButton()
        Me.uiLabelPersonalStorageHint = New Label()
        Me.uiPanelStorageOwner = New Panel()
        Me.uiStorageOwner = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.uiWizard = New SetupWizard()
        Me.uiPageIntro = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.uiPageCompletion = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.uiPageSignIn = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageLookupAccount = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageSignUp = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageJoinMultiStorage = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageJoinSingleStorage = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageCreateStorage = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageInviteOthers = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageAskForAccess = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageAccessRequestSent = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageRequestAccess = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageAccessRevoked = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageAccessRequestDenied = New DevExpress.XtraWizard.WizardPage()
        Me.uiPagePendingAccessRequest = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageRemovedStorage = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageVerifyEmail = New DevExpress.XtraWizard.WizardPage()
        Me.uiPageCreateOrganization = New DevExpress.XtraWizard.WizardPage()
        Dim uiLabelLookupAccountHint As DevExpress.XtraEditors.LabelControl
        Dim uiLabelAccessRequestSent As DevExpress.XtraEditors.LabelControl
        Dim uiLabelPendingAccessRequestHint As DevExpress.XtraEditors.LabelControl
        Dim uiLabelSignInEmail As Label
        Dim uiLabelSignInPassword As Label
        Dim uiLabelSignUpPrompt As Label
        Dim uiPanelSignUpLink As FlowLayoutPanel
        Dim uiLayoutSignUp As TableLayoutPanel
        Dim uiLabelSignUpEmail As Label
        Dim uiLabelSignUpPassword As Label
        Dim uiLabelSignUpRetypePassword As Label
        Dim uiLabelSignUpPasswordHint As Label
        Dim uiPanelSignInLink As FlowLayoutPanel
        Dim uiLabelSignInPrompt As Label
        Dim uiProgressVerifyEmail As ProgressBar
        Dim uiLayoutVerifyEmail As TableLayoutPanel
        Dim uiLabelVerifyEmailWaiting As Label
        Dim uiLayoutLookupAccount As TableLayoutPanel
        Dim uiLabelLookupAccountInstructions As Label
        Dim uiLabelLookupAccountTip As Label
        Dim uiLabelLookupAccountNotes As DevExpress.XtraEditors.LabelControl
        Dim uiLabelStorageName As Label
        Dim uiLabelStorageType As Label
        Dim uiLabelOrganizationName As Label
        Dim uiLayoutCreateOrganization As TableLayoutPanel
        Dim uiLabelCreateOrganizationDescription As Label
        Dim uiLabelInviteOthersHint As DevExpress.XtraEditors.LabelControl
        Dim uiLabelInviteOthersDescription As Label
        Dim uiLayoutInviteOthers As TableLayoutPanel
        Dim uiPictureSyncImage As PictureBox
        Dim uiIntroSeparator As SeparatorPanel
        Dim uiLabelIntroDescription As AddUserLabel
        Dim uiLayoutJoinMulti As TableLayoutPanel
        Dim uiLayoutJoinSingle As TableLayoutPanel
        Dim uiLayoutSignIn As TableLayoutPanel
        Dim uiLayoutRemovedStorage As TableLayoutPanel
        Dim uiLabelRemovedStorage As AddUserLabel
        Dim uiLayoutCompletion As TableLayoutPanel
        Dim uiLabelCompletionNotes As AddUserLabel
        Dim uiLayoutAccessRequestSent As TableLayoutPanel
        Dim uiLayoutAccessRevoked As TableLayoutPanel
        Dim uiLayoutAccessRequestDenied As TableLayoutPanel
        Dim uiLayoutPendingAccessRequest As TableLayoutPanel
        Dim uiLabelRequestAccessHint As DevExpress.XtraEditors.LabelControl
        Dim uiLayoutRequestAccess As TableLayoutPanel
        Dim uiLabelAskForAccess As DevExpress.XtraEditors.LabelControl
        Dim uiLayoutAskForAccess As TableLayoutPanel
        uiLabelLookupAccountHint = New DevExpress.XtraEditors.LabelControl()
        uiLabelAccessRequestSent = New DevExpress.XtraEditors.LabelControl()
        uiLabelPendingAccessRequestHint = New DevExpress.XtraEditors.LabelControl()
        uiLabelSignInEmail = New Label()
        uiLabelSignInPassword = New Label()
        uiLabelSignUpPrompt = New Label()
        uiPanelSignUpLink = New FlowLayoutPanel()
        uiLayoutSignUp = New TableLayoutPanel()
        uiLabelSignUpEmail = New Label()
        uiLabelSignUpPassword = New Label()
        uiLabelSignUpRetypePassword = New Label()
        uiLabelSignUpPasswordHint = New Label()
        uiPanelSignInLink = New FlowLayoutPanel()
        uiLabelSignInPrompt = New Label()
        uiProgressVerifyEmail = New ProgressBar()
        uiLayoutVerifyEmail = New TableLayoutPanel()
        uiLabelVerifyEmailWaiting = New Label()
        uiLayoutLookupAccount = New TableLayoutPanel()
        uiLabelLookupAccountInstructions = New Label()
        uiLabelLookupAccountTip = New Label()
        uiLabelLookupAccountNotes = New DevExpress.XtraEditors.LabelControl()
        uiLabelStorageName = New Label()
        uiLabelStorageType = New Label()
        uiLabelOrganizationName = New Label()
        uiLayoutCreateOrganization = New TableLayoutPanel()
        uiLabelCreateOrganizationDescription = New Label()
        uiLabelInviteOthersHint = New DevExpress.XtraEditors.LabelControl()
        uiLabelInviteOthersDescription = New Label()
        uiLayoutInviteOthers = New TableLayoutPanel()
        uiPictureSyncImage = New PictureBox()
        uiIntroSeparator = New SeparatorPanel()
        uiLabelIntroDescription = New AddUserLabel()
        uiLayoutJoinMulti = New TableLayoutPanel()
        uiLayoutJoinSingle = New TableLayoutPanel()
        uiLayoutSignIn = New TableLayoutPanel()
        uiLayoutRemovedStorage = New TableLayoutPanel()
        uiLabelRemovedStorage = New AddUserLabel()
        uiLayoutCompletion = New TableLayoutPanel()
        uiLabelCompletionNotes = New AddUserLabel()
        uiLayoutAccessRequestSent = New TableLayoutPanel()
        uiLayoutAccessRevoked = New TableLayoutPanel()
        uiLayoutAccessRequestDenied = New TableLayoutPanel()
        uiLayoutPendingAccessRequest = New TableLayoutPanel()
        uiLabelRequestAccessHint = New DevExpress.XtraEditors.LabelControl()
        uiLayoutRequestAccess = New TableLayoutPanel()
        uiLabelAskForAccess = New DevExpress.XtraEditors.LabelControl()
        uiLayoutAskForAccess = New TableLayoutPanel()
        uiPanelSignUpLink.SuspendLayout()
        uiLayoutSignUp.SuspendLayout()
        uiPanelSignInLink.SuspendLayout()
        uiLayoutVerifyEmail.SuspendLayout()
        uiLayoutLookupAccount.SuspendLayout()
        uiLayoutCreateOrganization.SuspendLayout()
        uiLayoutInviteOthers.SuspendLayout()
        CType(uiPictureSyncImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiLayoutIntro.SuspendLayout()
        uiLayoutJoinMulti.SuspendLayout()
        CType(Me.uiInputJoinMulti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelJoinMultiStorages.SuspendLayout()
        CType(Me.uiJoinMultiStorages, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutJoinSingle.SuspendLayout()
        CType(Me.uiInputJoinSingle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutSignIn.SuspendLayout()
        uiLayoutRemovedStorage.SuspendLayout()
        CType(Me.uiInputRemovedStorage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutCompletion.SuspendLayout()
        uiLayoutAccessRequestSent.SuspendLayout()
        uiLayoutAccessRevoked.SuspendLayout()
        CType(Me.uiInputAccessRevoked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutAccessRequestDenied.SuspendLayout()
        CType(Me.uiAccessRequestDeniedRadio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutPendingAccessRequest.SuspendLayout()
        CType(Me.uiInputPendingAccessRequest.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutRequestAccess.SuspendLayout()
        CType(Me.uiInputRequestAccess.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        uiLayoutAskForAccess.SuspendLayout()
        Me.uiLayoutCreateStorage.SuspendLayout()
        Me.uiPanelStorageOwner.SuspendLayout()
        CType(Me.uiStorageOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiWizard.SuspendLayout()
        Me.uiPageIntro.SuspendLayout()
        Me.uiPageCompletion.SuspendLayout()
        Me.uiPageSignIn.SuspendLayout()
        Me.uiPageLookupAccount.SuspendLayout()
        Me.uiPageSignUp.SuspendLayout()
        Me.uiPageJoinMultiStorage.SuspendLayout()
        Me.uiPageJoinSingleStorage.SuspendLayout()
        Me.uiPageCreateStorage.SuspendLayout()
        Me.uiPageInviteOthers.SuspendLayout()
        Me.uiPageAskForAccess.SuspendLayout()
        Me.uiPageAccessRequestSent.SuspendLayout()
        Me.uiPageRequestAccess.SuspendLayout()
        Me.uiPageAccessRevoked.SuspendLayout()
        Me.uiPageAccessRequestDenied.SuspendLayout()
        Me.uiPagePendingAccessRequest.SuspendLayout()
        Me.uiPageRemovedStorage.SuspendLayout()
        Me.uiPageVerifyEmail.SuspendLayout()
        Me.uiPageCreateOrganization.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLabelLookupAccountHint
        '
        uiLabelLookupAccountHint.AllowHtmlString = True
        uiLabelLookupAccountHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelLookupAccountHint.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelLookupAccountHint.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        uiLabelLookupAccountHint.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        uiLabelLookupAccountHint.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelLookupAccountHint.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelLookupAccountHint.Location = New System.Drawing.Point(394, 55)
        uiLabelLookupAccountHint.Margin = New System.Windows.Forms.Padding(12, 6, 3, 3)
        uiLabelLookupAccountHint.Name = StringTable.a(259544)
        uiLabelLookupAccountHint.Size = New System.Drawing.Size(177, 68)
        uiLabelLookupAccountHint.TabIndex = 10
        uiLabelLookupAccountHint.Text = StringTable.a(259524)
        '
        'uiLabelAccessRequestSent
        '
        uiLabelAccessRequestSent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelAccessRequestSent.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelAccessRequestSent.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelAccessRequestSent.Location = New System.Drawing.Point(0, 0)
        uiLabelAccessRequestSent.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelAccessRequestSent.Name = StringTable.a(259115)
        uiLabelAccessRequestSent.Size = New System.Drawing.Size(574, 85)
        uiLabelAccessRequestSent.TabIndex = 18
        uiLabelAccessRequestSent.Text = StringTable.a(259152)
        '
        'uiLabelPendingAccessRequestHint
        '
        uiLabelPendingAccessRequestHint.AllowHtmlString = True
        uiLabelPendingAccessRequestHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelPendingAccessRequestHint.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelPendingAccessRequestHint.Appearance.ForeColor = System.Drawing.SystemColors.GrayText
        uiLabelPendingAccessRequestHint.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        uiLabelPendingAccessRequestHint.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelPendingAccessRequestHint.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelPendingAccessRequestHint.Location = New System.Drawing.Point(3, 300)
        uiLabelPendingAccessRequestHint.Name = StringTable.a(259317)
        uiLabelPendingAccessRequestHint.Size = New System.Drawing.Size(568, 34)
        uiLabelPendingAccessRequestHint.TabIndex = 11
        uiLabelPendingAccessRequestHint.Text = StringTable.a(259861)
        '
        'uiLabelSignInEmail
        '
        uiLabelSignInEmail.AutoSize = True
        uiLabelSignInEmail.Location = New System.Drawing.Point(0, 61)
        uiLabelSignInEmail.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelSignInEmail.Name = StringTable.a(260062)
        uiLabelSignInEmail.Size = New System.Drawing.Size(39, 17)
        uiLabelSignInEmail.TabIndex = 0
        uiLabelSignInEmail.Text = StringTable.a(260045)
        '
        'uiLabelSignInPassword
        '
        uiLabelSignInPassword.AutoSize = True
        uiLabelSignInPassword.Location = New System.Drawing.Point(0, 143)
        uiLabelSignInPassword.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelSignInPassword.Name = StringTable.a(260036)
        uiLabelSignInPassword.Size = New System.Drawing.Size(64, 17)
        uiLabelSignInPassword.TabIndex = 2
        uiLabelSignInPassword.Text = StringTable.a(260078)
        '
        'uiLabelSignUpPrompt
        '
        uiLabelSignUpPrompt.AutoSize = True
        uiLabelSignUpPrompt.Location = New System.Drawing.Point(0, 0)
        uiLabelSignUpPrompt.Margin = New System.Windows.Forms.Padding(0)
        uiLabelSignUpPrompt.Name = StringTable.a(260068)
        uiLabelSignUpPrompt.Size = New System.Drawing.Size(231, 17)
        uiLabelSignUpPrompt.TabIndex = 0
        uiLabelSignUpPrompt.Text = StringTable.a(259594)
        '
        'uiPanelSignUpLink
        '
        uiPanelSignUpLink.AutoSize = True
        uiPanelSignUpLink.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiPanelSignUpLink.Controls.Add(uiLabelSignUpPrompt)
        uiPanelSignUpLink.Controls.Add(Me.uiActionSignUpLink)
        uiPanelSignUpLink.Dock = System.Windows.Forms.DockStyle.Fill
        uiPanelSignUpLink.Location = New System.Drawing.Point(0, 294)
        uiPanelSignUpLink.Margin = New System.Windows.Forms.Padding(0)
        uiPanelSignUpLink.Name = StringTable.a(259629)
        uiPanelSignUpLink.Size = New System.Drawing.Size(574, 17)
        uiPanelSignUpLink.TabIndex = 8
        '
        'uiActionSignUpLink
        '
        Me.uiActionSignUpLink.AutoSize = True
        Me.uiActionSignUpLink.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionSignUpLink.Location = New System.Drawing.Point(231, 0)
        Me.uiActionSignUpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.uiActionSignUpLink.Name = StringTable.a(259664)
        Me.uiActionSignUpLink.Size = New System.Drawing.Size(85, 17)
        Me.uiActionSignUpLink.TabIndex = 6
        Me.uiActionSignUpLink.TabStop = True
        Me.uiActionSignUpLink.Text = StringTable.a(259655)
        '
        'uiLayoutSignUp
        '
        uiLayoutSignUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutSignUp.ColumnCount = 2
        uiLayoutSignUp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutSignUp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutSignUp.Controls.Add(uiLabelSignUpEmail, 0, 1)
        uiLayoutSignUp.Controls.Add(uiLabelSignUpPassword, 0, 5)
        uiLayoutSignUp.Controls.Add(Me.uiInputSignUpRePassword, 1, 6)
        uiLayoutSignUp.Controls.Add(uiLabelSignUpRetypePassword, 1, 5)
        uiLayoutSignUp.Controls.Add(Me.uiInputSignUpEmail, 0, 2)
        uiLayoutSignUp.Controls.Add(Me.uiInputSignUpPassword, 0, 6)
        uiLayoutSignUp.Controls.Add(Me.uiInputSignUpFirstName, 0, 4)
        uiLayoutSignUp.Controls.Add(Me.uiInputSignUpLastName, 1, 4)
        uiLayoutSignUp.Controls.Add(Me.uiLabelSignUpFirstName, 0, 3)
        uiLayoutSignUp.Controls.Add(Me.uiLabelSignUpLastName, 1, 3)
        uiLayoutSignUp.Controls.Add(uiLabelSignUpPasswordHint, 0, 7)
        uiLayoutSignUp.Controls.Add(uiPanelSignInLink, 0, 9)
        uiLayoutSignUp.Controls.Add(Me.uiActionSignUp, 0, 8)
        uiLayoutSignUp.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutSignUp.Location = New System.Drawing.Point(0, 0)
        uiLayoutSignUp.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutSignUp.Name = StringTable.a(259699)
        uiLayoutSignUp.RowCount = 11
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignUp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        uiLayoutSignUp.Size = New System.Drawing.Size(574, 373)
        uiLayoutSignUp.TabIndex = 8
        '
        'uiLabelSignUpEmail
        '
        uiLabelSignUpEmail.AutoSize = True
        uiLabelSignUpEmail.Location = New System.Drawing.Point(0, 25)
        uiLabelSignUpEmail.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelSignUpEmail.Name = StringTable.a(259682)
        uiLabelSignUpEmail.Size = New System.Drawing.Size(39, 17)
        uiLabelSignUpEmail.TabIndex = 0
        uiLabelSignUpEmail.Text = StringTable.a(260045)
        '
        'uiLabelSignUpPassword
        '
        uiLabelSignUpPassword.AutoSize = True
        uiLabelSignUpPassword.Location = New System.Drawing.Point(0, 153)
        uiLabelSignUpPassword.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelSignUpPassword.Name = StringTable.a(259729)
        uiLabelSignUpPassword.Size = New System.Drawing.Size(64, 17)
        uiLabelSignUpPassword.TabIndex = 6
        uiLabelSignUpPassword.Text = StringTable.a(260078)
        '
        'uiInputSignUpRePassword
        '
        Me.uiInputSignUpRePassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignUpRePassword.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignUpRePassword.Location = New System.Drawing.Point(290, 173)
        Me.uiInputSignUpRePassword.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.uiInputSignUpRePassword.Name = StringTable.a(259771)
        Me.uiInputSignUpRePassword.SelectAllOnFocus = True
        Me.uiInputSignUpRePassword.Size = New System.Drawing.Size(284, 29)
        Me.uiInputSignUpRePassword.TabIndex = 9
        Me.uiInputSignUpRePassword.UseSystemPasswordChar = True
        '
        'uiLabelSignUpRetypePassword
        '
        uiLabelSignUpRetypePassword.AutoSize = True
        uiLabelSignUpRetypePassword.Location = New System.Drawing.Point(287, 153)
        uiLabelSignUpRetypePassword.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelSignUpRetypePassword.Name = StringTable.a(259747)
        uiLabelSignUpRetypePassword.Size = New System.Drawing.Size(103, 17)
        uiLabelSignUpRetypePassword.TabIndex = 8
        uiLabelSignUpRetypePassword.Text = StringTable.a(259787)
        '
        'uiInputSignUpEmail
        '
        Me.uiInputSignUpEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLayoutSignUp.SetColumnSpan(Me.uiInputSignUpEmail, 2)
        Me.uiInputSignUpEmail.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignUpEmail.Location = New System.Drawing.Point(3, 45)
        Me.uiInputSignUpEmail.Margin = New System.Windows.Forms.Padding(3, 0, 0, 15)
        Me.uiInputSignUpEmail.Name = StringTable.a(259832)
        Me.uiInputSignUpEmail.SelectAllOnFocus = True
        Me.uiInputSignUpEmail.Size = New System.Drawing.Size(571, 29)
        Me.uiInputSignUpEmail.TabIndex = 1
        '
        'uiInputSignUpPassword
        '
        Me.uiInputSignUpPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignUpPassword.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignUpPassword.Location = New System.Drawing.Point(3, 173)
        Me.uiInputSignUpPassword.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.uiInputSignUpPassword.Name = StringTable.a(259823)
        Me.uiInputSignUpPassword.SelectAllOnFocus = True
        Me.uiInputSignUpPassword.Size = New System.Drawing.Size(281, 29)
        Me.uiInputSignUpPassword.TabIndex = 7
        Me.uiInputSignUpPassword.UseSystemPasswordChar = True
        '
        'uiInputSignUpFirstName
        '
        Me.uiInputSignUpFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignUpFirstName.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignUpFirstName.Location = New System.Drawing.Point(3, 109)
        Me.uiInputSignUpFirstName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.uiInputSignUpFirstName.Name = StringTable.a(260369)
        Me.uiInputSignUpFirstName.SelectAllOnFocus = True
        Me.uiInputSignUpFirstName.Size = New System.Drawing.Size(281, 29)
        Me.uiInputSignUpFirstName.TabIndex = 3
        '
        'uiInputSignUpLastName
        '
        Me.uiInputSignUpLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignUpLastName.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignUpLastName.Location = New System.Drawing.Point(290, 109)
        Me.uiInputSignUpLastName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 15)
        Me.uiInputSignUpLastName.Name = StringTable.a(260408)
        Me.uiInputSignUpLastName.SelectAllOnFocus = True
        Me.uiInputSignUpLastName.Size = New System.Drawing.Size(284, 29)
        Me.uiInputSignUpLastName.TabIndex = 5
        '
        'uiLabelSignUpFirstName
        '
        Me.uiLabelSignUpFirstName.AllowHtmlString = True
        Me.uiLabelSignUpFirstName.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelSignUpFirstName.Location = New System.Drawing.Point(3, 89)
        Me.uiLabelSignUpFirstName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.uiLabelSignUpFirstName.Name = StringTable.a(260386)
        Me.uiLabelSignUpFirstName.Size = New System.Drawing.Size(116, 17)
        Me.uiLabelSignUpFirstName.TabIndex = 2
        Me.uiLabelSignUpFirstName.Text = StringTable.a(260437)
        '
        'uiLabelSignUpLastName
        '
        Me.uiLabelSignUpLastName.AllowHtmlString = True
        Me.uiLabelSignUpLastName.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelSignUpLastName.Location = New System.Drawing.Point(290, 89)
        Me.uiLabelSignUpLastName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.uiLabelSignUpLastName.Name = StringTable.a(260503)
        Me.uiLabelSignUpLastName.Size = New System.Drawing.Size(115, 17)
        Me.uiLabelSignUpLastName.TabIndex = 4
        Me.uiLabelSignUpLastName.Text = StringTable.a(260537)
        '
        'uiLabelSignUpPasswordHint
        '
        uiLabelSignUpPasswordHint.AutoSize = True
        uiLabelSignUpPasswordHint.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelSignUpPasswordHint.ForeColor = System.Drawing.SystemColors.GrayText
        uiLabelSignUpPasswordHint.Location = New System.Drawing.Point(1, 205)
        uiLabelSignUpPasswordHint.Margin = New System.Windows.Forms.Padding(1, 0, 0, 15)
        uiLabelSignUpPasswordHint.Name = StringTable.a(260602)
        uiLabelSignUpPasswordHint.Size = New System.Drawing.Size(202, 15)
        uiLabelSignUpPasswordHint.TabIndex = 19
        uiLabelSignUpPasswordHint.Text = StringTable.a(260576)
        '
        'uiPanelSignInLink
        '
        uiPanelSignInLink.AutoSize = True
        uiPanelSignInLink.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutSignUp.SetColumnSpan(uiPanelSignInLink, 2)
        uiPanelSignInLink.Controls.Add(uiLabelSignInPrompt)
        uiPanelSignInLink.Controls.Add(Me.uiActionSignInLink)
        uiPanelSignInLink.Dock = System.Windows.Forms.DockStyle.Fill
        uiPanelSignInLink.Location = New System.Drawing.Point(0, 304)
        uiPanelSignInLink.Margin = New System.Windows.Forms.Padding(0)
        uiPanelSignInLink.Name = StringTable.a(260100)
        uiPanelSignInLink.Size = New System.Drawing.Size(574, 17)
        uiPanelSignInLink.TabIndex = 20
        '
        'uiLabelSignInPrompt
        '
        uiLabelSignInPrompt.AutoSize = True
        uiLabelSignInPrompt.Location = New System.Drawing.Point(0, 0)
        uiLabelSignInPrompt.Margin = New System.Windows.Forms.Padding(0)
        uiLabelSignInPrompt.Name = StringTable.a(260139)
        uiLabelSignInPrompt.Size = New System.Drawing.Size(244, 17)
        uiLabelSignInPrompt.TabIndex = 0
        uiLabelSignInPrompt.Text = StringTable.a(260185)
        '
        'uiActionSignInLink
        '
        Me.uiActionSignInLink.AutoSize = True
        Me.uiActionSignInLink.Location = New System.Drawing.Point(244, 0)
        Me.uiActionSignInLink.Margin = New System.Windows.Forms.Padding(0)
        Me.uiActionSignInLink.Name = StringTable.a(260214)
        Me.uiActionSignInLink.Size = New System.Drawing.Size(47, 17)
        Me.uiActionSignInLink.TabIndex = 1
        Me.uiActionSignInLink.TabStop = True
        Me.uiActionSignInLink.Text = StringTable.a(260197)
        '
        'uiActionSignUp
        '
        Me.uiActionSignUp.AutoSize = True
        Me.uiActionSignUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiActionSignUp.Location = New System.Drawing.Point(2, 245)
        Me.uiActionSignUp.Margin = New System.Windows.Forms.Padding(2, 10, 0, 30)
        Me.uiActionSignUp.MinimumSize = New System.Drawing.Size(80, 0)
        Me.uiActionSignUp.Name = StringTable.a(260253)
        Me.uiActionSignUp.Padding = New System.Windows.Forms.Padding(10, 1, 10, 1)
        Me.uiActionSignUp.Size = New System.Drawing.Size(125, 29)
        Me.uiActionSignUp.TabIndex = 10
        Me.uiActionSignUp.Text = StringTable.a(120217)
        Me.uiActionSignUp.UseVisualStyleBackColor = True
        '
        'uiProgressVerifyEmail
        '
        uiProgressVerifyEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiProgressVerifyEmail.Location = New System.Drawing.Point(2, 135)
        uiProgressVerifyEmail.Margin = New System.Windows.Forms.Padding(2, 0, 0, 15)
        uiProgressVerifyEmail.MarqueeAnimationSpeed = 50
        uiProgressVerifyEmail.Maximum = 10000
        uiProgressVerifyEmail.MinimumSize = New System.Drawing.Size(0, 29)
        uiProgressVerifyEmail.Name = StringTable.a(260236)
        uiProgressVerifyEmail.Size = New System.Drawing.Size(572, 29)
        uiProgressVerifyEmail.Step = 1
        uiProgressVerifyEmail.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        uiProgressVerifyEmail.TabIndex = 11
        '
        'uiLayoutVerifyEmail
        '
        uiLayoutVerifyEmail.ColumnCount = 1
        uiLayoutVerifyEmail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        uiLayoutVerifyEmail.Controls.Add(uiLabelVerifyEmailWaiting, 0, 1)
        uiLayoutVerifyEmail.Controls.Add(Me.uiLabelVerifyEmail, 0, 0)
        uiLayoutVerifyEmail.Controls.Add(uiProgressVerifyEmail, 0, 2)
        uiLayoutVerifyEmail.Controls.Add(Me.uiActionResendVerificationEmail, 0, 3)
        uiLayoutVerifyEmail.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutVerifyEmail.Location = New System.Drawing.Point(0, 0)
        uiLayoutVerifyEmail.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutVerifyEmail.Name = StringTable.a(260278)
        uiLayoutVerifyEmail.RowCount = 5
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutVerifyEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        uiLayoutVerifyEmail.Size = New System.Drawing.Size(574, 373)
        uiLayoutVerifyEmail.TabIndex = 12
        '
        'uiLabelVerifyEmailWaiting
        '
        uiLabelVerifyEmailWaiting.AutoSize = True
        uiLabelVerifyEmailWaiting.Location = New System.Drawing.Point(0, 115)
        uiLabelVerifyEmailWaiting.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelVerifyEmailWaiting.Name = StringTable.a(260314)
        uiLabelVerifyEmailWaiting.Size = New System.Drawing.Size(174, 17)
        uiLabelVerifyEmailWaiting.TabIndex = 13
        uiLabelVerifyEmailWaiting.Text = StringTable.a(260289)
        '
        'uiLabelVerifyEmail
        '
        Me.uiLabelVerifyEmail.AllowHtmlString = True
        Me.uiLabelVerifyEmail.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiLabelVerifyEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelVerifyEmail.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!)
        Me.uiLabelVerifyEmail.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiLabelVerifyEmail.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelVerifyEmail.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelVerifyEmail.Margin = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.uiLabelVerifyEmail.Name = StringTable.a(260321)
        Me.uiLabelVerifyEmail.Size = New System.Drawing.Size(574, 85)
        Me.uiLabelVerifyEmail.TabIndex = 13
        Me.uiLabelVerifyEmail.TemplateText = StringTable.a(260884)
        '
        'uiActionResendVerificationEmail
        '
        Me.uiActionResendVerificationEmail.AutoSize = True
        Me.uiActionResendVerificationEmail.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionResendVerificationEmail.Location = New System.Drawing.Point(1, 179)
        Me.uiActionResendVerificationEmail.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.uiActionResendVerificationEmail.Name = StringTable.a(261086)
        Me.uiActionResendVerificationEmail.Size = New System.Drawing.Size(139, 15)
        Me.uiActionResendVerificationEmail.TabIndex = 0
        Me.uiActionResendVerificationEmail.TabStop = True
        Me.uiActionResendVerificationEmail.Text = StringTable.a(261118)
        '
        'uiLayoutLookupAccount
        '
        uiLayoutLookupAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiLayoutLookupAccount.ColumnCount = 2
        uiLayoutLookupAccount.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        uiLayoutLookupAccount.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        uiLayoutLookupAccount.Controls.Add(uiLabelLookupAccountInstructions, 0, 0)
        uiLayoutLookupAccount.Controls.Add(Me.uiInputLookupAccount, 0, 1)
        uiLayoutLookupAccount.Controls.Add(uiLabelLookupAccountHint, 1, 1)
        uiLayoutLookupAccount.Controls.Add(uiLabelLookupAccountTip, 0, 2)
        uiLayoutLookupAccount.Controls.Add(uiLabelLookupAccountNotes, 0, 3)
        uiLayoutLookupAccount.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutLookupAccount.Location = New System.Drawing.Point(0, 0)
        uiLayoutLookupAccount.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutLookupAccount.Name = StringTable.a(261092)
        uiLayoutLookupAccount.RowCount = 5
        uiLayoutLookupAccount.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutLookupAccount.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutLookupAccount.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutLookupAccount.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutLookupAccount.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutLookupAccount.Size = New System.Drawing.Size(574, 373)
        uiLayoutLookupAccount.TabIndex = 11
        '
        'uiLabelLookupAccountInstructions
        '
        uiLabelLookupAccountInstructions.AutoSize = True
        uiLayoutLookupAccount.SetColumnSpan(uiLabelLookupAccountInstructions, 2)
        uiLabelLookupAccountInstructions.Location = New System.Drawing.Point(0, 0)
        uiLabelLookupAccountInstructions.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelLookupAccountInstructions.Name = StringTable.a(260622)
        uiLabelLookupAccountInstructions.Size = New System.Drawing.Size(573, 34)
        uiLabelLookupAccountInstructions.TabIndex = 0
        uiLabelLookupAccountInstructions.Text = StringTable.a(260659)
        '
        'uiInputLookupAccount
        '
        Me.uiInputLookupAccount.AcceptsReturn = True
        Me.uiInputLookupAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputLookupAccount.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputLookupAccount.Location = New System.Drawing.Point(3, 49)
        Me.uiInputLookupAccount.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.uiInputLookupAccount.Multiline = True
        Me.uiInputLookupAccount.Name = StringTable.a(260792)
        Me.uiInputLookupAccount.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uiInputLookupAccount.Size = New System.Drawing.Size(376, 150)
        Me.uiInputLookupAccount.TabIndex = 1
        Me.uiInputLookupAccount.TextWatermark = StringTable.a(260781)
        '
        'uiLabelLookupAccountTip
        '
        uiLabelLookupAccountTip.AutoSize = True
        uiLayoutLookupAccount.SetColumnSpan(uiLabelLookupAccountTip, 2)
        uiLabelLookupAccountTip.ForeColor = System.Drawing.SystemColors.GrayText
        uiLabelLookupAccountTip.Location = New System.Drawing.Point(1, 202)
        uiLabelLookupAccountTip.Margin = New System.Windows.Forms.Padding(1, 0, 0, 20)
        uiLabelLookupAccountTip.Name = StringTable.a(260817)
        uiLabelLookupAccountTip.Size = New System.Drawing.Size(281, 17)
        uiLabelLookupAccountTip.TabIndex = 13
        uiLabelLookupAccountTip.Text = StringTable.a(260857)
        '
        'uiLabelLookupAccountNotes
        '
        uiLabelLookupAccountNotes.AllowHtmlString = True
        uiLabelLookupAccountNotes.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.[False]
        uiLabelLookupAccountNotes.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelLookupAccountNotes.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelLookupAccountNotes.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLayoutLookupAccount.SetColumnSpan(uiLabelLookupAccountNotes, 2)
        uiLabelLookupAccountNotes.Dock = System.Windows.Forms.DockStyle.Fill
        uiLabelLookupAccountNotes.Location = New System.Drawing.Point(3, 239)
        uiLabelLookupAccountNotes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        uiLabelLookupAccountNotes.Name = StringTable.a(261384)
        uiLabelLookupAccountNotes.Size = New System.Drawing.Size(568, 34)
        uiLabelLookupAccountNotes.TabIndex = 14
        uiLabelLookupAccountNotes.Text = StringTable.a(261425)
        '
        'uiLabelStorageName
        '
        uiLabelStorageName.AutoSize = True
        uiLabelStorageName.Location = New System.Drawing.Point(0, 0)
        uiLabelStorageName.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelStorageName.Name = StringTable.a(261541)
        uiLabelStorageName.Size = New System.Drawing.Size(43, 17)
        uiLabelStorageName.TabIndex = 0
        uiLabelStorageName.Text = StringTable.a(261576)
        '
        'uiLabelStorageType
        '
        uiLabelStorageType.AutoSize = True
        uiLabelStorageType.Location = New System.Drawing.Point(0, 64)
        uiLabelStorageType.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelStorageType.Name = StringTable.a(261570)
        uiLabelStorageType.Size = New System.Drawing.Size(35, 17)
        uiLabelStorageType.TabIndex = 2
        uiLabelStorageType.Text = StringTable.a(32124)
        '
        'uiLabelOrganizationName
        '
        uiLabelOrganizationName.AutoSize = True
        uiLabelOrganizationName.Location = New System.Drawing.Point(0, 100)
        uiLabelOrganizationName.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        uiLabelOrganizationName.Name = StringTable.a(261617)
        uiLabelOrganizationName.Size = New System.Drawing.Size(43, 17)
        uiLabelOrganizationName.TabIndex = 0
        uiLabelOrganizationName.Text = StringTable.a(14700)
        '
        'uiLayoutCreateOrganization
        '
        uiLayoutCreateOrganization.ColumnCount = 1
        uiLayoutCreateOrganization.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutCreateOrganization.Controls.Add(uiLabelCreateOrganizationDescription, 0, 0)
        uiLayoutCreateOrganization.Controls.Add(uiLabelOrganizationName, 0, 1)
        uiLayoutCreateOrganization.Controls.Add(Me.uiInputOrganizationName, 0, 2)
        uiLayoutCreateOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutCreateOrganization.Location = New System.Drawing.Point(0, 0)
        uiLayoutCreateOrganization.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutCreateOrganization.Name = StringTable.a(261145)
        uiLayoutCreateOrganization.RowCount = 4
        uiLayoutCreateOrganization.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutCreateOrganization.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutCreateOrganization.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutCreateOrganization.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutCreateOrganization.Size = New System.Drawing.Size(574, 373)
        uiLayoutCreateOrganization.TabIndex = 2
        '
        'uiLabelCreateOrganizationDescription
        '
        uiLabelCreateOrganizationDescription.AutoSize = True
        uiLabelCreateOrganizationDescription.Location = New System.Drawing.Point(0, 0)
        uiLabelCreateOrganizationDescription.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelCreateOrganizationDescription.Name = StringTable.a(261124)
        uiLabelCreateOrganizationDescription.Size = New System.Drawing.Size(515, 85)
        uiLabelCreateOrganizationDescription.TabIndex = 2
        uiLabelCreateOrganizationDescription.Text = resources.GetString(StringTable.a(261158))
        '
        'uiInputOrganizationName
        '
        Me.uiInputOrganizationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputOrganizationName.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputOrganizationName.Location = New System.Drawing.Point(3, 120)
        Me.uiInputOrganizationName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 15)
        Me.uiInputOrganizationName.Name = StringTable.a(261189)
        Me.uiInputOrganizationName.SelectAllOnFocus = True
        Me.uiInputOrganizationName.Size = New System.Drawing.Size(571, 29)
        Me.uiInputOrganizationName.TabIndex = 1
        Me.uiInputOrganizationName.TextWatermark = StringTable.a(261229)
        '
        'uiLabelInviteOthersHint
        '
        uiLabelInviteOthersHint.AllowHtmlString = True
        uiLabelInviteOthersHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelInviteOthersHint.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelInviteOthersHint.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        uiLabelInviteOthersHint.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        uiLabelInviteOthersHint.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelInviteOthersHint.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelInviteOthersHint.Location = New System.Drawing.Point(428, 55)
        uiLabelInviteOthersHint.Margin = New System.Windows.Forms.Padding(12, 6, 3, 3)
        uiLabelInviteOthersHint.Name = StringTable.a(261221)
        uiLabelInviteOthersHint.Size = New System.Drawing.Size(143, 68)
        uiLabelInviteOthersHint.TabIndex = 19
        uiLabelInviteOthersHint.Text = StringTable.a(261248)
        '
        'uiLabelInviteOthersDescription
        '
        uiLabelInviteOthersDescription.AutoSize = True
        uiLayoutInviteOthers.SetColumnSpan(uiLabelInviteOthersDescription, 2)
        uiLabelInviteOthersDescription.Location = New System.Drawing.Point(0, 0)
        uiLabelInviteOthersDescription.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelInviteOthersDescription.Name = StringTable.a(261363)
        uiLabelInviteOthersDescription.Size = New System.Drawing.Size(571, 34)
        uiLabelInviteOthersDescription.TabIndex = 20
        uiLabelInviteOthersDescription.Text = StringTable.a(261915)
        '
        'uiLayoutInviteOthers
        '
        uiLayoutInviteOthers.ColumnCount = 2
        uiLayoutInviteOthers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        uiLayoutInviteOthers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutInviteOthers.Controls.Add(uiLabelInviteOthersDescription, 0, 0)
        uiLayoutInviteOthers.Controls.Add(Me.uiInputInviteOthersEmails, 0, 1)
        uiLayoutInviteOthers.Controls.Add(uiLabelInviteOthersHint, 1, 1)
        uiLayoutInviteOthers.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutInviteOthers.Location = New System.Drawing.Point(0, 0)
        uiLayoutInviteOthers.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutInviteOthers.Name = StringTable.a(262062)
        uiLayoutInviteOthers.RowCount = 3
        uiLayoutInviteOthers.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutInviteOthers.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutInviteOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutInviteOthers.Size = New System.Drawing.Size(574, 373)
        uiLayoutInviteOthers.TabIndex = 23
        '
        'uiInputInviteOthersEmails
        '
        Me.uiInputInviteOthersEmails.AcceptsReturn = True
        Me.uiInputInviteOthersEmails.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputInviteOthersEmails.Location = New System.Drawing.Point(3, 49)
        Me.uiInputInviteOthersEmails.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.uiInputInviteOthersEmails.Multiline = True
        Me.uiInputInviteOthersEmails.Name = StringTable.a(262099)
        Me.uiInputInviteOthersEmails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uiInputInviteOthersEmails.Size = New System.Drawing.Size(410, 180)
        Me.uiInputInviteOthersEmails.TabIndex = 0
        '
        'uiPictureSyncImage
        '
        uiPictureSyncImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiPictureSyncImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        uiPictureSyncImage.Image = My.Resources.Resources.sync_basic_diagram
        uiPictureSyncImage.Location = New System.Drawing.Point(0, 0)
        uiPictureSyncImage.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        uiPictureSyncImage.Name = StringTable.a(262137)
        uiPictureSyncImage.Size = New System.Drawing.Size(574, 237)
        uiPictureSyncImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        uiPictureSyncImage.TabIndex = 4
        uiPictureSyncImage.TabStop = False
        '
        'uiLayoutIntro
        '
        Me.uiLayoutIntro.ColumnCount = 1
        Me.uiLayoutIntro.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutIntro.Controls.Add(uiPictureSyncImage, 0, 0)
        Me.uiLayoutIntro.Controls.Add(uiIntroSeparator, 0, 1)
        Me.uiLayoutIntro.Controls.Add(Me.uiActionReadMore, 0, 3)
        Me.uiLayoutIntro.Controls.Add(uiLabelIntroDescription, 0, 2)
        Me.uiLayoutIntro.Controls.Add(Me.uiDoNotShowIntroAgain, 0, 4)
        Me.uiLayoutIntro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutIntro.Location = New System.Drawing.Point(0, 0)
        Me.uiLayoutIntro.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutIntro.Name = StringTable.a(262122)
        Me.uiLayoutIntro.RowCount = 6
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutIntro.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutIntro.Size = New System.Drawing.Size(574, 373)
        Me.uiLayoutIntro.TabIndex = 0
        '
        'uiIntroSeparator
        '
        uiIntroSeparator.AutoSize = True
        uiIntroSeparator.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiIntroSeparator.BackColor = System.Drawing.SystemColors.ButtonShadow
        uiIntroSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        uiIntroSeparator.Location = New System.Drawing.Point(0, 247)
        uiIntroSeparator.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        uiIntroSeparator.MinimumSize = New System.Drawing.Size(1, 1)
        uiIntroSeparator.Name = StringTable.a(262116)
        uiIntroSeparator.Size = New System.Drawing.Size(574, 1)
        uiIntroSeparator.TabIndex = 5
        '
        'uiActionReadMore
        '
        Me.uiActionReadMore.AutoSize = True
        Me.uiActionReadMore.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionReadMore.Location = New System.Drawing.Point(0, 319)
        Me.uiActionReadMore.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiActionReadMore.Name = StringTable.a(261653)
        Me.uiActionReadMore.Size = New System.Drawing.Size(67, 15)
        Me.uiActionReadMore.TabIndex = 1
        Me.uiActionReadMore.TabStop = True
        Me.uiActionReadMore.Text = StringTable.a(261690)
        '
        'uiLabelIntroDescription
        '
        uiLabelIntroDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelIntroDescription.AutoSize = True
        uiLabelIntroDescription.AutoSizeDirection = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Vertical
        uiLabelIntroDescription.Location = New System.Drawing.Point(0, 258)
        uiLabelIntroDescription.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        uiLabelIntroDescription.Name = StringTable.a(261681)
        uiLabelIntroDescription.Size = New System.Drawing.Size(574, 51)
        uiLabelIntroDescription.TabIndex = 0
        uiLabelIntroDescription.Text = StringTable.a(261666)
        '
        'uiDoNotShowIntroAgain
        '
        Me.uiDoNotShowIntroAgain.AutoSize = True
        Me.uiDoNotShowIntroAgain.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDoNotShowIntroAgain.Location = New System.Drawing.Point(3, 349)
        Me.uiDoNotShowIntroAgain.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.uiDoNotShowIntroAgain.Name = StringTable.a(229659)
        Me.uiDoNotShowIntroAgain.Size = New System.Drawing.Size(125, 19)
        Me.uiDoNotShowIntroAgain.TabIndex = 6
        Me.uiDoNotShowIntroAgain.Text = StringTable.a(229645)
        Me.uiDoNotShowIntroAgain.UseVisualStyleBackColor = True
        '
        'uiLayoutJoinMulti
        '
        uiLayoutJoinMulti.ColumnCount = 1
        uiLayoutJoinMulti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutJoinMulti.Controls.Add(Me.uiLabelJoinMultiOrNewStorage, 0, 0)
        uiLayoutJoinMulti.Controls.Add(Me.uiInputJoinMulti, 0, 1)
        uiLayoutJoinMulti.Controls.Add(Me.uiPanelJoinMultiStorages, 0, 2)
        uiLayoutJoinMulti.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutJoinMulti.Location = New System.Drawing.Point(0, 0)
        uiLayoutJoinMulti.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutJoinMulti.Name = StringTable.a(229683)
        uiLayoutJoinMulti.RowCount = 3
        uiLayoutJoinMulti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinMulti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinMulti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutJoinMulti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        uiLayoutJoinMulti.Size = New System.Drawing.Size(574, 373)
        uiLayoutJoinMulti.TabIndex = 7
        '
        'uiLabelJoinMultiOrNewStorage
        '
        Me.uiLabelJoinMultiOrNewStorage.AllowHtmlString = True
        Me.uiLabelJoinMultiOrNewStorage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelJoinMultiOrNewStorage.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelJoinMultiOrNewStorage.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelJoinMultiOrNewStorage.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelJoinMultiOrNewStorage.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelJoinMultiOrNewStorage.Name = StringTable.a(229725)
        Me.uiLabelJoinMultiOrNewStorage.Size = New System.Drawing.Size(574, 34)
        Me.uiLabelJoinMultiOrNewStorage.TabIndex = 6
        Me.uiLabelJoinMultiOrNewStorage.TemplateText = StringTable.a(229758)
        '
        'uiInputJoinMulti
        '
        Me.uiInputJoinMulti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputJoinMulti.Location = New System.Drawing.Point(0, 49)
        Me.uiInputJoinMulti.Margin = New System.Windows.Forms.Padding(0)
        Me.uiInputJoinMulti.Name = StringTable.a(229862)
        Me.uiInputJoinMulti.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputJoinMulti.Properties.Appearance.Options.UseFont = True
        Me.uiInputJoinMulti.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputJoinMulti.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(229399)), New DevExpress.XtraEditors.Controls.RadioGroupItem(True, StringTable.a(229427))})
        Me.uiInputJoinMulti.Size = New System.Drawing.Size(574, 74)
        Me.uiInputJoinMulti.TabIndex = 0
        '
        'uiPanelJoinMultiStorages
        '
        Me.uiPanelJoinMultiStorages.Controls.Add(Me.uiJoinMultiStorages)
        Me.uiPanelJoinMultiStorages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiPanelJoinMultiStorages.Location = New System.Drawing.Point(22, 123)
        Me.uiPanelJoinMultiStorages.Margin = New System.Windows.Forms.Padding(22, 0, 0, 0)
        Me.uiPanelJoinMultiStorages.Name = StringTable.a(229451)
        Me.uiPanelJoinMultiStorages.Size = New System.Drawing.Size(552, 250)
        Me.uiPanelJoinMultiStorages.TabIndex = 7
        '
        'uiJoinMultiStorages
        '
        Me.uiJoinMultiStorages.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiJoinMultiStorages.Appearance.Options.UseFont = True
        Me.uiJoinMultiStorages.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiJoinMultiStorages.ImageList = Me.uiImageList
        Me.uiJoinMultiStorages.ItemHeight = 28
        Me.uiJoinMultiStorages.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem(StringTable.a(229488), 2), New DevExpress.XtraEditors.Controls.ImageListBoxItem(StringTable.a(229487), 2), New DevExpress.XtraEditors.Controls.ImageListBoxItem(StringTable.a(229530), 1)})
        Me.uiJoinMultiStorages.Location = New System.Drawing.Point(0, 0)
        Me.uiJoinMultiStorages.Margin = New System.Windows.Forms.Padding(0)
        Me.uiJoinMultiStorages.MinimumSize = New System.Drawing.Size(0, 100)
        Me.uiJoinMultiStorages.Name = StringTable.a(229521)
        Me.uiJoinMultiStorages.Size = New System.Drawing.Size(552, 100)
        Me.uiJoinMultiStorages.TabIndex = 1
        '
        'uiImageList
        '
        Me.uiImageList.ImageStream = CType(resources.GetObject(StringTable.a(229509)), System.Windows.Forms.ImageListStreamer)
        Me.uiImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.uiImageList.Images.SetKeyName(0, StringTable.a(229549))
        Me.uiImageList.Images.SetKeyName(1, StringTable.a(229593))
        Me.uiImageList.Images.SetKeyName(2, StringTable.a(229569))
        '
        'uiLayoutJoinSingle
        '
        uiLayoutJoinSingle.ColumnCount = 1
        uiLayoutJoinSingle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutJoinSingle.Controls.Add(Me.uiLabelJoinSingleOrNewDatabasePrompt, 0, 0)
        uiLayoutJoinSingle.Controls.Add(Me.uiLabelJoinSingleOrNewStroageHint, 0, 2)
        uiLayoutJoinSingle.Controls.Add(Me.uiInputJoinSingle, 0, 1)
        uiLayoutJoinSingle.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutJoinSingle.Location = New System.Drawing.Point(0, 0)
        uiLayoutJoinSingle.Name = StringTable.a(229620)
        uiLayoutJoinSingle.RowCount = 5
        uiLayoutJoinSingle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinSingle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinSingle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinSingle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutJoinSingle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutJoinSingle.Size = New System.Drawing.Size(574, 373)
        uiLayoutJoinSingle.TabIndex = 10
        '
        'uiLabelJoinSingleOrNewDatabasePrompt
        '
        Me.uiLabelJoinSingleOrNewDatabasePrompt.AllowHtmlString = True
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelJoinSingleOrNewDatabasePrompt.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Name = StringTable.a(230167)
        Me.uiLabelJoinSingleOrNewDatabasePrompt.Size = New System.Drawing.Size(574, 34)
        Me.uiLabelJoinSingleOrNewDatabasePrompt.TabIndex = 7
        Me.uiLabelJoinSingleOrNewDatabasePrompt.TemplateText = StringTable.a(230184)
        '
        'uiLabelJoinSingleOrNewStroageHint
        '
        Me.uiLabelJoinSingleOrNewStroageHint.AllowHtmlString = True
        Me.uiLabelJoinSingleOrNewStroageHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelJoinSingleOrNewStroageHint.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelJoinSingleOrNewStroageHint.Appearance.ForeColor = System.Drawing.SystemColors.GrayText
        Me.uiLabelJoinSingleOrNewStroageHint.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelJoinSingleOrNewStroageHint.Location = New System.Drawing.Point(0, 138)
        Me.uiLabelJoinSingleOrNewStroageHint.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelJoinSingleOrNewStroageHint.Name = StringTable.a(230376)
        Me.uiLabelJoinSingleOrNewStroageHint.Size = New System.Drawing.Size(574, 68)
        Me.uiLabelJoinSingleOrNewStroageHint.TabIndex = 9
        Me.uiLabelJoinSingleOrNewStroageHint.Text = resources.GetString(StringTable.a(229902))
        '
        'uiInputJoinSingle
        '
        Me.uiInputJoinSingle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputJoinSingle.Location = New System.Drawing.Point(0, 49)
        Me.uiInputJoinSingle.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiInputJoinSingle.Name = StringTable.a(229921)
        Me.uiInputJoinSingle.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputJoinSingle.Properties.Appearance.Options.UseFont = True
        Me.uiInputJoinSingle.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputJoinSingle.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(229975)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(229399))})
        Me.uiInputJoinSingle.Size = New System.Drawing.Size(574, 74)
        Me.uiInputJoinSingle.TabIndex = 0
        '
        'uiLayoutSignIn
        '
        uiLayoutSignIn.ColumnCount = 1
        uiLayoutSignIn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutSignIn.Controls.Add(Me.uiInputSignInEmail, 0, 2)
        uiLayoutSignIn.Controls.Add(Me.uiInputSignInPassword, 0, 5)
        uiLayoutSignIn.Controls.Add(uiLabelSignInEmail, 0, 1)
        uiLayoutSignIn.Controls.Add(uiLabelSignInPassword, 0, 4)
        uiLayoutSignIn.Controls.Add(Me.uiActionSignIn, 0, 7)
        uiLayoutSignIn.Controls.Add(uiPanelSignUpLink, 0, 8)
        uiLayoutSignIn.Controls.Add(Me.uiActionForgotPassword, 0, 6)
        uiLayoutSignIn.Controls.Add(Me.uiActionForgotEmail, 0, 3)
        uiLayoutSignIn.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutSignIn.Location = New System.Drawing.Point(0, 0)
        uiLayoutSignIn.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutSignIn.Name = StringTable.a(229993)
        uiLayoutSignIn.RowCount = 10
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutSignIn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutSignIn.Size = New System.Drawing.Size(574, 373)
        uiLayoutSignIn.TabIndex = 0
        '
        'uiInputSignInEmail
        '
        Me.uiInputSignInEmail.AllowDrop = True
        Me.uiInputSignInEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignInEmail.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignInEmail.Location = New System.Drawing.Point(3, 81)
        Me.uiInputSignInEmail.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.uiInputSignInEmail.Name = StringTable.a(230040)
        Me.uiInputSignInEmail.SelectAllOnFocus = True
        Me.uiInputSignInEmail.Size = New System.Drawing.Size(571, 29)
        Me.uiInputSignInEmail.TabIndex = 1
        '
        'uiInputSignInPassword
        '
        Me.uiInputSignInPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputSignInPassword.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputSignInPassword.Location = New System.Drawing.Point(3, 163)
        Me.uiInputSignInPassword.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.uiInputSignInPassword.Name = StringTable.a(230031)
        Me.uiInputSignInPassword.SelectAllOnFocus = True
        Me.uiInputSignInPassword.Size = New System.Drawing.Size(571, 29)
        Me.uiInputSignInPassword.TabIndex = 3
        Me.uiInputSignInPassword.UseSystemPasswordChar = True
        '
        'uiActionSignIn
        '
        Me.uiActionSignIn.AutoSize = True
        Me.uiActionSignIn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiActionSignIn.Location = New System.Drawing.Point(2, 235)
        Me.uiActionSignIn.Margin = New System.Windows.Forms.Padding(2, 10, 0, 30)
        Me.uiActionSignIn.MinimumSize = New System.Drawing.Size(80, 0)
        Me.uiActionSignIn.Name = StringTable.a(120143)
        Me.uiActionSignIn.Padding = New System.Windows.Forms.Padding(10, 1, 10, 1)
        Me.uiActionSignIn.Size = New System.Drawing.Size(80, 29)
        Me.uiActionSignIn.TabIndex = 4
        Me.uiActionSignIn.Text = StringTable.a(120190)
        Me.uiActionSignIn.UseVisualStyleBackColor = True
        '
        'uiActionForgotPassword
        '
        Me.uiActionForgotPassword.AutoSize = True
        Me.uiActionForgotPassword.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionForgotPassword.Location = New System.Drawing.Point(1, 195)
        Me.uiActionForgotPassword.Margin = New System.Windows.Forms.Padding(1, 0, 0, 15)
        Me.uiActionForgotPassword.Name = StringTable.a(230065)
        Me.uiActionForgotPassword.Size = New System.Drawing.Size(127, 15)
        Me.uiActionForgotPassword.TabIndex = 6
        Me.uiActionForgotPassword.TabStop = True
        Me.uiActionForgotPassword.Text = StringTable.a(230104)
        '
        'uiActionForgotEmail
        '
        Me.uiActionForgotEmail.AutoSize = True
        Me.uiActionForgotEmail.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiActionForgotEmail.Location = New System.Drawing.Point(1, 113)
        Me.uiActionForgotEmail.Margin = New System.Windows.Forms.Padding(1, 0, 0, 15)
        Me.uiActionForgotEmail.Name = StringTable.a(230082)
        Me.uiActionForgotEmail.Size = New System.Drawing.Size(175, 15)
        Me.uiActionForgotEmail.TabIndex = 5
        Me.uiActionForgotEmail.TabStop = True
        Me.uiActionForgotEmail.Text = StringTable.a(230134)
        '
        'uiLayoutRemovedStorage
        '
        uiLayoutRemovedStorage.ColumnCount = 1
        uiLayoutRemovedStorage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRemovedStorage.Controls.Add(uiLabelRemovedStorage, 0, 0)
        uiLayoutRemovedStorage.Controls.Add(Me.uiInputRemovedStorage, 0, 1)
        uiLayoutRemovedStorage.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutRemovedStorage.Location = New System.Drawing.Point(0, 0)
        uiLayoutRemovedStorage.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutRemovedStorage.Name = StringTable.a(230673)
        uiLayoutRemovedStorage.RowCount = 3
        uiLayoutRemovedStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRemovedStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRemovedStorage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRemovedStorage.Size = New System.Drawing.Size(574, 373)
        uiLayoutRemovedStorage.TabIndex = 14
        '
        'uiLabelRemovedStorage
        '
        uiLabelRemovedStorage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelRemovedStorage.AutoSize = True
        uiLabelRemovedStorage.Location = New System.Drawing.Point(0, 0)
        uiLabelRemovedStorage.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelRemovedStorage.Name = StringTable.a(230712)
        uiLabelRemovedStorage.Size = New System.Drawing.Size(574, 51)
        uiLabelRemovedStorage.TabIndex = 0
        uiLabelRemovedStorage.Text = StringTable.a(230690)
        '
        'uiInputRemovedStorage
        '
        Me.uiInputRemovedStorage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputRemovedStorage.Location = New System.Drawing.Point(0, 66)
        Me.uiInputRemovedStorage.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiInputRemovedStorage.Name = StringTable.a(230867)
        Me.uiInputRemovedStorage.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputRemovedStorage.Properties.Appearance.Options.UseFont = True
        Me.uiInputRemovedStorage.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputRemovedStorage.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(229399)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(230853))})
        Me.uiInputRemovedStorage.SelectedOriginalIndex = 0
        Me.uiInputRemovedStorage.Size = New System.Drawing.Size(574, 74)
        Me.uiInputRemovedStorage.TabIndex = 0
        '
        'uiLayoutCompletion
        '
        uiLayoutCompletion.ColumnCount = 1
        uiLayoutCompletion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutCompletion.Controls.Add(Me.uiLabelCompletionAddUser, 0, 1)
        uiLayoutCompletion.Controls.Add(uiLabelCompletionNotes, 0, 0)
        uiLayoutCompletion.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutCompletion.Location = New System.Drawing.Point(0, 0)
        uiLayoutCompletion.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutCompletion.Name = StringTable.a(230430)
        uiLayoutCompletion.RowCount = 3
        uiLayoutCompletion.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutCompletion.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutCompletion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutCompletion.Size = New System.Drawing.Size(574, 373)
        uiLayoutCompletion.TabIndex = 14
        '
        'uiLabelCompletionAddUser
        '
        Me.uiLabelCompletionAddUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelCompletionAddUser.AutoSize = True
        Me.uiLabelCompletionAddUser.AutoSizeDirection = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Vertical
        Me.uiLabelCompletionAddUser.Location = New System.Drawing.Point(0, 115)
        Me.uiLabelCompletionAddUser.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelCompletionAddUser.Name = StringTable.a(230413)
        Me.uiLabelCompletionAddUser.Size = New System.Drawing.Size(574, 51)
        Me.uiLabelCompletionAddUser.TabIndex = 16
        Me.uiLabelCompletionAddUser.Text = StringTable.a(230442)
        '
        'uiLabelCompletionNotes
        '
        uiLabelCompletionNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelCompletionNotes.AutoSize = True
        uiLabelCompletionNotes.AutoSizeDirection = Tellenia.Stdlw.BetterLabelAutoSizeDirection.Vertical
        uiLabelCompletionNotes.Location = New System.Drawing.Point(0, 0)
        uiLabelCompletionNotes.Margin = New System.Windows.Forms.Padding(0, 0, 0, 30)
        uiLabelCompletionNotes.Name = StringTable.a(230570)
        uiLabelCompletionNotes.Size = New System.Drawing.Size(574, 85)
        uiLabelCompletionNotes.TabIndex = 15
        uiLabelCompletionNotes.Text = resources.GetString(StringTable.a(230616))
        '
        'uiLayoutAccessRequestSent
        '
        uiLayoutAccessRequestSent.ColumnCount = 1
        uiLayoutAccessRequestSent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRequestSent.Controls.Add(uiLabelAccessRequestSent, 0, 0)
        uiLayoutAccessRequestSent.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutAccessRequestSent.Location = New System.Drawing.Point(0, 0)
        uiLayoutAccessRequestSent.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutAccessRequestSent.Name = StringTable.a(230595)
        uiLayoutAccessRequestSent.RowCount = 2
        uiLayoutAccessRequestSent.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAccessRequestSent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRequestSent.Size = New System.Drawing.Size(574, 373)
        uiLayoutAccessRequestSent.TabIndex = 19
        '
        'uiLayoutAccessRevoked
        '
        uiLayoutAccessRevoked.ColumnCount = 1
        uiLayoutAccessRevoked.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRevoked.Controls.Add(Me.uiInputAccessRevoked, 0, 1)
        uiLayoutAccessRevoked.Controls.Add(Me.uiLabelAccessRevoked, 0, 0)
        uiLayoutAccessRevoked.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutAccessRevoked.Location = New System.Drawing.Point(0, 0)
        uiLayoutAccessRevoked.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutAccessRevoked.Name = StringTable.a(230633)
        uiLayoutAccessRevoked.RowCount = 3
        uiLayoutAccessRevoked.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAccessRevoked.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAccessRevoked.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRevoked.Size = New System.Drawing.Size(574, 373)
        uiLayoutAccessRevoked.TabIndex = 13
        '
        'uiInputAccessRevoked
        '
        Me.uiInputAccessRevoked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputAccessRevoked.Location = New System.Drawing.Point(0, 83)
        Me.uiInputAccessRevoked.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiInputAccessRevoked.Name = StringTable.a(231187)
        Me.uiInputAccessRevoked.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputAccessRevoked.Properties.Appearance.Options.UseFont = True
        Me.uiInputAccessRevoked.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputAccessRevoked.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231172)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231261)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231279))})
        Me.uiInputAccessRevoked.SelectedOriginalIndex = 0
        Me.uiInputAccessRevoked.Size = New System.Drawing.Size(574, 111)
        Me.uiInputAccessRevoked.TabIndex = 0
        '
        'uiLabelAccessRevoked
        '
        Me.uiLabelAccessRevoked.AllowHtmlString = True
        Me.uiLabelAccessRevoked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelAccessRevoked.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelAccessRevoked.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.uiLabelAccessRevoked.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiLabelAccessRevoked.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelAccessRevoked.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelAccessRevoked.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelAccessRevoked.Name = StringTable.a(231298)
        Me.uiLabelAccessRevoked.Size = New System.Drawing.Size(574, 68)
        Me.uiLabelAccessRevoked.TabIndex = 12
        Me.uiLabelAccessRevoked.TemplateText = resources.GetString(StringTable.a(231351))
        '
        'uiLayoutAccessRequestDenied
        '
        uiLayoutAccessRequestDenied.ColumnCount = 1
        uiLayoutAccessRequestDenied.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRequestDenied.Controls.Add(Me.uiLabelAccessRequestDenied, 0, 0)
        uiLayoutAccessRequestDenied.Controls.Add(Me.uiAccessRequestDeniedRadio, 0, 1)
        uiLayoutAccessRequestDenied.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutAccessRequestDenied.Location = New System.Drawing.Point(0, 0)
        uiLayoutAccessRequestDenied.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutAccessRequestDenied.Name = StringTable.a(231381)
        uiLayoutAccessRequestDenied.RowCount = 3
        uiLayoutAccessRequestDenied.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAccessRequestDenied.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAccessRequestDenied.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutAccessRequestDenied.Size = New System.Drawing.Size(574, 373)
        uiLayoutAccessRequestDenied.TabIndex = 12
        '
        'uiLabelAccessRequestDenied
        '
        Me.uiLabelAccessRequestDenied.AllowHtmlString = True
        Me.uiLabelAccessRequestDenied.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelAccessRequestDenied.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelAccessRequestDenied.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.uiLabelAccessRequestDenied.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiLabelAccessRequestDenied.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelAccessRequestDenied.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelAccessRequestDenied.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelAccessRequestDenied.Name = StringTable.a(231409)
        Me.uiLabelAccessRequestDenied.Size = New System.Drawing.Size(574, 170)
        Me.uiLabelAccessRequestDenied.TabIndex = 11
        Me.uiLabelAccessRequestDenied.TemplateText = resources.GetString(StringTable.a(230940))
        '
        'uiAccessRequestDeniedRadio
        '
        Me.uiAccessRequestDeniedRadio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiAccessRequestDeniedRadio.Location = New System.Drawing.Point(0, 185)
        Me.uiAccessRequestDeniedRadio.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiAccessRequestDeniedRadio.Name = StringTable.a(230964)
        Me.uiAccessRequestDeniedRadio.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAccessRequestDeniedRadio.Properties.Appearance.Options.UseFont = True
        Me.uiAccessRequestDeniedRadio.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiAccessRequestDeniedRadio.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231172)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(230995)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231010))})
        Me.uiAccessRequestDeniedRadio.SelectedOriginalIndex = 0
        Me.uiAccessRequestDeniedRadio.Size = New System.Drawing.Size(574, 111)
        Me.uiAccessRequestDeniedRadio.TabIndex = 0
        '
        'uiLayoutPendingAccessRequest
        '
        uiLayoutPendingAccessRequest.ColumnCount = 1
        uiLayoutPendingAccessRequest.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutPendingAccessRequest.Controls.Add(Me.uiLabelPendingAccessRequest, 0, 0)
        uiLayoutPendingAccessRequest.Controls.Add(uiLabelPendingAccessRequestHint, 0, 2)
        uiLayoutPendingAccessRequest.Controls.Add(Me.uiInputPendingAccessRequest, 0, 1)
        uiLayoutPendingAccessRequest.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutPendingAccessRequest.Location = New System.Drawing.Point(0, 0)
        uiLayoutPendingAccessRequest.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutPendingAccessRequest.Name = StringTable.a(231049)
        uiLayoutPendingAccessRequest.RowCount = 4
        uiLayoutPendingAccessRequest.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutPendingAccessRequest.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutPendingAccessRequest.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutPendingAccessRequest.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutPendingAccessRequest.Size = New System.Drawing.Size(574, 373)
        uiLayoutPendingAccessRequest.TabIndex = 12
        '
        'uiLabelPendingAccessRequest
        '
        Me.uiLabelPendingAccessRequest.AllowHtmlString = True
        Me.uiLabelPendingAccessRequest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelPendingAccessRequest.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelPendingAccessRequest.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.uiLabelPendingAccessRequest.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiLabelPendingAccessRequest.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelPendingAccessRequest.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelPendingAccessRequest.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelPendingAccessRequest.Name = StringTable.a(231082)
        Me.uiLabelPendingAccessRequest.Size = New System.Drawing.Size(574, 119)
        Me.uiLabelPendingAccessRequest.TabIndex = 10
        Me.uiLabelPendingAccessRequest.TemplateText = resources.GetString(StringTable.a(231126))
        '
        'uiInputPendingAccessRequest
        '
        Me.uiInputPendingAccessRequest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputPendingAccessRequest.Location = New System.Drawing.Point(0, 134)
        Me.uiInputPendingAccessRequest.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiInputPendingAccessRequest.Name = StringTable.a(231151)
        Me.uiInputPendingAccessRequest.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputPendingAccessRequest.Properties.Appearance.Options.UseFont = True
        Me.uiInputPendingAccessRequest.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputPendingAccessRequest.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231691)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231172)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(230995)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231010))})
        Me.uiInputPendingAccessRequest.SelectedOriginalIndex = 0
        Me.uiInputPendingAccessRequest.Size = New System.Drawing.Size(574, 148)
        Me.uiInputPendingAccessRequest.TabIndex = 0
        '
        'uiLabelRequestAccessHint
        '
        uiLabelRequestAccessHint.AllowHtmlString = True
        uiLabelRequestAccessHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelRequestAccessHint.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelRequestAccessHint.Appearance.ForeColor = System.Drawing.SystemColors.GrayText
        uiLabelRequestAccessHint.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        uiLabelRequestAccessHint.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelRequestAccessHint.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelRequestAccessHint.Location = New System.Drawing.Point(0, 209)
        uiLabelRequestAccessHint.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelRequestAccessHint.Name = StringTable.a(231775)
        uiLabelRequestAccessHint.Size = New System.Drawing.Size(574, 34)
        uiLabelRequestAccessHint.TabIndex = 12
        uiLabelRequestAccessHint.Text = StringTable.a(231748)
        '
        'uiLayoutRequestAccess
        '
        uiLayoutRequestAccess.ColumnCount = 1
        uiLayoutRequestAccess.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRequestAccess.Controls.Add(Me.uiLabelRequestAccess, 0, 0)
        uiLayoutRequestAccess.Controls.Add(uiLabelRequestAccessHint, 0, 2)
        uiLayoutRequestAccess.Controls.Add(Me.uiInputRequestAccess, 0, 1)
        uiLayoutRequestAccess.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutRequestAccess.Location = New System.Drawing.Point(0, 0)
        uiLayoutRequestAccess.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutRequestAccess.Name = StringTable.a(231434)
        uiLayoutRequestAccess.RowCount = 4
        uiLayoutRequestAccess.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRequestAccess.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRequestAccess.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutRequestAccess.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiLayoutRequestAccess.Size = New System.Drawing.Size(574, 373)
        uiLayoutRequestAccess.TabIndex = 13
        '
        'uiLabelRequestAccess
        '
        Me.uiLabelRequestAccess.AllowHtmlString = True
        Me.uiLabelRequestAccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiLabelRequestAccess.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelRequestAccess.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.uiLabelRequestAccess.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiLabelRequestAccess.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.uiLabelRequestAccess.Location = New System.Drawing.Point(0, 0)
        Me.uiLabelRequestAccess.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiLabelRequestAccess.Name = StringTable.a(231484)
        Me.uiLabelRequestAccess.Size = New System.Drawing.Size(574, 68)
        Me.uiLabelRequestAccess.TabIndex = 11
        Me.uiLabelRequestAccess.TemplateText = StringTable.a(231457)
        '
        'uiInputRequestAccess
        '
        Me.uiInputRequestAccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputRequestAccess.Location = New System.Drawing.Point(0, 83)
        Me.uiInputRequestAccess.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.uiInputRequestAccess.Name = StringTable.a(232223)
        Me.uiInputRequestAccess.Properties.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputRequestAccess.Properties.Appearance.Options.UseFont = True
        Me.uiInputRequestAccess.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiInputRequestAccess.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(232192)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(231172)), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, StringTable.a(230995))})
        Me.uiInputRequestAccess.SelectedOriginalIndex = 0
        Me.uiInputRequestAccess.Size = New System.Drawing.Size(574, 111)
        Me.uiInputRequestAccess.TabIndex = 0
        '
        'uiLabelAskForAccess
        '
        uiLabelAskForAccess.AllowHtmlString = True
        uiLabelAskForAccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        uiLabelAskForAccess.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uiLabelAskForAccess.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        uiLabelAskForAccess.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        uiLabelAskForAccess.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        uiLabelAskForAccess.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        uiLabelAskForAccess.Location = New System.Drawing.Point(0, 0)
        uiLabelAskForAccess.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        uiLabelAskForAccess.Name = StringTable.a(232273)
        uiLabelAskForAccess.Size = New System.Drawing.Size(574, 51)
        uiLabelAskForAccess.TabIndex = 20
        uiLabelAskForAccess.Text = StringTable.a(232313)
        '
        'uiLayoutAskForAccess
        '
        uiLayoutAskForAccess.ColumnCount = 1
        uiLayoutAskForAccess.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutAskForAccess.Controls.Add(Me.uiBackToDatabaseList, 0, 1)
        uiLayoutAskForAccess.Controls.Add(uiLabelAskForAccess, 0, 0)
        uiLayoutAskForAccess.Dock = System.Windows.Forms.DockStyle.Fill
        uiLayoutAskForAccess.Location = New System.Drawing.Point(0, 0)
        uiLayoutAskForAccess.Margin = New System.Windows.Forms.Padding(0)
        uiLayoutAskForAccess.Name = StringTable.a(232424)
        uiLayoutAskForAccess.RowCount = 2
        uiLayoutAskForAccess.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiLayoutAskForAccess.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        uiLayoutAskForAccess.Size = New System.Drawing.Size(574, 373)
        uiLayoutAskForAccess.TabIndex = 21
        '
        'uiBackToDatabaseList
        '
        Me.uiBackToDatabaseList.AutoSize = True
        Me.uiBackToDatabaseList.Location = New System.Drawing.Point(0, 66)
        Me.uiBackToDatabaseList.Margin = New System.Windows.Forms.Padding(0)
        Me.uiBackToDatabaseList.Name = StringTable.a(231965)
        Me.uiBackToDatabaseList.Size = New System.Drawing.Size(253, 17)
        Me.uiBackToDatabaseList.TabIndex = 1
        Me.uiBackToDatabaseList.TabStop = True
        Me.uiBackToDatabaseList.Text = StringTable.a(231942)
        '
        'uiLayoutCreateStorage
        '
        Me.uiLayoutCreateStorage.AutoSize = True
        Me.uiLayoutCreateStorage.ColumnCount = 1
        Me.uiLayoutCreateStorage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutCreateStorage.Controls.Add(uiLabelStorageName, 0, 0)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiInputStorageName, 0, 1)
        Me.uiLayoutCreateStorage.Controls.Add(uiLabelStorageType, 0, 2)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiInputOrganizationStorage, 0, 3)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiLabelOrganizationStorageHint, 0, 4)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiInputPersonalStorage, 0, 6)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiLabelPersonalStorageHint, 0, 7)
        Me.uiLayoutCreateStorage.Controls.Add(Me.uiPanelStorageOwner, 0, 5)
        Me.uiLayoutCreateStorage.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiLayoutCreateStorage.Location = New System.Drawing.Point(0, 0)
        Me.uiLayoutCreateStorage.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutCreateStorage.Name = StringTable.a(232019)
        Me.uiLayoutCreateStorage.RowCount = 8
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayoutCreateStorage.Size = New System.Drawing.Size(574, 304)
        Me.uiLayoutCreateStorage.TabIndex = 0
        Me.uiLayoutCreateStorage.TabStop = True
        '
        'uiInputStorageName
        '
        Me.uiInputStorageName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiInputStorageName.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputStorageName.Location = New System.Drawing.Point(3, 20)
        Me.uiInputStorageName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 15)
        Me.uiInputStorageName.Name = StringTable.a(232005)
        Me.uiInputStorageName.SelectAllOnFocus = True
        Me.uiInputStorageName.Size = New System.Drawing.Size(571, 29)
        Me.uiInputStorageName.TabIndex = 1
        Me.uiInputStorageName.Text = StringTable.a(232040)
        Me.uiInputStorageName.TextWatermark = StringTable.a(260781)
        '
        'uiInputOrganizationStorage
        '
        Me.uiInputOrganizationStorage.AutoSize = True
        Me.uiInputOrganizationStorage.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputOrganizationStorage.Location = New System.Drawing.Point(3, 84)
        Me.uiInputOrganizationStorage.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.uiInputOrganizationStorage.Name = StringTable.a(256950)
        Me.uiInputOrganizationStorage.Size = New System.Drawing.Size(64, 25)
        Me.uiInputOrganizationStorage.TabIndex = 3
        Me.uiInputOrganizationStorage.TabStop = True
        Me.uiInputOrganizationStorage.Text = StringTable.a(256989)
        Me.uiInputOrganizationStorage.UseVisualStyleBackColor = True
        '
        'uiLabelOrganizationStorageHint
        '
        Me.uiLabelOrganizationStorageHint.AutoSize = True
        Me.uiLabelOrganizationStorageHint.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelOrganizationStorageHint.Location = New System.Drawing.Point(20, 112)
        Me.uiLabelOrganizationStorageHint.Margin = New System.Windows.Forms.Padding(20, 0, 0, 5)
        Me.uiLabelOrganizationStorageHint.Name = StringTable.a(257012)
        Me.uiLabelOrganizationStorageHint.Size = New System.Drawing.Size(533, 30)
        Me.uiLabelOrganizationStorageHint.TabIndex = 4
        Me.uiLabelOrganizationStorageHint.Text = StringTable.a(256535)
        '
        'uiInputPersonalStorage
        '
        Me.uiInputPersonalStorage.AutoSize = True
        Me.uiInputPersonalStorage.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputPersonalStorage.Location = New System.Drawing.Point(3, 246)
        Me.uiInputPersonalStorage.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.uiInputPersonalStorage.Name = StringTable.a(256983)
        Me.uiInputPersonalStorage.Size = New System.Drawing.Size(87, 25)
        Me.uiInputPersonalStorage.TabIndex = 6
        Me.uiInputPersonalStorage.TabStop = True
        Me.uiInputPersonalStorage.Text = StringTable.a(257022)
        Me.uiInputPersonalStorage.UseVisualStyleBackColor = True
        '
        'uiLabelPersonalStorageHint
        '
        Me.uiLabelPersonalStorageHint.AutoSize = True
        Me.uiLabelPersonalStorageHint.Font = New System.Drawing.Font(StringTable.a(80828), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelPersonalStorageHint.Location = New System.Drawing.Point(20, 274)
        Me.uiLabelPersonalStorageHint.Margin = New System.Windows.Forms.Padding(20, 0, 0, 15)
        Me.uiLabelPersonalStorageHint.Name = StringTable.a(256689)
        Me.uiLabelPersonalStorageHint.Size = New System.Drawing.Size(510, 15)
        Me.uiLabelPersonalStorageHint.TabIndex = 7
        Me.uiLabelPersonalStorageHint.Text = StringTable.a(256732)
        '
        'uiPanelStorageOwner
        '
        Me.uiPanelStorageOwner.AutoSize = True
        Me.uiPanelStorageOwner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiPanelStorageOwner.Controls.Add(Me.uiStorageOwner)
        Me.uiPanelStorageOwner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiPanelStorageOwner.Location = New System.Drawing.Point(20, 147)
        Me.uiPanelStorageOwner.Margin = New System.Windows.Forms.Padding(20, 0, 0, 15)
        Me.uiPanelStorageOwner.Name = StringTable.a(256890)
        Me.uiPanelStorageOwner.Size = New System.Drawing.Size(554, 84)
        Me.uiPanelStorageOwner.TabIndex = 5
        '
        'uiStorageOwner
        '
        Me.uiStorageOwner.Appearance.Font = New System.Drawing.Font(StringTable.a(80828), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiStorageOwner.Appearance.Options.UseFont = True
        Me.uiStorageOwner.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiStorageOwner.ImageList = Me.uiImageList
        Me.uiStorageOwner.ItemHeight = 28
        Me.uiStorageOwner.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem(StringTable.a(256878), 1), New DevExpress.XtraEditors.Controls.ImageListBoxItem(StringTable.a(259396), 0)})
        Me.uiStorageOwner.Location = New System.Drawing.Point(0, 0)
        Me.uiStorageOwner.Margin = New System.Windows.Forms.Padding(0)
        Me.uiStorageOwner.MinimumSize = New System.Drawing.Size(0, 84)
        Me.uiStorageOwner.Name = StringTable.a(256904)
        Me.uiStorageOwner.Size = New System.Drawing.Size(554, 84)
        Me.uiStorageOwner.TabIndex = 5
        '
        'uiWizard
        '
        Me.uiWizard.Controls.Add(Me.uiPageIntro)
        Me.uiWizard.Controls.Add(Me.uiPageCompletion)
        Me.uiWizard.Controls.Add(Me.uiPageSignIn)
        Me.uiWizard.Controls.Add(Me.uiPageLookupAccount)
        Me.uiWizard.Controls.Add(Me.uiPageSignUp)
        Me.uiWizard.Controls.Add(Me.uiPageJoinMultiStorage)
        Me.uiWizard.Controls.Add(Me.uiPageJoinSingleStorage)
        Me.uiWizard.Controls.Add(Me.uiPageCreateStorage)
        Me.uiWizard.Controls.Add(Me.uiPageInviteOthers)
        Me.uiWizard.Controls.Add(Me.uiPageAskForAccess)
        Me.uiWizard.Controls.Add(Me.uiPageAccessRequestSent)
        Me.uiWizard.Controls.Add(Me.uiPageRequestAccess)
        Me.uiWizard.Controls.Add(Me.uiPageAccessRevoked)
        Me.uiWizard.Controls.Add(Me.uiPageAccessRequestDenied)
        Me.uiWizard.Controls.Add(Me.uiPagePendingAccessRequest)
        Me.uiWizard.Controls.Add(Me.uiPageRemovedStorage)
        Me.uiWizard.Controls.Add(Me.uiPageVerifyEmail)
        Me.uiWizard.Controls.Add(Me.uiPageCreateOrganization)
        Me.uiWizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiWizard.Location = New System.Drawing.Point(0, 0)
        Me.uiWizard.Name = StringTable.a(232094)
        Me.uiWizard.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.uiPageIntro, Me.uiPageSignIn, Me.uiPageSignUp, Me.uiPageVerifyEmail, Me.uiPageLookupAccount, Me.uiPageJoinMultiStorage, Me.uiPageJoinSingleStorage, Me.uiPageCreateStorage, Me.uiPageCreateOrganization, Me.uiPageInviteOthers, Me.uiPageAskForAccess, Me.uiPageRemovedStorage, Me.uiPageRequestAccess, Me.uiPagePendingAccessRequest, Me.uiPageAccessRequestDenied, Me.uiPageAccessRevoked, Me.uiPageAccessRequestSent, Me.uiPageCompletion})
        Me.uiWizard.ShowHeaderImage = True
        Me.uiWizard.Size = New System.Drawing.Size(634, 541)
        Me.uiWizard.Text = StringTable.a(232087)
        Me.uiWizard.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'uiPageIntro
        '
        Me.uiPageIntro.Controls.Add(Me.uiLayoutIntro)
        Me.uiPageIntro.Name = StringTable.a(232113)
        Me.uiPageIntro.Size = New System.Drawing.Size(574, 373)
        Me.uiPageIntro.Text = StringTable.a(232109)
        '
        'uiPageCompletion
        '
        Me.uiPageCompletion.Controls.Add(uiLayoutCompletion)
        Me.uiPageCompletion.Name = StringTable.a(232156)
        Me.uiPageCompletion.Size = New System.Drawing.Size(574, 373)
        Me.uiPageCompletion.Text = StringTable.a(232141)
        '
        'uiPageSignIn
        '
        Me.uiPageSignIn.Controls.Add(uiLayoutSignIn)
        Me.uiPageSignIn.Name = StringTable.a(232166)
        Me.uiPageSignIn.Size = New System.Drawing.Size(574, 373)
        Me.uiPageSignIn.Text = StringTable.a(232723)
        '
        'uiPageLookupAccount
        '
        Me.uiPageLookupAccount.Controls.Add(uiLayoutLookupAccount)
        Me.uiPageLookupAccount.Name = StringTable.a(232744)
        Me.uiPageLookupAccount.Size = New System.Drawing.Size(574, 373)
        Me.uiPageLookupAccount.Text = StringTable.a(232796)
        '
        'uiPageSignUp
        '
        Me.uiPageSignUp.Controls.Add(uiLayoutSignUp)
        Me.uiPageSignUp.Name = StringTable.a(232831)
        Me.uiPageSignUp.Size = New System.Drawing.Size(574, 373)
        Me.uiPageSignUp.Text = StringTable.a(232808)
        '
        'uiPageJoinMultiStorage
        '
        Me.uiPageJoinMultiStorage.Controls.Add(uiLayoutJoinMulti)
        Me.uiPageJoinMultiStorage.Name = StringTable.a(232844)
        Me.uiPageJoinMultiStorage.Size = New System.Drawing.Size(574, 373)
        Me.uiPageJoinMultiStorage.Text = StringTable.a(232887)
        '
        'uiPageJoinSingleStorage
        '
        Me.uiPageJoinSingleStorage.Controls.Add(uiLayoutJoinSingle)
        Me.uiPageJoinSingleStorage.Name = StringTable.a(232925)
        Me.uiPageJoinSingleStorage.Size = New System.Drawing.Size(574, 373)
        Me.uiPageJoinSingleStorage.Text = StringTable.a(232901)
        '
        'uiPageCreateStorage
        '
        Me.uiPageCreateStorage.Controls.Add(Me.uiLayoutCreateStorage)
        Me.uiPageCreateStorage.Name = StringTable.a(232477)
        Me.uiPageCreateStorage.Size = New System.Drawing.Size(574, 373)
        Me.uiPageCreateStorage.Tag = StringTable.a(259524)
        Me.uiPageCreateStorage.Text = StringTable.a(232449)
        '
        'uiPageInviteOthers
        '
        Me.uiPageInviteOthers.Controls.Add(uiLayoutInviteOthers)
        Me.uiPageInviteOthers.Name = StringTable.a(232495)
        Me.uiPageInviteOthers.Size = New System.Drawing.Size(574, 373)
        Me.uiPageInviteOthers.Text = StringTable.a(232530)
        '
        'uiPageAskForAccess
        '
        Me.uiPageAskForAccess.Controls.Add(uiLayoutAskForAccess)
        Me.uiPageAskForAccess.Name = StringTable.a(232547)
        Me.uiPageAskForAccess.Size = New System.Drawing.Size(574, 373)
        Me.uiPageAskForAccess.Text = StringTable.a(232598)
        '
        'uiPageAccessRequestSent
        '
        Me.uiPageAccessRequestSent.Controls.Add(uiLayoutAccessRequestSent)
        Me.uiPageAccessRequestSent.DescriptionText = StringTable.a(259615)
        Me.uiPageAccessRequestSent.Name = StringTable.a(232619)
        Me.uiPageAccessRequestSent.Size = New System.Drawing.Size(574, 373)
        Me.uiPageAccessRequestSent.Text = StringTable.a(232659)
        '
        'uiPageRequestAccess
        '
        Me.uiPageRequestAccess.Controls.Add(uiLayoutRequestAccess)
        Me.uiPageRequestAccess.Name = StringTable.a(232695)
        Me.uiPageRequestAccess.Size = New System.Drawing.Size(574, 373)
        Me.uiPageRequestAccess.Text = StringTable.a(233243)
        '
        'uiPageAccessRevoked
        '
        Me.uiPageAccessRevoked.Controls.Add(uiLayoutAccessRevoked)
        Me.uiPageAccessRevoked.Name = StringTable.a(233268)
        Me.uiPageAccessRevoked.Size = New System.Drawing.Size(574, 373)
        Me.uiPageAccessRevoked.Text = StringTable.a(233304)
        '
        'uiPageAccessRequestDenied
        '
        Me.uiPageAccessRequestDenied.Controls.Add(uiLayoutAccessRequestDenied)
        Me.uiPageAccessRequestDenied.Name = StringTable.a(233330)
        Me.uiPageAccessRequestDenied.Size = New System.Drawing.Size(574, 373)
        Me.uiPageAccessRequestDenied.Text = StringTable.a(233368)
        '
        'uiPagePendingAccessRequest
        '
        Me.uiPagePendingAccessRequest.Controls.Add(uiLayoutPendingAccessRequest)
        Me.uiPagePendingAccessRequest.Name = StringTable.a(233404)
        Me.uiPagePendingAccessRequest.Size = New System.Drawing.Size(574, 373)
        Me.uiPagePendingAccessRequest.Text = StringTable.a(233435)
        '
        'uiPageRemovedStorage
        '
        Me.uiPageRemovedStorage.Controls.Add(uiLayoutRemovedStorage)
        Me.uiPageRemovedStorage.Name = StringTable.a(233468)
        Me.uiPageRemovedStorage.Size = New System.Drawing.Size(574, 373)
        Me.uiPageRemovedStorage.Text = StringTable.a(233441)
        '
        'uiPageVerifyEmail
        '
        Me.uiPageVerifyEmail.Controls.Add(uiLayoutVerifyEmail)
        Me.uiPageVerifyEmail.Name = StringTable.a(232961)
        Me.uiPageVerifyEmail.Size = New System.Drawing.Size(574, 373)
        Me.uiPageVerifyEmail.Text = StringTable.a(233015)
        '
        'uiPageCreateOrganization
        '
        Me.uiPageCreateOrganization.Controls.Add(uiLayoutCreateOrganization)
        Me.uiPageCreateOrganization.Name = StringTable.a(233053)
        Me.uiPageCreateOrganization.Size = New System.Drawing.Size(574, 373)
        Me.uiPageCreateOrganization.Text = StringTable.a(259396)
        '
        'StorageSetupWizard
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.Appearance.Options.UseForeColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(634, 541)
        Me.Controls.Add(Me.uiWizard)
        Me.Font = New System.Drawing.Font(StringTable.a(80828), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.a(233082)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.a(233076)
        uiPanelSignUpLink.ResumeLayout(False)
        uiPanelSignUpLink.PerformLayout()
        uiLayoutSignUp.ResumeLayout(False)
        uiLayoutSignUp.PerformLayout()
        uiPanelSignInLink.ResumeLayout(False)
        uiPanelSignInLink.PerformLayout()
        uiLayoutVerifyEmail.ResumeLayout(False)
        uiLayoutVerifyEmail.PerformLayout()
        uiLayoutLookupAccount.ResumeLayout(False)
        uiLayoutLookupAccount.PerformLayout()
        uiLayoutCreateOrganization.ResumeLayout(False)
        uiLayoutCreateOrganization.PerformLayout()
        uiLayoutInviteOthers.ResumeLayout(False)
        uiLayoutInviteOthers.PerformLayout()
        CType(uiPictureSyncImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiLayoutIntro.ResumeLayout(False)
        Me.uiLayoutIntro.PerformLayout()
        uiLayoutJoinMulti.ResumeLayout(False)
        CType(Me.uiInputJoinMulti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelJoinMultiStorages.ResumeLayout(False)
        CType(Me.uiJoinMultiStorages, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutJoinSingle.ResumeLayout(False)
        CType(Me.uiInputJoinSingle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutSignIn.ResumeLayout(False)
        uiLayoutSignIn.PerformLayout()
        uiLayoutRemovedStorage.ResumeLayout(False)
        uiLayoutRemovedStorage.PerformLayout()
        CType(Me.uiInputRemovedStorage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutCompletion.ResumeLayout(False)
        uiLayoutCompletion.PerformLayout()
        uiLayoutAccessRequestSent.ResumeLayout(False)
        uiLayoutAccessRevoked.ResumeLayout(False)
        CType(Me.uiInputAccessRevoked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutAccessRequestDenied.ResumeLayout(False)
        CType(Me.uiAccessRequestDeniedRadio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutPendingAccessRequest.ResumeLayout(False)
        CType(Me.uiInputPendingAccessRequest.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutRequestAccess.ResumeLayout(False)
        CType(Me.uiInputRequestAccess.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        uiLayoutAskForAccess.ResumeLayout(False)
        uiLayoutAskForAccess.PerformLayout()
        Me.uiLayoutCreateStorage.ResumeLayout(False)
        Me.uiLayoutCreateStorage.PerformLayout()
        Me.uiPanelStorageOwner.ResumeLayout(False)
        CType(Me.uiStorageOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiWizard.ResumeLayout(False)
        Me.uiPageIntro.ResumeLayout(False)
        Me.uiPageCompletion.ResumeLayout(False)
        Me.uiPageSignIn.ResumeLayout(False)
        Me.uiPageLookupAccount.ResumeLayout(False)
        Me.uiPageSignUp.ResumeLayout(False)
        Me.uiPageJoinMultiStorage.ResumeLayout(False)
        Me.uiPageJoinSingleStorage.ResumeLayout(False)
        Me.uiPageCreateStorage.ResumeLayout(False)
        Me.uiPageCreateStorage.PerformLayout()
        Me.uiPageInviteOthers.ResumeLayout(False)
        Me.uiPageAskForAccess.ResumeLayout(False)
        Me.uiPageAccessRequestSent.ResumeLayout(False)
        Me.uiPageRequestAccess.ResumeLayout(False)
        Me.uiPageAccessRevoked.ResumeLayout(False)
        Me.uiPageAccessRequestDenied.ResumeLayout(False)
        Me.uiPagePendingAccessRequest.ResumeLayout(False)
        Me.uiPageRemovedStorage.ResumeLayout(False)
        Me.uiPageVerifyEmail.ResumeLayout(False)
        Me.uiPageCreateOrganization.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
