Namespace Control

    ''' <summary>
    ''' The characters an input control accepts.
    ''' </summary>
    Public Enum AcceptedType
        None
        AllCharacters
        OnlyNumbers
    End Enum

End Namespace
