Namespace [Interface]

    ''' <summary>
    ''' A single read-only flag an implementer uses to say whether editing is allowed.
    ''' </summary>
    Public Interface IUnitAccess
        ReadOnly Property CanEdit() As Boolean
    End Interface

End Namespace
