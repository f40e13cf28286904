Imports TALMEBEX.Infrastructure.Library.EntityTranslators
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.LoginController.Services

Namespace EntityTranslators

    ''' <summary>
    ''' Maps between the client entity cClinic and the service entity Clinic: properties with the
    ''' same name are copied by reflection, and the ones that differ in name, time zone or audit
    ''' meaning are then set by hand.
    ''' </summary>
    Public Class ClinicTranslator
        Inherits EntityMapperTranslator(Of cClinic, Clinic)

        ''' <summary>
        ''' These names are read back through CallByName when a clinic is loaded. Each must exactly
        ''' name a readable property of cClinic, or the late-bound call throws. AllowToChangeLA, the
        ''' audit fields and the family-clinic list are not in the list.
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
            CopyProperties(value, returnValue)
            ' ToUniversalTime treats a Date of kind Local or Unspecified as local time and shifts
            ' it to UTC, and ServiceToBusiness shifts it back with ToLocalTime. For example, at
            ' UTC-5 a local 08:00 is sent as 13:00.
            returnValue.StatusEffectiveDt = value.StatusEffectiveDt.ToUniversalTime
            If value.StatusEndDt.HasValue Then
                returnValue.StatusEndDt = value.StatusEndDt.Value.ToUniversalTime
            End If
            ' The two properties have different names, so CopyProperties skips this pair and it is
            ' copied here instead.
            returnValue.EBTStartDt = value.EBTStartDtDate

            Dim loginService As ILoginService = New LoginService()
            ' A new clinic is stamped with the signed-in staff ID and the current UTC time. An
            ' existing clinic keeps the insert stamp it was loaded with.
            If value.isNew Then
                returnValue.InsertStfpID = loginService.GetStfpID()
                returnValue.InsertDt = DateTime.UtcNow
            Else
                returnValue.InsertStfpID = value.InsertStfpID
                returnValue.InsertDt = value.InsertDt
            End If
            ' New clinics also get a modify stamp, so on first save the insert and modify staff
            ' IDs are the same. An unchanged clinic passes its stored stamp through.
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
            CopyProperties(value, returnValue)
            ' ToLocalTime treats a Date of kind Unspecified as UTC, so a time that comes back
            ' without a kind is still shifted to local time.
            returnValue.StatusEffectiveDt = value.StatusEffectiveDt.ToLocalTime
            If value.StatusEndDt.HasValue Then
                returnValue.StatusEndDt = value.StatusEndDt.Value.ToLocalTime
            End If
            returnValue.EBTStartDtDate = value.EBTStartDt
            ' A stored clinic stays under its local agency.
            returnValue.AllowToChangeLA = False
            ' The slashes in this custom format are replaced by the current culture's date
            ' separator; they are not fixed characters.
            returnValue.LocalModifiedDate = value.ModifyDt.ToLocalTime.ToString("MM/dd/yyyy")
            ' The whole name table is fetched again for each clinic translated. If the ID is not
            ' in the table, ModifiedUserName stays Nothing.
            Dim users As Dictionary(Of System.Guid, String) = New LoginService().GetUserNames()
            If users.ContainsKey(value.ModifyStfpID) Then
                returnValue.ModifiedUserName = users(value.ModifyStfpID)
            End If

            ' This runs after every assignment above, so the snapshot holds the converted local
            ' dates and the values as loaded, each read back through the property's getter.
            returnValue.OriginalValues.Clear()
            For Each propertyName As String In _trackedProperties
                returnValue.OriginalValues.Add(propertyName, CallByName(returnValue, propertyName, CallType.Get))
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' Walks the target's public properties and copies each one that the source has under the
        ''' same name, using the target's setter. Because the setter runs, cClinic logic such as the
        ''' PhoneNumber cleanup still applies. A read-only target property is skipped, and a value
        ''' the target property's type cannot accept makes SetValue throw.
        ''' </summary>
        Private Shared Sub CopyProperties(ByVal source As Object, ByVal target As Object)
            For Each targetProperty As Reflection.PropertyInfo In target.GetType().GetProperties()
                Dim sourceProperty As Reflection.PropertyInfo = source.GetType().GetProperty(targetProperty.Name)
                If sourceProperty IsNot Nothing AndAlso targetProperty.CanWrite Then
                    targetProperty.SetValue(target, sourceProperty.GetValue(source, Nothing), Nothing)
                End If
            Next
        End Sub

    End Class

End Namespace
