' Drives a clinic edit view for both new and existing clinics. On view ready it loads a clinic
' chosen through WorkItem state, or builds a blank one, translating service dataset entities into
' client entities. It keeps an editable working copy and a separate source copy. Validate combines
' attribute validation with custom rules, turns error codes into text, publishes them through
' ShowMessages and leaves them in a buffer that Save reads before it persists through the system
' admin proxy service. Zip code lookups fill city, county and state, using popup events that
' exchange data through root WorkItem state. Closing goes through a save prompt, and the transfer
' helpers move families between clinics and set a WorkItem flag that Validate checks.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.ZipCodeLookUpController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities

Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.Services
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports TALMEBEX.CacheConfigController.Interface.Services

Public Class NewClinicViewPresenter
    Inherits Presenter(Of INewClinicView)

    ''' <summary>
    ''' OnZipCodeChange raises these synchronously and reads "PopupOutput" from root WorkItem state
    ''' right afterwards, so a subscriber must write its selection there before returning.
    ''' </summary>
    <EventPublication("PopupChooseCity")> Public Event ChooseCity As EventHandler(Of EventArgs)
    <EventPublication("PopupChooseCounty")> Public Event ChooseCounty As EventHandler(Of EventArgs)
    <EventPublication("PopupChooseState")> Public Event ChooseState As EventHandler(Of EventArgs)

    ''' <summary>
    ''' Shared by ScalesUsedTypes and AltitudeCodeTypes, which both create it on first use from
    ''' WorkItem services.
    ''' </summary>
    Private _codeService As ICodeService
    ''' <summary>
    ''' Zip lookups fill two separate sets of lists below, one for the physical address and one for
    ''' the mailing address, so one lookup never replaces the other's lists.
    ''' </summary>
    Private _zipCodeService As IZipCodeService
    Private _codeEntity As cCodeType
    Private _stateList As ClientList(Of cState)
    Private _countyList As ClientList(Of cCounty)
    Private _stateListMailing As ClientList(Of cState)
    Private _countyListMailing As ClientList(Of cCounty)

    Private _translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService
    Dim _SystemAdminService As SystemAdminProxyService.ISystemAdminProxyService
    Private _laClinicService As ILocalAgencyService
    ''' <summary>
    ''' Working copy that the view edits. CheckIfSaveNeeded is asked on it, Save replaces it with
    ''' the saved result, and ClearData sets it to Nothing.
    ''' </summary>
    Private _clinicDatasetEntity As cClinicsDatasetEntity
    ''' <summary>
    ''' Exposed through ClinicID as a Guid?, so reads never return Nothing; an unset value reads as
    ''' Guid.Empty.
    ''' </summary>
    Private _clinicID As Guid
    Private _clinicList As cLocalAgenciesEntity
    Private _isNew As Boolean
    Private _isChanged As Boolean
    ''' <summary>
    ''' Holds the text of the messages from the last Validate call; Save refuses to persist while it
    ''' is non-empty.
    ''' </summary>
    Private _strErrormsg As New System.Text.StringBuilder
    Private _newMode As Boolean = False
    ''' <summary>
    ''' FFClinicID of the clinic as loaded or last saved; Validate skips the duplicate check when
    ''' the edited ID still equals it.
    ''' </summary>
    Private _originalID As Integer  '' new clinicID
    ''' <summary>
    ''' Nothing until CurrentStfpID first asks the login service; the value is cached from then on.
    ''' </summary>
    Private _currentStfpID As Guid? = Nothing
    Private _familyClinic As New cClinic
    ''' <summary>
    ''' Second translation of the loaded clinic that is not bound for editing; it is exposed through
    ''' Data and stored under "StateWide" in WorkItem state.
    ''' </summary>
    Private _sourceClinicDatasetEntity As cClinicsDatasetEntity
    Private _getFamilyClinic As cFamilyClinic
    Private _cacheService As ICacheConfigService

    ''' <summary>
    ''' Read once by GetDefaultAreaCode and kept with its value already trimmed.
    ''' </summary>
    Private _defaultAreaCode As cSystemParameter

    Private _systemParameterService As ISystemParameterService

    ''' <summary>
    ''' Filled on the first duplicate check and reused until a successful Save sets it back to
    ''' Nothing.
    ''' </summary>
    Private _vcList As ClientList(Of cClinicList)    '' all clinics in the state, but excluding current clinic
    ''' <summary>
    ''' Both are three-state caches: Nothing means the system parameter has not been read yet.
    ''' </summary>
    Private _isEBTFoodDelivery As Boolean?
    Private _isOfflineEBT As Boolean?


    ''' <summary>
    ''' Raised at the end of every Validate call, including when the list is empty.
    ''' </summary>
    <EventPublication("ShowMessages")> Public Event SendMessages As EventHandler(Of EventArgs(Of ClientList(Of cErrorMessage)))

    <EventPublication("Transfer LA Clinic PopUp")> Public Event LoadTransferLAClinicPopUp As EventHandler(Of System.EventArgs)

    ''----------------------------------------------
    '' this code from clinicviewpopup 
    ''----------------------------------------------
    Public _ScheduleIntervalList As New ClientList(Of SchedulerInterval)

    ''' <summary>
    ''' Stores the injected services and fills the interval list with seven values in ascending
    ''' order, 5 through 60, which BindScheduleInterval later presents.
    ''' </summary>
    Public Sub New(<ServiceDependency()> ByVal SystemAdminproxyService As SystemAdminProxyService.ISystemAdminProxyService, <ServiceDependency()> ByVal translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService, <ServiceDependency()> ByVal zipCodeService As IZipCodeService, <ServiceDependency()> ByVal SystemParameterService As ISystemParameterService, <ServiceDependency()> ByVal LaClinicService As ILocalAgencyService)
        _translator = translator
        _SystemAdminService = SystemAdminproxyService
        _laClinicService = LaClinicService
        _zipCodeService = zipCodeService
        _systemParameterService = SystemParameterService

        '' this code from clinicviewpopup code
        SchedulerIntervalList.Add(New SchedulerInterval(5))
        SchedulerIntervalList.Add(New SchedulerInterval(6))
        SchedulerIntervalList.Add(New SchedulerInterval(10))
        SchedulerIntervalList.Add(New SchedulerInterval(15))
        SchedulerIntervalList.Add(New SchedulerInterval(20))
        SchedulerIntervalList.Add(New SchedulerInterval(30))
        SchedulerIntervalList.Add(New SchedulerInterval(60))
    End Sub

    ''' <summary>
    ''' Setter-injected; Save calls UpdateAgencyClinic on it after every successful persist.
    ''' </summary>
    <ServiceDependency()> Public WriteOnly Property CacheService() As ICacheConfigService
        Set(ByVal value As ICacheConfigService)
            _cacheService = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily asks the login service once and returns the cached value on later reads.
    ''' </summary>
    Public ReadOnly Property CurrentStfpID As Guid
        Get
            If Not _currentStfpID.HasValue Then
                Dim loginService As ILoginService = WorkItem.Services.Get(Of ILoginService)
                _currentStfpID = loginService.GetStfpID
            End If
            Return _currentStfpID
        End Get
    End Property

    ''' <summary>
    ''' The clinic ID passed through WorkItem state is cleared as soon as it is read, so the next
    ''' view ready in the same WorkItem finds no ID and opens in new mode.
    ''' </summary>
    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        ' The transfer popup gets neither the save task nor the system message area; OnCloseView
        ' applies the same test when removing them.
        If TypeOf Me.View Is TransferLAClinicPopUp = False Then
            ShowSystemMessagePresenter()
        End If

        If WorkItem.State("clinicID") Is Nothing = False Then
            Dim selectedClinicID As Guid = DirectCast(WorkItem.State("clinicID"), Guid)
            WorkItem.State("clinicID") = Nothing
            ClinicID = selectedClinicID
            Me.NewMode = False
            BindView(False)
        Else
            Me.NewMode = True
            BindView(True)
        End If

    End Sub

    Public Sub RemoveSystemMessagePresenter()
        RemoveSaveTask()
        RemoveSystemMessage()
    End Sub

    Public Sub ShowSystemMessagePresenter()
        AddSaveTask("Save", "&Save")
        ShowSystemMessage()
    End Sub

    ''' <summary>
    ''' Publishes the unedited source copy under "StateWide" so other parts of the WorkItem can read
    ''' it.
    ''' </summary>
    Private Sub StoreSourceClinic()
        WorkItem.State("StateWide") = Me.Data
    End Sub

    ''' <summary>
    ''' Reads the parameter once; a null value becomes an empty string and anything else is trimmed,
    ''' so " 312 " is returned as "312" on this and every later call.
    ''' </summary>
    Public Function GetDefaultAreaCode() As String

        If _defaultAreaCode Is Nothing Then
            _defaultAreaCode = _systemParameterService.GetSystemParameter("System.DefaultAreaCode")
            If _defaultAreaCode.CharacterValue Is Nothing Then
                _defaultAreaCode.CharacterValue = String.Empty
            Else
                _defaultAreaCode.CharacterValue = _defaultAreaCode.CharacterValue.Trim()
            End If
        End If

        Return _defaultAreaCode.CharacterValue
    End Function

    ''' <summary>
    ''' Asks the service for an empty clinics dataset, appends one new cClinic created with the
    ''' default area code, and makes the result the working copy.
    ''' </summary>
    Public Function GetNewClinic() As cClinicsDatasetEntity
        Dim clinicEntity As cClinic
        clinicEntity = New cClinic(True, GetDefaultAreaCode())
        _clinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(_SystemAdminService.GetNewClinics)
        _clinicDatasetEntity.cClinicList.Add(clinicEntity)
        Return _clinicDatasetEntity
    End Function
    Public Function GetUnitAccess(ByVal viewName As String) As IUnitAccess
        Dim service As ISecurityService = WorkItem.Services.Get(Of ISecurityService)(True)
        Return service.GetUnitPermission(viewName)
    End Function

