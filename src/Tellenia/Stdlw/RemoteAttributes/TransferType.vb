' Transfer directions start at 1, so the default value 0 names none.
Namespace Tellenia.Stdlw.RemoteAttributes
	Friend Enum TransferType
		Upload = 1
		Download = 2
	End Enum
End Namespace
