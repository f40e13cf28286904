Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace [Interface]

    ''' <summary>
    ''' Base of every presenter: holds its view and WorkItem, closes the view, adds the Save task
    ''' to the main tool strip, drives the shell's message list and locks the mouse during
    ''' back-end calls.
    ''' </summary>
    Public MustInherit Class Presenter(Of TView)
        Implements IDisposable

        Private _view As TView
        Private _workItem As WorkItem
        Private _saveButton As ToolStripButton
        Private _lockedForm As System.Windows.Forms.Control
        Private _tempUnlocked As Boolean

        ''' <summary>
        ''' Fired with True to show the shell's message list, with False to clear and hide it.
        ''' </summary>
        <EventPublication("SystemMessages")>
        Public Event SystemMessages As EventHandler(Of EventArgs(Of Boolean))

        Public Property View() As TView
            Get
                Return _view
            End Get
            Set(ByVal value As TView)
                _view = value
            End Set
        End Property

        <ServiceDependency()>
        Public Property WorkItem() As WorkItem
            Get
                Return _workItem
            End Get
            Set(ByVal value As WorkItem)
                _workItem = value
            End Set
        End Property

        ''' <summary>
        ''' Called by the view once it is ready to be filled.
        ''' </summary>
        Public Overridable Sub OnViewReady()
        End Sub

        ''' <summary>
        ''' Saves the view's data; the Save task calls it. Returns True when saved.
        ''' </summary>
        Protected Overridable Function Save() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Called by CloseView before the view leaves its workspace.
        ''' </summary>
        Protected Overridable Sub PrepareToClose()
        End Sub

        ''' <summary>
        ''' Closes the view in whichever workspace shows it.
        ''' </summary>
        Public Sub CloseView()
            PrepareToClose()
            For Each workspace As IWorkspace In WorkItem.Workspaces
                If workspace.SmartParts.Contains(CObj(View)) Then
                    workspace.Close(CObj(View))
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Takes the presenter out of its WorkItem so it gets no more topics.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            WorkItem.Items.Remove(Me)
        End Sub

        ''' <summary>
        ''' Adds a button to the main tool strip that calls Save when clicked.
        ''' </summary>
        Protected Sub AddSaveTask(ByVal name As String, ByVal text As String)
            _saveButton = New ToolStripButton()
            _saveButton.Name = name
            _saveButton.Text = text
            AddHandler _saveButton.Click, Sub(sender As Object, e As System.EventArgs) Save()
            WorkItem.UIExtensionSites("MainToolStrip").Add(Of ToolStripButton)(_saveButton)
        End Sub

        ''' <summary>
        ''' Removes the button added by AddSaveTask.
        ''' </summary>
        Protected Sub RemoveSaveTask()
            If _saveButton Is Nothing Then Return
            WorkItem.UIExtensionSites("MainToolStrip").Remove(_saveButton)
            _saveButton = Nothing
        End Sub

        ''' <summary>
        ''' Asks the shell to show its message list.
        ''' </summary>
        Protected Sub ShowSystemMessage()
            RaiseEvent SystemMessages(Me, New EventArgs(Of Boolean)(True))
        End Sub

        ''' <summary>
        ''' Asks the shell to clear and hide its message list.
        ''' </summary>
        Protected Sub RemoveSystemMessage()
            RaiseEvent SystemMessages(Me, New EventArgs(Of Boolean)(False))
        End Sub

        ''' <summary>
        ''' Disables the top-level form that holds the view, so the user cannot click during a
        ''' back-end call.
        ''' </summary>
        Protected Sub LockMouse()
            Dim viewControl As System.Windows.Forms.Control = TryCast(CObj(View), System.Windows.Forms.Control)
            If viewControl Is Nothing OrElse viewControl.TopLevelControl Is Nothing Then Return
            _lockedForm = viewControl.TopLevelControl
            _lockedForm.Enabled = False
            _tempUnlocked = False
        End Sub

        ''' <summary>
        ''' Enables the form disabled by LockMouse again.
        ''' </summary>
        Protected Sub UnLockMouse()
            If _lockedForm Is Nothing Then Return
            _lockedForm.Enabled = True
            _lockedForm = Nothing
            _tempUnlocked = False
        End Sub

        ''' <summary>
        ''' Lifts the lock while a chooser popup is open, when the mouse is locked.
        ''' </summary>
        Protected Sub TempUnLockMouse()
            If _lockedForm Is Nothing OrElse _tempUnlocked Then Return
            _lockedForm.Enabled = True
            _tempUnlocked = True
        End Sub

        ''' <summary>
        ''' Puts back the lock lifted by TempUnLockMouse.
        ''' </summary>
        Protected Sub TempReLockMouse()
            If Not _tempUnlocked Then Return
            _lockedForm.Enabled = False
            _tempUnlocked = False
        End Sub

    End Class

End Namespace
