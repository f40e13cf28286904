' Stand-in for the Composite UI Application Block: a panel that shows its smart parts stacked, the last shown on top.
Imports System.Collections.ObjectModel
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI.WinForms

    Public Class DeckWorkspace
        Inherits Panel
        Implements IWorkspace

        Private ReadOnly _smartParts As New List(Of Object)

        Public ReadOnly Property SmartParts As ReadOnlyCollection(Of Object) Implements IWorkspace.SmartParts
            Get
                Return _smartParts.AsReadOnly()
            End Get
        End Property

        ''' <summary>
        ''' Show raises no SmartPartActivated event in this stub, unlike the Composite UI
        ''' Application Block's workspaces, which raise it on each Show.
        ''' </summary>
        Public Overloads Sub Show(smartPart As Object, smartPartInfo As ISmartPartInfo) Implements IWorkspace.Show
            Dim control As Control = DirectCast(smartPart, Control)
            Dim form As Form = TryCast(control, Form)
            If form IsNot Nothing Then
                form.TopLevel = False
                form.FormBorderStyle = FormBorderStyle.None
            End If
            control.Dock = DockStyle.Fill
            If Not Controls.Contains(control) Then Controls.Add(control)
            _smartParts.Remove(smartPart)
            _smartParts.Add(smartPart)
            control.BringToFront()
            control.Visible = True
        End Sub

        Public Sub Close(smartPart As Object) Implements IWorkspace.Close
            Controls.Remove(DirectCast(smartPart, Control))
            _smartParts.Remove(smartPart)
            If _smartParts.Count > 0 Then
                Dim top As Control = DirectCast(_smartParts.Last(), Control)
                top.Visible = True
                top.BringToFront()
            End If
        End Sub

    End Class

End Namespace
