' Upgrades stored data: attachment lists packed into one text column become one destination row
' per record, column records are retyped and renamed, and two new column rows are inserted after
' existing anchor rows. UpgradeTasksAndAttachments runs ConvertColumn on two source tables.
' ConvertColumn hands each row's packed text to ParseAttachmentRecords, which walks the tokens
' with a small state machine, builds a ParsedEntry per record and flattens it with ToDictionary
' before insertion. ExportTasks maps stored names through ParseColumn to TaskColumn and back
' through the lazily built cache in GetColumnName. The Days Left and Hide Until writers first
' compute two order positions, shifting later rows by one as they go, and only then insert their
' new row.
#Region "Imports"


#End Region

Partial Friend NotInheritable Class DataMigrator
    Partial Private Class AttachmentSchema
#Region "Constants"

#End Region

#Region "Fields - Private"

        ''' <summary>
        ''' Record separator for ParseAttachmentRecords: the character with code 30, shared and set
        ''' once when the class is first used.
        ''' </summary>
        Private Shared Separator As Char = Convert.ToChar(30)

#End Region

#Region "Methods - Private"

        ''' <summary>
        ''' Converts attachment lists from two source tables into one destination table; parentType
        ''' 2 for the first call and 1 for the second is written into the rows each call produces,
        ''' so rows from the two sources stay distinguishable after conversion.
        ''' </summary>
        Public Shared Sub UpgradeTasksAndAttachments(ByVal db As DatabaseSchema)

            ConvertColumn(db, StringTable.Get(583), StringTable.Get(6459), 2)

            ConvertColumn(db, StringTable.Get(632), StringTable.Get(19300), 1)

        End Sub

        ''' <summary>
        ''' Reads every row of tableName, takes the packed text in columnName and the row id under
        ''' key 7693, and inserts the parsed records for that source row before moving to the next
        ''' one. A row whose text is null or empty parses to an empty list, so it contributes no
        ''' rows.
        ''' </summary>
        Public Shared Sub ConvertColumn(ByVal db As DatabaseSchema, ByVal tableName As String, ByVal columnName As String, ByVal parentType As Integer)

            Dim attachments = db.SelectAll(tableName, Nothing)
            Dim row As Dictionary(Of String, Object)

            For Each row In attachments
                ' The CInt id becomes the parent id stamped into every record parsed from this
                ' row.
                db.InsertRows(StringTable.Get(5782), ParseAttachmentRecords(CStr(row(columnName)), _
                CInt(row(StringTable.Get(7693))), parentType))
            Next row

        End Sub

        ''' <summary>
        ''' The text is a flat token list: each record is a kind token, an id token, a value count
        ''' N, then N value tokens. Value 0 is the name; for Reference kinds value 1 is a data size
        ''' and value 2 a type code, for other kinds value 1 is data; further values are consumed
        ''' but ignored. Example: tokens K, 7, 2, "a.txt", "x" give one record with name "a.txt" and
        ''' data "x" and leave the state back at Type.
        ''' </summary>
        Public Shared Function ParseAttachmentRecords(ByVal serializedText As String, ByVal parentId As Integer, ByVal parentType As Integer) As List(Of Dictionary(Of String, Object))

            Dim returnAttachments As New List(Of Dictionary(Of String, Object))

            ' Null and empty input both return an empty, non-null list, so the caller can pass the
            ' result straight on.
            If String.IsNullOrEmpty(serializedText) Then
                Return returnAttachments

            End If

            Dim serializedData = serializedText
            Dim eTempAttachmentTypesArray() As String

            ' Split keeps empty tokens, so two adjacent separators yield an empty token that still
            ' advances the state machine by one step.
            eTempAttachmentTypesArray = _
            serializedData.Split(New Char() {Separator})
            Dim eTempAttachmentTypes As String
            ' These starting values match the reset after each finished record, so every record is
            ' parsed from the same state.
            Dim eType As EntryKind = EntryKind.Text
            Dim strName As String = ""
            Dim strData As String = Nothing
            Dim intId As Integer = 0
            Dim intNumValues As Integer = 0
            Dim intValues As Integer = 0
            Dim intDataSize As Integer = 0
            Dim intDataType As Integer = -1
            Dim eState As eUpgradeParseState = eUpgradeParseState.Type

            For Each eTempAttachmentTypes In eTempAttachmentTypesArray
                If eState = eUpgradeParseState.Type Then
                    ' ParseKind logs unknown kind text and falls back to Text, so parsing
                    ' continues with the next token.
                    eType = ParsedEntry.ParseKind(eTempAttachmentTypes)
                    eState = eUpgradeParseState.Id

                ElseIf eState = eUpgradeParseState.Id Then
                    ' CInt throws InvalidCastException on non-numeric text, which ends the parse
                    ' of this whole source row.
                    intId = CInt(eTempAttachmentTypes)
                    eState = eUpgradeParseState.NumValues

                ElseIf eState = eUpgradeParseState.NumValues Then
                    ' A count of 0 still consumes one token: the completion check runs after the
                    ' first value is read, and 0 <= 1 closes the record after its name.
                    intNumValues = CInt(eTempAttachmentTypes)
                    eState = eUpgradeParseState.Values
                    intValues = 0

                ElseIf eState = eUpgradeParseState.Values Then
                    ' Value 0 is the name for every kind.
                    If intValues = 0 Then
                        strName = eTempAttachmentTypes

                    ElseIf intValues = 1 Then
                        ' For Reference kinds the second value is a size and the third a type
                        ' code; for other kinds the second is free text and the third is skipped.
                        If ParsedEntry.IsReferenceKind(eType) Then
                            intDataSize = CInt(eTempAttachmentTypes)

                        Else
                            strData = eTempAttachmentTypes

                        End If

                    ElseIf intValues = 2 Then
                        If ParsedEntry.IsReferenceKind(eType) Then
                            intDataType = CInt(eTempAttachmentTypes)

                        End If

                    End If
                    intValues += 1
                    ' The record closes once intValues reaches intNumValues, e.g. N = 3 closes
                    ' after the third value token.
                    If intNumValues <= intValues Then
                        Dim u As ParsedEntry = Nothing

                        ' Each kind places the parsed text in different ParsedEntry fields through
                        ' constructor position: Number puts the name in Title, Text in Label,
                        ' Reference in Filter with the type code in SortOrder and the size in
                        ' Flags.
                        Select Case eType
                            Case EntryKind.Binary
                                Dim strRelPath As String = Nothing

                                Dim bIsURL As Boolean
                                ' strRelPath starts as Nothing; whatever it holds after SplitPath
                                ' becomes the entry's Name, and SplitPath's return value becomes
                                ' Data.
                                Dim strTempPathRel = EmailUtil.SplitPath(strName, _
                                bIsURL, strRelPath)

                                u = New ParsedEntry(eType, strRelPath, 0, 0, False, Nothing, strTempPathRel)
                            Case EntryKind.Number
                                u = New ParsedEntry(eType, Nothing, 0, 0, False, Nothing, _
                                Nothing, Nothing, strName)
                            Case EntryKind.Text
                                u = New ParsedEntry(eType, Nothing, 0, 0, False, Nothing, _
                                 Nothing, strName)
                            Case EntryKind.Checkbox
                                ' Checkbox swaps roles: the second value becomes Name, with
                                ' whitespace-only text turned into Nothing, and the first value
                                ' becomes Notes. Example: values "Done", "  " give Name Nothing
                                ' and Notes "Done".
                                u = New ParsedEntry(eType, If(strData IsNot Nothing AndAlso strData.Trim() = String.Empty, Nothing, strData), _
                                 0, 0, False, strName)
                            Case EntryKind.Reference
                                u = New ParsedEntry(eType, Nothing, 0, 0, False, Nothing, _
                                 Nothing, Nothing, Nothing, 0, intDataType, intDataSize, _
                                  strName)

                        End Select

                        ' Parent id and type are added after flattening, through the indexer, so
                        ' they add the key or overwrite it.
                        Dim attachmentData = u.ToDictionary()
                        attachmentData(StringTable.Get(5832)) = parentId
                        attachmentData(StringTable.Get(5830)) = parentType

                        returnAttachments.Add(attachmentData)

                        ' Resetting here keeps leftovers, such as a size from a Reference record,
                        ' out of the next record.
                        eState = eUpgradeParseState.Type
                        intId = 0
                        eType = EntryKind.Text
                        strName = ""
                        strData = Nothing
                        intDataSize = 0
                        intDataType = -1
                    End If
                End If

            Next eTempAttachmentTypes

            ' Ending in any state but Type means the text stopped partway through a record; that
            ' partial record is not added, and the assert message carries the final state name.
            Logger.Assert(eState = eUpgradeParseState.Type, StringTable.Get(14648) & eState _
                    .ToString())

            Return returnAttachments

        End Function

        ''' <summary>
        ''' One decoded record; the parser sets only the fields its kind needs, and the rest keep
        ''' the constructor defaults.
        ''' </summary>
        Private Class ParsedEntry
