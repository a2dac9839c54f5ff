''' <summary>
''' One row of a list of storage owners or storages: the image index, the text shown, and the
''' owner or storage itself.
''' </summary>
Friend Class OrganizationRow(Of TIcon, TName, TValue)

	Private ReadOnly _icon As TIcon
	Private ReadOnly _displayName As TName
	Private ReadOnly _value As TValue

	Public Sub New(ByVal icon As TIcon, ByVal displayName As TName, ByVal value As TValue)
		Me._icon = icon
		Me._displayName = displayName
		Me._value = value
	End Sub

	''' <summary>The index of the row's image.</summary>
	Public ReadOnly Property Icon As TIcon
		Get
			Return Me._icon
		End Get
	End Property

	''' <summary>The text shown.</summary>
	Public ReadOnly Property DisplayName As TName
		Get
			Return Me._displayName
		End Get
	End Property

	''' <summary>The owner or storage the row stands for; Nothing for the row of no owner.</summary>
	Public ReadOnly Property Value As TValue
		Get
			Return Me._value
		End Get
	End Property

End Class

''' <summary>
''' One row of the list of storages: the same row as a storage owner's.
''' </summary>
Friend NotInheritable Class StorageListItem(Of TIcon, TName, TValue)
	Inherits OrganizationRow(Of TIcon, TName, TValue)

	Public Sub New(ByVal icon As TIcon, ByVal displayName As TName, ByVal value As TValue)
		MyBase.New(icon, displayName, value)
	End Sub

End Class
