' A DevExpress label whose displayed Text is produced from a separate template string. Changing
' the template or making the label visible calls ApplyTemplate. At design time that shows the raw
' template. At run time RenderTemplate passes the template to the renderer with ReplaceToken as
' the callback, and ReplaceToken raises TokenReplacing for the token it receives. Text is hidden
' from the designer and not serialized, so TemplateText is the persisted value.
Imports System.ComponentModel
Imports System.Drawing.Design

#Region "Template label"

Friend Class TemplateLabel
    Inherits DevExpress.XtraEditors.LabelControl

#Region "Private members"

    Private m_TemplateText As String

    ''' <summary>
    ''' Returns Nothing if any handler set Cancel; otherwise returns whatever Replacement the
    ''' handlers left in the args.
    ''' </summary>
    Private Function ReplaceToken(ByVal token As String) As String
        Dim args As New LabelEventArgs(token)

        OnTokenReplacing(args)

        If args.Cancel Then
            Return Nothing
        End If

        Return args.Replacement
    End Function

#End Region

#Region "Protected members"

    ''' <summary>
    ''' Rendering happens before base processing, so the text is already current when the label
    ''' appears; hiding the label does not re-render.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        While (Visible)
            ApplyTemplate(New CancelEventArgs)
            Exit While

        End While

        MyBase.OnVisibleChanged(e)
    End Sub

    Protected Sub OnTemplateChanged(ByVal e As EventArgs)
        RaiseEvent TemplateChanged(Me, e)

        ' Subscribers are notified first; a hidden label is not rendered here and catches up in
        ' OnVisibleChanged when shown.
        While (Visible)
            ApplyTemplate(New CancelEventArgs)
            Exit While

        End While
    End Sub

    ''' <summary>
    ''' Cancel is set only in design mode; the callers in this class discard the args.
    ''' </summary>
    Protected Overridable Sub ApplyTemplate(ByVal e As CancelEventArgs)
        If IsDesignMode Then
            e.Cancel = True
            Text = TemplateText
        Else
            Text = RenderTemplate(TemplateText)
        End If
    End Sub

    Protected Overridable Sub OnTokenReplacing(ByVal e As LabelEventArgs)
        RaiseEvent TokenReplacing(Me, e)
    End Sub

    Protected Overridable Function RenderTemplate(ByVal template As String) As String
        Return TemplateRenderer.a(template, AddressOf ReplaceToken)
    End Function

#End Region

#Region "Public members"

    Public Event TokenReplacing As EventHandler(Of LabelEventArgs)

    Public Event TemplateChanged As EventHandler(Of EventArgs)

    <Browsable(False),
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    <DefaultValue(GetType(String), Nothing),
     Category("Appearance"),
     Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(UITypeEditor)),
     SettingsBindable(True)>
    Public Property TemplateText As String
        Get
            Return m_TemplateText
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so switching
            ' between them raises no change.
            If value <> m_TemplateText Then
                m_TemplateText = value
                OnTemplateChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Forces a re-render when handler output would differ but the template text is unchanged.
    ''' </summary>
    Public Sub NotifyTemplateChanged()
        OnTemplateChanged(EventArgs.Empty)
    End Sub

#End Region

End Class

#End Region
