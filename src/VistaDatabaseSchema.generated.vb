#Region "ContactColumns"

''' <summary>
''' Column set for the contact table, with seven columns at ordinals 0 to 6. Only Guid (0) and
''' Trashed (6) are NotNull; Name, Email, Telephone, Note and Color are Nullable. Each property
''' builds and caches its own ColumnDefinition2, and GetColumns gathers the cached instances in
''' ordinal order for ColumnSet2.
''' </summary>
Friend Class ContactColumns

    Inherits ColumnSet2

#Region "Column Names as Properties"

    ''' <summary>
    ''' Each column definition is built on first read and then cached in its field, so every later
    ''' read returns the same instance. The 0 is this column's position in GetColumns.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            ' _Guid is Nothing only before the first read. The first read builds the definition
            ' and every later read skips this block. For example, reading Guid twice builds one
            ' ColumnDefinition2 and returns it both times.
            If (_Guid Is Nothing) Then
                ' String 995 names the Guid column in every table here, always at ordinal 0 and
                ' NotNull. Editing that entry renames the key column in all of them.
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            ' Returns the cached field, so two reads compared with Is give True.
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' Name is ordinal 1 and Nullable. SectionColumns, BoardListColumns and ViewColumns also pass
    ''' entry 730 at ordinal 1, so all four sets store Name at the same index.
    ''' </summary>
    ReadOnly Property Name() As ColumnDefinition2
        Get
            ' Same build-once test as Guid: once _Name is set, no new definition is made.
            If (_Name Is Nothing) Then
                _Name = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(730), 1, AccessorType.Nullable)
            End If
            Return _Name
        End Get
    End Property


    ''' <summary>
    ''' Email passes entry 19288, which no other column set in this document uses. It sits at
    ''' ordinal 2 and is Nullable.
    ''' </summary>
    ReadOnly Property Email() As ColumnDefinition2
        Get
            ' The first read of Email, direct or through GetColumns, is the only time this
            ' definition is built.
            If (_Email Is Nothing) Then
                _Email = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(19288), 2, AccessorType.Nullable)
            End If
            Return _Email
        End Get
    End Property


    ''' <summary>
    ''' Telephone is ordinal 3 and Nullable, so a contact row may carry no telephone value.
    ''' </summary>
    ReadOnly Property Telephone() As ColumnDefinition2
        Get
            If (_Telephone Is Nothing) Then
                _Telephone = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1442), 3, AccessorType.Nullable)
            End If
            Return _Telephone
        End Get
    End Property


    ''' <summary>
    ''' Note is ordinal 4 and Nullable, which places it right after Telephone and before Color.
    ''' </summary>
    ReadOnly Property Note() As ColumnDefinition2
        Get
            If (_Note Is Nothing) Then
                _Note = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1496), 4, AccessorType.Nullable)
            End If
            Return _Note
        End Get
    End Property


    ''' <summary>
    ''' Color is ordinal 5 here but ordinal 2 in SectionColumns and BoardListColumns, although all
    ''' three pass entry 1501. The stored name is shared, but the index is not.
    ''' </summary>
    ReadOnly Property Color() As ColumnDefinition2

        Get
            If (_Color Is Nothing) Then
                _Color = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1501), 5, AccessorType.Nullable)
            End If

            Return _Color

        End Get

    End Property


    ''' <summary>
    ''' Here the last ordinal is 6, which is also Trashed's index in the array GetColumns returns.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                ' String 591 names Trashed in every table here. It is always NotNull and always
                ' takes the last ordinal.
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 6, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property


#End Region


#Region "Variables"


    ''' <summary>
    ''' The seven backing fields hold Nothing until their property is first read. Only the matching
    ''' getter assigns each field, so each one is written at most once, on that first read.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _Name As ColumnDefinition2

    Dim _Email As ColumnDefinition2

    Dim _Telephone As ColumnDefinition2

    Dim _Note As ColumnDefinition2

    Dim _Color As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2


#End Region


#Region "New"

    ''' <summary>
    ''' Only hands the table to ColumnSet2. No column is built here; each is built on its first
    ''' read.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        ' Only the owning table is passed on. Each getter later reads Me.TableDatabase, which this
        ' class uses but does not declare, so it comes from ColumnSet2.
        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    ''' <summary>
    ''' ColumnSet2 calls this override to get the full column list. Each call makes a new array, but
    ''' the items in it are the cached definitions, so two calls give different arrays holding the
    ''' same objects. An array seen as IList has a fixed size, so Add or Remove on the result throws
    ''' NotSupportedException.
    ''' </summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' The array order must match the ordinal passed to each ColumnDefinition2: Guid is 0 and
        ' Trashed is 6. Inserting a column means renumbering every later property as well as this
        ' list. Reading each property here also builds any column not yet created.
        Return New ColumnDefinition2() _
        {Guid, Name, Email, Telephone, Note, Color, _
        Trashed}
    End Function

#End Region


End Class

#End Region


#Region "TaskContactTable"

''' <summary>
''' Table definition for task-contact links. The constructor passes the database and the stored name
''' to TableDefinition3. CreateColumns supplies the TaskContactColumns set, and the typed Columns
''' property hands that set back without a cast at each call site.
''' </summary>
Friend Class TaskContactTable

    Inherits TableDefinition3


#Region "New"


    ''' <summary>
    ''' The final True goes to TableDefinition3 unchanged. Every table class in this document passes
    ''' True in that place.
    ''' </summary>
    Friend Sub New(database As Database_)

        ' The stored table name comes from StringTable entry 3382. CreateColumns binds
        ' TaskContactColumns to it.
        MyBase.New(database, StringTable.GetString(3382), True)
    End Sub


#End Region

