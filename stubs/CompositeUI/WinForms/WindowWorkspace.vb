' Stand-in for the Composite UI Application Block: shows each smart part in its own modal dialog.
Imports System.Collections.ObjectModel
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI.WinForms

    Public Class WindowWorkspace
        Implements IWorkspace

        Private ReadOnly _owner As IWin32Window
        Private ReadOnly _smartParts As New List(Of Object)
        Private ReadOnly _hosts As New Dictionary(Of Control, Form)

        Public Sub New()
            Me.New(Nothing)
        End Sub

        Public Sub New(owner As IWin32Window)
            _owner = owner
        End Sub

        Public ReadOnly Property SmartParts As ReadOnlyCollection(Of Object) Implements IWorkspace.SmartParts
            Get
                Return _smartParts.AsReadOnly()
            End Get
        End Property

        Public Sub Show(smartPart As Object) Implements IWorkspace.Show
            Show(smartPart, New SmartPartInfo())
        End Sub

        ' Returns only when the dialog holding the smart part has closed.
        Public Sub Show(smartPart As Object, smartPartInfo As ISmartPartInfo) Implements IWorkspace.Show
            Dim control As Control = DirectCast(smartPart, Control)
            Dim form As Form = TryCast(control, Form)
            If form IsNot Nothing Then
                form.TopLevel = False
                form.FormBorderStyle = FormBorderStyle.None
            End If
            Dim host As New Form()
            host.Text = smartPartInfo.Title
            host.ClientSize = control.Size
            host.FormBorderStyle = FormBorderStyle.FixedDialog
            host.StartPosition = FormStartPosition.CenterParent
            host.MinimizeBox = False
            host.MaximizeBox = False
            host.ShowInTaskbar = False
            control.Dock = DockStyle.Fill
            host.Controls.Add(control)
            control.Visible = True
            _smartParts.Add(smartPart)
            _hosts.Add(control, host)
            host.ShowDialog(_owner)
            host.Controls.Remove(control)
            _hosts.Remove(control)
            _smartParts.Remove(smartPart)
            host.Dispose()
        End Sub

        Public Sub Close(smartPart As Object) Implements IWorkspace.Close
            Dim host As Form = Nothing
            If _hosts.TryGetValue(DirectCast(smartPart, Control), host) Then host.Close()
        End Sub

    End Class

End Namespace
