' Popup that moves families from a source clinic, read from the WorkItem's "StateWide" state, to a
' clinic the user picks from a combo box. The injected presenter supplies the agency/clinic list,
' loads clinic datasets and performs the transfer, while the form provides the combo, the status
' bar text and a Yes/No confirmation. The presenter must be injected before OnLoad, which calls
' OnViewReady and then fills the combo. The Transfer button rejects a destination equal to the
' source, asks for confirmation, and only then hands both datasets to the presenter and closes.
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Services
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.ObjectBuilder

<SmartPart()> _
Public Class TransferLAClinicPopUp
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Simple_Popup
    Implements INewClinicView

#Region "Private Binding Variables"
    ''' <summary>
    ''' Set only through the Presenter property; OnLoad and every button handler dereference it, so
    ''' injection must happen before the form loads.
    ''' </summary>
    Private _presenter As NewClinicViewPresenter
    Private _laClinicService As LocalAgencyService
    Private _clinicList As ClientList(Of cClinicList)
    Private _codeService As ICodeService
    ''' <summary>
    ''' Source and destination datasets are filled by btnTransfer_Click;
    ''' CreateDestinationClinicFamily and CloseSourceClinicFamily read them, so those methods need
    ''' that handler (or GetNewClinic for the destination) to have run first.
    ''' </summary>
    Private _sourceClinicDatasetEntity As cClinicsDatasetEntity
    Private _destinationClinicDatasetEntity As cClinicsDatasetEntity
#End Region

#Region "Property Injection"
    ''' <summary>
    '''     Property Injection of the NewClinicViewPresenter for WorkItem
    ''' </summary>
    <CreateNew()> _
    Public WriteOnly Property Presenter() As NewClinicViewPresenter
        Set(ByVal value As NewClinicViewPresenter)
            ' Giving the presenter a reference back to this form lets it call the INewClinicView
            ' members.
            _presenter = value
            _presenter.View = Me
        End Set
    End Property

#End Region

#Region "System.Windows.Forms.Form Event Procedures & Methods"

    ''' <summary>
    '''    Constructor for the TransferLAClinicPopUp Form.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' With TopLevel off, the form can be hosted as a child control inside a container instead
        ' of opening as its own window.
        TopLevel = False

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' OnViewReady runs before the combo is bound, so the presenter is ready before
        ' GetAllLocalAgency is called.
        _presenter.OnViewReady()
        Me.BindDataLocalAgencyCombo()
        MyBase.OnLoad(e)
        ' Sets the HelpKeyword for this form.
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/System_Wide_Panels/Transfer_Families_to_New_Clinic_Pop-up_Window.htm")
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        ' Focus is set after the base OnShown, once the form is visible, so the clinic combo is
        ' the first control the user types into.
        Me.cboLAClinic.Focus()
    End Sub

    Public Sub BindDataLocalAgencyCombo()
        ' ValueMember "ID" makes SelectedValue the clinic ID that btnTransfer_Click passes to
        ' GetClinic.
        bsTransfer.DataSource = _presenter.GetAllLocalAgency
        cboLAClinic.DataSource = bsTransfer.List
        cboLAClinic.DisplayMember = "AgencyFFID_ClinicFFID_ClinicName"
        cboLAClinic.ValueMember = "ID"

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        _presenter.OnCloseView()
    End Sub

    Private Sub BindControls() Implements INewClinicView.BindControls
    End Sub
#End Region

#Region "INewClinicView Methods"
    'Closes the view without saving
    Private Sub PrepareToClose() Implements INewClinicView.PrepareToClose
    End Sub
#End Region

    Public Sub BindAltitude() Implements INewClinicView.BindAltitude

    End Sub
    Public Sub BindClinicAndSave(ByVal objClinicEntity As cClinicsDatasetEntity, ByVal id As Integer) Implements INewClinicView.BindClinicAndSave


    End Sub
    Public Sub BindLocalAgency() Implements INewClinicView.BindLocalAgency


    End Sub

    'Binds cScale data objects to the companion combobox in the view.
    Public Sub BindScale() Implements INewClinicView.BindScale

    End Sub

    'Binds Agreement's Schedule Interval data objects to the companion combobox in the DetailView.
    Public Sub BindScheduleInterval() Implements INewClinicView.BindScheduleInterval
    End Sub

    'Returns Selected Clinic Item
    Public ReadOnly Property CurrentBoundItem() As cClinic Implements INewClinicView.CurrentBoundItem
        Get
            Return Nothing
        End Get
    End Property

    'Gets the LA and Clinic ID to load the dataset by
    Public Sub GetLAID() Implements INewClinicView.GetLAID

    End Sub
    Private Function GetClinic(ByVal clinicID As System.Guid) As cClinicsDatasetEntity
        Return _presenter.GetClinic(clinicID)
    End Function
    Private Function GetNewClinic() As cClinicsDatasetEntity
        ' The new clinic is cached as the destination as well as returned.
        _destinationClinicDatasetEntity = _presenter.GetNewClinic()
        Return _destinationClinicDatasetEntity
    End Function
