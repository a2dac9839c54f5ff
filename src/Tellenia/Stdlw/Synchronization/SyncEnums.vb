' Declares synchronization enums: access request and access states, account types, privileges,
' proxy failure reasons, remote attribute upload states, roles and overall sync status.
Namespace Tellenia.Stdlw.Synchronization
	Friend Enum SyncAccessRequestState
		Pending = 0
		Declined = 1
	End Enum

	Friend Enum SyncAccessStateKind
		None = 0
		Owner = 1
		Granted = 2
		Revoked = 3
	End Enum

	Friend Enum SyncAccountType
		User = 0
		Organization = 1
	End Enum

	Friend Enum SyncPrivilege
		None = 0
		PendingAccessRequest = 1
		Guest = 2
		Owner = 3
	End Enum

	Friend Enum SyncProxyExceptionReason
		ProxyFailed = 0
		InvalidCredentials = 1
		UserCancelled = 2
	End Enum

	Friend Enum SyncRemoteAttributeState
		Pending = 0
		Uploading = 1
		Ready = 2
	End Enum

	Friend Enum SyncRole
		User = 0
		Admin = 1
	End Enum

	''' <summary>
	''' Values run 0 to 16 with no gaps; Unsynced is 0, so an uninitialized field reads as Unsynced.
	''' </summary>
	Friend Enum SyncStateKind
		Unsynced = 0
		NeverSynced = 1
		Ready = 2
		ReachingLimits = 3
		ReachedLimits = 4
		PlanWarning = 5
		PlanError = 6
		OutdatedSlightly = 7
		OutdatedHeavily = 8
		UserLoggedOut = 9
		Synchronizing = 10
		SynchronizingAttributes = 11
		PendingAttributes = 12
		WaitingForUserInput = 13
		ClientError = 14
		NetworkError = 15
		ServerError = 16
	End Enum
End Namespace
