Imports System.ComponentModel

''' <summary>
''' Base for stores over one positioned table. It resolves items by ID with or without trashed items
''' and queues change notifications through a suspendable helper.
''' </summary>
Friend MustInherit Class RecordStore(Of T0 As EntityBase)
    Inherits RecordBase(Of T0)
    Implements ITaskTable

#Region " Declarations "

#Region " Constants "

    Private Const DefaultSuspendResumeAllPriority As Integer = 1000

#End Region

#Region " Events and Delegates "

    ''' <summary>
    ''' Raised when changes to the items of this store are reported.
    ''' </summary>
    Public Event ItemsChanged As EventHandler(Of ChangeSet3)

    ''' <summary>
    ''' Receives an existing dirty item and the caller's flag, and returns the flag to record for
    ''' that item in BuildChangeSet.
    ''' </summary>
    Friend Delegate Function ChangeFactory(item As T0, propertyChange As TaskStateFlags) As TaskStateFlags

#End Region

#End Region

#Region " Properties "

    Protected MustOverride ReadOnly Property PermanentDeletionPriority As Integer

    ''' <summary>
    ''' Every member here goes through DbTable. iq() must return a PositionedTableBase(Of T0), or
    ''' DirectCast throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property DbTable As PositionedTableBase(Of T0)
        Get
            Return DirectCast(Me.iq(), PositionedTableBase(Of T0))
        End Get
    End Property

    Private ReadOnly Property Table As TableBase2(Of FilterRecord) Implements ITaskTable.Table
        Get
            Return Me.DbTable.AbstractTable
        End Get
    End Property

    Public Overridable ReadOnly Property NonPermanentDeletion As Boolean Implements ITaskTable.NonPermanentDeletion
        Get
            Return True
        End Get
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Initialises a new instance of the <see cref="RecordStore(Of T0)" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Reads the overridable PermanentDeletionPriority during base construction, before any
        ' derived constructor body runs. The override must not depend on fields set by the derived
        ' constructor.
        DataModels.ModelManager.u(Me, Me.PermanentDeletionPriority)
        AddHandler DbManager.UiEvents.b, AddressOf Me.OnDatabaseLoaded
        AddHandler DbManager.UiEvents.e, AddressOf Me.OnDatabaseUnloaded
    End Sub

#End Region

#Region " Methods "

#Region " Public "

