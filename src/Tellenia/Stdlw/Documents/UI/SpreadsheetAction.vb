' Numbers spreadsheet editor actions from 0 to 35 in declaration order, covering clipboard work,
' hyperlinks, file import and export, inserted dates, times and images, printing, row and column
' edits, object arrangement, sheet management, find and replace, and one general content-changing
' action.
Namespace Tellenia.Stdlw.Documents.UI
	Friend Enum SpreadsheetAction
		Cut = 0
		Copy = 1
		Paste = 2
		ClearContents = 3
		ClearFormatting = 4
		HyperlinkInsert = 5
		HyperlinkEdit = 6
		HyperlinkDelete = 7
		HyperlinkOpen = 8
		HyperlinkCopyAddress = 9
		HyperlinkInsertOrEdit = 10
		ImportFromFile = 11
		ExportToFile = 12
		InsertDate = 13
		InsertTime = 14
		InsertDateTime = 15
		InsertLongDate = 16
		InsertLongDateTime = 17
		InsertImage = 18
		Print = 19
		PrintPreview = 20
		QuickPrint = 21
		InsertRows = 22
		DeleteRows = 23
		InsertColumns = 24
		DeleteColumns = 25
		ArrangeBackward = 26
		ArrangeForward = 27
		ArrangeTop = 28
		ArrangeBottom = 29
		SpreadsheetInsert = 30
		SpreadsheetRename = 31
		SpreadsheetDelete = 32
		Find = 33
		Replace = 34
		GeneralActionThatChangesContentButDoesntRaiseContentChanged = 35
	End Enum
End Namespace
