''' <summary>
''' Exception tied to one row and one column: the optional message, which may be Nothing, goes to
''' the base first, then row and column pass through ArgumentGuard.IsNotNull before being stored.
''' </summary>
Friend Class ColumnReference(Of TRow)
    Inherits DatabaseException

    Public ReadOnly _key As TRow
    Public ReadOnly _definition As IColumn

    Public Shared ReadOnly DefaultName As String = "Column reference"

    Public Sub New(ByVal row As TRow, ByVal column As IColumn, Optional ByVal message As String = Nothing)
        MyBase.New(message)
        ArgumentGuard.IsNotNull(row, "row")
        ArgumentGuard.IsNotNull(column, "column")

        Me._key = row
        Me._definition = column
    End Sub

End Class
