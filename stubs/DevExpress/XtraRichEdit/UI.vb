' Stand-in for the DevExpress library (DevExpress.XtraRichEdit.UI bar and ribbon items, and the
' editor's repository items), written from this program's calls on plain Windows Forms. The items
' are bar items like any other; the clipboard and font size items act on the controller's editor.

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraRichEdit.UI

	''' <summary>
	''' Ties the editor's bar items to an editor.
	''' </summary>
	Public Class RichEditBarController
		Inherits Component
		Implements ISupportInitialize

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The editor the items act on.</summary>
		Public Property Control As DevExpress.XtraRichEdit.RichEditControl

		''' <summary>The items tied to the editor.</summary>
		Public ReadOnly Property BarItems As New RichEditBarItems(Me)

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	''' <summary>
	''' The items of a <see cref="RichEditBarController"/>.
	''' </summary>
	Public Class RichEditBarItems
		Inherits System.Collections.ObjectModel.Collection(Of BarItem)

		Private ReadOnly _controller As RichEditBarController

		Friend Sub New(controller As RichEditBarController)
			Me._controller = controller
		End Sub

		''' <summary>Adds items.</summary>
		Public Sub AddRange(items As BarItem())
			For Each item As BarItem In items
				Me.Add(item)
			Next
		End Sub

		Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
			MyBase.InsertItem(index, item)
			Dim command As RichEditCommandBarButtonItem = TryCast(item, RichEditCommandBarButtonItem)
			If command IsNot Nothing Then command.Controller = Me._controller
		End Sub

	End Class

	''' <summary>
	''' A bar button that runs an editor command on the controller's editor.
	''' </summary>
	Public Class RichEditCommandBarButtonItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

		''' <summary>The controller whose editor the command acts on.</summary>
		Friend Property Controller As RichEditBarController

		Protected Friend Overrides Sub OnClick(link As BarItemLink)
			MyBase.OnClick(link)
			If Me.Enabled AndAlso Me.Controller IsNot Nothing AndAlso Me.Controller.Control IsNot Nothing Then
				Me.Execute(Me.Controller.Control)
			End If
		End Sub

		''' <summary>Runs the command on the editor; most commands are left to the program.</summary>
		Friend Overridable Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
		End Sub

	End Class

	''' <summary>A bar check item for an editor command.</summary>
	Public Class RichEditCommandBarCheckItem
		Inherits BarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A bar sub menu of editor commands.</summary>
	Public Class RichEditCommandBarSubItem
		Inherits BarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A bar item that edits a value of the editor (font, size, line style).</summary>
	Public Class RichEditCommandBarEditItem
		Inherits BarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A gallery of editor styles.</summary>
	Public Class RichEditCommandGalleryBarItem
		Inherits BarItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Copies the selected text.</summary>
	Public Class CopyItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			editor.Copy()
		End Sub

	End Class

	''' <summary>Cuts the selected text.</summary>
	Public Class CutItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			editor.Cut()
		End Sub

	End Class

	''' <summary>Pastes the clipboard.</summary>
	Public Class PasteItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			editor.Paste()
		End Sub

	End Class

	''' <summary>Pastes the clipboard as plain text.</summary>
	Public Class PasteSpecialItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			editor.Paste(DataFormats.GetFormat(DataFormats.UnicodeText))
		End Sub

	End Class

	''' <summary>Makes the selected text larger.</summary>
	Public Class FontSizeIncreaseItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			ResizeSelection(editor, 1.0F)
		End Sub

	End Class

	''' <summary>Makes the selected text smaller.</summary>
	Public Class FontSizeDecreaseItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

		Friend Overrides Sub Execute(editor As DevExpress.XtraRichEdit.RichEditControl)
			ResizeSelection(editor, -1.0F)
		End Sub

	End Class

	''' <summary>Colours the selected text.</summary>
	Public Class ChangeFontColorItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Highlights the selected text.</summary>
	Public Class ChangeFontBackColorItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Colours table borders.</summary>
	Public Class ChangeTableBorderColorItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Shades table cells.</summary>
	Public Class ChangeTableCellsShadingItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Inserts a table.</summary>
	Public Class InsertTableItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Inserts a table column on the left.</summary>
	Public Class InsertTableColumnToLeftItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Inserts a table column on the right.</summary>
	Public Class InsertTableColumnToRightItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Inserts a table row above.</summary>
	Public Class InsertTableRowAboveItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Inserts a table row below.</summary>
	Public Class InsertTableRowBelowItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Deletes table columns.</summary>
	Public Class DeleteTableColumnsItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Deletes table rows.</summary>
	Public Class DeleteTableRowsItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Deletes the table.</summary>
	Public Class DeleteTableItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Merges table cells.</summary>
	Public Class MergeTableCellsItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Splits the table.</summary>
	Public Class SplitTableItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Selects a table cell.</summary>
	Public Class SelectTableCellItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Selects a table column.</summary>
	Public Class SelectTableColumnItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Selects a table row.</summary>
	Public Class SelectTableRowItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Selects the table.</summary>
	Public Class SelectTableItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Asks which table cells to delete.</summary>
	Public Class ShowDeleteTableCellsFormItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Asks how to split table cells.</summary>
	Public Class ShowSplitTableCellsForm
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Shows the table options.</summary>
	Public Class ShowTableOptionsFormItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Shows the table properties.</summary>
	Public Class ShowTablePropertiesFormItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Removes the borders of table cells.</summary>
	Public Class ResetTableCellsAllBordersItem
		Inherits RichEditCommandBarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Shows or hides table grid lines.</summary>
	Public Class ToggleShowTableGridLinesItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Fits the table to its contents.</summary>
	Public Class ToggleTableAutoFitContentsItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Fits the table automatically.</summary>
	Public Class ToggleTableAutoFitItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Fits the table to the window.</summary>
	Public Class ToggleTableAutoFitWindowItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Keeps table columns at a fixed width.</summary>
	Public Class ToggleTableFixedColumnWidthItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns all table cell borders on or off.</summary>
	Public Class ToggleTableCellsAllBordersItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the bottom table cell border on or off.</summary>
	Public Class ToggleTableCellsBottomBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the inside table cell borders on or off.</summary>
	Public Class ToggleTableCellsInsideBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the inside horizontal table cell borders on or off.</summary>
	Public Class ToggleTableCellsInsideHorizontalBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the inside vertical table cell borders on or off.</summary>
	Public Class ToggleTableCellsInsideVerticalBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the left table cell border on or off.</summary>
	Public Class ToggleTableCellsLeftBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the outside table cell borders on or off.</summary>
	Public Class ToggleTableCellsOutsideBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the right table cell border on or off.</summary>
	Public Class ToggleTableCellsRightBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Turns the top table cell border on or off.</summary>
	Public Class ToggleTableCellsTopBorderItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text bottom centre.</summary>
	Public Class ToggleTableCellsBottomCenterAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text bottom left.</summary>
	Public Class ToggleTableCellsBottomLeftAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text bottom right.</summary>
	Public Class ToggleTableCellsBottomRightAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text middle centre.</summary>
	Public Class ToggleTableCellsMiddleCenterAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text middle left.</summary>
	Public Class ToggleTableCellsMiddleLeftAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text middle right.</summary>
	Public Class ToggleTableCellsMiddleRightAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text top centre.</summary>
	Public Class ToggleTableCellsTopCenterAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text top left.</summary>
	Public Class ToggleTableCellsTopLeftAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Aligns table cell text top right.</summary>
	Public Class ToggleTableCellsTopRightAlignmentItem
		Inherits RichEditCommandBarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Lists the table border commands.</summary>
	Public Class ChangeTableBordersItem
		Inherits RichEditCommandBarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Lists the table selection commands.</summary>
	Public Class SelectTableElementsItem
		Inherits RichEditCommandBarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Lists the table delete commands.</summary>
	Public Class DeleteTableElementsItem
		Inherits RichEditCommandBarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the font.</summary>
	Public Class ChangeFontNameItem
		Inherits RichEditCommandBarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the font size.</summary>
	Public Class ChangeFontSizeItem
		Inherits RichEditCommandBarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the table border line style.</summary>
	Public Class ChangeTableBorderLineStyleItem
		Inherits RichEditCommandBarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the table border line weight.</summary>
	Public Class ChangeTableBorderLineWeightItem
		Inherits RichEditCommandBarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks a paragraph style.</summary>
	Public Class GalleryChangeStyleItem
		Inherits RichEditCommandGalleryBarItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table alignment commands.</summary>
	Public Class TableAlignmentRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table cell size commands.</summary>
	Public Class TableCellSizeRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table border drawing commands.</summary>
	Public Class TableDrawBordersRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table merging commands.</summary>
	Public Class TableMergeRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table rows and columns commands.</summary>
	Public Class TableRowsAndColumnsRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of table commands.</summary>
	Public Class TableTableRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon page of table layout commands.</summary>
	Public Class TableLayoutRibbonPage
		Inherits RibbonPage

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon page category shown while the caret is in a table.</summary>
	Public Class TableToolsRibbonPageCategory
		Inherits RibbonPageCategory

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' Changes the font size of the selected text by a step.
	''' </summary>
	Friend Module RichEditCommands

		Friend Sub ResizeSelection(editor As DevExpress.XtraRichEdit.RichEditControl, stepSize As Single)
			Dim font As Font = If(editor.SelectionFont, editor.Font)
			Dim size As Single = Math.Max(1.0F, font.SizeInPoints + stepSize)
			editor.SelectionFont = New Font(font.FontFamily, size, font.Style)
		End Sub

	End Module

End Namespace

Namespace DevExpress.XtraRichEdit.Design

	''' <summary>The settings of the editor's font size picker.</summary>
	Public Class RepositoryItemRichEditFontSizeEdit
		Inherits DevExpress.XtraEditors.Repository.RepositoryItem

		Public Sub New()
		End Sub

	End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Forms.Design

	''' <summary>The settings of the table border line style picker.</summary>
	Public Class RepositoryItemBorderLineStyle
		Inherits DevExpress.XtraEditors.Repository.RepositoryItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>The settings of the table border line weight picker.</summary>
	Public Class RepositoryItemBorderLineWeight
		Inherits DevExpress.XtraEditors.Repository.RepositoryItem

		Public Sub New()
		End Sub

	End Class

End Namespace
