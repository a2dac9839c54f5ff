' Lets the user enter a time amount for one of three kinds (estimated, spent or a change),
' remembering the last value per kind. ShowForAmount must run first: it records the kind, sets the
' captions, loads the control from a tick count kept in the settings under that kind, and shows
' the form modally. Clicking OK writes the control's value back under the same kind, and Value
' exposes the control's current entry to the caller.
Partial Friend Class TimeSpanDialog
#Region "Dialog Results"
    ''' <summary>
    ''' Read straight from the control, so it returns whatever the control holds when called.
    ''' </summary>
    Public ReadOnly Property Value() As TimeSpan
        Get
            Return tboxTime.Value
        End Get
    End Property
#End Region

#Region "Show Dialog"
    Public Function ShowForAmount(ByVal timeWhat As Tellenia.eEditors_SelectTimeAmount_Types, ByVal parent As Form) As DialogResult
        ControlLocalizer.a(Me)
        Me.timeWhat = timeWhat
        Select Case timeWhat
            Case Tellenia.eEditors_SelectTimeAmount_Types.Estimated
                Dim c As TaskColumns = DataModels.ModelColumns.d(TaskColumns.eColumns.TimeEstimate)
                Me.Text = "Set: " + c.DisplayName
                Me.FormHeader.Title = "Set: " + c.DisplayName
                Me.lblTime.Text = "Entry:" + c.DisplayNameEscapedMnemonics + "guic_entryhour"

            Case Tellenia.eEditors_SelectTimeAmount_Types.Spent
                Dim c As TaskColumns = DataModels.ModelColumns.d(TaskColumns.eColumns.TimeSpent)
                Me.Text = "Set: " + c.DisplayName
                Me.FormHeader.Title = "Set: " + c.DisplayName
                Me.lblTime.Text = "Entry:" + c.DisplayNameEscapedMnemonics + "guic_entryhour"

            Case Tellenia.eEditors_SelectTimeAmount_Types.Delta
                Me.Text = "Change"
                Me.FormHeader.Title = "Change"
                Me.lblTime.Text = "Entry"

            ' Any other kind keeps the form's existing captions.
            Case Else

        End Select

        ' The stored number is a tick count, so 36000000000 loads as one hour.
        Me.tboxTime.Value = New TimeSpan(AppContext.Settings.s.bf.bh(Me.timeWhat))
        Return Me.ShowDialog(parent)
    End Function
    Private timeWhat As Tellenia.eEditors_SelectTimeAmount_Types
#End Region

#Region "OK, Cancel"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saved under the kind recorded by ShowForAmount, so the next call with that kind preloads
        ' this entry.
        AppContext.Settings.s.bf.bh(Me.timeWhat) = Me.tboxTime.Value.Ticks
    End Sub

    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        ' Resets only the control to zero; nothing is stored until OK is clicked.
        Me.tboxTime.Value = New TimeSpan(0)
    End Sub
#End Region
End Class
