' Stand-in for the Composite UI Application Block: shows each smart part in its own modal dialog.
Imports System.Collections.ObjectModel
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI.WinForms

    Public Class WindowWorkspace
        Implements IWorkspace

        Private ReadOnly _owner As IWin32Window
        Private ReadOnly _windows As New Dictionary(Of Object, Form)

        Public Sub New(owner As IWin32Window)
            _owner = owner
        End Sub

        Public ReadOnly Property SmartParts As ReadOnlyCollection(Of Object) Implements IWorkspace.SmartParts
            Get
                Return _windows.Keys.ToList().AsReadOnly()
            End Get
        End Property

        ' A Form is itself the dialog: a form inside another form would be disabled while its host is modal.
        Public Sub Show(smartPart As Object, smartPartInfo As ISmartPartInfo) Implements IWorkspace.Show
            Dim window As Form = TryCast(smartPart, Form)
            If window Is Nothing Then
                Dim control As Control = DirectCast(smartPart, Control)
                window = New Form()
                window.ClientSize = control.Size
                control.Dock = DockStyle.Fill
                window.Controls.Add(control)
            End If
            window.TopLevel = True
            window.Text = smartPartInfo.Title
            window.FormBorderStyle = FormBorderStyle.FixedDialog
            window.StartPosition = FormStartPosition.CenterParent
            window.MinimizeBox = False
            window.MaximizeBox = False
            window.ShowInTaskbar = False
            _windows.Add(smartPart, window)
            ' ShowDialog makes every window modal here and blocks Show until the window closes,
            ' unlike the Composite UI Application Block's WindowWorkspace, which is modeless
            ' unless its WindowSmartPartInfo sets Modal.
            window.ShowDialog(_owner)
            _windows.Remove(smartPart)
        End Sub

        Public Sub Close(smartPart As Object) Implements IWorkspace.Close
            Dim window As Form = Nothing
            If _windows.TryGetValue(smartPart, window) Then window.Close()
        End Sub

    End Class

End Namespace
