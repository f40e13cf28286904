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
            Add(GetType(TService), instance)
        End Sub

        Public Sub Add(serviceType As Type, instance As Object)
            _services.Add(serviceType, instance)
        End Sub

        Public Function [Get](Of TService)() As TService
            Return [Get](Of TService)(False)
        End Function

        Public Function [Get](Of TService)(ensureExists As Boolean) As TService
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
