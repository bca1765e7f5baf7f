Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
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
        Me.Label32.Location = New System.Drawing.Point(365, 212)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(58, 16)
        Me.Label32.TabIndex = 55
        Me.Label32.Text = "Percent:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(365, 244)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 16)
        Me.Label33.TabIndex = 58
        Me.Label33.Text = "Recurring:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(365, 180)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 16)
        Me.Label34.TabIndex = 52
        Me.Label34.Text = "Overhead:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(365, 55)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(58, 16)
        Me.Label35.TabIndex = 40
        Me.Label35.Text = "Fixed:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(365, 84)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(58, 16)
        Me.Label36.TabIndex = 43
        Me.Label36.Text = "Hourly:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdDIFix
        '
        Me.cmdDIFix.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIFix.FlatAppearance.BorderSize = 0
        Me.cmdDIFix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIFix.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIFix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIFix.Location = New System.Drawing.Point(302, 50)
        Me.cmdDIFix.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIFix.Name = "cmdDIFix"
        Me.cmdDIFix.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIFix.TabIndex = 4
        Me.ToolTipSYS.SetToolTip(Me.cmdDIFix, "Browse the Invoice Template List")
        Me.cmdDIFix.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.Label117)
        Me.UltraTabPageControl9.Controls.Add(Me.Panel4)
        Me.UltraTabPageControl9.Controls.Add(Me.Label115)
        Me.UltraTabPageControl9.Controls.Add(Me.Panel3)
        Me.UltraTabPageControl9.Controls.Add(Me.Label112)
        Me.UltraTabPageControl9.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl9.Controls.Add(Me.Label53)
        Me.UltraTabPageControl9.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(684, 526)
        '
        'Label117
        '
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label117.Location = New System.Drawing.Point(339, 20)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(122, 16)
        Me.Label117.TabIndex = 10
        Me.Label117.Text = "MYOB Sync Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label117, "Office Accounting Sync Reminder")
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.cmbMYOBWeeklyOn)
        Me.Panel4.Controls.Add(Me.optMYOBStartup)
        Me.Panel4.Controls.Add(Me.cmbMYOBDayOn)
        Me.Panel4.Controls.Add(Me.optMYOBExit)
        Me.Panel4.Controls.Add(Me.optMYOBDaily)
        Me.Panel4.Controls.Add(Me.optMYOBNever)
        Me.Panel4.Controls.Add(Me.optMYOBWeekly)
        Me.Panel4.Controls.Add(Me.optMYOBMonthly)
        Me.Panel4.Location = New System.Drawing.Point(357, 42)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(249, 167)
        Me.Panel4.TabIndex = 0
        '
        'cmbMYOBWeeklyOn
        '
        Me.cmbMYOBWeeklyOn.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbMYOBWeeklyOn.Location = New System.Drawing.Point(127, 5)
        Me.cmbMYOBWeeklyOn.Name = "cmbMYOBWeeklyOn"
        Me.cmbMYOBWeeklyOn.Size = New System.Drawing.Size(117, 21)
        Me.cmbMYOBWeeklyOn.TabIndex = 1
        '
        'optMYOBStartup
        '
        Me.optMYOBStartup.Location = New System.Drawing.Point(21, 91)
        Me.optMYOBStartup.Name = "optMYOBStartup"
        Me.optMYOBStartup.Size = New System.Drawing.Size(78, 16)
        Me.optMYOBStartup.TabIndex = 5
        Me.optMYOBStartup.Text = "On Startup"
        '
        'cmbMYOBDayOn
        '
        Me.cmbMYOBDayOn.Location = New System.Drawing.Point(127, 33)
        Me.cmbMYOBDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbMYOBDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbMYOBDayOn.Name = "cmbMYOBDayOn"
        Me.cmbMYOBDayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbMYOBDayOn.TabIndex = 3
        Me.cmbMYOBDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbMYOBDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optMYOBExit
        '
        Me.optMYOBExit.Location = New System.Drawing.Point(21, 63)
        Me.optMYOBExit.Name = "optMYOBExit"
        Me.optMYOBExit.Size = New System.Drawing.Size(59, 16)
        Me.optMYOBExit.TabIndex = 4
        Me.optMYOBExit.Text = "On Exit"
        '
        'optMYOBDaily
        '
        Me.optMYOBDaily.Location = New System.Drawing.Point(21, 119)
        Me.optMYOBDaily.Name = "optMYOBDaily"
        Me.optMYOBDaily.Size = New System.Drawing.Size(51, 16)
        Me.optMYOBDaily.TabIndex = 6
        Me.optMYOBDaily.Text = "Daily"
        '
        'optMYOBNever
        '
        Me.optMYOBNever.Location = New System.Drawing.Point(21, 147)
        Me.optMYOBNever.Name = "optMYOBNever"
        Me.optMYOBNever.Size = New System.Drawing.Size(59, 16)
        Me.optMYOBNever.TabIndex = 7
        Me.optMYOBNever.Text = "Never"
        '
        'optMYOBWeekly
        '
        Me.optMYOBWeekly.Checked = True
        Me.optMYOBWeekly.Location = New System.Drawing.Point(21, 7)
        Me.optMYOBWeekly.Name = "optMYOBWeekly"
        Me.optMYOBWeekly.Size = New System.Drawing.Size(98, 16)
        Me.optMYOBWeekly.TabIndex = 0
        Me.optMYOBWeekly.TabStop = True
        Me.optMYOBWeekly.Text = "Weekly On:"
        '
        'optMYOBMonthly
        '
        Me.optMYOBMonthly.Location = New System.Drawing.Point(21, 35)
        Me.optMYOBMonthly.Name = "optMYOBMonthly"
        Me.optMYOBMonthly.Size = New System.Drawing.Size(106, 16)
        Me.optMYOBMonthly.TabIndex = 2
        Me.optMYOBMonthly.Text = "Monthly On Day:"
        '
        'Label115
        '
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label115.Location = New System.Drawing.Point(9, 222)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(142, 16)
        Me.Label115.TabIndex = 7
        Me.Label115.Text = "Peachtree Sync Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label115, "Office Accounting Sync Reminder")
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.cmbPTWeeklyOn)
        Me.Panel3.Controls.Add(Me.optPTStartup)
        Me.Panel3.Controls.Add(Me.cmbPTDayOn)
        Me.Panel3.Controls.Add(Me.optPTExit)
        Me.Panel3.Controls.Add(Me.optPTDaily)
        Me.Panel3.Controls.Add(Me.optPTNever)
        Me.Panel3.Controls.Add(Me.optPTWeekly)
        Me.Panel3.Controls.Add(Me.optPTMonthly)
        Me.Panel3.Location = New System.Drawing.Point(27, 244)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(249, 177)
        Me.Panel3.TabIndex = 9
        '
        'cmbPTWeeklyOn
        '
        Me.cmbPTWeeklyOn.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbPTWeeklyOn.Location = New System.Drawing.Point(125, 5)
        Me.cmbPTWeeklyOn.Name = "cmbPTWeeklyOn"
        Me.cmbPTWeeklyOn.Size = New System.Drawing.Size(117, 21)
        Me.cmbPTWeeklyOn.TabIndex = 1
        '
        'optPTStartup
        '
        Me.optPTStartup.Location = New System.Drawing.Point(21, 91)
        Me.optPTStartup.Name = "optPTStartup"
        Me.optPTStartup.Size = New System.Drawing.Size(78, 16)
        Me.optPTStartup.TabIndex = 5
        Me.optPTStartup.Text = "On Startup"
        '
        'cmbPTDayOn
        '
        Me.cmbPTDayOn.Location = New System.Drawing.Point(125, 33)
        Me.cmbPTDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbPTDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbPTDayOn.Name = "cmbPTDayOn"
        Me.cmbPTDayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbPTDayOn.TabIndex = 3
        Me.cmbPTDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbPTDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optPTExit
        '
        Me.optPTExit.Location = New System.Drawing.Point(21, 63)
        Me.optPTExit.Name = "optPTExit"
        Me.optPTExit.Size = New System.Drawing.Size(59, 16)
        Me.optPTExit.TabIndex = 4
        Me.optPTExit.Text = "On Exit"
        '
        'optPTDaily
        '
        Me.optPTDaily.Location = New System.Drawing.Point(21, 119)
        Me.optPTDaily.Name = "optPTDaily"
        Me.optPTDaily.Size = New System.Drawing.Size(51, 16)
        Me.optPTDaily.TabIndex = 6
        Me.optPTDaily.Text = "Daily"
        '
        'optPTNever
        '
        Me.optPTNever.Location = New System.Drawing.Point(21, 147)
        Me.optPTNever.Name = "optPTNever"
        Me.optPTNever.Size = New System.Drawing.Size(59, 16)
        Me.optPTNever.TabIndex = 7
        Me.optPTNever.Text = "Never"
        '
        'optPTWeekly
        '
        Me.optPTWeekly.Checked = True
        Me.optPTWeekly.Location = New System.Drawing.Point(21, 7)
        Me.optPTWeekly.Name = "optPTWeekly"
        Me.optPTWeekly.Size = New System.Drawing.Size(98, 16)
        Me.optPTWeekly.TabIndex = 0
        Me.optPTWeekly.TabStop = True
        Me.optPTWeekly.Text = "Weekly On:"
        '
        'optPTMonthly
        '
        Me.optPTMonthly.Location = New System.Drawing.Point(21, 35)
        Me.optPTMonthly.Name = "optPTMonthly"
        Me.optPTMonthly.Size = New System.Drawing.Size(106, 16)
        Me.optPTMonthly.TabIndex = 2
        Me.optPTMonthly.Text = "Monthly On Day:"
        '
        'Label112
        '
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label112.Location = New System.Drawing.Point(339, 222)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(114, 16)
        Me.Label112.TabIndex = 4
        Me.Label112.Text = "OA Sync Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label112, "Office Accounting Sync Reminder")
        Me.Label112.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.cmbSBAWeeklyOn)
        Me.Panel1.Controls.Add(Me.optSBAStartup)
        Me.Panel1.Controls.Add(Me.cmbSBADayOn)
        Me.Panel1.Controls.Add(Me.optSBAExit)
        Me.Panel1.Controls.Add(Me.optSBADaily)
        Me.Panel1.Controls.Add(Me.optSBANever)
        Me.Panel1.Controls.Add(Me.optSBAWeekly)
        Me.Panel1.Controls.Add(Me.optSBAMonthly)
        Me.Panel1.Location = New System.Drawing.Point(357, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(249, 177)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Visible = False
        '
        'cmbSBAWeeklyOn
        '
        Me.cmbSBAWeeklyOn.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbSBAWeeklyOn.Location = New System.Drawing.Point(127, 6)
        Me.cmbSBAWeeklyOn.Name = "cmbSBAWeeklyOn"
        Me.cmbSBAWeeklyOn.Size = New System.Drawing.Size(117, 21)
        Me.cmbSBAWeeklyOn.TabIndex = 1
        '
        'optSBAStartup
        '
        Me.optSBAStartup.Location = New System.Drawing.Point(21, 89)
        Me.optSBAStartup.Name = "optSBAStartup"
        Me.optSBAStartup.Size = New System.Drawing.Size(78, 18)
        Me.optSBAStartup.TabIndex = 5
        Me.optSBAStartup.Text = "On Startup"
        '
        'cmbSBADayOn
        '
        Me.cmbSBADayOn.Location = New System.Drawing.Point(127, 33)
        Me.cmbSBADayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbSBADayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbSBADayOn.Name = "cmbSBADayOn"
        Me.cmbSBADayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbSBADayOn.TabIndex = 3
        Me.cmbSBADayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbSBADayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optSBAExit
        '
        Me.optSBAExit.Location = New System.Drawing.Point(21, 62)
        Me.optSBAExit.Name = "optSBAExit"
        Me.optSBAExit.Size = New System.Drawing.Size(59, 16)
        Me.optSBAExit.TabIndex = 4
        Me.optSBAExit.Text = "On Exit"
        '
        'optSBADaily
        '
        Me.optSBADaily.Location = New System.Drawing.Point(21, 118)
        Me.optSBADaily.Name = "optSBADaily"
        Me.optSBADaily.Size = New System.Drawing.Size(51, 16)
        Me.optSBADaily.TabIndex = 6
        Me.optSBADaily.Text = "Daily"
        '
        'optSBANever
        '
        Me.optSBANever.Location = New System.Drawing.Point(21, 145)
        Me.optSBANever.Name = "optSBANever"
        Me.optSBANever.Size = New System.Drawing.Size(59, 16)
        Me.optSBANever.TabIndex = 7
        Me.optSBANever.Text = "Never"
        '
        'optSBAWeekly
        '
        Me.optSBAWeekly.Checked = True
        Me.optSBAWeekly.Location = New System.Drawing.Point(21, 8)
        Me.optSBAWeekly.Name = "optSBAWeekly"
        Me.optSBAWeekly.Size = New System.Drawing.Size(98, 16)
        Me.optSBAWeekly.TabIndex = 0
        Me.optSBAWeekly.TabStop = True
        Me.optSBAWeekly.Text = "Weekly On:"
        '
        'optSBAMonthly
        '
        Me.optSBAMonthly.Location = New System.Drawing.Point(21, 35)
        Me.optSBAMonthly.Name = "optSBAMonthly"
        Me.optSBAMonthly.Size = New System.Drawing.Size(106, 16)
        Me.optSBAMonthly.TabIndex = 2
        Me.optSBAMonthly.Text = "Monthly On Day:"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label53.Location = New System.Drawing.Point(9, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(148, 16)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "QuickBooks Sync Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label53, "QuickBooks Sync Reminder")
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.cmbQBWeeklyOn)
        Me.Panel2.Controls.Add(Me.optQBStartup)
        Me.Panel2.Controls.Add(Me.cmbQBDayOn)
        Me.Panel2.Controls.Add(Me.optQBExit)
        Me.Panel2.Controls.Add(Me.optQBDaily)
        Me.Panel2.Controls.Add(Me.optQBNever)
        Me.Panel2.Controls.Add(Me.optQBWeekly)
        Me.Panel2.Controls.Add(Me.optQBMonthly)
        Me.Panel2.Location = New System.Drawing.Point(27, 42)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(249, 177)
        Me.Panel2.TabIndex = 3
        '
        'cmbQBWeeklyOn
        '
        Me.cmbQBWeeklyOn.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbQBWeeklyOn.Location = New System.Drawing.Point(125, 5)
        Me.cmbQBWeeklyOn.Name = "cmbQBWeeklyOn"
        Me.cmbQBWeeklyOn.Size = New System.Drawing.Size(117, 21)
        Me.cmbQBWeeklyOn.TabIndex = 1
        '
        'optQBStartup
        '
        Me.optQBStartup.Location = New System.Drawing.Point(21, 91)
        Me.optQBStartup.Name = "optQBStartup"
        Me.optQBStartup.Size = New System.Drawing.Size(80, 16)
        Me.optQBStartup.TabIndex = 5
        Me.optQBStartup.Text = "On Startup"
        '
        'cmbQBDayOn
        '
        Me.cmbQBDayOn.Location = New System.Drawing.Point(125, 33)
        Me.cmbQBDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbQBDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbQBDayOn.Name = "cmbQBDayOn"
        Me.cmbQBDayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbQBDayOn.TabIndex = 3
        Me.cmbQBDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbQBDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optQBExit
        '
        Me.optQBExit.Location = New System.Drawing.Point(21, 63)
        Me.optQBExit.Name = "optQBExit"
        Me.optQBExit.Size = New System.Drawing.Size(61, 17)
        Me.optQBExit.TabIndex = 4
        Me.optQBExit.Text = "On Exit"
        Me.optQBExit.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optQBDaily
        '
        Me.optQBDaily.Location = New System.Drawing.Point(21, 118)
        Me.optQBDaily.Name = "optQBDaily"
        Me.optQBDaily.Size = New System.Drawing.Size(53, 17)
        Me.optQBDaily.TabIndex = 6
        Me.optQBDaily.Text = "Daily"
        Me.optQBDaily.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optQBNever
        '
        Me.optQBNever.Location = New System.Drawing.Point(21, 146)
        Me.optQBNever.Name = "optQBNever"
        Me.optQBNever.Size = New System.Drawing.Size(57, 17)
        Me.optQBNever.TabIndex = 7
        Me.optQBNever.Text = "Never"
        Me.optQBNever.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optQBWeekly
        '
        Me.optQBWeekly.Checked = True
        Me.optQBWeekly.Location = New System.Drawing.Point(21, 7)
        Me.optQBWeekly.Name = "optQBWeekly"
        Me.optQBWeekly.Size = New System.Drawing.Size(98, 17)
        Me.optQBWeekly.TabIndex = 0
        Me.optQBWeekly.TabStop = True
        Me.optQBWeekly.Text = "Weekly On:"
        Me.optQBWeekly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optQBMonthly
        '
        Me.optQBMonthly.Location = New System.Drawing.Point(21, 35)
        Me.optQBMonthly.Name = "optQBMonthly"
        Me.optQBMonthly.Size = New System.Drawing.Size(106, 17)
        Me.optQBMonthly.TabIndex = 2
        Me.optQBMonthly.Text = "Monthly On Day:"
        Me.optQBMonthly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.chkShowReferenceNoOnInvoices)
        Me.UltraTabPageControl6.Controls.Add(Me.Label197)
        Me.UltraTabPageControl6.Controls.Add(Me.cmbRefCalMethod)
        Me.UltraTabPageControl6.Controls.Add(Me.chkDCAACompliant)
        Me.UltraTabPageControl6.Controls.Add(Me.lnkDCAAChangePwd)
        Me.UltraTabPageControl6.Controls.Add(Me.cmbWeekBeginDay)
        Me.UltraTabPageControl6.Controls.Add(Me.Label160)
        Me.UltraTabPageControl6.Controls.Add(Me.txtStandardHrsPerDay)
        Me.UltraTabPageControl6.Controls.Add(Me.Label159)
        Me.UltraTabPageControl6.Controls.Add(Me.txtStandardHrsPerWeek)
        Me.UltraTabPageControl6.Controls.Add(Me.Label196)
        Me.UltraTabPageControl6.Controls.Add(Me.Label194)
        Me.UltraTabPageControl6.Controls.Add(Me.Label158)
        Me.UltraTabPageControl6.Controls.Add(Me.Label195)
        Me.UltraTabPageControl6.Controls.Add(Me.Label193)
        Me.UltraTabPageControl6.Controls.Add(Me.Label157)
        Me.UltraTabPageControl6.Controls.Add(Me.cmdFilter)
        Me.UltraTabPageControl6.Controls.Add(Me.Label84)
        Me.UltraTabPageControl6.Controls.Add(Me.Label85)
        Me.UltraTabPageControl6.Controls.Add(Me.Label86)
        Me.UltraTabPageControl6.Controls.Add(Me.cmdDecimal)
        Me.UltraTabPageControl6.Controls.Add(Me.Label83)
        Me.UltraTabPageControl6.Controls.Add(Me.Label82)
        Me.UltraTabPageControl6.Controls.Add(Me.Label81)
        Me.UltraTabPageControl6.Controls.Add(Me.cmdGo)
        Me.UltraTabPageControl6.Controls.Add(Me.txtIR)
        Me.UltraTabPageControl6.Controls.Add(Me.Label56)
        Me.UltraTabPageControl6.Controls.Add(Me.Label57)
        Me.UltraTabPageControl6.Controls.Add(Me.Label61)
        Me.UltraTabPageControl6.Controls.Add(Me.Label62)
        Me.UltraTabPageControl6.Controls.Add(Me.txtIRDays)
        Me.UltraTabPageControl6.Controls.Add(Me.optApply2Nonblank)
        Me.UltraTabPageControl6.Controls.Add(Me.optApply2Blank)
        Me.UltraTabPageControl6.Controls.Add(Me.Label64)
        Me.UltraTabPageControl6.Controls.Add(Me.Label66)
        Me.UltraTabPageControl6.Controls.Add(Me.Label65)
        Me.UltraTabPageControl6.Controls.Add(Me.Label63)
        Me.UltraTabPageControl6.Controls.Add(Me.txtTax2Amt)
        Me.UltraTabPageControl6.Controls.Add(Me.txtTax1Amt)
        Me.UltraTabPageControl6.Controls.Add(Me.txtTax3Amt)
        Me.UltraTabPageControl6.Controls.Add(Me.Label71)
        Me.UltraTabPageControl6.Controls.Add(Me.Label67)
        Me.UltraTabPageControl6.Controls.Add(Me.Label68)
        Me.UltraTabPageControl6.Controls.Add(Me.Label69)
        Me.UltraTabPageControl6.Controls.Add(Me.Label58)
        Me.UltraTabPageControl6.Controls.Add(Me.Label54)
        Me.UltraTabPageControl6.Controls.Add(Me.Label55)
        Me.UltraTabPageControl6.Controls.Add(Me.Frame5)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(684, 526)
        '
        'chkShowReferenceNoOnInvoices
        '
        Me.chkShowReferenceNoOnInvoices.AutoSize = True
        Me.chkShowReferenceNoOnInvoices.BackColor = System.Drawing.Color.Transparent
        Me.chkShowReferenceNoOnInvoices.Location = New System.Drawing.Point(361, 470)
        Me.chkShowReferenceNoOnInvoices.Name = "chkShowReferenceNoOnInvoices"
        Me.chkShowReferenceNoOnInvoices.Size = New System.Drawing.Size(204, 17)
        Me.chkShowReferenceNoOnInvoices.TabIndex = 45
        Me.chkShowReferenceNoOnInvoices.Text = "Show Reference Number on Invoices"
        Me.chkShowReferenceNoOnInvoices.UseVisualStyleBackColor = False
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.BackColor = System.Drawing.Color.Transparent
        Me.Label197.Location = New System.Drawing.Point(358, 439)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(46, 13)
        Me.Label197.TabIndex = 44
        Me.Label197.Text = "Method:"
        '
        'cmbRefCalMethod
        '
        Me.cmbRefCalMethod.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbRefCalMethod.Location = New System.Drawing.Point(422, 435)
        Me.cmbRefCalMethod.Name = "cmbRefCalMethod"
        Me.cmbRefCalMethod.Size = New System.Drawing.Size(208, 21)
        Me.cmbRefCalMethod.TabIndex = 43
        '
        'chkDCAACompliant
        '
        Me.chkDCAACompliant.AutoSize = True
        Me.chkDCAACompliant.BackColor = System.Drawing.Color.Transparent
        Me.chkDCAACompliant.Location = New System.Drawing.Point(361, 344)
        Me.chkDCAACompliant.Name = "chkDCAACompliant"
        Me.chkDCAACompliant.Size = New System.Drawing.Size(207, 17)
        Me.chkDCAACompliant.TabIndex = 42
        Me.chkDCAACompliant.Text = "Make this application DCAA Compliant"
        Me.chkDCAACompliant.UseVisualStyleBackColor = False
        '
        'lnkDCAAChangePwd
        '
        Me.lnkDCAAChangePwd.AutoSize = True
        Me.lnkDCAAChangePwd.BackColor = System.Drawing.Color.Transparent
        Me.lnkDCAAChangePwd.Location = New System.Drawing.Point(438, 368)
        Me.lnkDCAAChangePwd.Name = "lnkDCAAChangePwd"
        Me.lnkDCAAChangePwd.Size = New System.Drawing.Size(124, 13)
        Me.lnkDCAAChangePwd.TabIndex = 40
        Me.lnkDCAAChangePwd.TabStop = True
        Me.lnkDCAAChangePwd.Text = "Change DCAA password"
        '
        'cmbWeekBeginDay
        '
        Me.cmbWeekBeginDay.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbWeekBeginDay.Location = New System.Drawing.Point(502, 49)
        Me.cmbWeekBeginDay.Name = "cmbWeekBeginDay"
        Me.cmbWeekBeginDay.Size = New System.Drawing.Size(128, 21)
        Me.cmbWeekBeginDay.TabIndex = 12
        '
        'Label160
        '
        Me.Label160.BackColor = System.Drawing.Color.Transparent
        Me.Label160.Location = New System.Drawing.Point(358, 271)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(204, 16)
        Me.Label160.TabIndex = 34
        Me.Label160.Text = "Employee standard hours per day:"
        '
        'txtStandardHrsPerDay
        '
        Me.txtStandardHrsPerDay.AcceptsReturn = True
        Me.txtStandardHrsPerDay.Location = New System.Drawing.Point(566, 269)
        Me.txtStandardHrsPerDay.Name = "txtStandardHrsPerDay"
        Me.txtStandardHrsPerDay.Size = New System.Drawing.Size(64, 20)
        Me.txtStandardHrsPerDay.TabIndex = 35
        Me.txtStandardHrsPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label159
        '
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Location = New System.Drawing.Point(358, 243)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(204, 16)
        Me.Label159.TabIndex = 32
        Me.Label159.Text = "Employee standard hours per week:"
        '
        'txtStandardHrsPerWeek
        '
        Me.txtStandardHrsPerWeek.Location = New System.Drawing.Point(566, 241)
        Me.txtStandardHrsPerWeek.Name = "txtStandardHrsPerWeek"
        Me.txtStandardHrsPerWeek.Size = New System.Drawing.Size(64, 20)
        Me.txtStandardHrsPerWeek.TabIndex = 33
        Me.txtStandardHrsPerWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label196
        '
        Me.Label196.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label196.Location = New System.Drawing.Point(515, 413)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(115, 2)
        Me.Label196.TabIndex = 31
        '
        'Label194
        '
        Me.Label194.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label194.Location = New System.Drawing.Point(448, 316)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(182, 2)
        Me.Label194.TabIndex = 31
        '
        'Label158
        '
        Me.Label158.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label158.Location = New System.Drawing.Point(448, 227)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(182, 2)
        Me.Label158.TabIndex = 31
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.BackColor = System.Drawing.Color.Transparent
        Me.Label195.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label195.Location = New System.Drawing.Point(343, 405)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(154, 13)
        Me.Label195.TabIndex = 30
        Me.Label195.Text = "Reference Calculation Method:"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.BackColor = System.Drawing.Color.Transparent
        Me.Label193.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label193.Location = New System.Drawing.Point(343, 308)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(88, 13)
        Me.Label193.TabIndex = 30
        Me.Label193.Text = "DCAA Compliant:"
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label157.Location = New System.Drawing.Point(343, 219)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(92, 18)
        Me.Label157.TabIndex = 30
        Me.Label157.Text = "Standard Hours:"
        '
        'cmdFilter
        '
        Me.cmdFilter.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Both Grids and Dropdowns"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Grids Only"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Dropdowns Only"
        Me.cmdFilter.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cmdFilter.Location = New System.Drawing.Point(460, 116)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(170, 21)
        Me.cmdFilter.TabIndex = 16
        Me.cmdFilter.Text = "Both Grids and Dropdowns"
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Location = New System.Drawing.Point(358, 120)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(96, 16)
        Me.Label84.TabIndex = 15
        Me.Label84.Text = "Apply Filters To :"
        '
        'Label85
        '
        Me.Label85.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label85.Location = New System.Drawing.Point(477, 100)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(153, 2)
        Me.Label85.TabIndex = 14
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label86.Location = New System.Drawing.Point(343, 92)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(120, 19)
        Me.Label86.TabIndex = 13
        Me.Label86.Text = "Choose Filter Settings:"
        '
        'cmdDecimal
        '
        Me.cmdDecimal.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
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
        Me.cmdDecimal.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12, ValueListItem13})
        Me.cmdDecimal.Location = New System.Drawing.Point(502, 179)
        Me.cmdDecimal.Name = "cmdDecimal"
        Me.cmdDecimal.Size = New System.Drawing.Size(54, 21)
        Me.cmdDecimal.TabIndex = 29
        Me.cmdDecimal.Text = "2"
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Location = New System.Drawing.Point(358, 184)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(138, 16)
        Me.Label83.TabIndex = 28
        Me.Label83.Text = "No. of digits after decimal :"
        '
        'Label82
        '
        Me.Label82.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label82.Location = New System.Drawing.Point(449, 167)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(181, 2)
        Me.Label82.TabIndex = 27
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label81.Location = New System.Drawing.Point(343, 160)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(92, 16)
        Me.Label81.TabIndex = 26
        Me.Label81.Text = "Decimal Format:"
        '
        'cmdGo
        '
        Me.cmdGo.BackColor = System.Drawing.Color.Transparent
        Me.cmdGo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Image = Global.BillQuick2011.My.Resources.Resources.ApplyNow
        Me.cmdGo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdGo.Location = New System.Drawing.Point(204, 101)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(42, 40)
        Me.cmdGo.TabIndex = 8
        Me.cmdGo.Text = "&Apply"
        Me.cmdGo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.cmdGo, "Click to apply setting to existing data")
        Me.cmdGo.UseVisualStyleBackColor = False
        '
        'txtIR
        '
        Me.txtIR.Location = New System.Drawing.Point(119, 46)
        Me.txtIR.Name = "txtIR"
        Me.txtIR.Size = New System.Drawing.Size(70, 20)
        Me.txtIR.TabIndex = 3
        '
        'Label56
        '
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Location = New System.Drawing.Point(82, 34)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(206, 2)
        Me.Label56.TabIndex = 1
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label57.Location = New System.Drawing.Point(27, 27)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(46, 16)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "Interest:"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(46, 50)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(68, 16)
        Me.Label61.TabIndex = 2
        Me.Label61.Text = "% per month"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(46, 76)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(64, 16)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "Days After"
        '
        'txtIRDays
        '
        Me.txtIRDays.Location = New System.Drawing.Point(119, 72)
        Me.txtIRDays.Name = "txtIRDays"
        Me.txtIRDays.Size = New System.Drawing.Size(70, 20)
        Me.txtIRDays.TabIndex = 5
        '
        'optApply2Nonblank
        '
        Me.optApply2Nonblank.BackColor = System.Drawing.Color.Transparent
        Me.optApply2Nonblank.Location = New System.Drawing.Point(46, 122)
        Me.optApply2Nonblank.Name = "optApply2Nonblank"
        Me.optApply2Nonblank.Size = New System.Drawing.Size(142, 19)
        Me.optApply2Nonblank.TabIndex = 7
        Me.optApply2Nonblank.Text = "Apply to non-blank rates"
        Me.optApply2Nonblank.UseVisualStyleBackColor = False
        '
        'optApply2Blank
        '
        Me.optApply2Blank.BackColor = System.Drawing.Color.Transparent
        Me.optApply2Blank.Checked = True
        Me.optApply2Blank.Location = New System.Drawing.Point(46, 99)
        Me.optApply2Blank.Name = "optApply2Blank"
        Me.optApply2Blank.Size = New System.Drawing.Size(152, 20)
        Me.optApply2Blank.TabIndex = 6
        Me.optApply2Blank.TabStop = True
        Me.optApply2Blank.Text = "Apply to blank/zero rates"
        Me.optApply2Blank.UseVisualStyleBackColor = False
        '
        'Label64
        '
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label64.Location = New System.Drawing.Point(86, 167)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(206, 2)
        Me.Label64.TabIndex = 18
        '
        'Label66
        '
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label66.Location = New System.Drawing.Point(439, 34)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(191, 2)
        Me.Label66.TabIndex = 10
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label65.Location = New System.Drawing.Point(343, 27)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(78, 16)
        Me.Label65.TabIndex = 9
        Me.Label65.Text = "Date Settings:"
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label63.Location = New System.Drawing.Point(27, 162)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(42, 12)
        Me.Label63.TabIndex = 17
        Me.Label63.Text = "Taxes:"
        '
        'txtTax2Amt
        '
        Me.txtTax2Amt.Location = New System.Drawing.Point(94, 211)
        Me.txtTax2Amt.Name = "txtTax2Amt"
        Me.txtTax2Amt.Size = New System.Drawing.Size(91, 20)
        Me.txtTax2Amt.TabIndex = 23
        '
        'txtTax1Amt
        '
        Me.txtTax1Amt.Location = New System.Drawing.Point(94, 187)
        Me.txtTax1Amt.Name = "txtTax1Amt"
        Me.txtTax1Amt.Size = New System.Drawing.Size(91, 20)
        Me.txtTax1Amt.TabIndex = 21
        '
        'txtTax3Amt
        '
        Me.txtTax3Amt.Location = New System.Drawing.Point(94, 237)
        Me.txtTax3Amt.Name = "txtTax3Amt"
        Me.txtTax3Amt.Size = New System.Drawing.Size(91, 20)
        Me.txtTax3Amt.TabIndex = 25
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(108, 172)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(81, 14)
        Me.Label71.TabIndex = 19
        Me.Label71.Text = "Percent (%)"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(46, 187)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(42, 14)
        Me.Label67.TabIndex = 20
        Me.Label67.Text = "Rate 1:"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Location = New System.Drawing.Point(46, 211)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(42, 14)
        Me.Label68.TabIndex = 22
        Me.Label68.Text = "Rate 2:"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Location = New System.Drawing.Point(46, 236)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(42, 16)
        Me.Label69.TabIndex = 24
        Me.Label69.Text = "Rate 3:"
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(358, 53)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(140, 16)
        Me.Label58.TabIndex = 11
        Me.Label58.Text = "First Day of the Week is:"
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label54.Location = New System.Drawing.Point(194, 290)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(95, 2)
        Me.Label54.TabIndex = 37
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label55.Location = New System.Drawing.Point(27, 282)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(158, 18)
        Me.Label55.TabIndex = 36
        Me.Label55.Text = "Application Backup Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label55, "Application(BillQuick) Backup Reminder")
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.cmbWeeklyOn)
        Me.Frame5.Controls.Add(Me.cmbDayOn)
        Me.Frame5.Controls.Add(Me.optExit)
        Me.Frame5.Controls.Add(Me.optDaily)
        Me.Frame5.Controls.Add(Me.optNever)
        Me.Frame5.Controls.Add(Me.optWeekly)
        Me.Frame5.Controls.Add(Me.optMonthly)
        Me.Frame5.Location = New System.Drawing.Point(42, 306)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(238, 133)
        Me.Frame5.TabIndex = 38
    End Sub
End Class
