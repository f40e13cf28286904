Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace [Interface]

    ''' <summary>
    ''' Base of a module's controller: runs the module and shows its views in workspaces.
    ''' </summary>
    Public MustInherit Class WorkItemController

        Private _workItem As WorkItem

        <ServiceDependency()>
        Public Property WorkItem() As WorkItem
            Get
                Return _workItem
            End Get
            Set(ByVal value As WorkItem)
                _workItem = value
            End Set
        End Property

        ''' <summary>
        ''' Starts the module: registers its services, menus, tool strip items and views.
        ''' </summary>
        Public Overridable Sub Run()
        End Sub

        ''' <summary>
        ''' Makes a view in the WorkItem and shows it in the named workspace.
        ''' </summary>
        Protected Function ShowViewInWorkspace(Of TView)(ByVal workspaceName As String) As TView
            Dim view As TView = WorkItem.SmartParts.AddNew(Of TView)()
            WorkItem.Workspaces(workspaceName).Show(view)
            Return view
        End Function

        ''' <summary>
        ''' Makes a view in the WorkItem and shows it in the named workspace with the given info.
        ''' </summary>
        Protected Function ShowViewInWorkspace(Of TView)(ByVal smartPartInfo As ISmartPartInfo, ByVal workspaceName As String) As TView
            Dim view As TView = WorkItem.SmartParts.AddNew(Of TView)()
            WorkItem.Workspaces(workspaceName).Show(view, smartPartInfo)
            Return view
        End Function

    End Class

End Namespace