#Region " fromKey "

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> item in the table with the specified ID.
    ''' </summary>
    ''' <param name="id">The ID of the <typeparamref name="T0"/> item to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function GetById(id As Guid) As T0
        ' Throws KeyNotFoundException when the ID is missing or the item is trashed.
        Return Me.ResolveItem(id, True, False)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <see cref="EntityBase" /> item in the table with the specified ID.
    ''' </summary>
    ''' <param name="uid">The ID of the <see cref="EntityBase" /> item to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Private Function GetTask(uid As Guid) As EntityBase Implements ITaskTable.GetTask
        Return Me.GetById(uid)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of the <typeparamref name="T0"/> items in the table whose IDs appear in
    ''' <paramref name="ids"/>.
    ''' </summary>
    ''' <param name="ids">An enumeration of the IDs of the <typeparamref name="T0"/> items to be returned.
    ''' </param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function GetByIds(ids As IEnumerable(Of Guid)) As IList(Of T0)
        ArgumentGuard.c(ids, StringTable.a(38549))
        ' Each ID is resolved through GetById, so the first missing or trashed ID throws. A
        ' duplicate ID yields its item once per occurrence.
        Return CollectionHelper.ToReadOnlyList(ids.Select(Of T0)(AddressOf Me.GetById))
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> item in the table with the specified ID, or Nothing if
    ''' it does not exist.
    ''' </summary>
    ''' <param name="id">The ID of the <typeparamref name="T0"/> item to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function FindById(id As Guid) As T0
        Return Me.ResolveItem(id, False, False)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of the <typeparamref name="T0"/> items in the table whose IDs appear in
    ''' <paramref name="ids"/>, with Nothing for any of them that do not exist.
    ''' </summary>
    ''' <param name="ids">An enumeration of the IDs of the <typeparamref name="T0"/> items to be returned.
    ''' </param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function FindByIds(ids As IEnumerable(Of Guid)) As IList(Of T0)
        ArgumentGuard.c(ids, StringTable.a(38549))
        ' A missing or trashed ID yields Nothing at its position instead of throwing.
        Return CollectionHelper.ToReadOnlyList(ids.Select(Of T0)(AddressOf Me.FindById))
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> item with the specified ID, including trashed items.
    ''' </summary>
    ''' <param name="id">The ID of the <typeparamref name="T0"/> item to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function GetIncludingTrashed(id As Guid) As T0
        Return Me.ResolveItem(id, True, True)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of the <typeparamref name="T0"/> items, including trashed items, whose IDs appear in
    ''' <paramref name="ids"/>.
    ''' </summary>
    ''' <param name="ids">An enumeration of the IDs of the <typeparamref name="T0"/> items to be returned.
    ''' </param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function GetIncludingTrashedByIds(ids As IEnumerable(Of Guid)) As IList(Of T0)
        ArgumentGuard.c(ids, StringTable.a(38549))
        Return CollectionHelper.ToReadOnlyList(ids.Select(Of T0)(AddressOf Me.GetIncludingTrashed))
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> item with the specified ID, including trashed items, or
    ''' Nothing if it does not exist.
    ''' </summary>
    ''' <param name="id">The ID of the <typeparamref name="T0"/> item to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function FindIncludingTrashed(id As Guid) As T0
        Return Me.ResolveItem(id, False, True)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of the <typeparamref name="T0"/> items, including trashed items, whose IDs appear in
    ''' <paramref name="ids"/>, with Nothing for any of them that do not exist.
    ''' </summary>
    ''' <param name="ids">An enumeration of the IDs of the <typeparamref name="T0"/> items to be returned.
    ''' </param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function FindIncludingTrashedByIds(ids As IEnumerable(Of Guid)) As IList(Of T0)
        ArgumentGuard.c(ids, StringTable.a(38549))
        Return CollectionHelper.ToReadOnlyList(ids.Select(Of T0)(AddressOf Me.FindIncludingTrashed))
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> item in the table with the specified ID.
    ''' </summary>
    ''' <param name="id">The ID of the <typeparamref name="T0"/> item to be returned.</param>
    ''' <param name="requireExisting">If this parameter is True, the method throws an exception if the
    ''' specified item does not exist.</param>
    ''' <param name="trash">If this parameter is True, trashed items may also be returned. If it is False,
    ''' a trashed item is not returned: Nothing is returned instead, or an exception is thrown if
    ''' <paramref name="requireExisting" /> is True.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Protected Overridable Function ResolveItem(id As Guid, requireExisting As Boolean, trash As Boolean) As T0

        ' With requireExisting False, a missing ID returns Nothing before the indexer is touched.
        ' With it True, the indexer's KeyNotFoundException is rethrown with the table name and ID,
        ' keeping the original as inner exception. Other exception types pass through unchanged.
        If Not requireExisting Then
            If Not Me.DbTable.InternalTable.ContainsKey(id) Then
                Return Nothing
            End If
        End If

        Dim item As T0 = Nothing
        Dim x As KeyNotFoundException
        Try
            item = Me.DbTable.InternalTable(id)
        Catch x
            Throw New KeyNotFoundException(
              String.Format(StringTable.a(38537), Me.DbTable.Name, id), x)
        End Try

        ' The trash check runs only after the item is found. A trashed item with trash False gives
        ' Nothing or a new KeyNotFoundException, following requireExisting. The four public
        ' lookups cover all combinations: GetById (True, False), FindById (False, False),
        ' GetIncludingTrashed (True, True), FindIncludingTrashed (False, True).
        If item.IsTrashed Then
            If Not trash Then
                If Not requireExisting Then
                    Return Nothing
                End If
                Throw New KeyNotFoundException(
                  String.Format(StringTable.a(38561), Me.DbTable.Name, id))
            End If
        End If

        Return item

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

#Region " FindAll "

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> items that meet the specified criteria from the 
    ''' table.
    ''' </summary>
    ''' <param name="where">A predicate that is used to filter items. The items for which the 
    ''' predicate returns True will be returned. If no predicate is specified, the method returns all
    ''' items.</param>
    ''' <param name="orderBy">An object that specifies the order in which the items are returned.</param>
    ''' <param name="maximum">If specified, this is the maximum number of items to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function Find(
                Optional where As IFilter(Of T0) = Nothing,
                Optional orderBy As SortOrder = Nothing,
                Optional maximum As Integer = -1
            ) As QueryResult(Of T0)
        Return Me.BuildQuery(where, orderBy, maximum)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns all the <typeparamref name="T0"/> items from the table in the specified order.
    ''' </summary>
    ''' <param name="orderBy">An object that specifies the order in which the items are returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function Query(orderBy As SortOrder) As QueryResult(Of T0)
        ' Same as Find with no filter and the default maximum of -1.
        Return Me.BuildQuery(Nothing, orderBy, -1)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the <typeparamref name="T0"/> items that meet the specified criteria from the 
    ''' table.
    ''' </summary>
    ''' <param name="where">A predicate that is used to filter items. The items for which the 
    ''' predicate returns True will be returned. If no predicate is specified, the method returns all
    ''' items.</param>
    ''' <param name="orderBy">An object that specifies the order in which the items are returned.</param>
    ''' <param name="maximum">If specified, this is the maximum number of items to be returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Protected Overridable Function BuildQuery(
                where As IFilter(Of T0),
                orderBy As SortOrder,
                maximum As Integer
            ) As QueryResult(Of T0)
        Return Me.DbTable _
          .QueryByFilter(where) _
          .c(orderBy) _
          .d(maximum) _
          .j()
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the IDs of the items that meet the specified criteria from the table.
    ''' </summary>
    ''' <param name="where">An expression that is used to filter items. If no expression is specified,
    ''' the method returns the IDs of all items.</param>
    ''' -----------------------------------------------------------------------------------------------------
    <Obsolete("Use FindAll(where).Ids instead.")>
    Private Function GetTaskIds(Optional where As Expression2 = Nothing) As IEnumerable(Of Guid) _
      Implements ITaskTable.GetTaskIds

        Return Me.DbTable.Query(where).j().Ids

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns True iff a non-trashed item with the specified ID exists in the table.
    ''' </summary>
    ''' <param name="uid">ID of the business item whose existence is being tested or null.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Public Function HasTask(uid As Guid?) As Boolean Implements ITaskTable.HasTask

        ' Nothing gives False. Because the lookup goes through FindById, a trashed item also
        ' counts as absent.
        If Not uid.HasValue Then Return False

        Return (Me.FindById(uid.Value) IsNot Nothing)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a value obtained from an item with a given ID in the database, or Nothing if no such item
    ''' exists.
    ''' </summary>
    ''' <typeparam name="TProperty">The type of the value to be returned.</typeparam>
    ''' <param name="id">ID of the item.</param>
    ''' <param name="columnIndex">The index of the column whose value is returned.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Protected Function GetAttachedValue(Of TProperty)(id As Guid, columnIndex As Integer) As TProperty

        Dim item = Me.FindById(id)
        ' For a missing or trashed item this returns the default of TProperty, e.g. 0 or False for
        ' value types, which cannot be told apart from a stored value.
        If item Is Nothing Then Return Nothing

        Return item.f(Of TProperty)(columnIndex)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#Region " SuspendResumeAll "

    ''' <summary>
    ''' Read at every database load, so an override changes the priority used from the next load on.
    ''' </summary>
    Protected Overridable ReadOnly Property SuspendResumeAllPriority As Integer
        Get
            Return DefaultSuspendResumeAllPriority
        End Get
    End Property

    ''' <summary>
    ''' Runs on each database load. It registers SuspendAll and ResumeAll with the current
    ''' SuspendResumeAllPriority, then starts relaying row changes; DbTable must be usable at this
    ''' point.
    ''' </summary>
    Private Sub OnDatabaseLoaded(sender As Object, e As EventArgs)

        DataModels.ModelManager.n(Me.SuspendResumeAllPriority, AddressOf Me.SuspendAll, AddressOf Me.ResumeAll)
        AddHandler Me.DbTable.s, AddressOf Me.OnRowsChanged

    End Sub

    Private Sub OnDatabaseUnloaded(sender As Object, e As EventArgs)

        ' Undoes OnDatabaseLoaded in reverse order: row relaying stops first, then the suspend and
        ' resume callbacks are unregistered.
        RemoveHandler Me.DbTable.s, AddressOf Me.OnRowsChanged
        DataModels.ModelManager.q(AddressOf Me.SuspendAll, AddressOf Me.ResumeAll)

    End Sub

