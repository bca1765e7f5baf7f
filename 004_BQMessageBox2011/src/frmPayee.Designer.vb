<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayee
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpBoxActivity = New System.Windows.Forms.GroupBox
        Me.radioBtnAddEmployee = New System.Windows.Forms.RadioButton
        Me.radioBtnAddVendor = New System.Windows.Forms.RadioButton
        Me.radioBtnAddClient = New System.Windows.Forms.RadioButton
        Me.grpBoxActivity.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOk.Location = New System.Drawing.Point(127, 116)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(217, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpBoxActivity
        '
        Me.grpBoxActivity.BackColor = System.Drawing.Color.Transparent
        Me.grpBoxActivity.Controls.Add(Me.radioBtnAddEmployee)
        Me.grpBoxActivity.Controls.Add(Me.radioBtnAddVendor)
        Me.grpBoxActivity.Controls.Add(Me.radioBtnAddClient)
        Me.grpBoxActivity.Location = New System.Drawing.Point(5, -3)
        Me.grpBoxActivity.Name = "grpBoxActivity"
        Me.grpBoxActivity.Size = New System.Drawing.Size(287, 102)
        Me.grpBoxActivity.TabIndex = 2
        Me.grpBoxActivity.TabStop = False
        '
        'radioBtnAddEmployee
        '
        Me.radioBtnAddEmployee.Location = New System.Drawing.Point(22, 66)
        Me.radioBtnAddEmployee.Name = "radioBtnAddEmployee"
        Me.radioBtnAddEmployee.Size = New System.Drawing.Size(246, 17)
        Me.radioBtnAddEmployee.TabIndex = 2
        Me.radioBtnAddEmployee.Text = "Add a New &Employee"
        Me.radioBtnAddEmployee.UseVisualStyleBackColor = True
        '
        'radioBtnAddVendor
        '
        Me.radioBtnAddVendor.Location = New System.Drawing.Point(22, 43)
        Me.radioBtnAddVendor.Name = "radioBtnAddVendor"
        Me.radioBtnAddVendor.Size = New System.Drawing.Size(246, 17)
        Me.radioBtnAddVendor.TabIndex = 1
        Me.radioBtnAddVendor.Text = "Add a New &Vendor"
        Me.radioBtnAddVendor.UseVisualStyleBackColor = True
        '
        'radioBtnAddClient
        '
        Me.radioBtnAddClient.Checked = True
        Me.radioBtnAddClient.Location = New System.Drawing.Point(22, 19)
        Me.radioBtnAddClient.Name = "radioBtnAddClient"
        Me.radioBtnAddClient.Size = New System.Drawing.Size(246, 17)
        Me.radioBtnAddClient.TabIndex = 0
        Me.radioBtnAddClient.TabStop = True
        Me.radioBtnAddClient.Text = "Add a New &Client"
        Me.radioBtnAddClient.UseVisualStyleBackColor = True
        '
        'frmPayee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 151)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpBoxActivity)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPayee"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Payee"
        Me.grpBoxActivity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpBoxActivity As System.Windows.Forms.GroupBox
    Friend WithEvents radioBtnAddVendor As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnAddClient As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnAddEmployee As System.Windows.Forms.RadioButton
End Class
