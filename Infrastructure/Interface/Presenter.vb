Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace [Interface]

    Public MustInherit Class Presenter(Of TView)
        Implements IDisposable

        Private _saveButton As ToolStripButton
        Private _lockedForm As System.Windows.Forms.Control
        ''' <summary>
        ''' True while TempUnLockMouse has re-enabled the locked form; TempReLockMouse disables it
        ''' again.
        ''' </summary>
        Private _tempUnlocked As Boolean

        ''' <summary>
        ''' Published through the event broker. ShellForm shows its message list for True and hides
        ''' it for False.
        ''' </summary>
        <EventPublication("SystemMessages")>
        Public Event SystemMessages As EventHandler(Of EventArgs(Of Boolean))

        Public Property View As TView

        <ServiceDependency()>
        Public Property WorkItem As WorkItem

        Public Overridable Sub OnViewReady()
        End Sub

        Protected Overridable Function Save() As Boolean
            Return True
        End Function

        Protected Overridable Sub PrepareToClose()
        End Sub

        Public Sub CloseView()
            PrepareToClose()
            ' Looks for the workspace that holds this view. If none holds it, nothing is closed,
            ' but PrepareToClose has already run.
            Dim workspace As IWorkspace = WorkItem.Workspaces.FirstOrDefault(Function(w) w.SmartParts.Contains(CObj(View)))
            If workspace IsNot Nothing Then workspace.Close(CObj(View))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' This only removes the presenter from the WorkItem's items; it does not close the
            ' view.
            WorkItem.Items.Remove(Me)
        End Sub

        Protected Sub AddSaveTask(ByVal name As String, ByVal text As String)
            _saveButton = New ToolStripButton With {.Name = name, .Text = text}
            ' The button ignores the Boolean that Save returns.
            AddHandler _saveButton.Click, Sub(sender As Object, e As System.EventArgs) Save()
            ' The button goes into the site ShellForm registers as MainToolStrip. A second
            ' AddSaveTask overwrites the field, so RemoveSaveTask then removes only the newest
            ' button.
            WorkItem.UIExtensionSites("MainToolStrip").Add(Of ToolStripButton)(_saveButton)
        End Sub

        Protected Sub RemoveSaveTask()
            If _saveButton Is Nothing Then Return
            WorkItem.UIExtensionSites("MainToolStrip").Remove(_saveButton)
            _saveButton = Nothing
        End Sub

        Protected Sub ShowSystemMessage()
            RaiseEvent SystemMessages(Me, New EventArgs(Of Boolean)(True))
        End Sub

        Protected Sub RemoveSystemMessage()
            RaiseEvent SystemMessages(Me, New EventArgs(Of Boolean)(False))
        End Sub

        Protected Sub LockMouse()
            ' This only works when the view is a control already placed on a form; otherwise the
            ' call does nothing.
            Dim viewControl As System.Windows.Forms.Control = TryCast(CObj(View), System.Windows.Forms.Control)
            If viewControl Is Nothing OrElse viewControl.TopLevelControl Is Nothing Then Return
            _lockedForm = viewControl.TopLevelControl
            ' Disabling the top-level form blocks mouse and keyboard input to the whole window.
            _lockedForm.Enabled = False
            _tempUnlocked = False
        End Sub

        Protected Sub UnLockMouse()
            If _lockedForm Is Nothing Then Return
            _lockedForm.Enabled = True
            _lockedForm = Nothing
            _tempUnlocked = False
        End Sub

        Protected Sub TempUnLockMouse()
            ' Needs an earlier LockMouse; repeated calls are ignored.
            If _lockedForm Is Nothing OrElse _tempUnlocked Then Return
            _lockedForm.Enabled = True
            _tempUnlocked = True
        End Sub

        Protected Sub TempReLockMouse()
            If Not _tempUnlocked Then Return
            ' This relies on _tempUnlocked being True only while _lockedForm is set. LockMouse and
            ' UnLockMouse keep that true by resetting the flag.
            _lockedForm.Enabled = False
            _tempUnlocked = False
        End Sub

    End Class

End Namespace
