' Wraps an ICollection(Of T) so that each member forwards to the decorated collection, and builds
' on it a view that shows and accepts only items passing a predicate. FilteredCollection keeps no
' items of its own. Its overrides test the predicate before passing the call on to
' CollectionWrapper. Count and enumeration run a deferred Where query over the decorated
' collection, so changes made directly to that collection show up on the next call.
Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Linq

Imports System.Security
Imports System.Security.Permissions

Imports System.ComponentModel


''' <summary> Provides a Collection that passes every call on to the decorated collection. </summary>
Friend Class CollectionWrapper(Of T)
    Inherits DecoratorBase(Of ICollection(Of T))
    Implements ICollection(Of T)

    Public Sub New(ByVal col As ICollection(Of T),
                   Optional ByVal decoratedAccessible As Boolean = True)
        ' The base is always built with True; the caller's decoratedAccessible choice is applied
        ' afterwards by overwriting _isDecoratedAccessible.
        MyBase.New(col, True)

        ' Set whether the decorated collection may be accessed.
        Me._isDecoratedAccessible = decoratedAccessible
    End Sub

    Public Overridable Sub Add(ByVal item As T) Implements ICollection(Of T).Add
        Me._decorated.Add(item)
    End Sub
    Public Overridable Sub Clear() Implements ICollection(Of T).Clear
        Me._decorated.Clear()
    End Sub
    Public Overridable Function Contains(ByVal item As T) As Boolean Implements ICollection(Of T).Contains
        Return Me._decorated.Contains(item)
    End Function
    ''' <summary>
    ''' AsEnumerable returns this instance, so a subclass that overrides GetEnumerator, such as
    ''' FilteredCollection, hands CollectionHelper.h only the items it enumerates.
    ''' </summary>
    Public Sub CopyTo(ByVal array() As T, ByVal arrayIndex As Integer) Implements ICollection(Of T).CopyTo
        CollectionHelper.h(Me.AsEnumerable(), array, arrayIndex)
    End Sub
    Public Overridable ReadOnly Property Count As Integer Implements ICollection(Of T).Count
        Get
            Return Me._decorated.Count
        End Get
    End Property
    Public Overridable ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of T).IsReadOnly
        Get
            Return Me._decorated.IsReadOnly
        End Get
    End Property
    Public Overridable Function Remove(ByVal item As T) As Boolean Implements ICollection(Of T).Remove
        Return Me._decorated.Remove(item)
    End Function

    Public Overridable Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements System.Collections.Generic.IEnumerable(Of T).GetEnumerator
        Return Me._decorated.GetEnumerator()
    End Function
    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class


''' <summary> Provides a Collection that only shows and accepts the items for which the
''' Specified Lambda returns True. </summary>
Friend Class FilteredCollection(Of T)
    Inherits CollectionWrapper(Of T)

    ''' <summary> The Function that Determines Whether the Item Passes the Condition. </summary>
    Private ReadOnly _predicate As Func(Of T, Boolean)
    ''' <summary> The items of the underlying collection that pass the condition. </summary>
    Private ReadOnly _filtered As IEnumerable(Of T)

    Public Sub New(ByVal col As ICollection(Of T), ByVal predicate As Func(Of T, Boolean))
        MyBase.New(col, True)
        ArgumentGuard.c(predicate, StringTable.a(320712))
        Me._predicate = predicate
        ' Where is deferred, so the query is evaluated anew on each use: with items {1,2,3,4} and
        ' an is-even predicate, Count is 2, and adding 6 straight to the decorated collection
        ' makes it 3.
        Me._filtered = Me._decorated.AsEnumerable().Where(predicate)
    End Sub

    Public Overrides Function Contains(ByVal item As T) As Boolean
        ' Both tests must hold, so an item stored underneath that fails the predicate reports
        ' False.
        Return MyBase.Contains(item) AndAlso Me._predicate.Invoke(item)
    End Function

    Public Overrides ReadOnly Property Count As Integer
        Get
            ' Enumerates the whole decorated collection on every call.
            Return Me._filtered.Count()
        End Get
    End Property

    Public Overrides Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T)
        Return Me._filtered.GetEnumerator()
    End Function

    Public Overrides Sub Add(ByVal item As T)
        ' Only items that pass the condition may be added.
        If Not Me._predicate.Invoke(item) Then
            Throw New InvalidOperationException(StringTable.a(320710))
        End If
        MyBase.Add(item)
    End Sub
    Public Overrides Sub Clear()
        ' Passes the filtered items and RemoveFromBase to CollectionHelper.e; items failing the
        ' predicate are not in that sequence.
        CollectionHelper.e(Me.AsEnumerable(), AddressOf Me.RemoveFromBase)
    End Sub
    Public Overrides Function Remove(ByVal item As T) As Boolean
        ' AndAlso short-circuits: with an is-even predicate, Remove(3) returns False without
        ' touching the decorated collection.
        Return Me._predicate.Invoke(item) AndAlso MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Calls CollectionWrapper.Remove directly, skipping the predicate test in the overridden
    ''' Remove.
    ''' </summary>
    Public Function RemoveFromBase(ByVal item As T) As Boolean
        Return MyBase.Remove(item)
    End Function
End Class
