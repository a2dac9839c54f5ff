Imports System.Data.OleDb

Partial Friend Class ArchiveWaitForm

	''' <summary>
	''' Shows the window for the job and runs it: for ImportPTDLDatabase, the importer (a new one
	''' when none is given) reads the open connection's tasks into the current database, reporting
	''' its steps here. Returns the job's result; the window closes when the job ends.
	''' </summary>
	Public Function ShowModeless(ByVal waitType As eWaitTypes, ByVal owner As IWin32Window, ByVal connection As OleDbConnection, ByVal importer As DatabaseImporter) As Boolean
		Me.ShowWait(waitType, owner)
		Try
			Dim job As DatabaseImporter = If(importer, New DatabaseImporter())
			Return job.ReadDatabaseTasks(connection, Me)
		Finally
			Me.Close()
		End Try
	End Function

End Class
