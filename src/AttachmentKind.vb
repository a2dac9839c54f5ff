''' <summary>
''' What an attachment belongs to: a task (a) or a list of the tree, a memo (Memo, also named b
''' and Note) or a spreadsheet. The kind says in which table the owner is found.
''' </summary>
Friend Enum AttachmentKind
	a = 0
	Memo = 1
	b = Memo
	Note = Memo
	Spreadsheet = 2
End Enum
