''' <summary>
''' Checks method arguments and throws when one is not acceptable.
''' </summary>
Friend Module ArgumentGuard

	''' <summary>Throws ArgumentNullException when the value is Nothing.</summary>
	Public Sub c(Of T)(ByVal value As T, ByVal paramName As String)
		If value Is Nothing Then Throw New ArgumentNullException(paramName)
	End Sub

	''' <summary>Throws ArgumentNullException when the value is Nothing.</summary>
	Public Sub NotNull(Of T)(ByVal value As T, ByVal paramName As String)
		c(value, paramName)
	End Sub

	''' <summary>Throws ArgumentNullException when the value is Nothing.</summary>
	Public Sub NotNothing(Of T)(ByVal value As T, ByVal paramName As String)
		c(value, paramName)
	End Sub

	''' <summary>Throws ArgumentNullException when the value is Nothing.</summary>
	Public Sub IsNotNull(Of T)(ByVal value As T, ByVal paramName As String)
		c(value, paramName)
	End Sub

	''' <summary>Throws ArgumentException when the text is Nothing or empty.</summary>
	Public Sub a(ByVal value As String, ByVal paramName As String)
		If value Is Nothing Then Throw New ArgumentNullException(paramName)
		If value.Length = 0 Then Throw New ArgumentException(paramName, paramName)
	End Sub

	''' <summary>Throws ArgumentOutOfRangeException when the number is negative.</summary>
	Public Sub d(ByVal value As Integer, ByVal paramName As String)
		If value < 0 Then Throw New ArgumentOutOfRangeException(paramName, value, paramName)
	End Sub

	''' <summary>Throws InvalidOperationException with the given text when the condition is false.</summary>
	Public Sub Require(ByVal condition As Boolean, ByVal message As String)
		If Not condition Then Throw New InvalidOperationException(message)
	End Sub

End Module
