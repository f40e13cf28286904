Namespace Control

    ''' <summary>
    ''' Input filter for text boxes; WICExtender rejects non-digits only for OnlyNumbers.
    ''' </summary>
    Public Enum AcceptedType
        None
        AllCharacters
        OnlyNumbers
    End Enum

End Namespace
