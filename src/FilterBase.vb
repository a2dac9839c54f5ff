''' <summary>
''' An element of a filter that is kept in stored condition rows. A new element makes its rows
''' (InitializeDefaults); Load takes the rows of a stored element instead, after checking they are
''' the rows this kind of element keeps (ValidateSource, which throws ValidationException2
''' otherwise). The Core members give the element's rows by kind, its child elements, whether it is
''' deleted and the logic row it hangs from.
''' </summary>
Friend MustInherit Class FilterBase
	Inherits Element

	''' <summary>A new element at the top of the filter, with its rows made.</summary>
	Protected Sub New(ByVal context As ModelContext)
		MyBase.New(context)
		Me.InitializeDefaults()
	End Sub

	''' <summary>A new element under the parent element, with its rows made.</summary>
	Protected Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
		Me.InitializeDefaults()
	End Sub

	''' <summary>
	''' Makes the rows of a new element. Element types make their rows first and then call this,
	''' which marks the element as not deleted.
	''' </summary>
	Protected Overridable Sub InitializeDefaults()
		Me.CoreDeleted = False
	End Sub

	''' <summary>Takes the stored rows of the element, after checking them (see ValidateSource).</summary>
	Public Sub Load(ByVal source As IEnumerable(Of EntityBase))
		ArgumentGuard.c(source, StringTable.a(52021))
		Me.ValidateSource(source)
	End Sub

	''' <summary>Checks the stored rows and takes them; throws ValidationException2 when they do not fit.</summary>
	Protected MustOverride Sub ValidateSource(ByVal list As IEnumerable(Of EntityBase))

	''' <summary>Every stored row of the element and of its child elements.</summary>
	Public ReadOnly Property Items As IEnumerable(Of EntityBase)
		Get
			Dim rows As New List(Of EntityBase)()
			rows.AddRange(Me.CoreColumnValueItems.Cast(Of EntityBase)())
			rows.AddRange(Me.CoreDateTimeItems.Cast(Of EntityBase)())
			rows.AddRange(Me.CoreForeignKeyItems.Cast(Of EntityBase)())
			rows.AddRange(Me.CoreReferencedItems.Cast(Of EntityBase)())
			For Each child As Element In Me.CoreLogicItems
				Dim filter As FilterBase = TryCast(child, FilterBase)
				If filter IsNot Nothing Then rows.AddRange(filter.Items)
			Next
			Return rows
		End Get
	End Property

	''' <summary>True when the element is deleted (its rows are in the trash).</summary>
	Public Property Deleted As Boolean
		Get
			Return Me.CoreDeleted
		End Get
		Set(ByVal value As Boolean)
			Me.CoreDeleted = value
		End Set
	End Property

	''' <summary>The logic row the element's rows hang from.</summary>
	Public Property ParentLogicGuid As Guid?
		Get
			Return Me.CoreParentLogicGuid
		End Get
		Set(ByVal value As Guid?)
			Me.CoreParentLogicGuid = value
		End Set
	End Property

	Protected MustOverride ReadOnly Property CoreColumnValueItems As IEnumerable(Of FilterDataColumnValueRow)
	Protected MustOverride ReadOnly Property CoreDateTimeItems As IEnumerable(Of FilterDataDatetimeValue2)
	Protected MustOverride ReadOnly Property CoreForeignKeyItems As IEnumerable(Of FilterRow)
	Protected MustOverride ReadOnly Property CoreReferencedItems As IEnumerable(Of ReferencedItem)
	Protected MustOverride ReadOnly Property CoreLogicItems As IEnumerable(Of Element)
	Protected MustOverride Property CoreDeleted As Boolean
	Protected MustOverride Property CoreParentLogicGuid As Guid?

End Class
