' An extender provider that adds a designer ToolTip property to controls, keeping each control's
' text in its own dictionary and mirroring it into an optional ToolTip component. SetToolTip
' updates the dictionary and then the current Provider. Assigning Provider blanks every stored tip
' on the old ToolTip, then copies all stored tips into the new one, so tips set before any
' provider exists still reach it. Enumerating the class yields the dictionary's pairs, which both
' provider-sync helpers walk.
Imports System.ComponentModel
Imports System.Drawing.Design

<ProvideProperty("ToolTip", GetType(System.Windows.Forms.Control))> _
<ToolboxItemFilter("System.Windows.Forms")> _
Friend Class ToolTipExtender
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.IExtenderProvider
    Implements IEnumerable(Of KeyValuePair(Of Control, String))

#Region "Private members"

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Holds direct control references; an entry leaves only when its tip is set to a value
    ''' TextHelper.IsNothingOrEmpty accepts.
    ''' </summary>
    Private tooltips As New Dictionary(Of Control, String)
    Private m_Provider As ToolTip

#End Region

#Region "Construction"

    <DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chaining to the parameterless constructor runs InitializeComponent before registering; a
        ' Nothing container just skips registration.
        MyClass.New()
        If Not container Is Nothing Then
            container.Add(Me)
        End If

    End Sub

    <DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The loop body runs at most once; owned components are released only on explicit
            ' disposal, and the Finally still runs base Dispose if that throws.
            While disposing
                If Not components Is Nothing Then
                    components.Dispose()
                End If
                Exit While
            End While
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    'Required by the Component Designer.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()

    End Sub

#End Region

#Region "Public interface"

    <DefaultValue(GetType(ToolTip), Nothing)> _
    Public Property Provider() As ToolTip
        Get
            Return Me.m_Provider
        End Get
        Set(ByVal value As ToolTip)
            ' Example: switching from ToolTip A to B with two stored controls sets both to empty
            ' on A, then sets both stored texts on B.
            While Not Me.m_Provider Is Nothing
                RemoveToolTipsFromProvider(Me.m_Provider)
                Exit While

            End While

            Me.m_Provider = value

            If Not value Is Nothing Then
                AddToolTipsToProvider(value)
            End If
        End Set
    End Property

    ' All the controls with tool tips
    Public Function GetExtendedControls() As IList(Of Control)
        ' ToList returns a new list, so callers can change it without touching the dictionary.
        Return tooltips.Keys.ToList()
    End Function

    ''' <summary>
    ''' Together with SetToolTip this forms the ToolTip property named in ProvideProperty, so these
    ''' attributes describe that designer property.
    ''' </summary>
    <Localizable(True),
     Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(UITypeEditor)),
     DefaultValue(GetType(String), Nothing)>
    Public Function GetToolTip(ByVal ctrl As Control) As String
        ' A Nothing control and a control with no entry both yield Nothing.
        While ctrl Is Nothing
            Return Nothing
        End While

        Dim tip As String = Nothing

        tooltips.TryGetValue(ctrl, tip)

        Return tip
    End Function

    Public Sub SetToolTip(ByVal ctrl As Control, ByVal tipText As String)
        If ctrl Is Nothing Then
            Return
        End If

        ' The provider below still receives tipText exactly as passed, even when the entry was
        ' removed instead of stored.
        If (Not TextHelper.IsNothingOrEmpty(tipText)) Then
            Me.tooltips(ctrl) = tipText
        Else
            Me.tooltips.Remove(ctrl)
        End If

        Dim currentProvider As ToolTip = Me.Provider

        If (Not currentProvider Is Nothing) Then
            currentProvider.SetToolTip(ctrl, tipText)
        End If

    End Sub

    Private Sub AddToolTipsToProvider(ByVal toolTipProvider As ToolTip)
        ArgumentGuard.c(toolTipProvider, StringTable.a(127746))

        Dim entry As KeyValuePair(Of Control, String)

        ' Iterates this class's own enumerator, that is, the stored control and text pairs.
        For Each entry In Me
            toolTipProvider.SetToolTip(entry.Key, entry.Value)
        Next

    End Sub

    Private Sub RemoveToolTipsFromProvider(ByVal toolTipProvider As ToolTip)
        ArgumentGuard.c(toolTipProvider, StringTable.a(127746))

        Dim entry As KeyValuePair(Of Control, String)

        For Each entry In Me
            ' Writes String.Empty per control but leaves the dictionary intact, so a later
            ' provider can receive the same tips.
            toolTipProvider.SetToolTip(entry.Key, String.Empty)
        Next

    End Sub

#End Region

#Region "Implementations"

#Region "IEnumerable implementation"

    Public Function GetEnumerator() As IEnumerator(Of KeyValuePair(Of Control, String)) Implements IEnumerable(Of System.Collections.Generic.KeyValuePair(Of System.Windows.Forms.Control, String)).GetEnumerator
        ' Hands out the dictionary's enumerator, so changing tooltips during a For Each over this
        ' class throws.
        Return TryCast(Me.tooltips.GetEnumerator(), IEnumerator(Of KeyValuePair(Of Control, String)))
    End Function

    Private Function System_Collections_IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Me.GetEnumerator
    End Function

#End Region

#Region "IExtenderProvider implementation"

    ''' <summary>
    ''' Only Control instances pass the TryCast; for those, the result also requires the object to
    ''' be neither a ToolTip nor a ToolTipExtender.
    ''' </summary>
    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        Dim ctrl As Control = TryCast(extendee, Control)

        While Not ctrl Is Nothing
            Return Not (TypeOf extendee Is ToolTip OrElse TypeOf extendee Is ToolTipExtender)
        End While

        Return False
    End Function

#End Region

#End Region

End Class
