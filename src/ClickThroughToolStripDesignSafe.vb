Imports System.ComponentModel

''' <summary>
''' A ToolStrip that simulates click-through.
''' </summary>
Friend Class ClickThroughToolStripDesignSafe
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
        ' Nothing is changed in the designer. At run time it is always Professional, whatever the
        ' Windows version.
        If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Exit Sub
        Me.RenderMode = ToolStripRenderMode.Professional
    End Sub

    Private _ClickThrough As Boolean = True
    ''' <summary>
    ''' Gets or sets whether the control should simulate Windows 7's popup menus' feature of activating the window under the mouse
    ''' (without bringing it to the front), instead of just activating a toolstrip item when it is clicked.
    ''' </summary>
    Public Property ClickThrough() As Boolean
        Get
            Return _ClickThrough
        End Get
        Set(ByVal value As Boolean)
            _ClickThrough = value
        End Set
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first so its result can be inspected and changed.
        MyBase.WndProc(m)
        If _ClickThrough = True AndAlso m.Msg = &H21 Then
            ' Only MA_ACTIVATEANDEAT (2) is changed, to MA_ACTIVATE (1); other results pass
            ' through.
            If m.Result = New IntPtr(&H2) Then
                'when WM_MOUSEACTIVATE wants to activate and eat the event
                m.Result = New IntPtr(&H1)
                'return a result that activates but doesn't eat
            End If
        End If
    End Sub
End Class
