' Stand-in for the Composite UI Application Block: marks an event that publishes a topic.
Namespace Microsoft.Practices.CompositeUI.EventBroker

    <AttributeUsage(AttributeTargets.Event)>
    Public Class EventPublicationAttribute
        Inherits Attribute

        Private ReadOnly _topic As String

        Public Sub New(topic As String)
            _topic = topic
        End Sub

        Public ReadOnly Property Topic As String
            Get
                Return _topic
            End Get
        End Property

    End Class

End Namespace
