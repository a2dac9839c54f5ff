''' <summary>
''' Passes on the change sets of a store (event a). While it is suspended (ISuspendable3.a, which
''' may be called again before b) the change sets are merged and kept; when the last suspension
''' ends (b) the merged set is passed on at once.
''' </summary>
Friend Class NotificationHelper
	Implements ISuspendable3

	''' <summary>Raised with each change set passed on.</summary>
	Public Event a As Action(Of ChangeSet3)

	Private _suspendCount As Integer
	Private _pending As ChangeSet3

	Public Sub New()
	End Sub

	''' <summary>True while the change sets are held back.</summary>
	Public ReadOnly Property IsSuspended As Boolean
		Get
			Return Me._suspendCount > 0
		End Get
	End Property

	''' <summary>Passes the change set on, or keeps it (merged with the ones kept) while suspended.</summary>
	Public Sub Post(ByVal changes As ChangeSet3)
		If changes Is Nothing Then Return
		If Me.IsSuspended Then
			If Me._pending Is Nothing Then
				Me._pending = changes
			Else
				Me._pending.Merge(changes)
			End If
			Return
		End If
		RaiseEvent a(changes)
	End Sub

	''' <summary>Holds back the change sets until the matching b.</summary>
	Private Sub Suspend() Implements ISuspendable3.a
		Me._suspendCount += 1
	End Sub

	''' <summary>Ends one suspension; after the last one the kept changes are passed on.</summary>
	Public Sub b()
		If Me._suspendCount = 0 Then Return
		Me._suspendCount -= 1
		If Me._suspendCount > 0 OrElse Me._pending Is Nothing Then Return
		Dim changes As ChangeSet3 = Me._pending
		Me._pending = Nothing
		RaiseEvent a(changes)
	End Sub

End Class
