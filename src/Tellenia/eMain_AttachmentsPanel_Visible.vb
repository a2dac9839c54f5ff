Namespace Tellenia
	''' <summary>
	''' When the main window shows its attachments panel. The stored default, 0, names no member:
	''' the main window shows the panel for it.
	''' </summary>
	Public Enum eMain_AttachmentsPanel_Visible
		Hide = 1
		HideIfNoAttachment = 2
	End Enum
End Namespace
