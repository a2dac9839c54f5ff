' Holds one date-based filter condition as a record: a target column, an optional date, an
' eDateType choosing the comparison, two inclusion flags, a link Guid and a trashed flag. The
' constructor is private, so records come only from Create, RecordFromRow or CopyFrom. Public
' setters report the matching FilterDataDatetimeValueTable column through OnPropertyChange before
' storing the value, while the factories and SetValueAt write fields directly. GetValueAt and
' SetValueAt map column positions 0 to 7 onto the fields in the same order in which the table
' lists its columns.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Friend Class FilterDataDatetimeValue2

  Inherits FilterConditions

  ''' <summary>
  ''' Returns True only for AfterOrOn, BeforeOrOn and EqualTo (13 to 15); for example, DateType =
  ''' BeforeOrOn gives True, while Last7Days, Invalid or any other value gives False.
  ''' </summary>
  Public Function IsInclusiveDate() As Boolean
    Select Case DateType
      Case eDateType.AfterOrOn, eDateType.BeforeOrOn, eDateType.EqualTo
        Return True
      Case Else
        Return False
    End Select
  End Function

#Region " Constructor "

  ''' <summary>
  ''' Leaves every field at an empty default (empty Guids, empty string, no date, eDateType.Invalid,
  ''' flags False) so that each factory starts from the same state before filling or copying values.
  ''' </summary>
  Private Sub New(ByVal context As ConnectionContext)
    MyBase.New(context)

    m_Guid = System.Guid.Empty
    m_LogicGuid = System.Guid.Empty
    m_Column = ""
    m_DateValue = Nothing
    m_DateType = eDateType.Invalid
    m_IncludeNull = False
    m_IncludeExpired = False

    m_Trashed = False

  End Sub

#End Region

  ''' <summary> The table object for this row object.</summary>
  Protected Overrides ReadOnly Property TableInternal() As TableBase2(Of FilterRecord)
    Get
      Return Repository.FilterDataDatetimeValue.AbstractTable
    End Get
  End Property

  ''' <summary> The table object for this row object.</summary>
  Public ReadOnly Property Table() As FilterDataDatetimeValueTable
    Get
      Return Repository.FilterDataDatetimeValue
    End Get
  End Property

  Private m_Guid As System.Guid

  ''' <summary> The primary key for this row.</summary>
  Public Overrides ReadOnly Property Guid As System.Guid
    Get
      Return m_Guid
    End Get
  End Property

  Private m_LogicGuid As System.Guid

  ''' <summary>
  ''' The Guid of an entry to preserve its position in case the filter contains a Parent or Child logic
  ''' </summary>
  Public Property LogicGuid() As System.Guid
    Get

      Return m_LogicGuid
    End Get
    Set(ByVal Value As System.Guid)

      ' The change is reported before the field is assigned, so OnPropertyChange runs while the
      ' old value is still stored; every setter in this class keeps that order.
      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.LogicGuid)
      m_LogicGuid = Value

    End Set
  End Property
  Private m_Column As String

  Public Property Column() As String
    Get

      Return m_Column
    End Get
    Set(ByVal Value As String)

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.Column)
      m_Column = Value

    End Set
  End Property
  Private m_DateValue As System.Nullable(Of System.DateTime)

  Public Property DateValue() As System.Nullable(Of System.DateTime)
    Get

      Return m_DateValue
    End Get
    Set(ByVal Value As System.Nullable(Of System.DateTime))

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.DateValue)
      m_DateValue = Value

    End Set
  End Property
  Private m_DateType As eDateType

  Public Property DateType() As eDateType
    Get

      Return m_DateType
    End Get
    Set(ByVal Value As eDateType)

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.DateType)
      m_DateType = Value

    End Set
  End Property
  Private m_IncludeNull As Boolean

  Public Property IncludeNull() As Boolean
    Get

      Return m_IncludeNull
    End Get
    Set(ByVal Value As Boolean)

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.IncludeNull)
      m_IncludeNull = Value

    End Set
  End Property
  Private m_IncludeExpired As Boolean


  Public Property IncludeExpired() As Boolean
    Get

      Return m_IncludeExpired
    End Get
    Set(ByVal Value As Boolean)

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.IncludeExpired)
      m_IncludeExpired = Value

    End Set
  End Property

  Private m_Trashed As Boolean


  ''' <summary>
  ''' Its setter reports the Trashed column like the other setters, but the index-based setter at
  ''' position 7 goes through SetTrashed instead of assigning m_Trashed.
  ''' </summary>
  Protected Overrides Property IsTrashedInternal As Boolean
    Get
      Return m_Trashed
    End Get
    Set(ByVal Value As Boolean)

      Me.OnPropertyChange(FilterDataDatetimeValueTable.ColumnDefinitions.Trashed)
      m_Trashed = Value

    End Set
  End Property