#Region "Methods - Public Shared"

            ''' <summary>
            ''' Compares the token against five table strings and returns the kind of the first
            ''' match; anything else goes to Logger.Fail and comes back as Text, so the caller's
            ''' state machine still advances.
            ''' </summary>
            Public Shared Function ParseKind(ByVal kindText As String) As EntryKind

                Select Case kindText

                    Case StringTable.Get(19244)
                        Return EntryKind.Text

                    Case StringTable.Get(19233)
                        Return EntryKind.Number

                    Case StringTable.Get(19288)

                        Return EntryKind.Binary

                    Case StringTable.Get(19282)

                        Return EntryKind.Checkbox

                    Case StringTable.Get(19286)
                        Return EntryKind.Reference

                    Case Else

                        Logger.Fail(StringTable.Get(14675) & kindText, Nothing)
                        Return EntryKind.Text

                End Select

            End Function

            ''' <summary>
            ''' The parser uses this to decide whether values 1 and 2 are read as numbers.
            ''' </summary>
            Public Shared Function IsReferenceKind(ByVal kind As EntryKind) As Boolean

                Return (kind = EntryKind.Reference)

            End Function

#End Region

#Region "Methods - Public"

            ''' <summary>
            ''' Builds a fresh dictionary from ten fields; Index, Depth, IsExpanded and Owner are
            ''' not included. Add is used, so a repeated key would throw ArgumentException.
            ''' </summary>
            Public Function ToDictionary() As Dictionary(Of String, Object)

                Dim ad As New Dictionary(Of String, Object)

                ' Kind is stored as the EntryKind value itself, boxed in Object.
                ad.Add(StringTable.Get(673), Me.Kind)

                ad.Add(StringTable.Get(730), Me.Name)

                ad.Add(StringTable.Get(19282), Me.Notes)

                ad.Add(StringTable.Get(19288), Me.Data)

                ad.Add(StringTable.Get(735), Me.Label)

                ad.Add(StringTable.Get(725), Me.Title)

                ad.Add(StringTable.Get(5874), Me.Size)

                ad.Add(StringTable.Get(5859), Me.SortOrder)
                ad.Add(StringTable.Get(6420), Me.Flags)

                ad.Add(StringTable.Get(1305), Me.Filter)

                Return ad

            End Function

