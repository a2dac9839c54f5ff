''' <summary>
''' Implements a performant column info.
''' </summary>
''' <remarks></remarks>
Friend Class TableColumn : Implements IColumn

    ''' <summary>
    ''' The cached index comparer.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared ReadOnly _indexComparer As IComparer(Of IColumn) = _
        CollectionUtilities.CreateComparer(Of IColumn)(Function(ByVal x As IColumn, ByVal y As IColumn) x.Index - y.Index)


    ''' <summary>
    ''' Returns a shared <see cref="IComparer(Of IColumn)"/> that compares two <see cref="IColumn"/> objects by their indexes.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property IndexComparer() As IComparer(Of IColumn)
        Get
            ' One comparer instance serves all callers. It sorts by ascending Index: index 2 comes
            ' before 5 because 2 - 5 is negative.
            Return _indexComparer
        End Get
    End Property


    ''' <summary>
    ''' Implements <see cref="IColumn.TableName" />
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TableName() As String _
        Implements IColumn.TableName


    ''' <summary>
    ''' Implements <see cref="IColumn.DataType" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataType() As Type _
        Implements IColumn.DataType


    ''' <summary>
    ''' Implements <see cref="IColumn.Index" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Index() As Integer _
        Implements IColumn.Index


    ''' <summary>
    ''' Implements <see cref="IColumn.Name" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String _
        Implements IColumn.Name


    ''' <summary>
    ''' Implements <see cref="IColumn.Tag" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Tag() As Object _
        Implements IColumn.Tag


    ''' <summary>
    ''' Implements <see cref="IColumn.IsPrimaryKey" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsPrimaryKey() As Boolean _
        Implements IColumn.IsPrimaryKey


    ''' <summary>
    ''' Implements <see cref="IColumn.ForeignKeyInfo" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ForeignKeyInfo() As ColumnFormat _
        Implements IColumn.ForeignKeyInfo


    ''' <summary>
    ''' Creates a new <see cref="TableColumn"/> object.
    ''' </summary>
    ''' <param name="tableName">The name of the table where this column belongs to.</param>
    ''' <param name="dataType">The <see cref="System.Type"/> of the column.</param>
    ''' <param name="index">The column index.</param>
    ''' <param name="name">The column name.</param>
    ''' <param name="isPrimaryKey">Is this column part of a primary key?</param>
    ''' <param name="foreignKeyInfo">The <see cref="ColumnFormat"/> object for this column.</param>
    ''' <param name="notNull">Should this column be "NOT NULL"</param>
    ''' <param name="searchIndex">Should this column have a search index?</param>
    ''' <param name="tag">An optional storage space. Won't be used by <see cref="TableColumn"/> at all.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal tableName As String, ByVal dataType As System.Type, ByVal index As Integer, _
        Optional ByVal name As String = Nothing, Optional ByVal isPrimaryKey As Boolean = False, _
        Optional ByVal foreignKeyInfo As ColumnFormat = Nothing, Optional ByVal notNull As Boolean = False, _
        Optional ByVal searchIndex As Boolean = False, Optional ByVal tag As Object = Nothing)

        ' TableName and DataType are required. Every other argument may be left out.
        If (tableName Is Nothing) Then
            Throw New ArgumentNullException(StringTable.a(7753))
        End If

        Me.TableName = tableName

        If (dataType Is Nothing) Then
            Throw New ArgumentNullException(StringTable.a(325373))
        End If

        Me.DataType = dataType
        Me.Index = index
        Me.Name = name
        Me.IsPrimaryKey = isPrimaryKey
        ' A missing format is replaced by a new ColumnFormat, so after construction ForeignKeyInfo
        ' is not Nothing.
        If (foreignKeyInfo IsNot Nothing) Then
            Me.ForeignKeyInfo = foreignKeyInfo
        Else
            Me.ForeignKeyInfo = New ColumnFormat
        End If
        Me.NotNull = notNull
        ' This must follow the DataType assignment. A type that ColumnTypeChecker.a rejects forces
        ' NotNull to True, overriding the notNull argument.
        If (Not ColumnTypeChecker.a(Me.DataType)) Then
            Me.NotNull = True
        End If
        Me.SearchIndex = searchIndex
        Me.Tag = tag

    End Sub

    ''' <summary>
    ''' Creates a new <see cref="TableColumn" /> as copy from the specified column info.
    ''' </summary>
    ''' <param name="col"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal col As IColumn)
        ' col must not be Nothing. The copy shares the same ColumnFormat instance as col, because
        ' the reference is passed through.
        Me.New(col.TableName, col.DataType, col.Index, col.Name, col.IsPrimaryKey, col.ForeignKeyInfo, col.NotNull, col.SearchIndex, col.Tag)

    End Sub


    ''' <summary>
    ''' Implements <see cref="IColumn.SearchIndex"/>.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SearchIndex() As Boolean Implements IColumn.SearchIndex


    ''' <summary>
    ''' Implements <see cref="Equals(object)"/>.
    ''' </summary>
    ''' <param name="obj">The other <see cref="IColumn" />.</param>
    ''' <returns>
    ''' <see langword="true" /> if obj is a <see cref="TableColumn" /> and the conditions of
    ''' <see cref="Equals(IColumn)" /> are met; otherwise the result of the base comparison.
    ''' </returns>
    ''' <remarks></remarks>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Only another TableColumn is compared by name and table. Any other object, even another
        ' IColumn, falls back to reference equality.
        If (TypeOf (obj) Is TableColumn) Then
            Return Me.Equals(DirectCast(obj, IColumn))
        Else
            Return MyBase.Equals(obj)
        End If
    End Function


    ''' <summary>
    ''' Implements <see cref="IEquatable(Of IColumn).Equals" />.
    ''' </summary>
    ''' <param name="column">The other <see cref="IColumn" />.</param>
    ''' <returns>
    ''' <see langword="true" /> if the name and the <see cref="TableName" />
    ''' match those of the other <see cref="IColumn" />; <see langword="false" /> otherwise.
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal column As IColumn) As Boolean _
        Implements IEquatable(Of IColumn).Equals

        ' Identity is Name plus TableName only. Two columns with equal names but different Index
        ' or DataType are equal.
        Return ((Not column Is Nothing) _
            AndAlso (Me.Name = column.Name) _
            AndAlso (Me.TableName = column.TableName) _
            )

    End Function


    ''' <summary>
    ''' Implements <see cref="Object.GetHashCode" />.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetHashCode() As Integer
        ' Built from the same two fields as Equals, so equal columns hash alike. A column named
        ' like its own table hashes to 0, since x Xor x = 0.
        Return If(Me.Name, String.Empty).GetHashCode Xor Me.TableName.GetHashCode
    End Function


    ''' <summary>
    ''' Implements <see cref="Object.ToString" />.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        ' An unnamed column prints its index instead, e.g. "3".
        If (Me.Name IsNot Nothing) Then
            Return Me.Name
        Else
            Return CStr(Me.Index)
        End If
    End Function


    ''' <summary>
    ''' Implements <see cref="IColumn.NotNull"/>.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NotNull() As Boolean Implements IColumn.NotNull


End Class
