' Sets up the spell checker for the notes in a chosen language, connects the attachments list to
' its ribbon buttons, and keeps the form's panes above their minimum sizes while saving splitter
' positions and window bounds to settings. Resize, move, visibility and splitter events lead to
' ApplyPaneLayout, to settings saves, or to ViewChanged, which is raised when the form becomes
' visible or leaves the minimized state. Content refresh requests from several entry points all
' end in RefreshContentCore, which passes every request to suspendRefreshContentViewHelper.
' RebuildContent rebuilds either the task pane or the notes/spreadsheet pane together with its
' attachment set. Tree selection, view mode and filter are stored in TaskViewProperties, and this
' form's properties only expose them.
Imports ComponentOwl.BetterListView
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpellChecker
Imports Tellenia
Imports Tellenia.Stdlw
Imports System.Globalization
Imports System.IO

Partial Friend Class MainForm
    Inherits FormBase
    Implements IRibbonHost

    Public Sub ApplySpellCheckLanguage(language As String)

        ' This call pairs with ListRefresher.c() as the last step of the method; the same pair
        ' surrounds the save in ShowTaskEditor.
        ListRefresher.a(False)

#Region " Set language on all child controls (note)"

        ' The language menus of the main form, and of the task editor window when it exists, are
        ' bound to the notes spell checker only on the first call. After that _isAttachmentsLoaded
        ' stays True, so later language changes skip this step.
        If _isAttachmentsLoaded = False Then

            With notesHelper.SpellChecker
                .f(notesBarLanguageMenu, notesBarLanguageEnglish)
            End With

            If OpenWindows.aewh IsNot Nothing Then
                notesHelper.SpellChecker.f(OpenWindows.aewh.notesBarLanguageMenu, OpenWindows.aewh.notesBarLanguageEnglish)
            End If

            _isAttachmentsLoaded = True

        End If

#End Region

#Region " Mark the selected language in the language menus"

        If OpenWindows.aewh IsNot Nothing Then

            ' Items are marked like radio buttons: the check item whose Tag text equals the
            ' language code is checked and gets the radio glyph. Every other check item is
            ' cleared, including items with no Tag. Links to other kinds of item are left as they
            ' are.
            For Each ctrl As BarItemLink In OpenWindows.aewh.notesBarLanguageMenu.ItemLinks

                If TypeOf ctrl.Item Is BarCheckItem Then
                    Dim menuItem As BarCheckItem = CType(ctrl.Item, BarCheckItem)
                    If menuItem.Tag Is Nothing _
                        OrElse menuItem.Tag.ToString <> language Then

                        menuItem.Checked = False
                        menuItem.Glyph = Nothing

                    Else
                        menuItem.Checked = True
                        menuItem.Glyph = My.Resources.Resources.RadioUnaliased_16
                    End If
                End If

            Next
        End If

        ' This applies the same marking to the main form's own language menu, which is not guarded
        ' by a null check.
        For Each ctrl As BarItemLink In notesBarLanguageMenu.ItemLinks

            If TypeOf ctrl.Item Is BarCheckItem Then
                Dim menuItem As BarCheckItem = CType(ctrl.Item, BarCheckItem)
                If menuItem.Tag Is Nothing _
                    OrElse menuItem.Tag.ToString <> language Then

                    menuItem.Checked = False
                    menuItem.Glyph = Nothing

                Else
                    menuItem.Checked = True
                    menuItem.Glyph = My.Resources.Resources.RadioUnaliased_16
                End If
            End If

        Next

#End Region

        ' For example, "de-DE" gives dictionary_de-DE.dic and dictionary_de-DE.aff under
        ' DictionariesBasePath. Both files are only looked for when the language is not en-US.
        Dim dicFilePath As String = Path.Combine(notesHelper.SpellChecker.DictionariesBasePath, "dictionary_" & language & ".dic")
        Dim affFilePath As String = Path.Combine(notesHelper.SpellChecker.DictionariesBasePath, "dictionary_" & language & ".aff")

#Region " Remove the existing Hunspell dictionary "

        ' Only the first dictionary whose type is exactly HunspellDictionary is removed, and
        ' custom-word dictionaries stay. The loop exits right after Remove, so the For Each does
        ' not go on over a collection it has just changed.
        If SpellChecker.Dictionaries.Count > 0 Then

            For Each dict As ISpellCheckerDictionary In SpellChecker.Dictionaries

                If dict.GetType() Is GetType(HunspellDictionary) Then

                    SpellChecker.Dictionaries.Remove(dict)

                    Exit For
                End If
            Next
        End If

