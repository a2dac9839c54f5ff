''' <summary>
''' All of the program's own settings, as AppContext.Settings hands them out: the store, the
''' settings groups and the helpers that keep window placements and dialog choices. Several parts
''' are reached under two or three names (a plain one and a short one); each name of a part gives
''' the same object.
''' </summary>
Friend NotInheritable Class AppSettings

	Private ReadOnly _store As SettingsStore
	Private ReadOnly _values As SettingsValues
	Private ReadOnly _options As SettingsOptions
	Private ReadOnly _general As New GeneralSettings()
	Private ReadOnly _view As New ViewOptions()
	Private ReadOnly _helper As New SettingsHelper()
	Private ReadOnly _placements As New FormPlacementSet()
	Private ReadOnly _userAppearance As New FormAppearanceSet()
	Private ReadOnly _storage As New StorageSettings()
	Private ReadOnly _mail As New MailSettings()
	Private ReadOnly _layout As New PaneLayout()
	Private ReadOnly _editors As New EditorSettings()
	Private ReadOnly _filters As New FilterSettings()

	''' <summary>Reads the settings file and makes the groups over it.</summary>
	Public Sub New()
		Me._store = New SettingsStore()
		Me._values = New SettingsValues(Me._store)
		Me._options = New SettingsOptions(Me._values)
	End Sub

#Region " Store and groups "

	''' <summary>The store that every group reads and writes.</summary>
	Public ReadOnly Property Store As SettingsStore
		Get
			Return Me._store
		End Get
	End Property

	''' <summary>The groups as the program reads them, and the store's methods.</summary>
	Public ReadOnly Property Values As SettingsValues
		Get
			Return Me._values
		End Get
	End Property

	''' <summary>The short name of Values.</summary>
	Public ReadOnly Property z As SettingsValues
		Get
			Return Me._values
		End Get
	End Property

	''' <summary>The same groups under the names the options dialog writes them with.</summary>
	Public ReadOnly Property Options As SettingsOptions
		Get
			Return Me._options
		End Get
	End Property

	''' <summary>What the program remembers about itself (first start, update window).</summary>
	Public ReadOnly Property General As GeneralSettings
		Get
			Return Me._general
		End Get
	End Property

	''' <summary>The notes editor (SettingsValues.Notes).</summary>
	Public ReadOnly Property Notes As NotesOptions
		Get
			Return Me._values.Notes
		End Get
	End Property

	''' <summary>The views of the main window.</summary>
	Public ReadOnly Property View As ViewOptions
		Get
			Return Me._view
		End Get
	End Property

	''' <summary>How single windows behave.</summary>
	Public ReadOnly Property UserAppearance As FormAppearanceSet
		Get
			Return Me._userAppearance
		End Get
	End Property

	''' <summary>How stored items are treated.</summary>
	Public ReadOnly Property Storage As StorageSettings
		Get
			Return Me._storage
		End Get
	End Property

	''' <summary>The e-mail account the program sends mail with.</summary>
	Public ReadOnly Property o As MailSettings
		Get
			Return Me._mail
		End Get
	End Property

	''' <summary>The sizes of the main window's panes.</summary>
	Public ReadOnly Property q As PaneLayout
		Get
			Return Me._layout
		End Get
	End Property

	''' <summary>What the editors remember between uses.</summary>
	Public ReadOnly Property s As EditorSettings
		Get
			Return Me._editors
		End Get
	End Property

	''' <summary>Filter choices that older versions kept in the settings.</summary>
	Public ReadOnly Property w As FilterSettings
		Get
			Return Me._filters
		End Get
	End Property

#End Region

#Region " Window placements and dialogs "

	''' <summary>Batches of changes, window placements and dialogs.</summary>
	Public ReadOnly Property Helper As SettingsHelper
		Get
			Return Me._helper
		End Get
	End Property

	''' <summary>The same as Helper.</summary>
	Public ReadOnly Property WindowPosManager As SettingsHelper
		Get
			Return Me._helper
		End Get
	End Property

	''' <summary>The same as Helper.</summary>
	Public ReadOnly Property Dialogs As SettingsHelper
		Get
			Return Me._helper
		End Get
	End Property

	''' <summary>The short name of Helper.</summary>
	Public ReadOnly Property g As SettingsHelper
		Get
			Return Me._helper
		End Get
	End Property

	''' <summary>The stored placements of the windows.</summary>
	Public ReadOnly Property FormPositions As FormPlacementSet
		Get
			Return Me._placements
		End Get
	End Property

	''' <summary>The same as FormPositions.</summary>
	Public ReadOnly Property Placements As FormPlacementSet
		Get
			Return Me._placements
		End Get
	End Property

	''' <summary>The short name of FormPositions.</summary>
	Public ReadOnly Property aa As FormPlacementSet
		Get
			Return Me._placements
		End Get
	End Property

#End Region

#Region " Questions and messages "

	''' <summary>
	''' The stored answer to a question asked when tasks with subtasks are set done or undone.
	''' </summary>
	Public Property Prompts(ByVal prompt As Tellenia.ePrompts) As Tellenia.ePromptButton
		Get
			Return Me._store.GetValue(Of Tellenia.ePromptButton)("Prompts." & CInt(prompt), False)
		End Get
		Set(ByVal value As Tellenia.ePromptButton)
			Me._store.SetValue(Of Tellenia.ePromptButton)("Prompts." & CInt(prompt), value, False)
		End Set
	End Property

	''' <summary>
	''' Whether the user turned the message or page off ("do not show again"); False until then.
	''' </summary>
	Public Property Confirmations(ByVal confirmation As Tellenia.eConfirmations) As Boolean
		Get
			Return Me._store.GetValue(Of Boolean)("Confirmations." & CInt(confirmation), False)
		End Get
		Set(ByVal value As Boolean)
			Me._store.SetValue(Of Boolean)("Confirmations." & CInt(confirmation), value, False)
		End Set
	End Property

	''' <summary>The short name of Confirmations.</summary>
	Public Property af(ByVal confirmation As Tellenia.eConfirmations) As Boolean
		Get
			Return Me.Confirmations(confirmation)
		End Get
		Set(ByVal value As Boolean)
			Me.Confirmations(confirmation) = value
		End Set
	End Property

#End Region

End Class
