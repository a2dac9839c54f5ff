' Stands in for the license activation server of the program's maker. No license of this program
' can be had, so the stand-in refuses every code it is asked to check or to activate.
Namespace Servers

	''' <summary>
	''' Answers "check" (is this code a license, and of which product?) and "activate" (bind the
	''' code to this installation). Both are always refused with 403 and the reason "invalid".
	''' </summary>
	Public NotInheritable Class LicenseServer
		Inherits StandInServer

		''' <summary>Prepares the stand-in on the port (0 takes a free one); Start begins answering.</summary>
		Public Sub New(ByVal port As Integer)
			MyBase.New(port)
		End Sub

		Protected Overrides Function Answer(ByVal action As String, ByVal fields As IDictionary(Of String, String)) As XElement
			Select Case action
				Case "check", "activate"
					Required(fields, "code")
					Throw New Refusal(403, "invalid")
				Case Else
					Throw New Refusal(404, "unknown action " & action)
			End Select
		End Function

	End Class

End Namespace
