''' <summary>
''' Dialog wrapping uiInputDate: committing a date closes it with an OK result, and SelectedDate
''' then reads the control's current value.
''' </summary>
Friend Class DateSelectDialog

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property SelectedDate() As Date
        Get
            Return uiInputDate.DateTime
        End Get
    End Property

    Private Sub DateCommitedHandler(ByVal npd As Object, ByVal npe As EventArgs) _
        Handles uiInputDate.DateTimeCommit
        ' Commits raised before the window handle exists are ignored, so the dialog neither closes
        ' nor sets its result.
        If IsHandleCreated Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

End Class
