Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.WinForms
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities

''' <summary>
''' The main window. It holds the main workspace, a hidden message list, the toolbar site and a
''' Clinics menu, and talks to modules only through broker events.
''' </summary>
Public Class ShellForm
    Inherits Form

    ''' <summary>
    ''' "New Clinic" is raised for both the New Clinic item and a picked clinic. For a picked
    ''' clinic, its ID is first stored under "ClinicID".
    ''' </summary>
    <EventPublication("New Clinic")> Public Event NewClinic As EventHandler
    <EventPublication("Close")> Public Event CloseView As EventHandler(Of EventArgs(Of Boolean))
    <EventPublication("CloseYourView")> Public Event CloseYourView As EventHandler(Of EventArgs(Of Boolean))

    Private ReadOnly _clinicsMenu As New ToolStripMenuItem("&Clinics")
    Private ReadOnly _messages As New ListBox()

    Public ReadOnly Property RootWorkItem As WorkItem

    ''' <summary>
    ''' ServiceDependency makes build-up pass in the root WorkItem that creates the shell.
    ''' </summary>
    Public Sub New(<ServiceDependency()> ByVal rootWorkItem As WorkItem)
        Me.RootWorkItem = rootWorkItem
        Text = "Clinic Administration"
        ClientSize = New Size(900, 760)

        Dim mainWorkspace As New DeckWorkspace()
        mainWorkspace.Dock = DockStyle.Fill
        _messages.Name = "lstMessages"
        _messages.Dock = DockStyle.Bottom
        _messages.Height = 120
        ' Hidden until a SystemMessages event with True arrives.
        _messages.Visible = False

        Dim toolStrip As New ToolStrip()
        toolStrip.Name = "tsMain"
        toolStrip.Items.Add("&Close", Nothing, AddressOf OnCloseClick).Name = "Close"

        Dim menu As New MenuStrip()
        _clinicsMenu.DropDownItems.Add("&New Clinic", Nothing, AddressOf OnNewClinicClick).Name = "NewClinic"
        AddHandler _clinicsMenu.DropDownOpening, AddressOf OnClinicsMenuOpening
        menu.Items.Add(_clinicsMenu)

        Controls.Add(mainWorkspace)
        Controls.Add(_messages)
        Controls.Add(toolStrip)
        Controls.Add(menu)
        MainMenuStrip = menu

        ' The names registered here are the ones WorkItemController.ShowViewInWorkspace and
        ' Presenter.AddSaveTask look up.
        rootWorkItem.Workspaces.Add(mainWorkspace, "MainWorkspace")
        ' Views shown in this workspace open as separate windows owned by this form.
        rootWorkItem.Workspaces.Add(New WindowWorkspace(Me), "ModalWindows")
        rootWorkItem.UIExtensionSites.RegisterSite("MainToolStrip", toolStrip)
    End Sub

    Private Sub OnClinicsMenuOpening(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps only the first item, New Clinic, and rebuilds the separator and clinic entries on
        ' every opening, so the menu reflects the service at that moment.
        While _clinicsMenu.DropDownItems.Count > 1
            _clinicsMenu.DropDownItems.RemoveAt(1)
        End While
        _clinicsMenu.DropDownItems.Add(New ToolStripSeparator())
        ' Get with True throws if the service is not registered, instead of returning Nothing.
        Dim clinics As ClientList(Of cClinicList) = RootWorkItem.Services.Get(Of ILocalAgencyService)(True).GetClinics()
        For Each clinic As cClinicList In clinics
            Dim item As ToolStripItem = _clinicsMenu.DropDownItems.Add(clinic.AgencyFFID_ClinicFFID_ClinicName, Nothing, AddressOf OnClinicClick)
            ' The clinic ID travels in Tag to OnClinicClick.
            item.Tag = clinic.ID
        Next
    End Sub

    Private Sub OnNewClinicClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Raised only when no subscriber refused to close its view.
        If OpenViewClosed() Then RaiseEvent NewClinic(Me, System.EventArgs.Empty)
    End Sub

    Private Sub OnClinicClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not OpenViewClosed() Then Return
        ' The picked ID is stored in the root items before the event is raised, so a subscriber
        ' can read it there.
        RootWorkItem.Items.Add(DirectCast(sender, ToolStripItem).Tag, "ClinicID")
        RaiseEvent NewClinic(Me, System.EventArgs.Empty)
    End Sub

    Private Function OpenViewClosed() As Boolean
        ' Starts as True. A subscriber can set Data to False to refuse, and with no subscriber the
        ' answer stays True.
        Dim answer As New EventArgs(Of Boolean)(True)
        RaiseEvent CloseYourView(Me, answer)
        Return answer.Data
    End Function

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent CloseView(Me, New EventArgs(Of Boolean)(True))
    End Sub

    ''' <summary>
    ''' The broker delivers this on the UI thread, so publishers may raise it from any thread.
    ''' </summary>
    <EventSubscription("ShowMessages", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowMessages(ByVal sender As Object, ByVal e As EventArgs(Of ClientList(Of cErrorMessage)))
        _messages.Items.Clear()
        For Each message As cErrorMessage In e.Data
            ' Only PublicErrorDc is listed. Visibility is not changed here, so messages stay
            ' hidden until SystemMessages sends True.
            _messages.Items.Add(message.PublicErrorDc)
        Next
    End Sub

    <EventSubscription("SystemMessages", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnSystemMessages(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        ' True and False both clear old messages; True then shows the list and False hides it.
        _messages.Items.Clear()
        _messages.Visible = e.Data
    End Sub

End Class