#End Region

        Dim nHunspellDictionary As New HunspellDictionary()

        ' en-US is loaded from embedded resources. Any other language needs both files on disk.
        If language <> "en-US" Then
            If File.Exists(dicFilePath) AndAlso File.Exists(affFilePath) Then

                nHunspellDictionary = New HunspellDictionary(dicFilePath, affFilePath, CultureInfo.InvariantCulture)
                nHunspellDictionary.Load()

            Else

                ' When a file is missing, the user is warned, and both the local language and the
                ' stored setting revert to en-US.
                MessageService.a(Me).ShowExclamation(StringTable.a(174728) & language & StringTable.a(174776), Nothing)
                language = "en-US"
                AppContext.Settings.z.av.ct.Language = "en-US"

            End If

        Else

            ' Both streams are disposed as soon as LoadFromStream returns.
            Using dicFileStream As Stream = HtmlUtil.c(My.Resources.Resources.spelling_dictionary_en_US_dic)
                Using affFileStream As Stream = HtmlUtil.c(My.Resources.Resources.spelling_dictionary_en_US_aff)
                    nHunspellDictionary = New HunspellDictionary()
                    nHunspellDictionary.LoadFromStream(dicFileStream, affFileStream)
                End Using
            End Using

        End If

        ' A dictionary with no words is still added below; this check only writes a log entry.
        If nHunspellDictionary.WordCount = 0 Then
            Logger.o("The dictionary appears to be missing or corrupt. Reinstalling Task List Guru might fix this problem.", Nothing)
        End If

#Region " Add the new dictionary"

        SpellChecker.Dictionaries.Add(nHunspellDictionary)

#End Region

#Region " Does the dictionary have custom words? "

        ' The Hunspell dictionary is replaced on every call, but the custom-word dictionary is
        ' added only when none is present. This scan keeps repeated language changes from adding
        ' it again.
        Dim customWordsExist As Boolean = False

        If SpellChecker.Dictionaries.Count > 0 Then
            For Each dict As ISpellCheckerDictionary In SpellChecker.Dictionaries

                If dict.GetType() Is GetType(SpellCheckerCustomDictionary) Then
                    customWordsExist = True

                End If
            Next
        End If

        If customWordsExist = False Then
            'Try to create a dictionary for custom words
            Try
                Dim scc As New SpellCheckerCustomDictionary

                scc.Culture = CultureInfo.InvariantCulture

                scc.AlphabetPath = notesHelper.SpellChecker.CustomDictionaryAffPath

                scc.DictionaryPath = notesHelper.SpellChecker.CustomDictionaryDicPath

                SpellChecker.Dictionaries.Add(scc)

            Catch ex As Exception

                Logger.o("There was an error adding the custom dictionary.", Nothing)

            End Try

        End If