#End Region

#End Region

#Region " Protected "

#Region " TryFindWhere "

    Public Function QueryByParent(
                parentFilter As IParentFilter(Of T0),
                id As Guid?
            ) As QueryResult(Of T0)


        Dim myWhere As IFilter(Of T0)

        ' A value filters on that parent ID through the filter's = operator. Nothing selects items
        ' whose parent is null rather than all items.
        If id.HasValue Then
            myWhere = (parentFilter = id)
        Else
            myWhere = CType(parentFilter.IsNull, IFilter(Of T0))
        End If

        Return Me.Find(myWhere)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

#Region " DirtyItemsCommitEdit "

    Public Sub ApplyChange(
                id As Guid,
                value As IItemRelation,
                Optional comment As String = Nothing
            )

        ' A single change becomes a request with one ID and one value at matching positions.
        Me.ApplyChanges(
          New ChangeRequest(
            {id},
            {value}
          ),
          comment
        )

    End Sub

    Public Sub ApplyChanges(
                changes As ChangeRequest,
                Optional comment As String = Nothing
            )

        Dim command As IChangeOperation

        ' A change request with null or empty ItemIds is a no-op, and no operation is created.
        If changes.ItemIds Is Nothing Then Return
        If Not changes.ItemIds.Any Then Return
        command = Me.CreateChangeOperation(changes)

        ' The comment is attached only when given, as a function returning it.
        If comment IsNot Nothing Then
            command.a(Function() comment)
        End If

        Me.a(command)

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Protected Friend Overridable Function CreateChangeOperation(changes As ChangeRequest) As IChangeOperation
        Return New ImmediateOperation(Of T0)(Me, changes)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

