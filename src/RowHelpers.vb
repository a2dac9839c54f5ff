#Region "Interface Extensions"

''' <summary>
''' Helper functions for reading foreign keys and copying column values between rows.
''' </summary>
''' <remarks></remarks>
Friend Module RowHelpers

    ''' <summary>
    ''' Attempts to get a foreign key value from a row.
    ''' </summary>
    ''' <typeparam name="TKey">The type of the foreign key.</typeparam>
    ''' <typeparam name="TRowKey">The type of the primary key of the row to
    ''' access.</typeparam>
    ''' <param name="source">The <see cref="IRowAccessor(Of TKey, TRowKey)" />.</param>
    ''' <param name="row">The primary key of the row to access.</param>
    ''' <param name="column">The column with the foreign key to access.</param>
    ''' <param name="value">On successful completion, this is set to the
    ''' value of the foreign key, if any.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TryGetForeignKeyValue(Of TKey As Structure, TRowKey)( _
        source As IRowAccessor(Of TKey, TRowKey), row As TRowKey, column As IColumn, ByRef value As TKey) As Boolean

        ' Only foreign-key columns are accepted. Any other column is a caller error and throws
        ' rather than returning False.
        If (Not column.ForeignKeyInfo.IsForeignKey) Then
            Throw New ArgumentException(StringTable.a(325218), StringTable.a(325257))
        End If

        Dim cellValue As Object = source.df(row, column)
        Dim foreignKey As Object = cellValue

        ' A Nothing cell means no reference. False is returned and value keeps whatever the caller
        ' passed in.
        If foreignKey Is Nothing Then
            Return False
        End If

        ' A cell that cannot be converted to TKey throws here instead of returning False.
        value = CType(foreignKey, TKey)

        Return True

    End Function


    ''' <summary>
    ''' Attempts to get the name of the referenced table.
    ''' </summary>
    ''' <typeparam name="TKey">The type of the foreign key.</typeparam>
    ''' <typeparam name="TRowKey">The type of the primary key of the row to
    ''' access.</typeparam>
    ''' <param name="source">The <see cref="IRowAccessor(Of TKey, TRowKey)" />.</param>
    ''' <param name="row">The primary key of the row to access.</param>
    ''' <param name="column">The column with the foreign key to access.</param>
    ''' <param name="tableName">On successful completion, this is set to the
    ''' name of the referenced table, if any.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TryGetForeignKeyTableName(Of TKey As Structure, TRowKey)( _
        source As IRowAccessor(Of TKey, TRowKey), row As TRowKey, column As IColumn, ByRef tableName As String) As Boolean

        Dim fi As ColumnFormat = column.ForeignKeyInfo

        ' Same precondition as TryGetForeignKeyValue: a column that is not a foreign key throws.
        If (Not fi.IsForeignKey) Then
            Throw New ArgumentException(StringTable.a(325218), StringTable.a(325257))
        End If

        Select Case fi.ForeignKeyType
            ' A standard key names its target table in the column format, so the row is not read
            ' and the result is always True.
            Case ForeignKeyType.StandardForeignKey
                tableName = fi.ForeignTableName
                Return True
            Case ForeignKeyType.PolymorphicForeignKey
                ' A polymorphic key keeps its target table name per row, in the separate column
                ' given by ColumnWithTableName.
                Dim foreignTable As String = CStr(source.df(row, fi.ColumnWithTableName))
                Dim allowedTables As IList(Of String) = fi.PolymorphicForeignTableNames
                ' A Nothing list of allowed tables accepts any name. Otherwise a name outside the
                ' list gives False and leaves tableName unchanged.
                If (allowedTables IsNot Nothing AndAlso Not allowedTables.Contains(foreignTable)) Then
                    Return False
                End If
                tableName = foreignTable
                Return True
            Case Else
                ' Any other key kind fails loudly here instead of being treated like a standard
                ' key.
                Throw New InvalidOperationException(String.Format(StringTable.a(325255), fi.ForeignKeyType))
        End Select

    End Function

    ''' <summary>
    ''' Copies the values of the given columns from one row to another.
    ''' </summary>
    ''' <typeparam name="TRow">The type of the row keys.</typeparam>
    ''' <param name="source">The <see cref="ExpressionSource(Of TRow)" />.</param>
    ''' <param name="target">The row that receives the values.</param>
    ''' <param name="origin">The row whose values are copied.</param>
    ''' <param name="columns">All columns to be copied.</param>
    ''' <returns>The target row.</returns>
    ''' <remarks></remarks>
    Public Function SetColumnValues(Of TRow)( _
        source As ExpressionSource(Of TRow), target As TRow, origin As TRow, ByVal columns As IEnumerable(Of IColumn)) As TRow

        ArgumentGuard.c(source, StringTable.a(324250))
        ArgumentGuard.c(target, StringTable.a(325283))
        ArgumentGuard.c(origin, StringTable.a(52021))
        ArgumentGuard.c(columns, StringTable.a(1342))

        For Each column As IColumn In columns
            ' A Nothing entry throws partway through, so the columns before it have already been
            ' written to target.
            If (column Is Nothing) Then
                Throw New ArgumentException(StringTable.a(325338))
            End If
            ' Values are written one column at a time, in the order columns enumerates them.
            source.di(target, column, source.df(origin, column))
        Next column

        Return target

    End Function

    ''' <summary>
    ''' Copies the value of one column from one row to another.
    ''' </summary>
    ''' <typeparam name="TRow">The type of the row keys.</typeparam>
    ''' <param name="source">The <see cref="ExpressionSource(Of TRow)" />.</param>
    ''' <param name="target">The row that receives the value.</param>
    ''' <param name="origin">The row whose value is copied.</param>
    ''' <param name="column">The column to be copied.</param>
    ''' <returns>The target row.</returns>
    ''' <remarks></remarks>
    Public Function SetColumnValue(Of TRow)( _
        source As ExpressionSource(Of TRow), target As TRow, origin As TRow, column As IColumn) As TRow

        ArgumentGuard.c(column, StringTable.a(1959))
        ' The single column goes through SetColumnValues, so both methods follow the same rules.
        Return SetColumnValues(source, target, origin, New IColumn() {column})

    End Function


    ''' <summary>
    ''' Copies the values of all columns of a row to another.
    ''' </summary>
    ''' <typeparam name="TRow">The type of the row keys.</typeparam>
    ''' <param name="source">The <see cref="ExpressionSource(Of TRow)" />.</param>
    ''' <param name="target">The row that receives the values.</param>
    ''' <param name="origin">The row whose values are copied.</param>
    ''' <returns>The target row.</returns>
    ''' <remarks></remarks>
    Public Function SetAllColumnValues(Of TRow)( _
        source As ExpressionSource(Of TRow), target As TRow, origin As TRow) As TRow

        ' The column list comes from dh for origin, so only those columns are copied.
        Return SetColumnValues(source, target, origin, source.dh(origin))

    End Function


    ''' <summary>
    ''' Checks whether the given row can be archived.
    ''' </summary>
    ''' <typeparam name="TRow">The type of the row keys.</typeparam>
    ''' <param name="source">The <see cref="ExpressionSource(Of TRow)" />.</param>
    ''' <param name="row">The row to check.</param>
    ''' <returns><see langword="true" /> if archiving is implemented and the row can be archived.</returns>
    ''' <remarks></remarks>
    Public Function CanArchiveRow(Of TRow)( _
        source As ExpressionSource(Of TRow), row As TRow) As Boolean

        ArgumentGuard.c(source, StringTable.a(324250))

        ' AndAlso short-circuits, so cj is consulted only when IsArchiveImplemented is True.
        If source.IsArchiveImplemented AndAlso source.cj(row) Then
            Return True
        End If
        Return False

    End Function


End Module

#End Region
