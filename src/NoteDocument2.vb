Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Xml.Linq

''' <summary>
''' A note document, kept plain: its text and its document variables. It reads and writes the
''' OpenXML (.docx) form the database stores notes in, and takes rich text (RTF) by its plain text.
''' One document may be reused for many notes: setting OpenXmlBytes or RtfText replaces the
''' content.
''' </summary>
Friend NotInheritable Class NoteDocument2
	Implements IDisposable

	Private Const WordNamespace As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
	Private Shared ReadOnly W As XNamespace = WordNamespace

	Private ReadOnly _content As New NoteDocumentContent()
	Private _openXml As Byte()

	''' <summary>The document's content: its text and variables.</summary>
	Public ReadOnly Property Document As NoteDocumentContent
		Get
			Return Me._content
		End Get
	End Property

	''' <summary>The plain text, paragraphs separated by line breaks.</summary>
	Public Property Text As String
		Get
			Return Me._content.Text
		End Get
		Set(ByVal value As String)
			Me._content.Text = If(value, String.Empty)
			Me._openXml = Nothing
		End Set
	End Property

	''' <summary>Sets the content from rich text (RTF), keeping its plain text.</summary>
	Public WriteOnly Property RtfText As String
		Set(ByVal value As String)
			Me.Text = RtfToText(value)
		End Set
	End Property

	''' <summary>The document as an OpenXML package; setting it loads text and variables from one.</summary>
	Public Property OpenXmlBytes As Byte()
		Get
			If Me._openXml Is Nothing Then Me._openXml = Me.BuildPackage()
			Return Me._openXml
		End Get
		Set(ByVal value As Byte())
			Me._content.VariableTable.Clear()
			Me._content.Text = String.Empty
			Me._openXml = value
			If value IsNot Nothing AndAlso value.Length > 0 Then Me.LoadPackage(value)
		End Set
	End Property

	''' <summary>
	''' Makes the OpenXML package anew from the current content, first dropping the document
	''' variables when clearVariables is True; rebuild False keeps the package last loaded.
	''' </summary>
	Public Sub a(ByVal clearVariables As Boolean, ByVal rebuild As Boolean)
		If clearVariables Then Me._content.VariableTable.Clear()
		If rebuild OrElse clearVariables Then Me._openXml = Me.BuildPackage()
	End Sub

	Private Sub LoadPackage(ByVal bytes As Byte())
		Using archive As New ZipArchive(New MemoryStream(bytes), ZipArchiveMode.Read)
			Dim body As ZipArchiveEntry = archive.GetEntry("word/document.xml")
			If body IsNot Nothing Then
				Using stream As Stream = body.Open()
					Dim xml As XDocument = XDocument.Load(stream)
					Dim paragraphs = xml.Descendants(W + "p").Select(Function(p) String.Concat(p.Descendants().Where(Function(e) e.Name = W + "t" OrElse e.Name = W + "tab" OrElse e.Name = W + "br").Select(Function(e) If(e.Name = W + "t", e.Value, If(e.Name = W + "tab", vbTab, vbCrLf)))))
					Me._content.Text = String.Join(vbCrLf, paragraphs)
				End Using
			End If
			Dim settings As ZipArchiveEntry = archive.GetEntry("word/settings.xml")
			If settings IsNot Nothing Then
				Using stream As Stream = settings.Open()
					For Each variable As XElement In XDocument.Load(stream).Descendants(W + "docVar")
						Me._content.VariableTable(CStr(variable.Attribute(W + "name"))) = CStr(variable.Attribute(W + "val"))
					Next
				End Using
			End If
		End Using
	End Sub

	Private Function BuildPackage() As Byte()
		Dim body As New XElement(W + "body")
		For Each line As String In Me._content.Text.Replace(vbCrLf, vbLf).Split(ChrW(10))
			body.Add(New XElement(W + "p", New XElement(W + "r", New XElement(W + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), line))))
		Next
		Dim settings As New XElement(W + "settings")
		If Me._content.VariableTable.Count > 0 Then
			settings.Add(New XElement(W + "docVars", Me._content.VariableTable.Select(Function(v) New XElement(W + "docVar", New XAttribute(W + "name", v.Key), New XAttribute(W + "val", v.Value)))))
		End If
		Using stream As New MemoryStream()
			Using archive As New ZipArchive(stream, ZipArchiveMode.Create, True)
				WriteEntry(archive, "[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/><Override PartName=""/word/settings.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.settings+xml""/></Types>")
				WriteEntry(archive, "_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>")
				WriteEntry(archive, "word/_rels/document.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/settings"" Target=""settings.xml""/></Relationships>")
				WriteEntry(archive, "word/document.xml", New XDocument(New XElement(W + "document", New XAttribute(XNamespace.Xmlns + "w", WordNamespace), body)).ToString(SaveOptions.DisableFormatting))
				WriteEntry(archive, "word/settings.xml", New XDocument(settings).ToString(SaveOptions.DisableFormatting))
			End Using
			Return stream.ToArray()
		End Using
	End Function

	Private Shared Sub WriteEntry(ByVal archive As ZipArchive, ByVal name As String, ByVal content As String)
		Using writer As New StreamWriter(archive.CreateEntry(name).Open(), New UTF8Encoding(False))
			writer.Write(content)
		End Using
	End Sub

	''' <summary>
	''' The plain text of rich text: groups that hold no text (font and colour tables, pictures and
	''' other destinations) are skipped, \par and \line become line breaks, \tab a tab, and escaped
	''' characters (\'hh, \uN) their characters.
	''' </summary>
	Friend Shared Function RtfToText(ByVal rtf As String) As String
		If String.IsNullOrEmpty(rtf) Then Return String.Empty
		If Not rtf.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then Return rtf
		Dim result As New StringBuilder()
		Dim skipDepth As New Stack(Of Boolean)
		Dim skipping As Boolean = False
		Dim ucSkip As Integer = 1
		Dim i As Integer = 0
		While i < rtf.Length
			Dim ch As Char = rtf(i)
			If ch = "{"c Then
				skipDepth.Push(skipping)
				If i + 2 < rtf.Length AndAlso rtf(i + 1) = "\"c AndAlso rtf(i + 2) = "*"c Then skipping = True
				i += 1
			ElseIf ch = "}"c Then
				If skipDepth.Count > 0 Then skipping = skipDepth.Pop()
				i += 1
			ElseIf ch = "\"c AndAlso i + 1 < rtf.Length Then
				Dim nextChar As Char = rtf(i + 1)
				If nextChar = "'"c AndAlso i + 3 < rtf.Length Then
					If Not skipping Then result.Append(Encoding.GetEncoding(1252).GetString(New Byte() {Convert.ToByte(rtf.Substring(i + 2, 2), 16)}))
					i += 4
				ElseIf Not Char.IsLetter(nextChar) Then
					If Not skipping AndAlso (nextChar = "\"c OrElse nextChar = "{"c OrElse nextChar = "}"c) Then result.Append(nextChar)
					i += 2
				Else
					Dim start As Integer = i + 1
					Dim j As Integer = start
					While j < rtf.Length AndAlso Char.IsLetter(rtf(j))
						j += 1
					End While
					Dim word As String = rtf.Substring(start, j - start)
					Dim numberStart As Integer = j
					If j < rtf.Length AndAlso (rtf(j) = "-"c OrElse Char.IsDigit(rtf(j))) Then
						j += 1
						While j < rtf.Length AndAlso Char.IsDigit(rtf(j))
							j += 1
						End While
					End If
					Dim number As String = rtf.Substring(numberStart, j - numberStart)
					If j < rtf.Length AndAlso rtf(j) = " "c Then j += 1
					i = j
					Select Case word
						Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "object", "listtable", "listoverridetable", "rsidtbl", "generator", "themedata", "colorschememapping", "latentstyles", "datastore", "xmlnstbl"
							skipping = True
						Case "par", "line"
							If Not skipping Then result.Append(vbCrLf)
						Case "tab"
							If Not skipping Then result.Append(vbTab)
						Case "uc"
							ucSkip = If(number.Length > 0, CInt(number), 1)
						Case "u"
							If Not skipping AndAlso number.Length > 0 Then
								Dim code As Integer = CInt(number)
								If code < 0 Then code += 65536
								result.Append(ChrW(code))
							End If
							' The characters that stand in for it in older readers are skipped.
							For k As Integer = 1 To ucSkip
								If i + 1 < rtf.Length AndAlso rtf(i) = "\"c AndAlso rtf(i + 1) = "'"c Then
									i += 4
								ElseIf i < rtf.Length Then
									i += 1
								End If
							Next
					End Select
				End If
			ElseIf ch = vbCr OrElse ch = vbLf Then
				i += 1
			Else
				If Not skipping Then result.Append(ch)
				i += 1
			End If
		End While
		Return result.ToString().TrimEnd(ControlChars.Cr, ControlChars.Lf)
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		Me._openXml = Nothing
	End Sub

End Class

''' <summary>The content of a NoteDocument2: its plain text and its document variables.</summary>
Friend NotInheritable Class NoteDocumentContent

	Private ReadOnly _variables As New Dictionary(Of String, String)(StringComparer.Ordinal)

	Public Property Text As String = String.Empty

	''' <summary>The document variables by name.</summary>
	Friend ReadOnly Property VariableTable As Dictionary(Of String, String)
		Get
			Return Me._variables
		End Get
	End Property

	''' <summary>The value of the named document variable, or Nothing when the document has none.</summary>
	Public Function Variables(ByVal name As String) As Object
		Dim value As String = Nothing
		If Me._variables.TryGetValue(name, value) Then Return value
		Return Nothing
	End Function

End Class
