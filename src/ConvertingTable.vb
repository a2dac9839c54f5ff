''' <summary>
''' Implements a common <see cref="ITableStore(Of TKey, TRow)"/> - wrapper that converts keys and rows.
''' </summary>
''' <typeparam name="TDbKey">The type of the primary key in the underlying table.</typeparam>
''' <typeparam name="TKey">The type of the primary key in memory.</typeparam>
''' <typeparam name="TDbRow">The type with which rows in the underlying table are represented.</typeparam>
''' <typeparam name="TRow">The type with which rows in memory are represented.</typeparam>
''' <remarks>
''' All conversions are done by the <see cref="IValueConverter"/> passed to the constructor.
''' </remarks>
Friend Class ConvertingTable(Of TDbKey, TKey, TDbRow, TRow) : Implements ITableStore(Of TKey, TRow)


    ''' <summary>
    ''' The underlying table.
    ''' </summary>
    ''' <remarks></remarks>
    Protected ReadOnly _table As ITableStore(Of TDbKey, TDbRow)


    ''' <summary>
    ''' A converter, which converts keys and rows between the wrapper's types and those of the underlying table.
    ''' </summary>
    ''' <remarks></remarks>
    Protected ReadOnly _converter As IValueConverter


    ''' <summary>
    ''' Indicates whether this object has been disposed.
    ''' </summary>
    ''' <remarks></remarks>
    Private _disposed As Boolean


    ''' <summary>
    ''' Returns the Name of the underlying <see cref="ITableStore(Of TDbKey, TDbRow)" />.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String Implements ITableStore(Of TKey, TRow).Name
        Get
            ' The name is not converted; the wrapper reports the underlying table's name.
            Return Me._table.Name
        End Get
    End Property


    ''' <summary>
    ''' Creates a new Table Wrapper.
    ''' </summary>
    ''' <param name="table">The original table.</param>
    ''' <param name="converter">The converter to use.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal table As ITableStore(Of TDbKey, TDbRow), ByVal converter As IValueConverter)
        ' Both arguments are stored as given. A Nothing table or converter surfaces only on first
        ' use.
        Me._table = table
        Me._converter = converter
    End Sub

#Region "Wrapper functions"


    ''' <summary>
    ''' Adds the row with the given key to the underlying table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Add(ByVal key As TKey) Implements ITableStore(Of TKey, TRow).dy
        ' Keys pass through ConvertFrom before they reach the underlying table.
        Me._table.dy(Me._converter.ConvertFrom(key))
    End Sub


    ''' <summary>
    ''' Clears the underlying table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear() Implements ITableStore(Of TKey, TRow).dx
        Me._table.dx()
    End Sub


    ''' <summary>
    ''' Fetches the row with the given key from the underlying table.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Fetch(ByVal key As TKey) As TRow Implements ITableStore(Of TKey, TRow).eb
        ' Round trip: the key goes down with ConvertFrom, and the fetched row comes back up with
        ' ConvertTo.
        Return Me._converter.ConvertTo(Me._table.eb(Me._converter.ConvertFrom(key)))
    End Function


    ''' <summary>
    ''' Checks whether the underlying table contains the given key.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal key As TKey) As Boolean Implements ITableStore(Of TKey, TRow).ea
        Return Me._table.ea(Me._converter.ConvertFrom(key))
    End Function


    ''' <summary>
    ''' Stores the given row in the underlying table.
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Public Sub Store(ByVal row As TRow) Implements ITableStore(Of TKey, TRow).dz
        ' Rows going down use ConvertTo2, the opposite direction of ConvertTo.
        Me._table.dz(Me._converter.ConvertTo2(row))
    End Sub


#End Region


    ''' <summary>
    ''' Implements the <see cref="IDisposable.Dispose"/> - Pattern.
    ''' </summary>
    ''' <param name="disposing">Indicates whether this function is called
    ''' as finalizer, or by <see cref="IDisposable.Dispose"/>.</param>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (Not Me._disposed) Then
        End If
        Me._disposed = True
    End Sub


    ''' <summary>
    ''' Implements <see cref="IDisposable.Dispose"/>.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' The underlying table is not disposed here. It stays with whoever passed it in.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub


    ''' <summary>
    ''' Converts keys and rows between the wrapper's types and those of the underlying table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IValueConverter

        ''' <summary>
        ''' ConvertFrom maps memory keys to stored keys, ConvertTo maps stored rows to memory rows,
        ''' and ConvertTo2 maps memory rows back to stored rows.
        ''' </summary>
        Function ConvertFrom(ByVal key As TKey) As TDbKey

        Function ConvertTo(ByVal row As TDbRow) As TRow

        Function ConvertTo2(ByVal row As TRow) As TDbRow

    End Interface

End Class
