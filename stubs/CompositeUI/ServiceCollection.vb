' Stand-in for the Composite UI Application Block: services of a WorkItem, looked up through its ancestors.
Imports Microsoft.Practices.CompositeUI.Services

Namespace Microsoft.Practices.CompositeUI

    Public Class ServiceCollection

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _services As New Dictionary(Of Type, Object)

        Friend Sub New(workItem As WorkItem)
            _workItem = workItem
        End Sub

        Public Sub Add(Of TService)(instance As TService)
            ' The instance is stored as given, without injecting its properties, whereas CAB's Add
            ' also builds the service up.
            _services.Add(GetType(TService), instance)
        End Sub

        Public Function [Get](Of TService)(Optional ensureExists As Boolean = False) As TService
            Return DirectCast([Get](GetType(TService), ensureExists), TService)
        End Function

        Public Function [Get](serviceType As Type, ensureExists As Boolean) As Object
            Dim current As WorkItem = _workItem
            While current IsNot Nothing
                Dim instance As Object = Nothing
                If current.Services._services.TryGetValue(serviceType, instance) Then Return instance
                current = current.Parent
            End While
            If ensureExists Then Throw New ServiceMissingException("Service " & serviceType.FullName & " is not available.")
            Return Nothing
        End Function

    End Class

End Namespace
