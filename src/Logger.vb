Imports System.IO
Imports Tellenia.Stdlw.Diagnostics.Logging

''' <summary>
''' Writes the program's log to a file under the user's application-data folder.
''' </summary>
Friend Module Logger

	Private ReadOnly _lock As New Object()
	Private _instance As SettingsBundle
	Private _sink As ExceptionSink

	''' <summary>
	''' Writes caught exceptions to the log.
	''' </summary>
	Friend NotInheritable Class ExceptionSink

		''' <summary>Writes the exception as an error.</summary>
		Public Sub b(ByVal ex As Exception)
			Logger.Append(LogLevel.Error, Nothing, ex)
		End Sub

		''' <summary>Writes the exception as a warning.</summary>
		Public Sub z(ByVal ex As Exception)
			Logger.Append(LogLevel.Warn, Nothing, ex)
		End Sub

	End Class

	''' <summary>The full path of the log file; its folder is created on first use.</summary>
	Private ReadOnly Property LogFile As String
		Get
			Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
			Directory.CreateDirectory(folder)
			Return Path.Combine(folder, "log.txt")
		End Get
	End Property

	''' <summary>Returns the one logging context that the whole program shares.</summary>
	Public Function GetInstance() As SettingsBundle
		SyncLock _lock
			If _instance Is Nothing Then _instance = New SettingsBundle()
			Return _instance
		End SyncLock
	End Function

	''' <summary>Returns the writer of caught exceptions.</summary>
	Public Function d() As ExceptionSink
		SyncLock _lock
			If _sink Is Nothing Then _sink = New ExceptionSink()
			Return _sink
		End SyncLock
	End Function

	''' <summary>Writes an information entry.</summary>
	Public Sub Write(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Info, message, ex)
	End Sub

	''' <summary>Writes an information entry.</summary>
	Public Sub Log(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Info, message, ex)
	End Sub

	''' <summary>Writes an information entry.</summary>
	Public Sub o(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Info, message, ex)
	End Sub

	''' <summary>Writes a trace entry.</summary>
	Public Sub TraceMessage(ByVal message As String)
		Append(LogLevel.Trace, message, Nothing)
	End Sub

	''' <summary>Writes a warning.</summary>
	Public Sub Warn(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Warn, message, ex)
	End Sub

	''' <summary>Writes a warning about a state the code should never reach.</summary>
	Public Sub WarnProgrammer(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Warn, message, ex)
	End Sub

	''' <summary>Writes an error.</summary>
	Public Sub LogError(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Error, message, ex)
	End Sub

	''' <summary>Writes an error.</summary>
	Public Sub LogException(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Error, message, ex)
	End Sub

	''' <summary>Writes an error about a state the code should never reach.</summary>
	Public Sub Fail(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Fatal, message, ex)
	End Sub

	''' <summary>Writes an error when the condition does not hold.</summary>
	Public Sub Assert(ByVal condition As Boolean, ByVal message As Object)
		If Not condition Then Append(LogLevel.Error, message, Nothing)
	End Sub

	''' <summary>Writes an error when the condition does not hold.</summary>
	Public Sub p(ByVal condition As Boolean, ByVal message As Object)
		If Not condition Then Append(LogLevel.Error, message, Nothing)
	End Sub

	''' <summary>Writes an error and shows its text to the user.</summary>
	Public Sub ShowError(ByVal message As Object, ByVal ex As Exception)
		Append(LogLevel.Error, message, ex)
		MessageBox.Show(CStr(message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	''' <summary>Appends one entry to the log file; a log that can't be written loses the entry.</summary>
	Friend Sub Append(ByVal level As LogLevel, ByVal message As Object, ByVal ex As Exception)
		Dim line As String = String.Format(Globalization.CultureInfo.InvariantCulture, "{0:yyyy-MM-dd HH:mm:ss.fff} {1} {2}", Date.Now, level, message)
		If ex IsNot Nothing Then line &= Environment.NewLine & ex.ToString()
		SyncLock _lock
			Try
				File.AppendAllText(LogFile, line & Environment.NewLine)
			Catch ioEx As IOException
			Catch accessEx As UnauthorizedAccessException
			End Try
		End SyncLock
	End Sub

End Module

''' <summary>
''' The logging context that every main window shares; Logger.GetInstance hands it out.
''' </summary>
Friend NotInheritable Class SettingsBundle
End Class
