' Stand-in for the Composite UI Application Block: a place where smart parts are shown.
Imports System.Collections.ObjectModel

Namespace Microsoft.Practices.CompositeUI.SmartParts

    Public Interface IWorkspace
        Sub Show(smartPart As Object, smartPartInfo As ISmartPartInfo)
        Sub Close(smartPart As Object)
        ReadOnly Property SmartParts As ReadOnlyCollection(Of Object)
    End Interface

End Namespace
