Imports TALMEBEX.BackEnd
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

''' <summary>
''' Tests of the clinic rules, run the same way as JobTests and reusing its helpers; each rule is
''' seen through the exact text it adds to or removes from the shell's message list.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' This text is compared as a whole string against the listed messages, so the rule's text must
    ''' match it exactly.
    ''' </summary>
    Private Const DuplicateID As String = "Clinic ID is already used by another clinic of this local agency."

    <Fact()> _
    Public Sub ClinicIdMayNotRepeatWithinItsAgencyOnly()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   JobTests.Choose(Field(Of WICComboBox)(view, "cboLocalAgency"), "North Valley")
                   Type(Field(Of TextBox)(view, "txtClinicID"), "12")
                   ' ID 12 is already taken in North Valley, so the message appears; switching to
                   ' South Ridge rechecks the same ID and removes the message.
                   Assert.Contains(DuplicateID, Messages(shell))
                   JobTests.Choose(Field(Of WICComboBox)(view, "cboLocalAgency"), "South Ridge")
                   Assert.DoesNotContain(DuplicateID, Messages(shell))
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ClinicOfAnInactiveAgencyNeedsAnEndDate()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Harbor Clinic")
                   Dim endDate = Field(Of WICDateTimePicker)(view, "dtmEndDate")
                   ' Harbor Clinic belongs to an Inactive agency, and leaving an unrelated field
                   ' is enough to list the missing End Date.
                   Type(Field(Of TextBox)(view, "txtAttentionName"), "Front desk")
                   Assert.Contains("End Date is required for a clinic of an Inactive Local Agency.", Messages(shell))
                   JobTests.PickDate(endDate, Date.Today)
                   Assert.Empty(Messages(shell))
                   ' Pressing Delete on the picker clears StatusEndDt to Nothing, and the message
                   ' list fills again.
                   Driver.Raise(endDate, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                   Assert.Null(view.CurrentBoundItem.StatusEndDt)
                   Assert.NotEmpty(Messages(shell))
               End Sub)
    End Sub

    <Fact()> _
    Public Sub EndDateWaitsUntilTheFamiliesAreTransferred()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Main Street Clinic")
                   ' Opening the End Date drop-down on a clinic that still has families lists the
                   ' message; once the families go to Riverside the list is empty.
                   Driver.Raise(Field(Of WICDateTimePicker)(view, "dtmEndDate"), "OnDropDown", System.EventArgs.Empty)
                   Assert.Contains("End Date cannot be set while families are assigned to this clinic; transfer them first.", Messages(shell))
                   Ui.Answer("Transfer Families to New Clinic", "Transfer All Families", _
                             Sub(popup)
                                 JobTests.Choose(Field(Of ComboBox)(popup, "cboLAClinic"), "Riverside Clinic")
                                 Ui.Answer("Transfer", "Yes")
                             End Sub)
                   JobTests.ClickLink(Field(Of LinkLabel)(view, "llblTransferFamilies"))
                   Assert.Empty(Messages(shell))
               End Sub)
    End Sub

    <Fact()> _
    Public Sub AutoDialerNeedsMissedOrFutureAppointments()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenClinic(shell, "Riverside Clinic")
                   Field(Of ToggleCheckBox)(view, "chkUseAutoDialer").Checked = True
                   ' Checking the dialer alone is refused until Missed Appts or Future Appts is
                   ' also checked; here Future Appts is checked and then left.
                   Assert.Contains("Use auto dialer needs Missed Appts or Future Appts checked.", Messages(shell))
                   Dim future = Field(Of ToggleCheckBox)(view, "chkFutureAppts")
                   future.Checked = True
                   Leave(future)
                   Assert.Empty(Messages(shell))
               End Sub)
    End Sub

    <Fact()> _
    Public Sub ZipCodeOfSeveralStatesAsksForTheStateAndKeepsLeadingZeros()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   Dim view = OpenNewClinic(shell)
                   ' ZIP 30003 lies in several states, so the state dialog is answered with
                   ' Virginia, which gives VA and Bristol.
                   Ui.Answer("Choose State", "OK", Sub(popup) JobTests.Choose(Field(Of ListBox)(popup, "lstState"), "Virginia"))
                   Type(Field(Of TextBox)(view, "txtZipCode"), "30003")
                   Assert.Equal("VA", view.CurrentBoundItem.PhysicalState)
                   Assert.Equal("Bristol", view.CurrentBoundItem.PhysicalCity)
                   ' The ZIP is kept as text, so 02134 keeps its leading zero and finds MA and
                   ' Allston.
                   Type(Field(Of TextBox)(view, "txtZipCode"), "02134")
                   Assert.Equal("MA", view.CurrentBoundItem.PhysicalState)
                   Assert.Equal("Allston", view.CurrentBoundItem.PhysicalCity)
               End Sub)
    End Sub

    <Fact()> _
    Public Sub OfflineEbtNeedsEbtDeliveryAndExactlySmartCard()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   ' Each call opens a new clinic view and reads its Clinic ID limit.
                   Dim clinicIdLength = Function() Field(Of TextBox)(OpenNewClinic(shell), "txtClinicID").MaxLength
                   BackEndStore.SystemParameters("EBT.EBTDeliveryMethod") = "smart card"
                   ' A lower-case "smart card" gives 5, not the 2 of the reloaded parameters;
                   ' removing the parameter, and then "Smart Card" with a food benefit method of "
                   ' fi ", give 5 as well.
                   Assert.Equal(5, clinicIdLength())
                   BackEndStore.SystemParameters.Remove("EBT.EBTDeliveryMethod")
                   ' From the second call on, a new clinic view is already open, so opening
                   ' another asks "Save Confirmation", which is answered No so that nothing is
                   ' stored.
                   Ui.Answer("Save Confirmation", "No")
                   Assert.Equal(5, clinicIdLength())
                   BackEndStore.SystemParameters("EBT.EBTDeliveryMethod") = "Smart Card"
                   ' These parameter changes are not undone here; the next test's StartShell calls
                   ' BackEndStore.Reload first.
                   BackEndStore.SystemParameters("System.FoodBenefitDeliveryMethod") = " fi "
                   Ui.Answer("Save Confirmation", "No")
                   Assert.Equal(5, clinicIdLength())
               End Sub)
    End Sub

    <Fact()> _
    Public Sub TranslatorsCarryAClinicAndItsFamiliesBothWays()
        Ui.Run(Sub()
                   Dim shell = StartShell()
                   ' The translator is read from the root WorkItem's services and used in both
                   ' directions on Main Street's data.
                   Dim translator = shell.RootWorkItem.Services.Get(Of IEntityTranslatorService)(True)
                   Dim stored = New SystemAdminProxyService.SystemAdminProxy().GetClinics(JobTests.MainStreetID)
                   Dim dataset = translator.Translate(Of cClinicsDatasetEntity)(stored)
                   Dim clinic = dataset.cClinicList.Single()
                   Assert.Equal("Main Street Clinic", clinic.Name)
                   ' The effective date arrives converted with ToLocalTime, and AllowToChangeLA is
                   ' False for this stored clinic.
                   Assert.Equal(stored.Clinics(0).StatusEffectiveDt.ToLocalTime(), clinic.StatusEffectiveDt)
                   Assert.Equal("Pat Morgan", clinic.ModifiedUserName)
                   Assert.False(clinic.AllowToChangeLA)
                   Assert.Equal(2, clinic.cFamilyClinicList.Count)
                   ' A freshly translated dataset needs no save, and ending one family link makes
                   ' CheckIfSaveNeeded True.
                   Assert.False(dataset.CheckIfSaveNeeded)

                   clinic.cFamilyClinicList(0).EndDt = Date.Now
                   Assert.True(dataset.CheckIfSaveNeeded)
                   clinic.PhysicalCity = "Dayton"
                   Dim back = translator.Translate(Of ClinicsDatasetEntity)(dataset)
                   ' Translating back marks the clinic changed, carries the new city, keeps the
                   ' stored InsertDt, and flags only the one edited family row of the two.
                   Assert.True(back.Clinics(0).isChanged)
                   Assert.Equal("Dayton", back.Clinics(0).PhysicalCity)
                   Assert.Equal(stored.Clinics(0).InsertDt, back.Clinics(0).InsertDt)
                   Assert.Equal(2, back.FamilyClinics.Count)
                   Assert.Equal(1, back.FamilyClinics.Where(Function(f) f.isChanged).Count())

                   ' A type pair with no translator, FamilyClinic to cClinic, throws
                   ' InvalidOperationException.
                   Assert.Throws(Of InvalidOperationException)(Function() translator.Translate(Of cClinic)(New FamilyClinic()))
               End Sub)
    End Sub

End Class
