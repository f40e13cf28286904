' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the one in-memory store that every service reads and writes.

Imports System.IO
Imports System.Xml
Imports TALMEBEX.LAClinicCountiesController.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.BackEnd

    ''' <summary>
    ''' The store shared by every instance of every service. It is loaded from BackEndData.xml in
    ''' the assembly's folder on first use. The collections are public so that tests can adjust
    ''' them. All dates are stored in UTC.
    ''' </summary>
    Public NotInheritable Class BackEndStore

        Private Const DataFileName As String = "BackEndData.xml"

        Private Shared ReadOnly _lock As New Object()
        Private Shared _loaded As Boolean
        Private Shared _currentStfpID As Guid
        Private Shared _staff As List(Of StaffMember)
        Private Shared _localAgencies As List(Of LocalAgency)
        Private Shared _clinics As List(Of Clinic)
        Private Shared _familyClinics As List(Of FamilyClinic)
        Private Shared _zipCodes As Dictionary(Of String, ZipCodeEntry)
        Private Shared _codes As List(Of CodeEntry)
        Private Shared _errorMessages As Dictionary(Of Integer, String)
        Private Shared _systemParameters As Dictionary(Of String, String)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The staff member who is logged in.
        ''' </summary>
        Public Shared Property CurrentStfpID As Guid
            Get
                EnsureLoaded()
                Return _currentStfpID
            End Get
            Set(ByVal value As Guid)
                EnsureLoaded()
                _currentStfpID = value
            End Set
        End Property

        Public Shared ReadOnly Property Staff As List(Of StaffMember)
            Get
                EnsureLoaded()
                Return _staff
            End Get
        End Property

        Public Shared ReadOnly Property LocalAgencies As List(Of LocalAgency)
            Get
                EnsureLoaded()
                Return _localAgencies
            End Get
        End Property

        Public Shared ReadOnly Property Clinics As List(Of Clinic)
            Get
                EnsureLoaded()
                Return _clinics
            End Get
        End Property

        Public Shared ReadOnly Property FamilyClinics As List(Of FamilyClinic)
            Get
                EnsureLoaded()
                Return _familyClinics
            End Get
        End Property

        ''' <summary>
        ''' Keyed by the five-digit ZIP code, leading zeros included.
        ''' </summary>
        Public Shared ReadOnly Property ZipCodes As Dictionary(Of String, ZipCodeEntry)
            Get
                EnsureLoaded()
                Return _zipCodes
            End Get
        End Property

        Public Shared ReadOnly Property Codes As List(Of CodeEntry)
            Get
                EnsureLoaded()
                Return _codes
            End Get
        End Property

        ''' <summary>
        ''' Message text keyed by the public error code.
        ''' </summary>
        Public Shared ReadOnly Property ErrorMessages As Dictionary(Of Integer, String)
            Get
                EnsureLoaded()
                Return _errorMessages
            End Get
        End Property

        ''' <summary>
        ''' Character value keyed by the parameter's name.
        ''' </summary>
        Public Shared ReadOnly Property SystemParameters As Dictionary(Of String, String)
            Get
                EnsureLoaded()
                Return _systemParameters
            End Get
        End Property

        ''' <summary>
        ''' Rereads the data file, dropping every change made since. The agency and clinic cache
        ''' is dropped too, so it is rebuilt from the reread store on its next use.
        ''' </summary>
        Public Shared Sub Reload()
            SyncLock _lock
                Load()
            End SyncLock
            AgencyClinicCache.Clear()
        End Sub

        Private Shared Sub EnsureLoaded()
            SyncLock _lock
                If Not _loaded Then
                    Load()
                End If
            End SyncLock
        End Sub

        Private Shared Function DataFilePath() As String
            Dim assemblyFolder As String = Path.GetDirectoryName(GetType(BackEndStore).Assembly.Location)
            Dim filePath As String = Path.Combine(assemblyFolder, DataFileName)
            If Not File.Exists(filePath) Then
                filePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DataFileName)
            End If
            Return filePath
        End Function

        Private Shared Sub Load()
            Dim root As XElement = XDocument.Load(DataFilePath()).Root

            _currentStfpID = XmlConvert.ToGuid(root.Attribute("currentStaff").Value)

            _staff = New List(Of StaffMember)()
            For Each element As XElement In root.Element("staff").Elements("member")
                Dim member As New StaffMember()
                member.ID = XmlConvert.ToGuid(element.Attribute("id").Value)
                member.Name = element.Attribute("name").Value
                For Each permission As XElement In element.Elements("permission")
                    member.UnitPermissions.Add(permission.Attribute("unit").Value, XmlConvert.ToBoolean(permission.Attribute("canEdit").Value))
                Next
                _staff.Add(member)
            Next

            _localAgencies = New List(Of LocalAgency)()
            For Each element As XElement In root.Element("localAgencies").Elements("localAgency")
                Dim agency As New LocalAgency()
                agency.ID = XmlConvert.ToGuid(element.Attribute("id").Value)
                agency.FFLocalAgencyID = XmlConvert.ToInt16(element.Attribute("ffLocalAgencyId").Value)
                agency.Name = element.Attribute("name").Value
                agency.Status = element.Attribute("status").Value
                _localAgencies.Add(agency)
            Next

            _clinics = New List(Of Clinic)()
            For Each element As XElement In root.Element("clinics").Elements("clinic")
                _clinics.Add(ReadClinic(element))
            Next

            _familyClinics = New List(Of FamilyClinic)()
            For Each element As XElement In root.Element("familyClinics").Elements("familyClinic")
                _familyClinics.Add(ReadFamilyClinic(element))
            Next

            _zipCodes = New Dictionary(Of String, ZipCodeEntry)()
            For Each element As XElement In root.Element("zipCodes").Elements("zipCode")
                Dim entry As New ZipCodeEntry()
                For Each city As XElement In element.Elements("city")
                    entry.Cities.Add(city.Attribute("name").Value)
                Next
                For Each county As XElement In element.Elements("county")
                    entry.Counties.Add(county.Attribute("name").Value)
                Next
                For Each state As XElement In element.Elements("state")
                    entry.States.Add(state.Attribute("abbreviation").Value, state.Attribute("name").Value)
                Next
                _zipCodes.Add(element.Attribute("code").Value, entry)
            Next

            _codes = New List(Of CodeEntry)()
            For Each codeList As XElement In root.Element("codeLists").Elements("codeList")
                For Each element As XElement In codeList.Elements("code")
                    Dim code As New CodeEntry()
                    code.CodeType = XmlConvert.ToInt32(codeList.Attribute("type").Value)
                    code.AssignedCd = element.Attribute("assignedCd").Value
                    code.LongDc = element.Attribute("longDc").Value
                    code.Active = XmlConvert.ToBoolean(element.Attribute("active").Value)
                    _codes.Add(code)
                Next
            Next

            _errorMessages = New Dictionary(Of Integer, String)()
            For Each element As XElement In root.Element("errorMessages").Elements("errorMessage")
                _errorMessages.Add(XmlConvert.ToInt32(element.Attribute("code").Value), element.Attribute("text").Value)
            Next

            _systemParameters = New Dictionary(Of String, String)()
            For Each element As XElement In root.Element("systemParameters").Elements("systemParameter")
                _systemParameters.Add(element.Attribute("name").Value, element.Attribute("characterValue").Value)
            Next

            _loaded = True
        End Sub

        Private Shared Function ReadClinic(ByVal element As XElement) As Clinic
            Dim clinic As New Clinic()
            clinic.ID = XmlConvert.ToGuid(Text(element, "ID"))
            clinic.FFClinicID = XmlConvert.ToInt32(Text(element, "FFClinicID"))
            clinic.Name = Text(element, "Name")
            clinic.LA_ID = XmlConvert.ToGuid(Text(element, "LA_ID"))
            clinic.FFLocalAgencyID = XmlConvert.ToInt16(Text(element, "FFLocalAgencyID"))
            clinic.PhysicalStreetAddrLine1 = Text(element, "PhysicalStreetAddrLine1")
            clinic.PhysicalStreetAddrLine2 = Text(element, "PhysicalStreetAddrLine2")
            clinic.PhysicalSuite = Text(element, "PhysicalSuite")
            clinic.PhysicalCity = Text(element, "PhysicalCity")
            clinic.PhysicalState = Text(element, "PhysicalState")
            clinic.PhysicalCountyNm = Text(element, "PhysicalCountyNm")
            clinic.PhysicalZipCode = Text(element, "PhysicalZipCode")
            clinic.PhysicalZipPlus4 = Text(element, "PhysicalZipPlus4")
            clinic.AttentionNm = Text(element, "AttentionNm")
            clinic.PhoneNumber = Text(element, "PhoneNumber")
            clinic.PhoneExt = Text(element, "PhoneExt")
            clinic.FaxNumber = Text(element, "FaxNumber")
            clinic.EmailAddress = Text(element, "EmailAddress")
            clinic.AltitudeCd = Text(element, "AltitudeCd")
            clinic.ScalesUsedCd = Text(element, "ScalesUsedCd")
            clinic.ScheduleIntervalNr = XmlConvert.ToInt16(Text(element, "ScheduleIntervalNr"))
            clinic.DisconnectedClinicIn = XmlConvert.ToBoolean(Text(element, "DisconnectedClinicIn"))
            clinic.InventoryPointIn = XmlConvert.ToBoolean(Text(element, "InventoryPointIn"))
            clinic.SeparateSnapshotIn = XmlConvert.ToBoolean(Text(element, "SeparateSnapshotIn"))
            clinic.AutoDialerIn = XmlConvert.ToBoolean(Text(element, "AutoDialerIn"))
            clinic.ADMissedApptIn = XmlConvert.ToBoolean(Text(element, "ADMissedApptIn"))
            clinic.ADFutureApptIn = XmlConvert.ToBoolean(Text(element, "ADFutureApptIn"))
            clinic.ADDaysNr = ReadOptionalShort(Text(element, "ADDaysNr"))
            clinic.NDTInstanceNm = Text(element, "NDTInstanceNm")
            clinic.NDTComputerNm = Text(element, "NDTComputerNm")
            clinic.StatusEffectiveDt = ReadDate(Text(element, "StatusEffectiveDt"))
            clinic.StatusEndDt = ReadOptionalDate(Text(element, "StatusEndDt"))
            clinic.EBTStartDt = ReadOptionalDate(Text(element, "EBTStartDt"))
            clinic.InsertStfpID = XmlConvert.ToGuid(Text(element, "InsertStfpID"))
            clinic.InsertDt = ReadDate(Text(element, "InsertDt"))
            clinic.ModifyStfpID = XmlConvert.ToGuid(Text(element, "ModifyStfpID"))
            clinic.ModifyDt = ReadDate(Text(element, "ModifyDt"))
            Return clinic
        End Function

        Private Shared Function ReadFamilyClinic(ByVal element As XElement) As FamilyClinic
            Dim family As New FamilyClinic()
            family.ID = XmlConvert.ToGuid(Text(element, "ID"))
            family.Cln_ID = XmlConvert.ToGuid(Text(element, "Cln_ID"))
            family.BFam_ID = XmlConvert.ToGuid(Text(element, "BFam_ID"))
            family.InsertStfpID = XmlConvert.ToGuid(Text(element, "InsertStfpID"))
            family.InsertDt = ReadDate(Text(element, "InsertDt"))
            family.ModifyStfpID = XmlConvert.ToGuid(Text(element, "ModifyStfpID"))
            family.ModifyDt = ReadDate(Text(element, "ModifyDt"))
            family.EffectiveDt = ReadDate(Text(element, "EffectiveDt"))
            family.EndDt = ReadOptionalDate(Text(element, "EndDt"))
            Return family
        End Function

        ''' <summary>
        ''' The text of the named child element, or Nothing when there is no such element.
        ''' </summary>
        Private Shared Function Text(ByVal element As XElement, ByVal name As String) As String
            Dim child As XElement = element.Element(name)
            If child Is Nothing Then
                Return Nothing
            End If
            Return child.Value
        End Function

        Private Shared Function ReadDate(ByVal value As String) As Date
            Return XmlConvert.ToDateTime(value, XmlDateTimeSerializationMode.Utc)
        End Function

        Private Shared Function ReadOptionalDate(ByVal value As String) As Date?
            If String.IsNullOrEmpty(value) Then
                Return Nothing
            End If
            Return ReadDate(value)
        End Function

        Private Shared Function ReadOptionalShort(ByVal value As String) As Short?
            If String.IsNullOrEmpty(value) Then
                Return Nothing
            End If
            Return XmlConvert.ToInt16(value)
        End Function

    End Class

End Namespace
