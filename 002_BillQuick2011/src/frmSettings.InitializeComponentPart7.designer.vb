Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuSet")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupSet")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupSet")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab16 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab17 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode2 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode5 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode6 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode7 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode8 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode9 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode10 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode11 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode3 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode4 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode12 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode13 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode14 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        tabEmails.Controls.Add(Me.UltraTabPageControl13)
        tabEmails.Controls.Add(Me.UltraTabPageControl14)
        tabEmails.Controls.Add(Me.UltraTabPageControl15)
        Me.tabEmails.Location = New System.Drawing.Point(323, 131)
        Me.tabEmails.Name = "tabEmails"
        Me.tabEmails.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabEmails.Size = New System.Drawing.Size(351, 384)
        Me.tabEmails.TabIndex = 12
        UltraTab1.TabPage = Me.UltraTabPageControl13
        UltraTab1.Text = "Invoices"
        UltraTab2.TabPage = Me.UltraTabPageControl14
        UltraTab2.Text = "Statements"
        UltraTab3.TabPage = Me.UltraTabPageControl15
        UltraTab3.Text = "Reports"
        Me.tabEmails.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tabEmails.UseAppStyling = False
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(347, 358)
        '
        'cmdTEmail
        '
        Me.cmdTEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdTEmail.Location = New System.Drawing.Point(115, 305)
        Me.cmdTEmail.Name = "cmdTEmail"
        Me.cmdTEmail.Size = New System.Drawing.Size(125, 24)
        Me.cmdTEmail.TabIndex = 6
        Me.cmdTEmail.Text = "Test email settings.."
        Me.cmdTEmail.UseVisualStyleBackColor = True
        '
        'txtCCMailTo
        '
        Me.txtCCMailTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCMailTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCMailTo.ForeColor = System.Drawing.Color.Blue
        Me.txtCCMailTo.Location = New System.Drawing.Point(115, 186)
        Me.txtCCMailTo.Name = "txtCCMailTo"
        Me.txtCCMailTo.Size = New System.Drawing.Size(149, 20)
        Me.txtCCMailTo.TabIndex = 3
        '
        'Label173
        '
        Me.Label173.BackColor = System.Drawing.Color.Transparent
        Me.Label173.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label173.Location = New System.Drawing.Point(7, 186)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(108, 20)
        Me.Label173.TabIndex = 231
        Me.Label173.Text = "CC Mail To:"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label175
        '
        Me.Label175.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label175.Location = New System.Drawing.Point(138, 357)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(160, 1)
        Me.Label175.TabIndex = 228
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.BackColor = System.Drawing.Color.Transparent
        Me.Label176.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label176.Location = New System.Drawing.Point(14, 350)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(125, 13)
        Me.Label176.TabIndex = 227
        Me.Label176.Text = "Other Settings (Optional):"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseSMTPAuth
        '
        Me.chkUseSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSMTPAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseSMTPAuth.Location = New System.Drawing.Point(114, 71)
        Me.chkUseSMTPAuth.Name = "chkUseSMTPAuth"
        Me.chkUseSMTPAuth.Size = New System.Drawing.Size(224, 15)
        Me.chkUseSMTPAuth.TabIndex = 203
        Me.chkUseSMTPAuth.Text = "SMTP Server Requires Authentication"
        '
        'cmdPickDir
        '
        Me.cmdPickDir.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdPickDir.Location = New System.Drawing.Point(266, 403)
        Me.cmdPickDir.Name = "cmdPickDir"
        Me.cmdPickDir.Size = New System.Drawing.Size(30, 23)
        Me.cmdPickDir.TabIndex = 9
        Me.cmdPickDir.UseVisualStyleBackColor = True
        '
        'Label177
        '
        Me.Label177.BackColor = System.Drawing.Color.Transparent
        Me.Label177.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label177.Location = New System.Drawing.Point(9, 405)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(108, 20)
        Me.Label177.TabIndex = 226
        Me.Label177.Text = "Directory Name :"
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDirName
        '
        Me.txtDirName.Enabled = False
        Me.txtDirName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirName.Location = New System.Drawing.Point(117, 404)
        Me.txtDirName.Name = "txtDirName"
        Me.txtDirName.Size = New System.Drawing.Size(147, 20)
        Me.txtDirName.TabIndex = 8
        '
        'cmbDelivery
        '
        Me.cmbDelivery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelivery.FormattingEnabled = True
        Me.cmbDelivery.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pick from IIS"})
        Me.cmbDelivery.Location = New System.Drawing.Point(117, 374)
        Me.cmbDelivery.Name = "cmbDelivery"
        Me.cmbDelivery.Size = New System.Drawing.Size(147, 21)
        Me.cmbDelivery.TabIndex = 7
        '
        'Label178
        '
        Me.Label178.BackColor = System.Drawing.Color.Transparent
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label178.Location = New System.Drawing.Point(9, 374)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(108, 20)
        Me.Label178.TabIndex = 225
        Me.Label178.Text = "Delivery Method :"
        Me.Label178.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAuthentication
        '
        Me.cmbAuthentication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthentication.FormattingEnabled = True
        Me.cmbAuthentication.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.cmbAuthentication.Location = New System.Drawing.Point(117, 466)
        Me.cmbAuthentication.Name = "cmbAuthentication"
        Me.cmbAuthentication.Size = New System.Drawing.Size(147, 21)
        Me.cmbAuthentication.TabIndex = 11
        '
        'Label179
        '
        Me.Label179.BackColor = System.Drawing.Color.Transparent
        Me.Label179.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label179.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label179.Location = New System.Drawing.Point(34, 469)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(81, 15)
        Me.Label179.TabIndex = 224
        Me.Label179.Text = "Auth. Type :"
        Me.Label179.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(117, 435)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(147, 20)
        Me.txtPort.TabIndex = 10
        Me.txtPort.Text = "25"
        '
        'Label180
        '
        Me.Label180.BackColor = System.Drawing.Color.Transparent
        Me.Label180.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label180.Location = New System.Drawing.Point(54, 439)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(61, 13)
        Me.Label180.TabIndex = 223
        Me.Label180.Text = "Port:"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label181
        '
        Me.Label181.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label181.Location = New System.Drawing.Point(108, 237)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(190, 2)
        Me.Label181.TabIndex = 220
        '
        'chkUseSSL
        '
        Me.chkUseSSL.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSL.Location = New System.Drawing.Point(366, 45)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(79, 22)
        Me.chkUseSSL.TabIndex = 202
        Me.chkUseSSL.Text = "Use SSL"
        Me.chkUseSSL.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(115, 276)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(125, 20)
        Me.txtPassword.TabIndex = 5
        '
        'Label182
        '
        Me.Label182.BackColor = System.Drawing.Color.Transparent
        Me.Label182.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label182.Location = New System.Drawing.Point(35, 276)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(78, 20)
        Me.Label182.TabIndex = 218
        Me.Label182.Text = "Password:"
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(115, 246)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(125, 20)
        Me.txtUserName.TabIndex = 4
        '
        'Label183
        '
        Me.Label183.BackColor = System.Drawing.Color.Transparent
        Me.Label183.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label183.Location = New System.Drawing.Point(35, 246)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(78, 20)
        Me.Label183.TabIndex = 215
        Me.Label183.Text = "User Name:"
        Me.Label183.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.BackColor = System.Drawing.Color.Transparent
        Me.Label184.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label184.Location = New System.Drawing.Point(14, 230)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(95, 13)
        Me.Label184.TabIndex = 213
        Me.Label184.Text = "Logon Information:"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(114, 45)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(246, 20)
        Me.txtSMTPServer.TabIndex = 0
        '
        'Label185
        '
        Me.Label185.BackColor = System.Drawing.Color.Transparent
        Me.Label185.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label185.Location = New System.Drawing.Point(6, 47)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(108, 16)
        Me.Label185.TabIndex = 200
        Me.Label185.Text = "SMTP Server:"
        Me.Label185.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label186
        '
        Me.Label186.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label186.Location = New System.Drawing.Point(143, 30)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(344, 1)
        Me.Label186.TabIndex = 199
        '
        'Label187
        '
        Me.Label187.BackColor = System.Drawing.Color.Transparent
        Me.Label187.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label187.Location = New System.Drawing.Point(13, 22)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(149, 13)
        Me.Label187.TabIndex = 198
        Me.Label187.Text = "SMTP Server Information:"
        Me.Label187.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(115, 155)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(149, 20)
        Me.txtEmailAddress.TabIndex = 2
        '
        'Label188
        '
        Me.Label188.BackColor = System.Drawing.Color.Transparent
        Me.Label188.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label188.Location = New System.Drawing.Point(7, 155)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(108, 20)
        Me.Label188.TabIndex = 210
        Me.Label188.Text = "Email From:"
        Me.Label188.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(115, 125)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(149, 20)
        Me.txtName.TabIndex = 1
        '
        'Label189
        '
        Me.Label189.BackColor = System.Drawing.Color.Transparent
        Me.Label189.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label189.Location = New System.Drawing.Point(7, 125)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(108, 20)
        Me.Label189.TabIndex = 208
        Me.Label189.Text = "Your Name:"
        Me.Label189.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label190
        '
        Me.Label190.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label190.Location = New System.Drawing.Point(108, 112)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(190, 2)
        Me.Label190.TabIndex = 206
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.BackColor = System.Drawing.Color.Transparent
        Me.Label191.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label191.Location = New System.Drawing.Point(14, 105)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(87, 13)
        Me.Label191.TabIndex = 204
        Me.Label191.Text = "User Information:"
        Me.Label191.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmailDefaultMessage
        '
        Me.lblEmailDefaultMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailDefaultMessage.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblEmailDefaultMessage.Location = New System.Drawing.Point(320, 102)
        Me.lblEmailDefaultMessage.Name = "lblEmailDefaultMessage"
        Me.lblEmailDefaultMessage.Size = New System.Drawing.Size(201, 18)
        Me.lblEmailDefaultMessage.TabIndex = 221
        Me.lblEmailDefaultMessage.Text = "Default Email Settings:"
        Me.lblEmailDefaultMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl17
        '
        Me.UltraTabPageControl17.Controls.Add(Me.Panel6)
        Me.UltraTabPageControl17.Controls.Add(Me.Label214)
        Me.UltraTabPageControl17.Controls.Add(Me.Label72)
        Me.UltraTabPageControl17.Controls.Add(Me.Label213)
        Me.UltraTabPageControl17.Controls.Add(Me.Label92)
        Me.UltraTabPageControl17.Controls.Add(Me.Label212)
        Me.UltraTabPageControl17.Controls.Add(Me.Label116)
        Me.UltraTabPageControl17.Controls.Add(Me.Label114)
        Me.UltraTabPageControl17.Controls.Add(Me.cmbAPMakeDeposits)
        Me.UltraTabPageControl17.Controls.Add(Me.cmbAPPayBills)
        Me.UltraTabPageControl17.Controls.Add(Me.cmbAPWriteChecks)
        Me.UltraTabPageControl17.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl17.Name = "UltraTabPageControl17"
        Me.UltraTabPageControl17.Size = New System.Drawing.Size(684, 526)
        Me.UltraTabPageControl17.Tag = ""
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.optAPAccural)
        Me.Panel6.Controls.Add(Me.optAPCash)
        Me.Panel6.Location = New System.Drawing.Point(107, 274)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(222, 27)
        Me.Panel6.TabIndex = 16
        '
        'optAPAccural
        '
        Me.optAPAccural.Checked = True
        Me.optAPAccural.Location = New System.Drawing.Point(3, 5)
        Me.optAPAccural.Name = "optAPAccural"
        Me.optAPAccural.Size = New System.Drawing.Size(95, 16)
        Me.optAPAccural.TabIndex = 7
        Me.optAPAccural.TabStop = True
        Me.optAPAccural.Text = "Accrual"
        '
        'optAPCash
        '
        Me.optAPCash.Location = New System.Drawing.Point(108, 5)
        Me.optAPCash.Name = "optAPCash"
        Me.optAPCash.Size = New System.Drawing.Size(98, 16)
        Me.optAPCash.TabIndex = 7
        Me.optAPCash.Text = "Cash"
        '
        'Label214
        '
        Me.Label214.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label214.Location = New System.Drawing.Point(105, 256)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(245, 2)
        Me.Label214.TabIndex = 14
        '
        'Label72
        '
        Me.Label72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label72.Location = New System.Drawing.Point(125, 46)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(225, 2)
        Me.Label72.TabIndex = 14
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.BackColor = System.Drawing.Color.Transparent
        Me.Label213.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label213.Location = New System.Drawing.Point(30, 245)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(70, 13)
        Me.Label213.TabIndex = 13
        Me.Label213.Text = "Report Basis:"
        Me.Label213.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label92.Location = New System.Drawing.Point(30, 37)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(92, 13)
        Me.Label92.TabIndex = 13
        Me.Label92.Text = "Default Accounts:"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label212
        '
        Me.Label212.BackColor = System.Drawing.Color.Transparent
        Me.Label212.Location = New System.Drawing.Point(37, 155)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(103, 19)
        Me.Label212.TabIndex = 15
        Me.Label212.Text = "Make Deposits:"
        Me.Label212.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label116
        '
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Location = New System.Drawing.Point(37, 114)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(103, 19)
        Me.Label116.TabIndex = 15
        Me.Label116.Text = "Pay Bills:"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label114
        '
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Location = New System.Drawing.Point(37, 74)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(103, 19)
        Me.Label114.TabIndex = 15
        Me.Label114.Text = "Write Checks:"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAPMakeDeposits
        '
        Me.cmbAPMakeDeposits.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAPMakeDeposits.CheckedListSettings.CheckStateMember = ""
        Me.cmbAPMakeDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAPMakeDeposits.Location = New System.Drawing.Point(146, 155)
        Me.cmbAPMakeDeposits.Name = "cmbAPMakeDeposits"
        Me.cmbAPMakeDeposits.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbAPMakeDeposits.Size = New System.Drawing.Size(199, 20)
        Me.cmbAPMakeDeposits.TabIndex = 5
        '
        'cmbAPPayBills
        '
        Me.cmbAPPayBills.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAPPayBills.CheckedListSettings.CheckStateMember = ""
        Me.cmbAPPayBills.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAPPayBills.Location = New System.Drawing.Point(146, 113)
        Me.cmbAPPayBills.Name = "cmbAPPayBills"
        Me.cmbAPPayBills.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbAPPayBills.Size = New System.Drawing.Size(199, 20)
        Me.cmbAPPayBills.TabIndex = 5
        '
        'cmbAPWriteChecks
        '
        Me.cmbAPWriteChecks.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAPWriteChecks.CheckedListSettings.CheckStateMember = ""
        Me.cmbAPWriteChecks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAPWriteChecks.Location = New System.Drawing.Point(146, 73)
        Me.cmbAPWriteChecks.Name = "cmbAPWriteChecks"
        Me.cmbAPWriteChecks.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbAPWriteChecks.Size = New System.Drawing.Size(199, 20)
        Me.cmbAPWriteChecks.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = Global.BillQuick2011.My.Resources.Resources.ApplyNow
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(181, 92)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 40)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "&Apply"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.Button1, "Click to apply setting to existing data")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label156.Location = New System.Drawing.Point(11, 254)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(158, 18)
        Me.Label156.TabIndex = 27
        Me.Label156.Text = "Application Backup Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label156, "Application(BillQuick) Backup Reminder")
        '
        'MnuSet
        '
        Me.MnuSet.DesignerFlags = 1
        Me.MnuSet.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.MnuSet.ShowFullMenusDelay = 500
        Me.MnuSet.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        PopupMenuTool1.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "MnuSet"
        UltraToolbar1.Visible = False
        Me.MnuSet.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.SharedPropsInternal.Caption = "MnupSet"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool1, ButtonTool2, ButtonTool3})
        Appearance15.Image = Global.BillQuick2011.My.Resources.Resources.Help
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool12.SharedPropsInternal.Caption = "&Help"
        ButtonTool12.SharedPropsInternal.Visible = False
        Appearance16.Image = Global.BillQuick2011.My.Resources.Resources.Restore
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool13.SharedPropsInternal.Caption = "&Restore"
        Appearance9.Image = Global.BillQuick2011.My.Resources.Resources.Save
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool14.SharedPropsInternal.Caption = "&Save"
        Appearance10.Image = Global.BillQuick2011.My.Resources.Resources.Close
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool15.SharedPropsInternal.Caption = "&Close"
        Me.MnuSet.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        '
        'tabSettings
        '
        Me.tabSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        tabSettings.Controls.Add(Me.UltraTabSharedControlsPage1)
        tabSettings.Controls.Add(Me.UltraTabPageControl2)
        tabSettings.Controls.Add(Me.UltraTabPageControl3)
        tabSettings.Controls.Add(Me.UltraTabPageControl4)
        tabSettings.Controls.Add(Me.UltraTabPageControl5)
        tabSettings.Controls.Add(Me.UltraTabPageControl6)
        tabSettings.Controls.Add(Me.UltraTabPageControl7)
        tabSettings.Controls.Add(Me.UltraTabPageControl8)
        tabSettings.Controls.Add(Me.UltraTabPageControl9)
        tabSettings.Controls.Add(Me.UltraTabPageControl10)
        tabSettings.Controls.Add(Me.UltraTabPageControl1)
        tabSettings.Controls.Add(Me.UltraTabPageControl11)
        tabSettings.Controls.Add(Me.UltraTabPageControl12)
        tabSettings.Controls.Add(Me.UltraTabPageControl16)
        tabSettings.Controls.Add(Me.UltraTabPageControl17)
        Me.tabSettings.Location = New System.Drawing.Point(207, 2)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabSettings.Size = New System.Drawing.Size(686, 549)
        Me.tabSettings.TabIndex = 0
        Me.tabSettings.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        UltraTab4.Key = "Display"
        UltraTab4.TabPage = Me.UltraTabPageControl1
        UltraTab4.Tag = "478"
        UltraTab4.Text = "Grid"
        UltraTab4.Visible = False
        UltraTab5.Key = "Display 2"
        UltraTab5.TabPage = Me.UltraTabPageControl2
        UltraTab5.Tag = "669"
        UltraTab5.Text = "Dropdown"
        UltraTab5.Visible = False
        UltraTab6.Key = "Time/Exp"
        UltraTab6.TabPage = Me.UltraTabPageControl3
        UltraTab6.Tag = "555"
        UltraTab6.Text = "Time/Exp"
        UltraTab7.Key = "Activity"
        UltraTab7.TabPage = Me.UltraTabPageControl10
        UltraTab7.Tag = "481"
        UltraTab7.Text = "Activity"
        UltraTab8.Key = "Templates"
        UltraTab8.TabPage = Me.UltraTabPageControl4
        UltraTab8.Tag = "482"
        UltraTab8.Text = "Templates "
        UltraTab15.Key = "Reminders"
        UltraTab15.TabPage = Me.UltraTabPageControl9
        UltraTab15.Tag = "483"
        UltraTab15.Text = "Reminders"
        UltraTab11.Key = "Other 1"
        UltraTab11.TabPage = Me.UltraTabPageControl6
        UltraTab11.Tag = "484"
        UltraTab11.Text = "Options"
        UltraTab13.Key = "Folders"
        UltraTab13.TabPage = Me.UltraTabPageControl11
        UltraTab13.Tag = "674"
        UltraTab13.Text = "Folders"
        UltraTab14.Key = "Misc"
        UltraTab14.TabPage = Me.UltraTabPageControl5
        UltraTab14.Tag = "485"
        UltraTab14.Text = "Miscellaneous"
        UltraTab16.Key = "Other 2"
        UltraTab16.TabPage = Me.UltraTabPageControl7
        UltraTab16.Tag = "486"
        UltraTab16.Text = "More"
        UltraTab10.Key = "kRules"
        UltraTab10.TabPage = Me.UltraTabPageControl16
        UltraTab10.Tag = "753"
        UltraTab10.Text = "Rules"
        UltraTab12.Key = "PayPalSettings"
        UltraTab12.TabPage = Me.UltraTabPageControl8
        UltraTab12.Tag = "487"
        UltraTab12.Text = "Merchant"
        UltraTab17.Key = "Mail"
        UltraTab17.TabPage = Me.UltraTabPageControl12
        UltraTab17.Tag = "708"
        UltraTab17.Text = "Email Settings"
        UltraTab9.Key = "kAP"
        UltraTab9.TabPage = Me.UltraTabPageControl17
        UltraTab9.Tag = "299"
        UltraTab9.Text = "Accounts Payable"
        Me.tabSettings.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab15, UltraTab11, UltraTab13, UltraTab14, UltraTab16, UltraTab10, UltraTab12, UltraTab17, UltraTab9})
        Me.tabSettings.TabStop = False
        Me.tabSettings.Tag = "753"
        Me.tabSettings.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(684, 526)
        '
        'frmSettings_Fill_Panel
        '
        Me.frmSettings_Fill_Panel.Controls.Add(Me.trvSettings)
        Me.frmSettings_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmSettings_Fill_Panel.Controls.Add(Me.tabSettings)
        Me.frmSettings_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSettings_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSettings_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmSettings_Fill_Panel.Name = "frmSettings_Fill_Panel"
        Me.frmSettings_Fill_Panel.Size = New System.Drawing.Size(896, 556)
        Me.frmSettings_Fill_Panel.TabIndex = 0
        '
        'trvSettings
        '
        Me.trvSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.trvSettings.Appearance = Appearance1
        Me.trvSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.trvSettings.Location = New System.Drawing.Point(4, 6)
        Me.trvSettings.Name = "trvSettings"
        Me.trvSettings.NodeConnectorColor = System.Drawing.SystemColors.ControlDark
        UltraTreeNode1.Key = "Display"
        UltraTreeNode1.Text = "Grid Appearance"
        UltraTreeNode1.Visible = False
        UltraTreeNode2.Key = "Display 2"
        UltraTreeNode2.Text = "Dropdown Appearance"
        UltraTreeNode2.Visible = False
        UltraTreeNode5.Key = "Time/Exp"
        UltraTreeNode5.Text = "Time/Expense"
        UltraTreeNode6.Key = "Activity"
        UltraTreeNode6.Text = "Activity"
        UltraTreeNode7.Key = "Templates"
        UltraTreeNode7.Text = "Templates"
        UltraTreeNode8.Key = "Reminders"
        UltraTreeNode8.Text = "Reminders"
        UltraTreeNode9.Key = "Other 1"
        UltraTreeNode9.Text = "Options"
        UltraTreeNode10.Key = "Folders"
        UltraTreeNode10.Text = "Folders"
        UltraTreeNode11.Key = "Misc"
        UltraTreeNode11.Text = "Miscellaneous"
        UltraTreeNode3.Key = "Other 2"
        UltraTreeNode3.Text = "More"
        UltraTreeNode4.Key = "PayPalSettings"
        UltraTreeNode4.Text = "Merchant"
        UltraTreeNode12.Key = "Mail"
        UltraTreeNode12.Text = "Email Settings"
        UltraTreeNode13.Key = "kRules"
        UltraTreeNode13.Text = "Rules"
        UltraTreeNode14.Key = "kAP"
        UltraTreeNode14.Text = "Accounts Payable"
        Me.trvSettings.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode1, UltraTreeNode2, UltraTreeNode5, UltraTreeNode6, UltraTreeNode7, UltraTreeNode8, UltraTreeNode9, UltraTreeNode10, UltraTreeNode11, UltraTreeNode3, UltraTreeNode4, UltraTreeNode12, UltraTreeNode13, UltraTreeNode14})
        Appearance11.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance11.BackColor2 = System.Drawing.Color.Gold
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Override1.ActiveNodeAppearance = Appearance11
        Appearance17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Override1.SelectedNodeAppearance = Appearance17
        Me.trvSettings.Override = Override1
        Me.trvSettings.Size = New System.Drawing.Size(200, 545)
        Me.trvSettings.TabIndex = 0
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.lnkHelp.DisabledLinkColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = Global.BillQuick2011.My.Resources.Resources.DropDown17x17
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(810, 2)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(76, 18)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem8, Me.MenuItem1, Me.MenuItem5, Me.MenuItem6, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "Get Started in BillQuick"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "Backup Database"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "Change Invoice Format"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "Compute Taxes"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "Start/Stop Log Action Records"
        Me.MenuItem5.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "Use Calendars"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "Use Grids"
        '
        'Label134
        '
        Me.Label134.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label134.Location = New System.Drawing.Point(421, 210)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(125, 2)
        Me.Label134.TabIndex = 35
        '
        'UltraComboEditor1
        '
        Me.UltraComboEditor1.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Both Grids and Dropdowns"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Grids Only"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Dropdowns Only"
        Me.UltraComboEditor1.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.UltraComboEditor1.Location = New System.Drawing.Point(429, 160)
        Me.UltraComboEditor1.Name = "UltraComboEditor1"
        Me.UltraComboEditor1.Size = New System.Drawing.Size(166, 21)
        Me.UltraComboEditor1.TabIndex = 11
        Me.UltraComboEditor1.Text = "Both Grids and Dropdowns"
        '
        'Label135
        '
        Me.Label135.BackColor = System.Drawing.Color.Transparent
        Me.Label135.Location = New System.Drawing.Point(333, 164)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(96, 16)
        Me.Label135.TabIndex = 41
        Me.Label135.Text = "Apply Filters To :"
        Me.Label135.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label136
        '
        Me.Label136.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label136.Location = New System.Drawing.Point(447, 146)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(148, 2)
        Me.Label136.TabIndex = 40
        '
        'Label137
        '
        Me.Label137.BackColor = System.Drawing.Color.Transparent
        Me.Label137.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label137.Location = New System.Drawing.Point(331, 138)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(120, 16)
        Me.Label137.TabIndex = 39
        Me.Label137.Text = "Choose Filter Settings:"
        '
        'UltraComboEditor2
        '
        Me.UltraComboEditor2.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem4.DataValue = "ValueListItem0"
        ValueListItem4.DisplayText = "0"
        ValueListItem5.DataValue = "ValueListItem1"
        ValueListItem5.DisplayText = "1"
        ValueListItem6.DataValue = "ValueListItem2"
        ValueListItem6.DisplayText = "2"
        ValueListItem7.DataValue = "ValueListItem3"
        ValueListItem7.DisplayText = "3"
        ValueListItem8.DataValue = "ValueListItem4"
        ValueListItem8.DisplayText = "4"
        ValueListItem9.DataValue = "ValueListItem5"
        ValueListItem9.DisplayText = "5"
        ValueListItem10.DataValue = "ValueListItem6"
        ValueListItem10.DisplayText = "6"
        ValueListItem11.DataValue = "ValueListItem7"
        ValueListItem11.DisplayText = "7"
        ValueListItem12.DataValue = "ValueListItem8"
        ValueListItem12.DisplayText = "8"
        ValueListItem13.DataValue = "ValueListItem9"
        ValueListItem13.DisplayText = "9"
        Me.UltraComboEditor2.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12, ValueListItem13})
        Me.UltraComboEditor2.Location = New System.Drawing.Point(495, 224)
        Me.UltraComboEditor2.Name = "UltraComboEditor2"
        Me.UltraComboEditor2.Size = New System.Drawing.Size(54, 21)
        Me.UltraComboEditor2.TabIndex = 12
        Me.UltraComboEditor2.Text = "2"
        '
        'Label138
        '
        Me.Label138.BackColor = System.Drawing.Color.Transparent
        Me.Label138.Location = New System.Drawing.Point(355, 228)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(138, 16)
        Me.Label138.TabIndex = 36
        Me.Label138.Text = "No. of digits after decimal :"
        '
        'Label139
        '
        Me.Label139.BackColor = System.Drawing.Color.Transparent
        Me.Label139.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label139.Location = New System.Drawing.Point(333, 202)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(92, 16)
        Me.Label139.TabIndex = 34
        Me.Label139.Text = "Decimal Format:"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(64, 66)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(70, 20)
        Me.TextBox1.TabIndex = 0
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    End Sub

End Class
