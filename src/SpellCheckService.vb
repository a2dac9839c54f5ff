Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpellChecker

''' <summary>
''' The spell checking of one notes editor (NotesHelper.SpellChecker). The main window gives it its
''' spell checker with Initialize (Nothing turns spell checking off) and its dictionaries; the
''' dictionaries other than the built-in English one are pairs of Hunspell files
''' "dictionary_LANGUAGE.dic" and ".aff" in DictionariesBasePath, and the words the user adds are
''' kept in the custom dictionary files there. f fills a language menu, whose items choose the
''' dictionary language.
''' </summary>
Friend NotInheritable Class SpellCheckService

	''' <summary>The language of the dictionary built into the program.</summary>
	Public Const BuiltInLanguage As String = "en-US"

	Private Const DictionaryPrefix As String = "dictionary_"

	Private ReadOnly _editor As NoteEditor
	Private _checker As SpellChecker

	''' <summary>The spell checking of the editor; off until Initialize gives it a spell checker.</summary>
	Public Sub New(ByVal editor As NoteEditor)
		ArgumentGuard.c(editor, NameOf(editor))
		Me._editor = editor
	End Sub

	''' <summary>The folder of the dictionary files, under the program's settings folder.</summary>
	Public ReadOnly Property DictionariesBasePath As String
		Get
			Return Path.Combine(SettingsStore.Folder, "Dictionaries")
		End Get
	End Property

	''' <summary>The file of the words the user added to the dictionary.</summary>
	Public ReadOnly Property CustomDictionaryDicPath As String
		Get
			Return Path.Combine(Me.DictionariesBasePath, "custom.dic")
		End Get
	End Property

	''' <summary>The alphabet file of the custom dictionary.</summary>
	Public ReadOnly Property CustomDictionaryAffPath As String
		Get
			Return Path.Combine(Me.DictionariesBasePath, "custom.aff")
		End Get
	End Property

	''' <summary>
	''' The languages a dictionary is at hand for: the built-in one, then each language whose .dic
	''' and .aff files are both in DictionariesBasePath, in name order.
	''' </summary>
	Public ReadOnly Property AvailableDictionaries As IList(Of String)
		Get
			Dim languages As New List(Of String) From {BuiltInLanguage}
			If Directory.Exists(Me.DictionariesBasePath) Then
				For Each dicFile As String In Directory.GetFiles(Me.DictionariesBasePath, DictionaryPrefix & "*.dic").OrderBy(Function(name) name, StringComparer.OrdinalIgnoreCase)
					Dim language As String = Path.GetFileNameWithoutExtension(dicFile).Substring(DictionaryPrefix.Length)
					If language.Length = 0 OrElse languages.Contains(language) Then Continue For
					If File.Exists(Path.ChangeExtension(dicFile, ".aff")) Then languages.Add(language)
				Next
			End If
			Return languages
		End Get
	End Property

	''' <summary>
	''' Gives the editor the spell checker whose dictionaries the main window has set, or takes it
	''' away (Nothing): without one, Check does nothing.
	''' </summary>
	Public Sub Initialize(ByVal checker As SpellChecker)
		Me._checker = checker
	End Sub

	''' <summary>
	''' Checks the spelling of the note: each misspelt word is shown and the user chooses what to do
	''' with it. Does nothing while spell checking is off.
	''' </summary>
	Public Sub Check()
		If Me._checker Is Nothing Then Return
		Me._checker.Check(Me._editor)
	End Sub

	''' <summary>
	''' Fills a language menu: the English item stands for the built-in dictionary, and an item is
	''' added for each other available dictionary. Each item's Tag is its language; clicking one
	''' makes it the dictionary language (stored in the settings) and has the main window apply
	''' it (ApplySpellCheckLanguage marks the chosen item).
	''' </summary>
	Public Sub f(ByVal menu As BarSubItem, ByVal englishItem As BarCheckItem)
		ArgumentGuard.c(menu, NameOf(menu))
		If englishItem IsNot Nothing Then
			englishItem.Tag = BuiltInLanguage
			RemoveHandler englishItem.ItemClick, AddressOf Me.OnLanguageClick
			AddHandler englishItem.ItemClick, AddressOf Me.OnLanguageClick
		End If
		Dim listed As New HashSet(Of String)(StringComparer.Ordinal)
		For Each link As BarItemLink In menu.ItemLinks
			If link.Item IsNot Nothing AndAlso link.Item.Tag IsNot Nothing Then listed.Add(link.Item.Tag.ToString())
		Next
		For Each language As String In Me.AvailableDictionaries
			If listed.Contains(language) Then Continue For
			Dim item As New BarCheckItem() With {.Caption = language, .Tag = language, .Name = "notesBarLanguage_" & language}
			AddHandler item.ItemClick, AddressOf Me.OnLanguageClick
			menu.AddItem(item)
		Next
	End Sub

	Private Sub OnLanguageClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If e.Item Is Nothing OrElse e.Item.Tag Is Nothing Then Return
		Dim language As String = e.Item.Tag.ToString()
		AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language = language
		Dim mainWindow As Object = AppContext2.frmMainInstance
		If mainWindow IsNot Nothing Then mainWindow.ApplySpellCheckLanguage(language)
	End Sub

End Class
