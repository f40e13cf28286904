' Stand-in for the Composite UI Application Block: the objects a WorkItem holds, built, injected and wired to the event broker.
Namespace Microsoft.Practices.CompositeUI

    Public Class ManagedObjectCollection(Of TItem)
        Implements IEnumerable(Of TItem)

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _items As New Dictionary(Of String, TItem)

        Friend Sub New(workItem As WorkItem)
            _workItem = workItem
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(id As String) As TItem
            Get
                Dim found As TItem = Nothing
                _items.TryGetValue(id, found)
                Return found
            End Get
        End Property

        Public Function AddNew(Of T As TItem)() As T
            Return AddNew(Of T)(Nothing)
        End Function

        Public Function AddNew(Of T As TItem)(id As String) As T
            Return DirectCast(AddNewOfType(GetType(T), id), T)
        End Function

        ' Builds an object of the given type for this WorkItem and stores it; a child WorkItem gets its Parent first.
        Friend Function AddNewOfType(itemType As Type, id As String) As Object
            Dim item As Object = Builder.CreateInstance(itemType, _workItem)
            Dim child As WorkItem = Nothing
            If GetType(TItem) Is GetType(WorkItem) Then
                child = DirectCast(item, WorkItem)
                child.SetParent(_workItem)
            End If
            Builder.InjectProperties(item, _workItem)
            Store(DirectCast(item, TItem), id)
            If child IsNot Nothing Then child.NotifyBuiltUp()
            Return item
        End Function

        Public Sub Add(item As TItem)
            Add(item, Nothing)
        End Sub

        Public Sub Add(item As TItem, id As String)
            Builder.InjectProperties(item, _workItem)
            Store(item, id)
        End Sub

        Public Function Contains(id As String) As Boolean
            Return _items.ContainsKey(id)
        End Function

        Public Sub Remove(item As TItem)
            For Each pair As KeyValuePair(Of String, TItem) In _items
                If Object.Equals(pair.Value, item) Then
                    _items.Remove(pair.Key)
                    _workItem.Broker.Unwire(item)
                    Return
                End If
            Next
        End Sub

        Private Sub Store(item As TItem, id As String)
            If id Is Nothing Then id = Guid.NewGuid().ToString()
            _items.Add(id, item)
            _workItem.Broker.Wire(item)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of TItem) Implements IEnumerable(Of TItem).GetEnumerator
            Return _items.Values.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace
