' Stand-in for the Composite UI Application Block: marks a method that receives a topic.
Namespace Microsoft.Practices.CompositeUI.EventBroker

    <AttributeUsage(AttributeTargets.Method)>
    Public Class EventSubscriptionAttribute
        Inherits Attribute

        Public Sub New(topic As String)
            Me.Topic = topic
        End Sub

        Public ReadOnly Property Topic As String

        Public Property Thread As ThreadOption

    End Class

End Namespace
