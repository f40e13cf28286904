' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the proxy to the system-administration server, over the
' in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.SystemAdminProxyService

    Public Interface ISystemAdminProxyService
        Function GetClinics(ByVal clinicID As Guid) As ClinicsDatasetEntity
        Function GetNewClinics() As ClinicsDatasetEntity
        Function SaveClinics(ByVal id As Guid, ByVal dataset As ClinicsDatasetEntity) As ClinicsDatasetEntity
        Sub TransferFamily(ByVal oldClinicID As Guid, ByVal newClinicID As Guid, ByVal stfpID As Guid)
    End Interface

    ''' <summary>
    ''' Reads and writes clinics and family-clinic rows in the shared store. What it returns are
    ''' copies, never the stored rows.
    ''' </summary>
    Public Class SystemAdminProxy
        Implements ISystemAdminProxyService

        ''' <summary>
        ''' The clinic with its open family-clinic rows; an empty dataset when no clinic has this ID.
        ''' </summary>
        Public Function GetClinics(ByVal clinicID As Guid) As ClinicsDatasetEntity Implements ISystemAdminProxyService.GetClinics
            Dim result As New ClinicsDatasetEntity()
            Dim nowUtc As Date = Date.UtcNow
            For Each clinic As Clinic In BackEndStore.Clinics
                If clinic.ID = clinicID Then
                    result.Clinics.Add(CopyClinic(clinic))
                    For Each family As FamilyClinic In BackEndStore.FamilyClinics
                        If family.Cln_ID = clinicID AndAlso IsOpen(family, nowUtc) Then
                            result.FamilyClinics.Add(CopyFamilyClinic(family))
                        End If
                    Next
                End If
            Next
            Return result
        End Function

        Public Function GetNewClinics() As ClinicsDatasetEntity Implements ISystemAdminProxyService.GetNewClinics
            Return New ClinicsDatasetEntity()
        End Function

        ''' <summary>
        ''' Inserts the rows flagged isNew, replaces the stored rows flagged isChanged and ignores
        ''' the rest, then returns the clinic with this ID as GetClinics does.
        ''' </summary>
        Public Function SaveClinics(ByVal id As Guid, ByVal dataset As ClinicsDatasetEntity) As ClinicsDatasetEntity Implements ISystemAdminProxyService.SaveClinics
            For Each clinic As Clinic In dataset.Clinics
                If clinic.isNew Then
                    BackEndStore.Clinics.Add(CopyClinic(clinic))
                ElseIf clinic.isChanged Then
                    Dim index As Integer = BackEndStore.Clinics.FindIndex(Function(stored As Clinic) stored.ID = clinic.ID)
                    If index >= 0 Then
                        BackEndStore.Clinics(index) = CopyClinic(clinic)
                    End If
                End If
            Next

            For Each family As FamilyClinic In dataset.FamilyClinics
                If family.isNew Then
                    BackEndStore.FamilyClinics.Add(CopyFamilyClinic(family))
                ElseIf family.isChanged Then
                    Dim index As Integer = BackEndStore.FamilyClinics.FindIndex(Function(stored As FamilyClinic) stored.ID = family.ID)
                    If index >= 0 Then
                        BackEndStore.FamilyClinics(index) = CopyFamilyClinic(family)
                    End If
                End If
            Next

            Return GetClinics(id)
        End Function

        ''' <summary>
        ''' Ends every open family-clinic row of the old clinic now, and gives each of those
        ''' families a new row at the new clinic, effective now.
        ''' </summary>
        Public Sub TransferFamily(ByVal oldClinicID As Guid, ByVal newClinicID As Guid, ByVal stfpID As Guid) Implements ISystemAdminProxyService.TransferFamily
            Dim nowUtc As Date = Date.UtcNow
            Dim newRows As New List(Of FamilyClinic)()
            For Each family As FamilyClinic In BackEndStore.FamilyClinics
                If family.Cln_ID = oldClinicID AndAlso IsOpen(family, nowUtc) Then
                    family.EndDt = nowUtc
                    family.ModifyStfpID = stfpID
                    family.ModifyDt = nowUtc

                    Dim row As New FamilyClinic()
                    row.ID = Guid.NewGuid()
                    row.Cln_ID = newClinicID
                    row.BFam_ID = family.BFam_ID
                    row.InsertStfpID = stfpID
                    row.InsertDt = nowUtc
                    row.ModifyStfpID = stfpID
                    row.ModifyDt = nowUtc
                    row.EffectiveDt = nowUtc
                    newRows.Add(row)
                End If
            Next
            BackEndStore.FamilyClinics.AddRange(newRows)
        End Sub

        Private Shared Function IsOpen(ByVal family As FamilyClinic, ByVal nowUtc As Date) As Boolean
            Return Not family.EndDt.HasValue OrElse family.EndDt.Value > nowUtc
        End Function

        ''' <summary>
        ''' A copy with both flags cleared and every date in UTC.
        ''' </summary>
        Private Shared Function CopyClinic(ByVal source As Clinic) As Clinic
            Dim copy As Clinic = source.Copy()
            copy.isNew = False
            copy.isChanged = False
            copy.StatusEffectiveDt = source.StatusEffectiveDt.ToUniversalTime()
            copy.StatusEndDt = ToUtc(source.StatusEndDt)
            copy.EBTStartDt = ToUtc(source.EBTStartDt)
            copy.InsertDt = source.InsertDt.ToUniversalTime()
            copy.ModifyDt = source.ModifyDt.ToUniversalTime()
            Return copy
        End Function

        ''' <summary>
        ''' A copy with both flags cleared and every date in UTC.
        ''' </summary>
        Private Shared Function CopyFamilyClinic(ByVal source As FamilyClinic) As FamilyClinic
            Dim copy As FamilyClinic = source.Copy()
            copy.isNew = False
            copy.isChanged = False
            copy.InsertDt = source.InsertDt.ToUniversalTime()
            copy.ModifyDt = source.ModifyDt.ToUniversalTime()
            copy.EffectiveDt = source.EffectiveDt.ToUniversalTime()
            copy.EndDt = ToUtc(source.EndDt)
            Return copy
        End Function

        ''' <summary>
        ''' A date already in UTC is kept; a local or unspecified one is taken as local time.
        ''' </summary>
        Private Shared Function ToUtc(ByVal value As Date?) As Date?
            If Not value.HasValue Then
                Return Nothing
            End If
            Return value.Value.ToUniversalTime()
        End Function

    End Class

End Namespace
