' Stand-in for the Composite UI Application Block: named tool strips of a WorkItem, looked up through its ancestors.
Namespace Microsoft.Practices.CompositeUI.UIElements

    Public Class UIExtensionSiteCollection

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _sites As New Dictionary(Of String, UIExtensionSite)

        Friend Sub New(workItem As WorkItem)
            _workItem = workItem
        End Sub

        Public Sub RegisterSite(siteName As String, toolStrip As ToolStrip)
            _sites.Add(siteName, New UIExtensionSite(toolStrip))
        End Sub

        Default Public ReadOnly Property Item(siteName As String) As UIExtensionSite
            Get
                Dim site As UIExtensionSite = Nothing
                If _sites.TryGetValue(siteName, site) Then Return site
                Return _workItem.Parent?.UIExtensionSites(siteName)
            End Get
        End Property

    End Class

End Namespace
