Imports System
Imports System.Collections.Generic
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.CompositeUI.Services
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.EntityTranslators
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities


Public Class ModuleController
    Inherits WorkItemController


    ''' <summary>
    ''' Runs the module: registers the entity translator objects and adds services, menus, toolstrip items and views.
    ''' </summary>
    Public Overrides Sub Run()



        'Register translators
        RegisterEntityTranslators()

        'Add services needed for this module
        AddServices()

        'Add main menu items
        ExtendMenu()

        'Add toolstrip items
        ExtendToolStrip()

        'Add views for this module
        AddViews()

    End Sub
    Private Sub AddServices()
    End Sub

    Private Sub ExtendMenu()

    End Sub

    Private Sub ExtendToolStrip()

    End Sub

    Private Sub AddViews()

    End Sub

    ''' <summary>
    ''' OnNewClinic is triggered by the "New Clinic" event and causes the new clinic
    ''' screen to be added to the main workspace.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    <EventSubscription("New Clinic", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnNewClinic(ByVal sender As Object, ByVal e As EventArgs)

        'Retrieve Clinic ID if it was passed in RootWorkItem Items collection.
        If WorkItem.RootWorkItem.Items.Contains("ClinicID") Then
            WorkItem.State("clinicID") = WorkItem.RootWorkItem.Items("ClinicID")
            WorkItem.RootWorkItem.Items.Remove(WorkItem.RootWorkItem.Items("ClinicID"))
        End If

        ' display the clinic screen
        Dim clinicView As NewClinicView = _
                                ShowViewInWorkspace(Of NewClinicView)("MainWorkspace")
        ' Remove the view from the smart parts
        WorkItem.SmartParts.Remove(clinicView)

    End Sub


    Private Sub RegisterEntityTranslators()
        'Default ClinicsDataSet translator
        Dim translatorService As IEntityTranslatorService = _
            WorkItem.Services.Get(Of IEntityTranslatorService)(True)
        translatorService.RegisterEntityTranslator( _
            New ClinicsDatasetTranslator())
        'Default Clinic translator
        translatorService.RegisterEntityTranslator( _
            New ClinicTranslator())

        'Default FamilyClinic translator
        translatorService.RegisterEntityTranslator( _
            New FamilyClinicTranslator())
    End Sub
    ''' <summary>
    ''' OnTransferLAClinicPopUp is triggered by a workitem that raises an event. This event triggers this routine and results
    ''' transfer LA clinic popup window is displayed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">Passed specific entity to transfer to LA clinic popup</param>
    ''' <remarks></remarks>
    <EventSubscription("Transfer LA Clinic PopUp", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnTransferLAClinicPopUp(ByVal sender As Object, ByVal e As EventArgs(Of cClinic))

        'Put Clinic Data in the WorkItem state.

        WorkItem.State("transferLaClinicData") = e.Data()

        Dim wiParms As TALMEBEX.Infrastructure.Library.UI.WindowSmartPartInfo
        wiParms = New TALMEBEX.Infrastructure.Library.UI.DialogSmartPartInfo()

        'Set the title for this screen.
        wiParms.Title = "Transfer Families to New Clinic"

        'Display popupwindow
        Dim popupSmartPart As TransferLAClinicPopUp = ShowViewInWorkspace(Of TransferLAClinicPopUp)(wiParms, "ModalWindows")

        ' Close popup
        WorkItem.SmartParts.Remove(popupSmartPart)
    End Sub

    ''' <summary>
    ''' OnChooseCity, OnChooseCounty and OnChooseState answer a ZIP code that fits several
    ''' places: the matching chooser shows the choices from RootWorkItem.State("PopupInput"),
    ''' and the pick, or on Cancel an empty item, is put into RootWorkItem.State("PopupOutput").
    ''' </summary>
    <EventSubscription("PopupChooseCity", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnChooseCity(ByVal sender As Object, ByVal e As EventArgs)
        Dim popup As New CityPopUp
        ShowChooser(popup, popup.lstCity, New ZipCodeLookUpController.Interface.BusinessEntities.cCity)
    End Sub

    <EventSubscription("PopupChooseCounty", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnChooseCounty(ByVal sender As Object, ByVal e As EventArgs)
        Dim popup As New CountyPopUp
        ShowChooser(popup, popup.lstCounty, New ZipCodeLookUpController.Interface.BusinessEntities.cCounty)
    End Sub

    <EventSubscription("PopupChooseState", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnChooseState(ByVal sender As Object, ByVal e As EventArgs)
        Dim popup As New StatePopUp
        ShowChooser(popup, popup.lstState, New ZipCodeLookUpController.Interface.BusinessEntities.cState)
    End Sub

    Private Sub ShowChooser(ByVal popup As Form, ByVal choices As ListBox, ByVal emptyItem As Object)
        choices.DataSource = WorkItem.RootWorkItem.State("PopupInput")
        If popup.ShowDialog() = DialogResult.OK AndAlso choices.SelectedItem IsNot Nothing Then
            WorkItem.RootWorkItem.State("PopupOutput") = choices.SelectedItem
        Else
            WorkItem.RootWorkItem.State("PopupOutput") = emptyItem
        End If
        popup.Dispose()
    End Sub

End Class