#Region " DirtyItemsSingleCellCommitEdit "

    Public Sub DeleteItem(
                id As Guid,
                value As Guid?
            )
        Me.DeleteItems({id}, value)
    End Sub

    Public Overridable Sub DeleteItems(
                ids As IEnumerable(Of Guid),
                value As Guid?
            )
        If CollectionHelper.p(ids) Then Return
        Me.a(Me.CreateDeleteOperation(ids, value))
    End Sub

    Protected Overridable Function CreateDeleteOperation(
                ids As IEnumerable(Of Guid),
                value As Guid?
            ) As IChangeOperation
        Return New DeferredOperation(Of T0)(Me, ids, value)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function CreateDeleteOperationForIds(ids As IEnumerable(Of Guid)) As IChangeOperation
        ' Only builds the operation with a null value. Unlike DeleteItems, it does not pass the
        ' operation to Me.a, so the caller must run it.
        Return Me.CreateDeleteOperation(ids, Nothing)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

#Region " Database Maintenance "

    Public Sub ClearCache()
        ReadOnlyTableFactory.q(Of Guid, T0)(Me.DbTable)
    End Sub

#End Region

#Region " ListDescriptionOrFullDescription "

    ''' <summary>
    ''' Each Format*Label method passes its own StringTable key with the column index to this
    ''' override.
    ''' </summary>
    Protected MustOverride Function GetLocalizedText(key As String, columnIndex As Integer) As String

    Public Function FormatSingularLabel(columnIndex As Integer) As String
        Return Me.GetLocalizedText(StringTable.a(38650), columnIndex)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function FormatPluralLabel(columnIndex As Integer) As String
        Return Me.GetLocalizedText(StringTable.a(37399), columnIndex)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function FormatErrorLabel(columnIndex As Integer) As String

        Return Me.GetLocalizedText(StringTable.a(38642), columnIndex)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function FormatWarningLabel(columnIndex As Integer) As String

        Return Me.GetLocalizedText(StringTable.a(38633), columnIndex)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function FormatInfoLabel(columnIndex As Integer) As String

        Return Me.GetLocalizedText(StringTable.a(38630), columnIndex)

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#End Region

#End Region

