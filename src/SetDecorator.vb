''' <summary>
''' A non-null list of targets. Add forwards one range to every target and returns a single
''' disposable for all of them.
''' </summary>
Friend Class SubscriptionSet(Of TKey, TRow)
    Inherits NonNullList(Of ISubscriptionTarget(Of TKey, TRow))
    Implements ISubscriptionTargetSet(Of TKey, TRow)

    Public Sub New(Optional ByVal targets As IEnumerable(Of ISubscriptionTarget(Of TKey, TRow)) = Nothing)
        MyBase.New(targets)
    End Sub

    Public Overloads Function Add(ByVal range As IEnumerable(Of TRow)) As IDisposable Implements ISubscriptionTargetSet(Of TKey, TRow).Add
        ' False matters here. The lazy Select calls each target's Add only when enumerated, so
        ' deferring would run those Adds during disposal.
        Return DisposableCombiner.CombineDisposables(Me.Select(Function(element) element.Add(range)), False)
    End Function

End Class

Friend Module SubscriptionExtensions

    Public Function SubscribeItem(Of TKey, TRow)(ByVal this As ISubscriptionTarget(Of TKey, TRow), ByVal keyItem As TRow) As IDisposable
        ArgumentGuard.IsNotNull(this, "this")
        Return this.Add(New TRow() {keyItem})
    End Function

End Module
