Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq

Imports System.Collections.Concurrent
Imports System.Security
Imports System.Security.Permissions

Imports System.ComponentModel


''' <summary> This Event Argument Holds A dictionary of count changes per key. </summary>
''' <typeparam name="TKey"> the Item Key. </typeparam>
''' <remarks> This Object Holds the localized list of items. </remarks>
Friend Class DictionaryEventArgs(Of TKey)
    Inherits EventArgs

    ''' <summary> Represents a dictionary of the KeyValuePair of the given cllection. </summary>
    Public ReadOnly _entries As IDictionary(Of TKey, CountChangedEventArgs)

    ''' <summary> This Event Argument Holds A dictionary of count changes per key. </summary>
    ''' <param name="properties"> the Item Key. </param>
    ''' <param name="EqualityComparer"> the comparison function to group the items together. </param>
    ''' <remarks> This Object Holds the localized list of items. 
    ''' All entries without a change will be removed. </remarks>
    Public Sub New(ByVal properties As IEnumerable(Of KeyValuePair(Of TKey, CountChangedEventArgs)),
                   Optional ByVal EqualityComparer As IEqualityComparer(Of TKey) = Nothing)
        ' Every Value must be non-Nothing, because Delta is read on each one. Example: for A +2, B
        ' 0 and C -1, only A and C are kept.
        ArgumentGuard.c(properties, "properties")

        ' Select All Values Where the change is not zero.
        _entries = CollectionUtilities.ToDictionary(Of TKey, CountChangedEventArgs)((From property_map In properties Where Not property_map.Value.Delta = 0), EqualityComparer)

        ' The filtered dictionary is replaced by the result of DictionaryCounter.AsReadOnly; a ReadOnly
        ' field may be assigned twice because this happens inside the constructor.
        _entries = DictionaryCounter.AsReadOnly(Of TKey, CountChangedEventArgs)(_entries)
    End Sub
End Class

''' <summary> Creates DictionaryEventArgs instances. </summary>
Friend NotInheritable Class DictionaryEventArgsFactory

    ''' <summary>
    ''' Only the shared Create is meant to be used, so construction always throws.
    ''' </summary>
    Private Sub New()
        Throw New NotSupportedException(StringTable.a(56810))
    End Sub

    Public Shared Function Create(Of TKey)(ByVal properties As IEnumerable(Of KeyValuePair(Of TKey, CountChangedEventArgs)),
                                           Optional ByVal EqualityComparer As IEqualityComparer(Of TKey) = Nothing) As DictionaryEventArgs(Of TKey)
        Return New DictionaryEventArgs(Of TKey)(properties, EqualityComparer)
    End Function
End Class
