Imports Microsoft.Practices.CompositeUI

Namespace [Interface]

    Public Class ControlledWorkItem(Of TController)
        Inherits WorkItem

        Private _controller As TController

        Public ReadOnly Property Controller() As TController
            Get
                Return _controller
            End Get
        End Property

        Protected Overrides Sub OnBuiltUp()
            ' Once the WorkItem is built up, the controller is created through Items so its
            ' dependencies are injected. Controller is Nothing before this runs.
            _controller = Items.AddNew(Of TController)()
        End Sub

    End Class

End Namespace
