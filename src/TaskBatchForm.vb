' Collects several to-do items typed one per line and passes them to the task model in a single
' add. Mode sets the title, button and checkbox wording for tasks or subtasks. RefreshHeader then
' decides whether the header offers a link for picking the target to-do list. FormHeader_LinkClick
' uses that link to change ItemTreeGuid and refreshes the header again. OK, Ctrl+Enter and the
' button all run AddItems, which reads ItemData (the text box split into item records), while
' window position and size are restored on Load and saved on each move or resize.
Partial Friend Class TaskBatchForm

    ''' <summary>
    ''' Tasks is the default; Subtasks also forces PreserveOrder on and hides the list link in
    ''' RefreshHeader.
    ''' </summary>
    Public Enum Modes
        [Tasks]
        [Subtasks]
    End Enum

    Private _Mode As Modes = Modes.Tasks
    ''' <summary>
    ''' Mirrors the checkbox visibility and decides whether ItemData writes the PreserveOrder field
    ''' at all.
    ''' </summary>
    Private _ShowPreserveOrder As Boolean = True
    'transient
    Private _frmDisplayed As Boolean = False
    ''' <summary>
    ''' Set by Load when the main window is hidden or minimized, so that Shown runs its extra
    ''' restore-and-activate steps once and then clears it.
    ''' </summary>
    Private _FormIsDeactivatedButNotClosed As Boolean = False
    ''' <summary>
    ''' Raw stored list id; read it through ItemTreeGuid, which validates it and falls back to a
    ''' default list.
    ''' </summary>
    Private _ItemTreeGuid As Guid? = Nothing
    Private _ItemAddingItemViaGlobalHotkeyOrGlobalMenu As Boolean = False

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Public Property Mode As Modes
        Get
            Return _Mode
        End Get
        Set(value As Modes)
            ' Controls are relabelled at once, but the header description is left alone until
            ' RefreshHeader runs. Setting Subtasks checks PreserveOrder; switching back to Tasks
            ' does not uncheck it.
            _Mode = value
            Select Case Mode
                Case Modes.Tasks
                    FormHeader.Title = "Add Multiple To-Do Tasks"
                    btnOK.Text = "OK"
                    chkPreserveOrder.Text = "Preserve task creation order"
                Case Modes.Subtasks
                    FormHeader.Title = "Add Multiple Subtasks"
                    btnOK.Text = "&Add Subtasks"
                    chkPreserveOrder.Text = "Preserve original order"
                    PreserveOrder = True
            End Select
            Me.Text = FormHeader.Title
        End Set
    End Property

    ''' <summary>
    ''' Hiding the checkbox also stops ItemData from including the PreserveOrder value.
    ''' </summary>
    Public Property ShowPreserveOrder As Boolean
        Set(value As Boolean)
            _ShowPreserveOrder = value
            chkPreserveOrder.Visible = value
        End Set
        Get
            Return _ShowPreserveOrder
        End Get
    End Property

    ''' <summary>
    ''' Kept only in the checkbox, with no backing field.
    ''' </summary>
    Public Property PreserveOrder As Boolean
        Set(value As Boolean)
            chkPreserveOrder.Checked = value
        End Set
        Get
            Return chkPreserveOrder.Checked
        End Get
    End Property

    Protected Sub RefreshHeader()
        ' The list link is offered only when the Tree feature is present and the form is in Tasks
        ' mode.
        Dim TaskTreeIntegration As Boolean = False
        If AppServices.FeatureManager.HasFeature(Tellenia.Stdlw.eFeature.Tree) = True Then
            Select Case Mode
                Case Modes.Subtasks
                    TaskTreeIntegration = False
                Case Else
                    TaskTreeIntegration = True
            End Select
        Else
            TaskTreeIntegration = False
        End If

        If TaskTreeIntegration = True Then
            FormHeader.Description = "Select To-Do List to add new tasks"
        ElseIf Me.Mode = Modes.Subtasks Then
            FormHeader.Description = "Type subtasks, one per line"
        Else
            FormHeader.Description = "Type tasks, one per line"
        End If

        ' Moves the text box one left margin below the header and keeps its bottom edge in place.
        ' E.g. header top 0, height 60, text box left 12, old top 80: new top 72, and the height
        ' grows by 8.
        Dim PrevTop As Integer = txtTasks.Top
        txtTasks.Top = FormHeader.Top + FormHeader.Height + txtTasks.Left
        txtTasks.Height -= txtTasks.Top - PrevTop

        If TaskTreeIntegration = True Then
            Dim mylinkText As String = String.Empty
            ' Reading ItemTreeGuid validates the stored id and may fall back to the default list,
            ' so a name can show even when no list was chosen.
            If Me.ItemTreeGuid.HasValue = True Then mylinkText = DataModels.ModelTree.GetById(Me.ItemTreeGuid.Value).DisplayName
            ' Long names are cut to 30 characters plus "...", so a 45-character name shows as 33
            ' characters.
            If mylinkText.Length > 30 Then mylinkText = Strings.Left(mylinkText, 30) & "..."
            FormHeader.LinkText = mylinkText
            If Me.ItemTreeGuid.HasValue = True Then
                FormHeader.LinkImage = DataModels.ModelTree.GetIcon(DataModels.ModelTree.GetById(Me.ItemTreeGuid.Value).IconId)
            Else
                FormHeader.LinkImage = Nothing
            End If
            FormHeader.LinkVisible = True
            ' The handler is attached only on the first call, in either branch, so repeated
            ' refreshes do not stack LinkClick handlers.
            If Me._frmDisplayed = False Then
                AddHandler FormHeader.LinkClick, AddressOf FormHeader_LinkClick
                Me._frmDisplayed = True
            End If
        Else
            FormHeader.LinkVisible = False
            If Me._frmDisplayed = False Then
                AddHandler FormHeader.LinkClick, AddressOf FormHeader_LinkClick
                Me._frmDisplayed = True
            End If
        End If
    End Sub

    Private Sub frmAddMultipleTasks_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Me.DisplayHelp()
        End Select
        ' F1 works anywhere. Ctrl+Enter is left to txtTasks_KeyDown while the text box has focus,
        ' so AddItems runs once per keystroke.
        If txtTasks.Focused = True Then Exit Sub
        If Control.ModifierKeys = Keys.Control And e.KeyCode = Keys.Enter Then
            e.Handled = True  '-> otherwise F10 window displays on Ctrl+Enter
            e.SuppressKeyPress = True ' Prevent the window from beeping
            If btnOK.Enabled = False Then Exit Sub
            Me.AddItems()
        End If
    End Sub

    Private Sub frmAddMultipleTasks_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Me._FormIsDeactivatedButNotClosed = True Then
            Me._FormIsDeactivatedButNotClosed = False
            ' Brings the form forward and gives it focus when it was opened while the main window
            ' was not showing.
            ControlLoadHelper.ShowRestored(Me)
            Me.BringToFront()
            Me.Refresh()
            Me.Focus()
            ControlLoadHelper.BringToFrontEx(Me)
            Me.Activate()
        End If
        With AppContext.Settings.FormPositions.frmAddMultipleTasks
            If .Location.X = -999999 Then
                AppContext.Settings.WindowPosManager.StoreFormState(AppContext.Settings.FormPositions.frmAddMultipleTasks, Me)
            End If
        End With
    End Sub

    Private Sub frmAddMultipleTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' RefreshHeader reads Mode and ItemTreeGuid, so callers must set both before the form
        ' loads.
        Me.RefreshHeader()
        lblTips.Text = StringTable.a(241678)
        ' Tips are numbered in sequence from 2, so a missing feature leaves no gap. With both
        ' features, the subtasks tip is 2 and the import tip is 3.
        Dim TipNumber As Integer = 2
        If AppServices.FeatureManager.HasFeature(Tellenia.Stdlw.eFeature.Subtasks) Then
            lblTips.Text &= StringTable.a(241701) & CStr(TipNumber) & StringTable.a(241756)
            TipNumber += 1
        End If
        If AppServices.FeatureManager.HasFeature(Tellenia.Stdlw.eFeature.ImportWizard) Then
            lblTips.Text &= StringTable.a(241701) & CStr(TipNumber) & StringTable.a(241843)
            TipNumber += 1
        End If
        ' Restore flags differ when the main window is hidden or minimized, and the form is marked
        ' for the extra activation in Shown.
        If Not AppContext2.frmMainInstance.Visible Or AppContext2.frmMainInstance.WindowState = FormWindowState.Minimized Then
            AppContext.Settings.WindowPosManager.RestoreFormState(AppContext.Settings.FormPositions.frmAddMultipleTasks, Me, False, True, False, False)
            Me._FormIsDeactivatedButNotClosed = True
        Else
            AppContext.Settings.WindowPosManager.RestoreFormState(AppContext.Settings.FormPositions.frmAddMultipleTasks, Me, True, True, True, False)
            Me._FormIsDeactivatedButNotClosed = False
        End If
        ControlLocalizer.Localize(Me)
        ' A user setting decides whether Tab inserts a tab character in the text box or moves
        ' focus.
        txtTasks.AcceptsTab = AppContext.Settings.UserAppearance.frmAddMultipleTasks.AcceptTabs
        txtTasks.FocusWithSelection(True)
    End Sub

    Private Sub DisplayHelp() Handles FormHeader.HelpClick
        MessageService.HelpFor(Me).ShowTopic(StringTable.a(241901))
    End Sub

    Private Sub frmAddMultipleTasks_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Skipped while IsLoading is set, so the restore in Load does not immediately overwrite
        ' the stored state.
        If Me.IsLoading = True Then Exit Sub
        AppContext.Settings.WindowPosManager.StoreFormState(AppContext.Settings.FormPositions.frmAddMultipleTasks, Me)
    End Sub

    Private Sub frmAddMultipleTasks_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.IsLoading = True Then Exit Sub
        AppContext.Settings.WindowPosManager.StoreFormState(AppContext.Settings.FormPositions.frmAddMultipleTasks, Me)
    End Sub

    Private Sub AddItems() Handles btnOK.Click
        ' ItemData is rebuilt from the text on each read, so an empty or all-blank box stops here
        ' with a message.
        If Me.ItemData.Length = 0 Then
            MessageService.ForWindow(Me).ShowInfo(StringTable.a(242443), Nothing)
            ' btnOK has no DialogResult of its own: only an add that succeeds closes the dialog (OK).
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' The model receives the form, the validated or defaulted list from ItemTreeGuid and the
        ' item count. A False return keeps the dialog open with the text intact.
        If DataModels.ModelTasks.AddTasks(Me, ItemTreeGuid, Me.ItemData.Length) = False Then Me.DialogResult = Windows.Forms.DialogResult.None : Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub txt_reminderdatetime_dragdrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTasks.DragDrop
        ' Only copy drops are handled, matching DragEnter, which allows Copy solely for Unicode
        ' text.
        Select Case e.Effect
            Case DragDropEffects.Copy
                If e.Data.GetDataPresent(DataFormats.UnicodeText) Then
                    Dim s As String = e.Data.GetData(DataFormats.UnicodeText).ToString
                    ' Empty or identical text is replaced without asking; otherwise the user
                    ' confirms, and No leaves the text unchanged.
                    If TextHelper.IsEmpty(Me.txtTasks.Text) = True Then
                    ElseIf s = Me.txtTasks.Text Then
                    Else
                        If MessageBoxHelper.Show(Me, "Replace existing text with dropped text?", Tellenia.Stdlw.eMyMsgboxTypes.YesNo, Tellenia.Stdlw.eMyMsgboxIcons.QuestionIcon, Nothing, Nothing, False) = Tellenia.Stdlw.eMyMsgboxResults.No Then Exit Sub
                    End If
                    Me.txtTasks.Text = s
                End If
        End Select
    End Sub

    Private Sub txt_reminderdatetime_dragenter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTasks.DragEnter
        If e.Data.GetDataPresent(DataFormats.UnicodeText) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub txtTasks_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTasks.KeyDown
        ' Same Ctrl+Enter handling as the form's KeyDown, which skips it while this box has focus.
        If Control.ModifierKeys = Keys.Control And e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True ' Prevent the window from beeping
            If btnOK.Enabled = False Then Exit Sub
            Me.AddItems()
        End If
    End Sub

    Private Sub FormHeader_LinkClick()
        ' With no to-do lists there is nothing to pick, so only a warning is logged and the header
        ' is not refreshed.
        If DataModels.ModelTree.ToDoListCount() = 0 Then
            Logger.Warn(StringTable.a(240605), Nothing)
            Exit Sub
        End If
        Using frm As New ToDoListSelectionForm
            frm.Mode = ToDoListSelectionForm.eFrmSelectToDoListMode.PlaceTask
            ' The picker starts at the current, validated list. Its choice is kept only on OK, and
            ' the header is refreshed either way.
            If Me.ItemTreeGuid.HasValue = True Then frm.ItemTreeGuid = Me.ItemTreeGuid.Value
            frm.ShowDialog(Me)
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then Me.ItemTreeGuid = frm.ItemTreeGuid
        End Using
        Me.RefreshHeader()
    End Sub

    Public Property ItemTreeGuid As Guid?
        Set(value As Guid?)
            _ItemTreeGuid = value
        End Set
        Get
            ' Each read cleans the stored id. An empty Guid, an id with no tree node, or a node
            ' that is not a to-do list is cleared, so a list deleted after it was chosen falls
            ' back to the default.
            If _ItemTreeGuid = Guid.Empty Then _ItemTreeGuid = Nothing
            If _ItemTreeGuid.HasValue Then
                Dim mynode As TreeItem = DataModels.ModelTree.FindById(_ItemTreeGuid.Value)
                If mynode Is Nothing Then
                    _ItemTreeGuid = Nothing
                ElseIf mynode.Type <> TreeItem.eType.ToDoList Then
                    _ItemTreeGuid = Nothing
                End If
            End If
            If _ItemTreeGuid.HasValue Then Return _ItemTreeGuid.Value
            ' The default that is picked depends on whether the add came from a global hotkey or
            ' menu.
            Return DataModels.ModelTree.GetDefaultToDoList(ItemAddingItemViaGlobalHotkeyOrGlobalMenu)
        End Get
    End Property
    ''' <summary>
    ''' Used only by the default-list lookup in ItemTreeGuid.
    ''' </summary>
    Public Property ItemAddingItemViaGlobalHotkeyOrGlobalMenu As Boolean
        Set(value As Boolean)
            _ItemAddingItemViaGlobalHotkeyOrGlobalMenu = value
        End Set
        Get
            Return _ItemAddingItemViaGlobalHotkeyOrGlobalMenu
        End Get
    End Property


    Public ReadOnly Property ItemData As IItemRelation()
        Get
            Dim mce As New List(Of IItemRelation)
            ' CR LF, LF or CR ends a line. Blank or whitespace-only lines are skipped, and kept lines
            ' are not trimmed. For example, "a" CR LF CR LF " b" gives two items, "a" and " b".
            Dim Lines() As String = txtTasks.Text.Split(New String() {ControlChars.NewLine, ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.None)
            For Each sline As String In Lines
                Dim mycmd As IItemRelation
                If sline.Trim = "" Then
                Else
                    Dim mysubtask As String = sline
                    mycmd = New IItemRelation
                    ' Each summary is capped at 2000 characters; a 2500-character line keeps its
                    ' first 2000.
                    If mysubtask.Length > 2000 Then mysubtask = Strings.Left(mysubtask, 2000)
                    mycmd.Item(eAddCreate.Summary) = mysubtask
                    ' When the checkbox is hidden, the PreserveOrder field is left unset rather
                    ' than written as False.
                    If Me.ShowPreserveOrder = True Then mycmd.Item(eAddCreate.PreserveOrder) = Me.PreserveOrder
                    mce.Add(mycmd)
                End If
            Next

            Return mce.ToArray
        End Get
    End Property

    ''' <summary>
    ''' Replaces the text box contents; items are derived from them only when ItemData is read.
    ''' </summary>
    Public Sub SetTasksText(ByVal sText As String)
        txtTasks.Text = sText
    End Sub

End Class