#Region "Create Columns Function"


    ''' <summary>
    ''' TableDefinition3 calls this override; this class never calls it directly. The new set gets
    ''' Me, so its columns take their database from this table.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' Each call builds a new TaskContactColumns with empty backing fields.
        Return New TaskContactColumns(Me)

    End Function


#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' Columns is declared without Overrides, so it hides the base member by name. Code that holds
    ''' this object as a TableDefinition3 reaches the untyped ColumnSet2 instead. If the base
    ''' Columns is Nothing, CType returns Nothing and does not throw.
    ''' </summary>
    ReadOnly Property Columns() As TaskContactColumns
        Get

            ' Succeeds only while the base Columns holds the set built by CreateColumns above. Any
            ' other type there makes CType throw InvalidCastException.
            Return CType(MyBase.Columns, TaskContactColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "TaskContactColumns"

''' <summary>
''' Links between a task and a contact. Both foreign keys are Nullable, so readers must allow a link
''' with either side missing.
''' </summary>
Friend Class TaskContactColumns

    Inherits ColumnSet2

#Region "Column Names as Properties"

    ''' <summary>
    ''' Guid is ordinal 0 and NotNull, as in every set here, so each link row keeps its own key even
    ''' when both foreign keys are empty.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            ' Built once on the first read, then reused for every later read.
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' TaskGuid is ordinal 1 and passes entry 3361, which no other set in this document uses.
    ''' </summary>
    ReadOnly Property TaskGuid() As ColumnDefinition2
        Get
            If (_TaskGuid Is Nothing) Then
                _TaskGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(3361), 1, AccessorType.Nullable)
            End If
            Return _TaskGuid
        End Get
    End Property


    ''' <summary>
    ''' ContactGuid is ordinal 2 and passes entry 3423. Swapping the two foreign keys' ordinals
    ''' would also mean swapping their places in GetColumns.
    ''' </summary>
    ReadOnly Property ContactGuid() As ColumnDefinition2
        Get
            If (_ContactGuid Is Nothing) Then
                _ContactGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(3423), 2, AccessorType.Nullable)
            End If
            Return _ContactGuid
        End Get
    End Property


    ''' <summary>
    ''' With only four columns, Trashed takes ordinal 3 here rather than a higher index.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 3, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property


#End Region


#Region "Variables"

    ''' <summary>
    ''' Four backing fields, one per column, each filled by its getter on first read and never
    ''' cleared.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _TaskGuid As ColumnDefinition2

    Dim _ContactGuid As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2

#End Region


#Region "New"

    ''' <summary>
    ''' This set keeps no state beyond the four cached fields and what ColumnSet2 keeps for the
    ''' table.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    ''' <summary>
    ''' The array has length 4, so index 3 is the highest valid index into the returned list.
    ''' </summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Order must stay Guid 0, TaskGuid 1, ContactGuid 2, Trashed 3, as passed to each
        ' ColumnDefinition2.
        Return New ColumnDefinition2() {Guid, TaskGuid, ContactGuid, Trashed}
    End Function

#End Region


End Class

#End Region


#Region "SectionTable"

''' <summary>
''' Table definition for sections. It passes entry 1588 as the stored name and pairs itself with
''' SectionColumns through CreateColumns.
''' </summary>
Friend Class SectionTable

    Inherits TableDefinition3


#Region "New"


    ''' <summary>
    ''' Only forwards the database, the stored name and True to TableDefinition3. No columns are
    ''' built here.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1588), True)
    End Sub


#End Region

#Region "Create Columns Function"


    ''' <summary>
    ''' The object returned here must be a SectionColumns, because Columns below casts the base set
    ''' to that type.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' Me ties the new set to this table, so Me.TableDatabase in its getters refers to this
        ' table's database.
        Return New SectionColumns(Me)

    End Function


#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' This property hides the base Columns by name and returns the same object, typed as
    ''' SectionColumns.
    ''' </summary>
    ReadOnly Property Columns() As SectionColumns
        Get

            ' The cast works only while the base still holds the set built by CreateColumns. Any
            ' other type throws InvalidCastException, and Nothing passes through as Nothing.
            Return CType(MyBase.Columns, SectionColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "SectionColumns"

''' <summary>
''' Same layout, string ids, ordinals and nullability as BoardListColumns. A change meant for both
''' must be made twice.
''' </summary>
Friend Class SectionColumns
    Inherits ColumnSet2


#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull, the same index and nullability it has in every other set in
    ''' this document.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            ' The definition is built once, either here or through GetColumns, whichever reads it
            ' first.
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' Name is ordinal 1 and Nullable, so a section row may be stored without a name.
    ''' </summary>
    ReadOnly Property Name() As ColumnDefinition2
        Get
            If (_Name Is Nothing) Then
                _Name = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(730), 1, AccessorType.Nullable)
            End If
            Return _Name
        End Get
    End Property


    ''' <summary>
    ''' Color is ordinal 2 here; ContactColumns passes the same entry, 1501, at ordinal 5.
    ''' </summary>
    ReadOnly Property Color() As ColumnDefinition2
        Get
            If (_Color Is Nothing) Then
                _Color = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1501), 2, AccessorType.Nullable)
            End If
            Return _Color
        End Get
    End Property


    ''' <summary>
    ''' Position passes entry 1345 at ordinal 3. BoardListColumns uses the same index, while
    ''' ViewColumns has it at 4.
    ''' </summary>
    ReadOnly Property Position() As ColumnDefinition2
        Get
            If (_Position Is Nothing) Then
                ' Position is NotNull while NextSiblingGuid is Nullable, so every row needs a
                ' position even when it has no next sibling.
                _Position = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(1345), 3, AccessorType.NotNull)
            End If
            Return _Position
        End Get
    End Property


    ''' <summary>
    ''' NextSiblingGuid is ordinal 4, between Position and Trashed, and may be empty.
    ''' </summary>
    ReadOnly Property NextSiblingGuid() As ColumnDefinition2
        Get
            If (_NextSiblingGuid Is Nothing) Then
                ' String 1406 also names NextSiblingGuid in BoardListColumns and ViewColumns.
                _NextSiblingGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1406), 4, AccessorType.Nullable)
            End If
            Return _NextSiblingGuid
        End Get
    End Property


    ''' <summary>
    ''' Trashed is ordinal 5, the last of this set's six columns.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 5, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property


#End Region


#Region "Variables"

    ''' <summary>
    ''' Six backing fields. Their declaration order has no effect on ordinals; only the numbers
    ''' passed in the getters and the order in GetColumns count.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _Name As ColumnDefinition2

    Dim _Color As ColumnDefinition2

    Dim _Position As ColumnDefinition2

    Dim _NextSiblingGuid As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2

