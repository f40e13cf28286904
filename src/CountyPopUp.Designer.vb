<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountyPopUp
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
        Me.lstCounty = New System.Windows.Forms.ListBox
        Me.CCountyBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.CCountyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.hpHelp = New System.Windows.Forms.HelpProvider
        CType(Me.CCountyBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CCountyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstCounty
        '
        Me.lstCounty.DataSource = Me.CCountyBindingSource1
        Me.lstCounty.DisplayMember = "CountyName"
        Me.lstCounty.FormattingEnabled = True
        Me.lstCounty.Location = New System.Drawing.Point(1, 1)
        Me.lstCounty.Name = "lstCounty"
        Me.lstCounty.Size = New System.Drawing.Size(606, 251)
        Me.lstCounty.TabIndex = 6
        Me.lstCounty.ValueMember = "CountyName"
        '
        'CCountyBindingSource1
        '
        Me.CCountyBindingSource1.DataSource = GetType(TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities.cCounty)
        '
        'CCountyBindingSource
        '
        Me.CCountyBindingSource.DataSource = GetType(TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities.cCounty)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(360, 269)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(462, 269)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'CountyPopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(604, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstCounty)
        Me.hpHelp.SetHelpKeyword(Me, "/Clinic_Services_Panels/Family_Intake_Panels/Choose_County_Pop-up_Window.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "CountyPopUp"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose County"
        Me.Controls.SetChildIndex(Me.lstCounty, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        CType(Me.CCountyBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CCountyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstCounty As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CCountyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CCountyBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
End Class
