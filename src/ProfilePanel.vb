' Shows a user account as the panel's title and description. SetUser stores the account, and
' UpdateDisplay fills the panel from it; changing NamePlaceholder or AllowLinks refreshes it too.
' The title falls back from the account's name to the placeholder and then to the email, and when
' the email becomes the title the description is cleared. Until an account is set, nothing is
' filled in.
Imports Tellenia.Stdlw

Friend Class ProfilePanel
	Inherits ProfileItemBase
	Private _user As UserAccount
	Private _namePlaceholder As String

	<ComponentModel.Browsable(False)> _
	<ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property User() As UserAccount
		Get
			Return _user
		End Get
	End Property

	<ComponentModel.DefaultValue(GetType(String), Nothing)> _
	Public Property NamePlaceholder() As String
		Get
			Return _namePlaceholder
		End Get
		Set(ByVal value As String)
			value = TextHelper.TrimmedOrEmpty(value)
			' Compared after TextHelper.TrimmedOrEmpty, so an equal value skips the redraw.
			If value = _namePlaceholder Then Return
			_namePlaceholder = value

			UpdateDisplay()
		End Set
	End Property

	<ComponentModel.Browsable(False)> _
	<ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public Shadows Property Image() As Image
		Get
			Return MyBase.Image
		End Get
		Set(ByVal value As Image)
			MyBase.Image = value
		End Set
	End Property

	Private _allowLinks As Boolean = True
	<ComponentModel.DefaultValue(True)> _
	Public Property AllowLinks() As Boolean
		Get
			Return _allowLinks
		End Get
		Set(ByVal value As Boolean)
			If value = _allowLinks Then Return
			_allowLinks = value

			UpdateDisplay()
		End Set
	End Property

  Sub New()
    ' Assigned through the shadowed Image property, which passes straight to the base.
    Image = My.Resources.Sync_Profile_48
  End Sub
  Public Sub SetUser(ByVal account As UserAccount)
    Me._user = account
    UpdateDisplay()
  End Sub

  Private Sub UpdateDisplay()
    With User
      ' Returns before Title, Description or Id change, so setters called before SetUser only
      ' store values.
      If User Is Nothing Then Return
      Dim name As String = TextHelper.TrimmedOrEmpty(UserAccount.a(User))
      Dim mail As String = TextHelper.TrimmedOrEmpty(.Email)

      If name Is Nothing Then name = NamePlaceholder
      ' Example: no name, no placeholder, email "x@y": Title becomes "x@y", Description Nothing.
      If name Is Nothing Then
        name = mail
        mail = Nothing
      End If

      Me.Title = name
      Me.Description = mail
    End With
    ' Reached only when User is set, because of the early return above.
    Id = User.Id
  End Sub

End Class
