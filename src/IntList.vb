''' <summary>
''' Keeps integers in the order they were added, in an array that starts with 16 slots and doubles
''' in size when full. Add returns each value's position, and ToArray copies out only the filled
''' part.
''' </summary>
Friend Class IntList
    Private values As Integer()
    Private size As Integer
    Public Sub New()
        values = New Integer(15) {}
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return size
        End Get
    End Property

    Public Function Add(ByVal value As Integer) As Integer
        If size = values.Length Then
            ' Doubling means a full array of 16 grows to 32, and only the first size entries are
            ' copied across.
            Dim copy As Integer() = New Integer(size * 2 - 1) {}
            System.Array.Copy(values, 0, copy, 0, size)
            values = copy
        End If

        values(size) = value
        ' The index is taken before size grows, so it equals Count as it was before this call.
        Dim index As Integer = size
        size += 1
        Return index
    End Function

    Public Function ToArray() As Integer()
        Dim copy As Integer() = New Integer(size - 1) {}
        System.Array.Copy(values, 0, copy, 0, size)
        Return copy
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As Integer
        Get
            Return values(index)
        End Get
    End Property
End Class
