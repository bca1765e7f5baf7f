Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.cmdFont.Image = My.Resources.Resources.Browse16x16
        Me.cmdFont.Location = New System.Drawing.Point(532, 84)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont.TabIndex = 6
        Me.ToolTipSYS.SetToolTip(Me.cmdFont, "Browse")
        Me.cmdFont.UseVisualStyleBackColor = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(244, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(380, 2)
        Me.Label5.TabIndex = 3
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(212, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Font:"
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(570, 32)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select the Screen Name in the Grid. Then select the appropriate Color and Font " & _
            "for the selected screen. You can have different color settings for odd and even " & _
            "rows for each grid."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Appearance3.BackColor = System.Drawing.Color.White
        Me.gridForms.DisplayLayout.Appearance = Appearance3
        Me.gridForms.Location = New System.Drawing.Point(13, 65)
        Me.gridForms.Name = "gridForms"
        Me.gridForms.Size = New System.Drawing.Size(191, 326)
        Me.gridForms.TabIndex = 1
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(252, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(370, 2)
        Me.Label6.TabIndex = 12
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(212, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Colors:"
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(300, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(320, 2)
        Me.Label7.TabIndex = 20
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label8.Location = New System.Drawing.Point(212, 244)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Display Sample:"
        Appearance4.BackColor = System.Drawing.Color.White
        Me.gridSample.DisplayLayout.Appearance = Appearance4
        Me.gridSample.Location = New System.Drawing.Point(300, 264)
        Me.gridSample.Name = "gridSample"
        Me.gridSample.Size = New System.Drawing.Size(320, 88)
        Me.gridSample.TabIndex = 21
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(260, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Size:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(364, 117)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Style:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(228, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Background:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(228, 207)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Foreground:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBG.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG.Image = My.Resources.Resources.Browse16x16
        Me.cmdBG.Location = New System.Drawing.Point(532, 180)
        Me.cmdBG.Name = "cmdBG"
        Me.cmdBG.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG.TabIndex = 15
        Me.ToolTipSYS.SetToolTip(Me.cmdBG, "Browse")
        Me.cmdBG.UseVisualStyleBackColor = False
        Me.cmdFG.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG.Image = My.Resources.Resources.Browse16x16
        Me.cmdFG.Location = New System.Drawing.Point(532, 204)
        Me.cmdFG.Name = "cmdFG"
        Me.cmdFG.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG.TabIndex = 18
        Me.ToolTipSYS.SetToolTip(Me.cmdFG, "Browse")
        Me.cmdFG.UseVisualStyleBackColor = False
        Me.lblBGColor.BackColor = System.Drawing.Color.White
        Me.lblBGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor.Location = New System.Drawing.Point(300, 180)
        Me.lblBGColor.Name = "lblBGColor"
        Me.lblBGColor.Size = New System.Drawing.Size(222, 20)
        Me.lblBGColor.TabIndex = 14
        Me.lblBGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFGColor.BackColor = System.Drawing.Color.White
        Me.lblFGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor.Location = New System.Drawing.Point(300, 204)
        Me.lblFGColor.Name = "lblFGColor"
        Me.lblFGColor.Size = New System.Drawing.Size(222, 20)
        Me.lblFGColor.TabIndex = 17
        Me.lblFGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(244, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Name:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontStyle1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontSize1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontName1)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdFont1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label95)
        Me.UltraTabPageControl2.Controls.Add(Me.Label99)
        Me.UltraTabPageControl2.Controls.Add(Me.Label102)
        Me.UltraTabPageControl2.Controls.Add(Me.gridForms1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label103)
        Me.UltraTabPageControl2.Controls.Add(Me.Label104)
        Me.UltraTabPageControl2.Controls.Add(Me.Label105)
        Me.UltraTabPageControl2.Controls.Add(Me.Label106)
        Me.UltraTabPageControl2.Controls.Add(Me.gridSample1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label107)
        Me.UltraTabPageControl2.Controls.Add(Me.Label108)
        Me.UltraTabPageControl2.Controls.Add(Me.Label109)
        Me.UltraTabPageControl2.Controls.Add(Me.Label110)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdBG1)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdFG1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBGColor1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFGColor1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label113)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(684, 526)
        Me.lblFontStyle1.BackColor = System.Drawing.Color.White
        Me.lblFontStyle1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontStyle1.Location = New System.Drawing.Point(404, 116)
        Me.lblFontStyle1.Name = "lblFontStyle1"
        Me.lblFontStyle1.Size = New System.Drawing.Size(120, 20)
        Me.lblFontStyle1.TabIndex = 10
        Me.lblFontStyle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFontSize1.BackColor = System.Drawing.Color.White
        Me.lblFontSize1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize1.Location = New System.Drawing.Point(300, 116)
        Me.lblFontSize1.Name = "lblFontSize1"
        Me.lblFontSize1.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize1.TabIndex = 8
        Me.lblFontSize1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFontName1.BackColor = System.Drawing.Color.White
        Me.lblFontName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName1.Location = New System.Drawing.Point(300, 84)
        Me.lblFontName1.Name = "lblFontName1"
        Me.lblFontName1.Size = New System.Drawing.Size(224, 20)
        Me.lblFontName1.TabIndex = 5
        Me.lblFontName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFont1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFont1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont1.Image = My.Resources.Resources.Browse16x16
        Me.cmdFont1.Location = New System.Drawing.Point(532, 84)
        Me.cmdFont1.Name = "cmdFont1"
        Me.cmdFont1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont1.TabIndex = 6
        Me.ToolTipSYS.SetToolTip(Me.cmdFont1, "Browse")
        Me.cmdFont1.UseVisualStyleBackColor = False
        Me.Label95.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label95.Location = New System.Drawing.Point(244, 68)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(380, 2)
        Me.Label95.TabIndex = 3
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label99.Location = New System.Drawing.Point(212, 60)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(40, 16)
        Me.Label99.TabIndex = 2
        Me.Label99.Text = "Font:"
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Location = New System.Drawing.Point(6, 19)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(598, 32)
        Me.Label102.TabIndex = 0
        Me.Label102.Text = "Select the Screen Name in the Grid. Then select the appropriate Color and Font " & _
            "for the selected screen. You can have different color settings for odd and even " & _
            "rows for each dropdown."
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Appearance5.BackColor = System.Drawing.Color.White
        Me.gridForms1.DisplayLayout.Appearance = Appearance5
        Me.gridForms1.Location = New System.Drawing.Point(13, 65)
        Me.gridForms1.Name = "gridForms1"
        Me.gridForms1.Size = New System.Drawing.Size(191, 326)
        Me.gridForms1.TabIndex = 1
        Me.Label103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label103.Location = New System.Drawing.Point(254, 164)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(370, 2)
        Me.Label103.TabIndex = 12
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label104.Location = New System.Drawing.Point(212, 156)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(40, 16)
        Me.Label104.TabIndex = 11
        Me.Label104.Text = "Colors:"
        Me.Label105.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label105.Location = New System.Drawing.Point(300, 252)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(320, 2)
        Me.Label105.TabIndex = 20
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label106.Location = New System.Drawing.Point(212, 244)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(88, 16)
        Me.Label106.TabIndex = 19
        Me.Label106.Text = "Display Sample:"
        Appearance6.BackColor = System.Drawing.Color.White
        Me.gridSample1.DisplayLayout.Appearance = Appearance6
        Me.gridSample1.Location = New System.Drawing.Point(300, 264)
        Me.gridSample1.Name = "gridSample1"
        Me.gridSample1.Size = New System.Drawing.Size(320, 88)
        Me.gridSample1.TabIndex = 21
        Me.Label107.BackColor = System.Drawing.Color.Transparent
        Me.Label107.Location = New System.Drawing.Point(260, 116)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(40, 16)
        Me.Label107.TabIndex = 7
        Me.Label107.Text = "Size:"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Location = New System.Drawing.Point(364, 117)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(40, 16)
        Me.Label108.TabIndex = 9
        Me.Label108.Text = "Style:"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label109.BackColor = System.Drawing.Color.Transparent
        Me.Label109.Location = New System.Drawing.Point(228, 184)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(70, 16)
        Me.Label109.TabIndex = 13
        Me.Label109.Text = "Background:"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Location = New System.Drawing.Point(228, 207)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(70, 16)
        Me.Label110.TabIndex = 16
        Me.Label110.Text = "Foreground:"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG1.Image = My.Resources.Resources.Browse16x16
        Me.cmdBG1.Location = New System.Drawing.Point(532, 180)
        Me.cmdBG1.Name = "cmdBG1"
        Me.cmdBG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG1.TabIndex = 15
        Me.ToolTipSYS.SetToolTip(Me.cmdBG1, "Browse")
        Me.cmdBG1.UseVisualStyleBackColor = False
        Me.cmdFG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG1.Image = My.Resources.Resources.Browse16x16
        Me.cmdFG1.Location = New System.Drawing.Point(532, 204)
        Me.cmdFG1.Name = "cmdFG1"
        Me.cmdFG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG1.TabIndex = 18
        Me.ToolTipSYS.SetToolTip(Me.cmdFG1, "Browse")
        Me.cmdFG1.UseVisualStyleBackColor = False
        Me.lblBGColor1.BackColor = System.Drawing.Color.White
        Me.lblBGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor1.Location = New System.Drawing.Point(300, 180)
        Me.lblBGColor1.Name = "lblBGColor1"
        Me.lblBGColor1.Size = New System.Drawing.Size(222, 20)
        Me.lblBGColor1.TabIndex = 14
        Me.lblBGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFGColor1.BackColor = System.Drawing.Color.White
        Me.lblFGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor1.Location = New System.Drawing.Point(300, 204)
        Me.lblFGColor1.Name = "lblFGColor1"
        Me.lblFGColor1.Size = New System.Drawing.Size(222, 20)
        Me.lblFGColor1.TabIndex = 17
        Me.lblFGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Location = New System.Drawing.Point(244, 84)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(56, 16)
        Me.Label113.TabIndex = 4
        Me.Label113.Text = "Name:"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraTabPageControl3.Controls.Add(Me.chkCompareAmountSpentWithBudget)
        Me.UltraTabPageControl3.Controls.Add(Me.Label133)
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoOnJournal)
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoOnInvoice)
        Me.UltraTabPageControl3.Controls.Add(Me.Label129)
        Me.UltraTabPageControl3.Controls.Add(Me.txtELDateLimitFro)
        Me.UltraTabPageControl3.Controls.Add(Me.Label130)
        Me.UltraTabPageControl3.Controls.Add(Me.Label131)
        Me.UltraTabPageControl3.Controls.Add(Me.txtELDateLimit)
        Me.UltraTabPageControl3.Controls.Add(Me.Label132)
        Me.UltraTabPageControl3.Controls.Add(Me.chkHNCEI2)
        Me.UltraTabPageControl3.Controls.Add(Me.Label119)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTEDateLimitFro)
        Me.UltraTabPageControl3.Controls.Add(Me.Label126)
        Me.UltraTabPageControl3.Controls.Add(Me.Label125)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAllowZeroTE)
        Me.UltraTabPageControl3.Controls.Add(Me.chkHNCEI)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAllowNegativeTE)
        Me.UltraTabPageControl3.Controls.Add(Me.chkOTRates)
        Me.UltraTabPageControl3.Controls.Add(Me.chkIgnoreOT)
        Me.UltraTabPageControl3.Controls.Add(Me.chkEvaluateTEBillStatus)
        Me.UltraTabPageControl3.Controls.Add(Me.chkApplySSToBHrs)
        Me.UltraTabPageControl3.Controls.Add(Me.chkbho)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdELMemoRequired)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdTEMemoRequired)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAutoApproveELEmp)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAutoApproveTEEmp)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdSkipTEEval)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAAEL)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAATE)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTEDateLimit)
        Me.UltraTabPageControl3.Controls.Add(Me.txtSSTimeIncr)
        Me.UltraTabPageControl3.Controls.Add(Me.Label48)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTETime)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoPost)
        Me.UltraTabPageControl3.Controls.Add(Me.chkPromptSubmitTEEntries)
        Me.UltraTabPageControl3.Controls.Add(Me.chkELMemoRequired)
        Me.UltraTabPageControl3.Controls.Add(Me.Label73)
        Me.UltraTabPageControl3.Controls.Add(Me.chkTEMemoRequired)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoApproveELEmp)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoApproveTEEmp)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkSkipTeEval)
        Me.UltraTabPageControl3.Controls.Add(Me.Label74)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoPostEL)
        Me.UltraTabPageControl3.Controls.Add(Me.Label49)
        Me.UltraTabPageControl3.Controls.Add(Me.Label128)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(684, 526)
        Me.chkCompareAmountSpentWithBudget.BackColor = System.Drawing.Color.Transparent
        Me.chkCompareAmountSpentWithBudget.Location = New System.Drawing.Point(33, 176)
        Me.chkCompareAmountSpentWithBudget.Name = "chkCompareAmountSpentWithBudget"
        Me.chkCompareAmountSpentWithBudget.Size = New System.Drawing.Size(304, 17)
        Me.chkCompareAmountSpentWithBudget.TabIndex = 17
        Me.chkCompareAmountSpentWithBudget.Text = "Compare amount spent against total budget"
        Me.chkCompareAmountSpentWithBudget.UseVisualStyleBackColor = False
        Me.Label133.AutoSize = True
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(452, 355)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(44, 13)
        Me.Label133.TabIndex = 24
        Me.Label133.Text = "Minutes"
        Me.Label133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMemoOnJournal.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoOnJournal.Location = New System.Drawing.Point(33, 152)
        Me.chkMemoOnJournal.Name = "chkMemoOnJournal"
        Me.chkMemoOnJournal.Size = New System.Drawing.Size(304, 17)
        Me.chkMemoOnJournal.TabIndex = 14
        Me.chkMemoOnJournal.Text = "Add Time and Expense Memos to Journal"
        Me.chkMemoOnJournal.UseVisualStyleBackColor = False
        Me.chkMemoOnInvoice.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoOnInvoice.Checked = True
        Me.chkMemoOnInvoice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMemoOnInvoice.Location = New System.Drawing.Point(33, 128)
        Me.chkMemoOnInvoice.Name = "chkMemoOnInvoice"
        Me.chkMemoOnInvoice.Size = New System.Drawing.Size(304, 17)
        Me.chkMemoOnInvoice.TabIndex = 13
        Me.chkMemoOnInvoice.Text = "Show Time and Expense Memos on Invoices"
        Me.chkMemoOnInvoice.UseVisualStyleBackColor = False
        Me.Label129.AutoSize = True
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(452, 490)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(31, 13)
        Me.Label129.TabIndex = 36
        Me.Label129.Text = "Days"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtELDateLimitFro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtELDateLimitFro.Location = New System.Drawing.Point(395, 486)
        Me.txtELDateLimitFro.Name = "txtELDateLimitFro"
        Me.txtELDateLimitFro.Size = New System.Drawing.Size(51, 20)
        Me.txtELDateLimitFro.TabIndex = 35
        Me.txtELDateLimitFro.Text = "365"
        Me.txtELDateLimitFro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label130.AutoSize = True
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(30, 490)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(330, 13)
        Me.Label130.TabIndex = 34
        Me.Label130.Text = "Expense Entry should not be saved/deleted if date entered falls after"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label131.AutoSize = True
        Me.Label131.BackColor = System.Drawing.Color.Transparent
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(452, 461)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(31, 13)
        Me.Label131.TabIndex = 33
        Me.Label131.Text = "Days"
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtELDateLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtELDateLimit.Location = New System.Drawing.Point(395, 457)
        Me.txtELDateLimit.Name = "txtELDateLimit"
        Me.txtELDateLimit.Size = New System.Drawing.Size(51, 20)
        Me.txtELDateLimit.TabIndex = 32
        Me.txtELDateLimit.Text = "365"
        Me.txtELDateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label132.AutoSize = True
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(30, 461)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(339, 13)
        Me.Label132.TabIndex = 31
        Me.Label132.Text = "Expense Entry should not be saved/deleted if date entered falls before"
        Me.Label132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHNCEI2.BackColor = System.Drawing.Color.Transparent
        Me.chkHNCEI2.Location = New System.Drawing.Point(33, 104)
        Me.chkHNCEI2.Name = "chkHNCEI2"
        Me.chkHNCEI2.Size = New System.Drawing.Size(304, 17)
        Me.chkHNCEI2.TabIndex = 11
        Me.chkHNCEI2.Text = "Hide Non-Billable Expense Entries on Invoice"
        Me.chkHNCEI2.UseVisualStyleBackColor = False
        Me.Label119.AutoSize = True
        Me.Label119.BackColor = System.Drawing.Color.Transparent
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(451, 434)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(31, 13)
        Me.Label119.TabIndex = 30
        Me.Label119.Text = "Days"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTEDateLimitFro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEDateLimitFro.Location = New System.Drawing.Point(395, 430)
        Me.txtTEDateLimitFro.Name = "txtTEDateLimitFro"
        Me.txtTEDateLimitFro.Size = New System.Drawing.Size(51, 20)
        Me.txtTEDateLimitFro.TabIndex = 29
        Me.txtTEDateLimitFro.Text = "365"
        Me.txtTEDateLimitFro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label126.AutoSize = True
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(30, 434)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(312, 13)
        Me.Label126.TabIndex = 28
        Me.Label126.Text = "Time Entry should not be saved/deleted if date entered falls after"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(452, 406)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(31, 13)
        Me.Label125.TabIndex = 27
        Me.Label125.Text = "Days"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAllowZeroTE.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowZeroTE.Checked = True
        Me.chkAllowZeroTE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowZeroTE.Location = New System.Drawing.Point(33, 56)
        Me.chkAllowZeroTE.Name = "chkAllowZeroTE"
        Me.chkAllowZeroTE.Size = New System.Drawing.Size(304, 17)
        Me.chkAllowZeroTE.TabIndex = 5
        Me.chkAllowZeroTE.Text = "Allow Zero-Hour Time Entry"
        Me.chkAllowZeroTE.UseVisualStyleBackColor = False
        Me.chkHNCEI.BackColor = System.Drawing.Color.Transparent
        Me.chkHNCEI.Location = New System.Drawing.Point(33, 80)
        Me.chkHNCEI.Name = "chkHNCEI"
        Me.chkHNCEI.Size = New System.Drawing.Size(304, 17)
        Me.chkHNCEI.TabIndex = 8
        Me.chkHNCEI.Text = "Hide Non-Billable Time Entries on Invoice"
        Me.chkHNCEI.UseVisualStyleBackColor = False
        Me.chkAllowNegativeTE.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowNegativeTE.Location = New System.Drawing.Point(33, 32)
        Me.chkAllowNegativeTE.Name = "chkAllowNegativeTE"
        Me.chkAllowNegativeTE.Size = New System.Drawing.Size(304, 17)
        Me.chkAllowNegativeTE.TabIndex = 2
        Me.chkAllowNegativeTE.Text = "Allow Negative Time Entry"
        Me.chkAllowNegativeTE.UseVisualStyleBackColor = False
        Me.chkOTRates.BackColor = System.Drawing.Color.Transparent
        Me.chkOTRates.Location = New System.Drawing.Point(33, 272)
        Me.chkOTRates.Name = "chkOTRates"
        Me.chkOTRates.Size = New System.Drawing.Size(450, 17)
        Me.chkOTRates.TabIndex = 12
        Me.chkOTRates.Text = "Use Overtime Rates for Comp Time"
        Me.chkOTRates.UseVisualStyleBackColor = False
        Me.chkOTRates.Visible = False
        Me.chkIgnoreOT.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreOT.Location = New System.Drawing.Point(33, 248)
        Me.chkIgnoreOT.Name = "chkIgnoreOT"
        Me.chkIgnoreOT.Size = New System.Drawing.Size(450, 17)
        Me.chkIgnoreOT.TabIndex = 16
        Me.chkIgnoreOT.Text = "Exclude Vacation, Sick, Holiday and Comp Time When Calculating Over Time"
        Me.chkIgnoreOT.UseVisualStyleBackColor = False
        Me.chkEvaluateTEBillStatus.BackColor = System.Drawing.Color.Transparent
        Me.chkEvaluateTEBillStatus.Checked = True
        Me.chkEvaluateTEBillStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEvaluateTEBillStatus.Location = New System.Drawing.Point(33, 224)
        Me.chkEvaluateTEBillStatus.Name = "chkEvaluateTEBillStatus"
        Me.chkEvaluateTEBillStatus.Size = New System.Drawing.Size(450, 17)
        Me.chkEvaluateTEBillStatus.TabIndex = 15
        Me.chkEvaluateTEBillStatus.Text = "Evaluate Time and Expense Billable status based on Billable value"
        Me.chkEvaluateTEBillStatus.UseVisualStyleBackColor = False
        Me.chkApplySSToBHrs.AutoSize = True
        Me.chkApplySSToBHrs.BackColor = System.Drawing.Color.Transparent
        Me.chkApplySSToBHrs.Checked = True
        Me.chkApplySSToBHrs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApplySSToBHrs.Location = New System.Drawing.Point(33, 376)
        Me.chkApplySSToBHrs.Name = "chkApplySSToBHrs"
        Me.chkApplySSToBHrs.Size = New System.Drawing.Size(231, 17)
        Me.chkApplySSToBHrs.TabIndex = 24
        Me.chkApplySSToBHrs.Text = "Adjust Stop Time when B-Hours is changed"
        Me.chkApplySSToBHrs.UseVisualStyleBackColor = False
        Me.chkbho.AutoSize = True
        Me.chkbho.BackColor = System.Drawing.Color.Transparent
        Me.chkbho.Location = New System.Drawing.Point(454, 326)
        Me.chkbho.Name = "chkbho"
        Me.chkbho.Size = New System.Drawing.Size(129, 17)
        Me.chkbho.TabIndex = 21
        Me.chkbho.Text = "Apply to B-Hours Only"
        Me.chkbho.UseVisualStyleBackColor = False
        Me.cmdELMemoRequired.BackColor = System.Drawing.Color.Transparent
        Me.cmdELMemoRequired.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdELMemoRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdELMemoRequired.Image = My.Resources.Resources.ApplyNow
        Me.cmdELMemoRequired.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdELMemoRequired.Location = New System.Drawing.Point(598, 172)
        Me.cmdELMemoRequired.Name = "cmdELMemoRequired"
        Me.cmdELMemoRequired.Size = New System.Drawing.Size(36, 24)
        Me.cmdELMemoRequired.TabIndex = 10
        Me.cmdELMemoRequired.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdELMemoRequired, "Click to apply setting to existing data")
        Me.cmdELMemoRequired.UseVisualStyleBackColor = False
        Me.cmdTEMemoRequired.BackColor = System.Drawing.Color.Transparent
        Me.cmdTEMemoRequired.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTEMemoRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTEMemoRequired.Image = My.Resources.Resources.ApplyNow
        Me.cmdTEMemoRequired.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTEMemoRequired.Location = New System.Drawing.Point(598, 148)
        Me.cmdTEMemoRequired.Name = "cmdTEMemoRequired"
        Me.cmdTEMemoRequired.Size = New System.Drawing.Size(36, 24)
        Me.cmdTEMemoRequired.TabIndex = 10
        Me.cmdTEMemoRequired.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdTEMemoRequired, "Click to apply setting to existing data")
        Me.cmdTEMemoRequired.UseVisualStyleBackColor = False
        Me.cmdAutoApproveELEmp.BackColor = System.Drawing.Color.Transparent
        Me.cmdAutoApproveELEmp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoApproveELEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoApproveELEmp.Image = My.Resources.Resources.ApplyNow
        Me.cmdAutoApproveELEmp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAutoApproveELEmp.Location = New System.Drawing.Point(598, 124)
        Me.cmdAutoApproveELEmp.Name = "cmdAutoApproveELEmp"
        Me.cmdAutoApproveELEmp.Size = New System.Drawing.Size(36, 24)
        Me.cmdAutoApproveELEmp.TabIndex = 10
        Me.cmdAutoApproveELEmp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAutoApproveELEmp.UseVisualStyleBackColor = False
        Me.cmdAutoApproveTEEmp.BackColor = System.Drawing.Color.Transparent
        Me.cmdAutoApproveTEEmp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoApproveTEEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoApproveTEEmp.Image = My.Resources.Resources.ApplyNow
        Me.cmdAutoApproveTEEmp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAutoApproveTEEmp.Location = New System.Drawing.Point(598, 100)
        Me.cmdAutoApproveTEEmp.Name = "cmdAutoApproveTEEmp"
        Me.cmdAutoApproveTEEmp.Size = New System.Drawing.Size(36, 24)
        Me.cmdAutoApproveTEEmp.TabIndex = 10
        Me.cmdAutoApproveTEEmp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAutoApproveTEEmp.UseVisualStyleBackColor = False
        Me.cmdSkipTEEval.BackColor = System.Drawing.Color.Transparent
        Me.cmdSkipTEEval.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSkipTEEval.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSkipTEEval.Image = My.Resources.Resources.ApplyNow
        Me.cmdSkipTEEval.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSkipTEEval.Location = New System.Drawing.Point(598, 76)
        Me.cmdSkipTEEval.Name = "cmdSkipTEEval"
        Me.cmdSkipTEEval.Size = New System.Drawing.Size(36, 24)
        Me.cmdSkipTEEval.TabIndex = 10
        Me.cmdSkipTEEval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdSkipTEEval, "Click to apply setting to existing data")
        Me.cmdSkipTEEval.UseVisualStyleBackColor = False
        Me.cmdAAEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdAAEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAAEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAAEL.Image = My.Resources.Resources.ApplyNow
        Me.cmdAAEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAAEL.Location = New System.Drawing.Point(598, 52)
        Me.cmdAAEL.Name = "cmdAAEL"
        Me.cmdAAEL.Size = New System.Drawing.Size(36, 24)
        Me.cmdAAEL.TabIndex = 7
        Me.cmdAAEL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdAAEL, "Click to apply setting to existing data")
        Me.cmdAAEL.UseVisualStyleBackColor = False
        Me.cmdAATE.BackColor = System.Drawing.Color.Transparent
        Me.cmdAATE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAATE.Image = My.Resources.Resources.ApplyNow
        Me.cmdAATE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAATE.Location = New System.Drawing.Point(598, 28)
        Me.cmdAATE.Name = "cmdAATE"
        Me.cmdAATE.Size = New System.Drawing.Size(36, 24)
        Me.cmdAATE.TabIndex = 4
        Me.cmdAATE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdAATE, "Click to apply setting to existing data")
        Me.cmdAATE.UseVisualStyleBackColor = False
        Me.txtTEDateLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEDateLimit.Location = New System.Drawing.Point(395, 402)
        Me.txtTEDateLimit.Name = "txtTEDateLimit"
        Me.txtTEDateLimit.Size = New System.Drawing.Size(51, 20)
        Me.txtTEDateLimit.TabIndex = 26
        Me.txtTEDateLimit.Text = "365"
        Me.txtTEDateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSSTimeIncr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSSTimeIncr.Location = New System.Drawing.Point(395, 351)
        Me.txtSSTimeIncr.Name = "txtSSTimeIncr"
        Me.txtSSTimeIncr.Size = New System.Drawing.Size(51, 20)
        Me.txtSSTimeIncr.TabIndex = 23
        Me.txtSSTimeIncr.Text = "15"
        Me.txtSSTimeIncr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(30, 352)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(237, 13)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "Smallest Time Increment for Start and Stop Time:"
        Me.txtTETime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTETime.Location = New System.Drawing.Point(395, 324)
        Me.txtTETime.Name = "txtTETime"
        Me.txtTETime.Size = New System.Drawing.Size(51, 20)
        Me.txtTETime.TabIndex = 20
        Me.txtTETime.Text = "0:15"
        Me.txtTETime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chkAutoPost.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoPost.Location = New System.Drawing.Point(350, 32)
        Me.chkAutoPost.Name = "chkAutoPost"
        Me.chkAutoPost.Size = New System.Drawing.Size(229, 17)
        Me.chkAutoPost.TabIndex = 3
        Me.chkAutoPost.Text = "Approve Time Entries Automatically"
        Me.chkAutoPost.UseVisualStyleBackColor = False
        Me.chkPromptSubmitTEEntries.BackColor = System.Drawing.Color.Transparent
        Me.chkPromptSubmitTEEntries.Location = New System.Drawing.Point(33, 200)
        Me.chkPromptSubmitTEEntries.Name = "chkPromptSubmitTEEntries"
        Me.chkPromptSubmitTEEntries.Size = New System.Drawing.Size(450, 17)
        Me.chkPromptSubmitTEEntries.TabIndex = 9
        Me.chkPromptSubmitTEEntries.Text = "Prompt for submission of new Time and Expense entries"
        Me.chkPromptSubmitTEEntries.UseVisualStyleBackColor = False
        Me.chkELMemoRequired.BackColor = System.Drawing.Color.Transparent
        Me.chkELMemoRequired.Location = New System.Drawing.Point(350, 176)
        Me.chkELMemoRequired.Name = "chkELMemoRequired"
        Me.chkELMemoRequired.Size = New System.Drawing.Size(254, 17)
        Me.chkELMemoRequired.TabIndex = 9
        Me.chkELMemoRequired.Text = "Expense Log Memo is Required"
        Me.chkELMemoRequired.UseVisualStyleBackColor = False
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label73.Location = New System.Drawing.Point(2, 8)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(162, 19)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "Time and Expense Settings:"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkTEMemoRequired.BackColor = System.Drawing.Color.Transparent
        Me.chkTEMemoRequired.Location = New System.Drawing.Point(350, 152)
        Me.chkTEMemoRequired.Name = "chkTEMemoRequired"
        Me.chkTEMemoRequired.Size = New System.Drawing.Size(229, 17)
        Me.chkTEMemoRequired.TabIndex = 9
        Me.chkTEMemoRequired.Text = "Time Entry Memo is Required"
        Me.chkTEMemoRequired.UseVisualStyleBackColor = False
        Me.chkAutoApproveELEmp.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoApproveELEmp.Location = New System.Drawing.Point(350, 128)
        Me.chkAutoApproveELEmp.Name = "chkAutoApproveELEmp"
        Me.chkAutoApproveELEmp.Size = New System.Drawing.Size(254, 17)
        Me.chkAutoApproveELEmp.TabIndex = 9
        Me.chkAutoApproveELEmp.Text = "Auto Approve Expense Log for Employee"
        Me.chkAutoApproveELEmp.UseVisualStyleBackColor = False
        Me.chkAutoApproveTEEmp.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoApproveTEEmp.Location = New System.Drawing.Point(350, 104)
        Me.chkAutoApproveTEEmp.Name = "chkAutoApproveTEEmp"
        Me.chkAutoApproveTEEmp.Size = New System.Drawing.Size(229, 17)
        Me.chkAutoApproveTEEmp.TabIndex = 9
        Me.chkAutoApproveTEEmp.Text = "Auto Approve Time Entries for Employee"
        Me.chkAutoApproveTEEmp.UseVisualStyleBackColor = False
    End Sub

End Class
