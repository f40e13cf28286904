' Stand-in for the Composite UI Application Block: how a workspace should present a smart part.
Namespace Microsoft.Practices.CompositeUI.SmartParts

    Public Interface ISmartPartInfo
        Property Title As String
    End Interface

End Namespace
