Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' The program's own settings, kept by key in the file settings.xml under the user's
''' application-data folder. Every settings group reads and writes its values here, so all
''' instances of a group see the same values. A changed value is written to the file at once, or
''' at the end of a BeginUpdate/EndUpdate batch, and it is there again when the program starts
''' again. Handlers registered for a key are called once for each change of its value.
''' </summary>
Partial Friend NotInheritable Class SettingsStore

	Private Const FileName As String = "settings.xml"

	Private Shared _folder As String
	Private Shared ReadOnly _fileLock As New Object()

	Private ReadOnly _lock As New Object()
	' Values read from the file, as text, until a caller asks for them with a type.
	Private ReadOnly _texts As New Dictionary(Of String, String)(StringComparer.Ordinal)
	' Values asked for or set with a type.
	Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.Ordinal)
	Private ReadOnly _handlers As New Dictionary(Of String, List(Of [Delegate]))(StringComparer.Ordinal)
	Private _updateCount As Integer
	Private _dirty As Boolean

	''' <summary>
	''' Values that stand for a key that was never set, where the type's own default would break
	''' its readers (a font of size 0 cannot be made).
	''' </summary>
	Private Shared ReadOnly Defaults As New Dictionary(Of String, Object)(StringComparer.Ordinal) From {
		{StringTable.GetString(26928), Control.DefaultFont.Name},
		{StringTable.GetString(26961), Control.DefaultFont.SizeInPoints},
		{StringTable.GetString(27271), Tellenia.Stdlw.Tasks.UI.TaskPaneViewType.Day}
	}

	''' <summary>
	''' Reads the settings file, if there is one.
	''' </summary>
	Public Sub New()
		Me.Load()
	End Sub

#Region " File "

	''' <summary>
	''' The folder of the settings file: the application-data folder of the program, the one the
	''' log uses. Tests point it at a folder of their own; a later Load reads from there.
	''' </summary>
	Friend Shared Property Folder As String
		Get
			If _folder IsNot Nothing Then Return _folder
			Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
		End Get
		Set(ByVal value As String)
			_folder = value
		End Set
	End Property

	''' <summary>The full path of the settings file.</summary>
	Public ReadOnly Property FilePath As String
		Get
			Return Path.Combine(Folder, FileName)
		End Get
	End Property

	''' <summary>
	''' Drops the values in memory and reads the settings file again. A missing or unreadable file
	''' leaves every setting at its default.
	''' </summary>
	Public Sub Load()
		SyncLock Me._lock
			Me._texts.Clear()
			Me._values.Clear()
			Me._dirty = False
			Dim file As String = Me.FilePath
			If Not System.IO.File.Exists(file) Then Return
			Try
				For Each element As XElement In XDocument.Load(file).Root.Elements("setting")
					Dim key As String = CStr(element.Attribute("key"))
					If key IsNot Nothing Then Me._texts(key) = element.Value
				Next
			Catch ex As Exception
				Logger.Write(file, ex)
			End Try
		End SyncLock
	End Sub

	''' <summary>
	''' Writes every setting to the settings file, creating its folder when needed.
	''' </summary>
	Public Sub Save()
		Dim root As New XElement("settings")
		SyncLock Me._lock
			Dim texts As New SortedDictionary(Of String, String)(Me._texts, StringComparer.Ordinal)
			For Each entry As KeyValuePair(Of String, Object) In Me._values
				If entry.Value Is Nothing Then
					texts.Remove(entry.Key)
				Else
					texts(entry.Key) = TypeDescriptor.GetConverter(entry.Value.GetType()).ConvertToInvariantString(entry.Value)
				End If
			Next
			For Each entry As KeyValuePair(Of String, String) In texts
				root.Add(New XElement("setting", New XAttribute("key", entry.Key), entry.Value))
			Next
			Me._dirty = False
		End SyncLock
		' One write at a time: changes made on two threads would otherwise share the temporary file.
		SyncLock _fileLock
			Directory.CreateDirectory(Folder)
			Dim file As String = Me.FilePath
			Dim temporary As String = file & ".tmp"
			Dim document As New XDocument(root)
			document.Save(temporary)
			If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
			System.IO.File.Move(temporary, file)
		End SyncLock
	End Sub

	''' <summary>
	''' Starts a batch of changes: the file is written once, when the last EndUpdate ends it.
	''' </summary>
	Public Sub BeginUpdate()
		SyncLock Me._lock
			Me._updateCount += 1
		End SyncLock
	End Sub

	''' <summary>
	''' Ends a batch begun with BeginUpdate and writes the file if a value changed in it.
	''' </summary>
	Public Sub EndUpdate()
		Dim mustSave As Boolean
		SyncLock Me._lock
			If Me._updateCount > 0 Then Me._updateCount -= 1
			mustSave = Me._updateCount = 0 AndAlso Me._dirty
		End SyncLock
		If mustSave Then Me.Save()
	End Sub

#End Region

