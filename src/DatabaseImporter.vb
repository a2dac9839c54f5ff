' Imports a task database over OLE DB into the application's tree, priority, context, project,
' task and reminder stores. ImportDatabase opens the connection and hands it, with an import wait
' type, to a wait form. ReadDatabaseTasks takes an open connection and that form, and reads the
' source tables in a fixed order: tree entries first, then priorities, contexts, projects and
' finally tasks. Each task is resolved against the name-or-id to Guid dictionaries filled by the
' earlier steps. ImportTreeNodes and CreatePriorities are the helpers that create tree nodes and
' the five standard priorities and fill those dictionaries.
Imports System.Data.OleDb

Friend Class DatabaseImporter
    Inherits ImporterBase

#Region "METHODS"

    ''' <summary>
    ''' Returns False only when opening the connection throws an OleDbException. Other exceptions
    ''' propagate to the caller. Otherwise it returns whatever the wait form's ShowModeless reports.
    ''' </summary>
    Public Function ImportDatabase(ByVal ans As String) As Boolean

        Me.SetImportState(Nothing)

        Dim cn As OleDbConnection

        ' The connection string is the caller's value placed between two fixed text fragments
        ' taken from Msg.
        Dim sConnectionString As String = Msg.Field + ans + Msg.Field5

        cn = New OleDbConnection(sConnectionString)

        Try
            cn.Open()
        Catch oex As OleDbException
            ' The connection was never opened, so it is only disposed here before the failure is
            ' reported.
            If cn IsNot Nothing Then
                cn.Dispose()
            End If

            Return False
        End Try

        Dim retval As Boolean = False
        Using oFrmCreateNewDbSuccess As New ArchiveWaitForm
            ' The wait cursor is switched off while the form is up, and the normal cursor is
            ' restored once ShowModeless returns.
            ListRefresher.DoWaitCursor(False)

            retval = oFrmCreateNewDbSuccess.ShowModeless(ArchiveWaitForm.eWaitTypes.ImportPTDLDatabase, _
                                                         AppContext2.frmMainInstance, cn, Nothing)

            ListRefresher.DoNormalCursor()

        End Using
        ' The connection is disposed only after the wait form has been disposed, so it stays
        ' available for the whole time the form is shown.
        If cn IsNot Nothing Then
            cn.Dispose()
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Tree notifications are suspended for the whole import. The Finally block closes the
    ''' connection and resumes them even when a step throws. True is returned only if every step
    ''' completes.
    ''' </summary>
    Public Function ReadDatabaseTasks(ByVal cn As OleDbConnection, ByVal o As ArchiveWaitForm) As Boolean

        Dim categs As New Dictionary(Of Integer, Guid)
        Dim contexts As New Dictionary(Of String, Guid)
        Dim projects As New Dictionary(Of String, Guid)
        Dim priors As New Dictionary(Of String, Guid)
        Dim modelTree As TreeModel = DataModels.ModelTree

        modelTree.SuspendNotifications()
        Try

        ' #################
        ' projects/folders
        ' #################
        o.AddText(ArchiveWaitForm.txtModul)
        ' Source enumeration rows are split by their IsFolder flag: folders go to catHash and
        ' projects go to pHash, both keyed by Level10ID. Both are later mirrored as tree nodes.
        Dim catHash As New Dictionary(Of Integer, String)
        Dim pHash As New Dictionary(Of Integer, String)


        Dim cm As New OleDbCommand(My.Resources.sqlIEnumerationTableValues, cn)


        Dim dr10 As OleDbDataReader = cm.ExecuteReader

        Dim EnumId As Integer
        Dim EnumValue As String

        Dim EnumIsFolder As Boolean

        If dr10.HasRows Then

            ' Fill hash table with project and category names
            ' One hash table per type (project, folder).
            Do While dr10.Read
                ' Rows with a null value or a null id are skipped. A duplicate id within the same
                ' kind makes Dictionary.Add throw, which aborts the whole import.
                If Not dr10.IsDBNull(dr10.GetOrdinal("Level10Value")) AndAlso _
                    Not dr10.IsDBNull(dr10.GetOrdinal("Level10ID")) Then

                    EnumValue = dr10("Level10Value").ToString
                    EnumId = dr10("Level10ID")
                    EnumIsFolder = dr10.GetBoolean(dr10.GetOrdinal("IsFolder"))

                    If EnumIsFolder Then
                        catHash.Add(EnumId, EnumValue)
                    Else

                        pHash.Add(EnumId, EnumValue)

                    End If

                End If
            Loop

        End If

        ' Iterate folder and project hash tables to create tree items
        Me.ImportTreeNodes(catHash, pHash, categs)
        dr10.Close()

        Dim b As Boolean = False

        ' If no tree node was created (categs is empty), tasks are not imported at all, because
        ' every task needs a tree Guid. Priorities, contexts and projects are still created in
        ' that case.
        b = (categs.Count = 0)

        ' #################
        ' Priorities
        ' #################
        Me.CreatePriorities(priors)

        ' #################
        ' Contexts
        ' #################
        o.AddText(ArchiveWaitForm.txtContext)

        cm = New OleDbCommand(My.Resources.sqlTableContexts, cn)
        dr10 = cm.ExecuteReader

        ' Only non-null context names are collected. ImportContexts receives them together with
        ' the contexts dictionary, which tasks later look up by exact name.
        Dim contextNames As New List(Of String)
        If dr10.HasRows Then
            Do While dr10.Read
                If Not dr10.IsDBNull(dr10.GetOrdinal(Msg.ColumnContextValue)) Then
                    EnumValue = dr10(Msg.ColumnContextValue).ToString
                    contextNames.Add(EnumValue)
                End If
            Loop
        End If
        dr10.Close()

        Me.ImportContexts(contextNames, contexts)

        ' #################
        ' Projects
        ' #################
        o.AddText(ArchiveWaitForm.txtProjects)

        cm = New OleDbCommand(My.Resources.sqlTableProjects, cn)
        dr10 = cm.ExecuteReader

        ' Projects are collected the same way as contexts. Tasks later look up the projects
        ' dictionary by exact name.
        Dim projectNames As New List(Of String)
        If dr10.HasRows Then
            Do While dr10.Read
                If Not dr10.IsDBNull(dr10.GetOrdinal(Msg.ColumnProjectValue)) Then
                    EnumValue = dr10(Msg.ColumnProjectValue).ToString
                    projectNames.Add(EnumValue)
                End If
            Loop
        End If
        dr10.Close()

        Me.ImportProjects(projectNames, projects)

        ' #################
        ' ToDos
        ' #################
        cm = New OleDbCommand(My.Resources.sqlTableToDoList, cn)
        Dim dr16 As OleDbDataReader = cm.ExecuteReader

        Dim TDid As Integer
        Dim TDname As String
        Dim TDProject As String
        Dim TDprior As String

        Dim timeFields As Boolean = True
        If dr16.HasRows Then
            Try
                dr16.Read()
                Dim dummy As Object = dr16("ToDoDueDate")
            Catch ex As IndexOutOfRangeException
                timeFields = False
            End Try


        End If
        dr16.Close()
        ' The probe consumed the first row, so the query is executed again to make the task loop
        ' start from the beginning.
        dr16 = cm.ExecuteReader

        Dim ti As Integer = 0

        Dim listReminders As New List(Of KeyValuePair(Of Assignee, TaskItem2))

        ' Maps each task Guid to a one-element array holding its project Guid. It stays Nothing
        ' when the task query returns no rows.
        Dim TaskGuruPtTaskGuids As Dictionary(Of Guid, IEnumerable(Of Guid)) = Nothing

        If Not b Then

            '##############
            ' Tasks (ToDos)
            '##############

            Dim service As ColumnCatalog = DataAccess.DbManager.Handle.Tasks
            Dim serviceReminders As ReminderStore = DataAccess.DbManager.Handle.Reminders

            ' CleanDatabaseData runs on the task service before any new task is built.
            Me.CleanDatabaseData(service)


            If dr16.HasRows Then
                Dim tasks As New List(Of TaskItem2)

                ' keys: task guids. Values: project guids.
                TaskGuruPtTaskGuids = New Dictionary(Of Guid, IEnumerable(Of Guid))

                Do While dr16.Read()
                    Dim t As TaskItem2 = service.CreateItem()

                    If Not dr16.IsDBNull(dr16.GetOrdinal("ToDoName")) Then
                        t.Name = dr16("ToDoName").ToString
                    Else
                        t.Name = ""
                    End If


                    ' -----------------------------------------------
                    ' Folder
                    ' -----------------------------------------------
                    If Not dr16.IsDBNull(dr16.GetOrdinal("Level10Value")) AndAlso _
                        Not dr16.IsDBNull(dr16.GetOrdinal("Level10ID")) Then
                        ' A known Level10ID puts the task under that tree node. An unknown or null
                        ' id falls back to the first entry the categs dictionary enumerates, and
                        ' categs is non-empty here because of the check on b.
                        TDid = CInt(dr16("Level10ID"))
                        If categs.ContainsKey(TDid) Then
                            t.TreeGuid = categs(TDid)
                        Else
                            For Each kvp As KeyValuePair(Of Integer, Guid) In categs
                                t.TreeGuid = kvp.Value
                                Exit For
                            Next kvp
                        End If
                    Else
                        For Each kvp As KeyValuePair(Of Integer, Guid) In categs
                            t.TreeGuid = kvp.Value
                            Exit For
                        Next kvp
                    End If

                    ' -----------------------------------------------
                    ' Contexts
                    ' -----------------------------------------------
                    If Not dr16.IsDBNull(dr16.GetOrdinal("Level20Value")) Then
                        TDname = dr16("Level20Value")
                        ' A blank or unmatched context name leaves the task without a context
                        ' rather than creating one.
                        If TDname.Trim <> String.Empty AndAlso contexts.ContainsKey(TDname) Then
                            t.ContextGuid = contexts(TDname)
                        Else
                            t.ContextGuid = Nothing
                        End If
                    Else
                        t.ContextGuid = Nothing
                    End If

                    ' -----------------------------------------------
                    ' Project
                    ' -----------------------------------------------
                    If Not dr16.IsDBNull(dr16.GetOrdinal("Level15Value")) Then

                        TDProject = dr16("Level15Value")

                        ' Only a non-blank, known project name is recorded. For example,
                        ' Level15Value "Alpha" present in projects gives
                        ' TaskGuruPtTaskGuids(t.Guid) = {projects("Alpha")}. An unknown name
                        ' leaves the task with no entry at all.
                        If TDProject.Trim() <> String.Empty AndAlso _
                            projects.ContainsKey(TDProject) Then

                            TaskGuruPtTaskGuids(t.Guid) = New Guid() {projects(TDProject)}

                        End If
                    End If


                    ' -----------------------------------------------
                    ' Priority
                    ' -----------------------------------------------
                    If Not dr16.IsDBNull(dr16.GetOrdinal("Level30Value")) Then

                        TDprior = dr16("Level30Value").ToString

                        ' Priority text is matched against the three keys that CreatePriorities
                        ' adds. Anything else, or a null value, gets the model's normal priority
                        ' Guid.
                        If priors.ContainsKey(TDprior) Then
                            t.PriorityGuid = priors(TDprior)
                        Else
                            t.PriorityGuid = DataModels.ModelPriorities.GetNormalGuid().Value
                        End If
                    Else
                        t.PriorityGuid = DataModels.ModelPriorities.GetNormalGuid().Value
                    End If

                    Dim rtf As String = ""

                    If Not dr16.IsDBNull(dr16.GetOrdinal("MetaDescription")) Then

                        rtf = dr16("MetaDescription").ToString()


                    End If


                    ' NoteDocument is shared, so it is reset before each task's text is assigned.
                    ' Its bytes and text are read back for this task's note before the next row
                    ' reuses it.
                    NoteDocument.CreateNewDocument(False)

                    NoteDocument.Text = rtf


                    t.Note.SetData(NoteDocument.OpenXmlBytes, NoteDocument.Text)

                    If timeFields Then
                        Dim s As String

                        If Not dr16.IsDBNull(dr16.GetOrdinal("ToDoDueDate")) Then
                            s = TextHelper.ToOADateString(dr16("ToDoDueDate").ToString())
                        Else
                            s = Msg.No
                        End If

                        ' Msg.No marks "no date", both for a null column and for whatever
                        ' ToOADateString returns in that form. Any other string is converted to a
                        ' Double and passed to Date.FromOADate.
                        If s = Msg.No Then
                            t.DueDate = Nothing
                        Else
                            t.DueDate = Date.FromOADate(s)
                        End If
                    Else
                        If Not dr16.IsDBNull(dr16.GetOrdinal("DueTime")) Then

                            Dim o_date As Object = dr16("DueTime")

                            Dim ndate As Date? = o_date


                            If ndate.HasValue Then
                                ' A due time of 1 January 2099 is treated the same as no due date.
                                If ndate = New Date(2099, 1, 1) Then
                                    ndate = Nothing
                                End If
                            End If

                            t.DueDate = ndate
                        Else
                            t.DueDate = Nothing
                        End If
                    End If

                    If timeFields Then
                        Dim s As String

                        If Not dr16.IsDBNull(dr16.GetOrdinal("ToDoCompletedDate")) Then
                            s = TextHelper.ToOADateString(dr16("ToDoCompletedDate").ToString())
                        Else
                            s = Msg.No
                        End If

                        If s = Msg.No Then
                            t.CompletionDate = Nothing
                        Else
                            t.CompletionDate = Date.FromOADate(s)
                        End If
                    Else
                        If Not dr16.IsDBNull(dr16.GetOrdinal("CompletionTime")) Then

                            Dim tdt2 As Date = dr16("CompletionTime")

                            ' As with the due date, a completion time of 1 January 2099 leaves
                            ' CompletionDate empty.
                            If tdt2 = New Date(2099, 1, 1) Then
                                t.CompletionDate = Nothing
                            Else
                                t.CompletionDate = tdt2
                            End If

                        Else
                            t.CompletionDate = Nothing
                        End If
                    End If


                    ' Creation and change dates are set to the import time, not taken from the
                    ' source rows.
                    t.CreationDate = Date.Now
                    t.ChangeDate = Date.Now

                    If Not dr16.IsDBNull(dr16.GetOrdinal("Meta1")) Then
                        ' Meta1 drives both the Done flag and the status Guid, so the two always
                        ' agree. A null value counts as not done.
                        If dr16("Meta1") Then
                            t.Done = True
                            t.StatusGuid = StatusCompletedGuid
                        Else
                            t.Done = False
                            t.StatusGuid = StatusActiveGuid
                        End If
                    Else
                        t.Done = False
                        t.StatusGuid = StatusActiveGuid
                    End If

                    ' reminder
                    If Not dr16.IsDBNull(dr16.GetOrdinal("Meta3")) Then
                        ' Meta3 marks a task as having a reminder. The reminder date comes from
                        ' RemindMeOn2 or DremindTime, depending on timeFields.
                        If dr16("Meta3") Then

                            Dim s As String

                            Dim reminDate As Date?

                            If timeFields Then

                                If Not dr16.IsDBNull(dr16.GetOrdinal("RemindMeOn2")) Then
                                    s = TextHelper.ToOADateString(dr16("RemindMeOn2").ToString())
                                Else
                                    s = Msg.No
                                End If

                                If s = Msg.No Then
                                    reminDate = Nothing
                                Else
                                    reminDate = Date.FromOADate(s)
                                End If

                            Else
                                If Not dr16.IsDBNull(dr16.GetOrdinal("DremindTime")) Then

                                    reminDate = CDate(dr16("DremindTime"))

                                    If reminDate = New Date(2099, 1, 1) Then
                                        reminDate = Nothing
                                    End If

                                Else
                                    reminDate = Nothing
                                End If
                            End If

                            If reminDate.HasValue Then
                                Dim remSeconds As Integer
                                If Not dr16.IsDBNull(dr16.GetOrdinal("RemindMeTimeSec")) Then
                                    remSeconds = dr16("RemindMeTimeSec")
                                Else
                                    remSeconds = 0
                                End If

                                ' The seconds column is added as an offset to the reminder date.
                                ' For example, a date at 00:00 with RemindMeTimeSec 3600 gives a
                                ' reminder at 01:00 the same day. A null seconds value adds
                                ' nothing.
                                reminDate = reminDate.Value.AddSeconds(remSeconds)

                                Dim reminder As Assignee = serviceReminders.CreateItem()
                                With reminder

                                    .CreationDate = Date.Now
                                    .Type = Tellenia.Stdlw.Reminders.ReminderType.Simple
                                    .DateTime = reminDate

                                End With

                                ' Reminders are not stored here. Each one is paired with its task
                                ' and passed to CreateDatabaseItems together with the tasks.
                                listReminders.Add(New KeyValuePair(Of Assignee, TaskItem2)(reminder, t))
                            End If
                        End If
                    End If

                    tasks.Add(t)
                    t = Nothing

                    ti = ti + 1

                    ' Progress text is updated for every task. Every tenth task (ti = 10, 20, …)
                    ' also pumps the message loop and resets the hourglass cursor, so the form
                    ' keeps repainting.
                    o.AddText(Msg.txtImportTasksText & CStr(ti))

                    If ti Mod 10 = 0 Then
                        Application.DoEvents()
                        ListRefresher.DoHourGlassCursor()
                    End If
                Loop

                dr16.Close()

                o.AddText(Msg.txtAddTasksToDb)

                o.Refresh()

                ' All tasks, their project links and their reminders are written in one call after
                ' the reader is closed.
                Me.CreateDatabaseItems(tasks, TaskGuruPtTaskGuids, listReminders, Nothing, Nothing)

            End If

        End If

        If Not cm Is Nothing Then
            cm.Dispose()
        End If

        Finally
            ' Closing the connection here means the caller's later Dispose acts on an already
            ' closed connection.
            cn.Close()

            DataModels.ModelTree.ResumeNotifications()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Creates one root-level tree node per folder and one node per project beneath a shared parent
    ''' node. Each new Guid is recorded in treeGuidsAdd under the source id.
    ''' </summary>
    Private Sub ImportTreeNodes(ByVal folders As Dictionary(Of Integer, String), _
                               ByVal projects As Dictionary(Of Integer, String), _
                               ByVal treeGuidsAdd As Dictionary(Of Integer, Guid))

        Dim treeService As TreeTable = DataAccess.DbManager.Handle.Tree
        Dim treeModelTasks As TaskColumnFormatter = DataModels.ModelTasks

        treeModelTasks.ClearCache()

        ' An id already present in treeGuidsAdd is skipped. Because folders are processed first, a
        ' project that shares an id with a folder gets no node, and its tasks land under that
        ' folder. For example, folder 5 "Work" and project 5 "Alpha" give only "Work".
        For Each kvp As KeyValuePair(Of Integer, String) In folders

            If treeGuidsAdd.ContainsKey(kvp.Key) Then
                Continue For
            End If

            Dim f As TreeItem = treeService.CreateItem()

            With f
                .Name = kvp.Value
                .Type = TreeItem.eType.ToDoList
                .Expanded = True
                .IconId = 0

                ' there are no sub folders in PT
                .ParentGuid = Nothing


                ' Each node goes through the change set and the filtered-node update on its own,
                ' one single-element array at a time.
                DataModels.ModelTree.BuildChangeSet(New TreeItem() {f}, _
                                                    TaskStateFlags.Checked, Nothing)
                DataModels.ModelTree.UpdateFilteredNodes(New TreeItem() {f})

                treeGuidsAdd.Add(kvp.Key, .Guid)

            End With

        Next kvp


        ' Category "All/projects"
        Dim parentidAllProjects As Guid

        ' The parent node is created only when at least one project exists. It is collapsed and
        ' uses icon 19, unlike the expanded folder nodes with icon 0.
        If Not projects.Count <= 0 Then
            ' Add a "All project" category at root level
            Dim cx As TreeItem = treeService.CreateItem()
            With cx

                .Name = Msg.ucCategsProjectMirrorsFolder
                .Type = TreeItem.eType.ToDoList
                .Expanded = False
                .IconId = 19

                .ParentGuid = Nothing

                DataModels.ModelTree.BuildChangeSet(New TreeItem() {cx}, _
                                                    TaskStateFlags.Checked, Nothing)
                DataModels.ModelTree.UpdateFilteredNodes(New TreeItem() {cx})
                parentidAllProjects = .Guid
            End With

            For Each kvp As KeyValuePair(Of Integer, String) In projects

                If treeGuidsAdd.ContainsKey(kvp.Key) Then
                    Continue For
                End If

                Dim ct As TreeItem = treeService.CreateItem()
                With ct

                    .Name = kvp.Value
                    .Type = TreeItem.eType.ToDoList
                    .Expanded = True
                    .IconId = 0

                    .ParentGuid = parentidAllProjects

                    DataModels.ModelTree.BuildChangeSet(New TreeItem() {ct}, _
                                                        TaskStateFlags.Checked, Nothing)
                    DataModels.ModelTree.UpdateFilteredNodes(New TreeItem() {ct})

                    treeGuidsAdd.Add(kvp.Key, .Guid)
                End With
            Next
        End If
    End Sub


    ''' <summary>
    ''' Creates five priorities, in list order from lowest to highest color, stores them, and makes
    ''' list entry 2 the default priority in the settings. It also fills prios for the task import;
    ''' Dictionary.Add throws if prios already holds one of the three keys.
    ''' </summary>
    Public Sub CreatePriorities(ByVal prios As Dictionary(Of String, Guid))
        Dim service As ColorPalette = DataAccess.DbManager.Handle.Priorities

        Const stdPriorNone As String = Msg.txtNoPriority
        Const stdPriorHigh As String = Msg.txtHighPriority
        Const stdPriorNormal As String = Msg.txtNormalPriority
        Const stdPriorLaterthough As String = DataModels.txtProjectImportExportDefaultPriorityLaterthough
        Const stdPriorUltralow As String = DataModels.txtProjectImportExportDefaultPriorityUltralow

        DataModels.ModelPriorities.ClearCache()

        ' Create 5 priorities
        Dim priorities As New List(Of PriorityInfo)

        Dim prio As PriorityInfo = service.CreateItem()
        With prio
            .Name = stdPriorUltralow
            .Color = ColorPalette.colLowest

        End With
        priorities.Add(prio)

        prio = service.CreateItem()
        With prio
            .Name = stdPriorLaterthough
            .Color = ColorPalette.colLow
        End With
        priorities.Add(prio)

        prio = service.CreateItem()
        With prio
            .Name = stdPriorNone
            .Color = ColorPalette.colWindows
        End With
        priorities.Add(prio)

        prio = service.CreateItem()
        With prio
            .Name = stdPriorHigh
            .Color = ColorPalette.colHigh
        End With
        priorities.Add(prio)

        prio = service.CreateItem()
        With prio
            .Name = stdPriorNormal
            .Color = ColorPalette.colHighest
        End With
        priorities.Add(prio)

        ' The change set is built before CreateNewItems writes the items to the database.
        DataModels.ModelPriorities.BuildChangeSet(priorities, TaskStateFlags.Checked, Nothing)

        ' create the new priorities in the db
        DataModels.ModelPriorities.CreateNewItems(priorities)

        ' set the new default prio
        Dim settingsService As SettingsEntity = DataAccess.DbManager.Handle.Settings
        Dim oS As RecurrenceSettings = settingsService.GetData()

        ' Index 2 is the third item created, the one named with txtNoPriority.
        oS.DefaultPriorityGuid = priorities(2).Guid


        SettingsSaver.Save(oS)

        ' The lookup keys map to list positions 2, 4 and 0. These are the items named
        ' txtNoPriority, txtNormalPriority and the ultralow text, respectively.
        prios.Add(Msg.PriorNone, priorities.Item(2).Guid)
        prios.Add(Msg.PriorHigh, priorities.Item(4).Guid)
        prios.Add(Msg.PriorLow, priorities.Item(0).Guid)

    End Sub

#End Region

End Class
