Imports System.ComponentModel

''' <summary>
''' Runs a notes editor: it shows the note of one task, memo or scratch pad (Load), or none (i),
''' tells the owner when the user changed the note (NoteChanged: the owner then stores Data and
''' Text), answers whether the editor can undo or redo, and holds the editor's spell checking
''' (SpellChecker). p gives an editor the notes' font and colours from the options.
''' </summary>
Friend Class NotesHelper
	Inherits Component

	Private ReadOnly _editor As NoteEditor
	Private ReadOnly _spellChecker As SpellCheckService
	Private _ownerGuid As Guid?
	Private _loading As Boolean

	''' <summary>Runs the editor; it shows no note until one is loaded.</summary>
	Public Sub New(ByVal editor As NoteEditor)
		ArgumentGuard.c(editor, NameOf(editor))
		Me._editor = editor
		Me._spellChecker = New SpellCheckService(editor)
		AddHandler editor.TextChanged, AddressOf Me.OnEditorTextChanged
		Me.i()
	End Sub

	''' <summary>Raised when the user changed the note shown; the sender is this helper.</summary>
	Public Event NoteChanged As EventHandler

	''' <summary>The editor run.</summary>
	Public ReadOnly Property Editor As NoteEditor
		Get
			Return Me._editor
		End Get
	End Property

	''' <summary>The spell checking of the editor.</summary>
	Public ReadOnly Property SpellChecker As SpellCheckService
		Get
			Return Me._spellChecker
		End Get
	End Property

	''' <summary>The key of the task or list whose note is shown; Nothing when none is.</summary>
	Public ReadOnly Property OwnerGuid As Guid?
		Get
			Return Me._ownerGuid
		End Get
	End Property

	''' <summary>The note shown, as the OpenXML document the database keeps.</summary>
	Public ReadOnly Property Data As Byte()
		Get
			Return Me._editor.OpenXmlBytes
		End Get
	End Property

	''' <summary>The plain text of the note shown.</summary>
	Public ReadOnly Property Text As String
		Get
			Return Me._editor.Text
		End Get
	End Property

	''' <summary>
	''' Shows the note of the owner with the key: its OpenXML document, or an empty note for Nothing.
	''' The editor can be written in, and has nothing to undo.
	''' </summary>
	Public Sub Load(ByVal ownerGuid As Guid, ByVal data As Byte())
		Me._loading = True
		Try
			Me._editor.BeginUpdate()
			Try
				Me._editor.CreateNewDocument(False)
				NotesHelper.p(Me._editor)
				If data IsNot Nothing AndAlso data.Length > 0 Then Me._editor.OpenXmlBytes = data
				Me._editor.ClearUndo()
				Me._editor.Modified = False
				Me._editor.ReadOnly = False
				Me._editor.Enabled = True
			Finally
				Me._editor.EndUpdate()
			End Try
			Me._ownerGuid = ownerGuid
		Finally
			Me._loading = False
		End Try
	End Sub

	''' <summary>Shows no note: the editor is emptied and cannot be written in until a note is loaded.</summary>
	Public Sub i()
		Me._loading = True
		Try
			Me._ownerGuid = Nothing
			Me._editor.CreateNewDocument(False)
			Me._editor.ClearUndo()
			Me._editor.ReadOnly = True
		Finally
			Me._loading = False
		End Try
	End Sub

	''' <summary>True when the editor can undo the last change.</summary>
	Public Function ez() As Boolean
		Return Me._editor.CanUndo
	End Function

	''' <summary>True when the editor can redo a change it undid.</summary>
	Public Function fa() As Boolean
		Return Me._editor.CanRedo
	End Function

	''' <summary>
	''' Gives the editor the notes' font and colours from the options, for the text written next
	''' (a new document takes them throughout).
	''' </summary>
	Public Shared Sub p(ByVal editor As NoteEditor)
		ArgumentGuard.c(editor, NameOf(editor))
		Dim options As NotesOptions = AppContext.Settings.Values.Notes
		Dim size As Single = If(options.FontSize > 0, options.FontSize, Control.DefaultFont.SizeInPoints)
		Dim font As New Font(If(String.IsNullOrEmpty(options.FontName), Control.DefaultFont.Name, options.FontName), size)
		editor.Font = font
		editor.SelectionFont = font
		If Not options.ForeColor.IsEmpty Then
			editor.ForeColor = options.ForeColor
			editor.SelectionColor = options.ForeColor
		End If
		If Not options.BackColor.IsEmpty Then editor.BackColor = options.BackColor
	End Sub

	Private Sub OnEditorTextChanged(ByVal sender As Object, ByVal e As EventArgs)
		If Me._loading OrElse Not Me._ownerGuid.HasValue Then Return
		RaiseEvent NoteChanged(Me, EventArgs.Empty)
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then RemoveHandler Me._editor.TextChanged, AddressOf Me.OnEditorTextChanged
		MyBase.Dispose(disposing)
	End Sub

End Class
