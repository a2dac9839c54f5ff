' A stand-in for the VistaDB engine: the value rules between the program's CLR values and what the
' SQLite file stores. Guids are kept as lowercase text, Bit as 0/1, dates as ISO 8601 text; a
' stored NULL comes back as Nothing.
Imports System.Globalization

Namespace VistaDB

	''' <summary>
	''' Turns values into what the file stores and stored values back into the CLR type of a
	''' column's VistaDB type.
	''' </summary>
	Public NotInheritable Class VistaDBConvert

		''' <summary>The ISO 8601 form dates are stored in; it sorts as text in time order.</summary>
		Public Const DateFormat As String = "yyyy'-'MM'-'dd'T'HH':'mm':'ss'.'fffffff"

		Private Sub New()
		End Sub

		''' <summary>
		''' The value to store for a CLR value: Nothing and DBNull become DBNull, a Guid lowercase
		''' text, a Boolean 1 or 0, a date ISO 8601 text, an enum its number.
		''' </summary>
		Public Shared Function ToStorage(ByVal value As Object) As Object
			If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
			If TypeOf value Is Guid Then Return DirectCast(value, Guid).ToString("D")
			If TypeOf value Is Boolean Then Return If(DirectCast(value, Boolean), 1L, 0L)
			If TypeOf value Is Date Then Return DirectCast(value, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
			If TypeOf value Is DateTimeOffset Then Return DirectCast(value, DateTimeOffset).UtcDateTime.ToString(DateFormat, CultureInfo.InvariantCulture)
			If TypeOf value Is [Enum] Then Return Convert.ToInt64(value, CultureInfo.InvariantCulture)
			If TypeOf value Is Char Then Return value.ToString()
			If TypeOf value Is TimeSpan Then Return DirectCast(value, TimeSpan).Ticks
			Return value
		End Function

		''' <summary>
		''' The value to store for a value written into a column of the given type: first made the
		''' column's CLR type (so a Guid given as text is still stored lowercase), then stored.
		''' </summary>
		Public Shared Function ToStorage(ByVal value As Object, ByVal type As VistaDBType) As Object
			Return ToStorage(ToClr(value, type))
		End Function

		''' <summary>
		''' The CLR value of a stored (or given) value for a column of the given type: Guid, Boolean,
		''' Integer, Long, Date, String or Byte(); Nothing for NULL.
		''' </summary>
		Public Shared Function ToClr(ByVal value As Object, ByVal type As VistaDBType) As Object
			If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
			Select Case type
				Case VistaDBType.UniqueIdentifier
					If TypeOf value Is Guid Then Return value
					If TypeOf value Is Byte() AndAlso DirectCast(value, Byte()).Length = 16 Then Return New Guid(DirectCast(value, Byte()))
					Return New Guid(Convert.ToString(value, CultureInfo.InvariantCulture).Trim())
				Case VistaDBType.Bit
					If TypeOf value Is Boolean Then Return value
					If TypeOf value Is String Then
						Dim text As String = DirectCast(value, String).Trim()
						Dim flag As Boolean
						If Boolean.TryParse(text, flag) Then Return flag
						Return Convert.ToDecimal(text, CultureInfo.InvariantCulture) <> 0D
					End If
					Return Convert.ToDecimal(value, CultureInfo.InvariantCulture) <> 0D
				Case VistaDBType.Int
					If TypeOf value Is Boolean Then Return If(DirectCast(value, Boolean), 1, 0)
					Return Convert.ToInt32(value, CultureInfo.InvariantCulture)
				Case VistaDBType.BigInt
					If TypeOf value Is Boolean Then Return If(DirectCast(value, Boolean), 1L, 0L)
					Return Convert.ToInt64(value, CultureInfo.InvariantCulture)
				Case VistaDBType.DateTime
					If TypeOf value Is Date Then Return value
					If TypeOf value Is DateTimeOffset Then Return DirectCast(value, DateTimeOffset).UtcDateTime
					If TypeOf value Is String Then Return Date.Parse(DirectCast(value, String), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
					Return New Date(Convert.ToInt64(value, CultureInfo.InvariantCulture))
				Case VistaDBType.NVarChar, VistaDBType.NText
					If TypeOf value Is Byte() Then Return Text.Encoding.UTF8.GetString(DirectCast(value, Byte()))
					If TypeOf value Is Guid Then Return DirectCast(value, Guid).ToString("D")
					If TypeOf value Is Date Then Return DirectCast(value, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
					Return Convert.ToString(value, CultureInfo.InvariantCulture)
				Case VistaDBType.Image
					If TypeOf value Is Byte() Then Return value
					Return Text.Encoding.UTF8.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))
				Case Else
					Return value
			End Select
		End Function

		''' <summary>The type name a column of this type is declared with in the file.</summary>
		Public Shared Function TypeName(ByVal type As VistaDBType) As String
			Select Case type
				Case VistaDBType.NVarChar : Return "NVARCHAR"
				Case VistaDBType.NText : Return "NTEXT"
				Case VistaDBType.Int : Return "INT"
				Case VistaDBType.BigInt : Return "BIGINT"
				Case VistaDBType.Bit : Return "BIT"
				Case VistaDBType.DateTime : Return "DATETIME"
				Case VistaDBType.Image : Return "IMAGE"
				Case VistaDBType.UniqueIdentifier : Return "UNIQUEIDENTIFIER"
				Case Else
					Throw New ArgumentOutOfRangeException("type", type, "Not a VistaDB column type.")
			End Select
		End Function

		''' <summary>
		''' The VistaDB type of a declared type name, or Nothing when the name is none of them (an
		''' expression column of a query, say).
		''' </summary>
		Public Shared Function FromTypeName(ByVal name As String) As VistaDBType?
			If String.IsNullOrEmpty(name) Then Return Nothing
			If String.Equals(name, "INTEGER", StringComparison.OrdinalIgnoreCase) Then Return VistaDBType.Int
			For Each type As VistaDBType In New VistaDBType() {VistaDBType.NVarChar, VistaDBType.NText, VistaDBType.Int, VistaDBType.BigInt, VistaDBType.Bit, VistaDBType.DateTime, VistaDBType.Image, VistaDBType.UniqueIdentifier}
				If String.Equals(TypeName(type), name, StringComparison.OrdinalIgnoreCase) Then Return type
			Next
			Return Nothing
		End Function

		''' <summary>
		''' The SQL literal of a value for a column of the given type (NULL for Nothing).
		''' </summary>
		Public Shared Function ToLiteral(ByVal value As Object, ByVal type As VistaDBType) As String
			Dim stored As Object = ToStorage(value, type)
			If TypeOf stored Is DBNull Then Return "NULL"
			If TypeOf stored Is String Then Return "'" & DirectCast(stored, String).Replace("'", "''") & "'"
			If TypeOf stored Is Byte() Then Return "X'" & BitConverter.ToString(DirectCast(stored, Byte())).Replace("-", "") & "'"
			Return Convert.ToString(stored, CultureInfo.InvariantCulture)
		End Function

		''' <summary>
		''' The empty value of a type, which a NOT NULL column holds where no value was given: 0,
		''' False, the empty text, the empty Guid, the smallest date, no bytes.
		''' </summary>
		Public Shared Function EmptyValue(ByVal type As VistaDBType) As Object
			Select Case type
				Case VistaDBType.UniqueIdentifier : Return Guid.Empty
				Case VistaDBType.Bit : Return False
				Case VistaDBType.Int : Return 0
				Case VistaDBType.BigInt : Return 0L
				Case VistaDBType.DateTime : Return Date.MinValue
				Case VistaDBType.Image : Return New Byte() {}
				Case Else : Return String.Empty
			End Select
		End Function

		''' <summary>
		''' The value a column's default expression gives, or Nothing when it gives none. VistaDB
		''' defaults are expression texts: NULL, a number, a quoted text, or a value of the column's
		''' type; for a text column any other expression is taken as its text. An expression that
		''' is no value of the column's type gives the type's empty value to a NOT NULL column and
		''' NULL to a nullable one.
		''' </summary>
		Public Shared Function DefaultOf(ByVal column As VistaDBColumn) As Object
			If column.DefaultValue Is Nothing Then Return Nothing
			Dim text As String = column.DefaultValue.Trim()
			If String.Equals(text, "NULL", StringComparison.OrdinalIgnoreCase) Then Return Nothing
			Dim unquoted As String = text
			If unquoted.Length >= 2 AndAlso unquoted.StartsWith("'") AndAlso unquoted.EndsWith("'") Then
				unquoted = unquoted.Substring(1, unquoted.Length - 2).Replace("''", "'")
			End If
			Select Case column.Type
				Case VistaDBType.NVarChar, VistaDBType.NText
					Return unquoted
				Case VistaDBType.Image
				Case Else
					Try
						Return ToClr(unquoted, column.Type)
					Catch ex As FormatException
					Catch ex As InvalidCastException
					Catch ex As OverflowException
					End Try
			End Select
			If column.AllowNull Then Return Nothing
			Return EmptyValue(column.Type)
		End Function

	End Class

End Namespace