#End Region


#Region "New"

    ''' <summary>
    ''' Forwards the table to ColumnSet2. Column definitions are built later, when their properties
    ''' are read.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    ''' <summary>
    ''' If GetColumns is the first reader, it builds all six definitions in array order, from Guid
    ''' to Trashed.
    ''' </summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Order matches ordinals 0 to 5 set in the getters above. Position (3) and NextSiblingGuid
        ' (4) must keep their places here and there together.
        Return New ColumnDefinition2() {Guid, Name, Color, Position, NextSiblingGuid, Trashed}
    End Function

#End Region


End Class

#End Region


#Region "BoardListTable"

''' <summary>
''' Table definition for board lists. It passes entry 1571 as the stored name and binds
''' BoardListColumns, whose layout matches SectionColumns.
''' </summary>
Friend Class BoardListTable

    Inherits TableDefinition3


#Region "New"

    ''' <summary>
    ''' Passes the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1571), True)

    End Sub

#End Region


#Region "Create Columns Function"

    ''' <summary>
    ''' Columns below casts to BoardListColumns, so this override and that cast must name the same
    ''' type.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' A new set with empty caches, tied to this table through Me.
        Return New BoardListColumns(Me)

    End Function

#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name, so code holding a TableDefinition3 reference gets the
    ''' untyped set.
    ''' </summary>
    ReadOnly Property Columns() As BoardListColumns
        Get
            ' Throws InvalidCastException if the base set is not a BoardListColumns. Nothing
            ' passes through unchanged.
            Return CType(MyBase.Columns, BoardListColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "BoardListColumns"

''' <summary>
''' Six-column set for board lists. Guid (0), Position (3) and Trashed (5) are NotNull; Name (1),
''' Color (2) and NextSiblingGuid (4) are Nullable. Each getter caches its definition on first read.
''' </summary>
Friend Class BoardListColumns
    Inherits ColumnSet2


#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull, passing entry 995 like every other Guid here.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' Name is ordinal 1 and Nullable, the same as in SectionColumns.
    ''' </summary>
    ReadOnly Property Name() As ColumnDefinition2
        Get
            If (_Name Is Nothing) Then
                _Name = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(730), 1, AccessorType.Nullable)
            End If
            Return _Name
        End Get
    End Property


    ''' <summary>
    ''' Color is ordinal 2 and Nullable, passing entry 1501.
    ''' </summary>
    ReadOnly Property Color() As ColumnDefinition2
        Get
            If (_Color Is Nothing) Then
                _Color = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1501), 2, AccessorType.Nullable)
            End If
            Return _Color
        End Get
    End Property


    ''' <summary>
    ''' Position is NotNull at ordinal 3, so every board-list row must carry a position value.
    ''' </summary>
    ReadOnly Property Position() As ColumnDefinition2
        Get
            If (_Position Is Nothing) Then
                _Position = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(1345), 3, AccessorType.NotNull)
            End If
            Return _Position
        End Get
    End Property


    ''' <summary>
    ''' NextSiblingGuid passes entry 1406 at ordinal 4 and may be empty.
    ''' </summary>
    ReadOnly Property NextSiblingGuid() As ColumnDefinition2
        Get
            If (_NextSiblingGuid Is Nothing) Then
                _NextSiblingGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1406), 4, AccessorType.Nullable)
            End If
            Return _NextSiblingGuid
        End Get
    End Property


    ''' <summary>
    ''' Trashed is ordinal 5 and NotNull, the last index in this set.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 5, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property


#End Region


#Region "Variables"

    ''' <summary>
    ''' One backing field per column; each stays Nothing until its getter first runs.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _Name As ColumnDefinition2

    Dim _Color As ColumnDefinition2

    Dim _Position As ColumnDefinition2

    Dim _NextSiblingGuid As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2

#End Region


#Region "New"

    ''' <summary>
    ''' Only passes the owning table to ColumnSet2.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Same order and ordinals as SectionColumns.GetColumns. A change to one layout is not
        ' carried to the other.
        Return New ColumnDefinition2() {Guid, Name, Color, Position, NextSiblingGuid, Trashed}
    End Function

#End Region


End Class

#End Region


#Region "ViewTable"

''' <summary>
''' Table definition for views. It passes entry 1713 as the stored name and pairs with ViewColumns,
''' which has seven columns rather than the six of the section and board-list sets.
''' </summary>
Friend Class ViewTable

    Inherits TableDefinition3


#Region "New"

    ''' <summary>
    ''' Forwards the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1713), True)

    End Sub

#End Region


#Region "Create Columns Function"

    ''' <summary>
    ''' Must yield a ViewColumns, since the typed Columns property casts the base set to that class.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' Builds a new set tied to this table, with all seven caches empty.
        Return New ViewColumns(Me)

    End Function


