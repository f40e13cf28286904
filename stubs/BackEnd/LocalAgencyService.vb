' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the local-agency and clinic lists, served from a cache built
' from the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities

    ''' <summary>
    ''' A local agency. Status is "A" for active, "I" for inactive; LocalAgency_FFID_Name reads
    ''' like "01 - North Valley".
    ''' </summary>
    Public Class cLocalAgency
        Public Property ID As Guid
        Public Property FFLocalAgencyID As Short
        Public Property Name As String
        Public Property Status As String
        Public Property LocalAgency_FFID_Name As String

        Friend Function Copy() As cLocalAgency
            Return DirectCast(MemberwiseClone(), cLocalAgency)
        End Function
    End Class

    Public Class cLocalAgenciesEntity
        Public Property cLocalAgencyList As ClientList(Of cLocalAgency)
    End Class

    ''' <summary>
    ''' A clinic in the list of all clinics; AgencyFFID_ClinicFFID_ClinicName reads like
    ''' "01 - 11 - Main Street Clinic".
    ''' </summary>
    Public Class cClinicList
        Public Property ID As Guid
        Public Property FFClinicID As Integer
        Public Property FFLocalAgencyID As Short
        Public Property ClinicName As String
        Public Property AgencyFFID_ClinicFFID_ClinicName As String

        Friend Function Copy() As cClinicList
            Return DirectCast(MemberwiseClone(), cClinicList)
        End Function
    End Class

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Interface.Services

    Public Interface ILocalAgencyService
        Function GetClinics() As ClientList(Of cClinicList)
        Function GetLocalAgencies(ByVal includeInactive As Boolean) As ClientList(Of cLocalAgency)
        Function GetLocalAgencyByID(ByVal id As Guid) As cLocalAgency
        Function GetAllLocalAgencies(ByVal includeInactive As Boolean) As cLocalAgenciesEntity
    End Interface

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Services

    ''' <summary>
    ''' Serves agencies and clinics from the shared cache, so a clinic saved after the cache was
    ''' built shows only once the cache is refreshed. Each call returns new objects.
    ''' </summary>
    Public Class LocalAgencyService
        Implements ILocalAgencyService

        ''' <summary>
        ''' Every clinic, of active and inactive agencies alike.
        ''' </summary>
        Public Function GetClinics() As ClientList(Of cClinicList) Implements ILocalAgencyService.GetClinics
            Dim result As New ClientList(Of cClinicList)()
            For Each cached As cClinicList In AgencyClinicCache.Clinics
                result.Add(cached.Copy())
            Next
            Return result
        End Function

        ''' <summary>
        ''' The active agencies, and the inactive ones too when includeInactive is True.
        ''' </summary>
        Public Function GetLocalAgencies(ByVal includeInactive As Boolean) As ClientList(Of cLocalAgency) Implements ILocalAgencyService.GetLocalAgencies
            Dim result As New ClientList(Of cLocalAgency)()
            For Each cached As cLocalAgency In AgencyClinicCache.Agencies
                If includeInactive OrElse cached.Status = "A" Then
                    result.Add(cached.Copy())
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' The agency with this ID, or Nothing.
        ''' </summary>
        Public Function GetLocalAgencyByID(ByVal id As Guid) As cLocalAgency Implements ILocalAgencyService.GetLocalAgencyByID
            For Each cached As cLocalAgency In AgencyClinicCache.Agencies
                If cached.ID = id Then
                    Return cached.Copy()
                End If
            Next
            Return Nothing
        End Function

        Public Function GetAllLocalAgencies(ByVal includeInactive As Boolean) As cLocalAgenciesEntity Implements ILocalAgencyService.GetAllLocalAgencies
            Dim result As New cLocalAgenciesEntity()
            result.cLocalAgencyList = GetLocalAgencies(includeInactive)
            Return result
        End Function

    End Class

    ''' <summary>
    ''' The agency and clinic lists shared by every LocalAgencyService, built from the store on
    ''' first use and rebuilt only by Refresh (or after the store is reloaded).
    ''' </summary>
    Friend NotInheritable Class AgencyClinicCache

        Private Shared ReadOnly _lock As New Object()
        Private Shared _agencies As List(Of cLocalAgency)
        Private Shared _clinics As List(Of cClinicList)

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property Agencies As List(Of cLocalAgency)
            Get
                SyncLock _lock
                    If _agencies Is Nothing Then
                        Refresh()
                    End If
                    Return _agencies
                End SyncLock
            End Get
        End Property

        Friend Shared ReadOnly Property Clinics As List(Of cClinicList)
            Get
                SyncLock _lock
                    If _clinics Is Nothing Then
                        Refresh()
                    End If
                    Return _clinics
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds both lists from the store: agencies by number, clinics by agency and clinic
        ''' number.
        ''' </summary>
        Friend Shared Sub Refresh()
            SyncLock _lock
                Dim agencies As New List(Of cLocalAgency)()
                For Each row As LocalAgency In BackEndStore.LocalAgencies.OrderBy(Function(a As LocalAgency) a.FFLocalAgencyID)
                    Dim agency As New cLocalAgency()
                    agency.ID = row.ID
                    agency.FFLocalAgencyID = row.FFLocalAgencyID
                    agency.Name = row.Name
                    agency.Status = row.Status
                    agency.LocalAgency_FFID_Name = row.FFLocalAgencyID.ToString("00") & " - " & row.Name
                    agencies.Add(agency)
                Next

                Dim clinics As New List(Of cClinicList)()
                For Each row As Clinic In BackEndStore.Clinics.OrderBy(Function(c As Clinic) c.FFLocalAgencyID).ThenBy(Function(c As Clinic) c.FFClinicID)
                    Dim item As New cClinicList()
                    item.ID = row.ID
                    item.FFClinicID = row.FFClinicID
                    item.FFLocalAgencyID = row.FFLocalAgencyID
                    item.ClinicName = row.Name
                    item.AgencyFFID_ClinicFFID_ClinicName = row.FFLocalAgencyID.ToString("00") & " - " & row.FFClinicID.ToString("00") & " - " & row.Name
                    clinics.Add(item)
                Next

                _agencies = agencies
                _clinics = clinics
            End SyncLock
        End Sub

        ''' <summary>
        ''' Drops both lists, so they are rebuilt on their next use.
        ''' </summary>
        Friend Shared Sub Clear()
            SyncLock _lock
                _agencies = Nothing
                _clinics = Nothing
            End SyncLock
        End Sub

    End Class

End Namespace
