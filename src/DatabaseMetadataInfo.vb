''' <summary>
''' The database's own metadata: the one record of the metadata table (DatabaseMetadataTable), with
''' the database's version, its own key and its branch. Instances come from d (new), a (from a
''' stored row) and c (copy).
''' </summary>
Friend Class DatabaseMetadataInfo
	Inherits EntityBase

	''' <summary>The columns of the metadata table, in stored order.</summary>
	Private Shared ReadOnly MetadataColumns As IList(Of IColumn) = New List(Of IColumn) From {
		DatabaseMetadataTable.DatabaseMetadataColumnDefs.Guid, DatabaseMetadataTable.DatabaseMetadataColumnDefs.Version,
		DatabaseMetadataTable.DatabaseMetadataColumnDefs.DbGuid, DatabaseMetadataTable.DatabaseMetadataColumnDefs.Branch}.AsReadOnly()

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(MetadataColumns)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.DatabaseMetadata.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(DatabaseMetadataTable.DatabaseMetadataColumnDefs.Guid), System.Guid)
		End Get
	End Property

	Protected Overrides Function GetValue(ByVal column As Integer) As Object
		Return Me._values(column)
	End Function

	Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
		Me._values(column) = value
	End Sub

	''' <summary>A new record with a new key, marked as new.</summary>
	Public Shared Function d(ByVal context As ConnectionContext) As DatabaseMetadataInfo
		Dim item As New DatabaseMetadataInfo(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Shared Function a(ByVal context As ConnectionContext, ByVal row As DataRow) As DatabaseMetadataInfo
		Dim item As New DatabaseMetadataInfo(context)
		item._values.Load(row, MetadataColumns)
		Return item
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Shared Function c(ByVal context As ConnectionContext, ByVal source As DatabaseMetadataInfo, Optional ByVal options As CopyOptions = CopyOptions.None) As DatabaseMetadataInfo
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New DatabaseMetadataInfo(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return DatabaseMetadataInfo.c(Me.Repository, Me, flags)
	End Function

End Class
