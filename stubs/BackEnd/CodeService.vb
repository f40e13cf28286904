' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the code-list service, over the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.CodeController.Interface.BusinessEntities

    Public Class cCode
        Public Property AssignedCd As String
        Public Property LongDc As String
    End Class

    Public Class cCodeType
        Public Property cCodeList As ClientList(Of cCode)
    End Class

End Namespace

Namespace TALMEBEX.CodeController.Interface.Services

    Public Interface ICodeService
        Function GetCodeList(ByVal codeType As Integer, ByVal activeOnly As Boolean) As cCodeType
    End Interface

End Namespace

Namespace TALMEBEX.CodeController.Services

    Public Class CodeService
        Implements ICodeService

        ''' <summary>
        ''' The codes of this code list in stored order, only the active ones when activeOnly is
        ''' True; an empty list for an unknown code type.
        ''' </summary>
        Public Function GetCodeList(ByVal codeType As Integer, ByVal activeOnly As Boolean) As cCodeType Implements ICodeService.GetCodeList
            Dim result As New cCodeType()
            result.cCodeList = New ClientList(Of cCode)()
            For Each entry As CodeEntry In BackEndStore.Codes
                If entry.CodeType = codeType AndAlso (entry.Active OrElse Not activeOnly) Then
                    Dim code As New cCode()
                    code.AssignedCd = entry.AssignedCd
                    code.LongDc = entry.LongDc
                    result.cCodeList.Add(code)
                End If
            Next
            Return result
        End Function

    End Class

End Namespace
