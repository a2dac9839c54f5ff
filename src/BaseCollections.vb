Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security.Permissions


''' <summary> Provides a read only collection over an enumerable. </summary>
Friend Class ReadOnlyDelegateCollection(Of T)
    Implements ICollection(Of T)

    ''' <summary> Provides a basic Definition of the Underlined type. </summary>
    Protected ReadOnly _source As IEnumerable(Of T)
    ''' <summary> Represents a function that is used to determine if an item is contained. </summary>
    Protected ReadOnly _containsFilter As Func(Of T, Boolean)
    ''' <summary> Represents a function that is used to count the items. </summary>
    Protected ReadOnly _countFunc As Func(Of Integer)

    ''' <summary> Creates a new instance of the ReadOnlyDelegateCollection class. </summary>
    ''' <param name="data"> the enumberable data to use. </param>
    ''' <param name="Accept"> Represents the function/Lambda to determine contained items in the collection. </param>
    ''' <param name="countFunction"> Represents the function/Lambda to count the items in the collection. </param>
    Public Sub New(ByVal data As IEnumerable(Of T),
                   Optional ByVal Accept As Func(Of T, Boolean) = Nothing,
                   Optional ByVal countFunction As Func(Of Integer) = Nothing)
        ' Only data is required; either delegate may be Nothing, and the source is then used
        ' instead.
        If data Is Nothing Then
            ' Throw a null Reference Exception.
            Throw New ArgumentNullException("Data may not be Nothing ")
        End If
        ' Set the internal Data.
        Me._source = data
        ' Set the Accept lambda.
        Me._containsFilter = Accept
        ' Set the Count lambda.
        Me._countFunc = countFunction
    End Sub

    ''' <summary> The collection is read only. </summary>
    Public Sub Add(ByVal item As T) Implements ICollection(Of T).Add
        Throw New NotSupportedException()
    End Sub
    ''' <summary> The collection is read only. </summary>
    Public Sub Clear() Implements ICollection(Of T).Clear
        Throw New NotSupportedException()
    End Sub

    ''' <summary> Represents the CONTAINS function in which determine if can process CONTAINS or uses it
    ''' base Value. </summary>
    Public Function Contains(ByVal item As T) As Boolean Implements ICollection(Of T).Contains
        ' If the Function where specified, use it.
        If Not Me._containsFilter Is Nothing Then
            ' The delegate is never checked against the source, so it must agree with what
            ' enumeration returns, or Contains and For Each will give different answers.
            Return Me._containsFilter.Invoke(item)
        Else ' Else Use the Linq function from the Data.
            ' Enumerable.Contains uses the source's own Contains when it is an ICollection(Of T),
            ' and otherwise scans with the default equality comparer.
            Return Me._source.Contains(item)
        End If
    End Function

    Public Sub CopyTo(ByVal array() As T, ByVal arrayIndex As Integer) Implements ICollection(Of T).CopyTo
        ' This copies the enumerated source items, not anything the Contains or Count delegates
        ' imply.
        CollectionHelper.h(Me.AsEnumerable(), array, arrayIndex)
    End Sub

    ''' <summary> Represents the COUNT function in which determine if can process COUNT or uses it
    ''' base Value. </summary>
    Public ReadOnly Property Count As Integer Implements ICollection(Of T).Count
        Get
            ' If the Function where specified, use it.
            If Not Me._countFunc Is Nothing Then
                ' Same rule as Contains: the result must match the number of items enumerated,
                ' because callers size arrays for CopyTo from Count.
                Return Me._countFunc.Invoke()
            Else ' Else Use the Linq function from the Data.
                ' Enumerable.Count reads ICollection(Of T).Count when it is available and
                ' otherwise enumerates every item on each call.
                Return Me._source.Count()
            End If
        End Get
    End Property
    ''' <summary> The collection is always read only. </summary>
    Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of T).IsReadOnly
        Get
            Return True
        End Get
    End Property
    ''' <summary> The collection is read only. </summary>
    Public Function Remove(ByVal item As T) As Boolean Implements ICollection(Of T).Remove
        Throw New NotSupportedException()
    End Function

    ''' <summary> Gets the Enumerator to Enumerate the Collection. </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements System.Collections.Generic.IEnumerable(Of T).GetEnumerator
        ' The source is not copied, so changes made to it appear here directly.
        Return Me._source.GetEnumerator()
    End Function
    ''' <summary> Gets the basic enumerator to enumerate the collection. </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class


''' <summary> Provides a collection that shows the items of another collection converted to a different type. </summary>
Friend Class ConvertingCollection(Of TSource, TResult)
    Implements ICollection(Of TResult)

    Private ReadOnly _source As ICollection(Of TSource)
    Private ReadOnly _convert As Func(Of TSource, TResult)
    Private ReadOnly _convertBack As Func(Of TResult, TSource)

    ''' <summary>
    ''' Reading uses convert, while Add, Contains and Remove map the item back with convertBack and
    ''' then act on the source.
    ''' </summary>
    Public Sub New(ByVal source As ICollection(Of TSource),
                   ByVal convert As Func(Of TSource, TResult),
                   ByVal convertBack As Func(Of TResult, TSource))
        ArgumentGuard.c(source, StringTable.a(84816))
        ArgumentGuard.c(convert, StringTable.a(321310))
        ArgumentGuard.c(convertBack, StringTable.a(321300))
        Me._source = source
        Me._convert = convert
        Me._convertBack = convertBack
    End Sub

    Public Sub Add(ByVal item As TResult) Implements ICollection(Of TResult).Add
        Me._source.Add(Me.ConvertBackItem(item))
    End Sub
    Public Sub Clear() Implements ICollection(Of TResult).Clear
        Me._source.Clear()
    End Sub
    Public Function Contains(ByVal item As TResult) As Boolean Implements ICollection(Of TResult).Contains
        ' convertBack must return an item the source treats as equal to the stored one; for
        ' example, if convert turns 5 into "5", convertBack("5") must give 5, or Contains and
        ' Remove will not find it.
        Return Me._source.Contains(Me.ConvertBackItem(item))
    End Function
    Public Sub CopyTo(ByVal array() As TResult, ByVal arrayIndex As Integer) Implements ICollection(Of TResult).CopyTo
        CollectionHelper.h(Me.AsEnumerable(), array, arrayIndex)
    End Sub
    Public ReadOnly Property Count As Integer Implements ICollection(Of TResult).Count
        Get
            ' Items map one to one, so the count and read-only state come straight from the
            ' source.
            Return Me._source.Count
        End Get
    End Property
    Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of TResult).IsReadOnly
        Get
            Return Me._source.IsReadOnly
        End Get
    End Property
    Public Function Remove(ByVal item As TResult) As Boolean Implements ICollection(Of TResult).Remove
        Return Me._source.Remove(Me.ConvertBackItem(item))
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of TResult) Implements System.Collections.Generic.IEnumerable(Of TResult).GetEnumerator
        ' Conversion runs again on every enumeration, so each pass may yield new result objects.
        Return Me._source.Select(Me._convert).GetEnumerator()
    End Function
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    Private Function ConvertItem(ByVal item As TSource) As TResult
        Return Me._convert.Invoke(item)
    End Function
    Private Function ConvertBackItem(ByVal item As TResult) As TSource
        Return Me._convertBack.Invoke(item)
    End Function
End Class
