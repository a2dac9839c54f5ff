' Stand-in for the DevExpress library (DevExpress.XtraRichEdit editor control and its document API),
' written from this program's calls on plain Windows Forms: the editor is a RichTextBox.

Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit

#Region "Enums"

	''' <summary>
	''' Whether an editor feature is on.
	''' </summary>
	Public Enum DocumentCapability
		[Default] = 0
		Disabled = 1
		Enabled = 2
		Hidden = 3
	End Enum

	''' <summary>
	''' When an editor's scroll bar shows.
	''' </summary>
	Public Enum RichEditScrollbarVisibility
		Auto = 0
		Visible = 1
		Hidden = 2
	End Enum

	''' <summary>
	''' How the editor lays out the document.
	''' </summary>
	Public Enum RichEditViewType
		PrintLayout = 0
		Draft = 1
		Simple = 2
	End Enum

	''' <summary>
	''' The format of document content handed to or taken from the editor.
	''' </summary>
	Public Enum DocumentFormat
		Undefined = 0
		PlainText = 1
		Rtf = 2
		Html = 3
		OpenXml = 4
	End Enum

#End Region

#Region "Options"

	''' <summary>What the user may do in the editor.</summary>
	Public Class RichEditBehaviorOptions

		Private ReadOnly _owner As RichEditControl

		Friend Sub New(owner As RichEditControl)
			Me._owner = owner
		End Sub

		''' <summary>Whether text and files may be dropped into the editor.</summary>
		Public Property Drop As DocumentCapability
			Get
				Return Me._drop
			End Get
			Set(value As DocumentCapability)
				Me._drop = value
				Me._owner.EnableAutoDragDrop = (value = DocumentCapability.Enabled OrElse value = DocumentCapability.Default)
			End Set
		End Property
		Private _drop As DocumentCapability = DocumentCapability.Default

	End Class

	''' <summary>When one of the editor's scroll bars shows.</summary>
	Public Class ScrollbarOptions

		Private ReadOnly _owner As RichEditControl
		Private _visibility As RichEditScrollbarVisibility = RichEditScrollbarVisibility.Auto

		Friend Sub New(owner As RichEditControl)
			Me._owner = owner
		End Sub

		''' <summary>When the scroll bar shows.</summary>
		Public Property Visibility As RichEditScrollbarVisibility
			Get
				Return Me._visibility
			End Get
			Set(value As RichEditScrollbarVisibility)
				Me._visibility = value
				Me._owner.ApplyScrollBars()
			End Set
		End Property

	End Class

	''' <summary>How links in the editor react.</summary>
	Public Class HyperlinkOptions

		''' <summary>The keys held down to follow a link by clicking it.</summary>
		Public Property ModifierKeys As Keys = Keys.Control

	End Class

	''' <summary>The editor's options.</summary>
	Public Class RichEditControlOptions

		Friend Sub New(owner As RichEditControl)
			Me.Behavior = New RichEditBehaviorOptions(owner)
			Me.HorizontalScrollbar = New ScrollbarOptions(owner)
			Me.VerticalScrollbar = New ScrollbarOptions(owner)
		End Sub

		''' <summary>What the user may do.</summary>
		Public ReadOnly Property Behavior As RichEditBehaviorOptions

		''' <summary>The horizontal scroll bar.</summary>
		Public ReadOnly Property HorizontalScrollbar As ScrollbarOptions

		''' <summary>The vertical scroll bar.</summary>
		Public ReadOnly Property VerticalScrollbar As ScrollbarOptions

		''' <summary>How links react.</summary>
		Public ReadOnly Property Hyperlinks As New HyperlinkOptions()

	End Class

	''' <summary>The settings of the simple view.</summary>
	Public Class SimpleView

		''' <summary>The space around the text.</summary>
		Public Property Padding As Padding

	End Class

	''' <summary>The editor's views.</summary>
	Public Class RichEditViews

		''' <summary>The simple view.</summary>
		Public ReadOnly Property SimpleView As New SimpleView()

	End Class

	''' <summary>The editor's looks.</summary>
	Public Class RichEditAppearance

		''' <summary>The look of the text.</summary>
		Public ReadOnly Property Text As New AppearanceObject()

	End Class

#End Region

#Region "Event arguments"

	''' <summary>
	''' The link the user clicked.
	''' </summary>
	Public Class HyperlinkClickEventArgs
		Inherits EventArgs

		Public Sub New(hyperlink As Hyperlink, modifierKeys As Keys)
			Me.Hyperlink = hyperlink
			Me.ModifierKeys = modifierKeys
		End Sub

		''' <summary>The link.</summary>
		Public ReadOnly Property Hyperlink As Hyperlink

		''' <summary>The keys held down.</summary>
		Public ReadOnly Property ModifierKeys As Keys

		''' <summary>Set by a handler that dealt with the click.</summary>
		Public Property Handled As Boolean

	End Class

	''' <summary>Handles <see cref="RichEditControl.HyperlinkClick"/>.</summary>
	Public Delegate Sub HyperlinkClickEventHandler(sender As Object, e As HyperlinkClickEventArgs)

	''' <summary>
	''' The editor's context menu, about to show; handlers may change or empty it.
	''' </summary>
	Public Class PopupMenuShowingEventArgs
		Inherits EventArgs

		Public Sub New(menu As DXPopupMenu)
			Me.Menu = menu
		End Sub

		''' <summary>The menu; with no items nothing shows.</summary>
		Public Property Menu As DXPopupMenu

	End Class

	''' <summary>Handles <see cref="RichEditControl.PopupMenuShowing"/>.</summary>
	Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

#End Region

	''' <summary>
	''' A rich text editor. Its document is the RichTextBox's content; <see cref="OpenXmlBytes"/>
	''' stores it as a small Office Open XML package that keeps the text, plus the rich text in a
	''' part of its own so formatting comes back when loaded.
	''' </summary>
	Public Class RichEditControl
		Inherits RichTextBox

		Private _updateCount As Integer
		Private _viewType As RichEditViewType = RichEditViewType.PrintLayout

		Public Sub New()
			Me.Options = New RichEditControlOptions(Me)
			Me.Document = New Document(Me)
			Me.DetectUrls = True
			AddHandler Me.Appearance.Text.Changed, Sub(s, e) Me.Appearance.Text.ApplyTo(Me)
		End Sub

		''' <summary>Raised when the user clicks a link.</summary>
		Public Event HyperlinkClick As HyperlinkClickEventHandler

		''' <summary>Raised before the context menu shows.</summary>
		Public Event PopupMenuShowing As PopupMenuShowingEventHandler

		''' <summary>The document.</summary>
		Public ReadOnly Property Document As Document

		''' <summary>The editor's options.</summary>
		Public ReadOnly Property Options As RichEditControlOptions

		''' <summary>The editor's views.</summary>
		Public ReadOnly Property Views As New RichEditViews()

		''' <summary>The editor's looks.</summary>
		Public ReadOnly Property Appearance As New RichEditAppearance()

		''' <summary>The bar manager whose menus the editor uses.</summary>
		Public Property MenuManager As Object

		''' <summary>How the document is laid out.</summary>
		Public Property ActiveViewType As RichEditViewType
			Get
				Return Me._viewType
			End Get
			Set(value As RichEditViewType)
				Me._viewType = value
			End Set
		End Property

		''' <summary>True between <see cref="BeginUpdate"/> and <see cref="EndUpdate"/>.</summary>
		Friend ReadOnly Property IsUpdating As Boolean
			Get
				Return Me._updateCount > 0
			End Get
		End Property

		''' <summary>Starts a batch of changes.</summary>
		Public Sub BeginUpdate()
			Me._updateCount += 1
		End Sub

		''' <summary>Ends a batch of changes.</summary>
		Public Sub EndUpdate()
			If Me._updateCount > 0 Then Me._updateCount -= 1
			If Me._updateCount = 0 Then Me.Invalidate()
		End Sub

		''' <summary>
		''' Empties the editor for a new document. Returns True.
		''' </summary>
		Public Function CreateNewDocument(raiseInvalidOperation As Boolean) As Boolean
			Me.Clear()
			Me.Modified = False
			Return True
		End Function

		''' <summary>Empties the editor for a new document.</summary>
		Public Function CreateNewDocument() As Boolean
			Return Me.CreateNewDocument(False)
		End Function

		''' <summary>The document as rich text.</summary>
		Public Property RtfText As String
			Get
				Return Me.Rtf
			End Get
			Set(value As String)
				Me.Rtf = value
			End Set
		End Property

		''' <summary>
		''' The document as an Office Open XML package; setting it loads one (or rich text, or plain
		''' text) into the editor.
		''' </summary>
		Public Property OpenXmlBytes As Byte()
			Get
				Return DocumentPackage.Write(Me.Text, Me.Rtf)
			End Get
			Set(value As Byte())
				Me.CreateNewDocument(False)
				If value IsNot Nothing Then DocumentPackage.AppendTo(Me, value)
			End Set
		End Property

		Friend Sub ApplyScrollBars()
			Dim horizontal As Boolean = Me.Options.HorizontalScrollbar.Visibility <> RichEditScrollbarVisibility.Hidden
			Dim vertical As Boolean = Me.Options.VerticalScrollbar.Visibility <> RichEditScrollbarVisibility.Hidden
			Dim forced As Boolean = Me.Options.VerticalScrollbar.Visibility = RichEditScrollbarVisibility.Visible
			If horizontal AndAlso vertical Then
				Me.ScrollBars = If(forced, RichTextBoxScrollBars.ForcedBoth, RichTextBoxScrollBars.Both)
			ElseIf vertical Then
				Me.ScrollBars = If(forced, RichTextBoxScrollBars.ForcedVertical, RichTextBoxScrollBars.Vertical)
			ElseIf horizontal Then
				Me.ScrollBars = RichTextBoxScrollBars.Horizontal
			Else
				Me.ScrollBars = RichTextBoxScrollBars.None
			End If
		End Sub

		Protected Overrides Sub OnLinkClicked(e As LinkClickedEventArgs)
			MyBase.OnLinkClicked(e)
			RaiseEvent HyperlinkClick(Me, New HyperlinkClickEventArgs(New Hyperlink(e.LinkText), Control.ModifierKeys))
		End Sub

		''' <summary>
		''' On a right click, offers the context menu (Cut, Copy, Paste, Select All) to the
		''' <see cref="PopupMenuShowing"/> handlers and shows what is left of it.
		''' </summary>
		Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
			MyBase.OnMouseUp(e)
			If e.Button <> MouseButtons.Right OrElse Me.ContextMenuStrip IsNot Nothing Then Return
			Dim menu As New DXPopupMenu()
			menu.Items.Add(New DXMenuItem("Cut", Sub(s, a) Me.Cut()) With {.Enabled = Not Me.ReadOnly AndAlso Me.SelectionLength > 0})
			menu.Items.Add(New DXMenuItem("Copy", Sub(s, a) Me.Copy()) With {.Enabled = Me.SelectionLength > 0})
			menu.Items.Add(New DXMenuItem("Paste", Sub(s, a) Me.Paste()) With {.Enabled = Not Me.ReadOnly})
			menu.Items.Add(New DXMenuItem("Select All", Sub(s, a) Me.SelectAll()) With {.BeginGroup = True})
			Dim args As New PopupMenuShowingEventArgs(menu)
			RaiseEvent PopupMenuShowing(Me, args)
			If args.Menu Is Nothing Then Return
			Dim strip As ContextMenuStrip = args.Menu.CreateContextMenu()
			If strip Is Nothing Then Return
			AddHandler strip.Closed, Sub(s, a) Me.BeginInvoke(New MethodInvoker(AddressOf strip.Dispose))
			strip.Show(Me, e.Location)
		End Sub

	End Class

	''' <summary>
	''' Reads and writes the editor's Office Open XML packages.
	''' </summary>
	Friend NotInheritable Class DocumentPackage

		Private Const WordNamespace As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
		Private Const RtfPart As String = "word/note.rtf"

		Private Sub New()
		End Sub

		''' <summary>
		''' Makes a package: the text as Word paragraphs, and the rich text in a part of its own.
		''' </summary>
		Friend Shared Function Write(text As String, rtf As String) As Byte()
			Dim w As XNamespace = WordNamespace
			Dim body As New XElement(w + "body")
			For Each line As String In If(text, String.Empty).Replace(vbCrLf, vbLf).Split(ChrW(10))
				body.Add(New XElement(w + "p", New XElement(w + "r", New XElement(w + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), line))))
			Next
			Dim document As New XDocument(New XElement(w + "document", New XAttribute(XNamespace.Xmlns + "w", WordNamespace), body))
			Using buffer As New MemoryStream()
				Using zip As New ZipArchive(buffer, ZipArchiveMode.Create, True)
					WriteEntry(zip, "[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Default Extension=""rtf"" ContentType=""application/rtf""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>")
					WriteEntry(zip, "_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>")
					WriteEntry(zip, "word/document.xml", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & document.ToString(SaveOptions.DisableFormatting))
					WriteEntry(zip, RtfPart, If(rtf, String.Empty))
				End Using
				Return buffer.ToArray()
			End Using
		End Function

		Private Shared Sub WriteEntry(zip As ZipArchive, name As String, content As String)
			Using writer As New StreamWriter(zip.CreateEntry(name).Open(), New UTF8Encoding(False))
				writer.Write(content)
			End Using
		End Sub

		''' <summary>
		''' Adds a document's content at the end of the editor: a package (its rich text part, or else
		''' its paragraphs), rich text, or plain UTF-8 text.
		''' </summary>
		Friend Shared Sub AppendTo(editor As RichTextBox, data As Byte())
			If data Is Nothing OrElse data.Length = 0 Then Return
			Dim rtf As String = Nothing
			Dim text As String = Nothing
			If data.Length > 1 AndAlso data(0) = AscW("P"c) AndAlso data(1) = AscW("K"c) Then
				Using zip As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
					Dim rtfEntry As ZipArchiveEntry = zip.GetEntry(RtfPart)
					If rtfEntry IsNot Nothing Then
						Using reader As New StreamReader(rtfEntry.Open(), Encoding.UTF8)
							rtf = reader.ReadToEnd()
						End Using
					End If
					If String.IsNullOrEmpty(rtf) Then
						Dim documentEntry As ZipArchiveEntry = zip.GetEntry("word/document.xml")
						If documentEntry IsNot Nothing Then
							Using stream As Stream = documentEntry.Open()
								text = ReadParagraphs(XDocument.Load(stream))
							End Using
						End If
					End If
				End Using
			Else
				Dim content As String = Encoding.UTF8.GetString(data)
				If content.StartsWith("{\rtf", StringComparison.Ordinal) Then
					rtf = content
				Else
					text = content
				End If
			End If
			editor.Select(editor.TextLength, 0)
			If Not String.IsNullOrEmpty(rtf) Then
				editor.SelectedRtf = rtf
			ElseIf text IsNot Nothing Then
				editor.SelectedText = text
			End If
		End Sub

		''' <summary>The text of a Word document, one line per paragraph.</summary>
		Private Shared Function ReadParagraphs(document As XDocument) As String
			Dim w As XNamespace = WordNamespace
			Dim lines As New List(Of String)()
			For Each paragraph As XElement In document.Descendants(w + "p")
				Dim line As New StringBuilder()
				For Each node As XElement In paragraph.Descendants()
					If node.Name = w + "t" Then
						line.Append(node.Value)
					ElseIf node.Name = w + "tab" Then
						line.Append(vbTab)
					ElseIf node.Name = w + "br" Then
						line.Append(vbLf)
					End If
				Next
				lines.Add(line.ToString())
			Next
			Return String.Join(vbLf, lines)
		End Function

	End Class

End Namespace

Namespace DevExpress.XtraRichEdit.API.Native

	''' <summary>
	''' A place in the document, counted in characters from its start.
	''' </summary>
	Public Class DocumentPosition

		Public Sub New(position As Integer)
			Me.Position = position
		End Sub

		Friend ReadOnly Property Position As Integer

		''' <summary>The position as a number of characters.</summary>
		Public Function ToInt() As Integer
			Return Me.Position
		End Function

	End Class

	''' <summary>
	''' A stretch of the document.
	''' </summary>
	Public Class DocumentRange

		Public Sub New(start As Integer, length As Integer)
			Me.Start = New DocumentPosition(start)
			Me.End = New DocumentPosition(start + length)
			Me.Length = length
		End Sub

		''' <summary>Where the stretch starts.</summary>
		Public ReadOnly Property Start As DocumentPosition

		''' <summary>Where the stretch ends.</summary>
		Public ReadOnly Property [End] As DocumentPosition

		''' <summary>The number of characters.</summary>
		Public ReadOnly Property Length As Integer

	End Class

	''' <summary>
	''' A link in the document.
	''' </summary>
	Public Class Hyperlink

		Public Sub New(navigateUri As String)
			Me.NavigateUri = navigateUri
		End Sub

		''' <summary>Where the link leads.</summary>
		Public Property NavigateUri As String

	End Class

	''' <summary>
	''' The editor's document: add text or content at its end, and move the caret.
	''' </summary>
	Public Class Document

		Private ReadOnly _editor As DevExpress.XtraRichEdit.RichEditControl

		Friend Sub New(editor As DevExpress.XtraRichEdit.RichEditControl)
			Me._editor = editor
		End Sub

		''' <summary>Starts a batch of changes.</summary>
		Public Sub BeginUpdate()
			Me._editor.BeginUpdate()
		End Sub

		''' <summary>Ends a batch of changes.</summary>
		Public Sub EndUpdate()
			Me._editor.EndUpdate()
		End Sub

		''' <summary>Adds text at the end.</summary>
		Public Function AppendText(text As String) As DocumentRange
			Dim start As Integer = Me._editor.TextLength
			Me._editor.Select(start, 0)
			Me._editor.SelectedText = If(text, String.Empty)
			Return New DocumentRange(start, Me._editor.TextLength - start)
		End Function

		''' <summary>Adds a document read from a stream at the end.</summary>
		Public Function AppendDocumentContent(stream As System.IO.Stream, format As DevExpress.XtraRichEdit.DocumentFormat) As DocumentRange
			Dim start As Integer = Me._editor.TextLength
			Using buffer As New System.IO.MemoryStream()
				stream.CopyTo(buffer)
				Dim data As Byte() = buffer.ToArray()
				If format = DevExpress.XtraRichEdit.DocumentFormat.PlainText Then
					Me.AppendText(System.Text.Encoding.UTF8.GetString(data))
				Else
					DevExpress.XtraRichEdit.DocumentPackage.AppendTo(Me._editor, data)
				End If
			End Using
			Return New DocumentRange(start, Me._editor.TextLength - start)
		End Function

		''' <summary>A position counted in characters from the start.</summary>
		Public Function CreatePosition(start As Integer) As DocumentPosition
			Return New DocumentPosition(Math.Max(0, Math.Min(start, Me._editor.TextLength)))
		End Function

		''' <summary>Where the caret is; setting it moves the caret there.</summary>
		Public Property CaretPosition As DocumentPosition
			Get
				Return New DocumentPosition(Me._editor.SelectionStart)
			End Get
			Set(value As DocumentPosition)
				If value Is Nothing Then Return
				Me._editor.Select(Math.Min(value.Position, Me._editor.TextLength), 0)
				Me._editor.ScrollToCaret()
			End Set
		End Property

	End Class

End Namespace
