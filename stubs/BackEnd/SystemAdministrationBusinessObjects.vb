' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the business objects the system-administration server exchanges.

Namespace TALMEBEX.Services.SystemAdministration.BusinessObjects

    ''' <summary>
    ''' One clinic as the system-administration server stores it. Dates are in UTC.
    ''' </summary>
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

        ' A copy with the same values, for the store and its callers.
        Friend Function Copy() As Clinic
            Return DirectCast(MemberwiseClone(), Clinic)
        End Function
    End Class

    ''' <summary>
    ''' One family's assignment to a clinic. A row is open while EndDt is empty or later than now.
    ''' </summary>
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

        ' A copy with the same values, for the store and its callers.
        Friend Function Copy() As FamilyClinic
            Return DirectCast(MemberwiseClone(), FamilyClinic)
        End Function
    End Class

    ''' <summary>
    ''' Clinics and their family rows, as read from and saved to the server.
    ''' </summary>
    Public Class ClinicsDatasetEntity
        Public Property Clinics As List(Of Clinic)
        Public Property FamilyClinics As List(Of FamilyClinic)

        Public Sub New()
            Clinics = New List(Of Clinic)()
            FamilyClinics = New List(Of FamilyClinic)()
        End Sub
    End Class

End Namespace
