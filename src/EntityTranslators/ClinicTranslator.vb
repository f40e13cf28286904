Imports TALMEBEX.Infrastructure.Library.EntityTranslators
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.LoginController.Services

Namespace EntityTranslators

    ''' <summary>
    ''' Translates a clinic both ways, in the way FamilyClinicTranslator does a family-clinic
    ''' row: dates are stored in UTC and shown in local time, a new or changed clinic gets the
    ''' current staff member and the current time as its inserter/modifier, and a loaded clinic
    ''' keeps its loaded values in OriginalValues, so it knows when it was changed.
    ''' </summary>
    Public Class ClinicTranslator
        Inherits EntityMapperTranslator(Of cClinic, Clinic)

        ''' <summary>
        ''' The properties a loaded clinic compares with what was loaded.
        ''' </summary>
        Private Shared ReadOnly _trackedProperties As String() = New String() { _
                "ID", "FFClinicID", "Name", "LA_ID", "FFLocalAgencyID", "PhysicalStreetAddrLine1", _
                "PhysicalStreetAddrLine2", "PhysicalSuite", "PhysicalCity", "PhysicalState", _
                "PhysicalCountyNm", "PhysicalZipCode", "PhysicalZipPlus4", "AttentionNm", "PhoneNumber", _
                "PhoneExt", "FaxNumber", "EmailAddress", "AltitudeCd", "ScalesUsedCd", _
                "ScheduleIntervalNr", "DisconnectedClinicIn", "InventoryPointIn", "SeparateSnapshotIn", _
                "AutoDialerIn", "ADMissedApptIn", "ADFutureApptIn", "ADDaysNr", "NDTInstanceNm", _
                "NDTComputerNm", "StatusEffectiveDt", "StatusEndDt", "EBTStartDtDate"}

        Protected Overrides Function BusinessToService( _
            ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
            ByVal value As cClinic) As Clinic

            Dim returnValue As New Clinic()
            returnValue.isNew = value.isNew
            returnValue.isChanged = value.isChanged
            returnValue.ID = value.ID
            returnValue.FFClinicID = value.FFClinicID
            returnValue.Name = value.Name
            returnValue.LA_ID = value.LA_ID
            returnValue.FFLocalAgencyID = value.FFLocalAgencyID
            returnValue.PhysicalStreetAddrLine1 = value.PhysicalStreetAddrLine1
            returnValue.PhysicalStreetAddrLine2 = value.PhysicalStreetAddrLine2
            returnValue.PhysicalSuite = value.PhysicalSuite
            returnValue.PhysicalCity = value.PhysicalCity
            returnValue.PhysicalState = value.PhysicalState
            returnValue.PhysicalCountyNm = value.PhysicalCountyNm
            returnValue.PhysicalZipCode = value.PhysicalZipCode
            returnValue.PhysicalZipPlus4 = value.PhysicalZipPlus4
            returnValue.AttentionNm = value.AttentionNm
            returnValue.PhoneNumber = value.PhoneNumber
            returnValue.PhoneExt = value.PhoneExt
            returnValue.FaxNumber = value.FaxNumber
            returnValue.EmailAddress = value.EmailAddress
            returnValue.AltitudeCd = value.AltitudeCd
            returnValue.ScalesUsedCd = value.ScalesUsedCd
            returnValue.ScheduleIntervalNr = value.ScheduleIntervalNr
            returnValue.DisconnectedClinicIn = value.DisconnectedClinicIn
            returnValue.InventoryPointIn = value.InventoryPointIn
            returnValue.SeparateSnapshotIn = value.SeparateSnapshotIn
            returnValue.AutoDialerIn = value.AutoDialerIn
            returnValue.ADMissedApptIn = value.ADMissedApptIn
            returnValue.ADFutureApptIn = value.ADFutureApptIn
            returnValue.ADDaysNr = value.ADDaysNr
            returnValue.NDTInstanceNm = value.NDTInstanceNm
            returnValue.NDTComputerNm = value.NDTComputerNm
            returnValue.StatusEffectiveDt = value.StatusEffectiveDt.ToUniversalTime
            If value.StatusEndDt.HasValue Then
                returnValue.StatusEndDt = value.StatusEndDt.Value.ToUniversalTime
            End If
            returnValue.EBTStartDt = value.EBTStartDtDate

            Dim loginService As ILoginService = New LoginService()
            If value.isNew Then
                returnValue.InsertStfpID = loginService.GetStfpID()
                returnValue.InsertDt = DateTime.UtcNow
            Else
                returnValue.InsertStfpID = value.InsertStfpID
                returnValue.InsertDt = value.InsertDt
            End If
            If value.isChanged Or value.isNew Then
                returnValue.ModifyStfpID = loginService.GetStfpID()
                returnValue.ModifyDt = DateTime.UtcNow
            Else
                returnValue.ModifyStfpID = value.ModifyStfpID
                returnValue.ModifyDt = value.ModifyDt
            End If

            Return returnValue
        End Function

        Protected Overrides Function ServiceToBusiness( _
            ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
            ByVal value As Clinic) As cClinic

            Dim returnValue As New cClinic()
            returnValue.ID = value.ID
            returnValue.FFClinicID = value.FFClinicID
            returnValue.Name = value.Name
            returnValue.LA_ID = value.LA_ID
            returnValue.FFLocalAgencyID = value.FFLocalAgencyID
            returnValue.PhysicalStreetAddrLine1 = value.PhysicalStreetAddrLine1
            returnValue.PhysicalStreetAddrLine2 = value.PhysicalStreetAddrLine2
            returnValue.PhysicalSuite = value.PhysicalSuite
            returnValue.PhysicalCity = value.PhysicalCity
            returnValue.PhysicalState = value.PhysicalState
            returnValue.PhysicalCountyNm = value.PhysicalCountyNm
            returnValue.PhysicalZipCode = value.PhysicalZipCode
            returnValue.PhysicalZipPlus4 = value.PhysicalZipPlus4
            returnValue.AttentionNm = value.AttentionNm
            returnValue.PhoneNumber = value.PhoneNumber
            returnValue.PhoneExt = value.PhoneExt
            returnValue.FaxNumber = value.FaxNumber
            returnValue.EmailAddress = value.EmailAddress
            returnValue.AltitudeCd = value.AltitudeCd
            returnValue.ScalesUsedCd = value.ScalesUsedCd
            returnValue.ScheduleIntervalNr = value.ScheduleIntervalNr
            returnValue.DisconnectedClinicIn = value.DisconnectedClinicIn
            returnValue.InventoryPointIn = value.InventoryPointIn
            returnValue.SeparateSnapshotIn = value.SeparateSnapshotIn
            returnValue.AutoDialerIn = value.AutoDialerIn
            returnValue.ADMissedApptIn = value.ADMissedApptIn
            returnValue.ADFutureApptIn = value.ADFutureApptIn
            returnValue.ADDaysNr = value.ADDaysNr
            returnValue.NDTInstanceNm = value.NDTInstanceNm
            returnValue.NDTComputerNm = value.NDTComputerNm
            returnValue.InsertStfpID = value.InsertStfpID
            returnValue.InsertDt = value.InsertDt
            returnValue.ModifyStfpID = value.ModifyStfpID
            returnValue.ModifyDt = value.ModifyDt
            returnValue.StatusEffectiveDt = value.StatusEffectiveDt.ToLocalTime
            If value.StatusEndDt.HasValue Then
                returnValue.StatusEndDt = value.StatusEndDt.Value.ToLocalTime
            End If
            returnValue.EBTStartDtDate = value.EBTStartDt
            ' A stored clinic stays under its local agency.
            returnValue.AllowToChangeLA = False
            returnValue.LocalModifiedDate = value.ModifyDt.ToLocalTime.ToString("MM/dd/yyyy")
            Dim users As Dictionary(Of System.Guid, String) = New LoginService().GetUserNames()
            If users.ContainsKey(value.ModifyStfpID) Then
                returnValue.ModifiedUserName = users(value.ModifyStfpID)
            End If

            returnValue.OriginalValues.Clear()
            For Each propertyName As String In _trackedProperties
                returnValue.OriginalValues.Add(propertyName, CallByName(returnValue, propertyName, CallType.Get))
            Next

            Return returnValue
        End Function

    End Class

End Namespace
