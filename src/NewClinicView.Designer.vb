Imports TALMEBEX.Infrastructure.Control

<Microsoft.Practices.CompositeUI.SmartParts.SmartPart()> _
Partial Class NewClinicView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.extBase = New TALMEBEX.Infrastructure.Control.WICExtender(Me.components)
        Me.txtClinicID = New System.Windows.Forms.TextBox()
        Me.bsClinics = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtClinicName = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtSuite = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.txtZipCode = New System.Windows.Forms.TextBox()
        Me.txtZipPlus4 = New System.Windows.Forms.TextBox()
        Me.lblClinicName = New System.Windows.Forms.Label()
        Me.lblEffectiveDate = New System.Windows.Forms.Label()
        Me.lblLocalAgency = New System.Windows.Forms.Label()
        Me.lblClinicID = New System.Windows.Forms.Label()
        Me.lblMinutes = New System.Windows.Forms.Label()
        Me.lblSchedulerTimeScale = New System.Windows.Forms.Label()
        Me.lblInstanceName = New System.Windows.Forms.Label()
        Me.lblScaleType = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.llblTransferFamilies = New System.Windows.Forms.LinkLabel()
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.lblZipPlus4 = New System.Windows.Forms.Label()
        Me.lblZipCode = New System.Windows.Forms.Label()
        Me.lblClinicAltitude = New System.Windows.Forms.Label()
        Me.lblCounty = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblSuite = New System.Windows.Forms.Label()
        Me.lblAddressLine2 = New System.Windows.Forms.Label()
        Me.lblAddressLine1 = New System.Windows.Forms.Label()
        Me.txtAttentionName = New System.Windows.Forms.TextBox()
        Me.lblAttentionName = New System.Windows.Forms.Label()
        Me.txtBusinessPhoneExt = New System.Windows.Forms.TextBox()
        Me.lblBusinessPhoneExt = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.lblBusinessPhoneNumber = New System.Windows.Forms.Label()
        Me.lblBusinessFaxNumber = New System.Windows.Forms.Label()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.txtDays = New System.Windows.Forms.TextBox()
        Me.lblMissedAppts = New System.Windows.Forms.Label()
        Me.lblFutureAppts = New System.Windows.Forms.Label()
        Me.txtInstanceName = New System.Windows.Forms.Label()
        Me.txtComputerName = New System.Windows.Forms.Label()
        Me.lblEBTStartDt = New System.Windows.Forms.Label()
        Me.dtmEffectiveDate = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        Me.dtmEndDate = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        Me.cboScaleType = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboLocalAgency = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.grpLinks = New System.Windows.Forms.GroupBox()
        Me.grpOperatingMode = New System.Windows.Forms.GroupBox()
        Me.cboSchedulerTimeScale = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.chkClinicRunsDisconnected = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkFIorEBTStockInventory = New System.Windows.Forms.CheckBox()
        Me.grpNDTInformation = New System.Windows.Forms.GroupBox()
        Me.chkdownloadThisClinicData = New System.Windows.Forms.CheckBox()
        Me.grpPhysicalAddress = New System.Windows.Forms.GroupBox()
        Me.cboClinicAltitude = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboCounty = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboState = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.CFamilyClinicListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBusinessFaxNumber = New System.Windows.Forms.MaskedTextBox()
        Me.txtBusinessPhoneNumber = New System.Windows.Forms.MaskedTextBox()
        Me.chkUseAutoDialer = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkFutureAppts = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkMissedAppts = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.grpAutoDialer = New System.Windows.Forms.GroupBox()
        Me.dtmEBTStartDt = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        CType(Me.bsClinics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLinks.SuspendLayout()
        Me.grpOperatingMode.SuspendLayout()
        Me.grpNDTInformation.SuspendLayout()
        Me.grpPhysicalAddress.SuspendLayout()
        CType(Me.CFamilyClinicListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.grpAutoDialer.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblmodifiedDate
        '
        Me.lblmodifiedDate.Location = New System.Drawing.Point(690, 440)
        Me.extBase.SetNeverResize(Me.lblmodifiedDate, False)
        Me.extBase.SetRequired(Me.lblmodifiedDate, False)
        Me.lblmodifiedDate.UseMnemonic = False
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.Location = New System.Drawing.Point(10, 440)
        Me.extBase.SetNeverResize(Me.lblModifiedUser, False)
        Me.extBase.SetRequired(Me.lblModifiedUser, False)
        Me.lblModifiedUser.UseMnemonic = False
        '
        'txtFocus
        '
        Me.extBase.SetCanBeNegative(Me.txtFocus, False)
        Me.extBase.SetIntegerLength(Me.txtFocus, CType(0, Byte))
        Me.extBase.SetValueType(Me.txtFocus, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtClinicID
        '
        Me.extBase.SetCanBeNegative(Me.txtClinicID, False)
        Me.txtClinicID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "FFClinicID", True))
        Me.extBase.SetIntegerLength(Me.txtClinicID, CType(5, Byte))
        Me.txtClinicID.Location = New System.Drawing.Point(93, 57)
        Me.txtClinicID.MaxLength = 5
        Me.txtClinicID.Name = "txtClinicID"
        Me.txtClinicID.Size = New System.Drawing.Size(73, 20)
        Me.txtClinicID.TabIndex = 2
        Me.extBase.SetValueType(Me.txtClinicID, TALMEBEX.Infrastructure.Control.AcceptedType.OnlyNumbers)
        '
        'bsClinics
        '
        Me.bsClinics.DataMember = "cClinicList"
        Me.bsClinics.DataSource = GetType(TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities.cClinicsDatasetEntity)
        '
        'txtClinicName
        '
        Me.extBase.SetCanBeNegative(Me.txtClinicName, False)
        Me.txtClinicName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "Name", True))
        Me.extBase.SetIntegerLength(Me.txtClinicName, CType(0, Byte))
        Me.txtClinicName.Location = New System.Drawing.Point(93, 31)
        Me.txtClinicName.MaxLength = 50
        Me.txtClinicName.Name = "txtClinicName"
        Me.txtClinicName.Size = New System.Drawing.Size(191, 20)
        Me.txtClinicName.TabIndex = 1
        Me.extBase.SetValueType(Me.txtClinicName, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtCity
        '
        Me.extBase.SetCanBeNegative(Me.txtCity, False)
        Me.txtCity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalCity", True))
        Me.extBase.SetIntegerLength(Me.txtCity, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(96, 118)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(230, 20)
        Me.txtCity.TabIndex = 9
        Me.extBase.SetValueType(Me.txtCity, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtSuite
        '
        Me.extBase.SetCanBeNegative(Me.txtSuite, False)
        Me.txtSuite.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalSuite", True))
        Me.extBase.SetIntegerLength(Me.txtSuite, CType(0, Byte))
        Me.txtSuite.Location = New System.Drawing.Point(96, 96)
        Me.txtSuite.MaxLength = 5
        Me.txtSuite.Name = "txtSuite"
        Me.txtSuite.Size = New System.Drawing.Size(51, 20)
        Me.txtSuite.TabIndex = 7
        Me.extBase.SetValueType(Me.txtSuite, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtAddressLine2
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine2, False)
        Me.txtAddressLine2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalStreetAddrLine2", True))
        Me.extBase.SetIntegerLength(Me.txtAddressLine2, CType(0, Byte))
        Me.txtAddressLine2.Location = New System.Drawing.Point(96, 73)
        Me.txtAddressLine2.MaxLength = 30
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(230, 20)
        Me.txtAddressLine2.TabIndex = 3
        Me.extBase.SetValueType(Me.txtAddressLine2, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtAddressLine1
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine1, False)
        Me.txtAddressLine1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalStreetAddrLine1", True))
        Me.extBase.SetIntegerLength(Me.txtAddressLine1, CType(0, Byte))
        Me.txtAddressLine1.Location = New System.Drawing.Point(96, 48)
        Me.txtAddressLine1.MaxLength = 30
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(230, 20)
        Me.txtAddressLine1.TabIndex = 2
        Me.extBase.SetValueType(Me.txtAddressLine1, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'txtZipCode
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCode, False)
        Me.txtZipCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalZipCode", True))
        Me.extBase.SetIntegerLength(Me.txtZipCode, CType(0, Byte))
        Me.txtZipCode.Location = New System.Drawing.Point(96, 163)
        Me.txtZipCode.MaxLength = 5
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(69, 20)
        Me.txtZipCode.TabIndex = 5
        Me.extBase.SetValueType(Me.txtZipCode, TALMEBEX.Infrastructure.Control.AcceptedType.OnlyNumbers)
        '
        'txtZipPlus4
        '
        Me.extBase.SetCanBeNegative(Me.txtZipPlus4, False)
        Me.txtZipPlus4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhysicalZipPlus4", True))
        Me.extBase.SetIntegerLength(Me.txtZipPlus4, CType(0, Byte))
        Me.txtZipPlus4.Location = New System.Drawing.Point(202, 163)
        Me.txtZipPlus4.MaxLength = 4
        Me.txtZipPlus4.Name = "txtZipPlus4"
        Me.txtZipPlus4.Size = New System.Drawing.Size(48, 20)
        Me.txtZipPlus4.TabIndex = 13
        Me.extBase.SetValueType(Me.txtZipPlus4, TALMEBEX.Infrastructure.Control.AcceptedType.OnlyNumbers)
        '
        'lblClinicName
        '
        Me.lblClinicName.AutoSize = True
        Me.lblClinicName.ForeColor = System.Drawing.Color.Black
        Me.lblClinicName.Location = New System.Drawing.Point(26, 35)
        Me.lblClinicName.Name = "lblClinicName"
        Me.extBase.SetNeverResize(Me.lblClinicName, False)
        Me.extBase.SetRequired(Me.lblClinicName, False)
        Me.lblClinicName.Size = New System.Drawing.Size(61, 13)
        Me.lblClinicName.TabIndex = 1
        Me.lblClinicName.Text = "Clinic Name"
        Me.lblClinicName.UseMnemonic = False
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.ForeColor = System.Drawing.Color.Black
        Me.lblEffectiveDate.Location = New System.Drawing.Point(302, 35)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.extBase.SetNeverResize(Me.lblEffectiveDate, False)
        Me.extBase.SetRequired(Me.lblEffectiveDate, False)
        Me.lblEffectiveDate.Size = New System.Drawing.Size(104, 13)
        Me.lblEffectiveDate.TabIndex = 18
        Me.lblEffectiveDate.Text = "Effective Date"
        Me.lblEffectiveDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblEffectiveDate.UseMnemonic = False
        '
        'lblLocalAgency
        '
        Me.lblLocalAgency.AutoSize = True
        Me.lblLocalAgency.ForeColor = System.Drawing.Color.Black
        Me.lblLocalAgency.Location = New System.Drawing.Point(18, 86)
        Me.lblLocalAgency.Name = "lblLocalAgency"
        Me.extBase.SetNeverResize(Me.lblLocalAgency, False)
        Me.extBase.SetRequired(Me.lblLocalAgency, False)
        Me.lblLocalAgency.Size = New System.Drawing.Size(70, 13)
        Me.lblLocalAgency.TabIndex = 4
        Me.lblLocalAgency.Text = "Local Agency"
        Me.lblLocalAgency.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLocalAgency.UseMnemonic = False
        '
        'lblClinicID
        '
        Me.lblClinicID.AutoSize = True
        Me.lblClinicID.ForeColor = System.Drawing.Color.Black
        Me.lblClinicID.Location = New System.Drawing.Point(42, 61)
        Me.lblClinicID.Name = "lblClinicID"
        Me.extBase.SetNeverResize(Me.lblClinicID, False)
        Me.extBase.SetRequired(Me.lblClinicID, False)
        Me.lblClinicID.Size = New System.Drawing.Size(45, 13)
        Me.lblClinicID.TabIndex = 2
        Me.lblClinicID.Text = "Clinic ID"
        Me.lblClinicID.UseMnemonic = False
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.Location = New System.Drawing.Point(180, 18)
        Me.lblMinutes.Name = "lblMinutes"
        Me.extBase.SetNeverResize(Me.lblMinutes, False)
        Me.extBase.SetRequired(Me.lblMinutes, False)
        Me.lblMinutes.Size = New System.Drawing.Size(44, 13)
        Me.lblMinutes.TabIndex = 24
        Me.lblMinutes.Text = "Minutes"
        Me.lblMinutes.UseMnemonic = False
        '
        'lblSchedulerTimeScale
        '
        Me.lblSchedulerTimeScale.ForeColor = System.Drawing.Color.Black
        Me.lblSchedulerTimeScale.Location = New System.Drawing.Point(5, 18)
        Me.lblSchedulerTimeScale.Name = "lblSchedulerTimeScale"
        Me.extBase.SetNeverResize(Me.lblSchedulerTimeScale, False)
        Me.extBase.SetRequired(Me.lblSchedulerTimeScale, False)
        Me.lblSchedulerTimeScale.Size = New System.Drawing.Size(123, 13)
        Me.lblSchedulerTimeScale.TabIndex = 22
        Me.lblSchedulerTimeScale.Text = "Scheduler Time Scale"
        Me.lblSchedulerTimeScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSchedulerTimeScale.UseMnemonic = False
        '
        'lblInstanceName
        '
        Me.lblInstanceName.AutoSize = True
        Me.lblInstanceName.Location = New System.Drawing.Point(294, 20)
        Me.lblInstanceName.Name = "lblInstanceName"
        Me.extBase.SetNeverResize(Me.lblInstanceName, False)
        Me.extBase.SetRequired(Me.lblInstanceName, False)
        Me.lblInstanceName.Size = New System.Drawing.Size(106, 13)
        Me.lblInstanceName.TabIndex = 2
        Me.lblInstanceName.Text = "NDT Instance Name:"
        Me.lblInstanceName.UseMnemonic = False
        '
        'lblScaleType
        '
        Me.lblScaleType.AutoSize = True
        Me.lblScaleType.Location = New System.Drawing.Point(65, 47)
        Me.lblScaleType.Name = "lblScaleType"
        Me.extBase.SetNeverResize(Me.lblScaleType, False)
        Me.extBase.SetRequired(Me.lblScaleType, False)
        Me.lblScaleType.Size = New System.Drawing.Size(59, 13)
        Me.lblScaleType.TabIndex = 25
        Me.lblScaleType.Text = "Scale Type"
        Me.lblScaleType.UseMnemonic = False
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(343, 60)
        Me.lblEndDate.Name = "lblEndDate"
        Me.extBase.SetNeverResize(Me.lblEndDate, False)
        Me.extBase.SetRequired(Me.lblEndDate, False)
        Me.lblEndDate.Size = New System.Drawing.Size(51, 13)
        Me.lblEndDate.TabIndex = 20
        Me.lblEndDate.Text = "End Date"
        Me.lblEndDate.UseMnemonic = False
        '
        'llblTransferFamilies
        '
        Me.llblTransferFamilies.AutoSize = True
        Me.llblTransferFamilies.Location = New System.Drawing.Point(4, 16)
        Me.llblTransferFamilies.Name = "llblTransferFamilies"
        Me.extBase.SetNeverResize(Me.llblTransferFamilies, False)
        Me.extBase.SetRequired(Me.llblTransferFamilies, False)
        Me.llblTransferFamilies.Size = New System.Drawing.Size(152, 13)
        Me.llblTransferFamilies.TabIndex = 0
        Me.llblTransferFamilies.TabStop = True
        Me.llblTransferFamilies.Text = "Transfer Families to New Clinic"
        Me.llblTransferFamilies.UseMnemonic = False
        '
        'lblComputerName
        '
        Me.lblComputerName.AutoSize = True
        Me.lblComputerName.Location = New System.Drawing.Point(13, 20)
        Me.lblComputerName.Name = "lblComputerName"
        Me.extBase.SetNeverResize(Me.lblComputerName, False)
        Me.extBase.SetRequired(Me.lblComputerName, False)
        Me.lblComputerName.Size = New System.Drawing.Size(111, 13)
        Me.lblComputerName.TabIndex = 0
        Me.lblComputerName.Text = "NDT Computer Name:"
        Me.lblComputerName.UseMnemonic = False
        '
        'lblZipPlus4
        '
        Me.lblZipPlus4.AutoSize = True
        Me.lblZipPlus4.Location = New System.Drawing.Point(171, 167)
        Me.lblZipPlus4.Name = "lblZipPlus4"
        Me.extBase.SetNeverResize(Me.lblZipPlus4, False)
        Me.extBase.SetRequired(Me.lblZipPlus4, False)
        Me.lblZipPlus4.Size = New System.Drawing.Size(29, 13)
        Me.lblZipPlus4.TabIndex = 12
        Me.lblZipPlus4.Text = "(+4)"
        Me.lblZipPlus4.UseMnemonic = False
        '
        'lblZipCode
        '
        Me.lblZipCode.ForeColor = System.Drawing.Color.Black
        Me.lblZipCode.Location = New System.Drawing.Point(23, 167)
        Me.lblZipCode.Name = "lblZipCode"
        Me.extBase.SetNeverResize(Me.lblZipCode, False)
        Me.extBase.SetRequired(Me.lblZipCode, False)
        Me.lblZipCode.Size = New System.Drawing.Size(70, 13)
        Me.lblZipCode.TabIndex = 4
        Me.lblZipCode.Text = "ZIP Code"
        Me.lblZipCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZipCode.UseMnemonic = False
        '
        'lblClinicAltitude
        '
        Me.lblClinicAltitude.ForeColor = System.Drawing.Color.Black
        Me.lblClinicAltitude.Location = New System.Drawing.Point(7, 213)
        Me.lblClinicAltitude.Name = "lblClinicAltitude"
        Me.extBase.SetNeverResize(Me.lblClinicAltitude, False)
        Me.extBase.SetRequired(Me.lblClinicAltitude, False)
        Me.lblClinicAltitude.Size = New System.Drawing.Size(85, 13)
        Me.lblClinicAltitude.TabIndex = 16
        Me.lblClinicAltitude.Text = "Clinic Altitude"
        Me.lblClinicAltitude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblClinicAltitude.UseMnemonic = False
        '
        'lblCounty
        '
        Me.lblCounty.ForeColor = System.Drawing.Color.Black
        Me.lblCounty.Location = New System.Drawing.Point(26, 189)
        Me.lblCounty.Name = "lblCounty"
        Me.extBase.SetNeverResize(Me.lblCounty, False)
        Me.extBase.SetRequired(Me.lblCounty, False)
        Me.lblCounty.Size = New System.Drawing.Size(66, 13)
        Me.lblCounty.TabIndex = 14
        Me.lblCounty.Text = "County"
        Me.lblCounty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCounty.UseMnemonic = False
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(23, 142)
        Me.lblState.Name = "lblState"
        Me.extBase.SetNeverResize(Me.lblState, False)
        Me.extBase.SetRequired(Me.lblState, False)
        Me.lblState.Size = New System.Drawing.Size(70, 13)
        Me.lblState.TabIndex = 10
        Me.lblState.Text = "State"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblState.UseMnemonic = False
        '
        'lblCity
        '
        Me.lblCity.ForeColor = System.Drawing.Color.Black
        Me.lblCity.Location = New System.Drawing.Point(38, 120)
        Me.lblCity.Name = "lblCity"
        Me.extBase.SetNeverResize(Me.lblCity, False)
        Me.extBase.SetRequired(Me.lblCity, False)
        Me.lblCity.Size = New System.Drawing.Size(50, 18)
        Me.lblCity.TabIndex = 8
        Me.lblCity.Text = "City"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCity.UseCompatibleTextRendering = True
        Me.lblCity.UseMnemonic = False
        '
        'lblSuite
        '
        Me.lblSuite.AutoSize = True
        Me.lblSuite.Location = New System.Drawing.Point(60, 100)
        Me.lblSuite.Name = "lblSuite"
        Me.extBase.SetNeverResize(Me.lblSuite, False)
        Me.extBase.SetRequired(Me.lblSuite, False)
        Me.lblSuite.Size = New System.Drawing.Size(31, 13)
        Me.lblSuite.TabIndex = 6
        Me.lblSuite.Text = "Suite"
        Me.lblSuite.UseMnemonic = False
        '
        'lblAddressLine2
        '
        Me.lblAddressLine2.AutoSize = True
        Me.lblAddressLine2.Location = New System.Drawing.Point(15, 77)
        Me.lblAddressLine2.Name = "lblAddressLine2"
        Me.extBase.SetNeverResize(Me.lblAddressLine2, False)
        Me.extBase.SetRequired(Me.lblAddressLine2, False)
        Me.lblAddressLine2.Size = New System.Drawing.Size(77, 13)
        Me.lblAddressLine2.TabIndex = 2
        Me.lblAddressLine2.Text = "Address Line 2"
        Me.lblAddressLine2.UseMnemonic = False
        '
        'lblAddressLine1
        '
        Me.lblAddressLine1.ForeColor = System.Drawing.Color.Black
        Me.lblAddressLine1.Location = New System.Drawing.Point(6, 52)
        Me.lblAddressLine1.Name = "lblAddressLine1"
        Me.extBase.SetNeverResize(Me.lblAddressLine1, False)
        Me.extBase.SetRequired(Me.lblAddressLine1, False)
        Me.lblAddressLine1.Size = New System.Drawing.Size(86, 13)
        Me.lblAddressLine1.TabIndex = 0
        Me.lblAddressLine1.Text = "Address Line 1"
        Me.lblAddressLine1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAddressLine1.UseMnemonic = False
        '
        'txtAttentionName
        '
        Me.extBase.SetCanBeNegative(Me.txtAttentionName, False)
        Me.txtAttentionName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "AttentionNm", True))
        Me.extBase.SetIntegerLength(Me.txtAttentionName, CType(0, Byte))
        Me.txtAttentionName.Location = New System.Drawing.Point(97, 21)
        Me.txtAttentionName.MaxLength = 40
        Me.txtAttentionName.Name = "txtAttentionName"
        Me.txtAttentionName.Size = New System.Drawing.Size(164, 20)
        Me.txtAttentionName.TabIndex = 1
        Me.extBase.SetValueType(Me.txtAttentionName, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'lblAttentionName
        '
        Me.lblAttentionName.AutoSize = True
        Me.lblAttentionName.Location = New System.Drawing.Point(12, 25)
        Me.lblAttentionName.Name = "lblAttentionName"
        Me.extBase.SetNeverResize(Me.lblAttentionName, False)
        Me.extBase.SetRequired(Me.lblAttentionName, False)
        Me.lblAttentionName.Size = New System.Drawing.Size(82, 13)
        Me.lblAttentionName.TabIndex = 33
        Me.lblAttentionName.Text = "Attention Name"
        Me.lblAttentionName.UseMnemonic = False
        '
        'txtBusinessPhoneExt
        '
        Me.extBase.SetCanBeNegative(Me.txtBusinessPhoneExt, False)
        Me.txtBusinessPhoneExt.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhoneExt", True))
        Me.extBase.SetIntegerLength(Me.txtBusinessPhoneExt, CType(5, Byte))
        Me.txtBusinessPhoneExt.Location = New System.Drawing.Point(253, 21)
        Me.txtBusinessPhoneExt.MaxLength = 5
        Me.txtBusinessPhoneExt.Name = "txtBusinessPhoneExt"
        Me.txtBusinessPhoneExt.Size = New System.Drawing.Size(57, 20)
        Me.txtBusinessPhoneExt.TabIndex = 2
        Me.extBase.SetValueType(Me.txtBusinessPhoneExt, TALMEBEX.Infrastructure.Control.AcceptedType.OnlyNumbers)
        '
        'lblBusinessPhoneExt
        '
        Me.lblBusinessPhoneExt.AutoSize = True
        Me.lblBusinessPhoneExt.Location = New System.Drawing.Point(220, 25)
        Me.lblBusinessPhoneExt.Name = "lblBusinessPhoneExt"
        Me.extBase.SetNeverResize(Me.lblBusinessPhoneExt, False)
        Me.extBase.SetRequired(Me.lblBusinessPhoneExt, False)
        Me.lblBusinessPhoneExt.Size = New System.Drawing.Size(27, 13)
        Me.lblBusinessPhoneExt.TabIndex = 22
        Me.lblBusinessPhoneExt.Text = "Ext."
        Me.lblBusinessPhoneExt.UseMnemonic = False
        '
        'txtEmailAddress
        '
        Me.extBase.SetCanBeNegative(Me.txtEmailAddress, False)
        Me.txtEmailAddress.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "EmailAddress", True))
        Me.extBase.SetIntegerLength(Me.txtEmailAddress, CType(0, Byte))
        Me.txtEmailAddress.Location = New System.Drawing.Point(92, 73)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(221, 20)
        Me.txtEmailAddress.TabIndex = 4
        Me.extBase.SetValueType(Me.txtEmailAddress, TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters)
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.Location = New System.Drawing.Point(13, 76)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.extBase.SetNeverResize(Me.lblEmailAddress, False)
        Me.extBase.SetRequired(Me.lblEmailAddress, False)
        Me.lblEmailAddress.Size = New System.Drawing.Size(73, 13)
        Me.lblEmailAddress.TabIndex = 18
        Me.lblEmailAddress.Text = "Email Address"
        Me.lblEmailAddress.UseMnemonic = False
        '
        'lblBusinessPhoneNumber
        '
        Me.lblBusinessPhoneNumber.AutoSize = True
        Me.lblBusinessPhoneNumber.Location = New System.Drawing.Point(9, 25)
        Me.lblBusinessPhoneNumber.Name = "lblBusinessPhoneNumber"
        Me.extBase.SetNeverResize(Me.lblBusinessPhoneNumber, False)
        Me.extBase.SetRequired(Me.lblBusinessPhoneNumber, False)
        Me.lblBusinessPhoneNumber.Size = New System.Drawing.Size(77, 13)
        Me.lblBusinessPhoneNumber.TabIndex = 20
        Me.lblBusinessPhoneNumber.Text = "Phone Number"
        Me.lblBusinessPhoneNumber.UseMnemonic = False
        '
        'lblBusinessFaxNumber
        '
        Me.lblBusinessFaxNumber.AutoSize = True
        Me.lblBusinessFaxNumber.Location = New System.Drawing.Point(21, 50)
        Me.lblBusinessFaxNumber.Name = "lblBusinessFaxNumber"
        Me.extBase.SetNeverResize(Me.lblBusinessFaxNumber, False)
        Me.extBase.SetRequired(Me.lblBusinessFaxNumber, False)
        Me.lblBusinessFaxNumber.Size = New System.Drawing.Size(65, 13)
        Me.lblBusinessFaxNumber.TabIndex = 24
        Me.lblBusinessFaxNumber.Text = "Fax Number"
        Me.lblBusinessFaxNumber.UseMnemonic = False
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(56, 37)
        Me.lblDays.Name = "lblDays"
        Me.extBase.SetNeverResize(Me.lblDays, False)
        Me.extBase.SetRequired(Me.lblDays, False)
        Me.lblDays.Size = New System.Drawing.Size(31, 13)
        Me.lblDays.TabIndex = 3
        Me.lblDays.Text = "Days"
        Me.lblDays.UseMnemonic = False
        '
        'txtDays
        '
        Me.extBase.SetCanBeNegative(Me.txtDays, False)
        Me.txtDays.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "ADDaysNr", True))
        Me.extBase.SetIntegerLength(Me.txtDays, CType(2, Byte))
        Me.txtDays.Location = New System.Drawing.Point(93, 34)
        Me.txtDays.MaxLength = 2
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(35, 20)
        Me.txtDays.TabIndex = 4
        Me.extBase.SetValueType(Me.txtDays, TALMEBEX.Infrastructure.Control.AcceptedType.OnlyNumbers)
        '
        'lblMissedAppts
        '
        Me.lblMissedAppts.Location = New System.Drawing.Point(147, 17)
        Me.lblMissedAppts.Name = "lblMissedAppts"
        Me.extBase.SetNeverResize(Me.lblMissedAppts, False)
        Me.extBase.SetRequired(Me.lblMissedAppts, False)
        Me.lblMissedAppts.Size = New System.Drawing.Size(82, 13)
        Me.lblMissedAppts.TabIndex = 5
        Me.lblMissedAppts.Text = "Missed Appts"
        Me.lblMissedAppts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMissedAppts.UseMnemonic = False
        '
        'lblFutureAppts
        '
        Me.lblFutureAppts.Location = New System.Drawing.Point(272, 17)
        Me.lblFutureAppts.Name = "lblFutureAppts"
        Me.extBase.SetNeverResize(Me.lblFutureAppts, False)
        Me.extBase.SetRequired(Me.lblFutureAppts, False)
        Me.lblFutureAppts.Size = New System.Drawing.Size(81, 12)
        Me.lblFutureAppts.TabIndex = 6
        Me.lblFutureAppts.Text = "Future Appts"
        Me.lblFutureAppts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFutureAppts.UseMnemonic = False
        '
        'txtInstanceName
        '
        Me.txtInstanceName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "NDTInstanceNm", True))
        Me.txtInstanceName.Location = New System.Drawing.Point(400, 17)
        Me.txtInstanceName.Name = "txtInstanceName"
        Me.extBase.SetNeverResize(Me.txtInstanceName, False)
        Me.extBase.SetRequired(Me.txtInstanceName, False)
        Me.txtInstanceName.Size = New System.Drawing.Size(135, 20)
        Me.txtInstanceName.TabIndex = 2
        Me.txtInstanceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtInstanceName.UseMnemonic = False
        '
        'txtComputerName
        '
        Me.txtComputerName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "NDTComputerNm", True))
        Me.txtComputerName.Location = New System.Drawing.Point(123, 20)
        Me.txtComputerName.Name = "txtComputerName"
        Me.extBase.SetNeverResize(Me.txtComputerName, False)
        Me.extBase.SetRequired(Me.txtComputerName, False)
        Me.txtComputerName.Size = New System.Drawing.Size(165, 13)
        Me.txtComputerName.TabIndex = 1
        Me.txtComputerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtComputerName.UseMnemonic = False
        '
        'lblEBTStartDt
        '
        Me.lblEBTStartDt.AutoSize = True
        Me.lblEBTStartDt.Location = New System.Drawing.Point(315, 90)
        Me.lblEBTStartDt.Name = "lblEBTStartDt"
        Me.extBase.SetNeverResize(Me.lblEBTStartDt, False)
        Me.extBase.SetRequired(Me.lblEBTStartDt, False)
        Me.lblEBTStartDt.Size = New System.Drawing.Size(78, 13)
        Me.lblEBTStartDt.TabIndex = 1
        Me.lblEBTStartDt.Text = "EBT Start Date"
        Me.lblEBTStartDt.UseMnemonic = False
        '
        'dtmEffectiveDate
        '
        Me.dtmEffectiveDate.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.WicBinding
        Me.dtmEffectiveDate.CalendarForeColor = System.Drawing.Color.Empty
        Me.dtmEffectiveDate.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtmEffectiveDate.CanBeNull = False
        Me.dtmEffectiveDate.CustomFormat = "MM/dd/yyyy"
        Me.dtmEffectiveDate.DataBindings.Add(New System.Windows.Forms.Binding("DateOnly", Me.bsClinics, "StatusEffectiveDtDate", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.dtmEffectiveDate.DateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEffectiveDate.DateOnly = New Date(2007, 11, 26, 0, 0, 0, 0)
        Me.dtmEffectiveDate.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.Effective
        Me.dtmEffectiveDate.IncompleteDate = False
        Me.dtmEffectiveDate.Location = New System.Drawing.Point(398, 30)
        Me.dtmEffectiveDate.MaxDate = New Date(2079, 6, 6, 23, 59, 59, 0)
        Me.dtmEffectiveDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmEffectiveDate.Name = "dtmEffectiveDate"
        Me.dtmEffectiveDate.NullableDateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEffectiveDate.Offset = New DateTimeOffset(New Date(2007, 11, 26, 10, 58, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("-05:00:00"))
        Me.dtmEffectiveDate.ReadOnly = False
        Me.dtmEffectiveDate.Size = New System.Drawing.Size(100, 20)
        Me.dtmEffectiveDate.SuppressValidation = False
        Me.dtmEffectiveDate.TabIndex = 4
        Me.dtmEffectiveDate.UseTime = False
        Me.dtmEffectiveDate.UseUTC = False
        Me.dtmEffectiveDate.UsingShortDate = False
        Me.dtmEffectiveDate.Value = New Date(2007, 11, 26, 10, 58, 0, 0)
        '
        'dtmEndDate
        '
        Me.dtmEndDate.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.WicBinding
        Me.dtmEndDate.CalendarForeColor = System.Drawing.Color.Empty
        Me.dtmEndDate.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtmEndDate.CanBeNull = True
        Me.dtmEndDate.CustomFormat = "MM/dd/yyyy"
        Me.dtmEndDate.DataBindings.Add(New System.Windows.Forms.Binding("NullableDateOnly", Me.bsClinics, "StatusEndDtDate", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.dtmEndDate.DateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEndDate.DateOnly = New Date(CType(0, Long))
        Me.dtmEndDate.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.Effective
        Me.dtmEndDate.IncompleteDate = False
        Me.dtmEndDate.Location = New System.Drawing.Point(397, 57)
        Me.dtmEndDate.MaxDate = New Date(2079, 6, 6, 23, 59, 59, 0)
        Me.dtmEndDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmEndDate.Name = "dtmEndDate"
        Me.dtmEndDate.NullableDateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEndDate.Offset = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("-05:00:00"))
        Me.dtmEndDate.ReadOnly = False
        Me.dtmEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtmEndDate.SuppressValidation = False
        Me.dtmEndDate.TabIndex = 5
        Me.dtmEndDate.UseTime = False
        Me.dtmEndDate.UseUTC = False
        Me.dtmEndDate.UsingShortDate = False
        Me.dtmEndDate.Value = New Date(CType(0, Long))
        '
        'cboScaleType
        '
        Me.cboScaleType.AllowNull = False
        Me.cboScaleType.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsClinics, "ScalesUsedCd", True))
        Me.cboScaleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScaleType.FormattingEnabled = True
        Me.cboScaleType.Location = New System.Drawing.Point(129, 44)
        Me.cboScaleType.MyActiveList = Nothing
        Me.cboScaleType.MyList = Nothing
        Me.cboScaleType.Name = "cboScaleType"
        Me.cboScaleType.ReadOnly = False
        Me.cboScaleType.Size = New System.Drawing.Size(90, 21)
        Me.cboScaleType.TabIndex = 2
        Me.cboScaleType.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'cboLocalAgency
        '
        Me.cboLocalAgency.AllowNull = False
        Me.cboLocalAgency.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsClinics, "LA_ID", True))
        Me.cboLocalAgency.DataBindings.Add(New System.Windows.Forms.Binding("Enabled", Me.bsClinics, "AllowToChangeLA", True))
        Me.cboLocalAgency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocalAgency.FormattingEnabled = True
        Me.cboLocalAgency.Location = New System.Drawing.Point(93, 82)
        Me.cboLocalAgency.MyActiveList = Nothing
        Me.cboLocalAgency.MyList = Nothing
        Me.cboLocalAgency.Name = "cboLocalAgency"
        Me.cboLocalAgency.ReadOnly = False
        Me.cboLocalAgency.Size = New System.Drawing.Size(191, 21)
        Me.cboLocalAgency.TabIndex = 3
        Me.cboLocalAgency.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'grpLinks
        '
        Me.grpLinks.Controls.Add(Me.llblTransferFamilies)
        Me.grpLinks.Location = New System.Drawing.Point(559, 31)
        Me.grpLinks.Name = "grpLinks"
        Me.grpLinks.Size = New System.Drawing.Size(200, 46)
        Me.grpLinks.TabIndex = 7
        Me.grpLinks.TabStop = False
        Me.grpLinks.Text = "Links"
        '
        'grpOperatingMode
        '
        Me.grpOperatingMode.Controls.Add(Me.lblSchedulerTimeScale)
        Me.grpOperatingMode.Controls.Add(Me.lblMinutes)
        Me.grpOperatingMode.Controls.Add(Me.lblScaleType)
        Me.grpOperatingMode.Controls.Add(Me.cboScaleType)
        Me.grpOperatingMode.Controls.Add(Me.cboSchedulerTimeScale)
        Me.grpOperatingMode.Location = New System.Drawing.Point(376, 300)
        Me.grpOperatingMode.Name = "grpOperatingMode"
        Me.grpOperatingMode.Size = New System.Drawing.Size(390, 70)
        Me.grpOperatingMode.TabIndex = 12
        Me.grpOperatingMode.TabStop = False
        Me.grpOperatingMode.Text = "Default Clinic Settings"
        '
        'cboSchedulerTimeScale
        '
        Me.cboSchedulerTimeScale.AllowNull = False
        Me.cboSchedulerTimeScale.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsClinics, "ScheduleIntervalNr", True))
        Me.cboSchedulerTimeScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchedulerTimeScale.FormattingEnabled = True
        Me.cboSchedulerTimeScale.Location = New System.Drawing.Point(129, 14)
        Me.cboSchedulerTimeScale.MyActiveList = Nothing
        Me.cboSchedulerTimeScale.MyList = Nothing
        Me.cboSchedulerTimeScale.Name = "cboSchedulerTimeScale"
        Me.cboSchedulerTimeScale.ReadOnly = False
        Me.cboSchedulerTimeScale.Size = New System.Drawing.Size(46, 21)
        Me.cboSchedulerTimeScale.TabIndex = 1
        Me.cboSchedulerTimeScale.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'chkClinicRunsDisconnected
        '
        Me.chkClinicRunsDisconnected.ActiveControl = False
        Me.chkClinicRunsDisconnected.AllowNull = True
        Me.chkClinicRunsDisconnected.AutoSize = True
        Me.chkClinicRunsDisconnected.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkClinicRunsDisconnected.ChildControl = Nothing
        Me.chkClinicRunsDisconnected.ControlName = Nothing
        Me.chkClinicRunsDisconnected.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsClinics, "DisconnectedClinicIn", True))
        Me.chkClinicRunsDisconnected.Enabled = False
        Me.chkClinicRunsDisconnected.IsReadOnly = False
        Me.chkClinicRunsDisconnected.Location = New System.Drawing.Point(14, 46)
        Me.chkClinicRunsDisconnected.Name = "chkClinicRunsDisconnected"
        Me.chkClinicRunsDisconnected.ReadOnly = False
        Me.chkClinicRunsDisconnected.Reverse = False
        Me.chkClinicRunsDisconnected.Size = New System.Drawing.Size(184, 17)
        Me.chkClinicRunsDisconnected.TabIndex = 3
        Me.chkClinicRunsDisconnected.Text = "Clinic Runs in Disconnected Mode"
        Me.chkClinicRunsDisconnected.UseVisualStyleBackColor = True
        '
        'chkFIorEBTStockInventory
        '
        Me.chkFIorEBTStockInventory.AutoSize = True
        Me.chkFIorEBTStockInventory.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFIorEBTStockInventory.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsClinics, "InventoryPointIn", True))
        Me.chkFIorEBTStockInventory.Location = New System.Drawing.Point(537, 46)
        Me.chkFIorEBTStockInventory.Name = "chkFIorEBTStockInventory"
        Me.chkFIorEBTStockInventory.Size = New System.Drawing.Size(177, 17)
        Me.chkFIorEBTStockInventory.TabIndex = 5
        Me.chkFIorEBTStockInventory.Text = "FI or EBT Stock Inventory Point"
        Me.chkFIorEBTStockInventory.UseVisualStyleBackColor = True
        '
        'grpNDTInformation
        '
        Me.grpNDTInformation.Controls.Add(Me.chkClinicRunsDisconnected)
        Me.grpNDTInformation.Controls.Add(Me.txtComputerName)
        Me.grpNDTInformation.Controls.Add(Me.lblComputerName)
        Me.grpNDTInformation.Controls.Add(Me.lblInstanceName)
        Me.grpNDTInformation.Controls.Add(Me.txtInstanceName)
        Me.grpNDTInformation.Controls.Add(Me.chkdownloadThisClinicData)
        Me.grpNDTInformation.Controls.Add(Me.chkFIorEBTStockInventory)
        Me.grpNDTInformation.Location = New System.Drawing.Point(30, 113)
        Me.grpNDTInformation.Name = "grpNDTInformation"
        Me.grpNDTInformation.Size = New System.Drawing.Size(736, 71)
        Me.grpNDTInformation.TabIndex = 9
        Me.grpNDTInformation.TabStop = False
        Me.grpNDTInformation.Text = "Clinic Operations"
        '
        'chkdownloadThisClinicData
        '
        Me.chkdownloadThisClinicData.AutoSize = True
        Me.chkdownloadThisClinicData.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkdownloadThisClinicData.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsClinics, "SeparateSnapshotIn", True))
        Me.chkdownloadThisClinicData.Location = New System.Drawing.Point(293, 46)
        Me.chkdownloadThisClinicData.Name = "chkdownloadThisClinicData"
        Me.chkdownloadThisClinicData.Size = New System.Drawing.Size(163, 17)
        Me.chkdownloadThisClinicData.TabIndex = 4
        Me.chkdownloadThisClinicData.Text = "Requires Separate Snapshot"
        Me.chkdownloadThisClinicData.UseVisualStyleBackColor = True
        '
        'grpPhysicalAddress
        '
        Me.grpPhysicalAddress.Controls.Add(Me.txtAttentionName)
        Me.grpPhysicalAddress.Controls.Add(Me.lblAttentionName)
        Me.grpPhysicalAddress.Controls.Add(Me.txtZipPlus4)
        Me.grpPhysicalAddress.Controls.Add(Me.txtZipCode)
        Me.grpPhysicalAddress.Controls.Add(Me.lblAddressLine1)
        Me.grpPhysicalAddress.Controls.Add(Me.txtAddressLine1)
        Me.grpPhysicalAddress.Controls.Add(Me.lblZipPlus4)
        Me.grpPhysicalAddress.Controls.Add(Me.lblZipCode)
        Me.grpPhysicalAddress.Controls.Add(Me.cboClinicAltitude)
        Me.grpPhysicalAddress.Controls.Add(Me.lblClinicAltitude)
        Me.grpPhysicalAddress.Controls.Add(Me.cboCounty)
        Me.grpPhysicalAddress.Controls.Add(Me.lblCounty)
        Me.grpPhysicalAddress.Controls.Add(Me.cboState)
        Me.grpPhysicalAddress.Controls.Add(Me.lblState)
        Me.grpPhysicalAddress.Controls.Add(Me.txtCity)
        Me.grpPhysicalAddress.Controls.Add(Me.lblCity)
        Me.grpPhysicalAddress.Controls.Add(Me.txtSuite)
        Me.grpPhysicalAddress.Controls.Add(Me.lblSuite)
        Me.grpPhysicalAddress.Controls.Add(Me.txtAddressLine2)
        Me.grpPhysicalAddress.Controls.Add(Me.lblAddressLine2)
        Me.grpPhysicalAddress.Location = New System.Drawing.Point(30, 191)
        Me.grpPhysicalAddress.Name = "grpPhysicalAddress"
        Me.grpPhysicalAddress.Size = New System.Drawing.Size(332, 244)
        Me.grpPhysicalAddress.TabIndex = 10
        Me.grpPhysicalAddress.TabStop = False
        Me.grpPhysicalAddress.Text = "Physical Address"
        '
        'cboClinicAltitude
        '
        Me.cboClinicAltitude.AllowNull = False
        Me.cboClinicAltitude.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsClinics, "AltitudeCd", True))
        Me.cboClinicAltitude.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "AltitudeCd", True))
        Me.cboClinicAltitude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClinicAltitude.FormattingEnabled = True
        Me.cboClinicAltitude.Location = New System.Drawing.Point(96, 209)
        Me.cboClinicAltitude.MyActiveList = Nothing
        Me.cboClinicAltitude.MyList = Nothing
        Me.cboClinicAltitude.Name = "cboClinicAltitude"
        Me.cboClinicAltitude.ReadOnly = False
        Me.cboClinicAltitude.Size = New System.Drawing.Size(121, 21)
        Me.cboClinicAltitude.TabIndex = 17
        Me.cboClinicAltitude.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'cboCounty
        '
        Me.cboCounty.AllowNull = False
        Me.cboCounty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(96, 185)
        Me.cboCounty.MyActiveList = Nothing
        Me.cboCounty.MyList = Nothing
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.ReadOnly = False
        Me.cboCounty.Size = New System.Drawing.Size(202, 21)
        Me.cboCounty.TabIndex = 15
        Me.cboCounty.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'cboState
        '
        Me.cboState.AllowNull = False
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.FormattingEnabled = True
        Me.cboState.Location = New System.Drawing.Point(96, 140)
        Me.cboState.MyActiveList = Nothing
        Me.cboState.MyList = Nothing
        Me.cboState.Name = "cboState"
        Me.cboState.ReadOnly = False
        Me.cboState.Size = New System.Drawing.Size(202, 21)
        Me.cboState.TabIndex = 11
        Me.cboState.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllCharacters
        '
        'CFamilyClinicListBindingSource
        '
        Me.CFamilyClinicListBindingSource.DataMember = "cFamilyClinicList"
        Me.CFamilyClinicListBindingSource.DataSource = Me.bsClinics
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBusinessFaxNumber)
        Me.GroupBox1.Controls.Add(Me.txtBusinessPhoneNumber)
        Me.GroupBox1.Controls.Add(Me.txtBusinessPhoneExt)
        Me.GroupBox1.Controls.Add(Me.lblBusinessPhoneExt)
        Me.GroupBox1.Controls.Add(Me.txtEmailAddress)
        Me.GroupBox1.Controls.Add(Me.lblEmailAddress)
        Me.GroupBox1.Controls.Add(Me.lblBusinessPhoneNumber)
        Me.GroupBox1.Controls.Add(Me.lblBusinessFaxNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(376, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 101)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Contact Information"
        '
        'txtBusinessFaxNumber
        '
        Me.txtBusinessFaxNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "FaxNumber", True))
        Me.txtBusinessFaxNumber.Location = New System.Drawing.Point(92, 46)
        Me.txtBusinessFaxNumber.Mask = "(999) 000-0000"
        Me.txtBusinessFaxNumber.Name = "txtBusinessFaxNumber"
        Me.txtBusinessFaxNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtBusinessFaxNumber.TabIndex = 3
        '
        'txtBusinessPhoneNumber
        '
        Me.txtBusinessPhoneNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsClinics, "PhoneNumber", True))
        Me.txtBusinessPhoneNumber.Location = New System.Drawing.Point(92, 21)
        Me.txtBusinessPhoneNumber.Mask = "(999) 000-0000"
        Me.txtBusinessPhoneNumber.Name = "txtBusinessPhoneNumber"
        Me.txtBusinessPhoneNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtBusinessPhoneNumber.TabIndex = 1
        '
        'chkUseAutoDialer
        '
        Me.chkUseAutoDialer.ActiveControl = False
        Me.chkUseAutoDialer.AllowNull = True
        Me.chkUseAutoDialer.AutoSize = True
        Me.chkUseAutoDialer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseAutoDialer.ChildControl = Nothing
        Me.chkUseAutoDialer.ControlName = Nothing
        Me.chkUseAutoDialer.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsClinics, "AutoDialerIn", True))
        Me.chkUseAutoDialer.IsReadOnly = False
        Me.chkUseAutoDialer.Location = New System.Drawing.Point(6, 16)
        Me.chkUseAutoDialer.Name = "chkUseAutoDialer"
        Me.chkUseAutoDialer.ReadOnly = False
        Me.chkUseAutoDialer.Reverse = False
        Me.chkUseAutoDialer.Size = New System.Drawing.Size(101, 17)
        Me.chkUseAutoDialer.TabIndex = 0
        Me.chkUseAutoDialer.Text = "Use Auto-Dialer"
        Me.chkUseAutoDialer.UseVisualStyleBackColor = True
        '
        'chkFutureAppts
        '
        Me.chkFutureAppts.ActiveControl = False
        Me.chkFutureAppts.AllowNull = True
        Me.chkFutureAppts.AutoSize = True
        Me.chkFutureAppts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFutureAppts.ChildControl = Nothing
        Me.chkFutureAppts.ControlName = Nothing
        Me.chkFutureAppts.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.bsClinics, "ADFutureApptIn", True))
        Me.chkFutureAppts.IsReadOnly = False
        Me.chkFutureAppts.Location = New System.Drawing.Point(355, 17)
        Me.chkFutureAppts.Name = "chkFutureAppts"
        Me.chkFutureAppts.ReadOnly = False
        Me.chkFutureAppts.Reverse = False
        Me.chkFutureAppts.Size = New System.Drawing.Size(15, 14)
        Me.chkFutureAppts.TabIndex = 2
        Me.chkFutureAppts.UseVisualStyleBackColor = True
        '
        'chkMissedAppts
        '
        Me.chkMissedAppts.ActiveControl = False
        Me.chkMissedAppts.AllowNull = True
        Me.chkMissedAppts.AutoSize = True
        Me.chkMissedAppts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMissedAppts.ChildControl = Nothing
        Me.chkMissedAppts.ControlName = Nothing
        Me.chkMissedAppts.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsClinics, "ADMissedApptIn", True))
        Me.chkMissedAppts.IsReadOnly = False
        Me.chkMissedAppts.Location = New System.Drawing.Point(232, 17)
        Me.chkMissedAppts.Name = "chkMissedAppts"
        Me.chkMissedAppts.ReadOnly = False
        Me.chkMissedAppts.Reverse = False
        Me.chkMissedAppts.Size = New System.Drawing.Size(15, 14)
        Me.chkMissedAppts.TabIndex = 1
        Me.chkMissedAppts.UseVisualStyleBackColor = True
        '
        'grpAutoDialer
        '
        Me.grpAutoDialer.Controls.Add(Me.lblFutureAppts)
        Me.grpAutoDialer.Controls.Add(Me.lblMissedAppts)
        Me.grpAutoDialer.Controls.Add(Me.txtDays)
        Me.grpAutoDialer.Controls.Add(Me.lblDays)
        Me.grpAutoDialer.Controls.Add(Me.chkMissedAppts)
        Me.grpAutoDialer.Controls.Add(Me.chkFutureAppts)
        Me.grpAutoDialer.Controls.Add(Me.chkUseAutoDialer)
        Me.grpAutoDialer.Location = New System.Drawing.Point(376, 374)
        Me.grpAutoDialer.Name = "grpAutoDialer"
        Me.grpAutoDialer.Size = New System.Drawing.Size(390, 61)
        Me.grpAutoDialer.TabIndex = 13
        Me.grpAutoDialer.TabStop = False
        Me.grpAutoDialer.Text = "Auto-Dialer"
        '
        'dtmEBTStartDt
        '
        Me.dtmEBTStartDt.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.WicBinding
        Me.dtmEBTStartDt.CalendarForeColor = System.Drawing.Color.Empty
        Me.dtmEBTStartDt.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtmEBTStartDt.CanBeNull = True
        Me.dtmEBTStartDt.CustomFormat = "MM/dd/yyyy"
        Me.dtmEBTStartDt.DataBindings.Add(New System.Windows.Forms.Binding("NullableDateOnly", Me.bsClinics, "EBTStartDtDate", True))
        Me.dtmEBTStartDt.DateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEBTStartDt.DateOnly = New Date(CType(0, Long))
        Me.dtmEBTStartDt.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.Effective
        Me.dtmEBTStartDt.IncompleteDate = False
        Me.dtmEBTStartDt.Location = New System.Drawing.Point(397, 86)
        Me.dtmEBTStartDt.MaxDate = New Date(2079, 6, 6, 23, 59, 59, 0)
        Me.dtmEBTStartDt.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmEBTStartDt.Name = "dtmEBTStartDt"
        Me.dtmEBTStartDt.NullableDateAsSaved = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("00:00:00"))
        Me.dtmEBTStartDt.Offset = New DateTimeOffset(New Date(1, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Unspecified), TimeSpan.Parse("-05:00:00"))
        Me.dtmEBTStartDt.ReadOnly = False
        Me.dtmEBTStartDt.Size = New System.Drawing.Size(100, 20)
        Me.dtmEBTStartDt.SuppressValidation = False
        Me.dtmEBTStartDt.TabIndex = 6
        Me.dtmEBTStartDt.UseTime = False
        Me.dtmEBTStartDt.UseUTC = False
        Me.dtmEBTStartDt.UsingShortDate = False
        Me.dtmEBTStartDt.Value = New Date(CType(0, Long))
        '
        'NewClinicView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.lblEBTStartDt)
        Me.Controls.Add(Me.dtmEBTStartDt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpAutoDialer)
        Me.Controls.Add(Me.grpPhysicalAddress)
        Me.Controls.Add(Me.grpNDTInformation)
        Me.Controls.Add(Me.cboLocalAgency)
        Me.Controls.Add(Me.grpOperatingMode)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtmEffectiveDate)
        Me.Controls.Add(Me.txtClinicName)
        Me.Controls.Add(Me.txtClinicID)
        Me.Controls.Add(Me.dtmEndDate)
        Me.Controls.Add(Me.grpLinks)
        Me.Controls.Add(Me.lblClinicID)
        Me.Controls.Add(Me.lblLocalAgency)
        Me.Controls.Add(Me.lblClinicName)
        Me.Controls.Add(Me.lblEffectiveDate)
        Me.HeaderText = "New Clinic"
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/System_Wide_Panels/New_Clinic_Panel.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "NewClinicView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.lblEffectiveDate, 0)
        Me.Controls.SetChildIndex(Me.lblClinicName, 0)
        Me.Controls.SetChildIndex(Me.lblLocalAgency, 0)
        Me.Controls.SetChildIndex(Me.lblClinicID, 0)
        Me.Controls.SetChildIndex(Me.grpLinks, 0)
        Me.Controls.SetChildIndex(Me.dtmEndDate, 0)
        Me.Controls.SetChildIndex(Me.txtClinicID, 0)
        Me.Controls.SetChildIndex(Me.txtClinicName, 0)
        Me.Controls.SetChildIndex(Me.dtmEffectiveDate, 0)
        Me.Controls.SetChildIndex(Me.lblEndDate, 0)
        Me.Controls.SetChildIndex(Me.grpOperatingMode, 0)
        Me.Controls.SetChildIndex(Me.cboLocalAgency, 0)
        Me.Controls.SetChildIndex(Me.grpNDTInformation, 0)
        Me.Controls.SetChildIndex(Me.grpPhysicalAddress, 0)
        Me.Controls.SetChildIndex(Me.grpAutoDialer, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        Me.Controls.SetChildIndex(Me.dtmEBTStartDt, 0)
        Me.Controls.SetChildIndex(Me.lblEBTStartDt, 0)
        CType(Me.bsClinics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLinks.ResumeLayout(False)
        Me.grpLinks.PerformLayout()
        Me.grpOperatingMode.ResumeLayout(False)
        Me.grpOperatingMode.PerformLayout()
        Me.grpNDTInformation.ResumeLayout(False)
        Me.grpNDTInformation.PerformLayout()
        Me.grpPhysicalAddress.ResumeLayout(False)
        Me.grpPhysicalAddress.PerformLayout()
        CType(Me.CFamilyClinicListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpAutoDialer.ResumeLayout(False)
        Me.grpAutoDialer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClinicName As System.Windows.Forms.Label
    Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
    Friend WithEvents lblLocalAgency As System.Windows.Forms.Label
    Friend WithEvents lblClinicID As System.Windows.Forms.Label
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents lblSchedulerTimeScale As System.Windows.Forms.Label
    Friend WithEvents lblInstanceName As System.Windows.Forms.Label
    Friend WithEvents lblScaleType As System.Windows.Forms.Label
    Friend WithEvents txtInstanceName As System.Windows.Forms.Label
    Friend WithEvents txtClinicID As System.Windows.Forms.TextBox
    Friend WithEvents txtClinicName As System.Windows.Forms.TextBox
    Friend WithEvents dtmEffectiveDate As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents dtmEndDate As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents cboScaleType As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents cboLocalAgency As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents grpLinks As System.Windows.Forms.GroupBox
    Friend WithEvents llblTransferFamilies As System.Windows.Forms.LinkLabel
    Friend WithEvents grpOperatingMode As System.Windows.Forms.GroupBox
    Friend WithEvents chkClinicRunsDisconnected As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents chkFIorEBTStockInventory As System.Windows.Forms.CheckBox
    Friend WithEvents grpNDTInformation As System.Windows.Forms.GroupBox
    Friend WithEvents txtComputerName As System.Windows.Forms.Label
    Friend WithEvents grpPhysicalAddress As System.Windows.Forms.GroupBox
    Friend WithEvents lblZipPlus4 As System.Windows.Forms.Label
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents cboClinicAltitude As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents lblClinicAltitude As System.Windows.Forms.Label
    Friend WithEvents cboCounty As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents lblCounty As System.Windows.Forms.Label
    Friend WithEvents cboState As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtSuite As System.Windows.Forms.TextBox
    Friend WithEvents lblSuite As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressLine2 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressLine1 As System.Windows.Forms.Label
    Friend WithEvents extBase As TALMEBEX.Infrastructure.Control.WICExtender
    Friend WithEvents bsClinics As System.Windows.Forms.BindingSource
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents txtZipPlus4 As System.Windows.Forms.TextBox
    Friend WithEvents CFamilyClinicListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents chkdownloadThisClinicData As System.Windows.Forms.CheckBox
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents cboSchedulerTimeScale As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents txtAttentionName As System.Windows.Forms.TextBox
    Friend WithEvents lblAttentionName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBusinessFaxNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtBusinessPhoneNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtBusinessPhoneExt As System.Windows.Forms.TextBox
    Friend WithEvents lblBusinessPhoneExt As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents lblBusinessPhoneNumber As System.Windows.Forms.Label
    Friend WithEvents lblBusinessFaxNumber As System.Windows.Forms.Label
    Friend WithEvents chkUseAutoDialer As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkFutureAppts As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkMissedAppts As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents lblMissedAppts As System.Windows.Forms.Label
    Friend WithEvents grpAutoDialer As System.Windows.Forms.GroupBox
    Friend WithEvents lblFutureAppts As System.Windows.Forms.Label
    Friend WithEvents dtmEBTStartDt As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents lblEBTStartDt As System.Windows.Forms.Label

End Class
