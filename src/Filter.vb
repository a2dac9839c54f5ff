''' <summary>
''' Holds one filter record's column values in private fields and gives both typed and
''' column-numbered access to them. Each public setter calls SetValueInEditScope with its column
''' number before changing the field, while the getFunctions and setFunctions arrays let the base
''' class read and write the fields by column number through GetValue and SetValue. Instances come
''' from FromRecord (filled from a DataRow), CopyFrom (field copy followed by CloneInternal) or
''' Create (defaults plus RegisterNew).
''' </summary>
Friend Class Filter
    Inherits ArchivableRecord

    ''' <summary>
    ''' The constructor is private, so FromRecord, CopyFrom (reached through Clone and
    ''' CloneWithMode) and Create are the only ways to get an instance.
    ''' </summary>
    Private Sub New(repository As ConnectionContext)
        MyBase.New(repository)
    End Sub

    ''' <summary>
    ''' Gives the base class the same filters table that Table returns, but through its
    ''' AbstractTable view typed for FilterRecord.
    ''' </summary>
    Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
        Get
            Return Me.Repository.Filters.AbstractTable
        End Get
    End Property

    Public ReadOnly Property Table As FilterTable2
        Get
            Return Me.Repository.Filters
        End Get
    End Property

    ''' <summary>
    ''' There is no setter; m_Guid is written only by FromRecord, CopyFrom and slot 0 of
    ''' setFunctions.
    ''' </summary>
    Public Overrides ReadOnly Property Guid As System.Guid
        Get
            Return Me.m_Guid
        End Get
    End Property
    Private m_Guid As System.Guid = System.Guid.Empty

#Region "Column Values"

    Public Property Name As String
        Get
            Return Me.m_Name
        End Get
        Set(value As String)
            ' The base call gets the column number and runs before the field changes; every setter
            ' in this region follows the same order.
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.Name)
            Me.m_Name = value
        End Set
    End Property
    Private m_Name As String = ""

    Public Property LogicGuid As System.Guid
        Get
            Return Me.m_FilterLogicGuid
        End Get
        Set(value As System.Guid)
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.LogicGuid)
            Me.m_FilterLogicGuid = value
        End Set
    End Property
    Private m_FilterLogicGuid As System.Guid = Nothing

    Public Enum eMain_ViewMode
        SelectedToDoList = 0
        SelectedToDoListAndSubLists = 1
        AllToDoLists = 2
    End Enum

    ''' <summary>
    ''' A null value means no view mode is stored; the column value itself is the enum's integer.
    ''' </summary>
    Public Property ViewMode As Nullable(Of eMain_ViewMode)
        Get
            Return Me.m_ViewMode
        End Get
        Set(value As Nullable(Of eMain_ViewMode))
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.ViewMode)
            Me.m_ViewMode = value
        End Set
    End Property
    Private m_ViewMode As Nullable(Of eMain_ViewMode) = Nothing

    Public Property Position As Integer
        Get
            Return Me.m_Position
        End Get
        Set(value As Integer)
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.Position)
            Me.m_Position = value
        End Set
    End Property
    Private m_Position As Integer = 0

    Public Property NextSiblingGuid As Nullable(Of System.Guid)
        Get
            Return Me.m_NextSiblingGuid
        End Get
        Set(value As Nullable(Of System.Guid))
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.NextSiblingGuid)
            Me.m_NextSiblingGuid = value
        End Set
    End Property
    Private m_NextSiblingGuid As Nullable(Of System.Guid) = Nothing

    Protected Overrides Property IsTrashedInternal As Boolean
        Get
            Return Me.m_Trashed
        End Get
        Set(value As Boolean)
            ' SetValueInEditScope is called with the Trashed column; the setFunctions slot for
            ' this column goes through SetTrashed instead.
            MyBase.SetValueInEditScope(FilterTable2.ColNumbers.Trashed)
            Me.m_Trashed = value
        End Set
    End Property
    Private m_Trashed As Boolean = False
#End Region

    ''' <summary>
    ''' GetValue indexes this array directly by column number, so each entry's position must equal
    ''' its column's number, and a number outside the seven entries throws IndexOutOfRangeException.
    ''' ViewMode is returned as a nullable Integer; for example AllToDoLists gives 2 and a null mode
    ''' gives Nothing.
    ''' </summary>
    Private Shared ReadOnly getFunctions As Func(Of Filter, Object)() = New Func(Of Filter, Object)() _
                          {
                              Function(item) item.m_Guid,
                              Function(item) item.m_Name,
                              Function(item) item.m_FilterLogicGuid,
                              Function(item) If(item.m_ViewMode.HasValue, New Nullable(Of Integer)(item.m_ViewMode.GetValueOrDefault), Nothing),
                              Function(item) item.m_Position,
                              Function(item) item.m_NextSiblingGuid,
                              Function(item) item.m_Trashed
                          }
    ''' <summary>
    ''' These write the fields directly and skip SetValueInEditScope, except the last entry, which
    ''' calls SetTrashed. For ViewMode, a boxed 1 becomes SelectedToDoListAndSubLists and Nothing
    ''' leaves the mode null.
    ''' </summary>
    Private Shared ReadOnly setFunctions As Action(Of Filter, Object)() = New Action(Of Filter, Object)() _
                          {
                              Sub(item, value) item.m_Guid = CType(value, System.Guid),
                              Sub(item, value) item.m_Name = CType(value, String),
                              Sub(item, value) item.m_FilterLogicGuid = CType(value, System.Guid),
                              Sub(item, value) item.m_ViewMode = If(value IsNot Nothing, New Nullable(Of eMain_ViewMode)(CType(value, eMain_ViewMode)), Nothing),
                              Sub(item, value) item.m_Position = CType(value, Integer),
                              Sub(item, value) item.m_NextSiblingGuid = CType(value, Nullable(Of System.Guid)),
                              Sub(item, value) item.SetTrashed(CType(value, Boolean))
                          }
    Protected Overrides Function GetValue(column As Integer) As Object
        Return getFunctions(column).Invoke(Me)
    End Function
    Protected Overrides Sub SetValue(column As Integer, value As Object)
        setFunctions(column).Invoke(Me, value)
    End Sub

    ''' <summary>
    ''' Reads every column by its number and assigns the fields directly, so no edit-scope calls are
    ''' made and RegisterNew is not called.
    ''' </summary>
    Public Shared Function FromRecord(repository As ConnectionContext, row As DataRow) As Filter
        Dim item As New Filter(repository)

        item.m_Guid = CType(row(FilterTable2.ColNumbers.Guid), System.Guid)
        item.m_Name = CType(row(FilterTable2.ColNumbers.Name), String)
        item.m_FilterLogicGuid = CType(row(FilterTable2.ColNumbers.LogicGuid), System.Guid)
        item.m_ViewMode = If(row(FilterTable2.ColNumbers.ViewMode) IsNot Nothing, New Nullable(Of eMain_ViewMode)(CType(row(FilterTable2.ColNumbers.ViewMode), Filter.eMain_ViewMode)), Nothing)
        item.m_Position = CType(row(FilterTable2.ColNumbers.Position), Integer)
        item.m_NextSiblingGuid = CType(row(FilterTable2.ColNumbers.NextSiblingGuid), System.Guid?)
        item.m_Trashed = CType(row(FilterTable2.ColNumbers.Trashed), Boolean)

        Return item
    End Function

    ''' <summary>
    ''' Both this override and Clone copy through CopyFrom using this record's repository.
    ''' </summary>
    Protected Overrides Function CloneWithMode(flags As CopyOptions) As FilterRecord
        Return Filter.CopyFrom(Me.Repository, Me, flags)
    End Function

    Public Function Clone(Optional flags As CopyOptions = CopyOptions.None) As Filter
        Return Filter.CopyFrom(Me.Repository, Me, flags)
    End Function

    Public Shared Function CopyFrom(repository As ConnectionContext, source As Filter, Optional flags As CopyOptions = CopyOptions.None) As Filter
        Dim item As New Filter(repository)

        ' The Guid is copied as well, so the copy keeps the source's identity; CloneInternal then
        ' gets the flags and the source after every field is set.
        item.m_Guid = source.m_Guid
        item.m_Name = source.m_Name
        item.m_FilterLogicGuid = source.m_FilterLogicGuid
        item.m_ViewMode = source.m_ViewMode
        item.m_Position = source.m_Position
        item.m_NextSiblingGuid = source.m_NextSiblingGuid
        item.m_Trashed = source.m_Trashed

        item.CloneInternal(flags, source)

        Return item
    End Function

    ''' <summary>
    ''' The fields keep their initial values (empty name, position 0, null view mode, not trashed)
    ''' before RegisterNew is called.
    ''' </summary>
    Public Shared Function Create(repository As ConnectionContext) As Filter
        Dim item As New Filter(repository)
        item.RegisterNew()
        Return item
    End Function
End Class
