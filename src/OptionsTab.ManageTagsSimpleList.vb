' A dialog for managing one kind of list, chosen by calling SetType before it is shown. SetType
' sets the header, the default-value combo and mKupaTagova, the data model that this class and its
' base class work on. ShowContexts, ShowTypes and ShowFilters each call SetType and then
' ShowByType. LoadValueEditor fills and selects the default-value combo from the model settings.
' For contexts and types, FormClosed writes the chosen default back to those settings.
' LoadValueEditor, FormClosed, CreateListEditor and GetValidDefaultValue all branch on mListType,
' so it must be set before any of them runs.
Partial Friend Class ListManagementForm
    Inherits ManagedFormBase

    Public Enum eListType
        Contexts = 0
        Types = 1
        Filters = 2
        Priorities = 3
        Statuses = 4
        Contacts = 5
    End Enum

    ''' <summary>
    ''' Only SetType writes this field. If SetType never runs, it stays at Contexts (0), while
    ''' mKupaTagova and the combo setup stay unset.
    ''' </summary>
    Private mListType As eListType

    ''' <summary>
    ''' The designer controls exist only after InitializeComponent, so copying each one into its
    ''' matching double-underscore field has to come after it.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.__lvList = Me.lvList
        Me.__btnAdd = Me.btnAdd
        Me.__btnEdit = Me.btnEdit
        Me.__btnDelete = Me.btnDelete
        Me.__btnMoveUp = Me.btnMoveUp
        Me.__btnMoveDown = Me.btnMoveDown
        Me.__chkUseColors = Me.chkUseColors
        Me.__btnColor = Me.btnColor
        Me.__cmbColoringMode = Me.cmbColoringMode
        Me.__btnClose = Me.btnClose
    End Sub

    ''' <summary>
    ''' Only Contexts and Types save anything here. The selected default's Id goes into the settings
    ''' column of the model held in mKupaTagova, and its Name is stored separately. Filters,
    ''' Priorities, Statuses and Contacts save nothing in this handler.
    ''' </summary>
    Private Sub frmManageListCommon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Select Case Me.mListType
            Case eListType.Contexts
                DataModels.ModelSettings.Set(Me.mKupaTagova, ColumnIndex.DefaultContextGuid2, Me.cmbDefaultValue.GetSelected().Id)
                DataModels.ModelSettings.UpdateDefaultContextName(Me.cmbDefaultValue.GetSelected().Name)

            Case eListType.Types
                DataModels.ModelSettings.Set(Me.mKupaTagova, ColumnIndex.DefaultTypeGuid2, Me.cmbDefaultValue.GetSelected().Id)
                DataModels.ModelSettings.UpdateDefaultTypeName(Me.cmbDefaultValue.GetSelected().Name)

        End Select

    End Sub

    ''' <summary>
    ''' SetType runs first so that the header, the combo tag and the model are ready before
    ''' ShowByType uses them.
    ''' </summary>
    Public Sub ShowContexts(ByVal form As System.Windows.Forms.Form)
        Me.SetType(eListType.Contexts)
        Me.ShowByType(form)

    End Sub


    Public Sub ShowTypes(ByVal form As System.Windows.Forms.Form)
        Me.SetType(eListType.Types)
        Me.ShowByType(form)

    End Sub


    Public Sub ShowFilters(ByVal form As System.Windows.Forms.Form)
        Me.SetType(eListType.Filters)
        Me.ShowByType(form)
    End Sub

    ''' <summary>
    ''' The base load runs first. After that, Types and Contexts fill cmbDefaultValue from their
    ''' model's null item. When the matching simple-filter setting is on, the combo selects the
    ''' fixed BarItemTag(False, True, False) entry. Otherwise it selects the Guid stored in
    ''' settings.
    ''' </summary>
    Protected Overrides Sub LoadValueEditor(ByVal sender As Object, ByVal changes As ChangeSet3)

        MyBase.LoadValueEditor(sender, changes)
        Select Case Me.mListType
            Case eListType.Types
                DataModels.ModelTypes.GetNullItem().Update(Me.cmbDefaultValue, True)

                Dim selected As BarItemTag
                If DataModels.ModelSettings.IsSimpleTypeFilter() Then

                    selected = New BarItemTag(False, True, False)

                Else

                    selected = New BarItemTag(DataModels.ModelSettings.Get(Me.mKupaTagova, ColumnIndex.DefaultTypeGuid2, False))

                End If
                Me.cmbDefaultValue.SetSelectedById(selected)

                Dim xx As TaskColumns
                xx = DataModels.ModelColumns.GetColumnInfo(TaskColumns.eColumns.Type)

                ' A custom column name replaces both the window caption and the header title with
                ' text built from that name.
                If xx.HasCustomName Then

                    Me.Text = MessageBoxHelper.GetString("mtDefIgn_UserColumnName", New Object() {xx.DisplayName})
                    Me.FormHeader.Title = MessageBoxHelper.GetString("mtDefIgn_UserColumnNameT", New Object() {xx.DisplayName})

                Else

                    ' Without a custom name, the caption goes back to the header title that
                    ' SetType built.
                    Me.Text = Me.FormHeader.Title

                End If

            Case eListType.Contexts
                DataModels.ModelContexts.GetNullItem().Update(Me.cmbDefaultValue, True)

                Dim selected As BarItemTag
                If DataModels.ModelSettings.IsSimpleContextFilter() Then

                    selected = New BarItemTag(False, True, False)

                Else

                    selected = New BarItemTag(DataModels.ModelSettings.Get(Me.mKupaTagova, ColumnIndex.DefaultContextGuid2, False))

                End If
                Me.cmbDefaultValue.SetSelectedById(selected)
                Dim aa As TaskColumns

                aa = DataModels.ModelColumns.GetColumnInfo(TaskColumns.eColumns.Context)

                If aa.HasCustomName Then

                    Me.Text = MessageBoxHelper.GetString("mtDefIgn_UserColumnName", New Object() {aa.DisplayName})

                    Me.FormHeader.Title = MessageBoxHelper.GetString("mtDefIgn_UserColumnNameT", New Object() {aa.DisplayName})

                Else

                    Me.Text = Me.FormHeader.Title

                End If

            ' Filters has no case here, so its combo stays hidden and unfilled, as SetType left
            ' it.
            Case eListType.Priorities, eListType.Statuses, eListType.Contacts
                Me.LoadValueListDefault()

        End Select

    End Sub

    ''' <summary>
    ''' Sets mListTypeSet together with mListType and then sets up the form for that kind. Types and
    ''' Contexts differ only in their column, image, settings column, add/edit and combo kinds, and
    ''' model.
    ''' </summary>
    Private Sub SetType(ByVal listType As eListType)

        Me.mListType = listType
        Me.mListTypeSet = True

        Select Case Me.mListType

            Case eListType.Types
                Dim xx As TaskColumns
                xx = DataModels.ModelColumns.GetColumnInfo(TaskColumns.eColumns.Type)
                Me.FormHeader.Title = MessageBoxHelper.GetString("ftManageSimpleTit", New Object() {xx.DisplayNameEscapedMnemonics})
                Me.FormHeader.Description = MessageBoxHelper.GetString("ftManageSimple", New Object() {xx.DisplayNameEscapedMnemonics.ToLower})
                Me.FormHeader.Image = My.Resources.Resources.Label_48_Shadow

                ' The combo's Tag holds the settings column that its default value belongs to.
                Me.cmbDefaultValue.Tag = ColumnIndex.DefaultTypeGuid2
                Me.__cmbCombo1 = Me.cmbDefaultValue

                Me.lblDefaultValue.Text = MessageBoxHelper.GetString("mtDefIgn_Parent", New Object() {xx.DisplayNameEscapedMnemonics.ToLower})

                Me.mStaticType = Tellenia.Stdlw.eSimpleAddEditType.Type
                Me.mComboType = Tellenia.frmSelectNewValueFromCombo_eComboType.Type

                Me.mKupaTagova = DataModels.ModelTypes

            Case eListType.Contexts
                Dim aa As TaskColumns
                aa = DataModels.ModelColumns.GetColumnInfo(TaskColumns.eColumns.Context)
                Me.FormHeader.Title = MessageBoxHelper.GetString("ftManageSimpleTit", New Object() {aa.DisplayNameEscapedMnemonics})

                Me.FormHeader.Description = MessageBoxHelper.GetString("ftManageSimple", New Object() {aa.DisplayNameEscapedMnemonics.ToLower})

                Me.FormHeader.Image = My.Resources.Resources.Context_Shadow_48


                Me.cmbDefaultValue.Tag = ColumnIndex.DefaultContextGuid2
                Me.__cmbCombo1 = Me.cmbDefaultValue

                Me.lblDefaultValue.Text = MessageBoxHelper.GetString("mtDefIgn_Parent", New Object() {aa.DisplayNameEscapedMnemonics.ToLower})

                Me.mStaticType = Tellenia.Stdlw.eSimpleAddEditType.Context
                Me.mComboType = Tellenia.frmSelectNewValueFromCombo_eComboType.Context
                Me.mKupaTagova = DataModels.ModelContexts

            ' Filters hide the default-value controls and the colour column and use fixed English
            ' text rather than resource strings.
            Case eListType.Filters

                Me.FormHeader.Title = "Manage Filters"
                Me.FormHeader.Description = "Add, edit, delete and reorder filters."
                Me.FormHeader.Image = My.Resources.Resources.Filter_48

                Me.mShowColorColumn = False
                Me.mKupaTagova = DataModels.ModelFilters

                Me.lblDefaultValue.Visible = False
                Me.cmbDefaultValue.Visible = False

            ' These three kinds are set up by the shared SetValueListType.
            Case eListType.Priorities, eListType.Statuses, eListType.Contacts
                Me.SetValueListType()

            ' Only reached with an integer cast outside the enum. The caption is still copied from
            ' whatever title is current.
            Case Else
                Logger.LogError("Unknown list type.", Nothing)

        End Select

        Text = Me.FormHeader.Title
    End Sub

    ''' <summary>
    ''' Filters use their own TaskFilterForm editor, and every other kind uses the base editor.
    ''' </summary>
    Protected Overrides Function CreateListEditor() As DesignerFormBase
        If Me.mListType = eListType.Filters Then
            Return New TaskFilterForm()
        Else
            Return MyBase.CreateListEditor()

        End If
    End Function

    ''' <summary>
    ''' Returns the combo's current selection unless its Id is among the items still waiting to be
    ''' added. A selection with no Id is always returned. For example, if the selected Id is G and
    ''' itemIdsToBeAdded holds G, then Contexts and Types fall back to BarItemTag(False, True,
    ''' False), and the other kinds fall back to a tag with a null Guid.
    ''' </summary>
    Protected Overrides Function GetValidDefaultValue(ByVal itemIdsToBeAdded As System.Collections.Generic.List(Of System.Guid)) As BarItemTag
        Dim emptyId As Guid? = Nothing
        Dim selected As BarItemTag

        selected = Me.cmbDefaultValue.GetSelected()

        If Not selected.Id.HasValue OrElse Not itemIdsToBeAdded.Contains(selected.Id.Value) Then

            Return selected

        End If

        'Fail-Safe
        If Me.mListType = eListType.Contexts Or Me.mListType = eListType.Types Then

            selected = New BarItemTag(False, True, False)
            Return selected

        Else

            ' emptyId is never assigned, so this tag always carries a null Id.
            Return New BarItemTag(emptyId)

        End If

    End Function

    Private Sub frmManageListCommon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Every list type uses the same frmManageListCommon placement, so they all share one saved
        ' position and size.
        AppContext.Settings.Helper.LoadPosSize(AppContext.Settings.Placements.frmManageListCommon, Me, True, True, True, False)
    End Sub

    Private Sub frmManageListCommon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saving in FormClosing keeps the placement that the next Load restores.
        AppContext.Settings.Helper.SavePosSize(AppContext.Settings.Placements.frmManageListCommon, Me)
    End Sub

End Class
