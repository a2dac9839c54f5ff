''' <summary>
''' Pairs a value with an integer position. ToString formats both through a format string fetched
''' from StringTable.
''' </summary>
Friend Structure IndexedValue(Of T)
    Public Value As T
    Public Index As Integer

    Sub New(item As T, position As Integer)
        Value = item
        Index = position
    End Sub

    Public Overrides Function ToString() As String
        Return String.Format(StringTable.GetString(50060), Index, Value)
    End Function
End Structure
