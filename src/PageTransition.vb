''' <summary>
''' Pairs a wizard page with a callback that takes TransitionEventArgs, both set by the constructor
''' but replaceable through the public properties.
''' </summary>
Friend Class PageTransition
    Public Property Page() As DevExpress.XtraWizard.BaseWizardPage

    Public Property Transition() As Action(Of TransitionEventArgs)

    Public Sub New(ByVal First As DevExpress.XtraWizard.BaseWizardPage,
                    ByVal Second As Action(Of TransitionEventArgs))
        Page = First
        Transition = Second
    End Sub

End Class
