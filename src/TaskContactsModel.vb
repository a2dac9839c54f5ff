Imports VistaDB.Provider

''' <summary>The links between tasks and the contacts they are assigned to, in the open database.</summary>
Friend NotInheritable Class TaskContactsModel

	Friend Sub New()
	End Sub

	''' <summary>The contacts (not in the trash) the task is assigned to, in the contacts' order.</summary>
	Public Function a(ByVal taskGuid As Guid) As QueryResult(Of ContactInfo)
		Dim ids As New HashSet(Of Guid)()
		Dim connection As VistaDBConnection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		If connection IsNot Nothing AndAlso connection.TableExists(StringTable.GetString(3382)) Then
			Dim sql As String = "SELECT " & VistaDBConnection.QuoteName(StringTable.GetString(3423)) & " FROM " & VistaDBConnection.QuoteName(StringTable.GetString(3382)) &
				" WHERE " & VistaDBConnection.QuoteName(StringTable.GetString(3361)) & " = @task"
			Using command As VistaDBCommand = connection.CreateCommand(sql)
				command.AddParameter("@task", taskGuid, VistaDB.VistaDBType.UniqueIdentifier)
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						If Not reader.IsDBNull(0) Then ids.Add(CType(reader.GetValue(0), Guid))
					End While
				End Using
			End Using
		End If
		Return New QueryResult(Of ContactInfo)(DataModels.ModelContacts.a().Where(Function(contact As ContactInfo) ids.Contains(contact.Guid)).ToList())
	End Function

End Class