#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns the same object typed as ViewColumns.
    ''' </summary>
    ReadOnly Property Columns() As ViewColumns
        Get
            ' A base set of another type makes CType throw InvalidCastException; Nothing yields
            ' Nothing.
            Return CType(MyBase.Columns, ViewColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "ViewColumns"

''' <summary>
''' ViewMode and LogicGuid sit between Name and Position, which shifts Position to ordinal 4 here.
''' </summary>
Friend Class ViewColumns
    Inherits ColumnSet2

#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull, as in every set here.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' Name is ordinal 1 and Nullable, matching the other sets that have a Name column.
    ''' </summary>
    ReadOnly Property Name() As ColumnDefinition2
        Get
            If (_Name Is Nothing) Then
                _Name = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(730), 1, AccessorType.Nullable)
            End If
            Return _Name
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 2 in this set but ordinal 1 in FilterColumns, FilterRuleColumns,
    ''' ForeignRuleColumns, ColumnRuleColumns and DateFilterColumns.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                ' String 1861 names LogicGuid in views, filters and all four rule tables. Editing
                ' that entry renames the column in every one of them.
                _LogicGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1861), 2, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property


    ''' <summary>
    ''' ViewMode passes entry 1705, which only this set uses, at ordinal 3, and it is Nullable.
    ''' </summary>
    ReadOnly Property ViewMode() As ColumnDefinition2
        Get
            If (_ViewMode Is Nothing) Then
                _ViewMode = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(1705), 3, AccessorType.Nullable)
            End If
            Return _ViewMode
        End Get
    End Property

    ''' <summary>
    ''' Position keeps NotNull here, at ordinal 4.
    ''' </summary>
    ReadOnly Property Position() As ColumnDefinition2
        Get
            If (_Position Is Nothing) Then
                _Position = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(1345), 4, AccessorType.NotNull)
            End If
            Return _Position
        End Get
    End Property


    ''' <summary>
    ''' NextSiblingGuid is ordinal 5 here, one later than in SectionColumns and BoardListColumns,
    ''' where it is 4.
    ''' </summary>
    ReadOnly Property NextSiblingGuid() As ColumnDefinition2
        Get
            If (_NextSiblingGuid Is Nothing) Then
                _NextSiblingGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1406), 5, AccessorType.Nullable)
            End If
            Return _NextSiblingGuid
        End Get
    End Property


    ''' <summary>
    ''' Trashed is ordinal 6, the last of seven.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 6, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property

#End Region


#Region "Variables"

    ''' <summary>
    ''' Seven backing fields. LogicGuid is declared before ViewMode, which matches their ordinals 2
    ''' and 3, but the declaration order itself sets nothing.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _Name As ColumnDefinition2


    Dim _LogicGuid As ColumnDefinition2

    Dim _ViewMode As ColumnDefinition2


    Dim _Position As ColumnDefinition2

    Dim _NextSiblingGuid As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2

#End Region


#Region "New"

    ''' <summary>
    ''' Forwards the table and builds no columns.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    ''' <summary>
    ''' For example, index 2 of the returned list is LogicGuid and index 4 is Position, each
    ''' matching the ordinal passed in its getter.
    ''' </summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Order matches ordinals 0 to 6. ViewMode is 3, so Position is 4 here, one later than in
        ' the section and board sets.
        Return New ColumnDefinition2() {Guid, Name, LogicGuid, _
            ViewMode, Position, NextSiblingGuid, Trashed}
    End Function

#End Region

End Class

#End Region


#Region "FilterTable3"

''' <summary>
''' The class is FilterTable3, but its column set is FilterColumns. The Columns cast below depends
''' on that pairing.
''' </summary>
Friend Class FilterTable3

    Inherits TableDefinition3


#Region "New"


    ''' <summary>
    ''' Passes entry 1904 as the stored name, with the database and True, to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1904), True)

    End Sub


#End Region

#Region "Create Columns Function"

    ''' <summary>
    ''' This override and the cast in Columns below both name FilterColumns and must change
    ''' together.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' Each call gives a new FilterColumns bound to this table.
        Return New FilterColumns(Me)

    End Function


#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns the set typed as FilterColumns.
    ''' </summary>
    ReadOnly Property Columns() As FilterColumns
        Get

            ' Throws InvalidCastException if the base holds any other set type; Nothing comes back
            ' as Nothing.
            Return CType(MyBase.Columns, FilterColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "FilterColumns"

''' <summary>
''' Apart from Guid and Trashed, every column here is Nullable, including TableName, Aggregate and
''' LogicOperator.
''' </summary>
Friend Class FilterColumns

    Inherits ColumnSet2


#Region "Column Names as Properties"

    ''' <summary>
    ''' Guid is ordinal 0 and NotNull, passing entry 995.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 1 here, as in the rule and date-filter sets.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                _LogicGuid = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(1861), 1, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property

    ''' <summary>
    ''' TableName passes entry 1206 at ordinal 2. No other set in this document uses that entry.
    ''' </summary>
    ReadOnly Property TableName() As ColumnDefinition2
        Get
            If (_TableName Is Nothing) Then
                _TableName = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1206), 2, AccessorType.Nullable)
            End If
            Return _TableName
        End Get
    End Property


    ''' <summary>
    ''' Aggregate passes entry 1684 at ordinal 3.
    ''' </summary>
    ReadOnly Property Aggregate() As ColumnDefinition2
        Get
            If (_Aggregate Is Nothing) Then
                _Aggregate = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1684), 3, AccessorType.Nullable)
            End If
            Return _Aggregate
        End Get
    End Property


    ''' <summary>
    ''' LogicOperator passes entry 1666 at ordinal 4.
    ''' </summary>
    ReadOnly Property LogicOperator() As ColumnDefinition2
        Get
            If (_LogicOperator Is Nothing) Then
                _LogicOperator = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1666), 4, AccessorType.Nullable)
            End If
            Return _LogicOperator
        End Get
    End Property


    ''' <summary>
    ''' Tag passes entry 1725 at ordinal 5, just before Trashed.
    ''' </summary>
    ReadOnly Property Tag() As ColumnDefinition2

        Get
            If (_Tag Is Nothing) Then
                _Tag = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1725), 5, AccessorType.Nullable)
            End If

            Return _Tag

        End Get

    End Property


    ''' <summary>
    ''' Trashed is ordinal 6 and NotNull, one of the two columns in this set that must hold a value.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 6, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property

#End Region

#Region "Variables"

    ''' <summary>
    ''' Seven backing fields, each assigned only by its own getter on first read.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _LogicGuid As ColumnDefinition2

    Dim _TableName As ColumnDefinition2

    Dim _Aggregate As ColumnDefinition2

    Dim _LogicOperator As ColumnDefinition2

    Dim _Tag As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2


#End Region

#Region "New"

    ''' <summary>
    ''' Hands the table to ColumnSet2 and does nothing more.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region

#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Order matches ordinals 0 to 6 set in the getters. A new column belongs before Trashed
        ' only if Trashed's ordinal is raised to match.
        Return New ColumnDefinition2() {Guid, LogicGuid, TableName, _
    Aggregate, LogicOperator, Tag, Trashed}

    End Function

#End Region


End Class

#End Region


#Region "FilterRuleTable"

''' <summary>
''' Table definition for filter rules. It passes entry 2028 as the stored name and binds
''' FilterRuleColumns, the widest set in this document with nine columns.
''' </summary>
Friend Class FilterRuleTable

    Inherits TableDefinition3


#Region "New"

    ''' <summary>
    ''' Forwards the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(2028), True)

    End Sub

#End Region


#Region "Create Columns Function"

    ''' <summary>
    ''' Columns below casts to FilterRuleColumns, so the type built here fixes what that property
    ''' can return.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' A new set tied to this table, with all nine caches empty.
        Return New FilterRuleColumns(Me)

    End Function

