Imports System.Security.Cryptography

''' <summary>
''' Content hashes of stored data.
''' </summary>
Friend NotInheritable Class HashUtil

	Private Sub New()
	End Sub

	''' <summary>The SHA-256 hash of the bytes as hexadecimal text.</summary>
	Public Shared Function ComputeHash(ByVal data As Byte()) As String
		ArgumentGuard.c(data, "data")
		Using sha As SHA256 = SHA256.Create()
			Return BitConverter.ToString(sha.ComputeHash(data)).Replace("-", "")
		End Using
	End Function

End Class
