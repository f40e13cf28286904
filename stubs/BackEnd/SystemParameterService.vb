' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the system-parameter service, over the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services

Namespace TALMEBEX.SystemParameterController.Interface.BusinessEntities

    Public Class cSystemParameter
        Public Property CharacterValue As String
    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.Services

    Public Interface ISystemParameterService
        Function GetSystemParameter(ByVal name As String) As cSystemParameter
    End Interface

End Namespace

Namespace TALMEBEX.SystemParameterController.Services

    Public Class SystemParameterService
        Implements ISystemParameterService

        ''' <summary>
        ''' A new parameter object each call; Nothing for an unknown name.
        ''' </summary>
        Public Function GetSystemParameter(ByVal name As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
            Dim value As String = Nothing
            If Not BackEndStore.SystemParameters.TryGetValue(name, value) Then
                Return Nothing
            End If
            Dim parameter As New cSystemParameter()
            parameter.CharacterValue = value
            Return parameter
        End Function

    End Class

End Namespace
