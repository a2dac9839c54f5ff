''' -------------------------------------------------------------------------
''' <summary>
''' Creates event sources that wire up event handling
''' </summary>
''' -------------------------------------------------------------------------
Friend NotInheritable Class ObservableFactory

	''' <summary>
	''' The constructor always throws, so the class is never instantiated and is used only through
	''' its shared factory methods.
	''' </summary>
	Private Sub New()
		Throw New NotSupportedException(StringTable.GetString(324275))
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Creates an event source from a handler
	''' </summary>
	''' <typeparam name="TTarget">The type of the handler's target</typeparam>
	''' <typeparam name="TEventArgs">The arguments used for the event</typeparam>
	''' -------------------------------------------------------------------------
	Public Shared Function FromEvent(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs)) As EventSource(Of TTarget, TEventArgs)
		' This is the base case: it wraps the handler in a DelegateEventSource. The aggregated and
		' suspendable variants in the first family build on this method rather than constructing a
		' source themselves.
		Return New DelegateEventSource(Of TTarget, TEventArgs)(handler)
	End Function

	''' <summary>
	''' The source built by FromEvent is passed to AggregatedEventFactory.Create together with the
	''' accumulator. The accumulator folds a sequence of event arguments into a single TEventArgs.
	''' </summary>
	Public Shared Function FromEventAggregated(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs)) As AggregatedEventSource(Of TTarget, TEventArgs)
		Return AggregatedEventFactory.Create(Of TTarget, TEventArgs)(FromEvent(Of TTarget, TEventArgs)(handler), accumulator)
	End Function

	''' <summary>
	''' This does the same as FromEventAggregated, but calls CreateSuspendable and passes the given
	''' SuspendableSubscriptions along with the source and accumulator.
	''' </summary>
	Public Shared Function FromEventAggregatedSuspendable(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs), ByVal suspensions As SuspendableSubscriptions) As SuspendableAggregatedEventSource(Of TTarget, TEventArgs)
		Return AggregatedEventFactory.CreateSuspendable(Of TTarget, TEventArgs)(FromEvent(Of TTarget, TEventArgs)(handler), accumulator, suspensions)
	End Function

	''' <summary>
	''' This is the second family's base case. The handler is stored in a HandlerRegistry along with
	''' an instance getter keyed by an Integer and a releaser for instances of the same TTarget
	''' type.
	''' </summary>
	Public Shared Function FromEventWithAccessors(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TTarget),
		ByVal instanceReleaser As Action(Of TTarget)) As HandlerRegistry(Of TTarget, TEventArgs)
		Return New HandlerRegistry(Of TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser)
	End Function

	''' <summary>
	''' The registry from FromEventWithAccessors is used as the source that is aggregated, so both
	''' variants of this family share one construction path.
	''' </summary>
	Public Shared Function FromEventWithAccessorsAggregated(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TTarget),
		ByVal instanceReleaser As Action(Of TTarget), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs)) As AggregatedEventSource(Of TTarget, TEventArgs)
		Return AggregatedEventFactory.Create(Of TTarget, TEventArgs)(FromEventWithAccessors(Of TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser), accumulator)
	End Function

	''' <summary>
	''' This is the suspendable form of the accessor family. It layers CreateSuspendable over
	''' FromEventWithAccessors in the same way that FromEventAggregatedSuspendable layers it over
	''' FromEvent.
	''' </summary>
	Public Shared Function FromEventWithAccessorsAggregatedSuspendable(Of TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TTarget),
		ByVal instanceReleaser As Action(Of TTarget),
		ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs), ByVal suspensions As SuspendableSubscriptions) As SuspendableAggregatedEventSource(Of TTarget, TEventArgs)
		Return AggregatedEventFactory.CreateSuspendable(Of TTarget, TEventArgs)(FromEventWithAccessors(Of TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser), accumulator, suspensions)
	End Function

	''' <summary>
	''' This is the third family's base case. The getter and releaser are typed on TInstance, while
	''' the handler and the result's event side stay typed on TTarget. The ChangeEventRegistry
	''' carries both type parameters.
	''' </summary>
	Public Shared Function FromTypedEvent(Of TInstance, TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TInstance),
		ByVal instanceReleaser As Action(Of TInstance)) As ChangeEventRegistry(Of TInstance, TTarget, TEventArgs)
		Return New ChangeEventRegistry(Of TInstance, TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser)
	End Function

	''' <summary>
	''' The ChangeEventRegistry is handed to AggregatedEventFactory.Create with only TTarget and
	''' TEventArgs, so aggregation never sees TInstance.
	''' </summary>
	Public Shared Function FromTypedEventAggregated(Of TInstance, TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TInstance),
		ByVal instanceReleaser As Action(Of TInstance), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs)) As AggregatedEventSource(Of TTarget, TEventArgs)
		Return AggregatedEventFactory.Create(Of TTarget, TEventArgs)(FromTypedEvent(Of TInstance, TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser), accumulator)
	End Function

	Public Shared Function FromTypedEventAggregatedSuspendable(Of TInstance, TTarget, TEventArgs As EventArgs)(
		ByVal handler As Action(Of TTarget, Object, TEventArgs),
		ByVal instanceGetter As Func(Of Integer, TInstance),
		ByVal instanceReleaser As Action(Of TInstance),
		ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs), ByVal suspensions As SuspendableSubscriptions) As SuspendableAggregatedEventSource(Of TTarget, TEventArgs)
		' Each of the nine factory methods either constructs one of three sources or wraps one of
		' them through AggregatedEventFactory. Changing a base method therefore changes both of
		' its variants.
		Return AggregatedEventFactory.CreateSuspendable(Of TTarget, TEventArgs)(FromTypedEvent(Of TInstance, TTarget, TEventArgs)(handler, instanceGetter, instanceReleaser), accumulator, suspensions)
	End Function
End Class
