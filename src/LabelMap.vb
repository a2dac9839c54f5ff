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
		Return New LabelledPairDescriptor(MyBase.GetTypeDescriptor(objectType, instance))
	End Function

	Private NotInheritable Class LabelledPairDescriptor
		Inherits CustomTypeDescriptor

		Public Sub New(ByVal parent As ICustomTypeDescriptor)
			MyBase.New(parent)
		End Sub

		Public Overrides Function GetProperties() As PropertyDescriptorCollection
			Return Me.GetProperties(Nothing)
		End Function

		Public Overrides Function GetProperties(ByVal attributes As Attribute()) As PropertyDescriptorCollection
			Dim own As List(Of PropertyDescriptor) = MyBase.GetProperties(attributes).Cast(Of PropertyDescriptor)().ToList()
			Dim value As PropertyDescriptor = own.FirstOrDefault(Function(p) p.Name = "Item1")
			Dim text As PropertyDescriptor = own.FirstOrDefault(Function(p) p.Name = "Item2")
			If value IsNot Nothing Then own.Add(New HotkeyFormatter.AliasPropertyDescriptor(StringTable.a(76306), value))
			If text IsNot Nothing Then own.Add(New HotkeyFormatter.AliasPropertyDescriptor(StringTable.a(76308), text))
			Return New PropertyDescriptorCollection(own.ToArray())
		End Function

	End Class

End Class
