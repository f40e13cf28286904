Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace [Interface]

    Public MustInherit Class WorkItemController

        <ServiceDependency()>
        Public Property WorkItem As WorkItem

        Public Overridable Sub Run()
        End Sub

        Protected Function ShowViewInWorkspace(Of TView)(ByVal workspaceName As String) As TView
            ' Uses a default SmartPartInfo with no title or other settings.
            Return ShowViewInWorkspace(Of TView)(New SmartPartInfo(), workspaceName)
        End Function

        Protected Function ShowViewInWorkspace(Of TView)(ByVal smartPartInfo As ISmartPartInfo, ByVal workspaceName As String) As TView
            ' The view is created and built up by this WorkItem's SmartParts, then shown in the
            ' named workspace and returned to the caller.
            Dim view As TView = WorkItem.SmartParts.AddNew(Of TView)()
            WorkItem.Workspaces(workspaceName).Show(view, smartPartInfo)
            Return view
        End Function

    End Class

End Namespace
