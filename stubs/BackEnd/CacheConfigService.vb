' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the cache-configuration service, which refreshes the
' agency and clinic cache from the in-memory store.

Imports TALMEBEX.CacheConfigController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Services

Namespace TALMEBEX.CacheConfigController.Interface.Services

    Public Interface ICacheConfigService
        Sub UpdateAgencyClinic()
    End Interface

End Namespace

Namespace TALMEBEX.CacheConfigController.Services

    Public Class CacheConfigService
        Implements ICacheConfigService

        ''' <summary>
        ''' Rebuilds the agency and clinic cache from the store.
        ''' </summary>
        Public Sub UpdateAgencyClinic() Implements ICacheConfigService.UpdateAgencyClinic
            AgencyClinicCache.Refresh()
        End Sub

    End Class

End Namespace
