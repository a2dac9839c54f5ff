''' <summary>
''' A string value with an optional name describing it.
''' </summary>
Friend Structure NamedString

   ''' <summary>
   ''' Name may be left unset, in which case ToString returns Value alone.
   ''' </summary>
   Public Sub New(ByVal text As String, Optional ByVal displayName As String = Nothing)
      Me.Value = text
      Me.Name = displayName
   End Sub

   Public Overrides Function ToString() As String
      If Name.IsEmpty() Then
         Return Value

      Else
         ' Adds the name in parentheses, e.g. "report.txt (Notes)".
         Return String.Format("{0} ({1})", Value, Name)
      End If
   End Function

   ' Value is the additional info the string represents 
   Public Value As String

   Public Name As String
End Structure
