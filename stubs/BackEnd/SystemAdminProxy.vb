' Stand-in for the program's back end: the system-administration server's business objects and proxy.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.Services.SystemAdministration.BusinessObjects

    Public Class Clinic
        Public Property isNew As Boolean
        Public Property isChanged As Boolean
        Public Property ID As Guid
        Public Property FFClinicID As Integer
        Public Property Name As String
        Public Property LA_ID As Guid
        Public Property FFLocalAgencyID As Short
        Public Property PhysicalStreetAddrLine1 As String
        Public Property PhysicalStreetAddrLine2 As String
        Public Property PhysicalSuite As String
        Public Property PhysicalCity As String
        Public Property PhysicalState As String
        Public Property PhysicalCountyNm As String
        Public Property PhysicalZipCode As String
        Public Property PhysicalZipPlus4 As String
        Public Property AttentionNm As String
        Public Property PhoneNumber As String
        Public Property PhoneExt As String
        Public Property FaxNumber As String
        Public Property EmailAddress As String
        Public Property AltitudeCd As String
        Public Property ScalesUsedCd As String
        Public Property ScheduleIntervalNr As Short
        Public Property DisconnectedClinicIn As Boolean
        Public Property InventoryPointIn As Boolean
        Public Property SeparateSnapshotIn As Boolean
        Public Property AutoDialerIn As Boolean
        Public Property ADMissedApptIn As Boolean
        Public Property ADFutureApptIn As Boolean
        Public Property ADDaysNr As Short?
        Public Property NDTInstanceNm As String
        Public Property NDTComputerNm As String
        Public Property StatusEffectiveDt As Date
        Public Property StatusEndDt As Date?
        Public Property EBTStartDt As Date?
        Public Property InsertStfpID As Guid
        Public Property InsertDt As Date
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As Date

        Friend Function Copy() As Clinic
            Dim result As Clinic = DirectCast(MemberwiseClone(), Clinic)
            With result
                .isNew = False
                .isChanged = False
                .StatusEffectiveDt = StatusEffectiveDt.ToUniversalTime()
                .StatusEndDt = StatusEndDt?.ToUniversalTime()
                .EBTStartDt = EBTStartDt?.ToUniversalTime()
                .InsertDt = InsertDt.ToUniversalTime()
                .ModifyDt = ModifyDt.ToUniversalTime()
            End With
            Return result
        End Function
    End Class

    Public Class FamilyClinic
        Public Property isNew As Boolean
        Public Property isChanged As Boolean
        Public Property ID As Guid
        Public Property Cln_ID As Guid
        Public Property BFam_ID As Guid
        Public Property InsertStfpID As Guid
        Public Property InsertDt As Date
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As Date
        Public Property EffectiveDt As Date
        Public Property EndDt As Date?

        Friend Function Copy() As FamilyClinic
            Dim result As FamilyClinic = DirectCast(MemberwiseClone(), FamilyClinic)
            With result
                .isNew = False
                .isChanged = False
                .InsertDt = InsertDt.ToUniversalTime()
                .ModifyDt = ModifyDt.ToUniversalTime()
                .EffectiveDt = EffectiveDt.ToUniversalTime()
                .EndDt = EndDt?.ToUniversalTime()
            End With
            Return result
        End Function
    End Class

    Public Class ClinicsDatasetEntity
        Public Property Clinics As New List(Of Clinic)()
        Public Property FamilyClinics As New List(Of FamilyClinic)()
    End Class

End Namespace

Namespace TALMEBEX.SystemAdminProxyService

    Public Interface ISystemAdminProxyService
        Function GetClinics(clinicID As Guid) As ClinicsDatasetEntity
        Function GetNewClinics() As ClinicsDatasetEntity
        Function SaveClinics(id As Guid, dataset As ClinicsDatasetEntity) As ClinicsDatasetEntity
        Sub TransferFamily(oldClinicID As Guid, newClinicID As Guid, stfpID As Guid)
    End Interface

    Public Class SystemAdminProxy
        Implements ISystemAdminProxyService

        Public Function GetClinics(clinicID As Guid) As ClinicsDatasetEntity Implements ISystemAdminProxyService.GetClinics
            Dim result As New ClinicsDatasetEntity()
            result.Clinics.AddRange(BackEndStore.Clinics.Where(Function(clinic) clinic.ID = clinicID).Select(Function(clinic) clinic.Copy()))
            If result.Clinics.Count > 0 Then
                result.FamilyClinics.AddRange(OpenFamilies(clinicID).Select(Function(family) family.Copy()))
            End If
            Return result
        End Function

        Public Function GetNewClinics() As ClinicsDatasetEntity Implements ISystemAdminProxyService.GetNewClinics
            Return New ClinicsDatasetEntity()
        End Function

        Public Function SaveClinics(id As Guid, dataset As ClinicsDatasetEntity) As ClinicsDatasetEntity Implements ISystemAdminProxyService.SaveClinics
            For Each clinic As Clinic In dataset.Clinics
                Dim index As Integer = BackEndStore.Clinics.FindIndex(Function(stored) stored.ID = clinic.ID)
                If clinic.isNew Then
                    BackEndStore.Clinics.Add(clinic.Copy())
                ElseIf clinic.isChanged AndAlso index >= 0 Then
                    BackEndStore.Clinics(index) = clinic.Copy()
                End If
            Next
            For Each family As FamilyClinic In dataset.FamilyClinics
                Dim index As Integer = BackEndStore.FamilyClinics.FindIndex(Function(stored) stored.ID = family.ID)
                If family.isNew Then
                    BackEndStore.FamilyClinics.Add(family.Copy())
                ElseIf family.isChanged AndAlso index >= 0 Then
                    BackEndStore.FamilyClinics(index) = family.Copy()
                End If
            Next
            Return GetClinics(id)
        End Function

        Public Sub TransferFamily(oldClinicID As Guid, newClinicID As Guid, stfpID As Guid) Implements ISystemAdminProxyService.TransferFamily
            Dim nowUtc As Date = Date.UtcNow
            For Each family As FamilyClinic In OpenFamilies(oldClinicID).ToList()
                family.EndDt = nowUtc
                family.ModifyStfpID = stfpID
                family.ModifyDt = nowUtc
                BackEndStore.FamilyClinics.Add(New FamilyClinic() With {
                    .ID = Guid.NewGuid(),
                    .Cln_ID = newClinicID,
                    .BFam_ID = family.BFam_ID,
                    .InsertStfpID = stfpID,
                    .InsertDt = nowUtc,
                    .ModifyStfpID = stfpID,
                    .ModifyDt = nowUtc,
                    .EffectiveDt = nowUtc})
            Next
        End Sub

        Private Shared Function OpenFamilies(clinicID As Guid) As IEnumerable(Of FamilyClinic)
            Return BackEndStore.FamilyClinics.Where(Function(family) family.Cln_ID = clinicID AndAlso (Not family.EndDt.HasValue OrElse family.EndDt.Value > Date.UtcNow))
        End Function

    End Class

End Namespace
