' Stand-in for the DevExpress library (DevExpress.XtraSpellChecker), written from this program's calls
' on plain Windows Forms. Words are checked against the dictionaries the program adds: Hunspell
' dictionaries are handed on to the WeCantSpell.Hunspell package, custom dictionaries are word lists.

Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.Utils
Imports WeCantSpell.Hunspell

Namespace DevExpress.XtraSpellChecker

#Region "Enums"

	''' <summary>
	''' When words are checked: on request, or while typing.
	''' </summary>
	Public Enum SpellCheckMode
		OnDemand = 0
		AsYouType = 1
	End Enum

	''' <summary>
	''' The look of the spelling form.
	''' </summary>
	Public Enum SpellingFormType
		Word = 0
		Outlook = 1
	End Enum

	''' <summary>
	''' How misspelt words are underlined.
	''' </summary>
	Public Enum UnderlineStyle
		WavyLine = 0
		Line = 1
	End Enum

#End Region

#Region "Dictionaries"

	''' <summary>
	''' A dictionary the spell checker looks words up in.
	''' </summary>
	Public Interface ISpellCheckerDictionary

		''' <summary>The language of the dictionary.</summary>
		Property Culture As CultureInfo

		''' <summary>True once the words have been read.</summary>
		ReadOnly Property Loaded As Boolean

		''' <summary>Reads the words.</summary>
		Sub Load()

		''' <summary>True when the word is spelt right by this dictionary.</summary>
		Function Contains(word As String) As Boolean

	End Interface

	''' <summary>
	''' A Hunspell dictionary: a .dic word list and its .aff rules, read by WeCantSpell.Hunspell.
	''' </summary>
	Public Class HunspellDictionary
		Implements ISpellCheckerDictionary

		Private _words As WordList

		''' <summary>An empty dictionary; <see cref="LoadFromStream"/> fills it.</summary>
		Public Sub New()
			Me.Culture = CultureInfo.InvariantCulture
		End Sub

		''' <summary>A dictionary to be read from files by <see cref="Load"/>.</summary>
		Public Sub New(dictionaryPath As String, grammarPath As String, culture As CultureInfo)
			Me.DictionaryPath = dictionaryPath
			Me.GrammarPath = grammarPath
			Me.Culture = culture
		End Sub

		''' <summary>The .dic file.</summary>
		Public Property DictionaryPath As String

		''' <summary>The .aff file.</summary>
		Public Property GrammarPath As String

		''' <summary>The language of the dictionary.</summary>
		Public Property Culture As CultureInfo Implements ISpellCheckerDictionary.Culture

		''' <summary>True once the words have been read.</summary>
		Public ReadOnly Property Loaded As Boolean Implements ISpellCheckerDictionary.Loaded
			Get
				Return Me._words IsNot Nothing
			End Get
		End Property

		''' <summary>The number of root words; 0 when nothing has been read.</summary>
		Public ReadOnly Property WordCount As Integer
			Get
				If Me._words Is Nothing Then Return 0
				Return Me._words.RootWords.Count()
			End Get
		End Property

		''' <summary>Reads the words from <see cref="DictionaryPath"/> and <see cref="GrammarPath"/>.</summary>
		Public Sub Load() Implements ISpellCheckerDictionary.Load
			If String.IsNullOrEmpty(Me.DictionaryPath) OrElse String.IsNullOrEmpty(Me.GrammarPath) Then Return
			Me._words = WordList.CreateFromFiles(Me.DictionaryPath, Me.GrammarPath)
		End Sub

		''' <summary>Reads the words from a .dic stream and a .aff stream.</summary>
		Public Sub LoadFromStream(dictionaryStream As Stream, grammarStream As Stream)
			Me._words = WordList.CreateFromStreams(dictionaryStream, grammarStream)
		End Sub

		''' <summary>True when the word is spelt right.</summary>
		Public Function Contains(word As String) As Boolean Implements ISpellCheckerDictionary.Contains
			Return Me._words IsNot Nothing AndAlso Me._words.Check(word)
		End Function

		''' <summary>Words close to a misspelt one.</summary>
		Friend Function Suggest(word As String) As IEnumerable(Of String)
			If Me._words Is Nothing Then Return Enumerable.Empty(Of String)()
			Return Me._words.Suggest(word)
		End Function

	End Class

	''' <summary>
	''' The user's own words: a text file with one word per line (<see cref="DictionaryPath"/>).
	''' Words the user adds are written to it.
	''' </summary>
	Public Class SpellCheckerCustomDictionary
		Implements ISpellCheckerDictionary

		Private _words As HashSet(Of String)

		Public Sub New()
			Me.Culture = CultureInfo.InvariantCulture
		End Sub

		''' <summary>The word file.</summary>
		Public Property DictionaryPath As String

		''' <summary>The file of letters the words are made of.</summary>
		Public Property AlphabetPath As String

		''' <summary>The language of the dictionary.</summary>
		Public Property Culture As CultureInfo Implements ISpellCheckerDictionary.Culture

		''' <summary>True once the words have been read.</summary>
		Public ReadOnly Property Loaded As Boolean Implements ISpellCheckerDictionary.Loaded
			Get
				Return Me._words IsNot Nothing
			End Get
		End Property

		''' <summary>Reads the word file, if there is one.</summary>
		Public Sub Load() Implements ISpellCheckerDictionary.Load
			Me._words = New HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)
			If Not String.IsNullOrEmpty(Me.DictionaryPath) AndAlso File.Exists(Me.DictionaryPath) Then
				For Each line As String In File.ReadAllLines(Me.DictionaryPath)
					If line.Trim().Length > 0 Then Me._words.Add(line.Trim())
				Next
			End If
		End Sub

		''' <summary>True when the word is in the list.</summary>
		Public Function Contains(word As String) As Boolean Implements ISpellCheckerDictionary.Contains
			If Me._words Is Nothing Then Me.Load()
			Return Me._words.Contains(word)
		End Function

		''' <summary>Adds a word to the list and to the word file.</summary>
		Public Sub AddWord(word As String)
			If Me._words Is Nothing Then Me.Load()
			If String.IsNullOrEmpty(word) OrElse Not Me._words.Add(word) Then Return
			If String.IsNullOrEmpty(Me.DictionaryPath) Then Return
			Dim folder As String = Path.GetDirectoryName(Me.DictionaryPath)
			If Not String.IsNullOrEmpty(folder) Then Directory.CreateDirectory(folder)
			File.AppendAllText(Me.DictionaryPath, word & Environment.NewLine)
		End Sub

	End Class

	''' <summary>
	''' The spell checker's dictionaries.
	''' </summary>
	Public Class DictionaryCollection
		Inherits System.Collections.ObjectModel.Collection(Of ISpellCheckerDictionary)
	End Class