#Region " Suspend "

    Private WithEvents suspendHelper As New NotificationHelper

    ''' <summary>
    ''' Every change set passes through suspendHelper, whether it comes from table row events or
    ''' from ApplyToItemsWith. The helper's a event is handled by OnItemsChanged, which raises
    ''' ItemsChanged.
    ''' </summary>
    Public Overridable Sub AddTask(e As ChangeSet3) _
      Implements ITaskTable.AddTask
        Me.suspendHelper.Post(e)
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Raises the <see cref="ItemsChanged" /> event.
    ''' </summary>
    ''' -----------------------------------------------------------------------------------------------------
    Protected Overridable Sub OnItemsChanged(e As ChangeSet3) _
      Handles suspendHelper.a
        RaiseEvent ItemsChanged(Me, e)
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Suspends the reporting of changes to clients.
    ''' </summary>
    ''' -----------------------------------------------------------------------------------------------------
    Public Sub SuspendNotifications()
        ' Suspension goes through the ISuspendable3 interface, while resumption calls b on the
        ' helper directly.
        CType(Me.suspendHelper, ISuspendable3).a()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Resumes the reporting of changes to clients.
    ''' </summary>
    ''' -----------------------------------------------------------------------------------------------------
    Public Sub ResumeNotifications()
        Me.suspendHelper.b()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub SuspendAll()
        Me.SuspendNotifications()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub ResumeAll()
        Me.ResumeNotifications()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of the IDs of the <typeparamref name="T0" /> items which are affected by the
    ''' changes described by <paramref name="e" />.
    ''' </summary>
    ''' <param name="e">Describes the changes which have occurred.</param>
    ''' <param name="testValue">Object that is used to identify items affected by <paramref name="e" 
    ''' />.</param>
    ''' <param name="includeTrashed">If this parameter is True, IDs which identify affected but already
    '''   trashed items are included, otherwise they are omitted.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Protected Friend Function CollectMatchingIds(e As ChangeSet3, testValue As Object, includeTrashed As Boolean) _
      As List(Of Guid)

        Dim result As New List(Of Guid)

        ' A null change set or a null Items collection gives an empty list, never Nothing.
        If e Is Nothing Then Return result

        If e.Items Is Nothing Then Return result

        ' A change for which vch.a(Checked, Unchecked) is True is skipped before the trash filter
        ' runs. IDs are added in the enumeration order of e.Items.
        For Each kvp As KeyValuePair(Of Guid, ChangeItem) In e.Items

            Dim vch = kvp.Value
            If vch.HasAnyFlag(TaskStateFlags.Checked, TaskStateFlags.Unchecked) Then Continue For

            If Me.MatchesTrashFilter(kvp.Value, testValue, includeTrashed) Then result.Add(kvp.Key)

        Next

        Return result

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' -----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns true iff the specified <see cref="ChangeItem" /> describes a change of an item
    ''' that should be processed.
    ''' </summary>
    ''' <param name="vch">A <see cref="ChangeItem" /> taken from a <see cref="ChangeSet3" />.</param>
    ''' <param name="testValue">Object that is used to identify items affected by <paramref name="vch" 
    ''' />.</param>
    ''' <param name="includeTrashed">If this parameter is True, IDs which identify affected but already
    '''   trashed items are included, otherwise they are omitted.</param>
    ''' -----------------------------------------------------------------------------------------------------
    Protected Overridable Function MatchesTrashFilter(
                vch As ChangeItem,
                testValue As Object,
                includeTrashed As Boolean
            ) As Boolean

        ' Stays -2 when vch.Model.Table is not a PositionedTableBase(Of T0). l and j then receive
        ' -2 together with the False fallback.
        Dim trashedColumnIndex As Integer = -2
        Dim mt = If(TypeOf vch.Model Is RecordStore(Of T0), DirectCast(vch.Model, RecordStore(Of T0)).DbTable, Nothing)
        If mt IsNot Nothing Then
            trashedColumnIndex = mt.TrashedColumn.Index
        End If

        ' With includeTrashed True, the result is False whenever l reads True for the trashed
        ' column; otherwise it is True for a new item or when j reads True. With includeTrashed
        ' False, the result is True only when l reads True and j reads False. Both reads fall back
        ' to False.
        If includeTrashed Then

            If vch.ValueAfter(Of Boolean)(trashedColumnIndex, False) Then Return False

            If vch.NewItem Then Return True
            If vch.ValueBefore(Of Boolean)(trashedColumnIndex, False) Then Return True

        Else

            If Not vch.ValueAfter(Of Boolean)(trashedColumnIndex, False) Then
                Return False
            Else
                If vch.ValueBefore(Of Boolean)(trashedColumnIndex, False) Then Return False
                Return True
            End If

        End If

        Return False

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Overridable Sub Refresh() _
      Implements ITaskTable.Refresh
        ReadOnlyTableFactory.o(Of Guid, T0)(Me.DbTable.InternalTable, Me.DbTable.InternalTable.SelectKeys(Me.DbTable.CND.Trashed))
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub ApplyToItem(
                item As T0,
                propertyChange As TaskStateFlags
            )

        Me.ApplyToItems({item}, propertyChange)

    End Sub

    Public Sub ApplyToItems(
                items As IEnumerable(Of T0),
                propertyChange As TaskStateFlags
            )
        Me.ApplyToItemsWith(items, propertyChange, Nothing)
    End Sub

    Protected Sub ApplyToItemsWith(
                items As IEnumerable(Of T0),
                propertyChange As TaskStateFlags,
                adjustChange As ChangeFactory
            )
        Dim ve = Me.BuildChangeSet(items, propertyChange, adjustChange)
        Me.AddTask(ve)
    End Sub

    Protected Sub ApplyDefaultAction(item As T0)
        Me.BuildChangeSet({item}, TaskStateFlags.None)
    End Sub

    ''' <summary>
    ''' Builds the change set and writes all items to the table, but raises nothing itself.
    ''' ApplyToItemsWith queues the result through AddTask, while ApplyDefaultAction discards it, so
    ''' only the write takes effect there. A null items argument throws ArgumentNullException before
    ''' anything is written.
    ''' </summary>
    Public Function BuildChangeSet(
                items As IEnumerable(Of T0),
                propertyChange As TaskStateFlags,
                Optional adjustChange As ChangeFactory = Nothing
            ) As ChangeSet3

        If items Is Nothing Then Throw New ArgumentNullException(StringTable.a(39199))

        Dim newItems = New List(Of T0)
        Dim trashedItems = New List(Of T0)

        ' items is enumerated here and again by bw, so a lazily built sequence runs twice. Lookup
        ' uses each item's own Table, not Me.DbTable. Items already in their table go to
        ' trashedItems only when IsDirty; clean ones are still written by bw but are left out of
        ' the change set. Items not yet in their table go to newItems.
        For Each item In items
            If item.Table.ContainsKey(item.Guid) Then
                If item.IsDirty Then trashedItems.Add(item)
            Else
                newItems.Add(item)
            End If
        Next

        ' idBcs is parallel to trashedItems, one flag per item in the same order. adjustChange,
        ' when given, may replace propertyChange per item; otherwise every entry is
        ' propertyChange.
        Dim idBcs = New List(Of TaskStateFlags)(trashedItems.Count)

        For Each item In trashedItems
            If adjustChange IsNot Nothing Then
                idBcs.Add(adjustChange(item, propertyChange))
            Else
                idBcs.Add(propertyChange)
            End If
        Next

        Dim evt = New ChangeSet3(
              Me,
              ListHelpers.Adapt(Of T0, EntityBase)(trashedItems),
              idBcs
            )

        ' The table's own row-change event is detached while bw writes the items, so the write is
        ' not reported a second time through OnRowsChanged. The Finally block re-attaches the
        ' handler even when bw throws; in that case no change set is returned.
        RemoveHandler Me.DbTable.s, AddressOf Me.OnRowsChanged

        Try

            Me.DbTable.InternalTable.bw(items)

        Finally
            AddHandler Me.DbTable.s, AddressOf Me.OnRowsChanged

        End Try

        ' The new items are merged into the same change set with the caller's flag and True, so a
        ' single notification covers both the existing and the new items.
        evt.Merge(
          New ChangeSet3(
            Me,
            ListHelpers.Adapt(Of T0, EntityBase)(newItems),
            propertyChange,
            True
          )
        )

        Return evt

    End Function

    ''' <summary>
    ''' Row changes made outside BuildChangeSet are converted and queued like any other change set.
    ''' </summary>
    Private Sub OnRowsChanged(sender As Object, e As ChangeSet2(Of Guid, T0))
        Me.AddTask(ChangeSet3.FromRowChanges(Of T0)(Me, e))
    End Sub

#End Region

#End Region

End Class