#End Region

#Region "Constructors"

            ''' <summary>
            ''' Every parameter after newName is optional, and the parser fills them by position;
            ''' for Reference records the thirteenth argument lands in newFilter. SortOrder defaults
            ''' to -1, numbers to 0, strings to Nothing.
            ''' </summary>
            Public Sub New(ByVal newKind As EntryKind, ByVal newName As String, _
            Optional ByVal newIndex As Integer = 0, Optional ByVal newDepth As Integer = 0, Optional ByVal newIsExpanded As Boolean = False, _
            Optional ByVal newNotes As String = Nothing, Optional ByVal newData As String = Nothing, Optional ByVal newLabel As String = Nothing, _
            Optional ByVal newTitle As String = Nothing, Optional ByVal newSize As Integer = 0, Optional ByVal newSortOrder As Integer = -1, Optional ByVal newFlags As Integer = 0, _
            Optional ByVal newFilter As String = Nothing, Optional ByVal newOwner As Form = Nothing)

                Index = newIndex
                Name = newName
                Depth = newDepth
                IsExpanded = newIsExpanded
                Me.Kind = newKind
                Me.Notes = newNotes
                Me.Data = newData
                Me.Label = newLabel
                Me.Title = newTitle
                Me.SortOrder = newSortOrder
                Me.Flags = newFlags
                Me.Size = newSize
                Me.Filter = newFilter
                Me.Owner = newOwner

            End Sub

#End Region

#Region "Fields"

            ''' <summary>
            ''' Public fields set by the constructor; of these, only the ones ToDictionary reads go
            ''' into the produced row.
            ''' </summary>
            Public Index As Integer

            Public Depth As Integer

            Public IsExpanded As Boolean

            Public Kind As EntryKind

            Public Name As String

            Public Notes As String

            Public Data As String

            Public Label As String

            Public Title As String

            Public SortOrder As Integer

            Public Flags As Integer

            Public Filter As String

            Public Size As Integer

            Private Owner As Form

#End Region

        End Class

        ''' <summary>
        ''' The five kinds ParseKind can return; Text is also its fallback and the reset value
        ''' between records. Values are explicit, with no member for 5.
        ''' </summary>
        Private Enum EntryKind
            Text = 1
            Number = 2
            Binary = 3
            Checkbox = 4
            Reference = 6
        End Enum

        ''' <summary>
        ''' States cycle Type, Id, NumValues, then Values for N tokens, and back to Type; ending
        ''' anywhere but Type triggers the assert.
        ''' </summary>
        Private Enum eUpgradeParseState

            Type = 0
            Id = 1
            NumValues = 2
            Values = 3
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' Rewrites existing column rows: each stored name is parsed to a TaskColumn, then written back
    ''' as the member's number plus a name from GetColumnName.
    ''' </summary>
    Private Class TaskColumnExporter
#Region "Constants"

        Const ColumnsTable As String = "columns"
        Const GuidKey As String = "guid"
        Const TypeKey As String = "type"
        Const NameKey As String = "name"

        Const NameLabel As String = "Name"
        Const Priority As String = "Priority"
        Const TypeLabel As String = "Type"
        Const DueDate As String = "DueDate"
        Const StartDate As String = "StartDate"
        Const CompletionDate As String = "CompletionDate"
        Const Flags As String = "Flags"
        Const Status As String = "Status"
        Const PercentDone As String = "PercentDone"
        Const AssignedTo As String = "AssignedTo"
        Const Context As String = "Context"
        Const TimeEstimate As String = "TimeEstimate"
        Const TimeSpent As String = "TimeSpent"
        Const TimeLeft As String = "TimeLeft"
        Const CreationDate As String = "CreationDate"
        Const ChangeDate As String = "ChangeDate"
        Const Reminder As String = "Reminder"
        Const Recurrence As String = "Recurrence"
        Const NotesPreview As String = "NotesPreview"
        Const IdKey As String = "ID"
        Const ToDoList As String = "ToDoList"
        Const ToDoListFullPath As String = "ToDoListFullPath"

#End Region

#Region "Fields - Private Shared"

        ''' <summary>
        ''' Nothing until the first GetColumnName call fills it; after that it stays filled for as
        ''' long as the process runs.
        ''' </summary>
        Private Shared ColumnNameCache As Dictionary(Of TaskColumn, String) = Nothing

#End Region

#Region "Methods - Public Shared"

        ''' <summary>
        ''' Reads guid (key 995) and name (key 730) of every row in table 1342 and fills two
        ''' parallel lists, so index i in both refers to the same row; UpdateRows then applies them
        ''' all in one call. Example: a row whose name parses to DueDate gets type 8 and DueDate's
        ''' cached name.
        ''' </summary>
        Public Shared Sub ExportTasks(ByVal editor As SchemaEditor)

            Dim columnGuids As New List(Of Guid)
            Dim columnsEnums As New  _
            List(Of Dictionary(Of String, Object))

            For Each columnsDictionary As Dictionary(Of String,  _
            Object) In editor.SelectRows(StringTable.Get(1342), "", Nothing, _
            StringTable.Get(995), StringTable.Get(730))
                ' CType needs the stored value to already be a Guid; any other type throws
                ' InvalidCastException.
                columnGuids.Add(CType(columnsDictionary(StringTable.Get(995)), Guid))

                Dim columnsEnum As New Dictionary(Of String, Object)

                ' Added before it is filled; the list holds the reference, so the writes below
                ' still reach it.
                columnsEnums.Add(columnsEnum)

                ' An unknown name throws inside ParseColumn and leaves ExportTasks before
                ' UpdateRows, so this call updates no row at all.
                Dim eOldColumnType As TaskColumn = ParseColumn(CStr( _
                columnsDictionary(StringTable.Get(730))))

                ' The stored type is the member's integer, 0 to 21.
                columnsEnum(StringTable.Get(673)) = CInt(eOldColumnType)
                columnsEnum(StringTable.Get(730)) = GetColumnName(eOldColumnType)

            Next columnsDictionary

            editor.UpdateRows(StringTable.Get(1342), columnsEnums, columnGuids)

        End Sub

        ''' <summary>
        ''' Exact whole-string match against 22 table strings; anything not listed throws
        ''' ArgumentException instead of falling back to a default.
        ''' </summary>
        Private Shared Function ParseColumn(ByVal columnText As String) As TaskColumn

            Select Case columnText

                Case StringTable.Get(14700)
                    Return TaskColumn.Name
                Case StringTable.Get(32090)
                    Return TaskColumn.Recurrence
                Case StringTable.Get(32124)
                    Return TaskColumn.NotesPreview
                Case StringTable.Get(12032)
                    Return TaskColumn.Id2
                Case StringTable.Get(14689)
                    Return TaskColumn.ToDoList
                Case StringTable.Get(12218)
                    Return TaskColumn.ToDoListFullPath
                Case StringTable.Get(31965)
                    Return TaskColumn.Priority
                Case StringTable.Get(32530)
                    Return TaskColumn.Type3
                Case StringTable.Get(14751)
                    Return TaskColumn.DueDate
                Case StringTable.Get(14731)
                    Return TaskColumn.StartDate
                Case StringTable.Get(32711)
                    Return TaskColumn.CompletionDate
                Case StringTable.Get(14726)
                    Return TaskColumn.Flags
                Case StringTable.Get(14771)
                    Return TaskColumn.Status
                Case StringTable.Get(14761)
                    Return TaskColumn.PercentDone
                Case StringTable.Get(12088)
                    Return TaskColumn.AssignedTo
                Case StringTable.Get(14758)
                    Return TaskColumn.Context
                Case StringTable.Get(323)
                    Return TaskColumn.TimeEstimate
                Case StringTable.Get(385)
                    Return TaskColumn.TimeSpent
                Case StringTable.Get(14813)
                    Return TaskColumn.TimeLeft
                Case StringTable.Get(6)
                    Return TaskColumn.CreationDate
                Case StringTable.Get(14798)
                    Return TaskColumn.ChangeDate
                Case StringTable.Get(14791)
                    Return TaskColumn.Reminder

                Case Else

                    Throw New ArgumentException(StringTable.Get(9026))

            End Select

        End Function

        ''' <summary>
        ''' Fills the cache on first call with one entry per TaskColumn member, 22 in all, which is
        ''' also the initial capacity. Several entries reuse the string index ParseColumn matched,
        ''' e.g. Priority, Recurrence and CreationDate, so those names come back unchanged; others,
        ''' such as Name, map to a different string. The fallback below runs only for an integer
        ''' cast to TaskColumn outside 0 to 21.
        ''' </summary>
        Private Shared Function GetColumnName(ByVal column As TaskColumn) As String

            If ColumnNameCache Is Nothing Then

                ColumnNameCache = New Dictionary(Of TaskColumn,  _
                String)(22)
                ColumnNameCache(TaskColumn.StartDate) = StringTable.Get(32661)

                ColumnNameCache(TaskColumn.Context) = StringTable.Get(257)

                ColumnNameCache(TaskColumn.ToDoListFullPath) = StringTable.Get(31837)

                ColumnNameCache(TaskColumn.CompletionDate) = StringTable.Get(32711)

                ColumnNameCache(TaskColumn.AssignedTo) = StringTable.Get(32506)

                ColumnNameCache(TaskColumn.Id2) = StringTable.Get(32199)

                ColumnNameCache(TaskColumn.Priority) = StringTable.Get(31965)

                ColumnNameCache(TaskColumn.CreationDate) = StringTable.Get(6)

                ColumnNameCache(TaskColumn.Name) = StringTable.Get(32019)

                ColumnNameCache(TaskColumn.TimeLeft) = StringTable.Get(507)

                ColumnNameCache(TaskColumn.DueDate) = StringTable.Get(32593)

                ColumnNameCache(TaskColumn.Recurrence) = StringTable.Get(32090)

                ColumnNameCache(TaskColumn.TimeSpent) = StringTable.Get(385)

                ColumnNameCache(TaskColumn.TimeEstimate) = StringTable.Get(323)

                ColumnNameCache(TaskColumn.ToDoList) = StringTable.Get(32186)

                ColumnNameCache(TaskColumn.Type3) = StringTable.Get(32530)

                ColumnNameCache(TaskColumn.Flags) = StringTable.Get(32319)

                ColumnNameCache(TaskColumn.PercentDone) = StringTable.Get(32438)

                ColumnNameCache(TaskColumn.Status) = StringTable.Get(32375)

                ColumnNameCache(TaskColumn.ChangeDate) = StringTable.Get(34)

                ColumnNameCache(TaskColumn.Reminder) = StringTable.Get(111)

                ColumnNameCache(TaskColumn.NotesPreview) = StringTable.Get(32124)

            End If

            If ColumnNameCache.ContainsKey(column) Then

                Return ColumnNameCache(column)

            End If

            ' Logs the miss and returns a fixed table string, so the caller still receives a name.
            Logger.Fail(StringTable.Get(9026), Nothing)

            Return StringTable.Get(9044)

        End Function

