Imports System.Threading

''' <summary>
''' Reads and writes a reference field without reordering, so other threads see the latest value.
''' </summary>
Friend NotInheritable Class VolatileReference

	Private Sub New()
	End Sub

	Public Shared Function Read(Of T As Class)(ByRef location As T) As T
		Return Volatile.Read(location)
	End Function

	Public Shared Sub Write(Of T As Class)(ByRef location As T, ByVal value As T)
		Volatile.Write(location, value)
	End Sub

End Class
