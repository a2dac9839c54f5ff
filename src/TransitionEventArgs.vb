''' <summary>
''' Describes one wizard step change: the step being left and the requested direction are fixed when
''' it is built, while a handler may rewrite the direction and the target step. Because it derives
''' from CancelEventArgs, a handler can also cancel the move.
''' </summary>
Friend Class TransitionEventArgs : Inherits System.ComponentModel.CancelEventArgs

    Private originalDirectionValue As StepDirection
    Public ReadOnly Property OriginalDirection() As StepDirection
        Get
            Return Me.originalDirectionValue
        End Get
    End Property

    Private directionValue As StepDirection
    Public Property Direction() As StepDirection
        Get
            Return Me.directionValue
        End Get
        Set(ByVal Value As StepDirection)
            Me.directionValue = Value
        End Set
    End Property

    Private previousStepValue As WizardStep
    Public ReadOnly Property PreviousStep() As WizardStep
        Get
            Return Me.previousStepValue
        End Get
    End Property

    ''' <summary>
    ''' The constructor does not set this, so it keeps its default until someone assigns it.
    ''' </summary>
    Private nextStepValue As WizardStep
    Public Property NextStep() As WizardStep
        Get
            Return Me.nextStepValue
        End Get
        Set(ByVal Value As WizardStep)
            Me.nextStepValue = Value
        End Set
    End Property

    Public Sub New(ByVal Previous As WizardStep,
                    ByVal Direction As StepDirection)
        MyBase.New()

        Me.previousStepValue = Previous
        ' Both direction fields start out equal, so comparing Direction with OriginalDirection
        ' shows whether a handler has changed it.
        Me.originalDirectionValue = Direction
        Me.directionValue = Direction
    End Sub

End Class
