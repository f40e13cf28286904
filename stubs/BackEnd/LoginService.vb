' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the login service, which names the current staff member
' from the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.LoginController.Interface.Services

Namespace TALMEBEX.LoginController.Interface.Services

    Public Interface ILoginService
        Function GetStfpID() As Guid
        Function GetUserNames() As Dictionary(Of Guid, String)
    End Interface

End Namespace

Namespace TALMEBEX.LoginController.Services

    Public Class LoginService
        Implements ILoginService

        ''' <summary>
        ''' The ID of the staff member who is logged in.
        ''' </summary>
        Public Function GetStfpID() As Guid Implements ILoginService.GetStfpID
            Return BackEndStore.CurrentStfpID
        End Function

        ''' <summary>
        ''' Every staff member's name, keyed by their ID.
        ''' </summary>
        Public Function GetUserNames() As Dictionary(Of Guid, String) Implements ILoginService.GetUserNames
            Dim result As New Dictionary(Of Guid, String)()
            For Each member As StaffMember In BackEndStore.Staff
                result.Add(member.ID, member.Name)
            Next
            Return result
        End Function

    End Class

End Namespace
