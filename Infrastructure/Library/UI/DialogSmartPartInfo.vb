Namespace Library.UI

    ''' <summary>
    ''' A window shown modally, as a dialog.
    ''' </summary>
    Public Class DialogSmartPartInfo
        Inherits WindowSmartPartInfo

        Public Sub New()
            Modal = True
        End Sub

    End Class

End Namespace
