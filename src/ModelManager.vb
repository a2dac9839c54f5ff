''' <summary>
''' Keeps the undo and redo lists of the data models. Each store registers itself (u); every
''' change set a store reports becomes part of an undo step: the step of the change operation
''' running (Run, one transaction with its own TransactionGuid), or a step of its own. Undo writes
''' back the records as they were before the step (a record the step added is removed), Redo
''' writes them as they were after it. While a step is replayed, the stores' notifications are
''' suspended through the callbacks they registered (n), lowest priority first, and resumed in the
''' reverse order. The lists are emptied when the open database is unloaded.
''' </summary>
Friend NotInheritable Class ModelManager

	''' <summary>Writes records back to the table of a store.</summary>
	Private Delegate Sub RecordWriter(ByVal records As IEnumerable(Of EntityBase))

	''' <summary>A registered store: its priority and how its records are written back.</summary>
	Private NotInheritable Class StoreEntry
		Public Store As Object
		Public Priority As Integer
		Public Writer As RecordWriter
	End Class

	''' <summary>A pair of suspend and resume callbacks, with their priority.</summary>
	Private NotInheritable Class SuspendEntry
		Public Priority As Integer
		Public Suspend As Action
		Public [Resume] As Action
	End Class

	''' <summary>One change of a record within an undo step.</summary>
	Private NotInheritable Class RecordChange
		Public Store As StoreEntry
		Public Before As EntityBase
		Public After As EntityBase
	End Class

	''' <summary>One entry of the undo or redo list: its name and its record changes in order.</summary>
	Private NotInheritable Class UndoStep
		Public Name As String
		Public ReadOnly Changes As New List(Of RecordChange)()
	End Class

	Private ReadOnly _stores As New List(Of StoreEntry)()
	Private ReadOnly _suspenders As New List(Of SuspendEntry)()
	Private ReadOnly _undo As New Stack(Of UndoStep)()
	Private ReadOnly _redo As New Stack(Of UndoStep)()
	Private _transaction As UndoStep
	Private _transactionGuid As Guid?
	Private _replaying As Boolean

	Public Sub New()
		AddHandler DbManager.UiEvents.e, AddressOf Me.OnDatabaseUnloaded
	End Sub

