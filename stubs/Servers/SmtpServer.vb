' Stands in for the outgoing mail (SMTP) server the program sends task e-mails through: a small
' SMTP server on the loopback address of this machine that keeps every message it takes as a file.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace Servers

	''' <summary>
	''' A plain SMTP server on 127.0.0.1 (HELO/EHLO, MAIL FROM, RCPT TO, DATA, RSET, NOOP, QUIT; no
	''' encryption and no log-in). Each message is kept in its folder as an .eml file holding the
	''' envelope's sender and recipients followed by the message as sent. It listens on the port it
	''' used last time when that is free, so an account set up against it keeps working.
	''' </summary>
	Public NotInheritable Class SmtpServer
		Implements IDisposable

		Private Const PortFile As String = "port.txt"

		Private ReadOnly _folder As String
		Private ReadOnly _listener As TcpListener
		Private ReadOnly _port As Integer
		Private _thread As Thread
		Private _count As Integer

		''' <summary>
		''' Prepares the server on the port (0: the port used last time if free, else a free one),
		''' keeping messages in the folder; Start begins answering.
		''' </summary>
		Public Sub New(ByVal port As Integer, ByVal folder As String)
			Me._folder = folder
			Directory.CreateDirectory(folder)
			Dim portPath As String = Path.Combine(folder, PortFile)
			If port = 0 AndAlso File.Exists(portPath) AndAlso Integer.TryParse(File.ReadAllText(portPath).Trim(), port) AndAlso Not IsFree(port) Then port = 0
			If port = 0 Then port = StandInServer.FreePort()
			Me._port = port
			Me._listener = New TcpListener(IPAddress.Loopback, port)
			File.WriteAllText(portPath, port.ToString(Globalization.CultureInfo.InvariantCulture))
		End Sub

		''' <summary>The host name clients connect to.</summary>
		Public ReadOnly Property Host As String
			Get
				Return "127.0.0.1"
			End Get
		End Property

		''' <summary>The port the server listens on.</summary>
		Public ReadOnly Property Port As Integer
			Get
				Return Me._port
			End Get
		End Property

		''' <summary>The folder the messages are kept in.</summary>
		Public ReadOnly Property Folder As String
			Get
				Return Me._folder
			End Get
		End Property

		''' <summary>Starts answering clients on a background thread.</summary>
		Public Sub Start()
			Me._listener.Start()
			Me._thread = New Thread(AddressOf Me.Listen) With {.IsBackground = True, .Name = Me.GetType().Name}
			Me._thread.Start()
		End Sub

		''' <summary>Stops answering and frees the port.</summary>
		Public Sub Dispose() Implements IDisposable.Dispose
			Me._listener.Stop()
		End Sub

		Private Sub Listen()
			Do
				Dim client As TcpClient
				Try
					client = Me._listener.AcceptTcpClient()
				Catch ex As Exception
					' The listener was stopped.
					Return
				End Try
				Try
					Using client
						Me.Converse(client.GetStream())
					End Using
				Catch ex As IOException
					' The client went away.
				End Try
			Loop
		End Sub

		''' <summary>Answers one client's commands until it quits.</summary>
		Private Sub Converse(ByVal stream As NetworkStream)
			Dim reader As New StreamReader(stream, Encoding.UTF8)
			Dim writer As New StreamWriter(stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
			Dim sender As String = Nothing
			Dim recipients As New List(Of String)()
			writer.WriteLine("220 " & Me.Host & " stand-in SMTP server ready")
			Do
				Dim line As String = reader.ReadLine()
				If line Is Nothing Then Return
				Dim verb As String = If(line.Length >= 4, line.Substring(0, 4).ToUpperInvariant(), line.ToUpperInvariant())
				Select Case verb
					Case "HELO"
						writer.WriteLine("250 " & Me.Host)
					Case "EHLO"
						writer.WriteLine("250-" & Me.Host)
						writer.WriteLine("250 8BITMIME")
					Case "MAIL"
						sender = Address(line)
						recipients.Clear()
						writer.WriteLine("250 OK")
					Case "RCPT"
						If sender Is Nothing Then
							writer.WriteLine("503 MAIL first")
						Else
							recipients.Add(Address(line))
							writer.WriteLine("250 OK")
						End If
					Case "DATA"
						If recipients.Count = 0 Then
							writer.WriteLine("503 RCPT first")
							Continue Do
						End If
						writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
						Dim message As New StringBuilder()
						Do
							Dim dataLine As String = reader.ReadLine()
							If dataLine Is Nothing Then Return
							If dataLine = "." Then Exit Do
							If dataLine.StartsWith("..", StringComparison.Ordinal) Then dataLine = dataLine.Substring(1)
							message.Append(dataLine).Append(vbCrLf)
						Loop
						Me.Keep(sender, recipients, message.ToString())
						sender = Nothing
						recipients.Clear()
						writer.WriteLine("250 OK message kept")
					Case "RSET"
						sender = Nothing
						recipients.Clear()
						writer.WriteLine("250 OK")
					Case "NOOP"
						writer.WriteLine("250 OK")
					Case "QUIT"
						writer.WriteLine("221 Bye")
						Return
					Case Else
						writer.WriteLine("502 Command not implemented")
				End Select
			Loop
		End Sub

		''' <summary>Writes the message to a new file of the folder.</summary>
		Private Sub Keep(ByVal sender As String, ByVal recipients As IEnumerable(Of String), ByVal message As String)
			Dim number As Integer = Interlocked.Increment(Me._count)
			Dim name As String = Date.Now.ToString("yyyyMMdd-HHmmss-fff", Globalization.CultureInfo.InvariantCulture) & "-" & number.ToString(Globalization.CultureInfo.InvariantCulture) & ".eml"
			Dim envelope As New StringBuilder()
			envelope.Append("X-Envelope-From: ").Append(sender).Append(vbCrLf)
			For Each recipient As String In recipients
				envelope.Append("X-Envelope-To: ").Append(recipient).Append(vbCrLf)
			Next
			File.WriteAllText(Path.Combine(Me._folder, name), envelope.ToString() & message, New UTF8Encoding(False))
		End Sub

		''' <summary>True when nothing listens on the port of the loopback address.</summary>
		Private Shared Function IsFree(ByVal port As Integer) As Boolean
			If port <= 0 OrElse port > 65535 Then Return False
			Dim probe As New TcpListener(IPAddress.Loopback, port)
			Try
				probe.Start()
				Return True
			Catch ex As SocketException
				Return False
			Finally
				probe.Stop()
			End Try
		End Function

		''' <summary>The address between angle brackets in a MAIL FROM or RCPT TO command.</summary>
		Private Shared Function Address(ByVal command As String) As String
			Dim open As Integer = command.IndexOf("<"c)
			Dim close As Integer = command.LastIndexOf(">"c)
			If open < 0 OrElse close <= open Then Return command.Substring(command.IndexOf(":"c) + 1).Trim()
			Return command.Substring(open + 1, close - open - 1)
		End Function

	End Class

End Namespace
