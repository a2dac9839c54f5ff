''' <summary>
''' The program's look and platform texts: its icon and logo (blank placeholders, as the art is not
''' in the project), the name of the control key shown beside menu shortcuts and the text added to
''' options that an upgrade unlocks.
''' </summary>
Friend NotInheritable Class ApplicationSettings

	''' <summary>The size of the logo placeholder.</summary>
	Private Const LogoSize As Integer = 48

	''' <summary>The program's icon.</summary>
	Public ReadOnly Property Icon As Icon
		Get
			Return AppServices.FeatureManager.FeatureIcon
		End Get
	End Property

	''' <summary>The program's logo.</summary>
	Public ReadOnly Property LogoImage As Bitmap
		Get
			Return New Bitmap(LogoSize, LogoSize)
		End Get
	End Property

	''' <summary>The name of the control key, as menu shortcuts show it.</summary>
	Public Shared Function platformGetCtrl() As String
		Return "Ctrl"
	End Function

	''' <summary>The text added to an option that needs an upgrade of the edition.</summary>
	Public Shared Function GetUpgradeText() As String
		Return "(upgrade)"
	End Function

End Class