#End Region

#Region "Enums"

        ''' <summary>
        ''' ExportTasks writes these numbers to the database as type codes, so renumbering changes
        ''' stored data.
        ''' </summary>
        Private Enum TaskColumn
            Name = 0
            Recurrence = 1
            NotesPreview = 2
            Id2 = 3
            ToDoList = 4
            ToDoListFullPath = 5
            Priority = 6
            Type3 = 7
            DueDate = 8
            StartDate = 9
            CompletionDate = 10
            Flags = 11
            Status = 12
            PercentDone = 13
            AssignedTo = 14
            Context = 15
            TimeEstimate = 16
            TimeSpent = 17
            TimeLeft = 18
            CreationDate = 19
            ChangeDate = 20
            Reminder = 21
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' Inserts one column row placed directly after the existing row whose type code is 3, in two
    ''' separate orderings.
    ''' </summary>
    Private Class DaysLeftColumnWriter
#Region "Constants"

        Const ColumnsTable As String = "columns"

        Const GuidKey As String = "guid"

        Const TypeKey As String = "type"

        Const NameKey As String = "name"

        Const Width As String = "width"

        Const Position As String = "position"

        Const PositionInExport As String = "position_in_export"

        Const DaysLeftTitle As String = "Days Left"

#End Region

#Region "Constants - AddColumn() Method"

        ''' <summary>
        ''' DaysLeftTypeCode selects the anchor row; DefaultWidth and DefaultPosition are written
        ''' into the new row.
        ''' </summary>
        Private Const DaysLeftTypeCode As Integer = 3
        Private Const DefaultWidth As Integer = 22
        Private Const DefaultPosition As Integer = 58

