''' <summary>
''' Implements a simple wrapper which stays readonly.
''' </summary>
''' <typeparam name="TKey"></typeparam>
''' <typeparam name="TRow"></typeparam>
''' <remarks></remarks>
Friend Class ReadOnlyDataSet(Of TKey As Structure, TRow) : Inherits ReadOnlyDataSetBase(Of TKey, TRow)


    ''' <summary>
    ''' Implements the base constructor.
    ''' </summary>
    ''' <param name="dataSet"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dataSet As IDataSet(Of TKey, TRow))
        MyBase.New(dataSet, True)
    End Sub


    ''' <summary>
    ''' Rejects all added rows.
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnRowsAdded(ByVal rows As IEnumerable(Of TRow))
        ' Rows that arrive here are rejected with NotSupportedException instead of being passed on
        ' to the wrapped set.
        Throw New NotSupportedException(StringTable.a(325354))
    End Sub


    ''' <summary>
    ''' Wraps the given table as a read-only table.
    ''' </summary>
    ''' <param name="table"></param>
    ''' <param name="connection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function WrapTable(ByVal table As DataTable(Of TKey, TRow), ByVal connection As DbConnectionHandle) As DataTable(Of TKey, TRow)
        ' Every table this set exposes comes through this wrapper together with its connection.
        Return ReadOnlyTableFactory.u(Of TKey, TRow)(table, connection)
    End Function


End Class
