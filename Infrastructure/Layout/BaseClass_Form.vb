Namespace Layout

    Public Class BaseClass_Form
        Inherits Form

        ''' <summary>
        ''' The header label is docked at the top and is reachable only through HeaderText.
        ''' </summary>
        Private ReadOnly _lblHeader As Label
        Protected Friend WithEvents lblModifiedDate As Label
        Protected Friend WithEvents lblModifiedUser As Label
        Protected Friend WithEvents txtFocus As TextBox
        ''' <summary>
        ''' Starts True, and nothing in this class changes it.
        ''' </summary>
        Protected _canEdit As Boolean = True

        Public Sub New()
            ' The header uses the form's own font family, two points larger and bold. Mnemonics
            ' are off, so an ampersand in the header shows as itself.
            _lblHeader = New Label With {
                .Name = "lblHeader",
                .Dock = DockStyle.Top,
                .Height = 24,
                .TextAlign = ContentAlignment.MiddleLeft,
                .Font = New Font(Me.Font.FontFamily, Me.Font.Size + 2, FontStyle.Bold),
                .UseMnemonic = False
            }
            lblModifiedDate = New Label With {.Name = "lblModifiedDate", .AutoSize = True}
            lblModifiedUser = New Label With {.Name = "lblModifiedUser", .AutoSize = True}
            ' Placed at -100,-100, off the visible area, so the box exists and can receive focus
            ' without being seen.
            txtFocus = New TextBox With {.Name = "txtFocus", .Size = New Size(10, 20), .Location = New Point(-100, -100)}

            Controls.Add(_lblHeader)
            Controls.Add(lblModifiedDate)
            Controls.Add(lblModifiedUser)
            Controls.Add(txtFocus)
        End Sub

        Public Property HeaderText() As String
            Get
                Return _lblHeader.Text
            End Get
            Set(ByVal value As String)
                _lblHeader.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing here; only an override gives it an effect.
        ''' </summary>
        Protected Overridable Sub MakeReadOnly(ByVal value As Boolean)
        End Sub

    End Class

End Namespace
