' Stand-in for the Composite UI Application Block: a container of objects, services, state and workspaces.
Imports Microsoft.Practices.CompositeUI.EventBroker

Namespace Microsoft.Practices.CompositeUI

    Public Class WorkItem

        Private _parent As WorkItem
        Private _broker As Broker

        Public Sub New()
            Items = New ManagedObjectCollection(Of Object)(Me)
            SmartParts = New ManagedObjectCollection(Of Object)(Me)
            WorkItems = New ManagedObjectCollection(Of WorkItem)(Me)
            Services = New ServiceCollection(Me)
            Workspaces = New WorkspaceCollection(Me)
            UIExtensionSites = New UIElements.UIExtensionSiteCollection(Me)
        End Sub

        Public ReadOnly Property Items As ManagedObjectCollection(Of Object)

        Public ReadOnly Property SmartParts As ManagedObjectCollection(Of Object)

        Public ReadOnly Property WorkItems As ManagedObjectCollection(Of WorkItem)

        Public ReadOnly Property State As New State()

        Public ReadOnly Property Services As ServiceCollection

        Public ReadOnly Property Workspaces As WorkspaceCollection

        Public ReadOnly Property UIExtensionSites As UIElements.UIExtensionSiteCollection

        Public Property Parent As WorkItem
            Get
                Return _parent
            End Get
            Friend Set(value As WorkItem)
                _parent = value
            End Set
        End Property

        Public ReadOnly Property RootWorkItem As WorkItem
            Get
                Return If(_parent Is Nothing, Me, _parent.RootWorkItem)
            End Get
        End Property

        Friend ReadOnly Property Broker As Broker
            Get
                If _parent IsNot Nothing Then Return _parent.Broker
                If _broker Is Nothing Then _broker = New Broker()
                Return _broker
            End Get
        End Property

        Friend Sub NotifyBuiltUp()
            OnBuiltUp()
        End Sub

        Protected Overridable Sub OnBuiltUp()
        End Sub

    End Class

End Namespace
