' Nodes that keep a subtree sum: m_value is the node's own value, the inherited _sum collects
' contributions arriving through Apply, and SubtreeSum adds the two together. NegativeChanges and
' PositiveChanges emit a SumChange of minus or plus SubtreeSum as the first element of the pair,
' with Nothing as the second element. ChangeTo replaces the own value and emits only the
' difference. Each operation also reports an IntDelta of SubtreeSum before and after.
Namespace Tellenia.Collections.Tree.Manipulator.SubtreeSum

    ''' <summary> Contains as the guaranteed value the sum of values in this node and all its descendants. </summary>
    Friend Class Value
        Inherits SumChange
        Implements ISummaryNode

        Private m_value As Integer

        Public ReadOnly Property OwnValue As Integer
            Get
                Return m_value
            End Get
        End Property

        ''' <summary> The current sum of values in this node and all its descendants. </summary>
        Public ReadOnly Property SubtreeSum As Integer
            Get
                Return m_value + _sum
            End Get
        End Property


        Public Sub New(Optional value As Integer = 0)
            MyBase.New(0)
            m_value = value
        End Sub

        Public Function Apply(before As IAggregate, moveMode As ChangeKind) As Tuple(Of ISummaryNode, IAggregate, IChangeDelta) Implements ISummaryNode.ApplyDelta
            ' Captured first so the returned IntDelta spans this whole call.
            Dim oldSubtreeSum = Me.SubtreeSum


            If before IsNot Nothing Then
                ' With own value 4, _sum 6 and an incoming 3, SubtreeSum goes from 10 to 13 and
                ' the delta is IntDelta(10,13). A Nothing argument leaves the delta empty.
                Me._sum += DirectCast(before, SumChange).AllDescendantsSum

                If moveMode = ChangeKind.Forward Then
                    DirectCast(before, SumChange).Commit()
                Else
                    ' The non-forward path passes on a new SumChange reset to zero, so nothing
                    ' further is carried, and the caller's object is left untouched.
                    Dim newChange = New SumChange(DirectCast(before, SumChange))
                    before = newChange
                    newChange.Reset()
                End If
            End If

            Return New Tuple(Of ISummaryNode, IAggregate, IChangeDelta)(
                Me,
                before,
                New IntDelta(oldSubtreeSum, Me.SubtreeSum)
            )
        End Function


        Public Function NegativeChanges() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Negated
            ' Removing the node takes its whole subtree sum away; the delta drops from SubtreeSum
            ' to 0.
            Dim change = New ChangePair(Of IAggregate)(
                New SumChange(-Me.SubtreeSum),
                Nothing
            )
            Dim delta As IChangeDelta = New IntDelta(Me.SubtreeSum, 0)
            Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(change, delta)
        End Function

        Public Function PositiveChanges() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Incremented
            ' Insertion adds the whole subtree sum; the delta rises from 0 to SubtreeSum.
            Dim change = New ChangePair(Of IAggregate)(
                New SumChange(Me.SubtreeSum),
                Nothing
            )
            Dim delta As IChangeDelta = New IntDelta(0, Me.SubtreeSum)
            Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(change, delta)
        End Function

        Public Function ChangeTo(finalValue As ISummaryNode) As Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.SetTo
            ArgumentGuard.c(finalValue, StringTable.a(322971))
            ' Only the target's own value is used; the target's accumulated _sum is ignored.
            Dim newValue = DirectCast(finalValue, Value).OwnValue
            ' With own value 4, _sum 6 and a new value 7, delta is 3 and SubtreeSum moves from 10
            ' to 13.
            Dim delta = newValue - m_value
            m_value = newValue
            ' The old subtree sum is rebuilt as SubtreeSum minus delta, because m_value has
            ' already been overwritten.
            Return New Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta)(
                Me,
                New ChangePair(Of IAggregate)(New SumChange(delta), Nothing),
                New IntDelta(Me.SubtreeSum - delta, Me.SubtreeSum)
            )
        End Function
    End Class

End Namespace
