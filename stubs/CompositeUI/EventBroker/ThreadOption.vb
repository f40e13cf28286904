' Stand-in for the Composite UI Application Block: the thread a subscriber asks to be called on.
Namespace Microsoft.Practices.CompositeUI.EventBroker

    Public Enum ThreadOption
        Publisher
        UserInterface
        Background
    End Enum

End Namespace
