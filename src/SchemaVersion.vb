''' <summary>
''' The version number of a database file's schema. Two versions are equal when their numbers are,
''' and they order by number, so a step's VersionTo can be matched to the next step's VersionFrom.
''' </summary>
Friend NotInheritable Class SchemaVersion
	Implements IEquatable(Of SchemaVersion), IComparable(Of SchemaVersion)

	Private ReadOnly _number As Integer

	Public Sub New(ByVal number As Integer)
		ArgumentGuard.d(number, "number")
		Me._number = number
	End Sub

	''' <summary>The version number.</summary>
	Public ReadOnly Property Number As Integer
		Get
			Return Me._number
		End Get
	End Property

	Public Overloads Function Equals(ByVal other As SchemaVersion) As Boolean Implements IEquatable(Of SchemaVersion).Equals
		Return other IsNot Nothing AndAlso other._number = Me._number
	End Function

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		Return Me.Equals(TryCast(obj, SchemaVersion))
	End Function

	Public Overrides Function GetHashCode() As Integer
		Return Me._number
	End Function

	''' <summary>Below zero when this version is older than the other, above zero when newer.</summary>
	Public Function CompareTo(ByVal other As SchemaVersion) As Integer Implements IComparable(Of SchemaVersion).CompareTo
		If other Is Nothing Then Return 1
		Return Me._number.CompareTo(other._number)
	End Function

	Public Overrides Function ToString() As String
		Return Me._number.ToString(Globalization.CultureInfo.InvariantCulture)
	End Function

	Public Shared Operator =(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		If left Is Nothing Then Return right Is Nothing
		Return left.Equals(right)
	End Operator

	Public Shared Operator <>(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		Return Not left = right
	End Operator

	Public Shared Operator <(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		Return Compare(left, right) < 0
	End Operator

	Public Shared Operator >(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		Return Compare(left, right) > 0
	End Operator

	Public Shared Operator <=(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		Return Compare(left, right) <= 0
	End Operator

	Public Shared Operator >=(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Boolean
		Return Compare(left, right) >= 0
	End Operator

	Private Shared Function Compare(ByVal left As SchemaVersion, ByVal right As SchemaVersion) As Integer
		If left Is Nothing Then Return If(right Is Nothing, 0, -1)
		Return left.CompareTo(right)
	End Function

End Class
