''' <summary>
''' Derived classes cache one value per factory delegate; GetOrCreate invokes the factory under a
''' lock only on first use and returns the stored result afterwards.
''' </summary>
Friend MustInherit Class ValueCacheBase

	Private ReadOnly objLock As New Object
	Private ReadOnly dicObj As New Dictionary(Of Object, Object)

	Protected Function GetOrCreate(Of T)(ByVal cf As Func(Of T)) As T

		ArgumentGuard.c(cf, StringTable.a(17914))

		Dim obj As Object = Nothing

		SyncLock objLock
		If Not dicObj.TryGetValue(cf, obj) Then

			obj = cf.Invoke
			' A null result throws without being stored, so the factory runs again on the next
			' call.
			If obj Is Nothing Then
				Throw New InvalidOperationException("Function used to instantiate singleton class returned empty object")
			Else
				dicObj(cf) = obj
			End If

		End If
		End SyncLock

		Return DirectCast(obj, T)

	End Function

End Class
