Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        'cmbWeeklyOn
        '
        Me.cmbWeeklyOn.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cmbWeeklyOn.Location = New System.Drawing.Point(108, 6)
        Me.cmbWeeklyOn.Name = "cmbWeeklyOn"
        Me.cmbWeeklyOn.Size = New System.Drawing.Size(117, 21)
        Me.cmbWeeklyOn.TabIndex = 1
        '
        'cmbDayOn
        '
        Me.cmbDayOn.Location = New System.Drawing.Point(108, 33)
        Me.cmbDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbDayOn.Name = "cmbDayOn"
        Me.cmbDayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbDayOn.TabIndex = 3
        Me.cmbDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optExit
        '
        Me.optExit.Location = New System.Drawing.Point(4, 58)
        Me.optExit.Name = "optExit"
        Me.optExit.Size = New System.Drawing.Size(98, 16)
        Me.optExit.TabIndex = 4
        Me.optExit.Text = "On Exit"
        '
        'optDaily
        '
        Me.optDaily.Location = New System.Drawing.Point(4, 83)
        Me.optDaily.Name = "optDaily"
        Me.optDaily.Size = New System.Drawing.Size(98, 16)
        Me.optDaily.TabIndex = 5
        Me.optDaily.Text = "Daily"
        '
        'optNever
        '
        Me.optNever.Location = New System.Drawing.Point(4, 108)
        Me.optNever.Name = "optNever"
        Me.optNever.Size = New System.Drawing.Size(98, 16)
        Me.optNever.TabIndex = 6
        Me.optNever.Text = "Never"
        '
        'optWeekly
        '
        Me.optWeekly.Checked = True
        Me.optWeekly.Location = New System.Drawing.Point(4, 8)
        Me.optWeekly.Name = "optWeekly"
        Me.optWeekly.Size = New System.Drawing.Size(98, 16)
        Me.optWeekly.TabIndex = 0
        Me.optWeekly.TabStop = True
        Me.optWeekly.Text = "Weekly On:"
        '
        'optMonthly
        '
        Me.optMonthly.Location = New System.Drawing.Point(4, 33)
        Me.optMonthly.Name = "optMonthly"
        Me.optMonthly.Size = New System.Drawing.Size(106, 16)
        Me.optMonthly.TabIndex = 2
        Me.optMonthly.Text = "Monthly On Day:"
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.Label171)
        Me.UltraTabPageControl11.Controls.Add(Me.Label172)
        Me.UltraTabPageControl11.Controls.Add(Me.txtLogLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.Label38)
        Me.UltraTabPageControl11.Controls.Add(Me.btnLogLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.chkLogEvents)
        Me.UltraTabPageControl11.Controls.Add(Me.txtLocbackupdir)
        Me.UltraTabPageControl11.Controls.Add(Me.Label93)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdbackupdir)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdSharedFolder)
        Me.UltraTabPageControl11.Controls.Add(Me.txtSharedFolder)
        Me.UltraTabPageControl11.Controls.Add(Me.Label163)
        Me.UltraTabPageControl11.Controls.Add(Me.Label164)
        Me.UltraTabPageControl11.Controls.Add(Me.Label165)
        Me.UltraTabPageControl11.Controls.Add(Me.Label166)
        Me.UltraTabPageControl11.Controls.Add(Me.cmbCodeList2)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdAutoUpdate)
        Me.UltraTabPageControl11.Controls.Add(Me.txtAutoUpdate)
        Me.UltraTabPageControl11.Controls.Add(Me.Label168)
        Me.UltraTabPageControl11.Controls.Add(Me.Label169)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdPDFFolder)
        Me.UltraTabPageControl11.Controls.Add(Me.txtAutoFolder)
        Me.UltraTabPageControl11.Controls.Add(Me.Label170)
        Me.UltraTabPageControl11.Controls.Add(Me.txtCustomInvoiceTemplateLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.btnCustomInvoiceTemplateFiles)
        Me.UltraTabPageControl11.Controls.Add(Me.Label60)
        Me.UltraTabPageControl11.Controls.Add(Me.txtReportFilesLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.Label101)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdReportDesigner)
        Me.UltraTabPageControl11.Controls.Add(Me.cmdReportFiles)
        Me.UltraTabPageControl11.Controls.Add(Me.txtReportDesignerLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.Label161)
        Me.UltraTabPageControl11.Controls.Add(Me.Label162)
        Me.UltraTabPageControl11.Controls.Add(Me.Label167)
        Me.UltraTabPageControl11.Controls.Add(Me.Label59)
        Me.UltraTabPageControl11.Controls.Add(Me.Label75)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(684, 526)
        '
        'Label171
        '
        Me.Label171.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label171.Location = New System.Drawing.Point(171, 22)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(457, 2)
        Me.Label171.TabIndex = 1
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.BackColor = System.Drawing.Color.Transparent
        Me.Label172.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label172.Location = New System.Drawing.Point(9, 15)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(164, 13)
        Me.Label172.TabIndex = 0
        Me.Label172.Tag = ""
        Me.Label172.Text = "Location of Backup and Log File:"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLogLocation
        '
        Me.txtLogLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogLocation.Location = New System.Drawing.Point(27, 98)
        Me.txtLogLocation.Name = "txtLogLocation"
        Me.txtLogLocation.Size = New System.Drawing.Size(566, 20)
        Me.txtLogLocation.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(27, 83)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(91, 13)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "Log file Location :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLogLocation
        '
        Me.btnLogLocation.BackColor = System.Drawing.Color.Transparent
        Me.btnLogLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLogLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogLocation.Image = My.Resources.Resources.Browse16x16
        Me.btnLogLocation.Location = New System.Drawing.Point(604, 98)
        Me.btnLogLocation.Name = "btnLogLocation"
        Me.btnLogLocation.Size = New System.Drawing.Size(24, 20)
        Me.btnLogLocation.TabIndex = 8
        Me.btnLogLocation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.btnLogLocation, "Browse")
        Me.btnLogLocation.UseVisualStyleBackColor = False
        '
        'chkLogEvents
        '
        Me.chkLogEvents.AutoSize = True
        Me.chkLogEvents.BackColor = System.Drawing.Color.Transparent
        Me.chkLogEvents.Location = New System.Drawing.Point(124, 81)
        Me.chkLogEvents.Name = "chkLogEvents"
        Me.chkLogEvents.Size = New System.Drawing.Size(199, 17)
        Me.chkLogEvents.TabIndex = 6
        Me.chkLogEvents.Text = "Automatically log actions to a log file."
        Me.chkLogEvents.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkLogEvents.UseVisualStyleBackColor = False
        '
        'txtLocbackupdir
        '
        Me.txtLocbackupdir.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocbackupdir.Location = New System.Drawing.Point(27, 53)
        Me.txtLocbackupdir.Name = "txtLocbackupdir"
        Me.txtLocbackupdir.Size = New System.Drawing.Size(566, 20)
        Me.txtLocbackupdir.TabIndex = 3
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Location = New System.Drawing.Point(27, 38)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(79, 13)
        Me.Label93.TabIndex = 2
        Me.Label93.Text = "Backup Folder:"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdbackupdir
        '
        Me.cmdbackupdir.BackColor = System.Drawing.Color.Transparent
        Me.cmdbackupdir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdbackupdir.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbackupdir.Image = My.Resources.Resources.Browse16x16
        Me.cmdbackupdir.Location = New System.Drawing.Point(604, 53)
        Me.cmdbackupdir.Name = "cmdbackupdir"
        Me.cmdbackupdir.Size = New System.Drawing.Size(24, 20)
        Me.cmdbackupdir.TabIndex = 4
        Me.cmdbackupdir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.cmdbackupdir, "Browse")
        Me.cmdbackupdir.UseVisualStyleBackColor = False
        '
        'cmdSharedFolder
        '
        Me.cmdSharedFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdSharedFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSharedFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSharedFolder.Image = My.Resources.Resources.Browse16x16
        Me.cmdSharedFolder.Location = New System.Drawing.Point(604, 388)
        Me.cmdSharedFolder.Name = "cmdSharedFolder"
        Me.cmdSharedFolder.Size = New System.Drawing.Size(24, 20)
        Me.cmdSharedFolder.TabIndex = 29
        Me.cmdSharedFolder.UseVisualStyleBackColor = False
        '
        'txtSharedFolder
        '
        Me.txtSharedFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtSharedFolder.Location = New System.Drawing.Point(27, 388)
        Me.txtSharedFolder.Name = "txtSharedFolder"
        Me.txtSharedFolder.Size = New System.Drawing.Size(566, 20)
        Me.txtSharedFolder.TabIndex = 28
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.BackColor = System.Drawing.Color.Transparent
        Me.Label163.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label163.Location = New System.Drawing.Point(9, 351)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(122, 13)
        Me.Label163.TabIndex = 25
        Me.Label163.Text = "Location of Linked Files:"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label164
        '
        Me.Label164.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label164.Location = New System.Drawing.Point(95, 359)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(533, 2)
        Me.Label164.TabIndex = 26
        '
        'Label165
        '
        Me.Label165.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label165.Location = New System.Drawing.Point(191, 427)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(437, 2)
        Me.Label165.TabIndex = 31
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.BackColor = System.Drawing.Color.Transparent
        Me.Label166.Location = New System.Drawing.Point(299, 474)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(83, 13)
        Me.Label166.TabIndex = 34
        Me.Label166.Text = "Available Fields:"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCodeList2
        '
        Me.cmbCodeList2.CausesValidation = False
        Me.cmbCodeList2.Location = New System.Drawing.Point(388, 470)
        Me.cmbCodeList2.Name = "cmbCodeList2"
        Me.cmbCodeList2.Size = New System.Drawing.Size(205, 21)
        Me.cmbCodeList2.TabIndex = 35
        Me.cmbCodeList2.Text = "Select . . ."
        '
        'cmdAutoUpdate
        '
        Me.cmdAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.cmdAutoUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoUpdate.Image = My.Resources.Resources.Browse16x16
        Me.cmdAutoUpdate.Location = New System.Drawing.Point(604, 320)
        Me.cmdAutoUpdate.Name = "cmdAutoUpdate"
        Me.cmdAutoUpdate.Size = New System.Drawing.Size(24, 20)
        Me.cmdAutoUpdate.TabIndex = 24
        Me.cmdAutoUpdate.UseVisualStyleBackColor = False
        '
        'txtAutoUpdate
        '
        Me.txtAutoUpdate.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoUpdate.Location = New System.Drawing.Point(27, 320)
        Me.txtAutoUpdate.Name = "txtAutoUpdate"
        Me.txtAutoUpdate.Size = New System.Drawing.Size(566, 20)
        Me.txtAutoUpdate.TabIndex = 23
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.BackColor = System.Drawing.Color.Transparent
        Me.Label168.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label168.Location = New System.Drawing.Point(9, 283)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(150, 13)
        Me.Label168.TabIndex = 20
        Me.Label168.Text = "Location of Auto Update Files:"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label169
        '
        Me.Label169.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label169.Location = New System.Drawing.Point(97, 291)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(533, 2)
        Me.Label169.TabIndex = 21
        '
        'cmdPDFFolder
        '
        Me.cmdPDFFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdPDFFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPDFFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPDFFolder.Image = My.Resources.Resources.Browse16x16
        Me.cmdPDFFolder.Location = New System.Drawing.Point(604, 443)
        Me.cmdPDFFolder.Name = "cmdPDFFolder"
        Me.cmdPDFFolder.Size = New System.Drawing.Size(24, 20)
        Me.cmdPDFFolder.TabIndex = 33
        Me.cmdPDFFolder.UseVisualStyleBackColor = False
        '
        'txtAutoFolder
        '
        Me.txtAutoFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoFolder.Location = New System.Drawing.Point(27, 443)
        Me.txtAutoFolder.Name = "txtAutoFolder"
        Me.txtAutoFolder.Size = New System.Drawing.Size(566, 20)
        Me.txtAutoFolder.TabIndex = 32
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.BackColor = System.Drawing.Color.Transparent
        Me.Label170.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label170.Location = New System.Drawing.Point(9, 420)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(163, 13)
        Me.Label170.TabIndex = 30
        Me.Label170.Tag = ""
        Me.Label170.Text = "Location of Folders for PDF Files:"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCustomInvoiceTemplateLocation
        '
        Me.txtCustomInvoiceTemplateLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustomInvoiceTemplateLocation.Location = New System.Drawing.Point(27, 249)
        Me.txtCustomInvoiceTemplateLocation.Name = "txtCustomInvoiceTemplateLocation"
        Me.txtCustomInvoiceTemplateLocation.Size = New System.Drawing.Size(566, 20)
        Me.txtCustomInvoiceTemplateLocation.TabIndex = 18
        '
        'btnCustomInvoiceTemplateFiles
        '
        Me.btnCustomInvoiceTemplateFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnCustomInvoiceTemplateFiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCustomInvoiceTemplateFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomInvoiceTemplateFiles.Image = My.Resources.Resources.Browse16x16
        Me.btnCustomInvoiceTemplateFiles.Location = New System.Drawing.Point(604, 249)
        Me.btnCustomInvoiceTemplateFiles.Name = "btnCustomInvoiceTemplateFiles"
        Me.btnCustomInvoiceTemplateFiles.Size = New System.Drawing.Size(24, 20)
        Me.btnCustomInvoiceTemplateFiles.TabIndex = 19
        Me.btnCustomInvoiceTemplateFiles.UseVisualStyleBackColor = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label60.Location = New System.Drawing.Point(9, 129)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(103, 13)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "Location of Reports:"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReportFilesLocation
        '
        Me.txtReportFilesLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportFilesLocation.Location = New System.Drawing.Point(27, 164)
        Me.txtReportFilesLocation.Name = "txtReportFilesLocation"
        Me.txtReportFilesLocation.Size = New System.Drawing.Size(566, 20)
        Me.txtReportFilesLocation.TabIndex = 12
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Location = New System.Drawing.Point(27, 149)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(66, 13)
        Me.Label101.TabIndex = 11
        Me.Label101.Text = "Report Files:"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdReportDesigner
        '
        Me.cmdReportDesigner.BackColor = System.Drawing.Color.Transparent
        Me.cmdReportDesigner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdReportDesigner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReportDesigner.Image = My.Resources.Resources.Browse16x16
        Me.cmdReportDesigner.Location = New System.Drawing.Point(604, 205)
        Me.cmdReportDesigner.Name = "cmdReportDesigner"
        Me.cmdReportDesigner.Size = New System.Drawing.Size(24, 20)
        Me.cmdReportDesigner.TabIndex = 16
        Me.cmdReportDesigner.UseVisualStyleBackColor = False
        '
        'cmdReportFiles
        '
        Me.cmdReportFiles.BackColor = System.Drawing.Color.Transparent
        Me.cmdReportFiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdReportFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReportFiles.Image = My.Resources.Resources.Browse16x16
        Me.cmdReportFiles.Location = New System.Drawing.Point(604, 164)
        Me.cmdReportFiles.Name = "cmdReportFiles"
        Me.cmdReportFiles.Size = New System.Drawing.Size(24, 20)
        Me.cmdReportFiles.TabIndex = 13
        Me.cmdReportFiles.UseVisualStyleBackColor = False
        '
        'txtReportDesignerLocation
        '
        Me.txtReportDesignerLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportDesignerLocation.Location = New System.Drawing.Point(27, 205)
        Me.txtReportDesignerLocation.Name = "txtReportDesignerLocation"
        Me.txtReportDesignerLocation.Size = New System.Drawing.Size(566, 20)
        Me.txtReportDesignerLocation.TabIndex = 15
        '
        'Label161
        '
        Me.Label161.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label161.Location = New System.Drawing.Point(75, 137)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(553, 2)
        Me.Label161.TabIndex = 10
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.BackColor = System.Drawing.Color.Transparent
        Me.Label162.Location = New System.Drawing.Point(27, 373)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(150, 13)
        Me.Label162.TabIndex = 27
        Me.Label162.Text = "Shared Folder for Linked Files:"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.BackColor = System.Drawing.Color.Transparent
        Me.Label167.Location = New System.Drawing.Point(27, 305)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(119, 13)
        Me.Label167.TabIndex = 22
        Me.Label167.Text = "Automatic Update Files:"
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(27, 234)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(100, 13)
        Me.Label59.TabIndex = 17
        Me.Label59.Text = "Invoice Templates :"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Location = New System.Drawing.Point(27, 190)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(87, 13)
        Me.Label75.TabIndex = 14
        Me.Label75.Text = "Report Designer:"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(684, 526)
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmbMaximumRecords)
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.Label80)
        Me.GroupBox4.Controls.Add(Me.Label89)
        Me.GroupBox4.Controls.Add(Me.txtAutoRuns)
        Me.GroupBox4.Controls.Add(Me.Label79)
        Me.GroupBox4.Controls.Add(Me.txtMinInvAmt)
        Me.GroupBox4.Controls.Add(Me.txtAgingPr)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 380)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(672, 140)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Miscellaneous:"
        '
        'cmbMaximumRecords
        '
        Me.cmbMaximumRecords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaximumRecords.FormattingEnabled = True
        Me.cmbMaximumRecords.Items.AddRange(New Object() {"100000", "150000", "200000", "300000", "400000", "450000", "500000", "550000", "600000", "650000", "700000", "750000", "800000", "1000000"})
        Me.cmbMaximumRecords.Location = New System.Drawing.Point(514, 56)
        Me.cmbMaximumRecords.Name = "cmbMaximumRecords"
        Me.cmbMaximumRecords.Size = New System.Drawing.Size(147, 21)
        Me.cmbMaximumRecords.TabIndex = 8
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Location = New System.Drawing.Point(519, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(136, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Maximum Records to Load:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Location = New System.Drawing.Point(45, 32)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(70, 13)
        Me.Label80.TabIndex = 0
        Me.Label80.Text = "Aging Period:"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Location = New System.Drawing.Point(23, 98)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(186, 13)
        Me.Label89.TabIndex = 4
        Me.Label89.Text = "Number of uses prior to running repair:"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label89.Visible = False
        '
        'txtAutoRuns
        '
        Me.txtAutoRuns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoRuns.Location = New System.Drawing.Point(226, 96)
        Me.txtAutoRuns.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtAutoRuns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAutoRuns.Name = "txtAutoRuns"
        Me.txtAutoRuns.Size = New System.Drawing.Size(55, 20)
        Me.txtAutoRuns.TabIndex = 5
        Me.txtAutoRuns.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAutoRuns.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtAutoRuns.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Location = New System.Drawing.Point(170, 32)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(106, 13)
        Me.Label79.TabIndex = 2
        Me.Label79.Text = "Minimum Bill Amount:"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMinInvAmt
        '
        Me.txtMinInvAmt.Location = New System.Drawing.Point(166, 56)
        Me.txtMinInvAmt.Name = "txtMinInvAmt"
        Me.txtMinInvAmt.Size = New System.Drawing.Size(115, 20)
        Me.txtMinInvAmt.TabIndex = 3
        Me.txtMinInvAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAgingPr
        '
        Me.txtAgingPr.Location = New System.Drawing.Point(23, 56)
        Me.txtAgingPr.Name = "txtAgingPr"
        Me.txtAgingPr.Size = New System.Drawing.Size(115, 20)
        Me.txtAgingPr.TabIndex = 1
        Me.txtAgingPr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblUserID)
        Me.GroupBox2.Controls.Add(Me.txtNewPwd1)
        Me.GroupBox2.Controls.Add(Me.txtNewPwd2)
        Me.GroupBox2.Controls.Add(Me.txtOldPwd)
        Me.GroupBox2.Controls.Add(Me.cmdChange)
        Me.GroupBox2.Controls.Add(Me.Label98)
        Me.GroupBox2.Controls.Add(Me.Label96)
        Me.GroupBox2.Controls.Add(Me.Label97)
        Me.GroupBox2.Location = New System.Drawing.Point(502, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(182, 354)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Database Password : "
        '
        'lblUserID
        '
        Me.lblUserID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUserID.Location = New System.Drawing.Point(29, 168)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(134, 75)
        Me.lblUserID.TabIndex = 7
        Me.lblUserID.Visible = False
        '
        'txtNewPwd1
        '
        Me.txtNewPwd1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtNewPwd1.Location = New System.Drawing.Point(29, 44)
        Me.txtNewPwd1.Name = "txtNewPwd1"
        Me.txtNewPwd1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd1.Size = New System.Drawing.Size(134, 20)
        Me.txtNewPwd1.TabIndex = 3
        '
        'txtNewPwd2
        '
        Me.txtNewPwd2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtNewPwd2.Location = New System.Drawing.Point(29, 88)
        Me.txtNewPwd2.Name = "txtNewPwd2"
        Me.txtNewPwd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd2.Size = New System.Drawing.Size(134, 20)
        Me.txtNewPwd2.TabIndex = 5
        '
        'txtOldPwd
        '
        Me.txtOldPwd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOldPwd.Location = New System.Drawing.Point(29, -27)
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPwd.Size = New System.Drawing.Size(134, 20)
        Me.txtOldPwd.TabIndex = 1
        '
        'cmdChange
        '
        Me.cmdChange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.Image = My.Resources.Resources.ChangePassword
        Me.cmdChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChange.Location = New System.Drawing.Point(73, 113)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(90, 35)
        Me.cmdChange.TabIndex = 6
        Me.cmdChange.Text = "Chan&ge "
        Me.cmdChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdChange, "Click to change password")
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'Label98
        '
        Me.Label98.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label98.Location = New System.Drawing.Point(29, 72)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(134, 16)
        Me.Label98.TabIndex = 4
        Me.Label98.Text = "New Password (verify) :"
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label96.Location = New System.Drawing.Point(29, -43)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(134, 16)
        Me.Label96.TabIndex = 0
        Me.Label96.Text = "Current Password:"
        '
        'Label97
        '
        Me.Label97.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label97.Location = New System.Drawing.Point(29, 26)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(134, 16)
        Me.Label97.TabIndex = 2
        Me.Label97.Text = "New Password:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label199)
        Me.GroupBox1.Controls.Add(Me.Label192)
        Me.GroupBox1.Controls.Add(Me.Label78)
        Me.GroupBox1.Controls.Add(Me.lblSufix)
        Me.GroupBox1.Controls.Add(Me.lblInvoiceNumber)
        Me.GroupBox1.Controls.Add(Me.lblPrefix)
        Me.GroupBox1.Controls.Add(Me.txtSufix)
        Me.GroupBox1.Controls.Add(Me.lblLastPurchaseOrderNo)
        Me.GroupBox1.Controls.Add(Me.Label100)
        Me.GroupBox1.Controls.Add(Me.lblLastVendorBillNumber)
        Me.GroupBox1.Controls.Add(Me.chkRetainerInvoiceNumber)
        Me.GroupBox1.Controls.Add(Me.txtPrefix)
        Me.GroupBox1.Controls.Add(Me.chkAutoIncrementPO)
        Me.GroupBox1.Controls.Add(Me.txtRetainerInvoiceNumber)
        Me.GroupBox1.Controls.Add(Me.txtLastPurchaseOrderNo)
        Me.GroupBox1.Controls.Add(Me.chkAutoIncrementVendorBill)
        Me.GroupBox1.Controls.Add(Me.txtLastVendorBillNumber)
        Me.GroupBox1.Controls.Add(Me.chkAutoInvoiceNum)
        Me.GroupBox1.Controls.Add(Me.txtLastProjectID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkAutoProjectID)
        Me.GroupBox1.Controls.Add(Me.txtLastInvNum)
        Me.GroupBox1.Controls.Add(Me.Label91)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(486, 354)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = ""
        Me.GroupBox1.Text = "Auto Increment"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(368, 240)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(75, 13)
        Me.Label199.TabIndex = 19
        Me.Label199.Text = "e.g. PO{1000}"
        Me.Label199.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(368, 183)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(74, 13)
        Me.Label192.TabIndex = 19
        Me.Label192.Text = "e.g. VB{0078}"
        Me.Label192.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label78.Location = New System.Drawing.Point(20, 24)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(248, 13)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "Enter value to be incremented within curly brackets"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSufix
        '
        Me.lblSufix.AutoSize = True
        Me.lblSufix.Location = New System.Drawing.Point(252, 299)
        Me.lblSufix.Name = "lblSufix"
        Me.lblSufix.Size = New System.Drawing.Size(36, 13)
        Me.lblSufix.TabIndex = 17
        Me.lblSufix.Tag = ""
        Me.lblSufix.Text = "Suffix:"
        Me.lblSufix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInvoiceNumber
        '
        Me.lblInvoiceNumber.AutoSize = True
        Me.lblInvoiceNumber.Location = New System.Drawing.Point(137, 299)
        Me.lblInvoiceNumber.Name = "lblInvoiceNumber"
        Me.lblInvoiceNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblInvoiceNumber.TabIndex = 15
        Me.lblInvoiceNumber.Tag = ""
        Me.lblInvoiceNumber.Text = "Invoice Number:"
        Me.lblInvoiceNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrefix
        '
        Me.lblPrefix.AutoSize = True
        Me.lblPrefix.Location = New System.Drawing.Point(23, 299)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(36, 13)
        Me.lblPrefix.TabIndex = 13
        Me.lblPrefix.Tag = ""
        Me.lblPrefix.Text = "Prefix:"
        Me.lblPrefix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSufix
        '
        Me.txtSufix.Location = New System.Drawing.Point(254, 321)
        Me.txtSufix.MaxLength = 7
        Me.txtSufix.Name = "txtSufix"
        Me.txtSufix.Size = New System.Drawing.Size(108, 20)
        Me.txtSufix.TabIndex = 18
        '
        'lblLastPurchaseOrderNo
        '
        Me.lblLastPurchaseOrderNo.BackColor = System.Drawing.Color.Transparent
        Me.lblLastPurchaseOrderNo.Location = New System.Drawing.Point(23, 220)
        Me.lblLastPurchaseOrderNo.Name = "lblLastPurchaseOrderNo"
        Me.lblLastPurchaseOrderNo.Size = New System.Drawing.Size(198, 13)
        Me.lblLastPurchaseOrderNo.TabIndex = 9
        Me.lblLastPurchaseOrderNo.Text = "Last Purchase Order #:"
        Me.lblLastPurchaseOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Location = New System.Drawing.Point(23, 279)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(98, 13)
        Me.Label100.TabIndex = 12
        Me.Label100.Text = "Retainer Invoice #:"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastVendorBillNumber
        '
        Me.lblLastVendorBillNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblLastVendorBillNumber.Location = New System.Drawing.Point(23, 163)
        Me.lblLastVendorBillNumber.Name = "lblLastVendorBillNumber"
        Me.lblLastVendorBillNumber.Size = New System.Drawing.Size(198, 13)
        Me.lblLastVendorBillNumber.TabIndex = 9
        Me.lblLastVendorBillNumber.Text = "Last Vendor Bill #:"
        Me.lblLastVendorBillNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRetainerInvoiceNumber
        '
        Me.chkRetainerInvoiceNumber.AutoSize = True
        Me.chkRetainerInvoiceNumber.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkRetainerInvoiceNumber.Location = New System.Drawing.Point(369, 103)
        Me.chkRetainerInvoiceNumber.Name = "chkRetainerInvoiceNumber"
        Me.chkRetainerInvoiceNumber.Size = New System.Drawing.Size(15, 14)
        Me.chkRetainerInvoiceNumber.TabIndex = 6
        Me.chkRetainerInvoiceNumber.Visible = False
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(26, 321)
        Me.txtPrefix.MaxLength = 7
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(108, 20)
        Me.txtPrefix.TabIndex = 14
        '
        'chkAutoIncrementPO
        '
        Me.chkAutoIncrementPO.AutoSize = True
        Me.chkAutoIncrementPO.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkAutoIncrementPO.Location = New System.Drawing.Point(369, 221)
        Me.chkAutoIncrementPO.Name = "chkAutoIncrementPO"
        Me.chkAutoIncrementPO.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoIncrementPO.TabIndex = 11
        Me.chkAutoIncrementPO.Visible = False
        '
        'txtRetainerInvoiceNumber
        '
        Me.txtRetainerInvoiceNumber.Location = New System.Drawing.Point(140, 321)
        Me.txtRetainerInvoiceNumber.MaxLength = 7
        Me.txtRetainerInvoiceNumber.Name = "txtRetainerInvoiceNumber"
        Me.txtRetainerInvoiceNumber.Size = New System.Drawing.Size(108, 20)
        Me.txtRetainerInvoiceNumber.TabIndex = 16
        Me.txtRetainerInvoiceNumber.Text = "1000"
        '
        'txtLastPurchaseOrderNo
        '
        Me.txtLastPurchaseOrderNo.Location = New System.Drawing.Point(23, 236)
        Me.txtLastPurchaseOrderNo.MaxLength = 52
        Me.txtLastPurchaseOrderNo.Name = "txtLastPurchaseOrderNo"
        Me.txtLastPurchaseOrderNo.Size = New System.Drawing.Size(339, 20)
        Me.txtLastPurchaseOrderNo.TabIndex = 10
        Me.txtLastPurchaseOrderNo.Text = "{1000}"
        '
        'chkAutoIncrementVendorBill
        '
        Me.chkAutoIncrementVendorBill.AutoSize = True
        Me.chkAutoIncrementVendorBill.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkAutoIncrementVendorBill.Location = New System.Drawing.Point(369, 164)
        Me.chkAutoIncrementVendorBill.Name = "chkAutoIncrementVendorBill"
        Me.chkAutoIncrementVendorBill.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoIncrementVendorBill.TabIndex = 11
        Me.chkAutoIncrementVendorBill.Visible = False
        '
        'txtLastVendorBillNumber
        '
        Me.txtLastVendorBillNumber.Location = New System.Drawing.Point(23, 179)
        Me.txtLastVendorBillNumber.MaxLength = 52
        Me.txtLastVendorBillNumber.Name = "txtLastVendorBillNumber"
        Me.txtLastVendorBillNumber.Size = New System.Drawing.Size(339, 20)
        Me.txtLastVendorBillNumber.TabIndex = 10
        Me.txtLastVendorBillNumber.Text = "{1000}"
        '
        'chkAutoInvoiceNum
        '
        Me.chkAutoInvoiceNum.AutoSize = True
        Me.chkAutoInvoiceNum.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkAutoInvoiceNum.Location = New System.Drawing.Point(369, 41)
        Me.chkAutoInvoiceNum.Name = "chkAutoInvoiceNum"
        Me.chkAutoInvoiceNum.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoInvoiceNum.TabIndex = 3
        Me.chkAutoInvoiceNum.Visible = False
        '
        'txtLastProjectID
        '
        Me.txtLastProjectID.Location = New System.Drawing.Point(23, 120)
        Me.txtLastProjectID.MaxLength = 54
        Me.txtLastProjectID.Name = "txtLastProjectID"
        Me.txtLastProjectID.Size = New System.Drawing.Size(336, 20)
        Me.txtLastProjectID.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(366, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "e.g. 2003-{0078}-R"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutoProjectID
        '
        Me.chkAutoProjectID.Location = New System.Drawing.Point(23, 102)
        Me.chkAutoProjectID.Name = "chkAutoProjectID"
        Me.chkAutoProjectID.Size = New System.Drawing.Size(277, 17)
        Me.chkAutoProjectID.TabIndex = 5
        Me.chkAutoProjectID.Text = "Last Project Code:"
        '
        'txtLastInvNum
        '
        Me.txtLastInvNum.Location = New System.Drawing.Point(23, 58)
        Me.txtLastInvNum.Name = "txtLastInvNum"
        Me.txtLastInvNum.Size = New System.Drawing.Size(336, 20)
        Me.txtLastInvNum.TabIndex = 2
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(23, 39)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(281, 16)
        Me.Label91.TabIndex = 1
        Me.Label91.Text = "Last Printed Invoice #:"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(366, 61)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(82, 13)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "e.g. DES{1000}"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.txtURLCurrencyExchangeRates)
        Me.UltraTabPageControl7.Controls.Add(Me.cmbFontList)
        Me.UltraTabPageControl7.Controls.Add(Me.cmbFontSize)
        Me.UltraTabPageControl7.Controls.Add(Me.rtxtMemoFontSample)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMETCeiling)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMETCT)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMSTCT)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMSTCeiling)
        Me.UltraTabPageControl7.Controls.Add(Me.Label127)
        Me.UltraTabPageControl7.Controls.Add(Me.chkMemoFont)
        Me.UltraTabPageControl7.Controls.Add(Me.Label211)
        Me.UltraTabPageControl7.Controls.Add(Me.Label51)
        Me.UltraTabPageControl7.Controls.Add(Me.Label210)
        Me.UltraTabPageControl7.Controls.Add(Me.Label50)
        Me.UltraTabPageControl7.Controls.Add(Me.cmdApplyTaxes)
        Me.UltraTabPageControl7.Controls.Add(Me.Label45)
        Me.UltraTabPageControl7.Controls.Add(Me.Label46)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMET)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMETAT)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMSTAT)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMST)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax1)
        Me.UltraTabPageControl7.Controls.Add(Me.Label39)
        Me.UltraTabPageControl7.Controls.Add(Me.Label40)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax2)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax3)
        Me.UltraTabPageControl7.Controls.Add(Me.Label42)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax2)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax3)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax1)
        Me.UltraTabPageControl7.Controls.Add(Me.Label41)
        Me.UltraTabPageControl7.Controls.Add(Me.Label43)

    End Sub

End Class
