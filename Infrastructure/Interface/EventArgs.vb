Namespace [Interface]

    Public Class EventArgs(Of T)
        Inherits System.EventArgs

        Public Sub New()
        End Sub

        Public Sub New(ByVal data As T)
            Me.Data = data
        End Sub

        ''' <summary>
        ''' Data is writable, so a handler can send an answer back to the raiser, as ShellForm's
        ''' OpenViewClosed does.
        ''' </summary>
        Public Property Data As T

    End Class

End Namespace
