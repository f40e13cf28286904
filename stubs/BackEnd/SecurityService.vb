' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the security service, which reads the current staff
' member's unit permissions from the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services

Namespace TALMEBEX.SecurityController.Interface.Services

    Public Interface ISecurityService
        Function GetUnitPermission(ByVal unitName As String) As IUnitAccess
    End Interface

End Namespace

Namespace TALMEBEX.SecurityController.Services

    Public Class SecurityService
        Implements ISecurityService

        ''' <summary>
        ''' CanEdit is the current staff member's permission for this unit, False when they have none.
        ''' </summary>
        Public Function GetUnitPermission(ByVal unitName As String) As IUnitAccess Implements ISecurityService.GetUnitPermission
            Dim canEdit As Boolean = False
            Dim currentStfpID As Guid = BackEndStore.CurrentStfpID
            For Each member As StaffMember In BackEndStore.Staff
                If member.ID = currentStfpID Then
                    member.UnitPermissions.TryGetValue(unitName, canEdit)
                End If
            Next
            Return New UnitAccess(canEdit)
        End Function

        Private Class UnitAccess
            Implements IUnitAccess

            Private ReadOnly _canEdit As Boolean

            Public Sub New(ByVal canEdit As Boolean)
                _canEdit = canEdit
            End Sub

            Public ReadOnly Property CanEdit As Boolean Implements IUnitAccess.CanEdit
                Get
                    Return _canEdit
                End Get
            End Property
        End Class

    End Class

End Namespace