#Region " GetPropertyValue "

  ''' <summary>
  ''' Entry n of each array must read or write the field at position n of the table's column list,
  ''' so adding or reordering a column means changing both arrays, the table list and
  ''' ColumnDefinitions together.
  ''' </summary>
  Private Shared ReadOnly PropertyGetters() As Func(Of FilterDataDatetimeValue2, Object)

  Private Shared ReadOnly PropertySetters() As Action(Of FilterDataDatetimeValue2, Object)

  Shared Sub New()
    ' DateType is handed out as a boxed Integer (AfterOrOn gives 13), and the setter at index 4
    ' casts such a value back to eDateType.
    PropertyGetters = New Func(Of FilterDataDatetimeValue2, Object)() {
      Function(item) item.m_Guid,
      Function(item) item.m_LogicGuid,
      Function(item) item.m_Column,
      Function(item) item.m_DateValue,
      Function(item) CInt(item.m_DateType),
      Function(item) item.m_IncludeNull,
      Function(item) item.m_IncludeExpired,
      Function(item) item.m_Trashed
    }
    PropertySetters = New Action(Of FilterDataDatetimeValue2, Object)() {
      Sub(item, value) item.m_Guid = CType(value, System.Guid),
      Sub(item, value) item.m_LogicGuid = CType(value, System.Guid),
      Sub(item, value) item.m_Column = CStr(value),
      Sub(item, value) item.m_DateValue = CType(value, System.Nullable(Of System.DateTime)),
      Sub(item, value) item.m_DateType = CType(value, eDateType),
      Sub(item, value) item.m_IncludeNull = CBool(value),
      Sub(item, value) item.m_IncludeExpired = CBool(value),
      Sub(item, value) item.SetTrashed(CBool(value))
    }
  End Sub

  ''' <summary>
  ''' An index outside 0 to 7 throws IndexOutOfRangeException from the array access.
  ''' </summary>
  Protected Overrides Function GetValueAt(ByVal index As Integer) As Object
    Return PropertyGetters(index).Invoke(Me)
  End Function

  Protected Overrides Sub SetValueAt(ByVal index As Integer, ByVal value As Object)
    PropertySetters(index).Invoke(Me, value)
  End Sub

#End Region

  ''' <summary>
  ''' Reads each field from the DataRow through its column definition and assigns it directly, so
  ''' loading a row raises no OnPropertyChange calls and bypasses SetTrashed.
  ''' </summary>
  Public Shared Function RecordFromRow(ByVal context As ConnectionContext, ByVal row As DataRow) As FilterDataDatetimeValue2
    Dim record As New FilterDataDatetimeValue2(context)
    With record
      .m_Guid = CType(row(FilterDataDatetimeValueTable.ColumnDefinitions.Guid), System.Guid)
      .m_LogicGuid = CType(row(FilterDataDatetimeValueTable.ColumnDefinitions.LogicGuid), System.Guid)
      .m_Column = CStr(row(FilterDataDatetimeValueTable.ColumnDefinitions.Column))
      .m_DateValue = CType(row(FilterDataDatetimeValueTable.ColumnDefinitions.DateValue), System.Nullable(Of System.DateTime))
      .m_DateType = CType(row(FilterDataDatetimeValueTable.ColumnDefinitions.DateType), eDateType)
      .m_IncludeNull = CBool(row(FilterDataDatetimeValueTable.ColumnDefinitions.IncludeNull))
      .m_IncludeExpired = CBool(row(FilterDataDatetimeValueTable.ColumnDefinitions.IncludeExpired))
      .m_Trashed = CBool(row(FilterDataDatetimeValueTable.ColumnDefinitions.Trashed))
    End With
    Return record
  End Function

  Protected Overrides Function CloneBase(ByVal options As CopyOptions) As FilterRecord
    ' Both clone paths pass this record's own Repository as the context of the copy.
    Return CopyFrom(Repository, Me, options)
  End Function

  Public Function Clone(Optional ByVal options As CopyOptions = CopyOptions.None) As FilterDataDatetimeValue2
    Return CopyFrom(Repository, Me, options)
  End Function

  ''' <summary>
  ''' Copies the eight fields first and the base-class values last, through CopyBaseValues with the
  ''' given options; source must not be Nothing, because its fields are read without a check.
  ''' </summary>
  Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As FilterDataDatetimeValue2, Optional ByVal options As CopyOptions = CopyOptions.None) As FilterDataDatetimeValue2
    Dim record As New FilterDataDatetimeValue2(context)
    With record
      .m_Guid = source.m_Guid
      .m_LogicGuid = source.m_LogicGuid
      .m_Column = source.m_Column
      .m_DateValue = source.m_DateValue
      .m_DateType = source.m_DateType
      .m_IncludeNull = source.m_IncludeNull
      .m_IncludeExpired = source.m_IncludeExpired
      .m_Trashed = source.m_Trashed
      .CopyBaseValues(options, source)
    End With
    Return record
  End Function

  ''' <summary>
  ''' Unlike RecordFromRow and CopyFrom, this factory calls InitializeNew once the constructor's
  ''' defaults are in place.
  ''' </summary>
  Public Shared Function Create(ByVal context As ConnectionContext) As FilterDataDatetimeValue2
    Dim record As New FilterDataDatetimeValue2(context)
    record.InitializeNew()
    Return record
  End Function

  ''' <summary>
  ''' Stored by number: GetValueAt returns CInt of the value and RecordFromRow casts the stored
  ''' value back, so renumbering a member changes how existing values read.
  ''' </summary>
  Public Enum eDateType As Integer
    Invalid = 0
    Today = 1
    Tomorrow = 2
    Yesterday = 3
    InNext7Days = 4
    InNext14Days = 5
    ThisWeek = 6
    InOneMonth = 7
    ThisMonth = 8
    Last7Days = 9
    Last30Days = 10
    Expired = 11
    NotSet = 12
    AfterOrOn = 13
    BeforeOrOn = 14
    EqualTo = 15
  End Enum

End Class
