' Stand-in for the Composite UI Application Block: a tool strip that modules add items to.
Namespace Microsoft.Practices.CompositeUI.UIElements

    Public Class UIExtensionSite

        Private ReadOnly _toolStrip As ToolStrip

        Friend Sub New(toolStrip As ToolStrip)
            _toolStrip = toolStrip
        End Sub

        Public Function Add(Of TElement)(uiElement As TElement) As TElement
            _toolStrip.Items.Add(DirectCast(CObj(uiElement), ToolStripItem))
            Return uiElement
        End Function

        Public Sub Remove(uiElement As Object)
            _toolStrip.Items.Remove(DirectCast(uiElement, ToolStripItem))
        End Sub

    End Class

End Namespace
