' Stand-in for the Composite UI Application Block: a title and description for a smart part.
Namespace Microsoft.Practices.CompositeUI.SmartParts

    Public Class SmartPartInfo
        Implements ISmartPartInfo

        Public Sub New()
        End Sub

        Public Sub New(title As String, description As String)
            Me.Title = title
            Me.Description = description
        End Sub

        Public Property Title As String Implements ISmartPartInfo.Title

        Public Property Description As String Implements ISmartPartInfo.Description

    End Class

End Namespace
