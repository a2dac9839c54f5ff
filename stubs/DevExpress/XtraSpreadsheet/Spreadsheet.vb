' Stand-in for the DevExpress library (DevExpress.XtraSpreadsheet), written from this program's calls
' on plain Windows Forms. The spreadsheet is a plain control that holds what the program sets on it;
' its bar and ribbon items are bar items like any other.

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraSpreadsheet

	''' <summary>
	''' A spreadsheet command the program can ask about.
	''' </summary>
	Public Class SpreadsheetCommand

		Private ReadOnly _canExecute As Func(Of Boolean)

		Friend Sub New(canExecute As Func(Of Boolean))
			Me._canExecute = canExecute
		End Sub

		''' <summary>Whether the command can run now.</summary>
		Public Function CanExecute() As Boolean
			Return Me._canExecute()
		End Function

	End Class

	''' <summary>
	''' The spreadsheet's commands.
	''' </summary>
	Public Class SpreadsheetCommands

		Friend Sub New(owner As SpreadsheetControl)
			' The stand-in keeps no edit history, so there is never anything to undo or redo.
			Me.Undo = New SpreadsheetCommand(Function() False)
			Me.Redo = New SpreadsheetCommand(Function() False)
		End Sub

		''' <summary>Undoes the last edit.</summary>
		Public ReadOnly Property Undo As SpreadsheetCommand

		''' <summary>Redoes the last undone edit.</summary>
		Public ReadOnly Property Redo As SpreadsheetCommand

	End Class

	''' <summary>
	''' A spreadsheet: a plain control; the stand-in keeps the document loaded as its bytes and draws nothing of its own.
	''' </summary>
	Public Class SpreadsheetControl
		Inherits Control
		Implements ISupportInitialize

		Public Sub New()
			Me.Commands = New SpreadsheetCommands(Me)
			Me.BackColor = SystemColors.Window
		End Sub

		''' <summary>The spreadsheet's commands.</summary>
		Public ReadOnly Property Commands As SpreadsheetCommands

		''' <summary>The bar manager whose menus the spreadsheet uses.</summary>
		Public Property MenuManager As Object

		''' <summary>The document last loaded, as its bytes; Nothing for a new, empty document.</summary>
		Public ReadOnly Property DocumentBytes As Byte()

		''' <summary>Loads the document from its bytes (the stand-in keeps them as they are).</summary>
		Public Sub LoadDocument(buffer As Byte())
			Me._DocumentBytes = buffer
			Me.Invalidate()
		End Sub

		''' <summary>Starts a new, empty document.</summary>
		Public Sub CreateNewDocument()
			Me._DocumentBytes = Nothing
			Me.Invalidate()
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

End Namespace

Namespace DevExpress.XtraSpreadsheet.UI

	''' <summary>
	''' Ties the spreadsheet's bar items to a spreadsheet.
	''' </summary>
	Public Class SpreadsheetBarController
		Inherits Component
		Implements ISupportInitialize

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The spreadsheet the items act on.</summary>
		Public Property Control As DevExpress.XtraSpreadsheet.SpreadsheetControl

		''' <summary>The items tied to the spreadsheet.</summary>
		Public ReadOnly Property BarItems As New BarItems()

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	''' <summary>A gallery entry of spreadsheet styles.</summary>
	Public Class SpreadsheetCommandGalleryItem
		Inherits Component

		Public Sub New()
		End Sub

		''' <summary>The text shown.</summary>
		Public Property Caption As String = String.Empty

	End Class

	''' <summary>A bar button for a spreadsheet command.</summary>
	Public Class SpreadsheetCommandBarButtonItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A bar check item for a spreadsheet command.</summary>
	Public Class SpreadsheetCommandBarCheckItem
		Inherits BarCheckItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A bar sub menu of spreadsheet commands.</summary>
	Public Class SpreadsheetCommandBarSubItem
		Inherits BarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A bar button that opens a gallery of spreadsheet commands.</summary>
	Public Class SpreadsheetCommandBarButtonGalleryDropDownItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Colours cell borders.</summary>
	Public Class ChangeBorderLineColorItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the cell border line style.</summary>
	Public Class ChangeBorderLineStyleItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Colours cell backgrounds.</summary>
	Public Class ChangeCellFillColorItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Colours cell text.</summary>
	Public Class ChangeFontColorItem
		Inherits BarButtonItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the cell font.</summary>
	Public Class ChangeFontNameItem
		Inherits BarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the cell font size.</summary>
	Public Class ChangeFontSizeItem
		Inherits BarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Picks the cell number format.</summary>
	Public Class ChangeNumberFormatItem
		Inherits BarEditItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>A gallery of table styles.</summary>
	Public Class GalleryFormatAsTableItem
		Inherits BarItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>Lists the paper sizes.</summary>
	Public Class PageSetupPaperKindItem
		Inherits BarSubItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>The spreadsheet's home ribbon page.</summary>
	Public Class HomeRibbonPage
		Inherits RibbonPage

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of cell alignment commands.</summary>
	Public Class AlignmentRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of cell commands.</summary>
	Public Class CellsRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of clipboard commands.</summary>
	Public Class ClipboardRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of editing commands.</summary>
	Public Class EditingRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of font commands.</summary>
	Public Class FontRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of number format commands.</summary>
	Public Class NumberRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

	''' <summary>The ribbon group of style commands.</summary>
	Public Class StylesRibbonPageGroup
		Inherits RibbonPageGroup

		Public Sub New()
		End Sub

	End Class

End Namespace

Namespace DevExpress.XtraSpreadsheet.Design

	''' <summary>The settings of the spreadsheet's font size picker.</summary>
	Public Class RepositoryItemSpreadsheetFontSizeEdit
		Inherits DevExpress.XtraEditors.Repository.RepositoryItem

		Public Sub New()
		End Sub

	End Class

End Namespace
