''' <summary>
''' The base of the records the program's models work with. Its record types name the roles of
''' FilterRecord differently: GetValue and SetValue by column number, CloneWithMode to copy,
''' SetValueInEditScope to count a change, RegisterNew and CloneInternal.
''' </summary>
Friend MustInherit Class EntityBase
	Inherits FilterRecord

	Protected Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	Protected Overrides Function GetFieldValue(ByVal ordinal As Integer) As Object
		Return Me.GetValue(ordinal)
	End Function

	Protected Overrides Sub SetFieldValue(ByVal ordinal As Integer, ByVal value As Object)
		Me.SetValue(ordinal, value)
	End Sub

	''' <summary>The value of the column with the number. A record type overrides this.</summary>
	Protected Overridable Function GetValue(ByVal column As Integer) As Object
		Return MyBase.GetFieldValue(column)
	End Function

	''' <summary>Writes the value of the column with the number, without counting it as a change.</summary>
	Protected Overridable Sub SetValue(ByVal column As Integer, ByVal value As Object)
		MyBase.SetFieldValue(column, value)
	End Sub

	''' <summary>The value of the column, as T (the type's default value when the column is empty).</summary>
	Public Function GetValue(Of T)(ByVal column As IColumn) As T
		ArgumentGuard.c(column, StringTable.a(1959))
		Dim value As Object = Me.GetValue(column.Index)
		If value Is Nothing Then Return Nothing
		Return CType(value, T)
	End Function

	''' <summary>The value of the column with the number, as T (the type's default value when the column is empty).</summary>
	Public Function f(Of T)(ByVal column As Integer) As T
		Dim value As Object = Me.GetValue(column)
		If value Is Nothing Then Return Nothing
		Return CType(value, T)
	End Function

	Protected Overrides Function CopyWithOptions(ByVal options As CopyOptions) As FilterRecord
		Return Me.CloneWithMode(options)
	End Function

	''' <summary>A copy of the record made as the flags say. A record type overrides this.</summary>
	Protected Overridable Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return MyBase.CopyWithOptions(flags)
	End Function

	''' <summary>Counts the column as changed; the same as SetPropertyValue.</summary>
	Protected Sub SetValueInEditScope(ByVal column As IColumn)
		Me.SetPropertyValue(column)
	End Sub

	''' <summary>Makes this a new record; the same as OnNewRecord.</summary>
	Protected Sub RegisterNew()
		Me.OnNewRecord()
	End Sub

	''' <summary>Takes the source's state as the options say; the same as CopyFrom.</summary>
	Protected Sub CloneInternal(ByVal options As CopyOptions, ByVal source As FilterRecord)
		Me.CopyFrom(options, source)
	End Sub

End Class
