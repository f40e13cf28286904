' Edits one clinic record, either as a new clinic or as the details of an existing one, with a
' presenter supplying the data, lists, validation and access rights. The presenter is injected
' through the Presenter property, which also registers this form as its View. OnLoad has the
' presenter prepare the view, then fills the state and county combos and the transfer link, and
' OnShown applies the user's edit rights. Edits reach the entity through the bsClinics bindings
' and through handlers that write to CurrentBoundItem, which is always the first clinic in the
' presenter's list. Item changes on bsClinics send that clinic back to the presenter for
' validation, and a WorkItem state flag records whether this clinic's families have been
' transferred.
Imports Microsoft.Practices.ObjectBuilder
Imports TALMEBEX.Infrastructure.Layout
Imports TALMEBEX.Infrastructure.Library.Extensions
Imports TALMEBEX.Infrastructure.Control
Imports System.ComponentModel
Imports TALMEBEX.Infrastructure
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities

Partial Public Class NewClinicView
    Inherits BaseClass_Form
    Implements INewClinicView

    ''' <summary>
    ''' Assigned only through the Presenter property, so any member that runs before injection would
    ''' dereference Nothing; handlers that may fire early or late test it first.
    ''' </summary>
    Dim _presenter As NewClinicViewPresenter = Nothing
    ''' <summary>
    ''' Filled in OnShown from the presenter. When the presenter returns none, the form keeps its
    ''' editable layout and _canEdit is never copied from it.
    ''' </summary>
    Private _unitAccess As TALMEBEX.Infrastructure.Interface.IUnitAccess

    Public Sub New()
        InitializeComponent()
        ' A form whose TopLevel is False can be placed inside another container's controls, as a
        ' child panel rather than its own window.
        Me.TopLevel = False
    End Sub
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Reset before the view is built: no families of this clinic have been transferred yet.
        _presenter.WorkItem.State("FamiliesTransfered") = False

        _presenter.OnViewReady()

        If _presenter.IsOffLineEBT() Then
            ' In the offline EBT setup the clinic ID is limited to two characters.
            txtClinicID.MaxLength = 2
        End If

        MyBase.OnLoad(e)
        ' The transfer link state and the state and county combos are set up after the presenter
        ' has prepared the view, because both read presenter data.
        Call ctrlTransferFamilies()
        Call BindComboPhysical()

        If _presenter.NewMode Then

            ' Validation runs on a freshly built cClinic seeded with the default area code, not on
            ' CurrentBoundItem.
            _presenter.Validate(New cClinic(True, _presenter.GetDefaultAreaCode()))
            hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/System_Wide_Panels/New_Clinic_Panel.htm")

        Else
            HeaderText = "Clinic Details"

            ' In details mode the ZIP-dependent lists are loaded from the bound clinic's physical
            ' ZIP code.
            _presenter.GetZipCode(CurrentBoundItem.PhysicalZipCode)
            _presenter.GetZipCodeMailing(CurrentBoundItem.PhysicalZipCode)
            If Not CurrentBoundItem Is Nothing AndAlso CurrentBoundItem.StatusEndDt.HasValue Then
                ' Once a clinic has an end date, the end-date picker can no longer be cleared back
                ' to empty.
                dtmEndDate.CanBeNull = False
            End If

            hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/System_Wide_Panels/Clinic_Details_Panel.htm")

        End If
        ' These audit labels are bound in both modes, after the mode-specific setup.
        lblmodifiedDate.DataBindings.Add(New WicBinding("Text", bsClinics, "LocalModifiedDate", True))
        lblModifiedUser.DataBindings.Add(New WicBinding("Text", bsClinics, "ModifiedUserName", True))

    End Sub
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        ' The clinic name gets the initial focus.
        Call txtClinicName.Focus()
        ' Access rights are resolved only once the form is shown, so _unitAccess is Nothing until
        ' then; the ZIP Validated handler reads _canEdit, which stays True without them.
        _unitAccess = _presenter.GetUnitAccess("Clinic Details")
        If Not _unitAccess Is Nothing Then
            Call ViewReadOnly(Not _unitAccess.CanEdit)
            _canEdit = _unitAccess.CanEdit
            If Not _unitAccess.CanEdit Then
                llblTransferFamilies.Enabled = False
            Else
                ' ctrlAutoDialer runs again here after _canEdit is updated, so the auto-dialer
                ' required markers reflect the new right.
                Call ctrlAutoDialer(chkUseAutoDialer.Checked)
            End If
        End If

    End Sub
    ''' <summary>
    ''' A True value locks every editable field: text, date and combo controls through ReadOnly,
    ''' check boxes through Enabled. It also drops them from the tab order and clears their required
    ''' markers. The local agency combo stays locked outside new mode whatever the value. For
    ''' example, with value False in details mode, the ReadOnly test is False Or True, giving True,
    ''' and the TabStop and required tests both give Not (False OrElse True), which is False.
    ''' </summary>
    Private Sub ViewReadOnly(ByVal value As Boolean)
        txtAddressLine1.ReadOnly = value
        txtAddressLine2.ReadOnly = value
        txtAttentionName.ReadOnly = value
        txtBusinessFaxNumber.ReadOnly = value
        txtBusinessPhoneExt.ReadOnly = value
        txtBusinessPhoneNumber.ReadOnly = value
        txtCity.ReadOnly = value
        txtClinicID.ReadOnly = value
        txtClinicName.ReadOnly = value
        txtDays.ReadOnly = value
        txtEmailAddress.ReadOnly = value
        txtSuite.ReadOnly = value
        txtZipCode.ReadOnly = value
        txtZipPlus4.ReadOnly = value
        dtmEffectiveDate.ReadOnly = value
        dtmEndDate.ReadOnly = value
        dtmEBTStartDt.ReadOnly = value
        cboClinicAltitude.ReadOnly = value
        cboCounty.ReadOnly = value
        cboLocalAgency.ReadOnly = value Or Not _presenter.NewMode
        cboSchedulerTimeScale.ReadOnly = value
        cboScaleType.ReadOnly = value
        cboState.ReadOnly = value

        chkClinicRunsDisconnected.Enabled = Not value
        chkdownloadThisClinicData.Enabled = Not value
        chkFIorEBTStockInventory.Enabled = Not value
        chkdownloadThisClinicData.Enabled = Not value
        chkFutureAppts.Enabled = Not value
        chkMissedAppts.Enabled = Not value
        chkUseAutoDialer.Enabled = Not value

        txtAddressLine1.TabStop = Not value
        txtAddressLine2.TabStop = Not value
        txtAttentionName.TabStop = Not value
        txtBusinessFaxNumber.TabStop = Not value
        txtBusinessPhoneExt.TabStop = Not value
        txtBusinessPhoneNumber.TabStop = Not value
        txtCity.TabStop = Not value
        txtClinicID.TabStop = Not value
        txtClinicName.TabStop = Not value
        txtDays.TabStop = Not value
        txtEmailAddress.TabStop = Not value
        txtSuite.TabStop = Not value
        txtZipCode.TabStop = Not value
        txtZipPlus4.TabStop = Not value
        dtmEffectiveDate.TabStop = Not value
        dtmEndDate.TabStop = Not value
        dtmEBTStartDt.TabStop = Not value

        cboClinicAltitude.TabStop = Not value
        cboCounty.TabStop = Not value
        cboLocalAgency.TabStop = Not (value OrElse Not _presenter.NewMode)
        cboScaleType.TabStop = Not value
        cboState.TabStop = Not value

        chkClinicRunsDisconnected.TabStop = Not value
        chkdownloadThisClinicData.TabStop = Not value
        chkFIorEBTStockInventory.TabStop = Not value
        chkdownloadThisClinicData.TabStop = Not value
        chkFutureAppts.TabStop = Not value
        chkMissedAppts.TabStop = Not value
        chkUseAutoDialer.TabStop = Not value

        ' ctrlAutoDialer then resets the Enabled state of the appointment boxes and the days field
        ' from the auto-dialer check box. Because it runs after the lines above, its result is
        ' what remains on screen.
        Call ctrlAutoDialer(chkUseAutoDialer.Checked)

        extBase.SetRequired(lblClinicName, Not value)
        extBase.SetRequired(lblEffectiveDate, Not value)
        extBase.SetRequired(lblLocalAgency, Not (value OrElse Not _presenter.NewMode))
        extBase.SetRequired(lblClinicID, Not value)
        extBase.SetRequired(lblSchedulerTimeScale, Not value)
        extBase.SetRequired(lblZipCode, Not value)
        extBase.SetRequired(lblClinicAltitude, Not value)
        extBase.SetRequired(lblCounty, Not value)
        extBase.SetRequired(lblState, Not value)
        extBase.SetRequired(lblCity, Not value)
        extBase.SetRequired(lblAddressLine1, Not value)

    End Sub
    ''' <summary>
    ''' Rebuilds the state and county combos from fresh presenter lists. The data source and items
    ''' are cleared before the members are reset, and each list is fetched separately for MyList and
    ''' MyActiveList. The final ReadValue makes each combo re-read the bound clinic's value, so the
    ''' first binding added in BindControls must exist.
    ''' </summary>
    Private Sub BindComboPhysical()

        With cboState
            .DataSource = Nothing ' First, unbind the combo box by setting its data source to nothing

            .Items.Clear() ' Make sure to clear all the items that were previously added in the combo box. Ubound
            .ValueMember = "StateAbbreviation" 'Tell the combo what value to use
            .DisplayMember = "StateName" 'Tell the combo what to display in its list
            .MyList = _presenter.GetStateList()
            .MyActiveList = _presenter.GetStateList()
            .DataBindings(0).ReadValue() 'If Combo has a binding. Read its value
        End With

        With cboCounty
            .DataSource = Nothing ' First, unbind the combo box by setting its data source to nothing

            .Items.Clear() ' Make sure to clear all the items that were previously added in the combo box. Ubound
            .ValueMember = "CountyName" 'Tell the combo what value to use
            .DisplayMember = "CountyName" 'Tell the combo what to display in its list
            .MyList = _presenter.GetCountyList
            .MyActiveList = _presenter.GetCountyList
            .DataBindings(0).ReadValue() 'If Combo has a binding. Read its value
        End With

    End Sub
    ''' <summary>
    ''' Called on load and again after the transfer popup, so the link follows both the transfer
    ''' flag and the presenter's family list.
    ''' </summary>
    Private Sub ctrlTransferFamilies()
        ' The state entry may be Nothing, so it is checked before CBool; the link is enabled only
        ' while the clinic has families that have not been transferred yet.
        If _presenter.WorkItem.State("FamiliesTransfered") Is Nothing OrElse Not CBool(_presenter.WorkItem.State("FamiliesTransfered")) Then
            'if Familiy Clinic list comes empty the control bindingsource becomes inconsistent but update its data anyway
            If _presenter.FamilyClinic Is Nothing OrElse _presenter.FamilyClinic.Count = 0 Then
                llblTransferFamilies.Enabled = False
            Else
                llblTransferFamilies.Enabled = True
            End If
        Else
            ' Only OnLoad resets the flag within this form, so once it becomes True the link stays
            ' disabled until the form is loaded again.
            llblTransferFamilies.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' ObjectBuilder's CreateNew supplies a new presenter instance when the view is built. The
    ''' setter wires the back-reference so the presenter can call the INewClinicView members.
    ''' </summary>
    <CreateNew()> _
    Public WriteOnly Property Presenter() As NewClinicViewPresenter
        Set(ByVal value As NewClinicViewPresenter)
            _presenter = value
            _presenter.View = Me
        End Set
    End Property
    Private Sub OnZipValidatedPhysical(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZipCode.Validated
        'only validate zipcode if mode is editable not read-only. When system apdates data does that thru db connections and not thru UI, so UI componnets are canEdit False.
        If _canEdit Then
            ' The order matters: the presenter first updates the clinic from the new ZIP, then the
            ' combos are rebuilt so state and county match, the city text is copied from the
            ' entity, and only then is the updated clinic validated.
            _presenter.OnZipCodeChange(CurrentBoundItem)
            Call BindComboPhysical()
            txtCity.Text = CurrentBoundItem.PhysicalCity

            _presenter.Validate(CurrentBoundItem)
        End If
    End Sub

    ''' <summary>
    ''' The getter returns bsClinics.Current, which is Nothing while the source holds no items. The
    ''' setter replaces the whole data source with the single clinic given.
    ''' </summary>
    Public Property BindedClinic() As cClinic
        Get
            Return CType(bsClinics.Current, cClinic)
        End Get

        Set(ByVal value As cClinic)
            bsClinics.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' The two combo bindings are added before the data source is set. BindComboPhysical reads
    ''' DataBindings(0) of both combos, so it depends on these bindings being present.
    ''' </summary>
    Private Sub BindControls() Implements INewClinicView.BindControls
        cboState.DataBindings.Add(New WicBinding("SelectedValue", bsClinics, "PhysicalState"))
        cboCounty.DataBindings.Add(New WicBinding("SelectedValue", bsClinics, "PhysicalCountyNm"))
        bsClinics.DataSource = _presenter.ClinicDataSetEntityData.cClinicList
    End Sub
    ''' <summary>
    ''' List-change events are switched off before bsClinics is dropped, so teardown does not
    ''' trigger the ListChanged validation. After this call, any member that touches bsClinics or
    ''' extBase would dereference Nothing.
    ''' </summary>
    Private Sub PrepareToClose() Implements INewClinicView.PrepareToClose
        If Not bsClinics Is Nothing Then
            bsClinics.RaiseListChangedEvents = False
            bsClinics = Nothing
        End If

        If Not extBase Is Nothing Then
            extBase.CleanUp()
            extBase.Dispose()
            extBase = Nothing
        End If
    End Sub
    Protected Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements INewClinicView.MakeReadOnly
        ' Goes through the same path as the access-rights check in OnShown.
        ViewReadOnly(value)
    End Sub
    Public Sub SetFocus() Implements INewClinicView.SetFocus
        txtFocus.Focus()
    End Sub

    ''' <summary>
    ''' Always reads the first clinic in the presenter's list, whatever bsClinics.Current is.
    ''' CurrentClinic and BindedClinic follow bsClinics.Current instead.
    ''' </summary>
    Public ReadOnly Property CurrentBoundItem() As TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities.cClinic Implements INewClinicView.CurrentBoundItem
        Get
            Return _presenter.ClinicDataSetEntityData.cClinicList.Item(0)
        End Get

    End Property

    ''' <summary>
    ''' The combo stores AssignedCd, which SelectDefaultAltitude compares with the clinic's
    ''' AltitudeCd.
    ''' </summary>
    Public Sub BindAltitude() Implements INewClinicView.BindAltitude
        With cboClinicAltitude
            .DataSource = _presenter.AltitudeCodeTypes.cCodeList
            .ValueMember = "AssignedCd"
            .DisplayMember = "LongDc"
        End With
    End Sub
    ''' <summary>
    ''' Each entry's ID is stored, while SelectDefaultLA matches entries by FFLocalAgencyID instead.
    ''' </summary>
    Public Sub BindLocalAgency() Implements INewClinicView.BindLocalAgency
        With cboLocalAgency
            .DataSource = _presenter.GetActiveLA()
            .DisplayMember = "LocalAgency_FFID_Name"
            .ValueMember = "ID"
        End With
    End Sub
    ''' <summary>
    ''' The combo stores AssignedCd, which SelectDefaultScale compares with ScalesUsedCd.
    ''' </summary>
    Public Sub BindScale() Implements INewClinicView.BindScale
        With cboScaleType
            .DataSource = _presenter.ScalesUsedTypes.cCodeList
            .ValueMember = "AssignedCd"
            .DisplayMember = "LongDc"
        End With
    End Sub
    ''' <summary>
    ''' IntervalNr is both shown and stored, so the list shows the raw interval numbers.
    ''' </summary>
    Private Sub BindScheduleInterval() Implements INewClinicView.BindScheduleInterval
        With cboSchedulerTimeScale
            .DataSource = _presenter.SchedulerIntervalList
            .ValueMember = "IntervalNr"
            .DisplayMember = "IntervalNr"
        End With
    End Sub

    ''' <summary>
    ''' When the current clinic changes, the presenter refills its ZIP lists before the combos are
    ''' rebuilt from them.
    ''' </summary>
    Private Sub bsClinics_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsClinics.CurrentChanged
        _presenter.FillZipCodeLists()
        BindComboPhysical()

    End Sub
    Private Sub bsClinics_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsClinics.ListChanged
        If _presenter Is Nothing Then Exit Sub

        ' Only edits to an existing item trigger validation; adds, removals and resets do not.
        If e.ListChangedType = ListChangedType.ItemChanged Then
            _presenter.Validate(Me.CurrentBoundItem)
        End If
    End Sub

    ''' <summary>
    ''' Scans the given entity for a clinic whose FFClinicID equals id. On a match, bsClinics is
    ''' rebound to the presenter's list, not to objClinicEntity's. With no match the binding is left
    ''' unchanged, and several matches simply rebind again.
    ''' </summary>
    Public Sub BindClinicAndSave(ByVal objClinicEntity As cClinicsDatasetEntity, ByVal id As Integer) Implements INewClinicView.BindClinicAndSave
        Dim objClinic As cClinic
        For Each objClinic In objClinicEntity.cClinicList
            If objClinic.FFClinicID = id Then
                bsClinics.DataSource = _presenter.ClinicDataSetEntityData.cClinicList
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the same value as the BindedClinic getter.
    ''' </summary>
    Public ReadOnly Property CurrentClinic() As cClinic Implements INewClinicView.CurrentClinic
        Get
            Return CType(bsClinics.Current, cClinic)
        End Get
    End Property

    ''' <summary>
    ''' Searches the presenter's local-agency list for entries whose FFLocalAgencyID equals the
    ''' clinic's, collecting them into localAgencyList. The first hit's ID is copied to LA_ID, and
    ''' with no hit LA_ID keeps its old value.
    ''' </summary>
    Public Sub GetLAID() Implements INewClinicView.GetLAID
        Dim localAgencyList As New ClientList(Of LAClinicCountiesController.Interface.BusinessEntities.cLocalAgency)
        Dim localAgencySearchCrit As New Hashtable
        Dim localAgencyDataList As ClientList(Of LAClinicCountiesController.Interface.BusinessEntities.cLocalAgency)

        localAgencySearchCrit.Add("FFLocalAgencyID", CurrentBoundItem.FFLocalAgencyID)
        localAgencyDataList = _presenter.ClinicsData.cLocalAgencyList

        localAgencyDataList.FindIntheList(localAgencySearchCrit, localAgencyList)
        If localAgencyList.Count <> 0 Then
            CurrentBoundItem.LA_ID = localAgencyList(0).ID
        End If

    End Sub

    ''' <summary>
    ''' When value is False, the dependent controls are disabled and cleared, and the entity's two
    ''' appointment flags and day count are cleared as well. Each field is written only when it
    ''' holds something: for example, ADDaysNr 5 becomes Nothing and txtDays is emptied, while an
    ''' already empty count leaves the text alone. When value is True, the controls are only
    ''' re-enabled and nothing is restored. The two required markers are shown only when the
    ''' auto-dialer is on and the user can edit.
    ''' </summary>
    Private Sub ctrlAutoDialer(ByVal value As Boolean)

        If Not value Then
            chkMissedAppts.Enabled = False
            chkMissedAppts.Checked = False
            chkFutureAppts.Enabled = False
            chkFutureAppts.Checked = False

            If CurrentBoundItem.ADFutureApptIn = True Then
                CurrentBoundItem.ADFutureApptIn = False
            End If
            If CurrentBoundItem.ADMissedApptIn = True Then
                CurrentBoundItem.ADMissedApptIn = False
            End If

            txtDays.Enabled = False
            If CurrentBoundItem.ADDaysNr.HasValue Then
                CurrentBoundItem.ADDaysNr = Nothing
                txtDays.Text = Nothing
            End If

        Else
            chkMissedAppts.Enabled = True
            chkFutureAppts.Enabled = True
            txtDays.Enabled = True
        End If

        extBase.SetRequired(lblMissedAppts, value AndAlso _canEdit)
        extBase.SetRequired(lblFutureAppts, value AndAlso _canEdit)

    End Sub
    ''' <summary>
    ''' Copies the check box into AutoDialerIn, assigning only when the value differs, then applies
    ''' the dependent rules.
    ''' </summary>
    Private Sub chkUseAutoDialer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseAutoDialer.CheckedChanged

        If chkUseAutoDialer.Checked Then
            If CurrentBoundItem.AutoDialerIn = False Then
                CurrentBoundItem.AutoDialerIn = True
            End If

        Else
            If CurrentBoundItem.AutoDialerIn = True Then
                CurrentBoundItem.AutoDialerIn = False
            End If
        End If

        Call ctrlAutoDialer(chkUseAutoDialer.Checked)

    End Sub
    Private Sub txtDays_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' With the auto-dialer off, the days field is emptied on validation.
        If Not chkUseAutoDialer.Checked Then
            txtDays.Text = ""
        End If
    End Sub
    Private Sub chkFIorEBTStockInventory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFIorEBTStockInventory.CheckedChanged
        ' InventoryPointIn follows the check box on every change.
        If chkFIorEBTStockInventory.Checked Then
            CurrentBoundItem.InventoryPointIn = True
        Else
            CurrentBoundItem.InventoryPointIn = False
        End If
    End Sub
    Private Sub chkDownloadThisClinicData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SeparateSnapshotIn follows the download check box.
        If chkdownloadThisClinicData.Checked Then
            CurrentBoundItem.SeparateSnapshotIn = True
        Else
            CurrentBoundItem.SeparateSnapshotIn = False
        End If
    End Sub
    Private Sub llblTransferFamilies_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblTransferFamilies.LinkClicked
        _presenter.LoadTransferPopUp()
        ' The popup may change the transfer flag or the family list, so the link state is
        ' recomputed before the clinic is revalidated.
        Call ctrlTransferFamilies()

        If Not _presenter Is Nothing Then
            _presenter.Validate(CurrentBoundItem)
        End If

    End Sub

    Private Sub cboLocalAgency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocalAgency.SelectedIndexChanged

        ' The agency code is derived from the clinic's LA_ID, not from the combo's SelectedValue,
        ' and is skipped while LA_ID is the empty Guid.
        If Not CurrentBoundItem Is Nothing AndAlso Not CurrentBoundItem.LA_ID = Guid.Empty Then
            CurrentBoundItem.FFLocalAgencyID = _presenter.GetFFLocalAgencyID(CurrentBoundItem.LA_ID)
        End If

    End Sub
    Private Sub PhoneNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBusinessFaxNumber.TextChanged, txtBusinessPhoneNumber.TextChanged
        'no presenter means that the form is closing so exit and prevent errors as text fields go from filled to empty as the form closes
        If _presenter Is Nothing Then Exit Sub

        ''When we use the control to clear our phone numbers we use "(    )     -" as the default empty format or we sould
        ''set the property to empty . We need to clear our phone numbers when we clear it from the control. 

        If sender Is txtBusinessPhoneNumber Then

            ' Either an empty string or the mask's blank pattern clears the stored number. Any
            ' other text leaves the entity untouched here.
            If (txtBusinessPhoneNumber.Text.Equals(String.Empty)) Then
                CurrentBoundItem.PhoneNumber = String.Empty
            ElseIf txtBusinessPhoneNumber.Text = "(   )    -" Then
                CurrentBoundItem.PhoneNumber = String.Empty
            End If

        ElseIf sender Is txtBusinessFaxNumber Then

            If (txtBusinessFaxNumber.Text.Equals(String.Empty)) Then
                CurrentBoundItem.FaxNumber = String.Empty
            ElseIf txtBusinessFaxNumber.Text = "(   )    -" Then
                CurrentBoundItem.FaxNumber = String.Empty
            End If

        End If


    End Sub
    ''' <summary>
    ''' Selects the first entry whose code equals the clinic's AltitudeCd. If none matches, the
    ''' current selection is kept.
    ''' </summary>
    Public Sub SelectDefaultAltitude()
        For index As Integer = 0 To cboClinicAltitude.Items.Count - 1
            If CType(cboClinicAltitude.Items(index), CodeController.Interface.BusinessEntities.cCode).AssignedCd = CurrentBoundItem.AltitudeCd Then
                cboClinicAltitude.SelectedIndex = index
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects the first local agency whose FFLocalAgencyID equals the clinic's. If none matches,
    ''' the selection stays as it was.
    ''' </summary>
    Public Sub SelectDefaultLA()
        For index As Integer = 0 To cboLocalAgency.Items.Count - 1
            If CType(cboLocalAgency.Items(index), LAClinicCountiesController.Interface.BusinessEntities.cLocalAgency).FFLocalAgencyID = CurrentBoundItem.FFLocalAgencyID Then
                cboLocalAgency.SelectedIndex = index
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects the first scale type whose code equals ScalesUsedCd. If none matches, the selection
    ''' stays as it was.
    ''' </summary>
    Public Sub SelectDefaultScale()
        For index As Integer = 0 To cboScaleType.Items.Count - 1
            If CType(cboScaleType.Items(index), CodeController.Interface.BusinessEntities.cCode).AssignedCd = CurrentBoundItem.ScalesUsedCd Then
                cboScaleType.SelectedIndex = index
                Exit For
            End If
        Next
    End Sub

End Class
