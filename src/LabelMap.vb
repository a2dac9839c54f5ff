Imports System.ComponentModel

''' <summary>
''' A value with the text shown for it in a list (Item1 the value, Item2 the text). A box binds to
''' it by Item1 and Item2, and by the names the options dialog gives its value and text members
''' (hidden strings, see StringTable).
''' </summary>
<TypeDescriptionProvider(GetType(LabelledPairDescriptionProvider))>
Friend Class LabelledPair(Of TKey, TLabel)
	Inherits Tuple(Of TKey, TLabel)

	Public Sub New(ByVal key As TKey, ByVal label As TLabel)
		MyBase.New(key, label)
	End Sub

End Class

''' <summary>
''' The entries of a choice list, in order: each a value with the text shown for it. It can be a
''' combo box's data source (value member Item1, display member Item2) and can be written with a
''' collection initializer ({value, text}).
''' </summary>
Friend Class LabelMap(Of TKey, TLabel)
	Inherits List(Of Tuple(Of TKey, TLabel))

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>Adds an entry.</summary>
	Public Overloads Sub Add(ByVal key As TKey, ByVal label As TLabel)
		MyBase.Add(New LabelledPair(Of TKey, TLabel)(key, label))
	End Sub

	''' <summary>The same as <see cref="Add"/>.</summary>
	Public Sub a(ByVal key As TKey, ByVal label As TLabel)
		Me.Add(key, label)
	End Sub

End Class

''' <summary>Describes a <see cref="LabelledPair(Of TKey, TLabel)"/> with Item1 and Item2 also under the dialog's member names.</summary>
Friend NotInheritable Class LabelledPairDescriptionProvider
	Inherits TypeDescriptionProvider

	Public Sub New()
		MyBase.New(TypeDescriptor.GetProvider(GetType(Object)))
	End Sub

	Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
		Return New HotkeyFormatter.AliasTypeDescriptor(MyBase.GetTypeDescriptor(objectType, instance),
			New KeyValuePair(Of String, String)("Item1", StringTable.a(76306)), New KeyValuePair(Of String, String)("Item2", StringTable.a(76308)))
	End Function

End Class
