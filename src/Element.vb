''' <summary>
''' An element of the filter being edited: one condition of the filter (a column, a list of
''' referenced values, a flag), made in a model context, under its parent element (Nothing at the
''' top). Type tells which kind of condition it is.
''' </summary>
Friend MustInherit Class Element

	''' <summary>Which list of values a reference element chooses from.</summary>
	Public Enum eTag
		Type
	End Enum

	Private ReadOnly _context As ModelContext
	Private ReadOnly _parent As Element

	''' <summary>An element at the top of the filter.</summary>
	Protected Sub New(ByVal context As ModelContext)
		Me.New(Nothing, context)
	End Sub

	''' <summary>An element under the parent element.</summary>
	Protected Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		ArgumentGuard.c(context, StringTable.a(7220))
		Me._parent = parentItem
		Me._context = context
	End Sub

	''' <summary>The model context the element was made in: it makes the element's stored rows.</summary>
	Public ReadOnly Property Context As ModelContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>The parent element; Nothing for an element at the top of the filter.</summary>
	Public ReadOnly Property Parent As Element
		Get
			Return Me._parent
		End Get
	End Property

	''' <summary>Which kind of condition the element is.</summary>
	Public MustOverride ReadOnly Property Type As Tellenia.Stdlw.Models.FilterEditor.ElementType

End Class