#Region "public properties"

    Public Property SchedulerIntervalList() As ClientList(Of SchedulerInterval)
        Get
            Return _ScheduleIntervalList
        End Get
        Set(ByVal value As ClientList(Of SchedulerInterval))
            _ScheduleIntervalList = value
        End Set
    End Property

    Public Property NewMode() As Boolean
        Get
            Return _newMode
        End Get
        Set(ByVal value As Boolean)
            _newMode = value
        End Set
    End Property

    Public ReadOnly Property Data() As cClinicsDatasetEntity
        Get
            Return _sourceClinicDatasetEntity
        End Get
    End Property
    ''' <summary>
    ''' Reads from the view's current bound item, so it is only usable after BindControls has bound
    ''' a clinic.
    ''' </summary>
    Public ReadOnly Property FamilyClinic() As ClientList(Of cFamilyClinic)
        Get
            Return (Me.View.CurrentBoundItem.cFamilyClinicList)
        End Get
    End Property
    ''' <summary>
    ''' Resolves the service from the WorkItem only when constructor injection left it Nothing; the
    ''' clinics are fetched again on every read.
    ''' </summary>
    Public ReadOnly Property GetAllLocalAgency() As ClientList(Of cClinicList)
        Get
            If _laClinicService Is Nothing Then
                _laClinicService = WorkItem.Services.Get(Of ILocalAgencyService)
            End If
            Return _laClinicService.GetClinics
        End Get
    End Property

    ''' <summary>
    ''' Any value other than "FI", compared after trimming and ignoring case, counts as EBT
    ''' delivery: " fi " gives False and "EBT" gives True. The answer is cached after the first
    ''' read.
    ''' </summary>
    Public Function IsEbtFoodDelivery() As Boolean
        If _isEBTFoodDelivery.HasValue = False Then
            Dim setting As cSystemParameter = _systemParameterService.GetSystemParameter("System.FoodBenefitDeliveryMethod")

            If setting.CharacterValue.Trim.ToUpperInvariant.Equals("FI", StringComparison.InvariantCultureIgnoreCase) Then
                _isEBTFoodDelivery = False
            Else
                _isEBTFoodDelivery = True
            End If
        End If

        Return _isEBTFoodDelivery.Value
    End Function

    ''' <summary>
    ''' True only when food delivery is EBT and "EBT.EBTDeliveryMethod" is exactly "Smart Card",
    ''' compared case-sensitively and without trimming; a missing, blank or different value gives
    ''' False. When delivery is not EBT, the second parameter is never read.
    ''' </summary>
    Public Function IsOffLineEBT() As Boolean
        If _isOfflineEBT.HasValue = False Then
            _isOfflineEBT = False

            If IsEbtFoodDelivery() Then
                Dim setting As cSystemParameter = _systemParameterService.GetSystemParameter("EBT.EBTDeliveryMethod")
                _isOfflineEBT = Not (setting Is Nothing OrElse String.IsNullOrWhiteSpace(setting.CharacterValue) OrElse (Not setting.CharacterValue.Equals("Smart Card")))
            End If
        End If

        Return _isOfflineEBT
    End Function
    ''' <summary>
    ''' Fetches all agencies on every call and keeps those whose trimmed Status is "A". Only new
    ''' mode receives the filtered list, so an existing clinic can still show an agency that has
    ''' since become inactive.
    ''' </summary>
    Public Function GetActiveLA() As ClientList(Of cLocalAgency)
        Dim activeLocalAgencies As ClientList(Of cLocalAgency)
        Dim allLocalAgencies As ClientList(Of cLocalAgency)
        allLocalAgencies = _laClinicService.GetLocalAgencies(True)
        activeLocalAgencies = New ClientList(Of cLocalAgency)
        For Each aLA As cLocalAgency In allLocalAgencies
            If aLA.Status.Trim = "A" Then
                activeLocalAgencies.Add(aLA)
            End If
        Next
        '' *since current LA could be inactive, -- ("for NEW clinics, show only active LAs")
        '' *we therefore need to compare statuses 
        If NewMode Then
            Return activeLocalAgencies
        Else
            Return allLocalAgencies
        End If
    End Function

    ''' <summary>
    ''' Fetches the full agency list on every call and searches it linearly by ID; the result is the
    ''' trimmed Status compared with "A".
    ''' </summary>
    Private Function IsActiveLA(ByVal laID As Guid) As Boolean
        Dim la As cLocalAgency = Nothing
        Dim allLocalAgencies As ClientList(Of cLocalAgency)
        allLocalAgencies = _laClinicService.GetLocalAgencies(True)
        For Each aLA As cLocalAgency In allLocalAgencies
            If laID = aLA.ID Then
                la = aLA
                Exit For
            End If
        Next
        Return la.Status.Trim = "A"
    End Function

    Public Function GetFFLocalAgencyID(ByVal id As Guid) As Short
        Return _laClinicService.GetLocalAgencyByID(id).FFLocalAgencyID

    End Function

    ''' <summary>
    ''' Passes Not NewMode to the service, so new mode asks with False and edit mode with True. The
    ''' list is fetched again on every read.
    ''' </summary>
    Public ReadOnly Property ClinicsData() As cLocalAgenciesEntity
        Get
            If _laClinicService Is Nothing Then
                _laClinicService = New LAClinicCountiesController.Services.LocalAgencyService
            End If
            _clinicList = _laClinicService.GetAllLocalAgencies(Not NewMode)
            Return _clinicList
        End Get
    End Property

    ''' <summary>
    ''' Fetches code list 128 on every read and overwrites the shared _codeEntity, which
    ''' AltitudeCodeTypes also writes.
    ''' </summary>
    Public ReadOnly Property ScalesUsedTypes() As cCodeType
        Get
            If _codeService Is Nothing Then
                _codeService = WorkItem.Services.Get(Of ICodeService)(True)
            End If
            _codeEntity = _codeService.GetCodeList(128, True)
            Return _codeEntity
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as ScalesUsedTypes, for code list 26.
    ''' </summary>
    Public ReadOnly Property AltitudeCodeTypes() As cCodeType
        Get
            If _codeService Is Nothing Then
                _codeService = WorkItem.Services.Get(Of ICodeService)(True)
            End If
            _codeEntity = _codeService.GetCodeList(26, True)
            Return _codeEntity
        End Get
    End Property

    ''' <summary>
    ''' Since the getter converts a Guid, a new clinic reads Guid.Empty here, and that is the value
    ''' BindView passes to GetClinics.
    ''' </summary>
    Public Property ClinicID() As Guid?
        Get
            Return _clinicID
        End Get
        Set(ByVal value As Guid?)
            _clinicID = value
        End Set
    End Property

    Public Property ClinicDataSetEntityData() As cClinicsDatasetEntity
        Get
            Return _clinicDatasetEntity
        End Get
        Set(ByVal value As cClinicsDatasetEntity)
            _clinicDatasetEntity = value
        End Set
    End Property

    Public Property SourceClinicDataSetEntityData() As cClinicsDatasetEntity
        Get
            Return _sourceClinicDatasetEntity
        End Get
        Set(ByVal value As cClinicsDatasetEntity)
            _sourceClinicDatasetEntity = value
        End Set
    End Property


    Public Property OriginalID() As Integer
        Get
            Return _originalID
        End Get
        Set(ByVal value As Integer)
            _originalID = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' BindView calls this after SetClinicID and before View.BindControls, so the four dropdown
    ''' sources are in place before the controls are bound.
    ''' </summary>
    Public Sub SetDropdownBind()
        View.BindScale()
        View.BindLocalAgency()
        View.BindAltitude()
        View.BindScheduleInterval()
    End Sub
    ''' <summary>
    ''' Branches on NewMode; the Boolean argument is not read. The service is queried with ClinicID
    ''' in both branches. In edit mode the result is translated twice, once for the working copy and
    ''' once for the source copy, and the view is bound only when the result is not Nothing and
    ''' holds at least one clinic. In new mode the queried result becomes the source copy and
    ''' GetNewClinic supplies the working copy.
    ''' </summary>
    Public Sub BindView(ByVal val As Boolean)
        Dim sourceClinicsDatasetEntity As ClinicsDatasetEntity
        sourceClinicsDatasetEntity = _SystemAdminService.GetClinics(ClinicID)
        If NewMode = False Then
            If sourceClinicsDatasetEntity IsNot Nothing Then
                _clinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(sourceClinicsDatasetEntity)
                _sourceClinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(sourceClinicsDatasetEntity)
                StoreSourceClinic()
                If _clinicDatasetEntity.cClinicList.Count <> 0 Then
                    SetClinicID()
                    SetDropdownBind()
                    View.BindControls()
                End If
            End If
        Else
            _sourceClinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(sourceClinicsDatasetEntity)
            _clinicDatasetEntity = GetNewClinic()
            SetClinicID()
            SetDropdownBind()
            View.BindControls()
        End If
    End Sub

    ''' <summary>
    ''' Builds a LocalAgencyService directly on each read instead of using the injected one;
    ''' Validate reads this list for its duplicate check.
    ''' </summary>
    Public ReadOnly Property GetValidateAllClinic() As ClientList(Of cClinicList)
        Get
            Dim localAgencyService As New LAClinicCountiesController.Services.LocalAgencyService
            Return localAgencyService.GetClinics
        End Get
    End Property


    ''' <summary>
    ''' Queries by _getFamilyClinic.Cln_ID, but only translates the result when no source copy
    ''' exists yet. Otherwise the existing source copy is returned unchanged.
    ''' </summary>
    Public Function GetSourceEntity() As cClinicsDatasetEntity
        Dim sourceCEntity As ClinicsDatasetEntity
        sourceCEntity = _SystemAdminService.GetClinics(_getFamilyClinic.Cln_ID)
        If sourceCEntity IsNot Nothing Then
            If _sourceClinicDatasetEntity Is Nothing Then
                _sourceClinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(sourceCEntity)
            End If
        End If
        Return _sourceClinicDatasetEntity
    End Function

    ''' <summary>
    ''' Replaces the working copy with the clinic fetched for the given ID and returns it.
    ''' </summary>
    Public Function GetClinic(ByVal clinicID As Guid) As cClinicsDatasetEntity
        Dim clinicsDatasetEntity As ClinicsDatasetEntity
        clinicsDatasetEntity = _SystemAdminService.GetClinics(clinicID)
        _clinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(clinicsDatasetEntity)
        Return _clinicDatasetEntity
    End Function

    ''' <summary>
    ''' Copies the first clinic's FFClinicID into OriginalID only when it is non-zero. A new clinic
    ''' with ID 0 leaves OriginalID as it was; after it is saved as 42, OriginalID becomes 42, so
    ''' validating 42 again skips the duplicate check.
    ''' </summary>
    Public Sub SetClinicID()
        If _clinicDatasetEntity.cClinicList.Count <> 0 Then
            If _clinicDatasetEntity.cClinicList(0).FFClinicID <> 0 Then
                OriginalID = _clinicDatasetEntity.cClinicList(0).FFClinicID
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only refreshes the physical state and county lists; the returned lookup entity is discarded.
    ''' </summary>
    Public Sub FillZipCodeLists()
        If Not View.CurrentBoundItem Is Nothing Then
            GetZipCode(View.CurrentBoundItem.PhysicalZipCode)
        End If
    End Sub

    ''' <summary>
    ''' Only a five-character code is looked up; anything else returns an empty cZipCodeLookUp and
    ''' leaves the cached lists as they were. The code goes through Convert.ToInt32, so "02134" is
    ''' sent as 2134, and a five-character value with non-digits throws a FormatException.
    ''' </summary>
    Public Function GetZipCode(ByVal zipCode As String) As cZipCodeLookUp
        Dim zipCodeEntity As New cZipCodeLookUp
        If Not String.IsNullOrEmpty(zipCode) AndAlso zipCode.Length = 5 Then
            zipCodeEntity = _zipCodeService.GetZipCodeLookUp(Convert.ToInt32(zipCode))
            _stateList = zipCodeEntity.cStateList
            _countyList = zipCodeEntity.cCountyList
        End If
        Return zipCodeEntity
    End Function


    ''' <summary>
    ''' Returns an empty list rather than Nothing when no lookup has filled it yet; GetCountyList
    ''' does the same.
    ''' </summary>
    Public Function GetStateList() As ClientList(Of cState)
        If _stateList Is Nothing Then _stateList = New ClientList(Of cState)

        Return _stateList
    End Function

    Public Function GetCountyList() As ClientList(Of cCounty)
        If _countyList Is Nothing Then _countyList = New ClientList(Of cCounty)

        Return _countyList
    End Function

    ''' <summary>
    ''' Mailing counterpart of GetZipCode, with the same five-character rule, writing only the
    ''' mailing lists.
    ''' </summary>
    Public Function GetZipCodeMailing(ByVal zipCode As String) As cZipCodeLookUp
        Dim zipCodeEntity As New cZipCodeLookUp
        If Not String.IsNullOrEmpty(zipCode) AndAlso zipCode.Length = 5 Then
            zipCodeEntity = _zipCodeService.GetZipCodeLookUp(Convert.ToInt32(zipCode))
            _stateListMailing = zipCodeEntity.cStateList
            _countyListMailing = zipCodeEntity.cCountyList
        End If
        Return zipCodeEntity
    End Function


    Public Function GetStateListMailing() As ClientList(Of cState)
        If _stateListMailing Is Nothing Then _stateListMailing = New ClientList(Of cState)

        Return _stateListMailing
    End Function

    Public Function GetCountyListMailing() As ClientList(Of cCounty)
        If _countyListMailing Is Nothing Then _countyListMailing = New ClientList(Of cCounty)

        Return _countyListMailing
    End Function

    ''' <summary>
    ''' With the working copy set to Nothing, a later CheckAndSave skips its prompt and returns
    ''' True.
    ''' </summary>
    Public Sub ClearData()
        _clinicDatasetEntity = Nothing
    End Sub

    ''' <summary>
    ''' Attribute validation runs before the null check, so it happens even for Nothing; the custom
    ''' rules below apply only to a real item. Each custom rule adds its error code as the result
    ''' message, and the code is converted back to a number further down to look up the text.
    ''' </summary>
    Public Overloads Function Validate(ByVal item As cClinic) As Boolean
        Dim validationResults As ValidationResults = Microsoft.Practices.EnterpriseLibrary.Validation.Validation.Validate(Of cClinic)(item)

        If Not item Is Nothing Then

            ' The duplicate check runs only when a clinic ID and a local agency are set and
            ' the ID differs from the one loaded or last saved (OriginalID). A match needs both FFClinicID
            ' and FFLocalAgencyID, so clinic 12 under agency 3 and clinic 12 under agency 5
            ' both pass. Note "And", not "AndAlso": both of the first two comparisons are
            ' always evaluated.
            If item.FFClinicID <> 0 And item.FFLocalAgencyID > 0 AndAlso item.FFClinicID <> OriginalID Then

                ' The clinic list is fetched once and reused for later validations until Save
                ' sets _vcList back to Nothing.
                If _vcList Is Nothing Then _vcList = GetValidateAllClinic


                ' Where is lazy, so the list is only scanned when Count is evaluated.
                Dim duplicatedClinicID As IEnumerable(Of cClinicList) = _vcList.Where( _
                        Function(clinicItem As cClinicList) clinicItem.FFClinicID = item.FFClinicID AndAlso clinicItem.FFLocalAgencyID = item.FFLocalAgencyID)

                If duplicatedClinicID IsNot Nothing AndAlso duplicatedClinicID.Count > 0 Then
                    Dim l As New List(Of String)
                    l.Add("Clinic ID")

                    ' "9006" is the error code that the message loop below turns into text.
                    validationResults.AddResult(New WICValidationResult(l, "9006", Me, "Clinic ID", Nothing, Nothing))
                End If
            End If
            '7211:  Once LA Clinics are Made Inactive, They Cannot Be Reactivated.
            If Not NewMode Then
                ' A clinic with no agency assigned skips the inactive-agency rule entirely.
                If item.LA_ID <> Guid.Empty Then
                    ' A clinic under an inactive agency must carry a StatusEndDt, or code "2555"
                    ' is added.
                    If IsActiveLA(item.LA_ID) = False Then
                        If item.StatusEndDt Is Nothing = True Then
                            Dim l As New List(Of String)
                            l.Add("End Date")
                            l.Add("Inactive Local Agency")

                            validationResults.AddResult(New WICValidationResult(l, "2555", Me, "Status End Date", Nothing, Nothing))
                        End If
                    End If
                End If

                '7212: Can Not Make LA Inactive When Families Are Assigned To That LA. Reassign All Families Of That LA.
                If FamilyClinic.Count > 0 Then
                    ' Ending a clinic that still has families is refused with "2556" unless
                    ' TransferFamilyClinics has set the "FamiliesTransfered" flag in this
                    ' WorkItem.
                    If item.StatusEndDt Is Nothing = False Then
                        If WorkItem.State("FamiliesTransfered") Is Nothing OrElse WorkItem.State("FamiliesTransfered") = False Then

                            Dim l As New List(Of String)
                            l.Add("End Date")

                            validationResults.AddResult(New WICValidationResult(l, "2556", Me, "Status End Date", Nothing, Nothing))

                        End If
                    End If
                End If
            End If
            '7403 select at least one method of calling
            If item.AutoDialerIn = True Then
                ' With the auto dialer on, at least one of the future or missed appointment
                ' options must also be set.
                If item.ADFutureApptIn = False AndAlso item.ADMissedApptIn = False Then
                    Dim l As New List(Of String)
                    l.Add("Use auto dialer")
                    l.Add("Missed Appts")
                    l.Add("Future Appts")

                    validationResults.AddResult(New WICValidationResult(l, "2557", Me, "Use auto dialer", Nothing, Nothing))
                End If
            End If



        End If


        ''''''''''''''''''''''''''' show validate error list '''''''''''''''''''''''''''''''''
        Dim eMess As IErrorMessageService
        ' Collects the message entities that are published through SendMessages.
        Dim messageList As New ClientList(Of cErrorMessage)
        eMess = WorkItem.Services.Get(Of IErrorMessageService)(True)

        ' The buffer is emptied on every call, so Save only sees the messages of the most recent
        ' validation.
        If _strErrormsg Is Nothing Then
            _strErrormsg = New System.Text.StringBuilder
        Else
            _strErrormsg.Length = 0
        End If

        '' loop through validate result, get error code , append to message string, and datacontract row 
        For Each vResult As WICValidationResult In validationResults
            ' The result message holds an error code such as "9006", which is converted to an
            ' integer for the lookup.
            Dim emessDc As cErrorMessage = eMess.GetErrorMessage(Convert.ToInt32(vResult.Message))

            ''handle 0720 like error message, replace {0} with arguments
            emessDc.PublicErrorDc = String.Format(emessDc.PublicErrorDc, vResult.Parameters)

            ' One line per error, which Save shows in a message box when it finds the buffer
            ' non-empty.
            _strErrormsg.AppendLine(emessDc.PublicErrorDc)

            messageList.Add(emessDc)

        Next


        ' Raised even when the list is empty, and before the result is returned.
        RaiseEvent SendMessages(Me, New TALMEBEX.Infrastructure.Interface.EventArgs(Of ClientList(Of cErrorMessage))(messageList))

        ' The item is valid exactly when no message was produced by either validation stage.
        Return messageList.Count = 0


    End Function

    ''' <summary>
    ''' Both "Close" and "CloseYourView" go through CloseMyView, which writes the outcome into
    ''' e.Data for the publisher.
    ''' </summary>
    <EventSubscription("Close", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnClose(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub

    <EventSubscription("CloseYourView", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnCloseMyView(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub

    ''' <summary>
    ''' In new mode the view is first asked to resolve the agency ID, then the current clinic is
    ''' validated. Only a valid clinic with pending changes is persisted. The saved dataset returned
    ''' by the service replaces the working copy, OriginalID is refreshed, the agency/clinic cache
    ''' is updated, the duplicate-check list is dropped, and the view is rebound and made editable.
    ''' </summary>
    Protected Overrides Function Save() As Boolean
        Me.View.SetFocus()
        Dim isValid As Boolean
        Dim clinic As cClinic
        Dim success As Boolean = True
        Dim savedClinicID As Integer = 0
        isValid = False
        Dim clinicEntity As ClinicsDatasetEntity
        ' If the last Validate left messages, they are shown in a box and no save is
        ' attempted. When validation fails inside this branch, success is False; when nothing
        ' changed, it stays True.
        If _strErrormsg Is Nothing OrElse _strErrormsg.Length <= 0 Then
            If Not Me.View.CurrentBoundItem Is Nothing Then
                If NewMode Then
                    Me.View.GetLAID()
                End If
                clinic = Me.View.CurrentClinic
                isValid = Validate(clinic)
                success = isValid

                'entity could not been changed if it failed to pass validation
                If isValid AndAlso _clinicDatasetEntity.CheckIfSaveNeeded Then
                    clinicEntity = _translator.Translate(Of ClinicsDatasetEntity)(_clinicDatasetEntity)

                    ' Taken before the service call so the view receives the ID the user entered
                    ' along with the saved data.
                    savedClinicID = clinic.FFClinicID
                    clinicEntity = _SystemAdminService.SaveClinics(clinic.ID, clinicEntity)
                    _clinicDatasetEntity = _translator.Translate(Of cClinicsDatasetEntity)(clinicEntity)
                    SetClinicID()
                    _cacheService.UpdateAgencyClinic()
                    _vcList = Nothing       ' get fresh list (for validation)
                    View.BindClinicAndSave(_clinicDatasetEntity, savedClinicID)
                    Me.View.MakeReadOnly(False)

                End If
            End If
        Else
            ' Shows the messages left by the last validation without validating again.
            MessageBox.Show(_strErrormsg.ToString(), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            success = False
        End If
        Return success
    End Function

#Region "transfer clinic add-on methods"

    ''' <summary>
    ''' Returns True when closing may go ahead. With no working copy there is nothing to check.
    ''' Without pending changes the working copy is cleared and True is returned. Otherwise the user
    ''' is asked with the text of error message 9041: Yes saves and clears only on success, No
    ''' allows closing without saving, and Cancel keeps the view open. The remaining dialog results
    ''' leave success at True.
    ''' </summary>
    Protected Function CheckAndSave() As Boolean
        Me.View.SetFocus()
        Dim saveNeeded As Boolean
        Dim success As Boolean = True
        saveNeeded = False
        If Not _clinicDatasetEntity Is Nothing Then
            saveNeeded = _clinicDatasetEntity.CheckIfSaveNeeded
            If saveNeeded Then
                Dim eMess As IErrorMessageService
                eMess = WorkItem.Services.Get(Of IErrorMessageService)(True)
                Dim emessDc As cErrorMessage = eMess.GetErrorMessage(9041)

                Dim btn As DialogResult = MessageBox.Show(emessDc.PublicErrorDc, "Save Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Select Case btn

                    Case Windows.Forms.DialogResult.Yes
                        success = Save()
                        If success Then
                            ClearData()
                        End If
                    Case Windows.Forms.DialogResult.No
                        success = True
                    Case Windows.Forms.DialogResult.Cancel
                        success = False
                    Case DialogResult.Abort
                    Case DialogResult.Retry
                    Case DialogResult.Ignore
                End Select
            Else
                success = True
                ClearData()
            End If

        End If

        Return success
    End Function
    ''' <summary>
    ''' Does nothing unless the physical zip has exactly five characters. For city, county and state
    ''' in turn, exactly one match is assigned directly, several matches are offered through a
    ''' popup, and none clears the field. Every popup uses the same "PopupInput" and "PopupOutput"
    ''' keys, so each one overwrites the previous exchange.
    ''' </summary>
    Public Sub OnZipCodeChange(ByVal clinic As cClinic)

        If Not String.IsNullOrEmpty(clinic.PhysicalZipCode) AndAlso clinic.PhysicalZipCode.Length = 5 Then
            Dim zipLookUp As cZipCodeLookUp = GetZipCode(clinic.PhysicalZipCode)

            Dim numOfCities As Integer = zipLookUp.cCityList.Count
            If numOfCities = 1 Then
                clinic.PhysicalCity = zipLookUp.cCityList(0).CityName
            ElseIf numOfCities > 0 Then
                ' The mouse lock is lifted around the city and county popups and restored
                ' afterwards; the state popup is raised without this.
                Me.TempUnLockMouse()
                WorkItem.RootWorkItem.State("PopupInput") = zipLookUp.cCityList
                RaiseEvent ChooseCity(Me, New System.EventArgs)
                Dim selectedCity As cCity = DirectCast(WorkItem.RootWorkItem.State("PopupOutput"), cCity)
                ' An empty selected name leaves the clinic's current city unchanged.
                If Not String.IsNullOrEmpty(selectedCity.CityName) Then clinic.PhysicalCity = selectedCity.CityName
                Me.TempReLockMouse()
            Else
                clinic.PhysicalCity = String.Empty
            End If

            Dim numOfCounties As Integer = zipLookUp.cCountyList.Count
            If numOfCounties = 1 Then
                clinic.PhysicalCountyNm = zipLookUp.cCountyList(0).CountyName

            ElseIf numOfCounties > 0 Then
                Me.TempUnLockMouse()
                WorkItem.RootWorkItem.State("PopupInput") = zipLookUp.cCountyList
                RaiseEvent ChooseCounty(Me, New System.EventArgs)
                Dim selectCounty As cCounty = DirectCast(WorkItem.RootWorkItem.State("PopupOutput"), cCounty)
                ' A Nothing or empty selection leaves the county unchanged.
                If selectCounty IsNot Nothing Then
                    If Not String.IsNullOrEmpty(selectCounty.CountyName) Then clinic.PhysicalCountyNm = selectCounty.CountyName
                End If
                Me.TempReLockMouse()
            Else
                clinic.PhysicalCountyNm = String.Empty
            End If


            Dim numOfStates As Integer = zipLookUp.cStateList.Count
            If numOfStates = 1 Then
                clinic.PhysicalState = zipLookUp.cStateList(0).StateAbbreviation
            ElseIf numOfStates > 0 Then
                WorkItem.RootWorkItem.State("PopupInput") = zipLookUp.cStateList
                RaiseEvent ChooseState(Me, New System.EventArgs)
                Dim selectState As cState = DirectCast(WorkItem.RootWorkItem.State("PopupOutput"), cState)
                If Not String.IsNullOrEmpty(selectState.StateAbbreviation) Then
                    clinic.PhysicalState = selectState.StateAbbreviation
                End If

            Else
                clinic.PhysicalState = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Base preparation runs before the view's own preparation.
    ''' </summary>
    Protected Overrides Sub PrepareToClose()

        MyBase.PrepareToClose()
        Me.View.PrepareToClose()
    End Sub
    ''' <summary>
    ''' The order is: close through the base presenter, remove the save task and message area
    ''' (except for the transfer popup), dispose the view if it is disposable, then dispose this
    ''' presenter.
    ''' </summary>
    Public Sub OnCloseView()
        MyBase.CloseView()
        If TypeOf Me.View Is TransferLAClinicPopUp = False Then
            Me.RemoveSaveTask()
            Me.RemoveSystemMessage()
        End If

        If TypeOf Me.View Is IDisposable Then
            DirectCast(Me.View, IDisposable).Dispose()
        End If

        Dispose()
    End Sub


    ''' <summary>
    ''' The view is only closed when CheckAndSave allows it, so Cancel or a failed save keeps it
    ''' open.
    ''' </summary>
    Private Sub CloseMyView(ByVal e As EventArgs(Of Boolean))
        e.Data = CheckAndSave()
        If e.Data Then
            OnCloseView()
        End If
    End Sub

    Public Sub LoadTransferPopUp()
        ' Raised with an EventArgs(Of cClinic) that carries no clinic.
        RaiseEvent LoadTransferLAClinicPopUp(Me, New EventArgs(Of cClinic))
    End Sub

    ''' <summary>
    ''' Persists the given dataset under the given ID and returns the translated result without
    ''' touching the working copy. No return type is declared, so callers receive Object.
    ''' </summary>
    Public Function SaveTransferClinic(ByVal id As Guid, ByVal objClinicDS As cClinicsDatasetEntity)
        Dim clinicEntity As ClinicsDatasetEntity
        Dim objClinicDSEntity As cClinicsDatasetEntity
        clinicEntity = _translator.Translate(Of ClinicsDatasetEntity)(objClinicDS)
        clinicEntity = _SystemAdminService.SaveClinics(id, clinicEntity)
        objClinicDSEntity = _translator.Translate(Of cClinicsDatasetEntity)(clinicEntity)
        Return objClinicDSEntity
    End Function

    ''' <summary>
    ''' Both datasets are ByRef because the caller's references are replaced with freshly fetched
    ''' copies after the transfer. The IDs come from the first clinic row of each dataset. The
    ''' "FamiliesTransfered" flag, which Validate reads, is set only when the transfer and both
    ''' reloads succeed. The wait cursor and the mouse lock are undone in Finally even when an
    ''' exception is rethrown.
    ''' </summary>
    Friend Sub TransferFamilyClinics(ByRef oldClinic As cClinicsDatasetEntity, ByRef newClinic As cClinicsDatasetEntity)
        Dim oldClinicID As Guid = oldClinic.cClinicList(0).ID
        Dim newClinicID As Guid = newClinic.cClinicList(0).ID
        Try
            Cursor.Current = Cursors.WaitCursor
            LockMouse()
            _SystemAdminService.TransferFamily(oldClinicID, newClinicID, CurrentStfpID)


            Dim storedOldClinic As ClinicsDatasetEntity = _SystemAdminService.GetClinics(oldClinicID)
            oldClinic = _translator.Translate(Of cClinicsDatasetEntity)(storedOldClinic)

            Dim storedNewClinic As ClinicsDatasetEntity = _SystemAdminService.GetClinics(newClinicID)
            newClinic = _translator.Translate(Of cClinicsDatasetEntity)(storedNewClinic)

            WorkItem.State("FamiliesTransfered") = True
        Catch ex As Exception
            Throw ex

        Finally
            UnLockMouse()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

    ''---------------------------
    '' this class has been added just to load the schedulerIntervals
    Public Class SchedulerInterval
        ''' <summary>
        ''' Holds one interval value for the schedule interval dropdown; the constructor sets the
        ''' value, and IntervalNr reads and replaces it.
        ''' </summary>
        Public Sub New(ByVal value As Int16)
            _intervalNr = value
        End Sub

        Private _intervalNr As Int16
        Public Property IntervalNr() As Short
            Get
                Return _intervalNr
            End Get
            Set(ByVal value As Short)
                _intervalNr = value
            End Set
        End Property


    End Class

End Class
