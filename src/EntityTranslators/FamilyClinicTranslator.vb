Imports System
Imports System.Collections.Generic
Imports TALMEBEX.Infrastructure.Library.EntityTranslators
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.LoginController.Services
Imports System.Guid

Namespace EntityTranslators


    ''' <summary>
    ''' Converts family-clinic records between the client business entity and the service object, in
    ''' both directions. BusinessToService copies the identity fields and stamps the audit fields.
    ''' Insert data is stamped only for new records, and modify data for new or changed ones, both
    ''' using the current UTC time and a staff ID from GetStfpID. ServiceToBusiness copies fields
    ''' back, converts UTC times to local time for display, records original values in
    ''' OriginalValues, and looks up the modifier's name through GetUserName. The AsSaved dates set
    ''' by ServiceToBusiness are compared in BusinessToService so that an unedited date goes back
    ''' exactly as it was loaded.
    ''' </summary>
    Public Class FamilyClinicTranslator
        Inherits EntityMapperTranslator(Of cFamilyClinic, Services.SystemAdministration.BusinessObjects.FamilyClinic)


#Region "Member Variables"
        ''' <summary>
        ''' Staff ID stamped on changes; while it is Guid.Empty, GetStfpID asks the login service
        ''' instead.
        ''' </summary>
        Private _stfpId As Guid
        ''' <summary>
        ''' Maps staff IDs to user names; when Nothing it is fetched from the login service on the
        ''' first lookup and then kept for the life of this translator.
        ''' </summary>
        Private _users As Dictionary(Of System.Guid, String)
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Parameterless constructor used by CAB.
        ''' </summary>
        Public Sub New()
            ' Leaves both fields unset, so the staff ID and the user names both come from the
            ' login service.
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Constructor to allow the caller
        ''' to specify the ID of the modifier
        ''' for this change.
        ''' </summary>
        ''' <param name="stfpId">System.Guid</param>
        Public Sub New(ByVal stfpId As System.Guid, ByVal users As Dictionary(Of System.Guid, String))
            _stfpId = stfpId
            _users = users
        End Sub
#End Region

#Region "Properties"
        Public Overridable Property StfpID() As System.Guid
            Get
                Return _stfpId
            End Get
            Set(ByVal value As System.Guid)
                _stfpId = value
            End Set
        End Property
#End Region
        Private Function GetStfpID() As System.Guid
            'Determine the employee ID to associate 
            'with any changes:
            'The passed in value takes priority;
            'if nothing is provided, then defer 
            'to the Login Service.
            Dim returnValue As System.Guid = Guid.Empty

            If (Me._stfpId.Equals(Nothing) OrElse Me._stfpId.Equals(Guid.Empty)) Then
                ' Determine the stfp id through login service.
                Dim loginService As ILoginService = New LoginService()
                ' Nothing is cached here, so each call while the field is empty creates a new
                ' LoginService; one new record causes two such queries, for the insert and modify
                ' stamps.
                returnValue = loginService.GetStfpID()
            Else
                ' Use stfp id passed to this translator.
                returnValue = Me._stfpId
            End If

            Return returnValue
        End Function
        Private Function GetUserName(ByVal id As System.Guid) As String

            Dim retValue As String = String.Empty

            ' After the first fetch the dictionary is reused, so users added later are not seen by
            ' this instance.
            If _users Is Nothing Then
                Dim loginService As ILoginService = New LoginService()
                ' Get the user name dictionary through login service.
                _users = loginService.GetUserNames()
            End If

            If Not _users Is Nothing Then
                ' IDs missing from the dictionary give String.Empty rather than an error.
                If _users.ContainsKey(id) Then
                    retValue = _users(id)
                End If
            End If


            Return retValue
        End Function
        Protected Overrides Function BusinessToService( _
            ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
            ByVal value As TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities.cFamilyClinic) As TALMEBEX.Services.SystemAdministration.BusinessObjects.FamilyClinic

            Dim returnValue As New Services.SystemAdministration.BusinessObjects.FamilyClinic()

            returnValue.isNew = value.isNew
            returnValue.isChanged = value.isChanged
            returnValue.ID = value.ID
            returnValue.Cln_ID = value.Cln_ID
            returnValue.BFam_ID = value.BFam_ID

            ' Existing records keep their stored insert stamp, so saving never rewrites who
            ' created them.
            If value.isNew Then
                returnValue.InsertStfpID = GetStfpID()
            Else
                returnValue.InsertStfpID = value.InsertStfpID
            End If

            If value.isNew Then
                ' UtcNow is read separately here and for ModifyDt, so a new record's two
                ' timestamps can differ by a few ticks.
                returnValue.InsertDt = DateTime.UtcNow 'Use UTC DateTime conversion and store in database.
            Else
                returnValue.InsertDt = value.InsertDt
            End If

            ' Existing unchanged records pass their stored modify stamp through, leaving audit
            ' history untouched.
            If value.isChanged Or value.isNew Then
                returnValue.ModifyStfpID = GetStfpID()
            Else
                returnValue.ModifyStfpID = value.ModifyStfpID
            End If

            If value.isChanged Or value.isNew Then
                returnValue.ModifyDt = DateTime.UtcNow 'Use UTC DateTime conversion and store in database.
            Else
                returnValue.ModifyDt = value.ModifyDt
            End If

            ' EffectiveDt holds the local time the user sees. For example, a value saved as 14:00
            ' UTC is shown as 09:00 at UTC-5. If it still reads 09:00, the original 14:00 UTC is
            ' sent back. If it was edited to 10:00, 10:00 is sent as entered.
            If value.EffectiveDtAsSaved.ToLocalTime.Equals(value.EffectiveDt) = True Then
                returnValue.EffectiveDt = value.EffectiveDtAsSaved
            Else
                returnValue.EffectiveDt = value.EffectiveDt
            End If

            ' Same rule for the optional end date. When only one of EndDt and EndDtAsSaved has a
            ' value, the edited EndDt wins, so clearing or newly setting an end date goes through.
            If (value.EndDt.HasValue AndAlso _
                value.EndDtAsSaved.HasValue AndAlso _
                value.EndDtAsSaved.Value.ToLocalTime.Equals(value.EndDt.Value)) OrElse _
            (value.EndDt.HasValue = False AndAlso _
                value.EndDtAsSaved.HasValue = False) Then
                'Use the entity's saved EndDt because ...
                'The values were equal and can produce the same results.
                'or
                'both values are NULL and should be saved as NULL
                returnValue.EndDt = value.EndDtAsSaved
            Else
                'Use the entity's EndDt value
                returnValue.EndDt = value.EndDt
            End If


            Return returnValue

        End Function

        Protected Overrides Function ServiceToBusiness( _
             ByVal service As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, _
             ByVal value As TALMEBEX.Services.SystemAdministration.BusinessObjects.FamilyClinic) As TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities.cFamilyClinic

            Dim returnValue As New cFamilyClinic()
            ' Cleared so OriginalValues holds only the snapshot taken from this service object.
            returnValue.OriginalValues.Clear()
            returnValue.ID = value.ID
            returnValue.OriginalValues.Add("ID", value.ID)
            returnValue.Cln_ID = value.Cln_ID
            returnValue.OriginalValues.Add("Cln_ID", value.Cln_ID)
            returnValue.BFam_ID = value.BFam_ID
            returnValue.OriginalValues.Add("BFam_ID", value.BFam_ID)
            returnValue.InsertStfpID = value.InsertStfpID
            returnValue.OriginalValues.Add("InsertStfpID", value.InsertStfpID)

            returnValue.InsertDt = value.InsertDt
            returnValue.OriginalValues.Add("InsertDt", value.InsertDt)
            ' The local copy is for display; InsertDt keeps the stored form so it can be sent back
            ' unchanged.
            returnValue.LocalInsertDt = value.InsertDt.ToLocalTime
            returnValue.ModifyStfpID = value.ModifyStfpID
            returnValue.OriginalValues.Add("ModifyStfpID", value.ModifyStfpID)
            ' The name is looked up by the last modifier, not the inserter.
            returnValue.ModifiedUserName = GetUserName(value.ModifyStfpID)

            returnValue.ModifyDt = value.ModifyDt
            returnValue.OriginalValues.Add("ModifyDt", value.ModifyDt)
            ' ModifiedDate formats the stored UTC value while LocalModifiedDate formats local
            ' time; near midnight they can differ by a day, as 02:00 UTC is 21:00 the previous day
            ' at UTC-5.
            returnValue.ModifiedDate = value.ModifyDt.ToString("MM/dd/yyyy")
            returnValue.LocalModifiedDt = value.ModifyDt.ToLocalTime
            returnValue.LocalModifiedDate = value.ModifyDt.ToLocalTime.ToString("MM/dd/yyyy")

            ' EffectiveDtAsSaved keeps the service value for the comparison in BusinessToService;
            ' EffectiveDtDate is the date part of the unconverted value.
            returnValue.EffectiveDt = value.EffectiveDt.ToLocalTime
            returnValue.EffectiveDtAsSaved = value.EffectiveDt
            returnValue.EffectiveDtDate = value.EffectiveDt.Date
            ' Unlike the entries above, the original recorded here is the converted local value,
            ' matching what the user edits.
            returnValue.OriginalValues.Add("EffectiveDt", returnValue.EffectiveDt)


            If value.EndDt.HasValue Then
                returnValue.EndDt = value.EndDt.Value.ToLocalTime
                returnValue.EndDtAsSaved = value.EndDt
                returnValue.EndDtDate = value.EndDt.Value.Date
            Else
                ' With no end date, all three end-date fields stay empty, so BusinessToService
                ' takes its both-null branch.
                returnValue.EndDt = value.EndDt
                returnValue.EndDtAsSaved = value.EndDt
                returnValue.EndDtDate = Nothing
            End If


            ' Records the local end date, or Nothing when there is none.
            returnValue.OriginalValues.Add("EndDt", returnValue.EndDt)

            Return returnValue

        End Function

    End Class

End Namespace
