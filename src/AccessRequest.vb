''' <summary>
''' A user's request for access to another account's storage, as the sync service keeps it.
''' </summary>
Friend NotInheritable Class AccessRequest

	Private ReadOnly _requestedAt As Date?

	Public Sub New(ByVal requestedAt As Date?)
		Me._requestedAt = requestedAt
	End Sub

	''' <summary>Reads an accessRequest element of the sync service.</summary>
	Friend Shared Function FromDocument(ByVal request As XElement) As AccessRequest
		If request.Attribute("requestedAt") Is Nothing Then Return New AccessRequest(Nothing)
		Return New AccessRequest(CType(request.Attribute("requestedAt"), Date).ToLocalTime())
	End Function

	''' <summary>When the request was made.</summary>
	Public ReadOnly Property RequestedAt As Date?
		Get
			Return Me._requestedAt
		End Get
	End Property

End Class
