Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' A bindable list of client-side entities: item edits that raise PropertyChanged reach a
    ''' BindingSource as ItemChanged.
    ''' </summary>
    Public Class ClientList(Of T)
        Inherits BindingList(Of T)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal items As IEnumerable(Of T))
            MyBase.New(New List(Of T)(items))
        End Sub

    End Class

End Namespace