#End Region

#Region "Methods - Public Shared"

        ''' <summary>
        ''' Both position calls run before InsertRow: each shifts later rows up by one, so the new
        ''' row takes the freed slot without sharing a number. Key 673, the key
        ''' GetNextColumnPosition reads as the type code, receives DefaultWidth (22), and key 1359
        ''' receives DefaultPosition (58).
        ''' </summary>
        Public Shared Sub AddDaysLeftColumn(ByVal editor As SchemaEditor)

            Dim intColumns = GetNextColumnPosition(editor, StringTable.Get(1345))

            Dim intNewFilterColumnOrder = GetNextColumnPosition(editor, StringTable.Get(1388))

            Dim newColumn As New Dictionary(Of String, Object)

            newColumn.Add(StringTable.Get(995), Guid.NewGuid)
            newColumn.Add(StringTable.Get(673), DefaultWidth)
            newColumn.Add(StringTable.Get(730), StringTable.Get(31745))
            newColumn.Add(StringTable.Get(1359), DefaultPosition)

            newColumn.Add(StringTable.Get(1345), intColumns)

            newColumn.Add(StringTable.Get(1388), intNewFilterColumnOrder)

            editor.InsertRow(StringTable.Get(1342), newColumn)

        End Sub

        ''' <summary>
        ''' Walks rows of table 1342 in the order SelectRows returns them, with columnName passed as
        ''' its third argument. The first row whose key 673 equals DaysLeftTypeCode is the anchor,
        ''' and the result is its value plus one; every later row is queued for update. Example:
        ''' anchor at 4, later rows at 5, 0 and 6 give 5, and the rows become 6, unchanged and 7.
        ''' With no anchor the result is 0 and nothing is updated.
        ''' </summary>
        Private Shared Function GetNextColumnPosition(ByVal editor As SchemaEditor, ByVal columnName As String) As Integer

            Dim intPosition As Integer
            Dim columnGuids As New List(Of Guid)
            Dim rows As New List(Of Dictionary(Of String, Object))
            Dim blnFilterColumnExists As Boolean = False

            For Each columnData As Dictionary(Of String, Object) In _
            editor.SelectRows(StringTable.Get(1342), Nothing, columnName, StringTable.Get(995), columnName, StringTable.Get(673))

                If Not blnFilterColumnExists Then

                    If CInt(columnData(StringTable.Get(673))) = DaysLeftTypeCode Then

                        blnFilterColumnExists = True
                        intPosition = CInt(columnData(columnName)) + 1

                    End If

                Else

                    columnGuids.Add(CType(columnData(StringTable.Get(995)), Guid))

                    Dim rowData As New Dictionary(Of String, Object)
                    rows.Add(rowData)

                    ' Rows at 0 or below still get an empty update dictionary, keeping the guid
                    ' and row lists the same length.
                    If CInt(columnData(columnName)) > 0 Then

                        rowData.Add(columnName, CInt(columnData(columnName)) + 1)

                    End If

                End If
            Next columnData

            editor.UpdateRows(StringTable.Get(1342), rows, columnGuids)

            Return intPosition
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Same scheme as DaysLeftColumnWriter, anchored on type code 5, and the new row also gets key
    ''' 1334 set to True.
    ''' </summary>
    Private Class HideUntilColumnWriter

#Region "Constants"

        Const ColumnsTable As String = "columns"

        Const GuidKey As String = "guid"

        Const TypeKey As String = "type"

        Const NameKey As String = "name"

        Const Width As String = "width"

        Const Position As String = "position"

        Const PositionInExport As String = "position_in_export"

        Const EditorVisible As String = "editor_visible"

        Const HideUntilTitle As String = "Hide Until"

#End Region

#Region "Constants - AddSortOrderColumn() Method"

        ''' <summary>
        ''' HideUntilTypeCode selects the anchor row; DefaultWidth and DefaultPosition are written
        ''' into the new row.
        ''' </summary>
        Private Const HideUntilTypeCode As Integer = 5
        Private Const DefaultWidth As Integer = 23
        Private Const DefaultPosition As Integer = 86

#End Region

#Region "Methods - Public Shared"

        ''' <summary>
        ''' Positions are computed before the insert, as in AddDaysLeftColumn; key 673 receives 23
        ''' and key 1359 receives 86.
        ''' </summary>
        Public Shared Sub AddHideUntilColumn(ByVal editor As SchemaEditor)
            Dim intColumns = GetNextHideUntilPosition(editor, StringTable.Get(1345))
            Dim intNewFilterColumnOrder = GetNextHideUntilPosition(editor, StringTable.Get(1388))

            Dim newColumn As New Dictionary(Of String, Object)
            newColumn.Add(StringTable.Get(995), Guid.NewGuid)
            newColumn.Add(StringTable.Get(673), DefaultWidth)
            newColumn.Add(StringTable.Get(730), StringTable.Get(31891))
            newColumn.Add(StringTable.Get(1359), DefaultPosition)
            newColumn.Add(StringTable.Get(1345), intColumns)
            newColumn.Add(StringTable.Get(1388), intNewFilterColumnOrder)
            newColumn.Add(StringTable.Get(1334), True)
            editor.InsertRow(StringTable.Get(1342), newColumn)

        End Sub

        ''' <summary>
        ''' Works like GetNextColumnPosition but anchors on type code 5; e.g. an anchor at 2 returns
        ''' 3 and bumps every later positive position by one.
        ''' </summary>
        Private Shared Function GetNextHideUntilPosition(ByVal editor As SchemaEditor, ByVal columnName As String) As Integer
            Dim intPosition As Integer
            Dim columnGuids As New List(Of Guid)
            Dim rows As New List(Of Dictionary(Of String, Object))
            Dim blnFilterColumnExists As Boolean = False

            For Each columnData As Dictionary(Of String, Object) In _
            editor.SelectRows(StringTable.Get(1342), Nothing, columnName, StringTable.Get(995), columnName, StringTable.Get(673))

                If Not blnFilterColumnExists Then

                    If CInt(columnData(StringTable.Get(673))) = HideUntilTypeCode Then

                        blnFilterColumnExists = True
                        intPosition = CInt(columnData(columnName)) + 1

                    End If

                Else

                    columnGuids.Add(CType(columnData(StringTable.Get(995)), Guid))

                    Dim rowData As New Dictionary(Of String, Object)
                    rows.Add(rowData)

                    If CInt(columnData(columnName)) > 0 Then

                        rowData.Add(columnName, CInt(columnData(columnName)) + 1)

                    End If

                End If
            Next columnData

            editor.UpdateRows(StringTable.Get(1342), rows, columnGuids)

            Return intPosition
        End Function

#End Region


    End Class

    Partial Private Class FilterKeys
#Region "Constants - Tables and Columns"

        ''' <summary>
        ''' Holds table and column names and separator characters for filter data; it declares no
        ''' methods.
        ''' </summary>
        Const FiltersTable As String = "filters"

        Const FilterDataTable As String = "filter_data"

        Const IncludeUnspecifiedDates As String = "include_unspecified_dates"

        Const IncludeExpiredDates As String = "include_expired_dates"

        Const ExcludeItemsFromLists As String = "exclude_items_from_lists"

        Const FilterLogicGuid As String = "filter_logic_guid"

        Const StatusesTable As String = "statuses"

        Const PrioritiesTable As String = "priorities"

        Const ContactsTable As String = "contacts"

        Const TypesTable As String = "types"

        Const ContextsTable As String = "contexts"

        Const Tree2 As String = "tree"

        Const Done As String = "done"

        Const Position As String = "position"

        Const TimeEstimate As String = "time_estimate"

        Const TimeSpent As String = "time_spent"

#End Region

#Region "Constants - Filters Table"

        Const PercentDone As String = "percent_done"
        ''' <summary>
        ''' An arithmetic expression over two columns rather than a single column name.
        ''' </summary>
        Const TimeLeftExpression As String = "(time_estimate - time_spent)"

        Const RecurrenceEnabled As String = "recurrence_enabled"
        Const DueDate As String = "due_date"
        Const StartDate As String = "start_date"
        Const TaskCreationDate As String = "task_creation_date"
        Const CompletionDate As String = "completion_date"

        Const ShowCheckboxes As String = "show_checkboxes"

        Const FilterDataForeignKey As String = "filter_data_foreign_key"
        Const FilterDataColumnValue As String = "filter_data_column_value"

        Const FilterDataDatetimeValue As String = "filter_data_datetime_value"

#End Region

#Region "Constants - Filter Logic Table"

        Const FilterLogic As String = "filter_logic"

        Const FilterGuid As String = "guid"

        Const Condition As String = "condition"

        Const ValueKey As String = "value"

        Const LogicGuid As String = "logic_guid"

        Const ForeignTableName As String = "foreign_table_name"

        Const ForeignGuid As String = "foreign_guid"

        Const ForeignColumn As String = "foreign_column"

        Const TaskColumnOne As String = "task_column1"

        Const ColumnOperation As String = "column_operation"
        Const TaskColumnTwo As String = "task_column2"

        Const TaskColumn As String = "task_column"
        Const DateType As String = "date_type"

        Const DateValue As String = "date_value"
        Const IncludeNull As String = "include_null"

        Const IncludeExpired As String = "include_expired"
        Const LogicOperator As String = "logic_operator"

#End Region

#Region "Fields - Private Shared"

        ''' <summary>
        ''' Built from code 30, the code AttachmentSchema.Separator passes to Convert.ToChar;
        ''' ColonSeparator is a second, fixed separator.
        ''' </summary>
        Private Shared FieldSeparator As Char = CharCodes.FromCode(30)

        Const ColonSeparator As Char = ":"c

#End Region

    End Class

End Class
