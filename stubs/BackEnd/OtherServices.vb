' Stand-in for the program's back end: the code-list, error-message, login, security, system-parameter and ZIP-code services.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.ZipCodeLookUpController.Interface.Services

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
        Function GetCodeList(codeType As Integer, activeOnly As Boolean) As cCodeType
    End Interface

End Namespace

Namespace TALMEBEX.CodeController.Services

    Public Class CodeService
        Implements ICodeService

        Public Function GetCodeList(codeType As Integer, activeOnly As Boolean) As cCodeType Implements ICodeService.GetCodeList
            Dim codes = From code In BackEndStore.Codes
                        Where code.CodeType = codeType AndAlso (code.Active OrElse Not activeOnly)
                        Select New cCode() With {.AssignedCd = code.AssignedCd, .LongDc = code.LongDc}
            Return New cCodeType() With {.cCodeList = New ClientList(Of cCode)(codes)}
        End Function

    End Class

End Namespace

Namespace TALMEBEX.ErrorMessageController.Interface.BusinessEntities

    Public Class cErrorMessage
        Public Property PublicErrorCd As Integer
        Public Property PublicErrorDc As String
    End Class

End Namespace

Namespace TALMEBEX.ErrorMessageController.Interface.Services

    Public Interface IErrorMessageService
        Function GetErrorMessage(code As Integer) As cErrorMessage
    End Interface

End Namespace

Namespace TALMEBEX.ErrorMessageController.Services

    Public Class ErrorMessageService
        Implements IErrorMessageService

        Public Function GetErrorMessage(code As Integer) As cErrorMessage Implements IErrorMessageService.GetErrorMessage
            If Not BackEndStore.ErrorMessages.ContainsKey(code) Then
                Return Nothing
            End If
            Return New cErrorMessage() With {.PublicErrorCd = code, .PublicErrorDc = BackEndStore.ErrorMessages(code)}
        End Function

    End Class

End Namespace

Namespace TALMEBEX.LoginController.Interface.Services

    Public Interface ILoginService
        Function GetStfpID() As Guid
        Function GetUserNames() As Dictionary(Of Guid, String)
    End Interface

End Namespace

Namespace TALMEBEX.LoginController.Services

    Public Class LoginService
        Implements ILoginService

        Public Function GetStfpID() As Guid Implements ILoginService.GetStfpID
            Return BackEndStore.CurrentStfpID
        End Function

        Public Function GetUserNames() As Dictionary(Of Guid, String) Implements ILoginService.GetUserNames
            Return BackEndStore.Staff.ToDictionary(Function(member) member.ID, Function(member) member.Name)
        End Function

    End Class

End Namespace

Namespace TALMEBEX.SecurityController.Interface.Services

    Public Interface ISecurityService
        Function GetUnitPermission(unitName As String) As IUnitAccess
    End Interface

End Namespace

Namespace TALMEBEX.SecurityController.Services

    Public Class SecurityService
        Implements ISecurityService

        Public Function GetUnitPermission(unitName As String) As IUnitAccess Implements ISecurityService.GetUnitPermission
            Dim canEdit As Boolean = BackEndStore.Staff.Any(Function(member) member.ID = BackEndStore.CurrentStfpID AndAlso member.EditableUnits.Contains(unitName))
            Return New UnitAccess() With {.CanEdit = canEdit}
        End Function

        Private Class UnitAccess
            Implements IUnitAccess

            Public Property CanEdit As Boolean Implements IUnitAccess.CanEdit
        End Class

    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.BusinessEntities

    Public Class cSystemParameter
        Public Property CharacterValue As String
    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.Services

    Public Interface ISystemParameterService
        Function GetSystemParameter(name As String) As cSystemParameter
    End Interface

End Namespace

Namespace TALMEBEX.SystemParameterController.Services

    Public Class SystemParameterService
        Implements ISystemParameterService

        Public Function GetSystemParameter(name As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
            If Not BackEndStore.SystemParameters.ContainsKey(name) Then
                Return Nothing
            End If
            Return New cSystemParameter() With {.CharacterValue = BackEndStore.SystemParameters(name)}
        End Function

    End Class

End Namespace

Namespace TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities

    Public Class cCity
        Public Property CityName As String
    End Class

    Public Class cCounty
        Public Property CountyName As String
    End Class

    Public Class cState
        Public Property StateAbbreviation As String
        Public Property StateName As String
    End Class

    Public Class cZipCodeLookUp
        Public Property cCityList As New ClientList(Of cCity)()
        Public Property cCountyList As New ClientList(Of cCounty)()
        Public Property cStateList As New ClientList(Of cState)()
    End Class

End Namespace

Namespace TALMEBEX.ZipCodeLookUpController.Interface.Services

    Public Interface IZipCodeService
        Function GetZipCodeLookUp(zipCode As Integer) As cZipCodeLookUp
    End Interface

End Namespace

Namespace TALMEBEX.ZipCodeLookUpController.Services

    Public Class ZipCodeService
        Implements IZipCodeService

        Public Function GetZipCodeLookUp(zipCode As Integer) As cZipCodeLookUp Implements IZipCodeService.GetZipCodeLookUp
            Dim result As New cZipCodeLookUp()
            Dim entry As ZipCodeEntry = BackEndStore.ZipCodes.FirstOrDefault(Function(zip) zip.Code = zipCode.ToString("00000"))
            If entry IsNot Nothing Then
                result.cCityList = New ClientList(Of cCity)(entry.Cities.Select(Function(name) New cCity() With {.CityName = name}))
                result.cCountyList = New ClientList(Of cCounty)(entry.Counties.Select(Function(name) New cCounty() With {.CountyName = name}))
                result.cStateList = New ClientList(Of cState)(entry.States.Select(Function(state) New cState() With {.StateAbbreviation = state.StateAbbreviation, .StateName = state.StateName}))
            End If
            Return result
        End Function

    End Class

End Namespace
