''' <summary>
''' The steps (pages) of the storage setup wizard. None stands for no step, or for the step shown
''' now where a step is asked for; a is the same as None. JoinStorage, StorageJoined and
''' RemovedFromStorage are the wizard's other names of the multi-join, single-join and
''' removed-storage pages.
''' </summary>
Friend Enum WizardStep
	None = 0
	a = None
	Intro
	SignIn
	SignUp
	LookupAccount
	ForgotEmail
	VerifyEmail
	CreateOrganization
	CreateStorage
	JoinSingleStorage
	StorageJoined = JoinSingleStorage
	JoinMultiStorage
	JoinStorage = JoinMultiStorage
	AskForAccess
	RequestAccess
	AccessRequestSent
	PendingAccessRequest
	AccessRequestDenied
	AccessRevoked
	RemovedStorage
	RemovedFromStorage = RemovedStorage
	InviteOthers
	Completion
End Enum

''' <summary>
''' How the storage setup wizard moves between steps: to the next or previous page, or straight to
''' a named step.
''' </summary>
Friend Enum StepDirection
	Forward = 0
	Backward = 1
	Jump = 2
End Enum
