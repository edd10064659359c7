''' <summary>
''' Wraps a generic Dictionary and runs each member under a lock on that dictionary's
''' ICollection.SyncRoot. Keys, the generic Values and enumeration copy the contents into a new List
''' while holding the lock. Callers can therefore iterate while other threads change the dictionary,
''' at the cost of a copy each time. SafeAdd does add-or-get in a single locked step. When built
''' over an existing dictionary, code that uses that dictionary directly does not take this lock.
''' </summary>
Public Class SafeDictionary(Of TKey, TValue)
 Implements IDictionary(Of TKey, TValue)

 Private _d As Dictionary(Of TKey, TValue)
 Private ReadOnly _syncRoot As Object
 Public Sub New()
  _d = New Dictionary(Of TKey, TValue)
  _syncRoot = CType(_d, ICollection).SyncRoot
 End Sub
 ''' <summary>
 ''' The given dictionary is shared, not copied, and its own SyncRoot becomes the lock.
 ''' </summary>
 Public Sub New(ByVal d As Dictionary(Of TKey, TValue))
  _d = d
  _syncRoot = CType(_d, ICollection).SyncRoot
 End Sub

 ''' <summary>
 ''' An empty dictionary returns Nothing, not an empty array. Values come in the order
 ''' Dictionary.Values enumerates them.
 ''' </summary>
 Public Function ToArray() As TValue()
  SyncLock _syncRoot
   If _d.Count > 0 Then
    Dim result(_d.Count - 1) As TValue
    _d.Values.CopyTo(result, 0)
    Return result
   Else
    Return Nothing
   End If
  End SyncLock
 End Function

 ''' <summary>
 ''' Add takes the same lock again. Monitor locks are re-entrant, so the nested SyncLock does not
 ''' block.
 ''' </summary>
 Private Sub ICollection_Add(ByVal item As System.Collections.Generic.KeyValuePair(Of TKey, TValue)) Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).Add
  SyncLock _syncRoot
   Add(item.Key, item.Value)
  End SyncLock
 End Sub

 Public Sub Clear() Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).Clear
  SyncLock _syncRoot
   _d.Clear()
  End SyncLock
 End Sub

 ''' <summary>
 ''' Matches only when the key is present and its value is equal under the default comparer.
 ''' </summary>
 Private Function ICollection_Contains(ByVal item As System.Collections.Generic.KeyValuePair(Of TKey, TValue)) As Boolean Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).Contains
  SyncLock _syncRoot
   Return CType(_d, ICollection(Of KeyValuePair(Of TKey, TValue))).Contains(item)
  End SyncLock
 End Function

 Private Sub ICollection_CopyTo(ByVal array As System.Collections.Generic.KeyValuePair(Of TKey, TValue)(), ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).CopyTo
  SyncLock _syncRoot
   CType(_d, ICollection(Of KeyValuePair(Of TKey, TValue))).CopyTo(array, arrayIndex)
  End SyncLock
 End Sub

 Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).Count
  Get
   SyncLock _syncRoot
    Return _d.Count
   End SyncLock
  End Get
 End Property

 Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).IsReadOnly
  Get
   Return False
  End Get
 End Property

 Private Function ICollection_Remove(ByVal item As System.Collections.Generic.KeyValuePair(Of TKey, TValue)) As Boolean Implements System.Collections.Generic.ICollection(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).Remove
  SyncLock _syncRoot
   Return CType(_d, ICollection(Of KeyValuePair(Of TKey, TValue))).Remove(item)
  End SyncLock
 End Function

 ''' <summary>
 ''' If the key is already present, the stored value is returned and the argument is discarded. For
 ''' example, if "a" holds 1, SafeAdd("a", 2) returns 1 and "a" still holds 1.
 ''' </summary>
 Public Function SafeAdd(ByVal key As TKey, ByVal value As TValue) As TValue
  SyncLock _syncRoot
   If Not _d.ContainsKey(key) Then
    _d.Add(key, value)
    Return value
   Else
    Return _d.Item(key)
   End If
  End SyncLock
 End Function

 ''' <summary>
 ''' Throws ArgumentException when the key already exists. SafeAdd avoids that.
 ''' </summary>
 Public Sub Add(ByVal key As TKey, ByVal value As TValue) Implements System.Collections.Generic.IDictionary(Of TKey, TValue).Add
  SyncLock _syncRoot
   _d.Add(key, value)
  End SyncLock
 End Sub

 Public Function ContainsKey(ByVal key As TKey) As Boolean Implements System.Collections.Generic.IDictionary(Of TKey, TValue).ContainsKey
  SyncLock _syncRoot
   Return _d.ContainsKey(key)
  End SyncLock
 End Function

 ''' <summary>
 ''' The getter throws KeyNotFoundException for a missing key. The setter adds the key or replaces
 ''' its value.
 ''' </summary>
 Public Property Item(ByVal key As TKey) As TValue Implements System.Collections.Generic.IDictionary(Of TKey, TValue).Item
  Get
   SyncLock _syncRoot
    Return _d.Item(key)
   End SyncLock
  End Get
  Set(ByVal value As TValue)
   SyncLock _syncRoot
    _d.Item(key) = value
   End SyncLock
  End Set
 End Property

 ''' <summary>
 ''' A snapshot: later changes to the dictionary do not show in it, and editing the list does not
 ''' change the dictionary.
 ''' </summary>
 Public ReadOnly Property Keys() As System.Collections.Generic.ICollection(Of TKey) Implements System.Collections.Generic.IDictionary(Of TKey, TValue).Keys
  Get
   SyncLock _syncRoot
    Return New List(Of TKey)(_d.Keys)
   End SyncLock
  End Get
 End Property

 Public Function Remove(ByVal key As TKey) As Boolean Implements System.Collections.Generic.IDictionary(Of TKey, TValue).Remove
  SyncLock _syncRoot
   Return _d.Remove(key)
  End SyncLock
 End Function

 Public Function TryGetValue(ByVal key As TKey, ByRef value As TValue) As Boolean Implements System.Collections.Generic.IDictionary(Of TKey, TValue).TryGetValue
  SyncLock _syncRoot
   Return _d.TryGetValue(key, value)
  End SyncLock
 End Function

 Private ReadOnly Property IDictionary_Values() As System.Collections.Generic.ICollection(Of TValue) Implements System.Collections.Generic.IDictionary(Of TKey, TValue).Values
  Get
   SyncLock _syncRoot
    Return New List(Of TValue)(_d.Values)
   End SyncLock
  End Get
 End Property

 ''' <summary>
 ''' Enumerates a copy, so changes made during iteration do not throw and are not seen.
 ''' </summary>
 Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)) Implements System.Collections.Generic.IEnumerable(Of System.Collections.Generic.KeyValuePair(Of TKey, TValue)).GetEnumerator
  SyncLock _syncRoot
   Return New List(Of KeyValuePair(Of TKey, TValue))(_d).GetEnumerator()
  End SyncLock
 End Function

 Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
  Return GetEnumerator()
 End Function
End Class
