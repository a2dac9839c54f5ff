' Note display modes; PagesWithRulers is 3, and no member has value 2.
Namespace Tellenia.Stdlw.Documents
	Friend Enum NoteViewMode
		Simple = 0
		Pages = 1
		PagesWithRulers = 3
	End Enum
End Namespace
