Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.ObjectBuilder
Imports TALMEBEX.Infrastructure.Interface

Public Class ModuleInitializer
    Inherits ModuleInit
    Private _rootWorkItem As WorkItem
    <InjectionConstructor()> _
    Public Sub New(<ServiceDependency()> ByVal rootWorkItem As WorkItem)
        MyBase.New()
        _rootWorkItem = rootWorkItem
    End Sub
    Public Overrides Sub Load()
        MyBase.Load()

        'Add the the child work items to the root work item.
        Dim controlWorkItem As ControlledWorkItem(Of ModuleController) = _
           _rootWorkItem.WorkItems.AddNew(Of ControlledWorkItem(Of ModuleController))()
        'Initialize and run this module
        controlWorkItem.Controller.Run()
    End Sub

End Class