#Region " Values "

	''' <summary>
	''' Returns the value kept under the key, or the setting's default when none is kept. With
	''' mustExist True a key that was never set throws KeyNotFoundException instead.
	''' </summary>
	Public Function GetValue(Of T)(ByVal key As String, ByVal mustExist As Boolean) As T
		SyncLock Me._lock
			Return Me.Read(Of T)(key, mustExist)
		End SyncLock
	End Function

	''' <summary>
	''' Keeps the value under the key. When it differs from the value kept before, the file is
	''' written (or marked for the end of the batch) and, unless silent is True, the handlers of
	''' the key are called once.
	''' </summary>
	Public Sub SetValue(Of T)(ByVal key As String, ByVal value As T, ByVal silent As Boolean)
		Dim oldValue As T
		SyncLock Me._lock
			oldValue = Me.Read(Of T)(key, False)
			Dim hadValue As Boolean = Me._values.ContainsKey(key) OrElse Me._texts.ContainsKey(key)
			If hadValue AndAlso Object.Equals(oldValue, value) Then Return
			Me._values(key) = value
			Me._texts.Remove(key)
			Me._dirty = True
		End SyncLock
		If Me._updateCount = 0 Then Me.Save()
		If Not silent AndAlso Not Object.Equals(oldValue, value) Then
			Me.Raise(Of T)(key, New ValueChangedEventArgs(Of T)(key, oldValue, value))
		End If
	End Sub

	''' <summary>Tells whether a value is kept under the key.</summary>
	Public Function Contains(ByVal key As String) As Boolean
		SyncLock Me._lock
			Return Me._values.ContainsKey(key) OrElse Me._texts.ContainsKey(key)
		End SyncLock
	End Function

	' Called with the lock held.
	Private Function Read(Of T)(ByVal key As String, ByVal mustExist As Boolean) As T
		Dim value As Object = Nothing
		If Me._values.TryGetValue(key, value) Then Return CType(value, T)
		Dim text As String = Nothing
		If Me._texts.TryGetValue(key, text) Then
			Try
				Dim result As T = CType(TypeDescriptor.GetConverter(GetType(T)).ConvertFromInvariantString(text), T)
				Me._values(key) = result
				Me._texts.Remove(key)
				Return result
			Catch ex As Exception
				' A value that no longer reads as this type counts as never set.
				Logger.Write(key, ex)
			End Try
		ElseIf mustExist Then
			Throw New KeyNotFoundException(key)
		End If
		If Defaults.TryGetValue(key, value) AndAlso TypeOf value Is T Then Return CType(value, T)
		Return Nothing
	End Function

#End Region

#Region " Handlers "

	''' <summary>
	''' Registers a handler that is called after each change of the value under the key.
	''' </summary>
	Public Sub AddChangedHandler(Of T)(ByVal key As String, ByVal handler As ValueChangedHandler(Of T))
		Me.AddHandlerFor(key, handler)
	End Sub

	''' <summary>Ends a registration made with AddChangedHandler and the same delegate.</summary>
	Public Sub RemoveChangedHandler(Of T)(ByVal key As String, ByVal handler As ValueChangedHandler(Of T))
		Me.RemoveHandlerFor(key, handler)
	End Sub

	''' <summary>
	''' Registers a handler that is called after each change of an entry of the map under the key.
	''' </summary>
	Public Sub AddMapChangedHandler(Of TKey, TValue)(ByVal key As String, ByVal handler As MapChangedHandler(Of TKey, TValue))
		Me.AddHandlerFor(key, handler)
	End Sub

	''' <summary>Ends a registration made with AddMapChangedHandler and the same delegate.</summary>
	Public Sub RemoveMapChangedHandler(Of TKey, TValue)(ByVal key As String, ByVal handler As MapChangedHandler(Of TKey, TValue))
		Me.RemoveHandlerFor(key, handler)
	End Sub

	Private Sub AddHandlerFor(ByVal key As String, ByVal handler As [Delegate])
		If handler Is Nothing Then Return
		SyncLock Me._lock
			Dim list As List(Of [Delegate]) = Nothing
			If Not Me._handlers.TryGetValue(key, list) Then
				list = New List(Of [Delegate])()
				Me._handlers(key) = list
			End If
			list.Add(handler)
		End SyncLock
	End Sub

	Private Sub RemoveHandlerFor(ByVal key As String, ByVal handler As [Delegate])
		If handler Is Nothing Then Return
		SyncLock Me._lock
			Dim list As List(Of [Delegate]) = Nothing
			If Me._handlers.TryGetValue(key, list) Then
				list.Remove(handler)
				If list.Count = 0 Then Me._handlers.Remove(key)
			End If
		End SyncLock
	End Sub

	''' <summary>
	''' Returns, as an array taken under the lock, the handlers registered for the key.
	''' </summary>
	Private Function HandlersOf(ByVal key As String) As [Delegate]()
		SyncLock Me._lock
			Dim list As List(Of [Delegate]) = Nothing
			If Not Me._handlers.TryGetValue(key, list) Then Return New [Delegate]() {}
			Return list.ToArray()
		End SyncLock
	End Function

	''' <summary>
	''' Calls, outside the lock, every value handler of the key registered with the value's type.
	''' </summary>
	Private Sub Raise(Of T)(ByVal key As String, ByVal e As ValueChangedEventArgs(Of T))
		For Each handler As [Delegate] In Me.HandlersOf(key)
			Dim typed As ValueChangedHandler(Of T) = TryCast(handler, ValueChangedHandler(Of T))
			If typed IsNot Nothing Then typed(Me, e)
		Next
	End Sub

	''' <summary>
	''' Calls the handlers of the map under mapKey after one of its entries changed: the map
	''' handlers registered with the map's key and value types, then the plain ones.
	''' </summary>
	Friend Sub RaiseMapChanged(Of TKey, TValue)(ByVal mapKey As String, ByVal e As MapChangedEventArgs(Of TKey, TValue))
		For Each handler As [Delegate] In Me.HandlersOf(mapKey)
			Dim typed As MapChangedHandler(Of TKey, TValue) = TryCast(handler, MapChangedHandler(Of TKey, TValue))
			If typed IsNot Nothing Then typed(Me, e)
		Next
		Me.OnMapChanged(mapKey)
	End Sub

	''' <summary>
	''' Calls the plain change handlers of a map (see SettingsStore.ChangedHandlers.vb).
	''' </summary>
	Partial Private Sub OnMapChanged(ByVal mapKey As String)
	End Sub

#End Region

End Class