#End Region

#Region "Options"

	''' <summary>
	''' Which words are not checked.
	''' </summary>
	Public Class OptionsSpelling

		''' <summary>Starts a batch of changes.</summary>
		Public Sub BeginUpdate()
		End Sub

		''' <summary>Ends a batch of changes.</summary>
		Public Sub EndUpdate()
		End Sub

		''' <summary>Skip e-mail addresses.</summary>
		Public Property IgnoreEmails As DefaultBoolean = DefaultBoolean.Default

		''' <summary>Skip words such as "iPhone".</summary>
		Public Property IgnoreMixedCaseWords As DefaultBoolean = DefaultBoolean.Default

		''' <summary>Do not point out a word written twice.</summary>
		Public Property IgnoreRepeatedWords As DefaultBoolean = DefaultBoolean.Default

		''' <summary>Skip words in capitals.</summary>
		Public Property IgnoreUpperCaseWords As DefaultBoolean = DefaultBoolean.Default

		''' <summary>Skip web addresses.</summary>
		Public Property IgnoreUri As DefaultBoolean = DefaultBoolean.Default

		''' <summary>Skip words with digits.</summary>
		Public Property IgnoreWordsWithNumbers As DefaultBoolean = DefaultBoolean.Default

	End Class

	''' <summary>
	''' Settings for checking while the user types.
	''' </summary>
	Public Class CheckAsYouTypeOptions

		''' <summary>Check every text control in the parent container.</summary>
		Public Property CheckControlsInParentContainer As Boolean

		''' <summary>Offer the spelling form from the context menu.</summary>
		Public Property ShowSpellCheckForm As Boolean = True

		''' <summary>How misspelt words are underlined.</summary>
		Public Property UnderlineStyle As UnderlineStyle = UnderlineStyle.WavyLine

		''' <summary>The underline colour.</summary>
		Public Property Color As Color = Color.Red

	End Class

