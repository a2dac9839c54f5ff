''' <summary>
''' One task of an export group in outline order (ExportData.b.g): the task, how deep it stands
''' under the group's top tasks (0 for a top task), and its outline number (Address: "2.1" is the
''' first subtask of the second top task).
''' </summary>
Friend NotInheritable Class az

	Private ReadOnly _task As TaskItem2
	Private ReadOnly _depth As Integer
	Private ReadOnly _address As OutlineNumber

	Public Sub New(ByVal task As TaskItem2, ByVal depth As Integer, ByVal address As OutlineNumber)
		Me._task = task
		Me._depth = depth
		Me._address = address
	End Sub

	Public ReadOnly Property Task As TaskItem2
		Get
			Return Me._task
		End Get
	End Property

	Public ReadOnly Property Depth As Integer
		Get
			Return Me._depth
		End Get
	End Property

	Public ReadOnly Property Address As OutlineNumber
		Get
			Return Me._address
		End Get
	End Property

	''' <summary>The places of a task among its siblings, from the top task down, each counted from 0.</summary>
	Friend NotInheritable Class OutlineNumber

		Private ReadOnly _places As Integer()

		Public Sub New(ByVal places As IEnumerable(Of Integer))
			Me._places = places.ToArray()
		End Sub

		''' <summary>The outline number with each place counted from the first number given: a(1) gives "2.1".</summary>
		Public Function a(ByVal firstNumber As Integer) As String
			Return String.Join(".", Me._places.Select(Function(place) (place + firstNumber).ToString(Globalization.CultureInfo.InvariantCulture)))
		End Function

	End Class

End Class
