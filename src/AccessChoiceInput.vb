Imports DevExpress.XtraEditors.Controls

''' <summary>
''' A radio group of the choices a step of the storage wizard offers. Choices can be hidden and
''' shown again (a and b); <see cref="SelectedOriginalIndex"/> always counts the choices in the
''' order they were first given, hidden ones included, so the wizard can act on the choice
''' whatever is hidden.
''' </summary>
Friend Class AccessChoiceInput
	Inherits DevExpress.XtraEditors.RadioGroup

	Private _original As List(Of RadioGroupItem)
	Private ReadOnly _hidden As New HashSet(Of Integer)

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>The choices in the order first given.</summary>
	Private ReadOnly Property OriginalItems As List(Of RadioGroupItem)
		Get
			If Me._original Is Nothing Then Me._original = Me.Properties.Items.ToList()
			Return Me._original
		End Get
	End Property

	''' <summary>
	''' The position of the picked choice among all choices first given, hidden ones included;
	''' -1 for none. Setting it to a hidden choice picks none.
	''' </summary>
	Public Property SelectedOriginalIndex As Integer
		Get
			If Me.SelectedIndex < 0 OrElse Me.SelectedIndex >= Me.Properties.Items.Count Then Return -1
			Return Me.OriginalItems.IndexOf(Me.Properties.Items(Me.SelectedIndex))
		End Get
		Set(ByVal value As Integer)
			If value < 0 OrElse value >= Me.OriginalItems.Count Then
				Me.SelectedIndex = -1
			Else
				Me.SelectedIndex = Me.Properties.Items.IndexOf(Me.OriginalItems(value))
			End If
		End Set
	End Property

	''' <summary>Hides the choice at a position among the choices first given.</summary>
	Public Sub a(ByVal originalIndex As Integer)
		If originalIndex < 0 OrElse originalIndex >= Me.OriginalItems.Count Then Return
		If Me._hidden.Add(originalIndex) Then Me.ShowChoices()
	End Sub

	''' <summary>Shows again the choice at a position among the choices first given.</summary>
	Public Sub b(ByVal originalIndex As Integer)
		If originalIndex < 0 OrElse originalIndex >= Me.OriginalItems.Count Then Return
		If Me._hidden.Remove(originalIndex) Then Me.ShowChoices()
	End Sub

	''' <summary>Lists the choices that are not hidden, keeping the picked one if it still shows.</summary>
	Private Sub ShowChoices()
		Dim selected As Integer = Me.SelectedOriginalIndex
		Dim shown As New List(Of RadioGroupItem)
		For i As Integer = 0 To Me.OriginalItems.Count - 1
			If Not Me._hidden.Contains(i) Then shown.Add(Me.OriginalItems(i))
		Next
		Me.SelectedIndex = -1
		Me.Properties.Items.Clear()
		Me.Properties.Items.AddRange(shown.ToArray())
		If selected >= 0 AndAlso Not Me._hidden.Contains(selected) Then
			Me.SelectedOriginalIndex = selected
		ElseIf Me.Properties.Items.Count > 0 Then
			Me.SelectedIndex = 0
		End If
	End Sub

End Class
