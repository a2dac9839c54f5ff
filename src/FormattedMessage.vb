''' <summary>
'''   A message made of a format string and its arguments. The text is
'''   built on demand, and two messages are equal when their texts are equal.
''' </summary>
Friend Class FormattedMessage
  ' Public so that other classes can access the format string,
  ' for comparisons.
  Public ReadOnly FormatString As String

  ' Public so that other classes can access the parameters,
  ' for comparisons.
  Public ReadOnly Arguments As Object()

  ''' <param name="format">The format string of a message.</param>
  ''' <param name="args">The values for the format string.</param>
  Public Sub New(format As String, ParamArray args As Object())
    Me.FormatString = format
    Me.Arguments = args
  End Sub

  Public Overrides Function ToString() As String
    ' Throws if the format is Nothing or names an index past the arguments, so Equals and
    ' GetHashCode throw too.
    Return String.Format(FormatString, Arguments)
  End Function

  Public Overrides Function GetHashCode() As Integer
    ' Hashes the finished text so equal messages hash alike; changing an argument after the
    ' message is used as a key leaves it unfindable.
    Return ToString.GetHashCode()
  End Function

  Public Overrides Function Equals(obj As Object) As Boolean
    If (obj Is Nothing) Then
      Return False
    End If

    Dim t As FormattedMessage = TryCast(obj, FormattedMessage)
    If (t Is Nothing) Then
      Return False
    End If

    Return ToString.Equals(t.ToString())
  End Function

  Public Function HasSameText(t As FormattedMessage) As Boolean
    If (t Is Nothing) Then
      Return False
    End If

    Return ToString.Equals(t.ToString())
  End Function
End Class
