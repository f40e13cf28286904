Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' Client-side clinic record. Every property backed by a field hands that field, the new value
    ''' and a name string to SetValue from EntityBase, and the string is kept equal to the property
    ''' name. The auto-implemented audit properties and cFamilyClinicList skip SetValue.
    ''' </summary>
    Public Class cClinic
        Inherits EntityBase

        Private _id As Guid
        Private _ffClinicID As Integer
        Private _name As String
        Private _laID As Guid
        Private _ffLocalAgencyID As Short
        ''' <summary>
        ''' This is True only when the two-argument constructor creates the clinic. The
        ''' parameterless constructor leaves it False, and ClinicTranslator.ServiceToBusiness sets
        ''' it False for every clinic it loads.
        ''' </summary>
        Private _allowToChangeLA As Boolean
        Private _physicalStreetAddrLine1 As String
        Private _physicalStreetAddrLine2 As String
        Private _physicalSuite As String
        Private _physicalCity As String
        Private _physicalState As String
        Private _physicalCountyNm As String
        Private _physicalZipCode As String
        Private _physicalZipPlus4 As String
        Private _attentionNm As String
        Private _phoneNumber As String
        Private _phoneExt As String
        Private _faxNumber As String
        Private _emailAddress As String
        Private _altitudeCd As String
        Private _scalesUsedCd As String
        ''' <summary>
        ''' This is a Short, so values above 32767 cannot be stored.
        ''' </summary>
        Private _scheduleIntervalNr As Short
        Private _disconnectedClinicIn As Boolean
        Private _inventoryPointIn As Boolean
        Private _separateSnapshotIn As Boolean
        Private _autoDialerIn As Boolean
        Private _adMissedApptIn As Boolean
        Private _adFutureApptIn As Boolean
        ''' <summary>
        ''' Nullable, so having no day count stays distinct from a count of zero.
        ''' </summary>
        Private _adDaysNr As Short?
        Private _nDTInstanceNm As String
        Private _nDTComputerNm As String
        ''' <summary>
        ''' Unlike the two nullable dates below, this one always holds a value; on a new clinic it
        ''' is Date.MinValue until it is set.
        ''' </summary>
        Private _statusEffectiveDt As Date
        Private _statusEndDt As Date?
        Private _eBTStartDtDate As Date?
        ''' <summary>
        ''' The list is created with the instance, so both constructors start with an empty list
        ''' rather than Nothing.
        ''' </summary>
        Private _cFamilyClinicList As New ClientList(Of cFamilyClinic)

        ''' <summary>
        ''' Leaves ID as Guid.Empty and AllowToChangeLA as False. ClinicTranslator.ServiceToBusiness
        ''' uses this constructor and then fills the properties by reflection.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a clinic for data entry: it gets a fresh Guid, agency choice is allowed, and
        ''' phone and fax are prefilled with the area code. The fields are written directly, so
        ''' SetValue is not called and NumberOrEmpty does not clean the area code. An area code with
        ''' no digits stays as given until the property is next set.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean, ByVal defaultAreaCode As String)
            Me.isNew = isNew
            _id = Guid.NewGuid()
            _allowToChangeLA = True
            _phoneNumber = defaultAreaCode
            _faxNumber = defaultAreaCode
        End Sub

        ''' <summary>
        ''' A new Guid is assigned only by the two-argument constructor. On the service side,
        ''' ClinicsDatasetTranslator matches family rows to a clinic by comparing their Cln_ID with
        ''' this ID.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return _id
            End Get
            Set(ByVal value As Guid)
                SetValue(_id, value, "ID")
            End Set
        End Property

        ''' <summary>
        ''' The argument of RequiredValueValidator is a display label, and on every required
        ''' property in this class it differs from the property name.
        ''' </summary>
        <RequiredValueValidator("Clinic ID")> _
        Public Property FFClinicID() As Integer
            Get
                Return _ffClinicID
            End Get
            Set(ByVal value As Integer)
                SetValue(_ffClinicID, value, "FFClinicID")
            End Set
        End Property

        <RequiredValueValidator("Clinic Name")> _
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                SetValue(_name, value, "Name")
            End Set
        End Property

        ''' <summary>
        ''' LA_ID links the clinic to its agency by Guid, while FFLocalAgencyID holds that agency's
        ''' numeric code. Both are copied separately and tracked separately, and setting one does
        ''' not change the other.
        ''' </summary>
        <RequiredValueValidator("Local Agency")> _
        Public Property LA_ID() As Guid
            Get
                Return _laID
            End Get
            Set(ByVal value As Guid)
                SetValue(_laID, value, "LA_ID")
            End Set
        End Property

        Public Property FFLocalAgencyID() As Short
            Get
                Return _ffLocalAgencyID
            End Get
            Set(ByVal value As Short)
                SetValue(_ffLocalAgencyID, value, "FFLocalAgencyID")
            End Set
        End Property

        Public Property AllowToChangeLA() As Boolean
            Get
                Return _allowToChangeLA
            End Get
            Set(ByVal value As Boolean)
                ' This goes through SetValue like the data fields, but ClinicTranslator does not
                ' list it among the tracked names.
                SetValue(_allowToChangeLA, value, "AllowToChangeLA")
            End Set
        End Property

        <RequiredValueValidator("Address Line 1")> _
        Public Property PhysicalStreetAddrLine1() As String
            Get
                Return _physicalStreetAddrLine1
            End Get
            Set(ByVal value As String)
                SetValue(_physicalStreetAddrLine1, value, "PhysicalStreetAddrLine1")
            End Set
        End Property

        Public Property PhysicalStreetAddrLine2() As String
            Get
                Return _physicalStreetAddrLine2
            End Get
            Set(ByVal value As String)
                SetValue(_physicalStreetAddrLine2, value, "PhysicalStreetAddrLine2")
            End Set
        End Property

        Public Property PhysicalSuite() As String
            Get
                Return _physicalSuite
            End Get
            Set(ByVal value As String)
                SetValue(_physicalSuite, value, "PhysicalSuite")
            End Set
        End Property

        <RequiredValueValidator("City")> _
        Public Property PhysicalCity() As String
            Get
                Return _physicalCity
            End Get
            Set(ByVal value As String)
                SetValue(_physicalCity, value, "PhysicalCity")
            End Set
        End Property

        <RequiredValueValidator("State")> _
        Public Property PhysicalState() As String
            Get
                Return _physicalState
            End Get
            Set(ByVal value As String)
                SetValue(_physicalState, value, "PhysicalState")
            End Set
        End Property

        <RequiredValueValidator("County")> _
        Public Property PhysicalCountyNm() As String
            Get
                Return _physicalCountyNm
            End Get
            Set(ByVal value As String)
                SetValue(_physicalCountyNm, value, "PhysicalCountyNm")
            End Set
        End Property

        <RequiredValueValidator("ZIP Code")> _
        Public Property PhysicalZipCode() As String
            Get
                Return _physicalZipCode
            End Get
            Set(ByVal value As String)
                SetValue(_physicalZipCode, value, "PhysicalZipCode")
            End Set
        End Property

        Public Property PhysicalZipPlus4() As String
            Get
                Return _physicalZipPlus4
            End Get
            Set(ByVal value As String)
                SetValue(_physicalZipPlus4, value, "PhysicalZipPlus4")
            End Set
        End Property

        Public Property AttentionNm() As String
            Get
                Return _attentionNm
            End Get
            Set(ByVal value As String)
                SetValue(_attentionNm, value, "AttentionNm")
            End Set
        End Property

        Public Property PhoneNumber() As String
            Get
                Return _phoneNumber
            End Get
            Set(ByVal value As String)
                ' Any text without a single digit, including Nothing and an empty mask, is stored
                ' as an empty string. The getter returns whatever was stored.
                SetValue(_phoneNumber, NumberOrEmpty(value), "PhoneNumber")
            End Set
        End Property

        Public Property PhoneExt() As String
            Get
                Return _phoneExt
            End Get
            Set(ByVal value As String)
                SetValue(_phoneExt, value, "PhoneExt")
            End Set
        End Property

        Public Property FaxNumber() As String
            Get
                Return _faxNumber
            End Get
            Set(ByVal value As String)
                ' Cleaned the same way as PhoneNumber.
                SetValue(_faxNumber, NumberOrEmpty(value), "FaxNumber")
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return _emailAddress
            End Get
            Set(ByVal value As String)
                SetValue(_emailAddress, value, "EmailAddress")
            End Set
        End Property

        <RequiredValueValidator("Clinic Altitude")> _
        Public Property AltitudeCd() As String
            Get
                Return _altitudeCd
            End Get
            Set(ByVal value As String)
                SetValue(_altitudeCd, value, "AltitudeCd")
            End Set
        End Property

        Public Property ScalesUsedCd() As String
            Get
                Return _scalesUsedCd
            End Get
            Set(ByVal value As String)
                SetValue(_scalesUsedCd, value, "ScalesUsedCd")
            End Set
        End Property

        <RequiredValueValidator("Scheduler Time Scale")> _
        Public Property ScheduleIntervalNr() As Short
            Get
                Return _scheduleIntervalNr
            End Get
            Set(ByVal value As Short)
                SetValue(_scheduleIntervalNr, value, "ScheduleIntervalNr")
            End Set
        End Property

        Public Property DisconnectedClinicIn() As Boolean
            Get
                Return _disconnectedClinicIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_disconnectedClinicIn, value, "DisconnectedClinicIn")
            End Set
        End Property

        Public Property InventoryPointIn() As Boolean
            Get
                Return _inventoryPointIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_inventoryPointIn, value, "InventoryPointIn")
            End Set
        End Property

        Public Property SeparateSnapshotIn() As Boolean
            Get
                Return _separateSnapshotIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_separateSnapshotIn, value, "SeparateSnapshotIn")
            End Set
        End Property

        Public Property AutoDialerIn() As Boolean
            Get
                Return _autoDialerIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_autoDialerIn, value, "AutoDialerIn")
            End Set
        End Property

        Public Property ADMissedApptIn() As Boolean
            Get
                Return _adMissedApptIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_adMissedApptIn, value, "ADMissedApptIn")
            End Set
        End Property

        Public Property ADFutureApptIn() As Boolean
            Get
                Return _adFutureApptIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_adFutureApptIn, value, "ADFutureApptIn")
            End Set
        End Property

        Public Property ADDaysNr() As Short?
            Get
                Return _adDaysNr
            End Get
            Set(ByVal value As Short?)
                SetValue(_adDaysNr, value, "ADDaysNr")
            End Set
        End Property

        Public Property NDTInstanceNm() As String
            Get
                Return _nDTInstanceNm
            End Get
            Set(ByVal value As String)
                SetValue(_nDTInstanceNm, value, "NDTInstanceNm")
            End Set
        End Property

        Public Property NDTComputerNm() As String
            Get
                Return _nDTComputerNm
            End Get
            Set(ByVal value As String)
                SetValue(_nDTComputerNm, value, "NDTComputerNm")
            End Set
        End Property

        Public Property StatusEffectiveDt() As Date
            Get
                Return _statusEffectiveDt
            End Get
            Set(ByVal value As Date)
                ' Stores the full date and time; StatusEffectiveDtDate below gives the date-only
                ' view.
                SetValue(_statusEffectiveDt, value, "StatusEffectiveDt")
            End Set
        End Property

        ''' <summary>
        ''' If there is no value, it passes through the translators unchanged. A value is shifted
        ''' between UTC and local time in the same way as StatusEffectiveDt.
        ''' </summary>
        Public Property StatusEndDt() As Date?
            Get
                Return _statusEndDt
            End Get
            Set(ByVal value As Date?)
                SetValue(_statusEndDt, value, "StatusEndDt")
            End Set
        End Property

        ''' <summary>
        ''' This is named EBTStartDtDate here but EBTStartDt on Clinic, so ClinicTranslator copies
        ''' it by hand in both directions. Unlike the status dates, it is passed without any
        ''' time-zone conversion.
        ''' </summary>
        Public Property EBTStartDtDate() As Date?
            Get
                Return _eBTStartDtDate
            End Get
            Set(ByVal value As Date?)
                SetValue(_eBTStartDtDate, value, "EBTStartDtDate")
            End Set
        End Property

        ''' <summary>
        ''' Date-only view over StatusEffectiveDt, with no field of its own. The required-value
        ''' check for the effective date is attached here.
        ''' </summary>
        <RequiredValueValidator("Effective Date")> _
        Public Property StatusEffectiveDtDate() As Date
            Get
                Return StatusEffectiveDt.Date
            End Get
            Set(ByVal value As Date)
                ' Drops the time of day, so 14:30 on any day is stored as midnight of that day.
                ' The change reaches SetValue under the name StatusEffectiveDt, not under this
                ' property's name.
                StatusEffectiveDt = value.Date
            End Set
        End Property

        Public Property StatusEndDtDate() As Date?
            Get
                ' When there is an end date, the time part is dropped; for example, 23:59 becomes
                ' 00:00 of the same day.
                If StatusEndDt.HasValue Then Return StatusEndDt.Value.Date
                ' Because the return type is Date?, Nothing yields an empty nullable here, not
                ' Date.MinValue.
                Return Nothing
            End Get
            Set(ByVal value As Date?)
                ' Clearing this view also clears StatusEndDt, because both share the same field.
                If value.HasValue Then
                    StatusEndDt = value.Value.Date
                Else
                    StatusEndDt = Nothing
                End If
            End Set
        End Property

        ' A cleared mask box gives back "(   )    -"; a number without digits is stored as empty.
        Private Shared Function NumberOrEmpty(ByVal value As String) As String
            ' A single digit anywhere keeps the whole string unchanged, including mask punctuation
            ' and spaces. Only Nothing or a value with no digits at all becomes String.Empty.
            If value Is Nothing OrElse Not value.Any(AddressOf Char.IsDigit) Then Return String.Empty
            Return value
        End Function

        ''' <summary>
        ''' Audit stamps filled by ClinicTranslator. They are auto-implemented, so assigning them
        ''' skips SetValue, and they are not among the tracked names.
        ''' </summary>
        Public Property InsertStfpID As Guid
        Public Property InsertDt As Date
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As Date
        ''' <summary>
        ''' Display-only text set in ClinicTranslator.ServiceToBusiness: the modify date as local
        ''' MM/dd/yyyy text, and the modifier's name. The name stays Nothing when the name table
        ''' does not contain the ID.
        ''' </summary>
        Public Property LocalModifiedDate As String
        Public Property ModifiedUserName As String

        ''' <summary>
        ''' The setter replaces the list object itself and does not call SetValue.
        ''' cClinicsDatasetEntity.CheckIfSaveNeeded still finds new or changed items in whatever
        ''' list has been set.
        ''' </summary>
        Public Property cFamilyClinicList() As ClientList(Of cFamilyClinic)
            Get
                Return _cFamilyClinicList
            End Get
            Set(ByVal value As ClientList(Of cFamilyClinic))
                _cFamilyClinicList = value
            End Set
        End Property

    End Class

End Namespace
