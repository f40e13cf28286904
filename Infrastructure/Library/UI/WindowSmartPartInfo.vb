Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Library.UI

    ''' <summary>
    ''' How a view is shown in a window workspace.
    ''' </summary>
    Public Class WindowSmartPartInfo
        Inherits SmartPartInfo

        Private _modal As Boolean

        Public Property Modal() As Boolean
            Get
                Return _modal
            End Get
            Set(ByVal value As Boolean)
                _modal = value
            End Set
        End Property

    End Class

End Namespace
