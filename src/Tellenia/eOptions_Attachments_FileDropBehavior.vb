Namespace Tellenia
	''' <summary>
	''' What happens to a file dropped on the attachments: ask, embed a copy or link to it. The
	''' options dialog reads "ask" as AskMe and writes it as Ask, so the two share a value.
	''' </summary>
	Public Enum eOptions_Attachments_FileDropBehavior
		AskMe = 0
		Embed = 1
		Link = 2
		Ask = AskMe
	End Enum
End Namespace
