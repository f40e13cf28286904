Namespace [Interface].BusinessEntities

    Public Class ClientList(Of T)
        Inherits BindingList(Of T)
    End Class

End Namespace
