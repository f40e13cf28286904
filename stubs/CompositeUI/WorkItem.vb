' Stand-in for the Composite UI Application Block: a container of objects, services, state and workspaces.
Imports Microsoft.Practices.CompositeUI.EventBroker

Namespace Microsoft.Practices.CompositeUI

    Public Class WorkItem
        Implements IDisposable

        Private ReadOnly _items As ManagedObjectCollection(Of Object)
        Private ReadOnly _smartParts As ManagedObjectCollection(Of Object)
        Private ReadOnly _workItems As ManagedObjectCollection(Of WorkItem)
        Private ReadOnly _state As New State()
        Private ReadOnly _services As ServiceCollection
        Private ReadOnly _workspaces As WorkspaceCollection
        Private ReadOnly _uiExtensionSites As UIElements.UIExtensionSiteCollection
        Private _parent As WorkItem
        Private _broker As Broker

        Public Sub New()
            _items = New ManagedObjectCollection(Of Object)(Me)
            _smartParts = New ManagedObjectCollection(Of Object)(Me)
            _workItems = New ManagedObjectCollection(Of WorkItem)(Me)
            _services = New ServiceCollection(Me)
            _workspaces = New WorkspaceCollection(Me)
            _uiExtensionSites = New UIElements.UIExtensionSiteCollection(Me)
        End Sub

        Public ReadOnly Property Items As ManagedObjectCollection(Of Object)
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property SmartParts As ManagedObjectCollection(Of Object)
            Get
                Return _smartParts
            End Get
        End Property

        Public ReadOnly Property WorkItems As ManagedObjectCollection(Of WorkItem)
            Get
                Return _workItems
            End Get
        End Property

        Public ReadOnly Property State As State
            Get
                Return _state
            End Get
        End Property

        Public ReadOnly Property Services As ServiceCollection
            Get
                Return _services
            End Get
        End Property

        Public ReadOnly Property Workspaces As WorkspaceCollection
            Get
                Return _workspaces
            End Get
        End Property

        Public ReadOnly Property UIExtensionSites As UIElements.UIExtensionSiteCollection
            Get
                Return _uiExtensionSites
            End Get
        End Property

        Public ReadOnly Property Parent As WorkItem
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property RootWorkItem As WorkItem
            Get
                If _parent Is Nothing Then Return Me
                Return _parent.RootWorkItem
            End Get
        End Property

        ' The one event broker of the tree, kept by the root WorkItem.
        Friend ReadOnly Property Broker As Broker
            Get
                If _parent IsNot Nothing Then Return _parent.Broker
                If _broker Is Nothing Then _broker = New Broker()
                Return _broker
            End Get
        End Property

        Friend Sub SetParent(parent As WorkItem)
            _parent = parent
        End Sub

        Friend Sub NotifyBuiltUp()
            OnBuiltUp()
        End Sub

        Protected Overridable Sub OnBuiltUp()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each item As Object In _items
                Broker.Unwire(item)
            Next
            For Each item As Object In _smartParts
                Broker.Unwire(item)
            Next
        End Sub

    End Class

End Namespace
