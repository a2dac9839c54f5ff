Namespace Tellenia
	''' <summary>
	''' The kinds of attachment the export names. The numbers are those of the stored attachment
	''' types (Tellenia.Stdlw.Attachments.AttachmentType), so a stored type compares with them:
	''' the e-mail and web names have an older and a newer spelling, and an embedded file is
	''' written like a message or image kept in the database.
	''' </summary>
	Public Enum eAttachmentType
		File = 1
		Folder = 2
		Link_Mail = 3
		Email = Link_Mail
		Link_Web = 4
		Web = Link_Web
		Message = 6
		Image = Message
		''' <summary>A subtask shown among the attachments; no stored attachment has this type.</summary>
		Subtask = 7
	End Enum
End Namespace
