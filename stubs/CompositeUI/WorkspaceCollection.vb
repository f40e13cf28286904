' Stand-in for the Composite UI Application Block: named workspaces of a WorkItem, looked up through its ancestors.
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI

    Public Class WorkspaceCollection
        Implements IEnumerable(Of IWorkspace)

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _workspaces As New Dictionary(Of String, IWorkspace)

        Friend Sub New(workItem As WorkItem)
            _workItem = workItem
        End Sub

        Public Sub Add(workspace As IWorkspace, name As String)
            _workspaces.Add(name, workspace)
        End Sub

        Default Public ReadOnly Property Item(name As String) As IWorkspace
            Get
                Dim workspace As IWorkspace = Nothing
                If _workspaces.TryGetValue(name, workspace) Then Return workspace
                Return _workItem.Parent?.Workspaces(name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IWorkspace) Implements IEnumerable(Of IWorkspace).GetEnumerator
            Dim all As IEnumerable(Of IWorkspace) = _workspaces.Values
            If _workItem.Parent IsNot Nothing Then all = all.Concat(_workItem.Parent.Workspaces)
            Return all.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace
