' Stand-in for the program's back end: the local-agency service with its agency/clinic cache, and the cache-configuration service.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.CacheConfigController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities

    Public Class cLocalAgency
        Public Property ID As Guid
        Public Property FFLocalAgencyID As Short
        Public Property Status As String
        Public Property LocalAgency_FFID_Name As String
    End Class

    Public Class cLocalAgenciesEntity
        Public Property cLocalAgencyList As ClientList(Of cLocalAgency)
    End Class

    Public Class cClinicList
        Public Property ID As Guid
        Public Property FFClinicID As Integer
        Public Property FFLocalAgencyID As Short
        Public Property AgencyFFID_ClinicFFID_ClinicName As String
    End Class

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Interface.Services

    Public Interface ILocalAgencyService
        Function GetClinics() As ClientList(Of cClinicList)
        Function GetLocalAgencies(includeInactive As Boolean) As ClientList(Of cLocalAgency)
        Function GetLocalAgencyByID(id As Guid) As cLocalAgency
        Function GetAllLocalAgencies(includeInactive As Boolean) As cLocalAgenciesEntity
    End Interface

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Services

    Public Class LocalAgencyService
        Implements ILocalAgencyService

        Private Shared _agencies As List(Of LocalAgency)
        Private Shared _clinics As List(Of Clinic)

        Public Function GetClinics() As ClientList(Of cClinicList) Implements ILocalAgencyService.GetClinics
            If _clinics Is Nothing Then
                RefreshCache()
            End If
            Return New ClientList(Of cClinicList)(_clinics.Select(Function(row) New cClinicList() With {
                .ID = row.ID,
                .FFClinicID = row.FFClinicID,
                .FFLocalAgencyID = row.FFLocalAgencyID,
                .AgencyFFID_ClinicFFID_ClinicName = row.FFLocalAgencyID.ToString("00") & " - " & row.FFClinicID.ToString("00") & " - " & row.Name}))
        End Function

        Public Function GetLocalAgencies(includeInactive As Boolean) As ClientList(Of cLocalAgency) Implements ILocalAgencyService.GetLocalAgencies
            If _agencies Is Nothing Then
                RefreshCache()
            End If
            Return New ClientList(Of cLocalAgency)(_agencies.Where(Function(row) includeInactive OrElse row.Status = "A").Select(Function(row) New cLocalAgency() With {
                .ID = row.ID,
                .FFLocalAgencyID = row.FFLocalAgencyID,
                .Status = row.Status,
                .LocalAgency_FFID_Name = row.FFLocalAgencyID.ToString("00") & " - " & row.Name}))
        End Function

        Public Function GetLocalAgencyByID(id As Guid) As cLocalAgency Implements ILocalAgencyService.GetLocalAgencyByID
            Return GetLocalAgencies(True).FirstOrDefault(Function(agency) agency.ID = id)
        End Function

        Public Function GetAllLocalAgencies(includeInactive As Boolean) As cLocalAgenciesEntity Implements ILocalAgencyService.GetAllLocalAgencies
            Return New cLocalAgenciesEntity() With {.cLocalAgencyList = GetLocalAgencies(includeInactive)}
        End Function

        Friend Shared Sub RefreshCache()
            _agencies = BackEndStore.LocalAgencies.OrderBy(Function(row) row.FFLocalAgencyID).ToList()
            _clinics = BackEndStore.Clinics.OrderBy(Function(row) row.FFLocalAgencyID).ThenBy(Function(row) row.FFClinicID).Select(Function(row) row.Copy()).ToList()
        End Sub

        Friend Shared Sub ClearCache()
            _agencies = Nothing
            _clinics = Nothing
        End Sub

    End Class

End Namespace

Namespace TALMEBEX.CacheConfigController.Interface.Services

    Public Interface ICacheConfigService
        Sub UpdateAgencyClinic()
    End Interface

End Namespace

Namespace TALMEBEX.CacheConfigController.Services

    Public Class CacheConfigService
        Implements ICacheConfigService

        Public Sub UpdateAgencyClinic() Implements ICacheConfigService.UpdateAgencyClinic
            LocalAgencyService.RefreshCache()
        End Sub

    End Class

End Namespace