#End Region

#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns the set typed as FilterRuleColumns.
    ''' </summary>
    ReadOnly Property Columns() As FilterRuleColumns
        Get

            ' CType throws InvalidCastException if the base set has another type; Nothing passes
            ' through.
            Return CType(MyBase.Columns, FilterRuleColumns)
        End Get
    End Property

#End Region

End Class

#End Region


#Region "FilterRuleColumns"

''' <summary>
''' Unlike ForeignRuleColumns, this set holds Column, ForeignGuid and Value as well as
''' ForeignTableName and ForeignColumn.
''' </summary>
Friend Class FilterRuleColumns

    Inherits ColumnSet2


#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 1 and Nullable, passing entry 1861.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                _LogicGuid = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(1861), 1, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property

    ''' <summary>
    ''' Condition is ordinal 2 and Nullable.
    ''' </summary>
    ReadOnly Property Condition() As ColumnDefinition2
        Get
            If (_Condition Is Nothing) Then
                _Condition = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1901), 2, AccessorType.Nullable)
            End If
            Return _Condition
        End Get
    End Property

    ''' <summary>
    ''' String 1959 also names DateFilterColumns.Column, at ordinal 2 there.
    ''' </summary>
    ReadOnly Property Column() As ColumnDefinition2
        Get
            ' Built once; later reads, including those made by GetColumns, return the same
            ' instance.
            If (_Column Is Nothing) Then
                _Column = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1959), 3, AccessorType.Nullable)
            End If
            Return _Column
        End Get
    End Property


    ''' <summary>
    ''' ForeignTableName passes entry 1556 at ordinal 4 here.
    ''' </summary>
    ReadOnly Property ForeignTableName() As ColumnDefinition2
        Get
            If (_ForeignTableName Is Nothing) Then
                _ForeignTableName = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1556), 4, AccessorType.Nullable)
            End If
            Return _ForeignTableName
        End Get
    End Property


    ''' <summary>
    ''' ForeignGuid appears only in this set. ForeignRuleColumns has ForeignTableName and
    ''' ForeignColumn but no ForeignGuid.
    ''' </summary>
    ReadOnly Property ForeignGuid() As ColumnDefinition2
        Get
            ' Like the other foreign columns, ForeignGuid is Nullable, here at ordinal 5.
            If (_ForeignGuid Is Nothing) Then
                _ForeignGuid = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1595), 5, AccessorType.Nullable)
            End If
            Return _ForeignGuid
        End Get
    End Property


    ''' <summary>
    ''' Value passes entry 19392 at ordinal 6 and is Nullable.
    ''' </summary>
    ReadOnly Property Value() As ColumnDefinition2

        Get
            If (_Value Is Nothing) Then
                _Value = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(19392), 6, AccessorType.Nullable)
            End If

            Return _Value

        End Get

    End Property


    ''' <summary>
    ''' ForeignColumn passes entry 1618 at ordinal 7, after Value rather than next to
    ''' ForeignTableName.
    ''' </summary>
    ReadOnly Property ForeignColumn() As ColumnDefinition2
        Get
            If (_ForeignColumn Is Nothing) Then
                _ForeignColumn = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1618), 7, AccessorType.Nullable)
            End If
            Return _ForeignColumn
        End Get
    End Property

    ''' <summary>
    ''' Trashed is ordinal 8, the highest index in this set.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 8, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property

#End Region


#Region "Variables"


    ''' <summary>
    ''' Nine backing fields, one per column, each set only by its getter.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _LogicGuid As ColumnDefinition2

    Dim _Condition As ColumnDefinition2

    Dim _Column As ColumnDefinition2

    Dim _ForeignTableName As ColumnDefinition2

    Dim _ForeignGuid As ColumnDefinition2

    Dim _Value As ColumnDefinition2

    Dim _ForeignColumn As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2


#End Region


#Region "New"

    ''' <summary>
    ''' Passes the table to ColumnSet2; no definitions are built yet.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Nine columns, ordinals 0 to 8 in this order. Value is 6 and ForeignColumn 7, so the list
        ' is not grouped by the foreign columns.
        Return New ColumnDefinition2() {Guid, LogicGuid, Condition, _
             Column, ForeignTableName, ForeignGuid, Value, ForeignColumn, Trashed}

    End Function

#End Region


End Class

#End Region


#Region "ForeignRuleTable"

''' <summary>
''' Table definition for foreign rules. It passes entry 1613 as the stored name and binds
''' ForeignRuleColumns.
''' </summary>
Friend Class ForeignRuleTable

    Inherits TableDefinition3


#Region "New"

    ''' <summary>
    ''' Forwards the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1613), True)

    End Sub

#End Region


#Region "Create Columns Function"

    ''' <summary>
    ''' Must return ForeignRuleColumns to match the cast in Columns below.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' A new set bound to this table through Me.
        Return New ForeignRuleColumns(Me)

    End Function

#End Region

#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns it typed as ForeignRuleColumns.
    ''' </summary>
    ReadOnly Property Columns() As ForeignRuleColumns
        Get

            ' Any other set type in the base makes this throw InvalidCastException; Nothing yields
            ' Nothing.
            Return CType(MyBase.Columns, ForeignRuleColumns)
        End Get
    End Property

