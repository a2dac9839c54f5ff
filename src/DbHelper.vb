''' <summary>
''' Helpers for the keys of the database's records.
''' </summary>
Friend NotInheritable Class DbHelper

	Private Sub New()
	End Sub

	''' <summary>Compares the keys of records (Guids) as the database does: by value.</summary>
	Public Shared Function c() As IEqualityComparer(Of Guid)
		Return EqualityComparer(Of Guid).Default
	End Function

End Class
