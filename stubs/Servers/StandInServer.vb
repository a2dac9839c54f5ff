' Stands in for the web servers the program talks to (license activation, update check, sync
' service): the part they share, a small HTTP server on the loopback address of this machine.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace Servers

	''' <summary>
	''' A small HTTP server on 127.0.0.1. Every request names an action by its path and brings its
	''' values as query-string or posted form fields; the server answers with an XML document, or
	''' refuses with an HTTP status and an error element that gives the reason.
	''' </summary>
	Public MustInherit Class StandInServer
		Implements IDisposable

		Private ReadOnly _listener As New HttpListener()
		Private ReadOnly _url As String
		Private _thread As Thread

		''' <summary>Prepares the server on the port; port 0 takes a free one.</summary>
		Protected Sub New(ByVal port As Integer)
			If port = 0 Then port = FreePort()
			Me._url = "http://127.0.0.1:" & port & "/"
			Me._listener.Prefixes.Add(Me._url)
		End Sub

		''' <summary>The address clients send their requests to, ending in a slash.</summary>
		Public ReadOnly Property Url As String
			Get
				Return Me._url
			End Get
		End Property

		''' <summary>Starts answering requests on a background thread.</summary>
		Public Sub Start()
			Me._listener.Start()
			Me._thread = New Thread(AddressOf Me.Listen) With {.IsBackground = True, .Name = Me.GetType().Name}
			Me._thread.Start()
		End Sub

		''' <summary>Stops answering and frees the port.</summary>
		Public Sub Dispose() Implements IDisposable.Dispose
			Try
				Me._listener.Close()
			Catch ex As ObjectDisposedException
			End Try
		End Sub

		''' <summary>
		''' Answers the action with its fields. A refusal is thrown as a Refusal; any other
		''' exception is answered as a server error.
		''' </summary>
		Protected MustOverride Function Answer(ByVal action As String, ByVal fields As IDictionary(Of String, String)) As XElement

		''' <summary>A refused request: the HTTP status and the reason sent back.</summary>
		Protected NotInheritable Class Refusal
			Inherits Exception

			Public ReadOnly Status As Integer

			Public Sub New(ByVal status As Integer, ByVal reason As String)
				MyBase.New(reason)
				Me.Status = status
			End Sub
		End Class

		Private Sub Listen()
			Do
				Dim context As HttpListenerContext
				Try
					context = Me._listener.GetContext()
				Catch ex As Exception
					' The listener was closed.
					Return
				End Try
				Try
					Me.Respond(context)
				Catch ex As Exception
					' The client went away before the answer was written.
				End Try
			Loop
		End Sub

		Private Sub Respond(ByVal context As HttpListenerContext)
			Dim fields As New Dictionary(Of String, String)(StringComparer.Ordinal)
			ReadFields(context.Request.Url.Query, fields)
			If context.Request.HasEntityBody Then
				Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
					ReadFields(reader.ReadToEnd(), fields)
				End Using
			End If

			Dim status As Integer = 200
			Dim document As XElement
			Try
				SyncLock Me
					document = Me.Answer(context.Request.Url.AbsolutePath.Trim("/"c), fields)
				End SyncLock
			Catch ex As Refusal
				status = ex.Status
				document = New XElement("error", New XAttribute("reason", ex.Message))
			Catch ex As Exception
				status = 500
				document = New XElement("error", New XAttribute("reason", ex.Message))
			End Try

			Dim body As Byte() = Encoding.UTF8.GetBytes(document.ToString())
			context.Response.StatusCode = status
			context.Response.ContentType = "application/xml; charset=utf-8"
			context.Response.ContentLength64 = body.Length
			context.Response.OutputStream.Write(body, 0, body.Length)
			context.Response.OutputStream.Close()
		End Sub

		''' <summary>Adds the fields of a query string or form body (name=value pairs joined by &amp;).</summary>
		Private Shared Sub ReadFields(ByVal text As String, ByVal fields As IDictionary(Of String, String))
			For Each pair As String In text.TrimStart("?"c).Split("&"c)
				If pair.Length = 0 Then Continue For
				Dim cut As Integer = pair.IndexOf("="c)
				Dim name As String = If(cut < 0, pair, pair.Substring(0, cut))
				Dim value As String = If(cut < 0, "", pair.Substring(cut + 1))
				fields(Unescape(name)) = Unescape(value)
			Next
		End Sub

		Private Shared Function Unescape(ByVal text As String) As String
			Return Uri.UnescapeDataString(text.Replace("+", " "))
		End Function

		''' <summary>Returns the value of a field, or refuses the request with 400 when it is missing or empty.</summary>
		Protected Shared Function Required(ByVal fields As IDictionary(Of String, String), ByVal name As String) As String
			Dim value As String = Nothing
			If Not fields.TryGetValue(name, value) OrElse value.Trim().Length = 0 Then Throw New Refusal(400, "missing " & name)
			Return value.Trim()
		End Function

		''' <summary>Returns a port on the loopback address that nothing listens on now.</summary>
		Friend Shared Function FreePort() As Integer
			Dim probe As New TcpListener(IPAddress.Loopback, 0)
			probe.Start()
			Try
				Return CType(probe.LocalEndpoint, IPEndPoint).Port
			Finally
				probe.Stop()
			End Try
		End Function

	End Class

End Namespace