#End Region

End Class

#End Region


#Region "ForeignRuleColumns"

''' <summary>
''' The same stored names take other ordinals than in FilterRuleColumns. ForeignTableName is 3 here
''' and 4 there; ForeignColumn is 4 here and 7 there. Use the property, never an index copied from
''' the other set.
''' </summary>
Friend Class ForeignRuleColumns

    Inherits ColumnSet2


#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 1, passing entry 1861.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                _LogicGuid = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(1861), 1, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property

    ''' <summary>
    ''' String 1901 names Condition here, in FilterRuleColumns and in ColumnRuleColumns, always at
    ''' ordinal 2.
    ''' </summary>
    ReadOnly Property Condition() As ColumnDefinition2
        Get
            If (_Condition Is Nothing) Then
                _Condition = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1901), 2, AccessorType.Nullable)
            End If
            Return _Condition
        End Get
    End Property


    ''' <summary>
    ''' ForeignTableName is ordinal 3 here, directly after Condition.
    ''' </summary>
    ReadOnly Property ForeignTableName() As ColumnDefinition2
        Get
            If (_ForeignTableName Is Nothing) Then
                _ForeignTableName = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1556), 3, AccessorType.Nullable)
            End If
            Return _ForeignTableName
        End Get
    End Property


    ''' <summary>
    ''' ForeignColumn is ordinal 4 here, right after ForeignTableName.
    ''' </summary>
    ReadOnly Property ForeignColumn() As ColumnDefinition2
        Get
            If (_ForeignColumn Is Nothing) Then
                _ForeignColumn = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1618), 4, AccessorType.Nullable)
            End If
            Return _ForeignColumn
        End Get
    End Property


    ''' <summary>
    ''' String 1947 also names Column1 in ColumnRuleColumns, at ordinal 3 there.
    ''' </summary>
    ReadOnly Property Column1() As ColumnDefinition2
        Get
            ' Built on first read, whether that read comes from this property or from GetColumns.
            If (_Column1 Is Nothing) Then
                _Column1 = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1947), 5, AccessorType.Nullable)
            End If
            Return _Column1
        End Get
    End Property


    ''' <summary>
    ''' Column1Value passes entry 1652 at ordinal 6.
    ''' </summary>
    ReadOnly Property Column1Value() As ColumnDefinition2
        Get
            If (_Column1Value Is Nothing) Then
                _Column1Value = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1652), 6, AccessorType.Nullable)
            End If
            Return _Column1Value
        End Get
    End Property


    ''' <summary>
    ''' Column1Condition passes entry 1638 at ordinal 7, just before Trashed.
    ''' </summary>
    ReadOnly Property Column1Condition() As ColumnDefinition2
        Get
            If (_Column1Condition Is Nothing) Then
                _Column1Condition = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1638), 7, AccessorType.Nullable)
            End If
            Return _Column1Condition
        End Get
    End Property

    ''' <summary>
    ''' Trashed is ordinal 8 and NotNull.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 8, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property

#End Region


#Region "Variables"


    ''' <summary>
    ''' Nine backing fields, matching the nine entries of GetColumns.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _LogicGuid As ColumnDefinition2

    Dim _Condition As ColumnDefinition2

    Dim _ForeignTableName As ColumnDefinition2

    Dim _ForeignColumn As ColumnDefinition2

    Dim _Column1 As ColumnDefinition2

    Dim _Column1Value As ColumnDefinition2

    Dim _Column1Condition As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2


#End Region


#Region "New"

    ''' <summary>
    ''' Only hands the table to ColumnSet2.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region


#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Nine columns, ordinals 0 to 8 in this order. The shared names sit at other indexes than
        ' in FilterRuleColumns.
        Return New ColumnDefinition2() {Guid, LogicGuid, Condition, _
             ForeignTableName, ForeignColumn, Column1, Column1Value, Column1Condition, Trashed}

    End Function

#End Region


End Class

#End Region


#Region "ColumnRuleTable"

''' <summary>
''' Table definition for column rules. It passes entry 1884 as the stored name and binds
''' ColumnRuleColumns.
''' </summary>
Friend Class ColumnRuleTable

    Inherits TableDefinition3


#Region "New"


    ''' <summary>
    ''' Forwards the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1884), True)

    End Sub


#End Region

#Region "Create Columns Function"

    ''' <summary>
    ''' Columns below casts to ColumnRuleColumns, so the type built here must stay the same.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' A new set tied to this table, with all eight caches empty.
        Return New ColumnRuleColumns(Me)

    End Function


