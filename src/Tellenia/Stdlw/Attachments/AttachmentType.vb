' Attachment kinds with fixed values; 0 and 5 name no member.
Namespace Tellenia.Stdlw.Attachments
	Friend Enum AttachmentType
		File = 1
		Folder = 2
		Email = 3
		Url = 4
		EmbeddedFile = 6
	End Enum
End Namespace
