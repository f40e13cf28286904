Namespace Layout

    ''' <summary>
    ''' Base of the full screens: a bold header line, the modified date and user labels, and an
    ''' out-of-sight text box that can take the focus.
    ''' </summary>
    Public Class BaseClass_Form
        Inherits Form

        Private ReadOnly _lblHeader As Label
        Protected Friend WithEvents lblModifiedDate As Label
        Protected Friend WithEvents lblModifiedUser As Label
        Protected Friend WithEvents txtFocus As TextBox
        Protected _canEdit As Boolean = True

        Public Sub New()
            _lblHeader = New Label()
            _lblHeader.Name = "lblHeader"
            _lblHeader.Dock = DockStyle.Top
            _lblHeader.Height = 24
            _lblHeader.TextAlign = ContentAlignment.MiddleLeft
            _lblHeader.Font = New Font(Me.Font.FontFamily, Me.Font.Size + 2, FontStyle.Bold)
            _lblHeader.UseMnemonic = False

            lblModifiedDate = New Label()
            lblModifiedDate.Name = "lblModifiedDate"
            lblModifiedDate.AutoSize = True

            lblModifiedUser = New Label()
            lblModifiedUser.Name = "lblModifiedUser"
            lblModifiedUser.AutoSize = True

            txtFocus = New TextBox()
            txtFocus.Name = "txtFocus"
            txtFocus.Size = New Size(10, 20)
            txtFocus.Location = New Point(-100, -100)

            Controls.Add(_lblHeader)
            Controls.Add(lblModifiedDate)
            Controls.Add(lblModifiedUser)
            Controls.Add(txtFocus)
        End Sub

        ''' <summary>
        ''' The text of the header line at the top of the screen.
        ''' </summary>
        Public Property HeaderText() As String
            Get
                Return _lblHeader.Text
            End Get
            Set(ByVal value As String)
                _lblHeader.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Overridden by a screen to make its fields read-only or editable again.
        ''' </summary>
        Protected Overridable Sub MakeReadOnly(ByVal value As Boolean)
        End Sub

    End Class

End Namespace