#End Region

#Region "Columns as a property"

    ''' <summary>
    ''' Hides the base Columns by name and returns it typed as ColumnRuleColumns.
    ''' </summary>
    ReadOnly Property Columns() As ColumnRuleColumns
        Get
            ' Throws InvalidCastException if the base set is of another type; Nothing passes
            ' through.
            Return CType(MyBase.Columns, ColumnRuleColumns)
        End Get
    End Property


#End Region

End Class

#End Region


#Region "ColumnRuleColumns"

''' <summary>
''' Eight-column set for column rules, at ordinals 0 to 7. Guid and Trashed are NotNull and the
''' other six are Nullable. Each getter caches its definition; two getters use fields whose names
''' differ from the property names.
''' </summary>
Friend Class ColumnRuleColumns

    Inherits ColumnSet2

#Region "Column Names as Properties"

    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                ' This class reaches TableDatabase without Me, unlike the other column sets. With
                ' no local of that name, it is the same inherited member.
                _Guid = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 1 and Nullable.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                _LogicGuid = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(1861), 1, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property


    ''' <summary>
    ''' Condition is ordinal 2, passing entry 1901.
    ''' </summary>
    ReadOnly Property Condition() As ColumnDefinition2
        Get
            If (_Condition Is Nothing) Then
                _Condition = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(1901), 2, AccessorType.Nullable)
            End If
            Return _Condition
        End Get
    End Property

    ''' <summary>
    ''' Column1 is ordinal 3 here; ForeignRuleColumns passes the same entry, 1947, at ordinal 5.
    ''' </summary>
    ReadOnly Property Column1() As ColumnDefinition2
        Get
            If (_Column1 Is Nothing) Then
                _Column1 = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(1947), 3, AccessorType.Nullable)
            End If
            Return _Column1
        End Get
    End Property


    ''' <summary>
    ''' Backed by _Operation, and Value below by _ValueColumn. These field names do not follow the
    ''' property names, so rename property and field as pairs.
    ''' </summary>
    ReadOnly Property ColumnOperation() As ColumnDefinition2
        Get
            If (_Operation Is Nothing) Then
                _Operation = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(1939), 4, AccessorType.Nullable)
            End If
            Return _Operation
        End Get
    End Property


    ''' <summary>
    ''' Column2 passes entry 1920 at ordinal 5, after ColumnOperation, and is Nullable.
    ''' </summary>
    ReadOnly Property Column2() As ColumnDefinition2
        Get
            If (_Column2 Is Nothing) Then
                _Column2 = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(1920), 5, AccessorType.Nullable)
            End If
            Return _Column2
        End Get
    End Property


    ''' <summary>
    ''' String 19392 is also the stored name of FilterRuleColumns.Value, at ordinal 6 in both
    ''' tables.
    ''' </summary>
    ReadOnly Property Value() As ColumnDefinition2
        Get
            If (_ValueColumn Is Nothing) Then
                _ValueColumn = New ColumnDefinition2(TableDatabase, _
                    StringTable.GetString(19392), 6, AccessorType.Nullable)
            End If
            Return _ValueColumn
        End Get
    End Property


    ''' <summary>
    ''' Trashed is ordinal 7, the last of eight.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(TableDatabase, _
                     StringTable.GetString(591), 7, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property
#End Region

#Region "Variables"

    ''' <summary>
    ''' Eight backing fields. _Operation backs ColumnOperation and _ValueColumn backs Value; the
    ''' rest match their property names.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _LogicGuid As ColumnDefinition2

    Dim _Condition As ColumnDefinition2

    Dim _Column1 As ColumnDefinition2

    Dim _Operation As ColumnDefinition2

    Dim _Column2 As ColumnDefinition2

    Dim _ValueColumn As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2

#End Region

#Region "New"

    ''' <summary>
    ''' Forwards the table and builds no columns.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region

#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Eight columns, ordinals 0 to 7 in this order. ColumnOperation sits between the two
        ' compared columns.
        Return New ColumnDefinition2() {Guid, LogicGuid, Condition, _
    Column1, ColumnOperation, Column2, Value, Trashed}

    End Function

#End Region

End Class

#End Region


#Region "DateFilterTable"

''' <summary>
''' Table definition for date filters. It passes entry 1976 as the stored name and binds
''' DateFilterColumns through CreateColumns.
''' </summary>
Friend Class DateFilterTable

    Inherits TableDefinition3

#Region "New"

    ''' <summary>
    ''' Passes the database, the stored name and True to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(1976), True)

    End Sub

#End Region

#Region "Create Columns Function"

    ''' <summary>
    ''' Returns a fresh DateFilterColumns bound to this table. Columns below casts the base set back
    ''' to that type.
    ''' </summary>
    Protected Overrides Function CreateColumns() _
        As ColumnSet2

        ' Me makes this table the owner of the new set's columns.
        Return New DateFilterColumns(Me)

    End Function

#End Region

