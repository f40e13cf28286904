Imports TALMEBEX.Infrastructure.Library.EntityTranslators
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace EntityTranslators

    ''' <summary>
    ''' Translates the whole clinics dataset. On the way out it flattens each clinic's family-clinic
    ''' list into one list, and on the way in it regroups that list under its clinics by Cln_ID.
    ''' </summary>
    Public Class ClinicsDatasetTranslator
        Inherits EntityMapperTranslator(Of cClinicsDatasetEntity, ClinicsDatasetEntity)

        Protected Overrides Function BusinessToService( _
            ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
            ByVal value As cClinicsDatasetEntity) As ClinicsDatasetEntity

            Dim returnValue As New ClinicsDatasetEntity()
            ' Each clinic is added before its own family clinics, so FamilyClinics comes out in
            ' the same clinic order as Clinics.
            For Each clinic As cClinic In value.cClinicList
                returnValue.Clinics.Add(service.Translate(Of Clinic)(clinic))
                For Each familyClinic As cFamilyClinic In clinic.cFamilyClinicList
                    returnValue.FamilyClinics.Add(service.Translate(Of FamilyClinic)(familyClinic))
                Next
            Next
            Return returnValue
        End Function

        Protected Overrides Function ServiceToBusiness( _
            ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
            ByVal value As ClinicsDatasetEntity) As cClinicsDatasetEntity

            Dim returnValue As New cClinicsDatasetEntity()
            For Each clinic As Clinic In value.Clinics
                Dim clientClinic As cClinic = service.Translate(Of cClinic)(clinic)
                ' Every family row is checked against every clinic. A row whose Cln_ID matches no
                ' clinic in value.Clinics is not carried into the result, and an empty Clinics
                ' list gives an empty result.
                For Each familyClinic As FamilyClinic In value.FamilyClinics
                    If familyClinic.Cln_ID = clinic.ID Then
                        clientClinic.cFamilyClinicList.Add(service.Translate(Of cFamilyClinic)(familyClinic))
                    End If
                Next
                returnValue.cClinicList.Add(clientClinic)
            Next
            Return returnValue
        End Function

    End Class

End Namespace
