''' <summary>
''' A constant of a given type.
''' </summary>
Friend Class ConstValueExpression
	Inherits ExpressionBase

	Private ReadOnly _dataType As Type
	Protected _value As Object

	Public Sub New(ByVal context As IQueryContext, ByVal value As Object, ByVal dataType As Type)
		MyBase.New(context)
		ArgumentGuard.c(dataType, StringTable.a(294986))
		If value IsNot Nothing AndAlso Not DataTypeHelper.c(value.GetType(), dataType) Then
			Throw New ArgumentException(String.Format(StringTable.a(296006), DataTypeHelper.j(value.GetType()), DataTypeHelper.j(dataType), value))
		End If
		Me._value = value
		Me._dataType = dataType
	End Sub

	''' <summary>The constant's value.</summary>
	Public Overridable ReadOnly Property ConstValue As Object
		Get
			Return Me._value
		End Get
	End Property

	Protected Overrides ReadOnly Property DataTypeCore As Type
		Get
			Return Me._dataType
		End Get
	End Property

	Protected Overrides ReadOnly Property IsConstCore As Boolean
		Get
			Return True
		End Get
	End Property

	Protected Overrides Function Render(ByVal visitor As IExpressionVisitor) As String
		Return visitor.RenderConstant(Me)
	End Function

	Protected Overrides Function sd(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
		Return Function(row As TRow) Me.ConstValue
	End Function

End Class

''' <summary>
''' A constant whose value can be changed between runs of the expression it belongs to, so the
''' same compiled expression can test several values.
''' </summary>
Friend Class ValueCell
	Inherits ConstValueExpression

	Public Sub New(ByVal context As IQueryContext, ByVal dataType As Type, Optional ByVal value As Object = Nothing)
		MyBase.New(context, value, dataType)
	End Sub

	''' <summary>The value the cell holds now.</summary>
	Public Property Value As Object
		Get
			Return Me._value
		End Get
		Set(ByVal value As Object)
			Me._value = value
		End Set
	End Property

	''' <summary>Not constant: the value may change after the expression is built.</summary>
	Protected Overrides ReadOnly Property IsConstCore As Boolean
		Get
			Return False
		End Get
	End Property

End Class
