Imports System.Net

''' <summary>
''' The license of this copy. Only the license server says whether a code is a license: the code
''' that was activated is kept in the setting Licensing.Code and checked with the server again the
''' first time the license is asked for in a run, so a copy counts as registered only while the
''' server confirms its code. Without a confirmed code the copy is unregistered
''' (LicenseInfo.Unregistered).
''' </summary>
Friend NotInheritable Class LicenseManager2

	Private Const CodeKey As String = "Licensing.Code"

	Private ReadOnly _lock As New Object()
	Private _license As LicenseInfo?

	''' <summary>The license in force, checked with the license server once per run.</summary>
	Public ReadOnly Property License As LicenseInfo
		Get
			SyncLock Me._lock
				If Not Me._license.HasValue Then Me._license = Me.ReadKeptLicense()
				Return Me._license.Value
			End SyncLock
		End Get
	End Property

	Private Function ReadKeptLicense() As LicenseInfo
		Dim code As String = AppContext.Settings.Store.GetValue(Of String)(CodeKey, False)
		If TextHelper.a(code) Then Return LicenseInfo.Unregistered

		Dim res As ActivationResult = Me.d(code)
		If res.Result = ActivationStatus.a AndAlso res.License.HasValue Then Return res.License.Value
		Logger.Warn("The kept license code was not confirmed by the license server", Nothing)
		Return LicenseInfo.Unregistered
	End Function

	''' <summary>
	''' Asks the license server whether the code is a license of this product (a), of another
	''' product (b), or none (c). An empty code, a refusal and a server that cannot be reached all
	''' give c.
	''' </summary>
	Public Function d(ByVal code As String) As ActivationResult
		code = TextHelper.d(code)
		If code.Length = 0 Then Return New ActivationResult(ActivationStatus.c, Nothing)

		Try
			Dim answer As XElement = ServerConnection.Send(ServerConnection.LicenseServer, "check", ServerConnection.Fields("code", code))
			Dim license As XElement = answer.Element("license")
			If license Is Nothing Then Return New ActivationResult(ActivationStatus.c, Nothing)
			Dim status As ActivationStatus = If(CStr(answer.Attribute("status")) = "valid", ActivationStatus.a, ActivationStatus.b)
			Return New ActivationResult(status, LicenseInfo.FromDocument(license))
		Catch ex As ServerRefusedException
			Return New ActivationResult(ActivationStatus.c, Nothing)
		Catch ex As WebException
			Logger.Warn("The license server cannot be reached", ex)
			Return New ActivationResult(ActivationStatus.c, Nothing)
		End Try
	End Function

	''' <summary>
	''' Activates the code with the license server and, once the server has confirmed it, keeps
	''' it as the license of this copy. A refusal throws ServerRefusedException and leaves the
	''' license as it was.
	''' </summary>
	Public Sub j(ByVal code As String)
		code = TextHelper.d(code)
		Dim answer As XElement = ServerConnection.Send(ServerConnection.LicenseServer, "activate", ServerConnection.Fields("code", code))
		Dim license As XElement = answer.Element("license")
		If license Is Nothing Then Throw New ServerRefusedException(200, "no license in the answer", Nothing)

		SyncLock Me._lock
			AppContext.Settings.Store.SetValue(Of String)(CodeKey, code, False)
			Me._license = LicenseInfo.FromDocument(license)
		End SyncLock
	End Sub

End Class
