Imports System.ComponentModel
Imports System.IO
Imports ComponentOwl.BetterListView
Imports DevExpress.XtraBars
Imports Tellenia.Stdlw.Attachments

''' <summary>
''' Runs an attachment list: it shows the attachments of one owner (Parent: a task, a memo or a
''' spreadsheet) from the attachment store, and carries out the attachment actions (eAction) of
''' the bar items registered with a(item, action, flags): add a linked or embedded file, a
''' folder, an e-mail or a web address; open, rename, save as, show in its folder, delete; cut,
''' copy and paste; embed a linked file; show icons or details. Files and links dropped on a
''' control registered with a(control) are attached too. ListChanged is raised whenever the list
''' is filled anew.
''' </summary>
Friend Class AttachmentsHelper
	Inherits Component

	''' <summary>The actions the helper carries out.</summary>
	Public Enum eAction
		AddFileShortcut
		AddFileEmbedded
		AddFolder
		AddEmail
		AddUrl
		Open
		Rename
		SaveAs
		OpenFileLocation
		Delete
		Cut
		Copy
		PasteRibbon
		MakeFileEmbedded
		ViewIcons
		ViewDetails
	End Enum

	''' <summary>The attachment lists whose layout is kept apart (the main window's).</summary>
	Public Enum eAttachmentHelperSettingsNodes
		MainAttachments
	End Enum

	''' <summary>Attachments cut or copied, shared by every attachment list of the program.</summary>
	Private Shared ReadOnly _clipboard As New List(Of Guid)
	Private Shared _clipboardIsCut As Boolean

	Private ReadOnly _owner As Form
	Private ReadOnly _listView As AttachmentListView
	Private ReadOnly _store As AttachmentService
	Private ReadOnly _items As New Dictionary(Of eAction, List(Of BarItem))
	Private ReadOnly _actions As New Dictionary(Of BarItem, eAction)
	Private ReadOnly _dropTargets As New List(Of Control)
	Private _parent As AttachmentSet
	Private _isSavingSortList As Boolean
	Private _sortColumn As Integer = -1
	Private _sortAscending As Boolean = True

	''' <summary>
	''' Runs the list for the window (the owner of its dialogs): it shows the attachments in the view
	''' given and takes them from the store. The bar manager and the settings node name where the
	''' window keeps its bars and the list's layout. The list shows nothing until Parent is set.
	''' </summary>
	Public Sub New(ByVal owner As Form, ByVal barManager As ToolbarManager, ByVal listView As AttachmentListView,
				   ByVal settingsNode As eAttachmentHelperSettingsNodes, ByVal view As BetterListViewView, ByVal store As AttachmentService)
		ArgumentGuard.c(listView, NameOf(listView))
		ArgumentGuard.c(store, NameOf(store))
		Me._owner = owner
		Me._listView = listView
		Me._store = store

		If listView.Columns.Count = 0 Then
			listView.Columns.Add("Name")
			listView.Columns.Add("Type")
			listView.Columns.Add("Added")
		End If
		listView.MultiSelect = True
		listView.View = ToListView(view)
		AddHandler listView.ItemActivate, AddressOf Me.OnItemActivate
		AddHandler listView.ItemSelectionChanged, AddressOf Me.t
		AddHandler listView.ColumnClick, AddressOf Me.OnColumnClick
		AddHandler listView.KeyDown, AddressOf Me.OnKeyDown
		Me.UpdateActions()
	End Sub

	''' <summary>Raised after the list was filled anew (another owner, or attachments added, changed or removed).</summary>
	Public Event ListChanged As ChangedHandler

#Region " State "

	''' <summary>
	''' Whose attachments are shown; Nothing (or a set without owner) shows none. Setting it fills
	''' the list anew.
	''' </summary>
	Public Property Parent As AttachmentSet
		Get
			Return Me._parent
		End Get
		Set(ByVal value As AttachmentSet)
			Me._parent = value
			Me.Reload(Nothing)
		End Set
	End Property

	''' <summary>True while the helper itself changes the list's sort order (after a column click).</summary>
	Public ReadOnly Property IsSavingSortList As Boolean
		Get
			Return Me._isSavingSortList
		End Get
	End Property

	''' <summary>Shows no attachments.</summary>
	Public Sub ck()
		Me.Parent = Nothing
	End Sub

	''' <summary>True when the list shows no attachment.</summary>
	Public Function cp() As Boolean
		Return Me._listView.Items.Count = 0
	End Function

	''' <summary>Brings the actions in line with the attachments selected (the list's selection handler).</summary>
	Public Sub t(ByVal sender As Object, ByVal e As EventArgs)
		Me.UpdateActions()
	End Sub

	Private ReadOnly Property HasOwner As Boolean
		Get
			Return Me._parent IsNot Nothing AndAlso Me._parent.ParentGuid.HasValue
		End Get
	End Property

	''' <summary>The attachments selected in the list, as stored.</summary>
	Private Function SelectedAttachments() As IList(Of Attachment3)
		Dim result As New List(Of Attachment3)()
		For Each item As ListViewItem In Me._listView.SelectedItems
			Dim attachment As Attachment3 = Me._store.GetById(AttachmentListView.d(TryCast(item, BetterListViewItem)))
			If attachment IsNot Nothing Then result.Add(attachment)
		Next
		Return result
	End Function

#End Region

#Region " Registration "

	''' <summary>
	''' Lets files, folders and links be dropped on the control to attach them; how dropped files are
	''' attached (linked, embedded, or asked each time) is the Attachments.FileDropBehavior option.
	''' </summary>
	Public Sub a(ByVal dropTarget As Control)
		ArgumentGuard.c(dropTarget, NameOf(dropTarget))
		If Me._dropTargets.Contains(dropTarget) Then Return
		Me._dropTargets.Add(dropTarget)
		dropTarget.AllowDrop = True
		AddHandler dropTarget.DragEnter, AddressOf Me.OnDragEnter
		AddHandler dropTarget.DragDrop, AddressOf Me.OnDragDrop
	End Sub

	''' <summary>Makes the bar item carry out the action when clicked, and follow whether the action can be done.</summary>
	Public Sub a(ByVal item As BarItem, ByVal action As eAction, ByVal flags As MenuAction.ActionFlags)
		If item Is Nothing Then Return
		Dim list As List(Of BarItem) = Nothing
		If Not Me._items.TryGetValue(action, list) Then
			list = New List(Of BarItem)()
			Me._items.Add(action, list)
		End If
		If list.Contains(item) Then Return
		list.Add(item)
		Me._actions(item) = action
		AddHandler item.ItemClick, AddressOf Me.OnItemClick
		Me.UpdateActions()
	End Sub

	Private Sub OnItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim item As BarItem = If(e IsNot Nothing AndAlso e.Item IsNot Nothing, e.Item, TryCast(sender, BarItem))
		Dim action As eAction
		If item Is Nothing OrElse Not Me._actions.TryGetValue(item, action) Then Return
		Me.Run(action)
	End Sub

	''' <summary>Enables each registered item when its action can be done now.</summary>
	Private Sub UpdateActions()
		Dim selected As IList(Of Attachment3) = Me.SelectedAttachments()
		For Each entry As KeyValuePair(Of eAction, List(Of BarItem)) In Me._items
			Dim enabled As Boolean = Me.CanRun(entry.Key, selected)
			For Each item As BarItem In entry.Value
				item.Enabled = enabled
			Next
		Next
	End Sub

	Private Function CanRun(ByVal action As eAction, ByVal selected As IList(Of Attachment3)) As Boolean
		Select Case action
			Case eAction.AddFileShortcut, eAction.AddFileEmbedded, eAction.AddFolder, eAction.AddEmail, eAction.AddUrl
				Return Me.HasOwner
			Case eAction.PasteRibbon
				Return Me.HasOwner
			Case eAction.Open, eAction.Delete, eAction.Cut, eAction.Copy
				Return selected.Count > 0
			Case eAction.Rename
				Return selected.Count = 1
			Case eAction.SaveAs
				Return selected.Count = 1 AndAlso (selected(0).Type = AttachmentType.File OrElse selected(0).Type = AttachmentType.EmbeddedFile)
			Case eAction.OpenFileLocation
				Return selected.Count = 1 AndAlso (selected(0).Type = AttachmentType.File OrElse selected(0).Type = AttachmentType.Folder)
			Case eAction.MakeFileEmbedded
				Return selected.Any(Function(attachment) attachment.Type = AttachmentType.File)
			Case Else
				Return True
		End Select
	End Function

#End Region

#Region " Actions "

	''' <summary>Carries out the action on the owner or on the attachments selected.</summary>
	Private Sub Run(ByVal action As eAction)
		Dim selected As IList(Of Attachment3) = Me.SelectedAttachments()
		If Not Me.CanRun(action, selected) Then Return
		Try
			Select Case action
				Case eAction.AddFileShortcut, eAction.AddFileEmbedded
					Using dialog As New OpenFileDialog() With {.Multiselect = True, .CheckFileExists = True}
						If dialog.ShowDialog(Me._owner) <> DialogResult.OK Then Return
						Me.AddFiles(dialog.FileNames, action = eAction.AddFileEmbedded)
					End Using
				Case eAction.AddFolder
					Using dialog As New FolderBrowserDialog()
						If dialog.ShowDialog(Me._owner) <> DialogResult.OK OrElse dialog.SelectedPath.Length = 0 Then Return
						Me.AddFiles(New String() {dialog.SelectedPath}, False)
					End Using
				Case eAction.AddEmail
					Dim address As String = Interaction.InputBox("E-mail address:", "Attach e-mail address").Trim()
					If address.Length = 0 Then Return
					If Not EmailUtil.m(address) Then
						MessageBox.Show(Me._owner, "This is not an e-mail address: " & address, "Attach e-mail address", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						Return
					End If
					Me.AddLink(AttachmentType.Email, address)
				Case eAction.AddUrl
					Dim url As String = Interaction.InputBox("Web address:", "Attach web address").Trim()
					If url.Length = 0 Then Return
					Me.AddLink(AttachmentType.Url, url)
				Case eAction.Open
					For Each attachment As Attachment3 In selected
						Me.Open(attachment)
					Next
				Case eAction.Rename
					Dim attachment As Attachment3 = selected(0)
					Dim name As String = Interaction.InputBox("Name:", "Rename attachment", attachment.DisplayName)
					If name.Length = 0 OrElse name = attachment.DisplayName Then Return
					attachment.Name = name.Trim()
					Me._store.Save(attachment)
					Me.Reload(attachment.Guid)
				Case eAction.SaveAs
					Me.SaveAs(selected(0))
				Case eAction.OpenFileLocation
					Dim attachment As Attachment3 = selected(0)
					EmailUtil.OpenUrl(If(attachment.Type = AttachmentType.Folder, attachment.FolderPath, Path.GetDirectoryName(attachment.FilePath)))
				Case eAction.Delete
					Dim question As String = If(selected.Count = 1, "Delete the attachment """ & selected(0).DisplayName & """?", "Delete the " & selected.Count & " attachments selected?")
					If MessageBox.Show(Me._owner, question, "Delete attachments", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
					For Each attachment As Attachment3 In selected
						Me._store.Delete(attachment)
					Next
					Me.Reload(Nothing)
				Case eAction.Cut, eAction.Copy
					_clipboard.Clear()
					_clipboard.AddRange(selected.Select(Function(attachment) attachment.Guid))
					_clipboardIsCut = (action = eAction.Cut)
					Me.UpdateActions()
				Case eAction.PasteRibbon
					Me.Paste()
				Case eAction.MakeFileEmbedded
					For Each attachment As Attachment3 In selected.Where(Function(item) item.Type = AttachmentType.File)
						attachment.AttachmentDataGuid = Me._store.AddData(File.ReadAllBytes(attachment.FilePath), attachment.ShortFileName)
						attachment.Type = AttachmentType.EmbeddedFile
						Me._store.Save(attachment)
					Next
					Me.Reload(Nothing)
				Case eAction.ViewIcons
					Me._listView.View = View.LargeIcon
				Case eAction.ViewDetails
					Me._listView.View = View.Details
			End Select
		Catch ex As IOException
			MessageBox.Show(Me._owner, ex.Message, "Attachments", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Catch ex As UnauthorizedAccessException
			MessageBox.Show(Me._owner, ex.Message, "Attachments", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try
	End Sub

	''' <summary>Attaches the files and folders: files linked, or copied into the database when embed is True.</summary>
	Private Sub AddFiles(ByVal paths As IEnumerable(Of String), ByVal embed As Boolean)
		For Each filePath As String In paths
			Dim attachment As Attachment3 = Me._store.CreateItem()
			If Directory.Exists(filePath) Then
				attachment.Type = AttachmentType.Folder
				attachment.FolderPath = filePath
			Else
				attachment.ShortFileName = Path.GetFileName(filePath)
				If embed Then
					attachment.Type = AttachmentType.EmbeddedFile
					attachment.AttachmentDataGuid = Me._store.AddData(File.ReadAllBytes(filePath), attachment.ShortFileName)
				Else
					attachment.Type = AttachmentType.File
					attachment.FilePath = filePath
				End If
			End If
			Me._store.Add(Me._parent, attachment)
		Next
		Me.Reload(Nothing)
	End Sub

	''' <summary>Attaches an e-mail address or a web address.</summary>
	Private Sub AddLink(ByVal type As AttachmentType, ByVal address As String)
		Dim attachment As Attachment3 = Me._store.CreateItem()
		attachment.Type = type
		If type = AttachmentType.Email Then attachment.Email = address Else attachment.Url = address
		Me._store.Add(Me._parent, attachment)
		Me.Reload(attachment.Guid)
	End Sub

	''' <summary>Opens the attachment with the program the system has for it; an embedded file is first written to a temporary folder.</summary>
	Private Sub Open(ByVal attachment As Attachment3)
		Select Case attachment.Type
			Case AttachmentType.File
				EmailUtil.OpenUrl(attachment.FilePath)
			Case AttachmentType.Folder
				EmailUtil.OpenUrl(attachment.FolderPath)
			Case AttachmentType.Email
				EmailUtil.OpenUrl(EmailUtil.MailtoLink(attachment.Email, Nothing))
			Case AttachmentType.Url
				EmailUtil.OpenUrl(EmailUtil.ToHref(attachment.Url))
			Case AttachmentType.EmbeddedFile
				If Not attachment.AttachmentDataGuid.HasValue Then Return
				Dim folder As String = Path.Combine(Path.GetTempPath(), "Attachments", attachment.Guid.ToString("N"))
				Directory.CreateDirectory(folder)
				Dim target As String = Path.Combine(folder, If(String.IsNullOrEmpty(attachment.ShortFileName), attachment.Guid.ToString("N"), attachment.ShortFileName))
				File.WriteAllBytes(target, Me._store.ReadData(attachment.AttachmentDataGuid.Value))
				EmailUtil.OpenUrl(target)
		End Select
	End Sub

	''' <summary>Writes a copy of the attached file where the user chooses.</summary>
	Private Sub SaveAs(ByVal attachment As Attachment3)
		Using dialog As New SaveFileDialog() With {.FileName = attachment.ShortFileName, .OverwritePrompt = True}
			If dialog.ShowDialog(Me._owner) <> DialogResult.OK Then Return
			If attachment.Type = AttachmentType.EmbeddedFile Then
				File.WriteAllBytes(dialog.FileName, Me._store.ReadData(attachment.AttachmentDataGuid.Value))
			Else
				File.Copy(attachment.FilePath, dialog.FileName, True)
			End If
		End Using
	End Sub

	''' <summary>
	''' Pastes what was cut or copied in an attachment list (cut attachments move to this owner,
	''' copied ones are attached again), or else files and folders or a link from the clipboard.
	''' </summary>
	Private Sub Paste()
		If _clipboard.Count > 0 Then
			For Each key As Guid In _clipboard.ToList()
				Dim source As Attachment3 = Me._store.GetById(key)
				If source Is Nothing Then Continue For
				If _clipboardIsCut Then
					Me._store.Add(Me._parent, source)
				Else
					Dim copy As Attachment3 = Me._store.CreateItem()
					copy.Type = source.Type
					copy.Name = source.Name
					copy.FilePath = source.FilePath
					copy.ShortFileName = source.ShortFileName
					copy.FolderPath = source.FolderPath
					copy.Email = source.Email
					copy.Url = source.Url
					If source.AttachmentDataGuid.HasValue Then copy.AttachmentDataGuid = Me._store.AddData(Me._store.ReadData(source.AttachmentDataGuid.Value), source.ShortFileName)
					Me._store.Add(Me._parent, copy)
				End If
			Next
			If _clipboardIsCut Then _clipboard.Clear()
			Me.Reload(Nothing)
		ElseIf Clipboard.ContainsFileDropList() Then
			Me.AddFiles(Clipboard.GetFileDropList().Cast(Of String)(), False)
		ElseIf Clipboard.ContainsText() Then
			Me.AddText(Clipboard.GetText())
		End If
	End Sub

	''' <summary>Attaches text as an e-mail address when it is one, else as a web address.</summary>
	Private Sub AddText(ByVal text As String)
		text = If(text, String.Empty).Trim()
		If text.Length = 0 Then Return
		If EmailUtil.m(text) Then Me.AddLink(AttachmentType.Email, text) Else Me.AddLink(AttachmentType.Url, text)
	End Sub

#End Region

#Region " List "

	''' <summary>Fills the list with the owner's attachments, selects the one with the key, and raises ListChanged.</summary>
	Private Sub Reload(ByVal selectGuid As Guid?)
		Me._listView.BeginUpdate()
		Try
			Me._listView.Items.Clear()
			If Me.HasOwner Then
				For Each attachment As Attachment3 In Me._store.u(Me._parent)
					Dim item As New BetterListViewItem(New String() {attachment.DisplayName, attachment.Type.ToString(), attachment.CreationDate.ToString("g")})
					item.Tag = attachment.Guid
					Me._listView.Items.Add(item)
				Next
			End If
		Finally
			Me._listView.EndUpdate()
		End Try
		If selectGuid.HasValue Then Me._listView.r(selectGuid.Value)
		Me.UpdateActions()
		RaiseEvent ListChanged(Me, New AttachmentEventArgs())
	End Sub

	Private Sub OnItemActivate(ByVal sender As Object, ByVal e As BetterListViewItemActivateEventArgs)
		Me.Run(eAction.Open)
	End Sub

	''' <summary>Sorts the list by the column clicked; a second click on it reverses the order.</summary>
	Private Sub OnColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
		Me._isSavingSortList = True
		Try
			Me._sortAscending = Not (e.Column = Me._sortColumn AndAlso Me._sortAscending)
			Me._sortColumn = e.Column
			Dim sortList As New BetterListViewSortList()
			sortList.Add(e.Column, Me._sortAscending)
			Me._listView.SortList = sortList
			AppContext.Settings.g.aj(SettingsHelper.eSettingsSortLists.Attachments, sortList)
			Dim column As Integer = e.Column
			Dim sign As Integer = If(Me._sortAscending, 1, -1)
			Me._listView.ItemComparer = New ColumnComparer(column, sign)
		Finally
			Me._isSavingSortList = False
		End Try
	End Sub

	Private Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
		Select Case e.KeyData
			Case Keys.Delete : Me.Run(eAction.Delete)
			Case Keys.F2 : Me.Run(eAction.Rename)
			Case Keys.Enter : Me.Run(eAction.Open)
			Case Keys.Control Or Keys.C : Me.Run(eAction.Copy)
			Case Keys.Control Or Keys.X : Me.Run(eAction.Cut)
			Case Keys.Control Or Keys.V : Me.Run(eAction.PasteRibbon)
			Case Else : Return
		End Select
		e.Handled = True
	End Sub

	Private Sub OnDragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
		If Me.HasOwner AndAlso (e.Data.GetDataPresent(DataFormats.FileDrop) OrElse e.Data.GetDataPresent(DataFormats.Text)) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub OnDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
		If Not Me.HasOwner Then Return
		Dim files As String() = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
		If files IsNot Nothing AndAlso files.Length > 0 Then
			Dim embed As Boolean
			Select Case AppContext.Settings.Values.Attachments.FileDropBehavior
				Case Tellenia.eOptions_Attachments_FileDropBehavior.Embed : embed = True
				Case Tellenia.eOptions_Attachments_FileDropBehavior.Link : embed = False
				Case Else
					Select Case MessageBox.Show(Me._owner, "Keep a copy of the dropped files in the database? (No attaches links to them.)", "Attach files", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
						Case DialogResult.Yes : embed = True
						Case DialogResult.No : embed = False
						Case Else : Return
					End Select
			End Select
			Me.AddFiles(files, embed)
		ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
			Me.AddText(CStr(e.Data.GetData(DataFormats.Text)))
		End If
	End Sub

	Private Shared Function ToListView(ByVal view As BetterListViewView) As View
		Select Case view
			Case BetterListViewView.LargeIcon : Return System.Windows.Forms.View.LargeIcon
			Case BetterListViewView.SmallIcon : Return System.Windows.Forms.View.SmallIcon
			Case BetterListViewView.List : Return System.Windows.Forms.View.List
			Case BetterListViewView.Tile : Return System.Windows.Forms.View.Tile
			Case Else : Return System.Windows.Forms.View.Details
		End Select
	End Function

	''' <summary>Orders list items by the text of one column.</summary>
	Private NotInheritable Class ColumnComparer
		Implements IComparer

		Private ReadOnly _column As Integer
		Private ReadOnly _sign As Integer

		Public Sub New(ByVal column As Integer, ByVal sign As Integer)
			Me._column = column
			Me._sign = sign
		End Sub

		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
			Return Me._sign * String.Compare(CellText(x, Me._column), CellText(y, Me._column), StringComparison.CurrentCultureIgnoreCase)
		End Function

		Private Shared Function CellText(ByVal item As Object, ByVal column As Integer) As String
			Dim listItem As ListViewItem = TryCast(item, ListViewItem)
			If listItem Is Nothing OrElse column >= listItem.SubItems.Count Then Return String.Empty
			Return listItem.SubItems(column).Text
		End Function

	End Class

#End Region

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			RemoveHandler Me._listView.ItemActivate, AddressOf Me.OnItemActivate
			RemoveHandler Me._listView.ItemSelectionChanged, AddressOf Me.t
			RemoveHandler Me._listView.ColumnClick, AddressOf Me.OnColumnClick
			RemoveHandler Me._listView.KeyDown, AddressOf Me.OnKeyDown
			For Each target As Control In Me._dropTargets
				RemoveHandler target.DragEnter, AddressOf Me.OnDragEnter
				RemoveHandler target.DragDrop, AddressOf Me.OnDragDrop
			Next
			For Each item As BarItem In Me._actions.Keys
				RemoveHandler item.ItemClick, AddressOf Me.OnItemClick
			Next
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class
