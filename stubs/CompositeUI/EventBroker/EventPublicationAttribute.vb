' Stand-in for the Composite UI Application Block: marks an event that publishes a topic.
Namespace Microsoft.Practices.CompositeUI.EventBroker

    <AttributeUsage(AttributeTargets.Event)>
    Public Class EventPublicationAttribute
        Inherits Attribute

        Public Sub New(topic As String)
            Me.Topic = topic
        End Sub

        Public ReadOnly Property Topic As String

    End Class

End Namespace
