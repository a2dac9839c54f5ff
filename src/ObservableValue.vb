''' <summary>
''' Holds one value and raises ValueChanged, with empty args, on every assignment to Value, even
''' when the new value equals the old one. The constructor stores the initial value silently, and
''' IValueSource.Value reads the same field without raising anything.
''' </summary>
Friend Class ObservableValue(Of T)
    Implements IValueSource(Of T)

    Private _value As T

    Public Event ValueChanged As EventHandler

    Public Property Value As T
        Get
            Return Me._value
        End Get
        Set(ByVal newValue As T)
            Me._value = newValue
            Me.OnValueChanged()
        End Set
    End Property

    Private ReadOnly Property SourceValue As T Implements IValueSource(Of T).Value
        Get
            Return Me._value
        End Get
    End Property

    Public Sub New(Optional ByVal initialValue As T = Nothing)
        Me._value = initialValue
    End Sub

    Protected Overridable Sub OnValueChanged()
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

End Class
