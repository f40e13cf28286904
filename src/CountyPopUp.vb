''' <summary>
''' Modal dialog whose Cancel and OK buttons close it and report which was chosen to the caller
''' through DialogResult.
''' </summary>
Public Class CountyPopUp

    Private Sub CountyPopUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set before Close so the caller's ShowDialog returns Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

 
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub
End Class
