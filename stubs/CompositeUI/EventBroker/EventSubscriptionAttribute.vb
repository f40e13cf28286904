' Stand-in for the Composite UI Application Block: marks a method that receives a topic.
Namespace Microsoft.Practices.CompositeUI.EventBroker

    <AttributeUsage(AttributeTargets.Method)>
    Public Class EventSubscriptionAttribute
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

        Public Property Thread As ThreadOption

    End Class

End Namespace