#End Region

        SpellChecker.Culture = CultureInfo.InvariantCulture
        ' With the auto spell check button checked, spelling is checked as the user types;
        ' otherwise it is checked only on demand.
        SpellChecker.SpellCheckMode = If(notesBarAutoSpellCheck.Checked, SpellCheckMode.AsYouType, SpellCheckMode.OnDemand)
        SpellChecker.SpellingFormType = SpellingFormType.Outlook
        SpellChecker.CheckAsYouTypeOptions.CheckControlsInParentContainer = False
        SpellChecker.CheckAsYouTypeOptions.ShowSpellCheckForm = True
        SpellChecker.CheckAsYouTypeOptions.UnderlineStyle = UnderlineStyle.WavyLine

        ' The Finally makes sure EndUpdate runs even if a setter throws, so the option batch is
        ' never left open.
        With SpellChecker.OptionsSpelling
            .BeginUpdate()
            Try
                .IgnoreEmails = DefaultBoolean.True
                .IgnoreMixedCaseWords = DefaultBoolean.False
                .IgnoreRepeatedWords = DefaultBoolean.False
                .IgnoreUpperCaseWords = DefaultBoolean.True
                .IgnoreUri = DefaultBoolean.True
                .IgnoreWordsWithNumbers = DefaultBoolean.True
            Finally
                .EndUpdate()
            End Try
        End With

        SpellChecker.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin

        ListRefresher.c()

    End Sub



    Private Sub OnAttachmentListChanged(sender As Object, e As AttachmentEventArgs)

        ' Skips a change raised while ApplyAttachmentSortList is assigning the sort list, and also
        ' while the helper is saving its sort list. This stops the two steps from starting each
        ' other again.
        If _isLayoutRestored Then Return

        If attachmentsHelper IsNot Nothing AndAlso attachmentsHelper.IsSavingSortList Then
            Return
        End If

        ApplyAttachmentSortList()

    End Sub

    Private Sub ApplyAttachmentSortList()

        ' Disable request to sort attachments again, until this sort request is completed (or a subsequent sort request is made).
        _isLayoutRestored = True

        lvAttachments.SortList = AppContext.Settings.g.aj(lvAttachments, SettingsHelper.eSettingsSortLists.Attachments)

        ' Re-enable request to sort attachments again.
        _isLayoutRestored = False

    End Sub


    Public Sub InitializeAttachments()

        ' The helper is given this form, the shared bar manager, the list view and the attachment
        ' store. It is built before any button is registered on it.
        attachmentsHelper = New AttachmentsHelper(Me,
                                            myBarManager, lvAttachments,
                                            AttachmentsHelper.eAttachmentHelperSettingsNodes.MainAttachments,
                                            CType(2, BetterListViewView),
                                            DataModels.ModelAttachments.Store)

        With attachmentsHelper

            .a(Me)

            ' Each ribbon button is tied to exactly one helper action, and every button uses the
            ' same flag value.
            .a(btnAddAttachmentFileShortcut, AttachmentsHelper.eAction.AddFileShortcut, MenuAction.ActionFlags.a)
            .a(btnAddAttachmentFileEmbedded, AttachmentsHelper.eAction.AddFileEmbedded, MenuAction.ActionFlags.a)
            .a(btnAddAttachmentFolder, AttachmentsHelper.eAction.AddFolder, MenuAction.ActionFlags.a)
            .a(btnAddAttachmentEmailAddress, AttachmentsHelper.eAction.AddEmail, MenuAction.ActionFlags.a)
            .a(btnAddAttachmentHyperlink, AttachmentsHelper.eAction.AddUrl, MenuAction.ActionFlags.a)

            AppServices.FeatureManager.av(eFeature.TaskManagement)

            .a(btnAttachmentOpen, AttachmentsHelper.eAction.Open, MenuAction.ActionFlags.a)
            .a(btnAttachmentsRename, AttachmentsHelper.eAction.Rename, MenuAction.ActionFlags.a)
            .a(btnAttachmentsSaveAs, AttachmentsHelper.eAction.SaveAs, MenuAction.ActionFlags.a)
            .a(btnAttachmentsOpenLocation, AttachmentsHelper.eAction.OpenFileLocation, MenuAction.ActionFlags.a)
            .a(btnAttachmentsDelete, AttachmentsHelper.eAction.Delete, MenuAction.ActionFlags.a)
            .a(btnAddAttachmentPaste, AttachmentsHelper.eAction.PasteRibbon, MenuAction.ActionFlags.a)
            .a(btnAttachmentsCut, AttachmentsHelper.eAction.Cut, MenuAction.ActionFlags.a)
            .a(btnAttachmentsCopy, AttachmentsHelper.eAction.Copy, MenuAction.ActionFlags.a)
            .a(btnAttachmentsMakeEmbedded, AttachmentsHelper.eAction.MakeFileEmbedded, MenuAction.ActionFlags.a)
            .a(btnAttachmentsViewIcons, AttachmentsHelper.eAction.ViewIcons, MenuAction.ActionFlags.a)
            .a(btnAttachmentsViewDetails, AttachmentsHelper.eAction.ViewDetails, MenuAction.ActionFlags.a)

        End With

        ' When the list is empty it shows "No attachments." in bold 9 pt Segoe UI, in the system
        ' gray text color, using the list's own character set.
        lvAttachments.EmptyText = New BetterListViewEmptyText("No attachments.",
                                                    New Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, lvAttachments.Font.GdiCharSet),
                                                    SystemColors.GrayText)

        ' The saved sort order is applied only after the helper and the buttons exist.
        ApplyAttachmentSortList()

    End Sub


    Private Sub OnRefreshRequested(sender As Object, e As ChangeSet3)

        ' The change set is passed on as the third set; the first two are Nothing.
        RefreshContentWithItems(Nothing, Nothing, e)

    End Sub


    Private Sub OnVerticalSplitterMoved(sender As Object, e As SplitterEventArgs) Handles splitVertical.SplitterMoved

        ' Minimum pane sizes are enforced first, so the saved value reflects the corrected layout.
        ApplyPaneLayout()

        ' The splitter's Left equals the width of the left panel.
        AppContext.Settings.q.ar.Width = splitVertical.Left

    End Sub

    Private Sub OnHorizontalSplitterMoved(sender As Object, e As SplitterEventArgs) Handles splitHorizontal.SplitterMoved

        ApplyPaneLayout()

        ' This stores the height of the pane below the splitter. For example, a container of 600
        ' with the splitter at top 400 and a height of 5 gives 195.
        AppContext.Settings.q.av.Height = pnlTaskViewContainer.Height - splitHorizontal.Top - splitHorizontal.Height

    End Sub

    Private Sub OnNotesSplitterMoved(sender As Object, e As SplitterEventArgs) Handles spltNotesAttachments.SplitterMoved

        ApplyPaneLayout()

        ' This stores the width to the right of the splitter. For example, a container of 800 with
        ' the splitter at left 500 and a width of 4 gives 296.
        AppContext.Settings.q.ax.Width = pnlNotesContainer.Width - spltNotesAttachments.Left -
                                         spltNotesAttachments.Width

    End Sub

    Private Sub OnCalendarSplitterMoved(sender As Object, e As SplitterEventArgs) _
        Handles uiSplitCalendarNavigator.SplitterMoved

        ApplyPaneLayout()

        AppContext.Settings.q.au.Height = uiCalendarNavigator.CalendarHeight

    End Sub

    Private Sub OnMainWindowResize(sender As Object, e As EventArgs)

        If IsLoading Then Return

        ' Disabling and then enabling the timer restarts its interval. A burst of resize events
        ' therefore leads to one delayed save, taken from the last event, when
        ' AppContext2.Session.g is set.
        If Not (Me.WindowState = FormWindowState.Minimized) And Not _isSpreadsheetDirty Then

            ' DO NOT save window location and position while the program is being minimized or maximized
            If AppContext2.Session.g Then

                tmrSaveWindowLocAndPos.Enabled = False
                tmrSaveWindowLocAndPos.Enabled = True

            Else
                ' Save window location and position right away.
                AppContext.Settings.g.a(AppContext.Settings.aa.frmMain, Me)

            End If

        End If

        ' Minimizing hides the form only when the MinimizeButtonHides setting is on, the form is
        ' visible, and _isNotesReady is False.
        If Me.WindowState = FormWindowState.Minimized AndAlso Not _isNotesReady _
          AndAlso Me.Visible AndAlso AppContext.Settings.z.ca.MinimizeButtonHides Then

            Me.Hide()
        End If

        ' ViewChanged is raised only on a real change of state, and only when the new state is not
        ' minimized. For example, Normal to Maximized raises it; Normal to Minimized records the
        ' state without raising it; a resize within the same state returns here.
        If Me.WindowState = _windowState Then Return

        _windowState = Me.WindowState

        ' Handle restoring the window from minimized state or maximizing
        If Me.WindowState = FormWindowState.Minimized Then Return

        RaiseViewChanged()

    End Sub


    Private Sub OnFormClosedSaveBounds(sender As Object, e As EventArgs)

        ' The timer is stopped first, so a pending delayed save cannot run after the form has
        ' closed.
        tmrSaveWindowLocAndPos.Enabled = False

        If IsClosing Or Not MessageService.IsShownNormally(Me) Then Return

        AppContext.Settings.g.a(AppContext.Settings.aa.frmMain, Me)

    End Sub


    Private Sub OnVisibleChanged(sender As Object, e As EventArgs)

        If Me.Visible Then
            RaiseViewChanged()
        End If

    End Sub


    Public Event ViewChanged As ServiceEventHandler

    Private Sub RaiseViewChanged()

        RaiseEvent ViewChanged(Me, EventArgs.Empty)

    End Sub

    Private Sub OnLayoutResized(sender As Object, e As EventArgs)

        ' The label width follows the client width even while loading, before the early return.
        Me.UpdateNoDatabaseLabelSize()

        If IsLoading Then Return

        If Not (Me.WindowState = FormWindowState.Minimized) And Not IsLoading Then

            ApplyPaneLayout()

            FitNameColumn()
        End If

    End Sub


    Private Sub UpdateNoDatabaseLabelSize()
        ' The label's width is fixed to the client width. A height of 0 in MinimumSize and
        ' MaximumSize leaves the height unconstrained.
        lblNoDatabaseOpenedReason.MinimumSize = New Size(Me.ClientSize.Width, 0)
        lblNoDatabaseOpenedReason.MaximumSize = New Size(Me.ClientSize.Width, 0)
    End Sub

    Private Sub OnWindowLocationChanged(sender As Object, e As EventArgs)

        If IsLoading Then Return

        ' Unlike a resize, a move is saved immediately without the timer.
        If Not (Me.WindowState = FormWindowState.Minimized) And Not _isSpreadsheetDirty Then

            ' DO NOT save window location and position while the program is being minimized or maximized
            ' Save window location and position right away.
            AppContext.Settings.g.a(AppContext.Settings.aa.frmMain, Me)
        End If

    End Sub


    Private Sub ApplyPaneLayout()
        ' With no repository open, no sizes are enforced.
        If Not DataAccess.DbManager.IsRepositoryOpen Then Return

        ' Task pane sizes are enforced only in the task view, meaning neither memo nor spreadsheet
        ' is selected.
        If Not (IsMemoSelected() Or IsSpreadsheetSelected()) Then

            ' The notes container gives up space so the task pane reaches CollapsedHeight. For
            ' example, if CollapsedHeight were 100, a container of 700 and a splitter of 5 would
            ' give notes a height of 700 - 5 - 100 - 5 = 590.
            If uiTaskPane.Height < CollapsedHeight Then
                pnlNotesContainer.Height = pnlTaskViewContainer.Height - splitHorizontal.Height - CollapsedHeight - 5
                uiTaskPane.Height = CollapsedHeight
            End If

            ' The left panel shrinks so that the task view container ends up exactly ExpandedWidth
            ' wide.
            If pnlTaskViewContainer.Width < ExpandedWidth Then
                pnlLeftPanel.Width = Me.ClientRectangle.Width - splitVertical.Width - ExpandedWidth
                pnlTaskViewContainer.Width = ExpandedWidth
            End If

        End If

        ' The shortfall is taken from the attachments pane. For example, if PanelWidth were 300
        ' with the notes panel at 250 inside a container of 800, the shortfall is 50 and
        ' attachments become 800 - 250 - 50 = 500.
        If pnlNotesOrSpreadsheet.Width < PanelWidth Then
            Dim panelResizeDifferenceHorizontal As Integer = PanelWidth - pnlNotesOrSpreadsheet.Width
            pnlAttachments.Width = pnlNotesContainer.Width - pnlNotesOrSpreadsheet.Width -
                                       panelResizeDifferenceHorizontal
        End If

        ' In the task view, the notes container never drops below the splitter's MinExtra plus its
        ' own height.
        If Not (IsMemoSelected() Or IsSpreadsheetSelected()) AndAlso pnlNotesContainer.Height < splitHorizontal.MinExtra + splitHorizontal.Height Then
            pnlNotesContainer.Height = splitHorizontal.MinExtra + splitHorizontal.Height
        End If

        If uiCalendarNavigator.Height < uiSplitCalendarNavigator.MinSize Then
            uiCalendarNavigator.Height = uiSplitCalendarNavigator.MinSize
        End If

        ' If the tree is shorter than MinExtra, the calendar navigator is shrunk so the tree gets
        ' back exactly MinExtra.
        If uxTreeView.Height < uiSplitCalendarNavigator.MinExtra Then
            uiCalendarNavigator.Height = pnlTreeAndCalendarContainer.Height - uiSplitCalendarNavigator.MinExtra
        End If

        ' This check runs last, so the left panel's minimum width holds even after the earlier
        ' adjustments have shrunk it.
        If pnlLeftPanel.Width < splitVertical.MinSize Then
            pnlLeftPanel.Width = splitVertical.MinSize
        End If

    End Sub

    ''' <summary>
    ''' This property keeps no state of its own; reading and writing go straight to
    ''' TaskViewProperties, as they do for ViewMode and ActiveFilterId.
    ''' </summary>
    Public Property SelectedTreeGuid As Guid?
        Get
            Return TaskViewProperties.SelectedTreeId
        End Get
        Set(value As Guid?)
            TaskViewProperties.SelectedTreeId = value
        End Set
    End Property


    Friend Sub ResetTreeView()

        ' Emptying the tree collapses its nodes: no expanded state of theirs is stored meanwhile.
        Me._isTreeLoading = True
        uxTreeView.l(Nothing)
        Me._isTreeLoading = False

    End Sub


    Public Property ViewMode As eMain_ViewMode
        Get
            Return TaskViewProperties.ViewMode
        End Get
        Set(value As eMain_ViewMode)
            TaskViewProperties.ViewMode = value
        End Set
    End Property


    Public Property ActiveFilterId As Guid?
        Get
            Return TaskViewProperties.FilterId
        End Get
        Set(value As Guid?)
            TaskViewProperties.FilterId = value
        End Set
    End Property

    Friend Function ShowTaskPicker(parent As Form, parentGuid As Guid) As Boolean
        ' The dialog is run with the main task pane and the given parent guid, and its Result is
        ' returned to the caller.
        Dim qsti As New TaskPickerDialog(parent, uiTaskPane, parentGuid)
        DirectCast(qsti, IDialogRunner).a()
        Return qsti.Result
    End Function


    Friend Sub ShowItemInTree(result As AttachmentRecord, Optional selectAttachment As Boolean = False)

        If result Is Nothing Then Return

        ' For the parent table given by string table entry 632, the parent is opened through
        ' ShowTaskPicker. For any other table, the parent becomes the selected tree node.
        Select Case result.ParentTable

            Case StringTable.a(632)

                ShowTaskPicker(Nothing, result.ParentGuid)

            Case Else

                Me.SelectedTreeGuid = result.ParentGuid

        End Select

        lvAttachments.r(result.Guid)

        If selectAttachment Then
            ' This step runs only when the caller asks for it; by default the attachment is not
            ' selected.
            attachmentsHelper.t(Nothing, Nothing)
        End If

    End Sub

    Friend Sub ShowTaskEditor(task As TaskItem)

        ' If the editor window is already showing, a task being edited would be overwritten, so
        ' the call warns and returns without loading.
        If OpenWindows.aewh IsNot Nothing AndAlso OpenWindows.aewh.Visible Then
            MessageService.a(OpenWindows.aewh).ShowExclamation("The task cannot be saved because it's out of view.", Nothing)
            Return
        End If

        DataModels.ModelTasks.LoadIntoEditor(task, OpenWindows.aewh)

        ' The editor is hidden before ShowDialog so that it can be shown modally with the main
        ' form, just made visible, as its owner.
        OpenWindows.aewh.Visible = False
        Me.Show()
        OpenWindows.aewh.ShowDialog(Me)

        ' A cancelled or failed dialog returns here, so nothing is saved and the lists are left
        ' untouched.
        If Not OpenWindows.aewh.DialogResultIsSuccess Then Return

        ListRefresher.a(False)
        DataModels.ModelTasks.SaveFromEditor(OpenWindows.aewh, OpenWindows.aewh.TreeId)
        ListRefresher.c()

        ' A Retry result saves the task first, then opens a new quick-add dialog flagged as added
        ' through the global hotkey.
        If OpenWindows.aewh.DialogResult = DialogResult.Retry Then

            Dim newTask As New QuickAddDialog(Me)
            newTask.IsAddingViaGlobalHotkey = True
            newTask.a()

        End If

    End Sub


    Friend Sub RefreshRibbon()

        Me.RibbonControl.Refresh()

    End Sub


    Private Sub OnItemsFiltered(sender As Object, e As ChangeSet3)

        ' A refresh happens only if at least one item in the change set passes
        ' ContainsMaxValueItem. The set is passed on as the first change set.
        If e.Items.Values.Any(AddressOf ContainsMaxValueItem) Then
            RefreshContentWithItems(e, Nothing, Nothing)
        End If

    End Sub

    Private Sub OnVisibleRefreshed(sender As Object, e As EventArgs)
        RefreshContent()
    End Sub

    Private Sub OnLoadedRefresh(sender As Object, e As EventArgs)
        RefreshContent()
    End Sub


    ''' <summary>
    ''' The load-only-if-context-bar-is-empty flag is set here; the other two flags are off.
    ''' </summary>
    Friend Sub RefreshContent()

        RefreshContentFlags(False, True, False)

    End Sub

    Friend Sub RefreshContentWithFlag(resetTabbedNotesGroup As Boolean)

        RefreshContentFlags(resetTabbedNotesGroup, False, False)

    End Sub

    Friend Sub RefreshContentFlags(resetTabbedNotesGroup As Boolean, loadOnlyIfContextBarIsEmpty As Boolean, reloadTrackingToolTips As Boolean)

        RefreshContentCore(resetTabbedNotesGroup, loadOnlyIfContextBarIsEmpty, reloadTrackingToolTips, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Every entry point leads to RefreshContentCore with all three flags and the three change
    ''' sets, where unset values are False or Nothing.
    ''' </summary>
    Friend Sub RefreshContentWithItems(changes1 As ChangeSet3, changes2 As ChangeSet3, changes3 As ChangeSet3)

        RefreshContentCore(False, False, False, changes1, changes2, changes3)

    End Sub


    Private Sub RefreshContentCore(resetTabbedNotesGroup As Boolean, loadOnlyIfContextBarIsEmpty As Boolean, reloadTrackingToolTips As Boolean,
                                   changes1 As ChangeSet3, changes2 As ChangeSet3, changes3 As ChangeSet3)

        ' The helper receives every refresh request with its arguments unchanged.
        suspendRefreshContentViewHelper.a(resetTabbedNotesGroup, loadOnlyIfContextBarIsEmpty, reloadTrackingToolTips, changes1, changes2, changes3)

    End Sub

    Private Sub RebuildContent(resetTabbedNotesGroup As Boolean, loadOnlyIfContextBarIsEmpty As Boolean, reloadTrackingToolTips As Boolean,
                               changes1 As ChangeSet3, changes2 As ChangeSet3, changes3 As ChangeSet3)

        ' Returns without doing anything once the form is being disposed or is already disposed.
        If Disposing OrElse IsDisposed Then Return

        Me.LayOutWorkArea()

        Dim isNotesView As Boolean = IsMemoSelected()
        Dim isSpreadsheetView As Boolean = IsSpreadsheetSelected()

        ' The task pane is used only when neither memo nor spreadsheet is selected. Otherwise it
        ' loses its data source and the notes/spreadsheet pane is filled.
        Dim showTaskPane As Boolean = Not (isNotesView OrElse isSpreadsheetView)

        If showTaskPane Then

            uiTaskPane.DataSource = New TaskPaneSource(TaskViewProperties)

        Else

            uiTaskPane.DataSource = Nothing

            ' Layout of the notes/spreadsheet panel is suspended while memo, attachments and
            ' spreadsheet load, then resumed once at the end of this branch.
            ControlLoadHelper.SuspendOrResumeLayout(pnlNotesOrSpreadsheet, False, True)

            If SelectedTreeGuid.HasValue Then
                Dim selectedGuid As Guid = SelectedTreeGuid.Value

                ' The memo is loaded from the tree only while _isNotesLoaded is False.
                If Not _isNotesLoaded Then
                    DataModels.ModelTree.LoadMemo(selectedGuid, notesHelper)
                End If

                ' The attachment set is keyed by the selected tree node. It is of the spreadsheet
                ' kind in the spreadsheet view and of the note kind in the memo view.
                attachmentsHelper.Parent = New AttachmentSet(selectedGuid, If(Not isNotesView, AttachmentKind.Spreadsheet, AttachmentKind.Note))
            End If

            ' The spreadsheet loads only with no active filter, and it takes its guid from the
            ' tree view's own selection.
            If isSpreadsheetView AndAlso Not _isFilterActive AndAlso uxTreeView.SelectedTreeGuid.HasValue Then
                DataModels.ModelTree.LoadSpreadsheet(uxTreeView.SelectedTreeGuid.Value, uiSpreadsheet)
            End If

            ' With no tree selection, the item content is cleared instead of loaded.
            If Not SelectedTreeGuid.HasValue Then
                Me.ClearItemContent()
            End If

            ControlLoadHelper.SuspendOrResumeLayout(pnlNotesOrSpreadsheet, True, True)

        End If

        ' Only the context-bar flag and the first and third change sets are passed on here.
        Me.OnContentRebuilt(loadOnlyIfContextBarIsEmpty, changes1, changes3)

    End Sub

End Class
