Namespace [Interface].BusinessEntities

    Public Class ClientList(Of T)
        Inherits BindingList(Of T)

        Public Sub New()
        End Sub

        Public Sub New(ByVal items As IEnumerable(Of T))
            ' Items are copied into a new List, so later changes to the source sequence do not
            ' show here.
            MyBase.New(New List(Of T)(items))
        End Sub
    End Class

End Namespace
