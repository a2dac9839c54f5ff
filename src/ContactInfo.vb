''' <summary>
''' A contact: one record of the contacts (ContactsTable), with a name and a colour (and an e-mail
''' address, a telephone number and a note). Every setter counts its column as changed before it
''' stores the value. Instances come from e, b and d.
''' </summary>
Friend Class ContactInfo
	Inherits ArchivableRecord

	Private _values As RecordValues

	''' <summary>The columns of the contacts table, in stored order.</summary>
	Private Shared ReadOnly ContactColumns As IList(Of IColumn) = New List(Of IColumn) From {
		ContactsTable.ColumnDefinitions.Guid, ContactsTable.ColumnDefinitions.Name, ContactsTable.ColumnDefinitions.Email,
		ContactsTable.ColumnDefinitions.Telephone, ContactsTable.ColumnDefinitions.Note, ContactsTable.ColumnDefinitions.Color,
		ContactsTable.ColumnDefinitions.Trashed}.AsReadOnly()

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(ContactColumns)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Contacts.AbstractTable
		End Get
	End Property

	''' <summary>The table the record belongs to.</summary>
	Public ReadOnly Property Table As ContactsTable
		Get
			Return Me.Repository.Contacts
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(ContactsTable.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(ContactsTable.ColumnDefinitions.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(ContactsTable.ColumnDefinitions.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>The colour shown for the record (stored as its ARGB value).</summary>
	Public Property Color As Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(Me._values(ContactsTable.ColumnDefinitions.Color)))
		End Get
		Set(ByVal value As Color)
			Me.Store(ContactsTable.ColumnDefinitions.Color, value.ToArgb())
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(ContactsTable.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ContactsTable.ColumnDefinitions.Trashed, value)
		End Set
	End Property

	Protected Overrides Function GetValue(ByVal column As Integer) As Object
		Return Me._values(column)
	End Function

	Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
		Me._values(column) = value
	End Sub

	''' <summary>Counts the column as changed, then stores the value.</summary>
	Private Sub Store(ByVal column As IColumn, ByVal value As Object)
		Me.SetValueInEditScope(column)
		Me._values(column) = value
	End Sub

	''' <summary>A new record with a new key, marked as new.</summary>
	Public Shared Function e(ByVal context As ConnectionContext) As ContactInfo
		Dim item As New ContactInfo(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Shared Function b(ByVal context As ConnectionContext, ByVal row As DataRow) As ContactInfo
		Dim item As New ContactInfo(context)
		item._values.Load(row, ContactColumns)
		Return item
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Shared Function d(ByVal context As ConnectionContext, ByVal source As ContactInfo, Optional ByVal options As CopyOptions = CopyOptions.None) As ContactInfo
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New ContactInfo(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return ContactInfo.d(Me.Repository, Me, flags)
	End Function

End Class
