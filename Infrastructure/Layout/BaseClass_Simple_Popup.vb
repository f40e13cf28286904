Namespace Layout

    ''' <summary>
    ''' Base of the small popups: the modified date and user labels and a status line at the
    ''' bottom.
    ''' </summary>
    Public Class BaseClass_Simple_Popup
        Inherits Form

        Protected Friend WithEvents lblModifiedDate As Label
        Protected Friend WithEvents lblModifiedUser As Label
        Protected Friend WithEvents lblBaseStatus As Label

        Public Sub New()
            lblModifiedDate = New Label()
            lblModifiedDate.Name = "lblModifiedDate"
            lblModifiedDate.AutoSize = True

            lblModifiedUser = New Label()
            lblModifiedUser.Name = "lblModifiedUser"
            lblModifiedUser.AutoSize = True

            lblBaseStatus = New Label()
            lblBaseStatus.Name = "lblBaseStatus"
            lblBaseStatus.Dock = DockStyle.Bottom
            lblBaseStatus.Height = 20
            lblBaseStatus.TextAlign = ContentAlignment.MiddleLeft
            lblBaseStatus.UseMnemonic = False

            Controls.Add(lblModifiedDate)
            Controls.Add(lblModifiedUser)
            Controls.Add(lblBaseStatus)
        End Sub

    End Class

End Namespace
