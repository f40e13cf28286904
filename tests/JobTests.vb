Imports TALMEBEX.BackEnd
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

''' <summary>
''' End-to-end tests of the clinic screens: each test starts its own shell inside Ui.Run, works the
''' view through the Driver helpers, and checks the bound item, the message list or the rows in
''' BackEndStore.
''' </summary>
Public Class JobTests

    Friend Shared ReadOnly MainStreetID As New Guid("c0000000-0000-0000-0000-000000000111")
    Friend Shared ReadOnly RiversideID As New Guid("c0000000-0000-0000-0000-000000000112")

    Friend Shared Function Stored(ByVal clinicName As String) As Clinic
        ' SingleOrDefault gives Nothing when no clinic has the name, which
        ' BlankRequiredFieldsAreListedAndStopTheSave relies on, and throws if two clinics share
        ' it.
        Return BackEndStore.Clinics.SingleOrDefault(Function(c) c.Name = clinicName)
    End Function

    Friend Shared Function OpenFamilies(ByVal clinicID As Guid) As Integer
        ' A family link counts as open while its EndDt has no value; after
        ' FamiliesAreTransferredToAnotherClinic the count for Main Street is 0.
        Return BackEndStore.FamilyClinics.Where(Function(f) f.Cln_ID = clinicID AndAlso Not f.EndDt.HasValue).Count()
    End Function

    Friend Shared Sub Choose(ByVal combo As ListControl, ByVal text As String)
        ' ListControl declares no Items, so Items is reached late-bound through CObj; this works
        ' for ComboBox and ListBox and throws at run time for a control without an Items member.
        Dim items As IList = CObj(combo).Items
        combo.Focus()
        ' The first item whose display text contains the given text is selected, so a fragment
        ' such as "15" takes the earliest item containing it; if no item matches, First throws.
        combo.SelectedIndex = Enumerable.Range(0, items.Count).First(Function(i) combo.GetItemText(items(i)).Contains(text))
        Leave(combo)
    End Sub

    Friend Shared Sub PickDate(ByVal picker As WICDateTimePicker, ByVal value As Date)
        picker.Focus()
        ' The cast sets Value as DateTimePicker declares it, so a Value member that
        ' WICDateTimePicker declares itself is not used.
        DirectCast(picker, DateTimePicker).Value = value
        Leave(picker)
    End Sub

    <Fact()> _
    Public Sub LoadingTheModuleRegistersItsTranslators()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim translator = shell.RootWorkItem.Services.Get(Of IEntityTranslatorService)(True)
                   ' Translate turns the proxy's clinics entity into the view's dataset entity,
                   ' and Main Street's clinic arrives with its two family-clinic rows.
                   Dim dataset = translator.Translate(Of cClinicsDatasetEntity)(New SystemAdminProxyService.SystemAdminProxy().GetClinics(MainStreetID))
                   Assert.Equal(2, dataset.cClinicList(0).cFamilyClinicList.Count)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub NewClinicOpensWithDefaultsAndSaves()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   ' A new clinic shows the header "New Clinic", while an opened one shows "Clinic
                   ' Details", as ExistingClinicOpensForEditAndSaves checks.
                   Assert.Equal("New Clinic", view.HeaderText)
                   Assert.Equal(2, Field(Of WICComboBox)(view, "cboLocalAgency").Items.Count)
                   Assert.Equal(2, Field(Of WICComboBox)(view, "cboScaleType").Items.Count)
                   Assert.Equal(3, Field(Of WICComboBox)(view, "cboClinicAltitude").Items.Count)
                   Assert.Equal(7, Field(Of WICComboBox)(view, "cboSchedulerTimeScale").Items.Count)
                   Assert.StartsWith("(555)", Field(Of MaskedTextBox)(view, "txtBusinessPhoneNumber").Text)

                   ' Each field is filled through Type, Choose or PickDate so that its validation
                   ' runs at once; the empty message list then shows that no rule is broken before
                   ' Save.
                   Type(Field(Of TextBox)(view, "txtClinicName"), "Elm Street Clinic")
                   Type(Field(Of TextBox)(view, "txtClinicID"), "41")
                   Choose(Field(Of WICComboBox)(view, "cboLocalAgency"), "North Valley")
                   PickDate(Field(Of WICDateTimePicker)(view, "dtmEffectiveDate"), New Date(2024, 3, 1))
                   Type(Field(Of TextBox)(view, "txtAddressLine1"), "1 Elm Street")
                   Type(Field(Of TextBox)(view, "txtZipCode"), "10001")
                   Choose(Field(Of WICComboBox)(view, "cboClinicAltitude"), "Below")
                   Choose(Field(Of WICComboBox)(view, "cboSchedulerTimeScale"), "15")
                   Assert.Empty(Messages(shell))
                   ToolButton(shell, "Save").PerformClick()
                   Pump()

                   Dim clinic = Stored("Elm Street Clinic")
                   ' The typed "41" is stored as the number 41, "North Valley" as agency 1, and
                   ' the city comes from ZIP 10001, as the ZIP test also shows.
                   Assert.Equal(41, clinic.FFClinicID)
                   Assert.Equal(CShort(1), clinic.FFLocalAgencyID)
                   Assert.Equal("Springfield", clinic.PhysicalCity)
                   ' the clinic just saved keeps its own ID and saves again
                   Type(Field(Of TextBox)(view, "txtClinicName"), "Elm Street Health Clinic")
                   Assert.Empty(Messages(shell))
                   ToolButton(shell, "Save").PerformClick()
                   Assert.Equal(41, Stored("Elm Street Health Clinic").FFClinicID)
                   ClinicsMenu(shell).ShowDropDown()
                   ' The menu text joins the agency number, the clinic ID and the name: agency 1
                   ' with ID 41 shows as "01 - 41 - Elm Street Health Clinic".
                   Assert.Contains(ClinicsMenu(shell).DropDownItems.Cast(Of ToolStripItem)(), Function(i) i.Text = "01 - 41 - Elm Street Health Clinic")
                   ClinicsMenu(shell).HideDropDown()
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ExistingClinicOpensForEditAndSaves()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Riverside Clinic")
                   ' An opened clinic lists three agencies against two for a new one, and its
                   ' agency box is disabled, so its agency cannot be changed here.
                   Assert.Equal("Clinic Details", view.HeaderText)
                   Assert.Equal("Riverside Clinic", Field(Of TextBox)(view, "txtClinicName").Text)
                   Dim agency = Field(Of WICComboBox)(view, "cboLocalAgency")
                   Assert.Equal(3, agency.Items.Count)
                   Assert.False(agency.Enabled)
                   Type(Field(Of TextBox)(view, "txtClinicName"), "Riverside Family Clinic")
                   ToolButton(shell, "Save").PerformClick()
                   ' Saving the renamed clinic updates the existing row, because the stored clinic
                   ' still has RiversideID.
                   Assert.Equal(RiversideID, Stored("Riverside Family Clinic").ID)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ZipCodeFillsCityCountyAndStateOrAsksWhichOne()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   Dim zip = Field(Of TextBox)(view, "txtZipCode")
                   ' ZIP 10001 has one city, county and state, so all three are filled with no
                   ' dialog to answer.
                   Type(zip, "10001")
                   Assert.Equal("Springfield", view.CurrentBoundItem.PhysicalCity)
                   Assert.Equal("Clark", view.CurrentBoundItem.PhysicalCountyNm)
                   Assert.Equal("OH", view.CurrentBoundItem.PhysicalState)

                   ' The answers are set up before Type because the dialogs open while the ZIP
                   ' field is left; for 20002 the city dialog picks Lakeside and the county dialog
                   ' is cancelled.
                   Ui.Answer("Choose City", "OK", Sub(popup) Choose(Field(Of ListBox)(popup, "lstCity"), "Lakeside"))
                   Ui.Answer("Choose County", "Cancel")
                   Type(zip, "20002")
                   Assert.Equal("Lakeside", view.CurrentBoundItem.PhysicalCity)
                   Assert.Equal("Lakeside", Field(Of TextBox)(view, "txtCity").Text)
                   ' Cancelling the county choice leaves the county from ZIP 10001, Clark, in
                   ' place.
                   Assert.Equal("Clark", view.CurrentBoundItem.PhysicalCountyNm)

                   ' A ZIP with no match clears city, county and state to empty strings.
                   Type(zip, "99999")
                   Assert.Equal("", view.CurrentBoundItem.PhysicalCity)
                   Assert.Equal("", view.CurrentBoundItem.PhysicalCountyNm)
                   Assert.Equal("", view.CurrentBoundItem.PhysicalState)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub BlankRequiredFieldsAreListedAndStopTheSave()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   ' Required-field messages are listed as soon as a new clinic opens, and typing
                   ' a name removes only its own message.
                   Assert.Contains("Clinic Name is required.", Messages(shell))
                   Assert.Contains("Effective Date is required.", Messages(shell))
                   Type(Field(Of TextBox)(view, "txtClinicName"), "Oak Clinic")
                   Assert.DoesNotContain("Clinic Name is required.", Messages(shell))
                   Assert.Contains("City is required.", Messages(shell))

                   Dim count = BackEndStore.Clinics.Count
                   ' Saving with messages left shows an "Information" dialog; the unchanged clinic
                   ' count and the missing "Oak Clinic" show that nothing was stored.
                   Ui.Answer("Information", "OK")
                   ToolButton(shell, "Save").PerformClick()
                   Assert.Equal(count, BackEndStore.Clinics.Count)
                   Assert.Null(Stored("Oak Clinic"))
               End Sub)
    End Sub

    <Fact()> _
    Public Sub FamiliesAreTransferredToAnotherClinic()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Main Street Clinic")
                   Dim link = Field(Of LinkLabel)(view, "llblTransferFamilies")
                   Assert.True(link.Enabled)
                   Dim status As String = Nothing
                   ' status is read inside the dialog handler and checked after the dialog closes;
                   ' choosing the clinic itself as destination and pressing Transfer gives a
                   ' status starting "9010 ", and only then is Riverside chosen and the transfer
                   ' confirmed.
                   Ui.Answer("Transfer Families to New Clinic", "Transfer All Families", _
                             Sub(popup)
                                 Dim destination = Field(Of ComboBox)(popup, "cboLAClinic")
                                 Choose(destination, "Main Street Clinic")
                                 Field(Of Button)(popup, "btnTransfer").PerformClick()
                                 status = Field(Of Label)(popup, "lblBaseStatus").Text
                                 Choose(destination, "Riverside Clinic")
                                 Ui.Answer("Transfer", "Yes")
                             End Sub)
                   ClickLink(link)
                   Assert.StartsWith("9010 ", status)
                   ' All open families moved, leaving none at Main Street and two at Riverside,
                   ' and the link is then disabled.
                   Assert.Equal(0, OpenFamilies(MainStreetID))
                   Assert.Equal(2, OpenFamilies(RiversideID))
                   Assert.False(link.Enabled)
               End Sub)
    End Sub

    Friend Shared Sub ClickLink(ByVal link As LinkLabel)
        ' LinkLabel has no PerformClick, so OnLinkClicked is raised with the first link, which
        ' Links(0) requires to exist.
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
        Pump()
    End Sub

    <Fact()> _
    Public Sub CloseAsksToSaveChanges()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Riverside Clinic")
                   ' A changed name makes both Close and opening another clinic ask "Save
                   ' Confirmation", and Cancel keeps the same view open each time.
                   Type(Field(Of TextBox)(view, "txtClinicName"), "Riverside Clinic West")
                   Ui.Answer("Save Confirmation", "Cancel")
                   ToolButton(shell, "Close").PerformClick()
                   Assert.Same(view, CurrentView(shell))
                   Ui.Answer("Save Confirmation", "Cancel")
                   OpenClinic(shell, "Main Street Clinic")
                   Assert.Same(view, CurrentView(shell))

                   Ui.Answer("Save Confirmation", "Yes")
                   ToolButton(shell, "Close").PerformClick()
                   ' Answering Yes saves and closes: no view remains, the renamed clinic is
                   ' stored, the Save button leaves tsMain and the message list is hidden.
                   Assert.Null(CurrentView(shell))
                   Assert.NotNull(Stored("Riverside Clinic West"))
                   Assert.Null(ToolButton(shell, "Save"))
                   Assert.False(Field(Of ListBox)(shell, "lstMessages").Visible)

                   ' without changes it closes at once, also when another clinic is opened, and "New Clinic" then opens a new clinic
                   OpenClinic(shell, "Main Street Clinic")
                   Assert.Equal("Riverside Clinic West", Field(Of TextBox)(OpenClinic(shell, "Riverside Clinic West"), "txtClinicName").Text)
                   ' Opening a second clinic replaces the first view and still leaves exactly one
                   ' Save button in tsMain.
                   Assert.Single(Field(Of ToolStrip)(shell, "tsMain").Items.Find("Save", False))
                   ToolButton(shell, "Close").PerformClick()
                   Assert.Null(CurrentView(shell))
                   Assert.Equal("New Clinic", OpenNewClinic(shell).HeaderText)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub UserWithoutEditRightsSeesAReadOnlyClinic()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   ' The current staff ID is changed after the shell starts and before the clinic
                   ' opens; with this user the checked fields are read-only and the transfer link
                   ' is disabled.
                   BackEndStore.CurrentStfpID = New Guid("50000000-0000-0000-0000-000000000002")
                   Dim view = OpenClinic(shell, "Main Street Clinic")
                   Assert.True(Field(Of TextBox)(view, "txtClinicName").ReadOnly)
                   Assert.True(Field(Of WICComboBox)(view, "cboScaleType").ReadOnly)
                   Assert.False(Field(Of LinkLabel)(view, "llblTransferFamilies").Enabled)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub OfflineEbtLimitsTheClinicIdToTwoCharacters()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   ' With the reloaded system parameters the Clinic ID takes two characters;
                   ' RuleTests.OfflineEbtNeedsEbtDeliveryAndExactlySmartCard changes these
                   ' parameters and gets 5.
                   Assert.Equal(2, Field(Of TextBox)(OpenNewClinic(shell), "txtClinicID").MaxLength)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub AutoDialerEnablesAndClearsItsOptions()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Riverside Clinic")
                   Dim dialer = Field(Of ToggleCheckBox)(view, "chkUseAutoDialer")
                   Dim missed = Field(Of ToggleCheckBox)(view, "chkMissedAppts")
                   Dim days = Field(Of TextBox)(view, "txtDays")
                   dialer.Checked = True
                   Assert.True(missed.Enabled)
                   Assert.True(days.Enabled)
                   missed.Checked = True
                   Type(days, "3")
                   Assert.Equal(CShort(3), view.CurrentBoundItem.ADDaysNr)

                   ' Unchecking the dialer disables and clears its options: the bound ADDaysNr
                   ' goes from 3 to Nothing and ADMissedApptIn becomes False.
                   dialer.Checked = False
                   Assert.False(missed.Enabled)
                   Assert.False(missed.Checked)
                   Assert.False(days.Enabled)
                   Assert.False(view.CurrentBoundItem.ADMissedApptIn)
                   Assert.Null(view.CurrentBoundItem.ADDaysNr)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ChoosingALocalAgencySetsItsNumber()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   ' Each choice overwrites the bound number: South Ridge gives 2, then North
                   ' Valley gives 1.
                   Choose(Field(Of WICComboBox)(view, "cboLocalAgency"), "South Ridge")
                   Assert.Equal(CShort(2), view.CurrentBoundItem.FFLocalAgencyID)
                   Choose(Field(Of WICComboBox)(view, "cboLocalAgency"), "North Valley")
                   Assert.Equal(CShort(1), view.CurrentBoundItem.FFLocalAgencyID)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ClearingPhoneOrFaxClearsTheNumber()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Riverside Clinic")
                   Type(Field(Of MaskedTextBox)(view, "txtBusinessPhoneNumber"), "")
                   Type(Field(Of MaskedTextBox)(view, "txtBusinessFaxNumber"), "")
                   ' Emptying the masked phone and fax boxes stores empty strings in the bound
                   ' item.
                   Assert.Equal("", view.CurrentBoundItem.PhoneNumber)
                   Assert.Equal("", view.CurrentBoundItem.FaxNumber)
               End Sub)
    End Sub

End Class

