Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Library.UI

    ''' <summary>
    ''' Adds nothing to SmartPartInfo; only its type differs.
    ''' </summary>
    Public Class WindowSmartPartInfo
        Inherits SmartPartInfo
    End Class

End Namespace
