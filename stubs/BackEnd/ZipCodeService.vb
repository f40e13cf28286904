' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the ZIP-code look-up service, over the in-memory store.

Imports TALMEBEX.BackEnd
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.ZipCodeLookUpController.Interface.Services

Namespace TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities

    Public Class cCity
        Public Property CityName As String
    End Class

    Public Class cCounty
        Public Property CountyName As String
    End Class

    Public Class cState
        Public Property StateAbbreviation As String
        Public Property StateName As String
    End Class

    ''' <summary>
    ''' The cities, counties and states of one ZIP code; a new one has empty lists.
    ''' </summary>
    Public Class cZipCodeLookUp
        Public Property cCityList As ClientList(Of cCity)
        Public Property cCountyList As ClientList(Of cCounty)
        Public Property cStateList As ClientList(Of cState)

        Public Sub New()
            cCityList = New ClientList(Of cCity)()
            cCountyList = New ClientList(Of cCounty)()
            cStateList = New ClientList(Of cState)()
        End Sub
    End Class

End Namespace

Namespace TALMEBEX.ZipCodeLookUpController.Interface.Services

    Public Interface IZipCodeService
        Function GetZipCodeLookUp(ByVal zipCode As Integer) As cZipCodeLookUp
    End Interface

End Namespace

Namespace TALMEBEX.ZipCodeLookUpController.Services

    Public Class ZipCodeService
        Implements IZipCodeService

        ''' <summary>
        ''' Looks the ZIP code up with its leading zeros restored to five digits (2134 is 02134);
        ''' an unknown ZIP code gives empty lists.
        ''' </summary>
        Public Function GetZipCodeLookUp(ByVal zipCode As Integer) As cZipCodeLookUp Implements IZipCodeService.GetZipCodeLookUp
            Dim result As New cZipCodeLookUp()
            Dim entry As ZipCodeEntry = Nothing
            If BackEndStore.ZipCodes.TryGetValue(zipCode.ToString("00000"), entry) Then
                For Each name As String In entry.Cities
                    Dim city As New cCity()
                    city.CityName = name
                    result.cCityList.Add(city)
                Next
                For Each name As String In entry.Counties
                    Dim county As New cCounty()
                    county.CountyName = name
                    result.cCountyList.Add(county)
                Next
                For Each pair As KeyValuePair(Of String, String) In entry.States
                    Dim state As New cState()
                    state.StateAbbreviation = pair.Key
                    state.StateName = pair.Value
                    result.cStateList.Add(state)
                Next
            End If
            Return result
        End Function

    End Class

End Namespace