#End Region

	''' <summary>
	''' Checks the words of a text control against the dictionaries. <see cref="Check"/> goes through
	''' the control's text and, for each misspelt word, selects it and asks the user in a small form
	''' whether to change it, ignore it, or add it to the custom dictionary.
	''' </summary>
	Public Class SpellChecker
		Inherits Component

		Private Shared ReadOnly WordPattern As New Regex("\S+", RegexOptions.Compiled)

		Public Sub New()
		End Sub

		Public Sub New(container As IContainer)
			Me.New()
			If container IsNot Nothing Then container.Add(Me)
		End Sub

		''' <summary>The dictionaries words are looked up in.</summary>
		Public ReadOnly Property Dictionaries As New DictionaryCollection()

		''' <summary>Which words are not checked.</summary>
		Public ReadOnly Property OptionsSpelling As New OptionsSpelling()

		''' <summary>Settings for checking while the user types.</summary>
		Public ReadOnly Property CheckAsYouTypeOptions As New CheckAsYouTypeOptions()

		''' <summary>The drawing style of the spelling form.</summary>
		Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

		''' <summary>The language checked.</summary>
		Public Property Culture As CultureInfo = CultureInfo.InvariantCulture

		''' <summary>When words are checked.</summary>
		Public Property SpellCheckMode As SpellCheckMode = SpellCheckMode.OnDemand

		''' <summary>The look of the spelling form.</summary>
		Public Property SpellingFormType As SpellingFormType = SpellingFormType.Word

		''' <summary>The container whose text controls are checked.</summary>
		Public Property ParentContainer As Control

		''' <summary>
		''' True when some dictionary knows the word.
		''' </summary>
		Public Function IsCorrect(word As String) As Boolean
			For Each dictionary As ISpellCheckerDictionary In Me.Dictionaries
				If Not dictionary.Loaded AndAlso TypeOf dictionary Is SpellCheckerCustomDictionary Then dictionary.Load()
				If dictionary.Contains(word) Then Return True
			Next
			Return False
		End Function

		''' <summary>
		''' Words close to a misspelt one, from the Hunspell dictionaries.
		''' </summary>
		Public Function GetSuggestions(word As String) As List(Of String)
			Dim found As New List(Of String)()
			For Each dictionary As HunspellDictionary In Me.Dictionaries.OfType(Of HunspellDictionary)()
				For Each suggestion As String In dictionary.Suggest(word)
					If Not found.Contains(suggestion) Then found.Add(suggestion)
				Next
			Next
			Return found
		End Function

		''' <summary>
		''' Goes through the words of a text control; for each misspelt one, selects it and asks the
		''' user what to do. Does nothing when no dictionary has words.
		''' </summary>
		Public Sub Check(editControl As Control)
			Dim box As TextBoxBase = TryCast(editControl, TextBoxBase)
			If box Is Nothing OrElse Not Me.Dictionaries.Any(Function(d) d.Loaded OrElse TypeOf d Is SpellCheckerCustomDictionary) Then Return
			Dim ignored As New HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)
			Dim position As Integer = 0
			Do
				Dim match As Match = WordPattern.Match(box.Text, position)
				If Not match.Success Then Exit Do
				position = match.Index + match.Length
				Dim start As Integer = match.Index
				Dim word As String = Me.TrimWord(match.Value, start)
				If word Is Nothing OrElse ignored.Contains(word) OrElse Me.IsCorrect(word) Then Continue Do
				box.Select(start, word.Length)
				box.ScrollToCaret()
				Using form As New SpellingForm(word, Me.GetSuggestions(word))
					Select Case form.ShowDialog(box.FindForm())
						Case DialogResult.OK
							box.SelectedText = form.Replacement
							position = start + form.Replacement.Length
						Case DialogResult.Ignore
							If form.IgnoreAll Then ignored.Add(word)
						Case DialogResult.Yes
							For Each custom As SpellCheckerCustomDictionary In Me.Dictionaries.OfType(Of SpellCheckerCustomDictionary)().Take(1)
								custom.AddWord(word)
							Next
							ignored.Add(word)
						Case Else
							Exit Do
					End Select
				End Using
			Loop
		End Sub

		''' <summary>
		''' The word inside a piece of text without its punctuation, or Nothing when the options say
		''' the piece is not checked.
		''' </summary>
		Private Function TrimWord(piece As String, ByRef start As Integer) As String
			If Me.OptionsSpelling.IgnoreEmails <> DefaultBoolean.False AndAlso piece.Contains("@") Then Return Nothing
			If Me.OptionsSpelling.IgnoreUri <> DefaultBoolean.False AndAlso (piece.Contains("://") OrElse piece.StartsWith("www.", StringComparison.OrdinalIgnoreCase)) Then Return Nothing
			Dim first As Integer = 0
			While first < piece.Length AndAlso Not Char.IsLetterOrDigit(piece(first))
				first += 1
			End While
			Dim last As Integer = piece.Length - 1
			While last >= first AndAlso Not Char.IsLetterOrDigit(piece(last))
				last -= 1
			End While
			If last < first Then Return Nothing
			Dim word As String = piece.Substring(first, last - first + 1)
			start += first
			If Me.OptionsSpelling.IgnoreWordsWithNumbers <> DefaultBoolean.False AndAlso word.Any(AddressOf Char.IsDigit) Then Return Nothing
			If Not word.Any(AddressOf Char.IsLetter) Then Return Nothing
			If Me.OptionsSpelling.IgnoreUpperCaseWords <> DefaultBoolean.False AndAlso word.Length > 1 AndAlso word.All(Function(c) Not Char.IsLower(c)) Then Return Nothing
			If Me.OptionsSpelling.IgnoreMixedCaseWords = DefaultBoolean.True AndAlso word.Skip(1).Any(AddressOf Char.IsUpper) AndAlso word.Any(AddressOf Char.IsLower) Then Return Nothing
			Return word
		End Function

	End Class

	''' <summary>
	''' Asks the user about one misspelt word: change it (to a suggestion or own text), ignore it
	''' once or everywhere, add it to the dictionary, or stop.
	''' </summary>
	Friend Class SpellingForm
		Inherits Form

		Private ReadOnly _input As New TextBox()
		Private ReadOnly _suggestions As New ListBox()

		Friend Sub New(word As String, suggestions As List(Of String))
			Me.Text = "Spelling"
			Me.FormBorderStyle = FormBorderStyle.FixedDialog
			Me.StartPosition = FormStartPosition.CenterParent
			Me.MinimizeBox = False
			Me.MaximizeBox = False
			Me.ShowInTaskbar = False
			Me.ClientSize = New Size(380, 230)
			Me._input.SetBounds(12, 12, 250, 22)
			Me._input.Text = word
			Me._suggestions.SetBounds(12, 42, 250, 176)
			Me._suggestions.Items.AddRange(suggestions.Cast(Of Object)().ToArray())
			AddHandler Me._suggestions.SelectedIndexChanged, Sub(s, e)
				If Me._suggestions.SelectedItem IsNot Nothing Then Me._input.Text = CStr(Me._suggestions.SelectedItem)
			End Sub
			If Me._suggestions.Items.Count > 0 Then Me._suggestions.SelectedIndex = 0
			Me.Controls.Add(Me._input)
			Me.Controls.Add(Me._suggestions)
			Me.AcceptButton = Me.AddButton("Change", DialogResult.OK, 12)
			Dim ignoreOnce As Button = Me.AddButton("Ignore", DialogResult.Ignore, 44)
			AddHandler ignoreOnce.Click, Sub(s, e) Me.IgnoreAll = False
			Dim ignoreEverywhere As Button = Me.AddButton("Ignore All", DialogResult.Ignore, 76)
			AddHandler ignoreEverywhere.Click, Sub(s, e) Me.IgnoreAll = True
			Me.AddButton("Add", DialogResult.Yes, 108)
			Me.CancelButton = Me.AddButton("Cancel", DialogResult.Cancel, 140)
			AddHandler Me._suggestions.DoubleClick, Sub(s, e)
				Me.DialogResult = DialogResult.OK
			End Sub
		End Sub

		Private Function AddButton(text As String, result As DialogResult, y As Integer) As Button
			Dim button As New Button()
			button.Text = text
			button.DialogResult = result
			button.SetBounds(274, y, 94, 26)
			Me.Controls.Add(button)
			Return button
		End Function

		''' <summary>The text to put in place of the word.</summary>
		Friend ReadOnly Property Replacement As String
			Get
				Return Me._input.Text
			End Get
		End Property

		''' <summary>Whether the user chose to ignore the word everywhere.</summary>
		Friend Property IgnoreAll As Boolean

	End Class

End Namespace
