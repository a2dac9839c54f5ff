Imports Tellenia.Stdlw.Attachments

''' <summary>
''' The attachments of tasks, memos and spreadsheets: the attachments table, with the content of
''' embedded files kept beside it in the attachment data table (Data). A connection context makes
''' one (ConnectionContext.Attachments); the attachment models hand it out as their Store.
''' u gives the attachments of one owner, a those of a task.
''' </summary>
Friend Class AttachmentService
	Inherits ArchivableCollection(Of Attachment3)

	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.ParentGuid, ColumnDefinitions.ParentTable, ColumnDefinitions.Type,
		ColumnDefinitions.Name, ColumnDefinitions.FilePath, ColumnDefinitions.Email, ColumnDefinitions.FolderPath,
		ColumnDefinitions.Url, ColumnDefinitions.AttachmentDataGuid, ColumnDefinitions.Column756,
		ColumnDefinitions.ShortFileName, ColumnDefinitions.CreationDate, ColumnDefinitions.Trashed}.AsReadOnly()

	Private _data As EmbeddedFileTable

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	''' <summary>The table's columns in stored order, for its records.</summary>
	Friend Shared ReadOnly Property ColumnList As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Protected Overrides ReadOnly Property NameCore As String
		Get
			Return StringTable.a(19300)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			Return ColumnDefinitions.Trashed
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Public Overrides Function CreateItem() As Attachment3
		Return Attachment3.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As Attachment3
		Return Attachment3.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As Attachment3, Optional ByVal options As CopyOptions = CopyOptions.a) As Attachment3
		Return Attachment3.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The table that keeps the content of embedded files.</summary>
	Public ReadOnly Property Data As EmbeddedFileTable
		Get
			If Me._data Is Nothing Then Me._data = New EmbeddedFileTable(Me.Database, Me.Provider)
			Return Me._data
		End Get
	End Property

#Region " Attachments of an owner "

	''' <summary>
	''' The attachments of the set's owner that are not in the trash, oldest first; an empty list
	''' when the set names no owner.
	''' </summary>
	Public Function u(ByVal owner As AttachmentSet) As IList(Of Attachment3)
		ArgumentGuard.c(owner, NameOf(owner))
		Return Me.InternalTable.QueryRows(Nothing).
			Where(Function(item) Not item.IsTrashed AndAlso owner.Contains(item)).
			OrderBy(Function(item) item.CreationDate).
			ThenBy(Function(item) item.DisplayName, StringComparer.CurrentCultureIgnoreCase).
			ToList()
	End Function

	''' <summary>The attachments of the task with the key.</summary>
	Public Function a(ByVal taskGuid As Guid) As IList(Of Attachment3)
		Return Me.u(New AttachmentSet(taskGuid, AttachmentKind.a))
	End Function

	''' <summary>The attachment with the key, as stored; Nothing when there is none.</summary>
	Public Function GetById(ByVal attachmentGuid As Guid) As Attachment3
		If Not Me.InternalTable.ContainsKey(attachmentGuid) Then Return Nothing
		Return Me.InternalTable(attachmentGuid)
	End Function

	''' <summary>Gives the attachment to the set's owner and stores it.</summary>
	Public Sub Add(ByVal owner As AttachmentSet, ByVal attachment As Attachment3)
		ArgumentGuard.c(owner, NameOf(owner))
		ArgumentGuard.c(attachment, NameOf(attachment))
		If Not owner.ParentGuid.HasValue Then Throw New InvalidOperationException("The attachment has no owner.")
		attachment.ParentGuid = owner.ParentGuid
		attachment.ParentTable = owner.ParentTable
		Me.Save(attachment)
	End Sub

	''' <summary>Stores the attachment's changes.</summary>
	Public Sub Save(ByVal attachment As Attachment3)
		ArgumentGuard.c(attachment, NameOf(attachment))
		Me.InternalTable.AddRange(New Attachment3() {attachment})
	End Sub

	''' <summary>Removes the attachment, and the content it kept in the database.</summary>
	Public Sub Delete(ByVal attachment As Attachment3)
		ArgumentGuard.c(attachment, NameOf(attachment))
		Dim dataGuid As Guid? = attachment.AttachmentDataGuid
		attachment.IsDeleted = True
		Me.InternalTable.AddRange(New Attachment3() {attachment})
		If dataGuid.HasValue AndAlso Not Me.InternalTable.QueryRows(Nothing).Any(Function(other) other.AttachmentDataGuid.HasValue AndAlso other.AttachmentDataGuid.Value = dataGuid.Value) Then
			Me.Data.Delete(dataGuid.Value)
		End If
	End Sub

