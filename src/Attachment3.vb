Imports Tellenia.Stdlw.Attachments

''' <summary>
''' An attachment of a task, memo or spreadsheet: a link to a file (FilePath, with its name as
''' ShortFileName), a copy of a file kept in the database (EmbeddedFile: its content is the
''' attachment data AttachmentDataGuid names), a folder, an e-mail address or a web address, with
''' a name shown for it. Instances come from Create, FromRecord and CopyFrom. The project imports
''' the name Attachment2 for this class.
''' </summary>
Friend Class Attachment3
	Inherits AttachmentRecord

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	''' <summary>What is attached.</summary>
	Public Property Type As AttachmentType
		Get
			Return CType(CInt(Me._values(AttachmentService.ColumnDefinitions.Type)), AttachmentType)
		End Get
		Set(ByVal value As AttachmentType)
			Me.Store(AttachmentService.ColumnDefinitions.Type, CInt(value))
		End Set
	End Property

	''' <summary>The name shown for the attachment; may be empty.</summary>
	Public Property Name As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.Name, value)
		End Set
	End Property

	''' <summary>The full path of a linked file.</summary>
	Public Property FilePath As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.FilePath))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.FilePath, value)
		End Set
	End Property

	''' <summary>The file name (with extension) of a linked or embedded file.</summary>
	Public Property ShortFileName As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.ShortFileName))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.ShortFileName, value)
		End Set
	End Property

	''' <summary>The full path of a linked folder.</summary>
	Public Property FolderPath As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.FolderPath))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.FolderPath, value)
		End Set
	End Property

	''' <summary>The e-mail address of an e-mail attachment.</summary>
	Public Property Email As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.Email))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.Email, value)
		End Set
	End Property

	''' <summary>The web address of a web attachment.</summary>
	Public Property Url As String
		Get
			Return CStr(Me._values(AttachmentService.ColumnDefinitions.Url))
		End Get
		Set(ByVal value As String)
			Me.Store(AttachmentService.ColumnDefinitions.Url, value)
		End Set
	End Property

	''' <summary>The key of the stored content of an embedded file; Nothing for other attachments.</summary>
	Public Property AttachmentDataGuid As System.Guid?
		Get
			Dim value As Object = Me._values(AttachmentService.ColumnDefinitions.AttachmentDataGuid)
			If value Is Nothing Then Return Nothing
			Return CType(value, System.Guid)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(AttachmentService.ColumnDefinitions.AttachmentDataGuid, If(value.HasValue, CObj(value.Value), Nothing))
		End Set
	End Property

	''' <summary>When the attachment was added.</summary>
	Public ReadOnly Property CreationDate As Date
		Get
			Return CDate(Me._values(AttachmentService.ColumnDefinitions.CreationDate))
		End Get
	End Property

	''' <summary>
	''' The text shown for the attachment: its name, or else what it points to (the file name, the
	''' folder, the address).
	''' </summary>
	Public ReadOnly Property DisplayName As String
		Get
			If Not String.IsNullOrEmpty(Me.Name) AndAlso Me.Name.Trim() <> "" Then Return Me.Name
			Select Case Me.Type
				Case AttachmentType.File, AttachmentType.EmbeddedFile
					If Not String.IsNullOrEmpty(Me.ShortFileName) Then Return Me.ShortFileName
					Return If(Me.FilePath, String.Empty)
				Case AttachmentType.Folder
					Return If(Me.FolderPath, String.Empty)
				Case AttachmentType.Email
					Return If(Me.Email, String.Empty)
				Case Else
					Return If(Me.Url, String.Empty)
			End Select
		End Get
	End Property

	''' <summary>A new attachment with a new key, added now, marked as new.</summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As Attachment3
		Dim item As New Attachment3(context)
		item._values(AttachmentService.ColumnDefinitions.CreationDate) = Date.Now
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The attachment a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As Attachment3
		Dim item As New Attachment3(context)
		item._values.Load(row, AttachmentService.ColumnList)
		Return item
	End Function

	''' <summary>A copy of the attachment, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As Attachment3, Optional ByVal options As CopyOptions = CopyOptions.None) As Attachment3
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New Attachment3(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return Attachment3.CopyFrom(Me.Repository, Me, flags)
	End Function

End Class
