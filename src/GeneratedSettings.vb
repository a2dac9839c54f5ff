' Settings classes
'
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class AppearanceOptions
    Inherits SettingsBase2

    ''' <summary>
    ''' Every property in this class keeps no field of its own. Each get and set goes straight to
    ''' the shared AppContext.Settings.Values store, keyed by a string fetched from StringTable by
    ''' index (25411 here). Any AppearanceOptions instance therefore reads and writes the same
    ''' stored value. The getter, the setter and the AlwaysOnTopChanged event must all use the same
    ''' index, or they end up on different entries.
    ''' </summary>
    Public Property AlwaysOnTop As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25411), False)
        End Get
        Set(ByVal value As Boolean)
            ' The setter forwards any Boolean unchanged, with the same trailing False the getter
            ' passes. Nothing here compares against the current value or validates it before
            ' writing.
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25411), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The key index is 25451, and ShowTotalTimeSpentChanged below registers under 25451 too. That
    ''' shared index is the only link between this property and its event, so a change to one must
    ''' be copied to the other.
    ''' </summary>
    Public Property ShowTotalTimeSpent As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25451), False)
        End Get
        Set(ByVal value As Boolean)
            ' Writing True or False here replaces the entry under 25451 directly. No local state
            ' needs to be refreshed afterwards, because the getter re-reads the store on every
            ' call.
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25451), value, False)
        End Set
    End Property

    ''' <summary>
    ''' UseSystemTheme (25482) and CustomColor (25521) are separate, independent entries. Nothing in
    ''' this class makes one depend on the other, so both can hold any combination of values.
    ''' </summary>
    Public Property UseSystemTheme As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25482), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25482), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The type argument Color is repeated in GetValue, in SetValue and in both handler calls of
    ''' CustomColorChanged. If the stored type is changed in one place, it must be changed in all
    ''' four, or the calls disagree on what the entry holds.
    ''' </summary>
    Public Property CustomColor As Color
        Get
            Return AppContext.Settings.Values.GetValue(Of Color)(StringTable.GetString(25521), False)
        End Get
        Set(ByVal value As Color)
            ' Color is a structure, so the setter passes a full value rather than a reference to
            ' something the caller could later mutate behind the store.
            AppContext.Settings.Values.SetValue(Of Color)(StringTable.GetString(25521), value, False)
        End Set
    End Property

    ''' <summary>
    ''' FirstUse is stored under 25561 and follows the same read-through pattern as the other
    ''' Boolean properties in this class.
    ''' </summary>
    Public Property FirstUse As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25561), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25561), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The custom event keeps no delegate list in this class. AddHandler hands the subscriber to
    ''' the store under key 25411, the same entry AlwaysOnTop reads and writes. The registration
    ''' therefore lives in the shared store, not in this instance, and AddHandler on any
    ''' AppearanceOptions instance targets that one entry.
    ''' </summary>
    Public Custom Event AlwaysOnTopChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25411), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            ' RemoveHandler looks up the same key as AddHandler. A subscriber must be removed
            ' through this event, or through another path using index 25411, to reach the entry
            ' where it was added.
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25411), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            ' This RaiseEvent block calls no subscribers. It only logs the string-table message
            ' 288955 with Nothing as the second argument. Every custom event in this file has the
            ' same RaiseEvent body, so subscribers are reached only through the store
            ' registrations made in AddHandler.
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to index 25451, matching ShowTotalTimeSpent. The delegate type is
    ''' ValueChangedHandler(Of Boolean), in line with the property's type.
    ''' </summary>
    Public Custom Event ShowTotalTimeSpentChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25451), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25451), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 25482, matching UseSystemTheme. Subscribing through this event and
    ''' through CustomColorChanged gives two independent registrations, since the keys differ.
    ''' </summary>
    Public Custom Event UseSystemThemeChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25482), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25482), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event uses ValueChangedHandler(Of Color) and ValueChangedEventArgs(Of Color), matching
    ''' the Color type argument CustomColor uses for key 25521.
    ''' </summary>
    Public Custom Event CustomColorChanged As ValueChangedHandler(Of Color)
        AddHandler(ByVal value As ValueChangedHandler(Of Color))
            AppContext.Settings.Values.AddValueChangedHandler(Of Color)(StringTable.GetString(25521), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Color))
            ' The removal path uses the same Color type argument and key as the add path above, so
            ' both calls address the same typed entry.
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Color)(StringTable.GetString(25521), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Color))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 25561, the FirstUse entry. As with the other events, the RaiseEvent
    ''' block below only writes a log message.
    ''' </summary>
    Public Custom Event FirstUseChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25561), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25561), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' OptionsRoot holds one read-only instance of each option group, created in its constructor, plus
''' one map-valued setting of its own. The attribute hides the class from editor completion lists;
''' it does not change how the code runs.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class OptionsRoot
    Inherits SettingsBase2

    ''' <summary>
    ''' Each group field is ReadOnly, so it can only be assigned in the constructor. Callers cannot
    ''' replace a group. For the groups whose code is shown (GeneralOptions, NewTaskOptions), the
    ''' properties still write through to the shared store.
    ''' </summary>
    Public ReadOnly General As GeneralOptions
    ''' <summary>
    ''' NewTasks has its own nested TaskDates group, so new-task date options are reached as
    ''' NewTasks.TaskDates rather than directly from OptionsRoot.
    ''' </summary>
    Public ReadOnly NewTasks As NewTaskOptions
    Public ReadOnly View As DisplaySettings
    Public ReadOnly Reminders As RolloverSettings
    Public ReadOnly Export As ExportOptions
    Public ReadOnly Sync As SyncOptions
    Public ReadOnly Window As WindowOptions
    Public ReadOnly Shortcuts As ShortcutOptions
    Public ReadOnly Notifications As NotificationOptions
    Public ReadOnly Lists As ListOptions
    Public ReadOnly Reports As ReportOptions
    Public ReadOnly Theme As ThemeOptions
    ''' <summary>
    ''' SortOrders, unlike the scalar properties elsewhere, is an object built once with its key
    ''' (index 25538). It maps Integer keys to Integer values.
    ''' </summary>
    Public ReadOnly SortOrders As SettingsMap(Of Integer, Integer)

    ''' <summary>
    ''' MyBase.New runs before any group is created. After that, each field gets a fresh instance
    ''' exactly once, and no field is left as Nothing once the constructor returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' For GeneralOptions, a fresh instance per OptionsRoot still exposes the same stored
        ' values, because its properties read and write AppContext.Settings.Values instead of
        ' instance fields.
        Me.General = New GeneralOptions
        Me.NewTasks = New NewTaskOptions
        Me.View = New DisplaySettings
        Me.Reminders = New RolloverSettings
        Me.Export = New ExportOptions
        Me.Sync = New SyncOptions
        Me.Window = New WindowOptions
        Me.Shortcuts = New ShortcutOptions
        Me.Notifications = New NotificationOptions
        Me.Lists = New ListOptions
        Me.Reports = New ReportOptions
        Me.Theme = New ThemeOptions
        ' The index 25538 passed here must match the one used by SortOrdersChanged and
        ' SortOrdersMapChanged below. Otherwise those events would watch a different entry from
        ' the map.
        Me.SortOrders = New SettingsMap(Of Integer, Integer)(StringTable.GetString(25538))
    End Sub

    ''' <summary>
    ''' SortOrdersChanged registers a plain ChangedHandler through AddChangedHandler, with no typed
    ''' arguments. SortOrdersMapChanged below registers through AddMapChangedHandler. Both use index
    ''' 25538, so a subscriber chooses between the untyped handler and the typed map handler for the
    ''' same entry.
    ''' </summary>
    Public Custom Event SortOrdersChanged As ChangedHandler
        AddHandler(ByVal value As ChangedHandler)
            AppContext.Settings.Values.AddChangedHandler(StringTable.GetString(25538), value)
        End AddHandler
        RemoveHandler(ByVal value As ChangedHandler)
            ' Removal uses RemoveChangedHandler, the counterpart of AddChangedHandler. A handler
            ' added through this event must be removed through it, not through
            ' SortOrdersMapChanged, since the two register through different store methods.
            AppContext.Settings.Values.RemoveChangedHandler(StringTable.GetString(25538), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As AttachmentEventArgs)
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The typed variant carries the map's key and value types (Integer, Integer) in both the
    ''' delegate and the store calls. These must match the SettingsMap(Of Integer, Integer)
    ''' constructed above.
    ''' </summary>
    Public Custom Event SortOrdersMapChanged As MapChangedHandler(Of Integer, Integer)
        AddHandler(ByVal value As MapChangedHandler(Of Integer, Integer))
            AppContext.Settings.Values.AddMapChangedHandler(Of Integer, Integer)(StringTable.GetString(25538), value)
        End AddHandler
        RemoveHandler(ByVal value As MapChangedHandler(Of Integer, Integer))
            ' Removal repeats the (Of Integer, Integer) type arguments and key 25538, pairing
            ' exactly with the AddMapChangedHandler call above.
            AppContext.Settings.Values.RemoveMapChangedHandler(Of Integer, Integer)(StringTable.GetString(25538), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As MapChangedEventArgs(Of Integer, Integer))
            ' As in every event here, raising this event only logs message 288955. It does not
            ' pass MapChangedEventArgs to any subscriber.
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' GeneralOptions is a flat group of read-through properties, each with a matching Changed event on
''' the same string-table index. The hotkey settings come in pairs of a String property and a
''' separate Boolean Used property.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class GeneralOptions
    Inherits SettingsBase2

    ''' <summary>
    ''' DefaultDatabase (25591) and DefaultDatabaseRelativePathUsed (25111) are separate entries.
    ''' This class never reads one to interpret the other, so any code resolving the path must read
    ''' both itself.
    ''' </summary>
    Public Property DefaultDatabase As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25591), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25591), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The flag is stored independently of DefaultDatabase. Setting it does not rewrite or recheck
    ''' the stored path string.
    ''' </summary>
    Public Property DefaultDatabaseRelativePathUsed As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25111), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25111), value, False)
        End Set
    End Property

    ''' <summary>
    ''' PortableDatabaseGUID1 through PortableDatabaseGUID4 are four independent String entries
    ''' under indices 25127, 25209, 25235 and 25269. The setters perform no format check, so any
    ''' string, including an empty one, is stored as given.
    ''' </summary>
    Public Property PortableDatabaseGUID1 As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25127), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25127), value, False)
        End Set
    End Property

    Public Property PortableDatabaseGUID2 As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25209), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25209), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The indices are not in declaration order across the class; for example, StartupMinimized
    ''' (26023) is declared after StartupType (26043). Locate an entry by its index, not by its
    ''' position in the file.
    ''' </summary>
    Public Property PortableDatabaseGUID3 As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25235), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25235), value, False)
        End Set
    End Property

    Public Property PortableDatabaseGUID4 As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25269), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25269), value, False)
        End Set
    End Property

    ''' <summary>
    ''' ExclusiveDatabaseAccess is only stored and returned here. Nothing in this class acts on the
    ''' value when it changes.
    ''' </summary>
    Public Property ExclusiveDatabaseAccess As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25295), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25295), value, False)
        End Set
    End Property

    ''' <summary>
    ''' CloseButtonHides (25319), MinimizeButtonHides (25860) and EscapeKeyHides (25944) are three
    ''' separate entries. Nothing here makes them exclusive, so all three may be True at once.
    ''' </summary>
    Public Property CloseButtonHides As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25319), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25319), value, False)
        End Set
    End Property

    Public Property MinimizeButtonHides As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25860), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25860), value, False)
        End Set
    End Property

    Public Property EscapeKeyHides As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25944), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25944), value, False)
        End Set
    End Property

    ''' <summary>
    ''' HideOnWindowsStartup (25979) and StartupMinimized (26023) are distinct entries. Each is read
    ''' independently, and this class defines no priority between them.
    ''' </summary>
    Public Property HideOnWindowsStartup As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25979), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25979), value, False)
        End Set
    End Property

    ''' <summary>
    ''' FirstStart (26012) is a different entry from AppearanceOptions.FirstUse (25561). The two
    ''' flags do not share storage even though both are Booleans read the same way.
    ''' </summary>
    Public Property FirstStart As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26012), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26012), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The enum type Tellenia.eOptions_General_StartupType appears in the getter, the setter and
    ''' all three blocks of StartupTypeChanged. These must be kept identical so every call uses the
    ''' same type argument for key 26043.
    ''' </summary>
    Public Property StartupType As Tellenia.eOptions_General_StartupType
        Get
            Return AppContext.Settings.Values.GetValue(Of Tellenia.eOptions_General_StartupType)(StringTable.GetString(26043), False)
        End Get
        Set(ByVal value As Tellenia.eOptions_General_StartupType)
            AppContext.Settings.Values.SetValue(Of Tellenia.eOptions_General_StartupType)(StringTable.GetString(26043), value, False)
        End Set
    End Property

    Public Property StartupMinimized As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26023), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26023), value, False)
        End Set
    End Property

    ''' <summary>
    ''' CheckForUpdates only holds the preference; no update check is started from this property.
    ''' </summary>
    Public Property CheckForUpdates As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26052), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26052), value, False)
        End Set
    End Property

    ''' <summary>
    ''' ShowHotkeyString (26084) and ShowHotkeyUsed (25654) form a pair, but each setter writes only
    ''' its own entry. Storing a new hotkey string does not enable it, and clearing the flag does
    ''' not erase the string.
    ''' </summary>
    Public Property ShowHotkeyString As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(26084), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(26084), value, False)
        End Set
    End Property

    Public Property ShowHotkeyUsed As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25654), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25654), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The add-task pair uses 25681 for the string and 25702 for the flag. As with the show hotkey,
    ''' the two must be set separately.
    ''' </summary>
    Public Property AddTaskHotkeyString As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25681), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25681), value, False)
        End Set
    End Property

    Public Property AddTaskHotkeyUsed As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25702), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25702), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The selected-text hotkey pair uses 25732 for the string and 25848 for the flag. These
    ''' indices do not follow one another in sequence, so find a pair by name, not by adjacent
    ''' index.
    ''' </summary>
    Public Property CreateTaskFromSelectedTextHotkeyString As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(25732), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(25732), value, False)
        End Set
    End Property

    Public Property CreateTaskFromSelectedTextHotkeyUsed As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(25848), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(25848), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The sticky-notes hotkey pair uses 26381 for the string and 26446 for the flag. Their events
    ''' are ShowHideStickyNotesHotkeyStringChanged and ShowHideStickyNotesHotkeyUsedChanged below.
    ''' </summary>
    Public Property ShowHideStickyNotesHotkeyString As String
        Get
            Return AppContext.Settings.Values.GetValue(Of String)(StringTable.GetString(26381), False)
        End Get
        Set(ByVal value As String)
            AppContext.Settings.Values.SetValue(Of String)(StringTable.GetString(26381), value, False)
        End Set
    End Property

    Public Property ShowHideStickyNotesHotkeyUsed As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26446), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26446), value, False)
        End Set
    End Property

    ''' <summary>
    ''' FormatWorkAmountToWorkUnits (26520) and WorkAmountMaximumUnit (26548) are separate entries.
    ''' This class does not check the unit against the flag; both values are stored whatever the
    ''' other holds.
    ''' </summary>
    Public Property FormatWorkAmountToWorkUnits As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26520), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26520), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The type argument is Tellenia.Utils.TimeSpanUnit in both accessors and in
    ''' WorkAmountMaximumUnitChanged. A change to that type must be made in all of them together.
    ''' </summary>
    Public Property WorkAmountMaximumUnit As Tellenia.Utils.TimeSpanUnit
        Get
            Return AppContext.Settings.Values.GetValue(Of Tellenia.Utils.TimeSpanUnit)(StringTable.GetString(26548), False)
        End Get
        Set(ByVal value As Tellenia.Utils.TimeSpanUnit)
            AppContext.Settings.Values.SetValue(Of Tellenia.Utils.TimeSpanUnit)(StringTable.GetString(26548), value, False)
        End Set
    End Property

    ''' <summary>
    ''' From here on, each event mirrors one property above and registers with the store under that
    ''' property's index. The delegate type argument must equal the property's type: String for
    ''' DefaultDatabase (25591).
    ''' </summary>
    Public Custom Event DefaultDatabaseChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25591), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25591), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' This event is bound to 25111, the relative-path flag. It is separate from
    ''' DefaultDatabaseChanged, so a subscriber interested in both must add two handlers.
    ''' </summary>
    Public Custom Event DefaultDatabaseRelativePathUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25111), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25111), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Each of the four GUID events watches only its own index (25127, 25209, 25235, 25269).
    ''' Subscribing to one does not observe writes to the other three.
    ''' </summary>
    Public Custom Event PortableDatabaseGUID1Changed As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25127), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25127), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event PortableDatabaseGUID2Changed As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25209), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25209), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event PortableDatabaseGUID3Changed As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25235), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25235), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event PortableDatabaseGUID4Changed As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25269), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25269), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 25295, matching ExclusiveDatabaseAccess.
    ''' </summary>
    Public Custom Event ExclusiveDatabaseAccessChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25295), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25295), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The close, minimize and escape events use 25319, 25860 and 25944 respectively, the same
    ''' indices as their properties.
    ''' </summary>
    Public Custom Event CloseButtonHidesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25319), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25319), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event MinimizeButtonHidesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25860), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25860), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event EscapeKeyHidesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25944), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25944), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 25979, matching HideOnWindowsStartup.
    ''' </summary>
    Public Custom Event HideOnWindowsStartupChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25979), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25979), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 26012, the FirstStart entry, not to AppearanceOptions.FirstUse.
    ''' </summary>
    Public Custom Event FirstStartChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26012), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26012), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The enum-typed event uses ValueChangedEventArgs(Of Tellenia.eOptions_General_StartupType) in
    ''' its RaiseEvent signature, matching the type argument used for key 26043.
    ''' </summary>
    Public Custom Event StartupTypeChanged As ValueChangedHandler(Of Tellenia.eOptions_General_StartupType)
        AddHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_General_StartupType))
            AppContext.Settings.Values.AddValueChangedHandler(Of Tellenia.eOptions_General_StartupType)(StringTable.GetString(26043), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_General_StartupType))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Tellenia.eOptions_General_StartupType)(StringTable.GetString(26043), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Tellenia.eOptions_General_StartupType))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' This event is bound to 26023 and is unrelated to StartupTypeChanged above.
    ''' </summary>
    Public Custom Event StartupMinimizedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26023), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26023), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event CheckForUpdatesChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26052), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26052), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Hotkey string events and hotkey Used events are separate. For the show hotkey, a subscriber
    ''' needs ShowHotkeyStringChanged (26084) and ShowHotkeyUsedChanged (25654) to follow both
    ''' halves of the pair.
    ''' </summary>
    Public Custom Event ShowHotkeyStringChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(26084), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(26084), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event ShowHotkeyUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25654), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25654), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The add-task string event uses 25681; its Used counterpart below uses 25702.
    ''' </summary>
    Public Custom Event AddTaskHotkeyStringChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25681), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25681), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event AddTaskHotkeyUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25702), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25702), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The selected-text string event uses 25732; its Used counterpart below uses 25848.
    ''' </summary>
    Public Custom Event CreateTaskFromSelectedTextHotkeyStringChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(25732), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(25732), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event CreateTaskFromSelectedTextHotkeyUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(25848), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(25848), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The sticky-notes string event uses 26381; its Used counterpart below uses 26446.
    ''' </summary>
    Public Custom Event ShowHideStickyNotesHotkeyStringChanged As ValueChangedHandler(Of String)
        AddHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.AddValueChangedHandler(Of String)(StringTable.GetString(26381), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of String))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of String)(StringTable.GetString(26381), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of String))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    Public Custom Event ShowHideStickyNotesHotkeyUsedChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26446), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26446), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 26520, the work-unit formatting flag. It is independent of
    ''' WorkAmountMaximumUnitChanged.
    ''' </summary>
    Public Custom Event FormatWorkAmountToWorkUnitsChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26520), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26520), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event carries TimeSpanUnit in the delegate, in both store calls and in the RaiseEvent
    ''' arguments, matching WorkAmountMaximumUnit under key 26548.
    ''' </summary>
    Public Custom Event WorkAmountMaximumUnitChanged As ValueChangedHandler(Of Tellenia.Utils.TimeSpanUnit)
        AddHandler(ByVal value As ValueChangedHandler(Of Tellenia.Utils.TimeSpanUnit))
            AppContext.Settings.Values.AddValueChangedHandler(Of Tellenia.Utils.TimeSpanUnit)(StringTable.GetString(26548), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Tellenia.Utils.TimeSpanUnit))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Tellenia.Utils.TimeSpanUnit)(StringTable.GetString(26548), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Tellenia.Utils.TimeSpanUnit))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' NewTaskOptions holds a nested TaskDates group and one Boolean setting. The nested group is
''' created once in the constructor and cannot be replaced afterwards.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class NewTaskOptions
    Inherits SettingsBase2

    ''' <summary>
    ''' TaskDates is ReadOnly, so callers always reach the dates group through this field, which is
    ''' fixed at construction.
    ''' </summary>
    Public ReadOnly TaskDates As TaskDateOptions

    ''' <summary>
    ''' MyBase.New runs first; then TaskDates is assigned, so the field is never Nothing after
    ''' construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.TaskDates = New TaskDateOptions
    End Sub

    ''' <summary>
    ''' This property is stored under 26593. Its matching event below is named ShowListOnAddChanged,
    ''' not after the property, so search by index 26593 to pair them.
    ''' </summary>
    Public Property WhenAddingATaskToADifferentListThanShownDisplayTheList As Boolean
        Get
            Return AppContext.Settings.Values.GetValue(Of Boolean)(StringTable.GetString(26593), False)
        End Get
        Set(ByVal value As Boolean)
            AppContext.Settings.Values.SetValue(Of Boolean)(StringTable.GetString(26593), value, False)
        End Set
    End Property

    ''' <summary>
    ''' ShowListOnAddChanged registers under 26593, the same index
    ''' WhenAddingATaskToADifferentListThanShownDisplayTheList reads and writes. Despite the
    ''' different name, it is that property's change event.
    ''' </summary>
    Public Custom Event ShowListOnAddChanged As ValueChangedHandler(Of Boolean)
        AddHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.AddValueChangedHandler(Of Boolean)(StringTable.GetString(26593), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Boolean))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Boolean)(StringTable.GetString(26593), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class

''' <summary>
''' TaskDateOptions holds two enum-typed settings for new-task dates, each with a matching event on
''' the same string-table index.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class TaskDateOptions
    Inherits SettingsBase2

    ''' <summary>
    ''' DueDate (26574) and StartDate (26201) share the enum type
    ''' Tellenia.eOptions_NewTasks_DateValues but are separate entries. Nothing here orders one
    ''' relative to the other.
    ''' </summary>
    Public Property DueDate As Tellenia.eOptions_NewTasks_DateValues
        Get
            Return AppContext.Settings.Values.GetValue(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26574), False)
        End Get
        Set(ByVal value As Tellenia.eOptions_NewTasks_DateValues)
            AppContext.Settings.Values.SetValue(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26574), value, False)
        End Set
    End Property

    ''' <summary>
    ''' StartDate is read and written independently of DueDate. Setting it does not adjust or
    ''' recheck the due-date entry.
    ''' </summary>
    Public Property StartDate As Tellenia.eOptions_NewTasks_DateValues
        Get
            Return AppContext.Settings.Values.GetValue(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26201), False)
        End Get
        Set(ByVal value As Tellenia.eOptions_NewTasks_DateValues)
            AppContext.Settings.Values.SetValue(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26201), value, False)
        End Set
    End Property

    ''' <summary>
    ''' The event is bound to 26574, matching DueDate. The delegate and the arguments use the same
    ''' enum type argument as the property.
    ''' </summary>
    Public Custom Event DueDateChanged As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)
        AddHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues))
            AppContext.Settings.Values.AddValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26574), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26574), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Tellenia.eOptions_NewTasks_DateValues))
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is bound to 26201, matching StartDate. It is kept separate from DueDateChanged, so
    ''' each date needs its own subscription.
    ''' </summary>
    Public Custom Event StartDateChanged As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)
        AddHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues))
            AppContext.Settings.Values.AddValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26201), value)
        End AddHandler
        RemoveHandler(ByVal value As ValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues))
            AppContext.Settings.Values.RemoveValueChangedHandler(Of Tellenia.eOptions_NewTasks_DateValues)(StringTable.GetString(26201), value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of Tellenia.eOptions_NewTasks_DateValues))
            ' As in every other event in this file, RaiseEvent only logs message 288955.
            ' Subscribers added above are reached through the store under 26201, not through this
            ' block.
            Logger.Log(StringTable.GetString(288955), Nothing)
        End RaiseEvent
    End Event
End Class
