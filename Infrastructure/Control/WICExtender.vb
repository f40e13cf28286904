Namespace Control

    ''' <summary>
    ''' Gives the controls of a screen extra settings: required labels are marked, and text
    ''' boxes can be limited to digits or to a number of digits.
    ''' </summary>
    <ProvideProperty("Required", GetType(System.Windows.Forms.Control))>
    Public Class WICExtender
        Inherits Component
        Implements IExtenderProvider

        Private ReadOnly _requiredFonts As New Dictionary(Of System.Windows.Forms.Control, Font)
        Private ReadOnly _requiredColors As New Dictionary(Of System.Windows.Forms.Control, Color)
        Private ReadOnly _neverResize As New Dictionary(Of System.Windows.Forms.Control, Boolean)
        Private ReadOnly _canBeNegative As New Dictionary(Of System.Windows.Forms.Control, Boolean)
        Private ReadOnly _integerLengths As New Dictionary(Of System.Windows.Forms.Control, Byte)
        Private ReadOnly _valueTypes As New Dictionary(Of System.Windows.Forms.Control, AcceptedType)
        Private ReadOnly _hookedTextBoxes As New List(Of TextBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
            Return TypeOf extendee Is System.Windows.Forms.Control
        End Function

        ''' <summary>
        ''' Marks a control (a field's label) as required: bold and dark red. Unmarking restores
        ''' its font and colour.
        ''' </summary>
        Public Sub SetRequired(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            If value = _requiredFonts.ContainsKey(ctl) Then Return
            If value Then
                _requiredFonts.Add(ctl, ctl.Font)
                _requiredColors.Add(ctl, ctl.ForeColor)
                ctl.Font = New Font(ctl.Font, ctl.Font.Style Or FontStyle.Bold)
                ctl.ForeColor = Color.DarkRed
            Else
                ctl.Font = _requiredFonts(ctl)
                ctl.ForeColor = _requiredColors(ctl)
                _requiredFonts.Remove(ctl)
                _requiredColors.Remove(ctl)
            End If
        End Sub

        Public Function GetRequired(ByVal ctl As System.Windows.Forms.Control) As Boolean
            Return _requiredFonts.ContainsKey(ctl)
        End Function

        Public Sub SetNeverResize(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            _neverResize(ctl) = value
        End Sub

        Public Sub SetCanBeNegative(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            _canBeNegative(ctl) = value
        End Sub

        ''' <summary>
        ''' Limits a text box to that many digits when the length is above 0.
        ''' </summary>
        Public Sub SetIntegerLength(ByVal ctl As System.Windows.Forms.Control, ByVal value As Byte)
            _integerLengths(ctl) = value
            HookTextBox(ctl)
        End Sub

        ''' <summary>
        ''' With OnlyNumbers, a text box accepts only digits and control keys when typing.
        ''' </summary>
        Public Sub SetValueType(ByVal ctl As System.Windows.Forms.Control, ByVal value As AcceptedType)
            _valueTypes(ctl) = value
            HookTextBox(ctl)
        End Sub

        ''' <summary>
        ''' Detaches the handlers added to the text boxes.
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
            If Char.IsControl(e.KeyChar) Then Return
            Dim box As TextBox = DirectCast(sender, TextBox)
            Dim isDigit As Boolean = e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c

            Dim valueType As AcceptedType = AcceptedType.None
            _valueTypes.TryGetValue(box, valueType)
            If valueType = AcceptedType.OnlyNumbers AndAlso Not isDigit Then
                e.Handled = True
                Return
            End If

            Dim length As Byte = 0
            _integerLengths.TryGetValue(box, length)
            If length > 0 AndAlso isDigit Then
                Dim remaining As String = box.Text.Remove(box.SelectionStart, box.SelectionLength)
                If remaining.Count(Function(c As Char) c >= "0"c AndAlso c <= "9"c) >= length Then e.Handled = True
            End If
        End Sub

    End Class

End Namespace
