Namespace [Interface]

    ''' <summary>
    ''' The current user's rights on one unit (screen) of the program.
    ''' </summary>
    Public Interface IUnitAccess
        ReadOnly Property CanEdit() As Boolean
    End Interface

End Namespace
