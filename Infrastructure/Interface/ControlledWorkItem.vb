Imports Microsoft.Practices.CompositeUI

Namespace [Interface]

    ''' <summary>
    ''' A WorkItem that makes its controller once it is built, so the controller gets this
    ''' WorkItem injected and receives its topics.
    ''' </summary>
    Public Class ControlledWorkItem(Of TController)
        Inherits WorkItem

        Private _controller As TController

        Public ReadOnly Property Controller() As TController
            Get
                Return _controller
            End Get
        End Property

        Protected Overrides Sub OnBuiltUp()
            MyBase.OnBuiltUp()
            _controller = Items.AddNew(Of TController)()
        End Sub

    End Class

End Namespace
