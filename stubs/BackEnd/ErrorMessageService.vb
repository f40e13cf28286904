' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the error-message service, over the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services

Namespace TALMEBEX.ErrorMessageController.Interface.BusinessEntities

    Public Class cErrorMessage
        Public Property PublicErrorCd As Integer
        Public Property PublicErrorDc As String
    End Class

End Namespace

Namespace TALMEBEX.ErrorMessageController.Interface.Services

    Public Interface IErrorMessageService
        Function GetErrorMessage(ByVal code As Integer) As cErrorMessage
    End Interface

End Namespace

Namespace TALMEBEX.ErrorMessageController.Services

    Public Class ErrorMessageService
        Implements IErrorMessageService

        ''' <summary>
        ''' A new message object for this code each call; Nothing for an unknown code.
        ''' </summary>
        Public Function GetErrorMessage(ByVal code As Integer) As cErrorMessage Implements IErrorMessageService.GetErrorMessage
            Dim text As String = Nothing
            If Not BackEndStore.ErrorMessages.TryGetValue(code, text) Then
                Return Nothing
            End If
            Dim message As New cErrorMessage()
            message.PublicErrorCd = code
            message.PublicErrorDc = text
            Return message
        End Function

    End Class

End Namespace
