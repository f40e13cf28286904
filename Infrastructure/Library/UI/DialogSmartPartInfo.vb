Namespace Library.UI

    ''' <summary>
    ''' Adds nothing to WindowSmartPartInfo; only its type differs.
    ''' </summary>
    Public Class DialogSmartPartInfo
        Inherits WindowSmartPartInfo
    End Class

End Namespace
