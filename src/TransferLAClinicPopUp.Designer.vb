<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferLAClinicPopUp
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Simple_Popup

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.extPopupBase1 = New TALMEBEX.Infrastructure.Control.WICExtender
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnTransfer = New System.Windows.Forms.Button
        Me.cboLAClinic = New TALMEBEX.Infrastructure.Control.WICComboBox
        Me.bsTransfer = New System.Windows.Forms.BindingSource(Me.components)
        Me.hpHelp = New System.Windows.Forms.HelpProvider
        CType(Me.bsTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.Location = New System.Drawing.Point(389, 335)
        Me.extPopupBase1.SetRequired(Me.lblModifiedUser, False)
        '
        'lblModifiedDate
        '
        Me.lblModifiedDate.Location = New System.Drawing.Point(629, 335)
        Me.extPopupBase1.SetRequired(Me.lblModifiedDate, False)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(123, 137)
        Me.Label1.Name = "Label1"
        Me.extPopupBase1.SetRequired(Me.Label1, False)
        Me.Label1.Size = New System.Drawing.Size(146, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Destination LA / Clinic"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(380, 309)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Cancel"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(241, 309)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(124, 23)
        Me.btnTransfer.TabIndex = 1
        Me.btnTransfer.Text = "Transfer A&ll Families"
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'cboLAClinic
        '
        Me.cboLAClinic.AllowNull = False
        Me.cboLAClinic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLAClinic.FormattingEnabled = True
        Me.cboLAClinic.Location = New System.Drawing.Point(270, 134)
        Me.cboLAClinic.MaxLength = 2000
        Me.cboLAClinic.MyActiveList = Nothing
        Me.cboLAClinic.MyList = Nothing
        Me.cboLAClinic.Name = "cboLAClinic"
        Me.cboLAClinic.ReadOnly = False
        Me.cboLAClinic.Size = New System.Drawing.Size(373, 21)
        Me.cboLAClinic.TabIndex = 0
        Me.cboLAClinic.Type = TALMEBEX.Infrastructure.Control.AcceptedType.None
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'TransferLAClinicPopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(705, 356)
        Me.Controls.Add(Me.cboLAClinic)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/System_Wide_Panels/Transfer_Families_to_New_Clinic" & _
            "_Pop-up_Window.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "TransferLAClinicPopUp"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error Log Details"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnTransfer, 0)
        Me.Controls.SetChildIndex(Me.cboLAClinic, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        CType(Me.bsTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents extPopupBase1 As TALMEBEX.Infrastructure.Control.WICExtender
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents cboLAClinic As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents bsTransfer As System.Windows.Forms.BindingSource
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
End Class
