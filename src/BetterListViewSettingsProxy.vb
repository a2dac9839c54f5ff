' Wraps one list view control and exposes a chosen set of its settings as properties, most of
' which read from and write straight to that control, so the object keeps almost no state of its
' own. Several booleans are translated to and from the control's enum or numeric settings, so a
' round trip can lose values a boolean cannot express. The expandable converter lets a property
' grid show these settings as nested, editable entries. The control must be supplied at
' construction and cannot be replaced afterwards.
Imports ComponentOwl.BetterListView

<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
Friend Class BetterListViewSettingsProxy
    ''' <summary>
    ''' Unlike the other properties, this flag is kept in this object and is never forwarded to the
    ''' control; the constructor starts it as True.
    ''' </summary>
    Friend Property ShowNumbersRecursive() As Boolean
        Get
            Return m_bShowNumbersRecursive
        End Get
        Set
            m_bShowNumbersRecursive = value
        End Set
    End Property

    Private m_bShowNumbersRecursive As Boolean

    Public Sub New(ByVal xui As ListViewControl)
        MyBase.New()

        Me.ShowNumbersRecursive = True
        ' Rejects a null control before it is stored, so every forwarding property below can rely
        ' on the field being set.
        ArgumentGuard.NotNull(xui, StringTable.GetString(85492))
        Me.m_xuiListView = xui
    End Sub

    Private ReadOnly m_xuiListView As ListViewControl

#Region "Public Properties"
#Region "General - Actions"
    <System.ComponentModel.DefaultValue(GetType(ComponentOwl.BetterListView.BetterListViewEmptyText), Nothing)> _
    Public Property EmptyText() As ComponentOwl.BetterListView.BetterListViewEmptyText
        Get
            Return Me.m_xuiListView.EmptyText
        End Get
        Set
            Me.m_xuiListView.EmptyText = value
        End Set
    End Property

    Public Property SingleClickEditing() As Boolean
        Get
            ' Only SingleClick activation reads as true; every other activation mode reads as
            ' false.
            Return (Me.m_xuiListView.LabelEditActivation = ComponentOwl.BetterListView.BetterListViewLabelEditActivation.SingleClick)
        End Get
        Set
            ' Clearing the flag writes None rather than restoring the previous mode, so any other
            ' activation mode the control had is lost.
            Me.m_xuiListView.LabelEditActivation = If(value, BetterListViewLabelEditActivation.SingleClick, BetterListViewLabelEditActivation.None)
        End Set
    End Property
#End Region
#Region "General - Grouping & Sorting"
    <System.ComponentModel.DefaultValue(GetType(ComponentOwl.BetterListView.BetterListViewSortList), Nothing)> _
    Public Property SortList() As ComponentOwl.BetterListView.BetterListViewSortList
        Get
            Return Me.m_xuiListView.SortList
        End Get
        Set
            Me.m_xuiListView.SortList = value
        End Set
    End Property
#End Region
#Region "General - Looks"
    Public Property ShowGridLines() As Boolean
        Get
            ' Only full grid lines read as true; vertical lines or any other setting read as
            ' false.
            Return (Me.m_xuiListView.GridLines = ComponentOwl.BetterListView.BetterListViewGridLines.Grid)
        End Get
        Set
            ' Turning the flag off leaves vertical lines rather than no lines at all.
            Me.m_xuiListView.GridLines = If(value, BetterListViewGridLines.Grid, BetterListViewGridLines.Vertical)
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), Nothing)> _
    Public Property ForeColorRows() As Color
        Get
            ' The control is cast to its base type to reach the item fore colour, which is shown
            ' here under a row-oriented name.
            Return DirectCast(Me.m_xuiListView, BetterListViewBase).ForeColorItems
        End Get
        Set
            DirectCast(Me.m_xuiListView, BetterListViewBase).ForeColorItems = value
        End Set
    End Property

    Public Property MultilineRowsEnabled() As Boolean
        Get
            ' Any limit above one reads as enabled, so a limit of 3 reads true.
            Return (Me.m_xuiListView.LayoutItemsDetailsColumns.MaximumTextLines > 1)
        End Get
        Set
            ' Enabling always writes 2 and disabling writes 1, so an earlier limit such as 3 is
            ' not kept once the flag is set.
            Dim desiredLinesCount As Integer = If(value, 2, 1)
            Me.m_xuiListView.LayoutItemsDetailsColumns.MaximumTextLines = desiredLinesCount
        End Set
    End Property
#End Region
#Region "Behavior"
    <System.ComponentModel.DefaultValue(GetType(ComponentOwl.BetterListView.BetterListViewSearchSettings), Nothing)> _
    Public Property SearchSettings() As ComponentOwl.BetterListView.BetterListViewSearchSettings
        Get
            Return Me.m_xuiListView.SearchSettings
        End Get
        Set
            Me.m_xuiListView.SearchSettings = value
        End Set
    End Property
#End Region
#Region "Dragging & Dropping"
    Public Property ItemDropDisplayMixed() As Boolean
        Get
            Return Me.m_xuiListView.ItemDropDisplayMixed
        End Get
        Set
            Me.m_xuiListView.ItemDropDisplayMixed = value
        End Set
    End Property

    Public Property ItemReorderOptions() As ComponentOwl.BetterListView.BetterListViewItemReorderOptions
        Get
            Return Me.m_xuiListView.ItemReorderOptions
        End Get
        Set
            Me.m_xuiListView.ItemReorderOptions = value
        End Set
    End Property
    Public Property ItemReorderMode() As ComponentOwl.BetterListView.BetterListViewItemReorderMode
        Get
            Return Me.m_xuiListView.ItemReorderMode
        End Get
        Set
            Me.m_xuiListView.ItemReorderMode = value
        End Set
    End Property
#End Region
#End Region
End Class
