' Stand-in for the Composite UI Application Block: the objects a WorkItem holds, built, injected and wired to the event broker.
Namespace Microsoft.Practices.CompositeUI

    Public Class ManagedObjectCollection(Of TItem)

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _items As New Dictionary(Of String, TItem)

        Friend Sub New(workItem As WorkItem)
            _workItem = workItem
        End Sub

        Default Public ReadOnly Property Item(id As String) As TItem
            Get
                Dim found As TItem = Nothing
                _items.TryGetValue(id, found)
                Return found
            End Get
        End Property

        Public Function AddNew(Of T As TItem)(Optional id As String = Nothing) As T
            Return DirectCast(AddNewOfType(GetType(T), id), T)
        End Function

        Friend Function AddNewOfType(itemType As Type, id As String) As Object
            Dim item As Object = Builder.CreateInstance(itemType, _workItem)
            Dim child As WorkItem = TryCast(item, WorkItem)
            If child IsNot Nothing Then child.Parent = _workItem
            Builder.InjectProperties(item, _workItem)
            Store(DirectCast(item, TItem), id)
            If child IsNot Nothing Then child.NotifyBuiltUp()
            Return item
        End Function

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
            _items.Add(If(id, Guid.NewGuid().ToString()), item)
            _workItem.Broker.Wire(item)
        End Sub

    End Class

End Namespace