#Region "Registration"

	''' <summary>Registers a store: its change sets are recorded for undo; priority orders the stores.</summary>
	Public Sub u(Of T As EntityBase)(ByVal store As RecordStore(Of T), ByVal priority As Integer)
		ArgumentGuard.c(store, StringTable.a(7220))
		Dim entry As New StoreEntry With {
			.Store = store,
			.Priority = priority,
			.Writer = Sub(records As IEnumerable(Of EntityBase)) store.DbTable.InternalTable.bw(records.Cast(Of T)().ToList())}
		Dim index As Integer = Me._stores.FindIndex(Function(other As StoreEntry) other.Priority > priority)
		If index < 0 Then index = Me._stores.Count
		Me._stores.Insert(index, entry)
		AddHandler store.ItemsChanged, Sub(sender As Object, changes As ChangeSet3) Me.Record(entry, changes)
	End Sub

	''' <summary>Registers callbacks that suspend and resume a store's notifications while steps are replayed.</summary>
	Public Sub n(ByVal priority As Integer, ByVal suspend As Action, ByVal [resume] As Action)
		ArgumentGuard.c(suspend, StringTable.a(7220))
		ArgumentGuard.c([resume], StringTable.a(7220))
		Me._suspenders.Add(New SuspendEntry With {.Priority = priority, .Suspend = suspend, .Resume = [resume]})
	End Sub

	''' <summary>Removes callbacks registered through n.</summary>
	Public Sub q(ByVal suspend As Action, ByVal [resume] As Action)
		Me._suspenders.RemoveAll(Function(entry As SuspendEntry) entry.Suspend.Equals(suspend) AndAlso entry.Resume.Equals([resume]))
	End Sub

#End Region

#Region "Transactions"

	''' <summary>The id of the change operation running; Nothing outside one.</summary>
	Public ReadOnly Property TransactionGuid As Guid?
		Get
			Return Me._transactionGuid
		End Get
	End Property

	''' <summary>Runs the change operation as one undo step named by its description.</summary>
	Public Sub Run(ByVal operation As IChangeOperation)
		ArgumentGuard.c(operation, StringTable.a(75006))
		If Me._transaction IsNot Nothing Then
			' Nested in a running operation: its changes belong to that step.
			operation.Run()
			Return
		End If
		Me._transaction = New UndoStep With {.Name = If(operation.Description, String.Empty)}
		Me._transactionGuid = Guid.NewGuid()
		Try
			operation.Run()
		Finally
			Dim finished As UndoStep = Me._transaction
			Me._transaction = Nothing
			Me._transactionGuid = Nothing
			Me.Push(finished)
		End Try
	End Sub

	Private Sub Record(ByVal store As StoreEntry, ByVal changes As ChangeSet3)
		If Me._replaying OrElse changes Is Nothing OrElse changes.Items Is Nothing Then Return
		Dim target As UndoStep = Me._transaction
		If target Is Nothing Then target = New UndoStep With {.Name = String.Empty}
		For Each change As ChangeItem In changes.Items.Values
			target.Changes.Add(New RecordChange With {.Store = store, .Before = change.Before, .After = change.After})
		Next
		If Me._transaction Is Nothing Then Me.Push(target)
	End Sub

	Private Sub Push(ByVal finished As UndoStep)
		If finished.Changes.Count = 0 Then Return
		Me._undo.Push(finished)
		Me._redo.Clear()
	End Sub

#End Region

#Region "Undo and redo"

	Public ReadOnly Property CanUndo As Boolean
		Get
			Return Me._undo.Count > 0
		End Get
	End Property

	Public ReadOnly Property CanRedo As Boolean
		Get
			Return Me._redo.Count > 0
		End Get
	End Property

	''' <summary>The name of the step Undo takes back; empty when there is none.</summary>
	Public ReadOnly Property UndoName As String
		Get
			Return If(Me._undo.Count > 0, Me._undo.Peek().Name, String.Empty)
		End Get
	End Property

	''' <summary>The name of the step Redo makes again; empty when there is none.</summary>
	Public ReadOnly Property RedoName As String
		Get
			Return If(Me._redo.Count > 0, Me._redo.Peek().Name, String.Empty)
		End Get
	End Property

	''' <summary>Takes back the last step.</summary>
	Public Sub Undo()
		If Not Me.CanUndo Then Return
		Dim undoStep As UndoStep = Me._undo.Pop()
		Me.Replay(undoStep, True)
		Me._redo.Push(undoStep)
	End Sub

	''' <summary>Makes the last step taken back again.</summary>
	Public Sub Redo()
		If Not Me.CanRedo Then Return
		Dim redoStep As UndoStep = Me._redo.Pop()
		Me.Replay(redoStep, False)
		Me._undo.Push(redoStep)
	End Sub

	''' <summary>
	''' Writes the records of the step back: before the step (backwards) or after it (forwards).
	''' Every column of a record written back counts as changed, so its table puts it back in its
	''' place among its siblings.
	''' </summary>
	Private Sub Replay(ByVal replayed As UndoStep, ByVal backwards As Boolean)
		Dim changes As IEnumerable(Of RecordChange) = replayed.Changes
		If backwards Then changes = changes.Reverse()
		Dim ordered As List(Of SuspendEntry) = Me._suspenders.OrderBy(Function(entry As SuspendEntry) entry.Priority).ToList()
		Me._replaying = True
		For Each entry As SuspendEntry In ordered
			entry.Suspend()
		Next
		Try
			For Each change As RecordChange In changes
				Dim source As EntityBase = If(backwards, change.Before, change.After)
				Dim removes As Boolean = source Is Nothing
				If removes Then source = change.After
				Dim copy As EntityBase = DirectCast(source.CreateCopy(CopyOptions.b), EntityBase)
				copy.IsDeleted = removes
				For Each column As IColumn In copy.Table.Columns
					copy.SetPropertyValue(column)
				Next
				change.Store.Writer({copy})
			Next
		Finally
			' The stores report the records written back while they resume: still part of the replay.
			For index As Integer = ordered.Count - 1 To 0 Step -1
				ordered(index).Resume()
			Next
			Me._replaying = False
		End Try
	End Sub

	''' <summary>Empties both lists.</summary>
	Public Sub Clear()
		Me._undo.Clear()
		Me._redo.Clear()
	End Sub

	Private Sub OnDatabaseUnloaded(ByVal sender As Object, ByVal e As EventArgs)
		Me.Clear()
	End Sub

#End Region

End Class