#Region "Properties used to populate the search page."
    Public ReadOnly Property GetValidateAllClinic() As ClientList(Of cClinicList)
        Get
            ' Each read calls the presenter again and overwrites the cached list.
            _clinicList = _presenter.GetValidateAllClinic
            Return _clinicList
        End Get
    End Property
#End Region

    Public Sub SetFocus() Implements INewClinicView.SetFocus

    End Sub

    Public ReadOnly Property CurrentClinic() As cClinic Implements INewClinicView.CurrentClinic
        Get
            Return Nothing
        End Get
    End Property
    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        ' Item(0) is used on both datasets below, so each must hold at least one clinic.
        _sourceClinicDatasetEntity = _presenter.WorkItem.State("StateWide")
        _destinationClinicDatasetEntity = GetClinic(cboLAClinic.SelectedValue)
        'Bring in the Error Message service
        Dim errorMessageService As IErrorMessageService _
                            = _presenter.WorkItem.Services.Get(Of IErrorMessageService)(True)
        ' If both datasets start with the same clinic, error 9010 is shown as "code text" in the
        ' status bar and nothing is transferred.
        If _sourceClinicDatasetEntity.cClinicList.Item(0).ID = _destinationClinicDatasetEntity.cClinicList.Item(0).ID Then
            Dim clinicNameMessage As cErrorMessage = errorMessageService.GetErrorMessage(9010)
            clinicNameMessage.PublicErrorDc = String.Format(clinicNameMessage.PublicErrorDc, "Destination Clinic", "the Source Clinic")
            Me.SetStatusBarError = clinicNameMessage.PublicErrorCd.ToString & " " & clinicNameMessage.PublicErrorDc
        Else
            ' Clears any earlier error before the confirmation prompt.
            Me.SetStatusBarError = ""
            Dim confirmMessage As cErrorMessage = errorMessageService.GetErrorMessage(2558)

            ' Placeholder {0} in message 2558 is filled with the destination clinic's name.
            confirmMessage.PublicErrorDc = String.Format(confirmMessage.PublicErrorDc, _destinationClinicDatasetEntity.cClinicList.Item(0).Name)

            ' Only Yes transfers; No leaves the popup open with nothing changed.
            If MessageBox.Show(confirmMessage.PublicErrorDc, "Transfer", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                _presenter.TransferFamilyClinics(_sourceClinicDatasetEntity, _destinationClinicDatasetEntity)
                Me.SetStatusBarError = ""
                _presenter.OnCloseView()
            End If
        End If
    End Sub
    Public Sub CreateDestinationClinicFamily()
        'create a new set of datasets with a destination clinic
        Dim oneTicks As System.TimeSpan = New System.TimeSpan(1)
        Dim addedTime As Date = Date.Now
        Dim destinationStartDate As Date = addedTime.Subtract(oneTicks)
        Dim DestinationFamilyClinic As cFamilyClinic
        ' One new row per source family-clinic row, with a new Guid, the destination clinic's ID
        ' and the same BFam_ID, appended to the destination's first clinic; source rows are not
        ' touched here.
        For Each familyClinic As cFamilyClinic In _sourceClinicDatasetEntity.cClinicList.Item(0).cFamilyClinicList
            DestinationFamilyClinic = New cFamilyClinic
            DestinationFamilyClinic.ID = Guid.NewGuid
            DestinationFamilyClinic.Cln_ID = _destinationClinicDatasetEntity.cClinicList.Item(0).ID
            DestinationFamilyClinic.BFam_ID = familyClinic.BFam_ID
            DestinationFamilyClinic.EffectiveDt = destinationStartDate
            _destinationClinicDatasetEntity.cClinicList.Item(0).cFamilyClinicList.Add(DestinationFamilyClinic)
        Next

    End Sub
    Public Sub CloseSourceClinicFamily()
        Dim endDate As Date = Date.Now
        For Each sourceFamilyClinic As cFamilyClinic In _sourceClinicDatasetEntity.cClinicList.Item(0).cFamilyClinicList
            ' Every source row gets the same end time, and isChanged marks it as modified.
            sourceFamilyClinic.EndDt = endDate
            sourceFamilyClinic.isChanged = True
        Next
    End Sub
#Region "Set Status Bar Error"
    Public WriteOnly Property SetStatusBarError() As String
        Set(ByVal value As String)
            ' Writes directly to the base class status label; an empty string clears it.
            Me.lblBaseStatus.Text = value
        End Set
    End Property
#End Region

    Public Sub MakeReadOnly(ByVal value As Boolean) Implements INewClinicView.MakeReadOnly
    End Sub

End Class