#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns the set typed as DateFilterColumns.
    ''' </summary>
    ReadOnly Property Columns() As DateFilterColumns
        Get
            ' An unexpected set type in the base makes CType throw InvalidCastException; Nothing
            ' comes back as Nothing.
            Return CType(MyBase.Columns, DateFilterColumns)
        End Get
    End Property

#End Region

End Class

#End Region


#Region "DateFilterColumns"

''' <summary>
''' All date settings, including IncludeNull and IncludeExpired, are Nullable. Only Guid and Trashed
''' must hold a value.
''' </summary>
Friend Class DateFilterColumns
    Inherits ColumnSet2

#Region "Column Names as Properties"


    ''' <summary>
    ''' Guid is ordinal 0 and NotNull.
    ''' </summary>
    ReadOnly Property Guid() As ColumnDefinition2
        Get
            If (_Guid Is Nothing) Then
                _Guid = New ColumnDefinition2(Me.TableDatabase, _
                            StringTable.GetString(995), 0, AccessorType.NotNull)
            End If
            Return _Guid
        End Get
    End Property


    ''' <summary>
    ''' LogicGuid is ordinal 1, passing entry 1861.
    ''' </summary>
    ReadOnly Property LogicGuid() As ColumnDefinition2
        Get
            If (_LogicGuid Is Nothing) Then
                _LogicGuid = New ColumnDefinition2(Me.TableDatabase, _
                StringTable.GetString(1861), 1, AccessorType.Nullable)
            End If
            Return _LogicGuid
        End Get
    End Property

    ''' <summary>
    ''' Column passes entry 1959 at ordinal 2 here; FilterRuleColumns passes the same entry at
    ''' ordinal 3.
    ''' </summary>
    ReadOnly Property Column() As ColumnDefinition2
        Get
            If (_Column Is Nothing) Then
                _Column = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1959), 2, AccessorType.Nullable)
            End If
            Return _Column
        End Get
    End Property


    ''' <summary>
    ''' DateValue passes entry 2014 at ordinal 3.
    ''' </summary>
    ReadOnly Property DateValue() As ColumnDefinition2
        Get
            If (_DateValue Is Nothing) Then
                _DateValue = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(2014), 3, AccessorType.Nullable)
            End If
            Return _DateValue
        End Get
    End Property


    ''' <summary>
    ''' DateType passes entry 2005 at ordinal 4.
    ''' </summary>
    ReadOnly Property DateType() As ColumnDefinition2
        Get
            If (_DateType Is Nothing) Then
                _DateType = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(2005), 4, AccessorType.Nullable)
            End If
            Return _DateType
        End Get
    End Property


    ''' <summary>
    ''' IncludeNull passes entry 1987 at ordinal 5.
    ''' </summary>
    ReadOnly Property IncludeNull() As ColumnDefinition2

        Get
            If (_IncludeNull Is Nothing) Then
                _IncludeNull = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(1987), 5, AccessorType.Nullable)
            End If

            Return _IncludeNull

        End Get

    End Property


    ''' <summary>
    ''' IncludeExpired passes entry 2044 at ordinal 6, just before Trashed.
    ''' </summary>
    ReadOnly Property IncludeExpired() As ColumnDefinition2
        Get
            If (_IncludeExpired Is Nothing) Then
                _IncludeExpired = New ColumnDefinition2(Me.TableDatabase, _
                    StringTable.GetString(2044), 6, AccessorType.Nullable)
            End If
            Return _IncludeExpired
        End Get
    End Property

    ''' <summary>
    ''' Trashed is ordinal 7 and NotNull.
    ''' </summary>
    ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If (_Trashed Is Nothing) Then
                _Trashed = New ColumnDefinition2(Me.TableDatabase, _
                     StringTable.GetString(591), 7, AccessorType.NotNull)
            End If
            Return _Trashed
        End Get
    End Property

#End Region


#Region "Variables"

    ''' <summary>
    ''' Eight backing fields, each filled only by its own getter.
    ''' </summary>
    Dim _Guid As ColumnDefinition2

    Dim _LogicGuid As ColumnDefinition2

    Dim _Column As ColumnDefinition2

    Dim _DateValue As ColumnDefinition2

    Dim _DateType As ColumnDefinition2

    Dim _IncludeNull As ColumnDefinition2

    Dim _IncludeExpired As ColumnDefinition2

    Dim _Trashed As ColumnDefinition2


#End Region


#Region "New"

    ''' <summary>
    ''' Passes the table to ColumnSet2; the columns are built later, when read.
    ''' </summary>
    Friend Sub New(table As TableDefinition3)

        MyBase.New(table)

    End Sub

#End Region

#Region "Returns all the columns as an IList(Of ColumnDefinition2)"

    ''' <summary>
    ''' For example, index 3 of the returned list is DateValue and index 6 is IncludeExpired, each
    ''' matching its getter's ordinal.
    ''' </summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)

        ' Eight columns, ordinals 0 to 7 in this order, with Trashed last at 7.
        Return New ColumnDefinition2() {Guid, LogicGuid, Column, _
    DateValue, DateType, IncludeNull, IncludeExpired, Trashed}


    End Function

#End Region

End Class

#End Region

#Region "ExpiryTable"

''' <summary>
''' Table for the expiry list. Its column set is ModifiedTaskContactLink_TableStructure, not a class
''' named after this table.
''' </summary>
Friend Class ExpiryTable
    Inherits TableDefinition3


#Region "New"


    ''' <summary>
    ''' Passes entry 3400 as the stored name, with the database and True, to TableDefinition3.
    ''' </summary>
    Friend Sub New(database As Database_)

        MyBase.New(database, StringTable.GetString(3400), True)

    End Sub

#End Region

#Region "Create Columns Function"


    ''' <summary>
    ''' The Columns property below casts to ModifiedTaskContactLink_TableStructure, so this return
    ''' type fixes what that property can yield.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2

        ' Columns below casts to ModifiedTaskContactLink_TableStructure, the same type built here.
        ' Change both together, or the cast throws InvalidCastException.
        Return New ModifiedTaskContactLink_TableStructure(Me)

    End Function


#End Region


#Region "Columns as a property"


    ''' <summary>
    ''' Hides the base Columns by name and returns the same set typed as
    ''' ModifiedTaskContactLink_TableStructure.
    ''' </summary>
    ReadOnly Property Columns _
        As ModifiedTaskContactLink_TableStructure
        Get
            ' Succeeds while the base set is the one CreateColumns built. If the base Columns is
            ' Nothing, the result is Nothing.
            Return CType(MyBase.Columns, _
        ModifiedTaskContactLink_TableStructure)
        End Get
    End Property


#End Region


End Class

#End Region
