' Stand-in for the Composite UI Application Block: a title for a smart part.
Namespace Microsoft.Practices.CompositeUI.SmartParts

    Public Class SmartPartInfo
        Implements ISmartPartInfo

        Public Property Title As String Implements ISmartPartInfo.Title

    End Class

End Namespace
