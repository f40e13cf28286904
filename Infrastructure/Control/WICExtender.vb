Namespace Control

    ''' <summary>
    ''' An extender provider that gives controls a designer Required property, and through
    ''' SetIntegerLength and SetValueType filters the keys typed into text boxes.
    ''' </summary>
    <ProvideProperty("Required", GetType(System.Windows.Forms.Control))>
    Public Class WICExtender
        Inherits Component
        Implements IExtenderProvider

        ''' <summary>
        ''' Maps each required control to the font and color it had before, so clearing Required can
        ''' put them back.
        ''' </summary>
        Private ReadOnly _required As New Dictionary(Of System.Windows.Forms.Control, (Font As Font, ForeColor As Color))
        ''' <summary>
        ''' Settings are read at key-press time. A control with no entry counts as length 0 and
        ''' AcceptedType.None.
        ''' </summary>
        Private ReadOnly _integerLengths As New Dictionary(Of System.Windows.Forms.Control, Byte)
        Private ReadOnly _valueTypes As New Dictionary(Of System.Windows.Forms.Control, AcceptedType)
        ''' <summary>
        ''' Text boxes that already have the KeyPress handler, so a box given both settings is
        ''' hooked once.
        ''' </summary>
        Private ReadOnly _hookedTextBoxes As New List(Of TextBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            ' Adding itself to the container lets the form's components dispose it with the form.
            container.Add(Me)
        End Sub

        Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
            Return TypeOf extendee Is System.Windows.Forms.Control
        End Function

        Public Sub SetRequired(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            ' Nothing happens when the state already matches. This keeps the saved font and color
            ' from being overwritten by the bold red ones, and keeps removal from hitting a
            ' missing key.
            If value = _required.ContainsKey(ctl) Then Return
            If value Then
                _required.Add(ctl, (ctl.Font, ctl.ForeColor))
                ' Bold is added to the existing style; for example, Italic becomes Italic plus
                ' Bold.
                ctl.Font = New Font(ctl.Font, ctl.Font.Style Or FontStyle.Bold)
                ctl.ForeColor = Color.DarkRed
            Else
                ctl.Font = _required(ctl).Font
                ctl.ForeColor = _required(ctl).ForeColor
                _required.Remove(ctl)
            End If
        End Sub

        Public Function GetRequired(ByVal ctl As System.Windows.Forms.Control) As Boolean
            Return _required.ContainsKey(ctl)
        End Function

        ' Called by the designer code; these two settings have no effect here.
        Public Sub SetNeverResize(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        Public Sub SetCanBeNegative(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        Public Sub SetIntegerLength(ByVal ctl As System.Windows.Forms.Control, ByVal value As Byte)
            ' Indexer assignment replaces an earlier setting instead of throwing on a duplicate
            ' key.
            _integerLengths(ctl) = value
            ' Only TextBox controls get the handler; for other controls the setting is stored but
            ' never read.
            HookTextBox(ctl)
        End Sub

        Public Sub SetValueType(ByVal ctl As System.Windows.Forms.Control, ByVal value As AcceptedType)
            _valueTypes(ctl) = value
            HookTextBox(ctl)
        End Sub

        ''' <summary>
        ''' Detaches every hooked box and forgets them. The stored settings stay, so a later Set
        ''' call hooks a box again.
        ''' </summary>
        Public Sub CleanUp()
            For Each box As TextBox In _hookedTextBoxes
                RemoveHandler box.KeyPress, AddressOf OnTextBoxKeyPress
            Next
            _hookedTextBoxes.Clear()
        End Sub

        Private Sub HookTextBox(ByVal ctl As System.Windows.Forms.Control)
            Dim box As TextBox = TryCast(ctl, TextBox)
            If box Is Nothing OrElse _hookedTextBoxes.Contains(box) Then Return
            AddHandler box.KeyPress, AddressOf OnTextBoxKeyPress
            _hookedTextBoxes.Add(box)
        End Sub

        Private Sub OnTextBoxKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            ' Control characters such as Backspace always pass, so editing is never blocked.
            If Char.IsControl(e.KeyChar) Then Return
            Dim box As TextBox = DirectCast(sender, TextBox)
            ' Only ASCII 0 to 9 count as digits here, unlike Char.IsDigit.
            Dim isDigit As Boolean = e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c

            Dim valueType As AcceptedType = AcceptedType.None
            _valueTypes.TryGetValue(box, valueType)
            ' OnlyNumbers rejects every other character, including a minus sign or a decimal
            ' point.
            If valueType = AcceptedType.OnlyNumbers AndAlso Not isDigit Then
                e.Handled = True
                Return
            End If

            Dim length As Byte = 0
            _integerLengths.TryGetValue(box, length)
            If length > 0 AndAlso isDigit Then
                ' Counts the digits that remain once the typed key replaces the selection. For
                ' example, with length 3 and text "123" with "2" selected, "13" has 2 digits, so
                ' the key passes; with nothing selected, 3 digits block it.
                Dim remaining As String = box.Text.Remove(box.SelectionStart, box.SelectionLength)
                If remaining.Count(Function(c As Char) c >= "0"c AndAlso c <= "9"c) >= length Then e.Handled = True
            End If
        End Sub

    End Class

End Namespace
