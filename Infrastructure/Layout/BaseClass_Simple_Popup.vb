Namespace Layout

    ''' <summary>
    ''' A popup base form with the same modified-date and modified-user labels as BaseClass_Form,
    ''' plus a status label docked along the bottom; it has no header.
    ''' </summary>
    Public Class BaseClass_Simple_Popup
        Inherits Form

        Protected Friend WithEvents lblModifiedDate As Label
        Protected Friend WithEvents lblModifiedUser As Label
        Protected Friend WithEvents lblBaseStatus As Label

        Public Sub New()
            lblModifiedDate = New Label With {.Name = "lblModifiedDate", .AutoSize = True}
            lblModifiedUser = New Label With {.Name = "lblModifiedUser", .AutoSize = True}
            ' Mnemonics are off, so an ampersand in the status text shows as itself.
            lblBaseStatus = New Label With {
                .Name = "lblBaseStatus",
                .Dock = DockStyle.Bottom,
                .Height = 20,
                .TextAlign = ContentAlignment.MiddleLeft,
                .UseMnemonic = False
            }

            Controls.Add(lblModifiedDate)
            Controls.Add(lblModifiedUser)
            Controls.Add(lblBaseStatus)
        End Sub

    End Class

End Namespace
