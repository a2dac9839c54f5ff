''' <summary>
''' Triple operations together with the conversions needed to map items onto their parents
''' </summary>
Friend Class ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
    Inherits DelegatingTripleOps(Of TItem, TAggregate, TDelta)
    Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)

    ''' <summary>
    ''' The four conversion delegates are given once at construction and invoked unchanged by
    ''' KeyToValue, ValueToKey, SelectValue and SelectParent.
    ''' </summary>
    Private ReadOnly _keyToValue As Func(Of TSource, TItem)
    Private ReadOnly _valueToKey As Func(Of TItem, TSource)
    Private ReadOnly _selectValue As Func(Of TItem, TSelected)
    Private ReadOnly _selectParent As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected))
    ''' <summary>
    ''' Each default has its own Active flag because the stored value alone cannot show whether a
    ''' default was supplied; Nothing or a zero value may be a real default.
    ''' </summary>
    Private ReadOnly _defaultParentKey As TParent
    Private ReadOnly _defaultParentKeyActive As Boolean = False
    Private ReadOnly _defaultValue As TSource
    Private ReadOnly _defaultValueActive As Boolean = False

    Public ReadOnly Property DefaultParentKey As TParent Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).DefaultParentKey
        Get
            ' Throws InvalidOperationException unless a constructor taking fallbackParentKey was
            ' used, so check DefaultParentKeyActive first.
            If Not _defaultParentKeyActive Then
                Throw New InvalidOperationException()
            End If
            Return _defaultParentKey
        End Get
    End Property

    Public ReadOnly Property DefaultParentKeyActive As Boolean Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).DefaultParentKeyActive
        Get
            Return _defaultParentKeyActive
        End Get
    End Property

    Public ReadOnly Property DefaultValue As TSource Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).DefaultValue
        Get
            ' Reads the flag through the DefaultValueActive property and throws unless a
            ' constructor taking fallbackValue was used.
            If Not DefaultValueActive Then
                Throw New InvalidOperationException()
            End If
            Return _defaultValue
        End Get
    End Property

    Public ReadOnly Property DefaultValueActive As Boolean Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).DefaultValueActive
        Get
            Return _defaultValueActive
        End Get
    End Property

    Public Sub New(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)))
        ' Every delegate passes through ArgumentGuard.c before it is stored. This constructor sets
        ' no default, so both Active flags stay False.
        MyBase.New(ops)
        ArgumentGuard.c(toItem, StringTable.a(322587))
        ArgumentGuard.c(toSource, StringTable.a(322580))
        ArgumentGuard.c(selector, StringTable.a(322561))
        ArgumentGuard.c(parentSelector, StringTable.a(322610))
        _keyToValue = toItem
        _valueToKey = toSource
        _selectValue = selector
        _selectParent = parentSelector
    End Sub

    Public Sub New(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackValue As TSource)
        Me.New(ops, toItem, toSource, selector, parentSelector)
        ' The flag is set after the chained call. In VB, field initializers run only in the
        ' constructor that calls MyBase.New, so the False initializer cannot overwrite this value.
        _defaultValue = fallbackValue
        _defaultValueActive = True
    End Sub

    Public Sub New(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackValue As TSource, fallbackParentKey As TParent)
        ' Chains through the fallbackValue constructor, so both defaults end up active.
        Me.New(ops, toItem, toSource, selector, parentSelector, fallbackValue)
        _defaultParentKey = fallbackParentKey
        _defaultParentKeyActive = True
    End Sub

    Public Sub New(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackParentKey As TParent)
        ' Sets the parent key only. DefaultValueActive stays False, so DefaultValue throws.
        Me.New(ops, toItem, toSource, selector, parentSelector)
        _defaultParentKey = fallbackParentKey
        _defaultParentKeyActive = True
    End Sub

    Public Function SelectParent(key As MappingKey(Of TParent, TDelta)) As MappingEntry(Of TParent, TSelected) Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).SelectParent
        ' Invokes the stored selector directly, so any exception it throws reaches the caller.
        Return _selectParent.Invoke(key)
    End Function

    Public Function KeyToValue(source As TSource) As TItem Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).KeyToValue
        ' KeyToValue and ValueToKey use separate delegates, and nothing here checks that one
        ' undoes the other.
        Return _keyToValue.Invoke(source)
    End Function

    Public Function ValueToKey(item As TItem) As TSource Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).ValueToKey
        Return _valueToKey.Invoke(item)
    End Function

    Public Function SelectValue(item As TItem) As TSelected Implements IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected).SelectValue
        Return _selectValue.Invoke(item)
    End Function

End Class

''' <summary>
''' Creates parented mappings with inferred type arguments
''' </summary>
Friend NotInheritable Class ParentedMapFactory

    Private Sub New()
        ' Throws even when reached through reflection, so ParentedMapFactory is used only through
        ' its Shared methods.
        Throw New NotSupportedException(StringTable.a(321728))
    End Sub

    ''' <summary>
    ''' Each Create overload matches one ParentedMapping constructor and lets type inference fill in
    ''' the six type arguments from the delegates passed.
    ''' </summary>
    Public Shared Function Create(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected))) As ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
        Return New ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops, toItem, toSource, selector, parentSelector)
    End Function

    ''' <summary>
    ''' Builds a mapping with an active default value and no default parent key.
    ''' </summary>
    Public Shared Function Create(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackValue As TSource) As ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
        Return New ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops, toItem, toSource, selector, parentSelector, fallbackValue)
    End Function

    ''' <summary>
    ''' Builds a mapping with both the default value and the default parent key active.
    ''' </summary>
    Public Shared Function Create(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackValue As TSource, fallbackParentKey As TParent) As ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
        Return New ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops, toItem, toSource, selector, parentSelector, fallbackValue, fallbackParentKey)
    End Function

    ''' <summary>
    ''' Named apart from Create, so a six-argument call through Create2 always sets a fallback
    ''' parent key and never a fallback value, whatever the argument types.
    ''' </summary>
    Public Shared Function Create2(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops As ITripleOps(Of TItem, TAggregate, TDelta), toItem As Func(Of TSource, TItem), toSource As Func(Of TItem, TSource), selector As Func(Of TItem, TSelected), parentSelector As Func(Of MappingKey(Of TParent, TDelta), MappingEntry(Of TParent, TSelected)), fallbackParentKey As TParent) As ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
        Return New ParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)(ops, toItem, toSource, selector, parentSelector, fallbackParentKey)
    End Function

End Class