#End Region

#Region " Embedded files "

	''' <summary>Keeps a copy of the content in the database and returns the key it is kept under.</summary>
	Public Function AddData(ByVal content As Byte(), ByVal fileName As String) As Guid
		Return Me.Data.Add(content, fileName)
	End Function

	''' <summary>The kept content with the key; Nothing when there is none.</summary>
	Public Function ReadData(ByVal dataGuid As Guid) As Byte()
		Dim file As EmbeddedFile = Me.Data.Find(dataGuid)
		If file Is Nothing Then Return Nothing
		Return file.Content
	End Function

	''' <summary>A stream that reads the kept content with the key.</summary>
	Public Function OpenData(ByVal dataGuid As Guid) As IO.Stream
		Dim content As Byte() = Me.ReadData(dataGuid)
		If content Is Nothing Then Throw New IO.FileNotFoundException(Nothing, dataGuid.ToString())
		Return New IO.MemoryStream(content, False)
	End Function

#End Region

#Region " Columns "

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class ColumnDefinitions

		Protected Sub New()
		End Sub

		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(19300), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly ParentGuid As TableColumn = New TableColumn(StringTable.a(19300), GetType(System.Guid), 1, StringTable.a(696), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ParentTable As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 2, StringTable.a(692), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Type As TableColumn = New TableColumn(StringTable.a(19300), GetType(Integer), 3, StringTable.a(673), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Name As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 4, StringTable.a(730), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly FilePath As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 5, StringTable.a(19282), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Email As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 6, StringTable.a(19288), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly FolderPath As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 7, StringTable.a(735), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Url As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 8, StringTable.a(725), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly AttachmentDataGuid As TableColumn = New TableColumn(StringTable.a(19300), GetType(System.Guid?), 9, StringTable.a(705), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column756 As TableColumn = New TableColumn(StringTable.a(19300), GetType(System.Guid?), 10, StringTable.a(756), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ShortFileName As TableColumn = New TableColumn(StringTable.a(19300), GetType(String), 11, StringTable.a(1305), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly CreationDate As TableColumn = New TableColumn(StringTable.a(19300), GetType(Date), 12, StringTable.a(1292), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(19300), GetType(Boolean), 13, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

	End Class

#End Region

#Region " Attachment data table "

	''' <summary>
	''' The attachment data table: the content of each embedded file, with its size and file name.
	''' </summary>
	Friend NotInheritable Class EmbeddedFileTable
		Inherits ArchivableCollection(Of EmbeddedFile)

		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(1011), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly Column996 As TableColumn = New TableColumn(StringTable.a(1011), GetType(Integer), 1, StringTable.a(996), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Size As TableColumn = New TableColumn(StringTable.a(1011), GetType(Long?), 2, StringTable.a(534), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly FileName As TableColumn = New TableColumn(StringTable.a(1011), GetType(String), 3, StringTable.a(514), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Content As TableColumn = New TableColumn(StringTable.a(1011), GetType(Byte()), 4, StringTable.a(572), False, Nothing, False, False, New ColumnOptions(AccessorType.Binary))
		Public Shared ReadOnly Column561 As TableColumn = New TableColumn(StringTable.a(1011), GetType(Integer), 5, StringTable.a(561), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column557 As TableColumn = New TableColumn(StringTable.a(1011), GetType(Boolean), 6, StringTable.a(557), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column607 As TableColumn = New TableColumn(StringTable.a(1011), GetType(String), 7, StringTable.a(607), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(1011), GetType(Boolean), 8, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

		''' <summary>The columns in stored order; declared after them, as shared fields start in order.</summary>
		Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
			Guid, Column996, Size, FileName, Content, Column561, Column557, Column607, Trashed}.AsReadOnly()

		Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
			MyBase.New(context, provider)
		End Sub

		''' <summary>The table's columns in stored order, for its records.</summary>
		Friend Shared ReadOnly Property ColumnList As IList(Of IColumn)
			Get
				Return _columns
			End Get
		End Property

		Protected Overrides ReadOnly Property NameCore As String
			Get
				Return StringTable.a(1011)
			End Get
		End Property

		Public Overrides ReadOnly Property Synced As Boolean
			Get
				Return True
			End Get
		End Property

		Public Overrides ReadOnly Property TrashedColumn As IColumn
			Get
				Return Trashed
			End Get
		End Property

		Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
			Get
				Return _columns
			End Get
		End Property

		Public Overrides Function CreateItem() As EmbeddedFile
			Return EmbeddedFile.Create(Me.Database)
		End Function

		Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As EmbeddedFile
			Return EmbeddedFile.FromRecord(Me.Database, data)
		End Function

		''' <summary>Keeps the content under a new key and returns the key.</summary>
		Public Function Add(ByVal content As Byte(), ByVal fileName As String) As System.Guid
			ArgumentGuard.c(content, NameOf(content))
			Dim file As EmbeddedFile = Me.CreateItem()
			file.SetContent(content, fileName)
			Me.InternalTable.AddRange(New EmbeddedFile() {file})
			Return file.Guid
		End Function

		''' <summary>The kept file with the key; Nothing when there is none.</summary>
		Public Function Find(ByVal key As System.Guid) As EmbeddedFile
			If Not Me.InternalTable.ContainsKey(key) Then Return Nothing
			Return Me.InternalTable(key)
		End Function

		''' <summary>Removes the kept file with the key.</summary>
		Public Sub Delete(ByVal key As System.Guid)
			Dim file As EmbeddedFile = Me.Find(key)
			If file Is Nothing Then Return
			file.IsDeleted = True
			Me.InternalTable.AddRange(New EmbeddedFile() {file})
		End Sub

	End Class

	''' <summary>One record of the attachment data table: the content of one embedded file.</summary>
	Friend NotInheritable Class EmbeddedFile
		Inherits EntityBase

		Private _values As RecordValues

		Private Sub New(ByVal context As ConnectionContext)
			MyBase.New(context)
			Me._values = New RecordValues(EmbeddedFileTable.ColumnList)
		End Sub

		Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
			Get
				Return Me.Repository.Attachments.Data.AbstractTable
			End Get
		End Property

		Public Overrides ReadOnly Property Guid As System.Guid
			Get
				Return CType(Me._values(EmbeddedFileTable.Guid), System.Guid)
			End Get
		End Property

		''' <summary>The file's content.</summary>
		Public ReadOnly Property Content As Byte()
			Get
				Return TryCast(Me._values(EmbeddedFileTable.Content), Byte())
			End Get
		End Property

		''' <summary>Sets the content, its size and the file's name.</summary>
		Public Sub SetContent(ByVal content As Byte(), ByVal fileName As String)
			Me.Store(EmbeddedFileTable.Content, content)
			Me.Store(EmbeddedFileTable.Size, CLng(content.Length))
			Me.Store(EmbeddedFileTable.FileName, fileName)
		End Sub

		Protected Overrides Property IsTrashedInternal As Boolean
			Get
				Return CBool(Me._values(EmbeddedFileTable.Trashed))
			End Get
			Set(ByVal value As Boolean)
				Me.Store(EmbeddedFileTable.Trashed, value)
			End Set
		End Property

		Protected Overrides Function GetValue(ByVal column As Integer) As Object
			Return Me._values(column)
		End Function

		Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
			Me._values(column) = value
		End Sub

		Private Sub Store(ByVal column As IColumn, ByVal value As Object)
			Me.SetValueInEditScope(column)
			Me._values(column) = value
		End Sub

		''' <summary>A new record with a new key, marked as new.</summary>
		Public Shared Function Create(ByVal context As ConnectionContext) As EmbeddedFile
			Dim item As New EmbeddedFile(context)
			item.RegisterNew()
			Return item
		End Function

		''' <summary>The record a stored row holds.</summary>
		Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As EmbeddedFile
			Dim item As New EmbeddedFile(context)
			item._values.Load(row, EmbeddedFileTable.ColumnList)
			Return item
		End Function

		Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
			Dim item As New EmbeddedFile(Me.Repository)
			item._values = Me._values.Copy()
			item.CloneInternal(flags, Me)
			Return item
		End Function

	End Class

#End Region

End Class
