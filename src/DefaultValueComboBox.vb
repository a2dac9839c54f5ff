''' <summary>
''' A drop-down list of values. Its entries are <see cref="BarItemTag"/>s filled in by the list
''' models (or plain texts set by the designer); the Get and Set members read and choose the
''' entry by its tag, comparing tags by id and flags.
''' </summary>
Friend Class DefaultValueComboBox
	Inherits ComboBox

	Public Sub New()
		MyBase.New()
		Me.DropDownStyle = ComboBoxStyle.DropDownList
	End Sub

	''' <summary>
	''' The tag of the chosen entry. With no entry chosen, or a plain text entry, it is a tag with
	''' no id that carries the entry's text as name.
	''' </summary>
	Public Function GetSelected() As BarItemTag
		Dim tag As BarItemTag = TryCast(Me.SelectedItem, BarItemTag)
		If tag IsNot Nothing Then Return tag
		Dim emptyId As Guid? = Nothing
		Return New BarItemTag(emptyId) With {.Name = If(Me.SelectedItem Is Nothing, String.Empty, Me.GetItemText(Me.SelectedItem))}
	End Function

	''' <summary>The same as <see cref="GetSelected"/>.</summary>
	Public Function GetSelectedTag() As BarItemTag
		Return Me.GetSelected()
	End Function

	''' <summary>The same as <see cref="GetSelected"/>.</summary>
	Public Function GetSelectedValue() As BarItemTag
		Return Me.GetSelected()
	End Function

	''' <summary>
	''' Chooses an entry: by position when given a number, otherwise the entry equal to the given
	''' tag (or id). Nothing found leaves the choice as it was.
	''' </summary>
	Public Sub SelectValue(ByVal value As Object)
		If value Is Nothing Then Return
		If TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Long Then
			Dim index As Integer = CInt(value)
			If index >= -1 AndAlso index < Me.Items.Count Then Me.SelectedIndex = index
			Return
		End If
		Dim tag As BarItemTag = TryCast(value, BarItemTag)
		If tag Is Nothing AndAlso TypeOf value Is Guid Then tag = New BarItemTag(New Guid?(DirectCast(value, Guid)))
		If tag IsNot Nothing Then Me.SetSelectedValue(tag)
	End Sub

	''' <summary>Chooses the entry with the same id as the tag.</summary>
	Public Sub SetSelectedById(ByVal tag As BarItemTag)
		Me.SetSelectedValue(tag)
	End Sub

	''' <summary>
	''' Chooses the entry equal to the tag; a tag equal to no entry leaves the choice as it was.
	''' </summary>
	Public Sub SetSelectedValue(ByVal tag As BarItemTag)
		If tag Is Nothing Then Return
		For i As Integer = 0 To Me.Items.Count - 1
			If tag.Equals(Me.Items(i)) Then
				Me.SelectedIndex = i
				Return
			End If
		Next
	End Sub

End Class
