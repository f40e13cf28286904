Imports Microsoft.Practices.CompositeUI.WinForms
Imports TALMEBEX.Shell
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic

''' <summary>
''' Helpers drive a started shell the way a user would, finding controls by Name and leaving a field
''' by calling its protected validation handlers through reflection.
''' </summary>
Friend Module Driver

    Public Function StartShell() As ShellForm
        TALMEBEX.BackEnd.BackEndStore.Reload()
        Dim shell As ShellForm = Program.Start()
        shell.Show()
        Pump()
        Return shell
    End Function

    Public Function OpenNewClinic(ByVal shell As ShellForm) As NewClinicView
        ClinicsMenu(shell).DropDownItems("NewClinic").PerformClick()
        Pump()
        Return CurrentView(shell)
    End Function

    Public Function OpenClinic(ByVal shell As ShellForm, ByVal clinicName As String) As NewClinicView
        Dim menu As ToolStripMenuItem = ClinicsMenu(shell)
        menu.ShowDropDown()
        Pump()
        ' Menu texts end with the clinic name, as in "01 - 41 - Elm Street Health Clinic"; First
        ' throws when no item matches.
        Dim item As ToolStripItem = menu.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text.EndsWith(clinicName))
        menu.HideDropDown()
        item.PerformClick()
        Pump()
        Return CurrentView(shell)
    End Function

    Public Function ClinicsMenu(ByVal shell As ShellForm) As ToolStripMenuItem
        Return DirectCast(shell.MainMenuStrip.Items(0), ToolStripMenuItem)
    End Function

    Public Function CurrentView(ByVal shell As ShellForm) As NewClinicView
        ' Single throws unless exactly one DeckWorkspace sits directly in the shell; the last
        ' smart part is the one Show moved to the end, and Nothing means no view is open.
        Dim parts = shell.Controls.OfType(Of DeckWorkspace)().Single().SmartParts
        Return If(parts.Count = 0, Nothing, DirectCast(parts.Last(), NewClinicView))
    End Function

    Public Function Field(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Find with True searches all descendants, and Single throws when the name is missing or
        ' used twice.
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

    Public Function Messages(ByVal shell As ShellForm) As List(Of String)
        Return Field(Of ListBox)(shell, "lstMessages").Items.Cast(Of String)().ToList()
    End Function

    Public Function ToolButton(ByVal shell As ShellForm, ByVal name As String) As ToolStripItem
        ' Gives Nothing when no item has that Name, which CloseAsksToSaveChanges uses to check
        ' that the Save button is gone.
        Return Field(Of ToolStrip)(shell, "tsMain").Items(name)
    End Function

    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Text = text
        Leave(box)
    End Sub

    Public Sub Leave(ByVal box As Control)
        ' Validating comes before Validated, as on a real focus loss; a Cancel set by a handler is
        ' not checked, so Validated runs anyway.
        Raise(box, "OnValidating", New System.ComponentModel.CancelEventArgs())
        Raise(box, "OnValidated", System.EventArgs.Empty)
        Pump()
    End Sub

    Public Sub Raise(ByVal target As Control, ByVal handler As String, ByVal e As System.EventArgs)
        ' When no method matches, GetMethod gives Nothing and Invoke throws.
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

End Module
