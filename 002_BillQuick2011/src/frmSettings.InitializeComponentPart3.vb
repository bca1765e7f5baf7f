Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.ChkSkipTeEval.BackColor = System.Drawing.Color.Transparent
        Me.ChkSkipTeEval.Location = New System.Drawing.Point(350, 80)
        Me.ChkSkipTeEval.Name = "ChkSkipTeEval"
        Me.ChkSkipTeEval.Size = New System.Drawing.Size(229, 17)
        Me.ChkSkipTeEval.TabIndex = 9
        Me.ChkSkipTeEval.Text = "Skip Time and Expense Evaluation"
        Me.ChkSkipTeEval.UseVisualStyleBackColor = False
        Me.Label74.AutoSize = True
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(30, 328)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(307, 13)
        Me.Label74.TabIndex = 19
        Me.Label74.Text = "Smallest time increment for Time Entry(s) (e.g. 0:15 mins = 0.25):"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAutoPostEL.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoPostEL.Location = New System.Drawing.Point(350, 56)
        Me.chkAutoPostEL.Name = "chkAutoPostEL"
        Me.chkAutoPostEL.Size = New System.Drawing.Size(229, 17)
        Me.chkAutoPostEL.TabIndex = 6
        Me.chkAutoPostEL.Text = "Approve Expenses Automatically"
        Me.chkAutoPostEL.UseVisualStyleBackColor = False
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(30, 406)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(321, 13)
        Me.Label49.TabIndex = 25
        Me.Label49.Text = "Time Entry should not be saved/deleted if date entered falls before"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label128.AutoSize = True
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Location = New System.Drawing.Point(400, 308)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(44, 13)
        Me.Label128.TabIndex = 18
        Me.Label128.Text = "HH:MM"
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipSYS.SetToolTip(Me.Label128, "Hour : Minute")
        Me.UltraTabPageControl10.Controls.Add(Me.Label44)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACCOMP)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACHOL)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACSICK)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACVAC)
        Me.UltraTabPageControl10.Controls.Add(Me.Label124)
        Me.UltraTabPageControl10.Controls.Add(Me.Label123)
        Me.UltraTabPageControl10.Controls.Add(Me.Label122)
        Me.UltraTabPageControl10.Controls.Add(Me.Label121)
        Me.UltraTabPageControl10.Controls.Add(Me.Label120)
        Me.UltraTabPageControl10.Controls.Add(Me.lblCustomizable)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(684, 526)
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(91, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(498, 84)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = resources.GetString("Label44.Text")
        Me.cmbDefaultACCOMP.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACCOMP.CheckedListSettings.CheckStateMember = ""
        Me.cmbDefaultACCOMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACCOMP.Location = New System.Drawing.Point(185, 259)
        Me.cmbDefaultACCOMP.Name = "cmbDefaultACCOMP"
        Me.cmbDefaultACCOMP.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbDefaultACCOMP.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACCOMP.TabIndex = 10
        Me.cmbDefaultACHOL.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACHOL.CheckedListSettings.CheckStateMember = ""
        Me.cmbDefaultACHOL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACHOL.Location = New System.Drawing.Point(185, 229)
        Me.cmbDefaultACHOL.Name = "cmbDefaultACHOL"
        Me.cmbDefaultACHOL.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbDefaultACHOL.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACHOL.TabIndex = 8
        Me.cmbDefaultACSICK.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACSICK.CheckedListSettings.CheckStateMember = ""
        Me.cmbDefaultACSICK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACSICK.Location = New System.Drawing.Point(185, 197)
        Me.cmbDefaultACSICK.Name = "cmbDefaultACSICK"
        Me.cmbDefaultACSICK.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbDefaultACSICK.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACSICK.TabIndex = 6
        Me.cmbDefaultACVAC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACVAC.CheckedListSettings.CheckStateMember = ""
        Me.cmbDefaultACVAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACVAC.Location = New System.Drawing.Point(185, 165)
        Me.cmbDefaultACVAC.Name = "cmbDefaultACVAC"
        Me.cmbDefaultACVAC.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbDefaultACVAC.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACVAC.TabIndex = 4
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Location = New System.Drawing.Point(91, 259)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(88, 22)
        Me.Label124.TabIndex = 9
        Me.Label124.Text = "Comp Time :"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label123.BackColor = System.Drawing.Color.Transparent
        Me.Label123.Location = New System.Drawing.Point(91, 227)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(88, 22)
        Me.Label123.TabIndex = 7
        Me.Label123.Text = "Holiday Time :"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Location = New System.Drawing.Point(91, 195)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(88, 22)
        Me.Label122.TabIndex = 5
        Me.Label122.Text = "Sick Time :"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Location = New System.Drawing.Point(91, 163)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(88, 22)
        Me.Label121.TabIndex = 3
        Me.Label121.Text = "Vacation Time :"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label120.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label120.Location = New System.Drawing.Point(185, 43)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(450, 2)
        Me.Label120.TabIndex = 1
        Me.lblCustomizable.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomizable.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblCustomizable.Location = New System.Drawing.Point(7, 33)
        Me.lblCustomizable.Name = "lblCustomizable"
        Me.lblCustomizable.Size = New System.Drawing.Size(189, 16)
        Me.lblCustomizable.TabIndex = 0
        Me.lblCustomizable.Text = "Customizable Activity Codes :"
        Me.lblCustomizable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UltraTabPageControl4.Controls.Add(Me.txtDICostPlus)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRetainer)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIFix)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIHr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIOH)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIPr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIRe)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIJoint)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSHr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSOH)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSPr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRe)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSFix)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdCostPlus)
        Me.UltraTabPageControl4.Controls.Add(Me.Label70)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRetainer)
        Me.UltraTabPageControl4.Controls.Add(Me.Label118)
        Me.UltraTabPageControl4.Controls.Add(Me.Label19)
        Me.UltraTabPageControl4.Controls.Add(Me.Label16)
        Me.UltraTabPageControl4.Controls.Add(Me.Label14)
        Me.UltraTabPageControl4.Controls.Add(Me.Label17)
        Me.UltraTabPageControl4.Controls.Add(Me.Label15)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIHr)
        Me.UltraTabPageControl4.Controls.Add(Me.Label18)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.Label20)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.Label21)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIOH)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIPr)
        Me.UltraTabPageControl4.Controls.Add(Me.Label23)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIRe)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIMan)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdJoint)
        Me.UltraTabPageControl4.Controls.Add(Me.Label22)
        Me.UltraTabPageControl4.Controls.Add(Me.Label24)
        Me.UltraTabPageControl4.Controls.Add(Me.Label25)
        Me.UltraTabPageControl4.Controls.Add(Me.Label26)
        Me.UltraTabPageControl4.Controls.Add(Me.Label27)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSMan)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSFix)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSPr)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSOH)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRe)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSHr)
        Me.UltraTabPageControl4.Controls.Add(Me.Label28)
        Me.UltraTabPageControl4.Controls.Add(Me.Label29)
        Me.UltraTabPageControl4.Controls.Add(Me.Label30)
        Me.UltraTabPageControl4.Controls.Add(Me.Label31)
        Me.UltraTabPageControl4.Controls.Add(Me.Label32)
        Me.UltraTabPageControl4.Controls.Add(Me.Label33)
        Me.UltraTabPageControl4.Controls.Add(Me.Label34)
        Me.UltraTabPageControl4.Controls.Add(Me.Label35)
        Me.UltraTabPageControl4.Controls.Add(Me.Label36)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIFix)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(684, 526)
        Me.txtDICostPlus.Location = New System.Drawing.Point(67, 369)
        Me.txtDICostPlus.Name = "txtDICostPlus"
        Me.txtDICostPlus.Size = New System.Drawing.Size(234, 20)
        Me.txtDICostPlus.TabIndex = 33
        Me.txtDSRetainer.Location = New System.Drawing.Point(67, 400)
        Me.txtDSRetainer.Name = "txtDSRetainer"
        Me.txtDSRetainer.Size = New System.Drawing.Size(234, 20)
        Me.txtDSRetainer.TabIndex = 36
        Me.txtDIFix.Location = New System.Drawing.Point(67, 50)
        Me.txtDIFix.Name = "txtDIFix"
        Me.txtDIFix.Size = New System.Drawing.Size(234, 20)
        Me.txtDIFix.TabIndex = 3
        Me.txtDIHr.Location = New System.Drawing.Point(67, 82)
        Me.txtDIHr.Name = "txtDIHr"
        Me.txtDIHr.Size = New System.Drawing.Size(234, 20)
        Me.txtDIHr.TabIndex = 6
        Me.txtDIHNTE.Location = New System.Drawing.Point(67, 114)
        Me.txtDIHNTE.Name = "txtDIHNTE"
        Me.txtDIHNTE.Size = New System.Drawing.Size(234, 20)
        Me.txtDIHNTE.TabIndex = 9
        Me.txtDIMrk.Location = New System.Drawing.Point(67, 146)
        Me.txtDIMrk.Name = "txtDIMrk"
        Me.txtDIMrk.Size = New System.Drawing.Size(234, 20)
        Me.txtDIMrk.TabIndex = 12
        Me.txtDIOH.Location = New System.Drawing.Point(67, 178)
        Me.txtDIOH.Name = "txtDIOH"
        Me.txtDIOH.Size = New System.Drawing.Size(234, 20)
        Me.txtDIOH.TabIndex = 15
        Me.txtDIPr.Location = New System.Drawing.Point(67, 210)
        Me.txtDIPr.Name = "txtDIPr"
        Me.txtDIPr.Size = New System.Drawing.Size(234, 20)
        Me.txtDIPr.TabIndex = 18
        Me.txtDIRe.Location = New System.Drawing.Point(67, 242)
        Me.txtDIRe.Name = "txtDIRe"
        Me.txtDIRe.Size = New System.Drawing.Size(234, 20)
        Me.txtDIRe.TabIndex = 21
        Me.txtDIRNTE.Location = New System.Drawing.Point(67, 274)
        Me.txtDIRNTE.Name = "txtDIRNTE"
        Me.txtDIRNTE.Size = New System.Drawing.Size(234, 20)
        Me.txtDIRNTE.TabIndex = 24
        Me.txtDIMan.Location = New System.Drawing.Point(67, 306)
        Me.txtDIMan.Name = "txtDIMan"
        Me.txtDIMan.Size = New System.Drawing.Size(234, 20)
        Me.txtDIMan.TabIndex = 27
        Me.txtDIJoint.Location = New System.Drawing.Point(67, 338)
        Me.txtDIJoint.Name = "txtDIJoint"
        Me.txtDIJoint.Size = New System.Drawing.Size(234, 20)
        Me.txtDIJoint.TabIndex = 30
        Me.txtDSHr.Location = New System.Drawing.Point(427, 82)
        Me.txtDSHr.Name = "txtDSHr"
        Me.txtDSHr.Size = New System.Drawing.Size(177, 20)
        Me.txtDSHr.TabIndex = 44
        Me.txtDSOH.Location = New System.Drawing.Point(427, 178)
        Me.txtDSOH.Name = "txtDSOH"
        Me.txtDSOH.Size = New System.Drawing.Size(177, 20)
        Me.txtDSOH.TabIndex = 53
        Me.txtDSHNTE.Location = New System.Drawing.Point(427, 114)
        Me.txtDSHNTE.Name = "txtDSHNTE"
        Me.txtDSHNTE.Size = New System.Drawing.Size(177, 20)
        Me.txtDSHNTE.TabIndex = 47
        Me.txtDSRNTE.Location = New System.Drawing.Point(427, 274)
        Me.txtDSRNTE.Name = "txtDSRNTE"
        Me.txtDSRNTE.Size = New System.Drawing.Size(177, 20)
        Me.txtDSRNTE.TabIndex = 62
        Me.txtDSPr.Location = New System.Drawing.Point(427, 210)
        Me.txtDSPr.Name = "txtDSPr"
        Me.txtDSPr.Size = New System.Drawing.Size(177, 20)
        Me.txtDSPr.TabIndex = 56
        Me.txtDSRe.Location = New System.Drawing.Point(427, 242)
        Me.txtDSRe.Name = "txtDSRe"
        Me.txtDSRe.Size = New System.Drawing.Size(177, 20)
        Me.txtDSRe.TabIndex = 59
        Me.txtDSMrk.Location = New System.Drawing.Point(427, 146)
        Me.txtDSMrk.Name = "txtDSMrk"
        Me.txtDSMrk.Size = New System.Drawing.Size(177, 20)
        Me.txtDSMrk.TabIndex = 50
        Me.txtDSMan.Location = New System.Drawing.Point(427, 306)
        Me.txtDSMan.Name = "txtDSMan"
        Me.txtDSMan.Size = New System.Drawing.Size(177, 20)
        Me.txtDSMan.TabIndex = 65
        Me.txtDSFix.Location = New System.Drawing.Point(427, 53)
        Me.txtDSFix.Name = "txtDSFix"
        Me.txtDSFix.Size = New System.Drawing.Size(177, 20)
        Me.txtDSFix.TabIndex = 41
        Me.cmdCostPlus.BackColor = System.Drawing.Color.Transparent
        Me.cmdCostPlus.FlatAppearance.BorderSize = 0
        Me.cmdCostPlus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCostPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCostPlus.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdCostPlus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCostPlus.Location = New System.Drawing.Point(302, 369)
        Me.cmdCostPlus.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdCostPlus.Name = "cmdCostPlus"
        Me.cmdCostPlus.Size = New System.Drawing.Size(24, 20)
        Me.cmdCostPlus.TabIndex = 34
        Me.ToolTipSYS.SetToolTip(Me.cmdCostPlus, "Browse the Invoice Template List")
        Me.cmdCostPlus.UseVisualStyleBackColor = False
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Location = New System.Drawing.Point(3, 371)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(65, 16)
        Me.Label70.TabIndex = 32
        Me.Label70.Text = "Cost-Plus:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDSRetainer.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSRetainer.FlatAppearance.BorderSize = 0
        Me.cmdDSRetainer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSRetainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSRetainer.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSRetainer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSRetainer.Location = New System.Drawing.Point(302, 400)
        Me.cmdDSRetainer.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSRetainer.Name = "cmdDSRetainer"
        Me.cmdDSRetainer.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSRetainer.TabIndex = 37
        Me.ToolTipSYS.SetToolTip(Me.cmdDSRetainer, "Browse the Invoice Template List")
        Me.cmdDSRetainer.UseVisualStyleBackColor = False
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Location = New System.Drawing.Point(5, 402)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(63, 16)
        Me.Label118.TabIndex = 35
        Me.Label118.Text = "Retainer:"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(3, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Fixed:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(140, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(190, 2)
        Me.Label16.TabIndex = 1
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label14.Location = New System.Drawing.Point(6, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(138, 18)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Default Invoice Templates:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(493, 33)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(140, 2)
        Me.Label17.TabIndex = 39
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label15.Location = New System.Drawing.Point(339, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(156, 18)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "Default Statement Templates:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIHr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIHr.FlatAppearance.BorderSize = 0
        Me.cmdDIHr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIHr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIHr.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIHr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIHr.Location = New System.Drawing.Point(302, 82)
        Me.cmdDIHr.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIHr.Name = "cmdDIHr"
        Me.cmdDIHr.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIHr.TabIndex = 7
        Me.ToolTipSYS.SetToolTip(Me.cmdDIHr, "Browse the Invoice Template List")
        Me.cmdDIHr.UseVisualStyleBackColor = False
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(3, 84)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Hourly:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIHNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIHNTE.FlatAppearance.BorderSize = 0
        Me.cmdDIHNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIHNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIHNTE.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIHNTE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIHNTE.Location = New System.Drawing.Point(302, 114)
        Me.cmdDIHNTE.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIHNTE.Name = "cmdDIHNTE"
        Me.cmdDIHNTE.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIHNTE.TabIndex = 10
        Me.ToolTipSYS.SetToolTip(Me.cmdDIHNTE, "Browse the Invoice Template List")
        Me.cmdDIHNTE.UseVisualStyleBackColor = False
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(3, 116)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 16)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "HNTE:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIMrk.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIMrk.FlatAppearance.BorderSize = 0
        Me.cmdDIMrk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIMrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIMrk.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIMrk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIMrk.Location = New System.Drawing.Point(302, 146)
        Me.cmdDIMrk.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIMrk.Name = "cmdDIMrk"
        Me.cmdDIMrk.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIMrk.TabIndex = 13
        Me.ToolTipSYS.SetToolTip(Me.cmdDIMrk, "Browse the Invoice Template List")
        Me.cmdDIMrk.UseVisualStyleBackColor = False
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(3, 148)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 16)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "Marketing:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIOH.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIOH.FlatAppearance.BorderSize = 0
        Me.cmdDIOH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIOH.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIOH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIOH.Location = New System.Drawing.Point(302, 178)
        Me.cmdDIOH.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIOH.Name = "cmdDIOH"
        Me.cmdDIOH.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIOH.TabIndex = 16
        Me.ToolTipSYS.SetToolTip(Me.cmdDIOH, "Browse the Invoice Template List")
        Me.cmdDIOH.UseVisualStyleBackColor = False
        Me.cmdDIPr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIPr.FlatAppearance.BorderSize = 0
        Me.cmdDIPr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIPr.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIPr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIPr.Location = New System.Drawing.Point(302, 210)
        Me.cmdDIPr.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIPr.Name = "cmdDIPr"
        Me.cmdDIPr.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIPr.TabIndex = 19
        Me.ToolTipSYS.SetToolTip(Me.cmdDIPr, "Browse the Invoice Template List")
        Me.cmdDIPr.UseVisualStyleBackColor = False
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(3, 212)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 16)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "Percent:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIRe.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIRe.FlatAppearance.BorderSize = 0
        Me.cmdDIRe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIRe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIRe.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIRe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIRe.Location = New System.Drawing.Point(302, 242)
        Me.cmdDIRe.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIRe.Name = "cmdDIRe"
        Me.cmdDIRe.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIRe.TabIndex = 22
        Me.ToolTipSYS.SetToolTip(Me.cmdDIRe, "Browse the Invoice Template List")
        Me.cmdDIRe.UseVisualStyleBackColor = False
        Me.cmdDIRNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIRNTE.FlatAppearance.BorderSize = 0
        Me.cmdDIRNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIRNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIRNTE.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIRNTE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIRNTE.Location = New System.Drawing.Point(302, 274)
        Me.cmdDIRNTE.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIRNTE.Name = "cmdDIRNTE"
        Me.cmdDIRNTE.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIRNTE.TabIndex = 25
        Me.ToolTipSYS.SetToolTip(Me.cmdDIRNTE, "Browse the Invoice Template List")
        Me.cmdDIRNTE.UseVisualStyleBackColor = False
        Me.cmdDIMan.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIMan.FlatAppearance.BorderSize = 0
        Me.cmdDIMan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIMan.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDIMan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDIMan.Location = New System.Drawing.Point(302, 306)
        Me.cmdDIMan.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDIMan.Name = "cmdDIMan"
        Me.cmdDIMan.Size = New System.Drawing.Size(24, 20)
        Me.cmdDIMan.TabIndex = 28
        Me.ToolTipSYS.SetToolTip(Me.cmdDIMan, "Browse the Invoice Template List")
        Me.cmdDIMan.UseVisualStyleBackColor = False
        Me.cmdJoint.BackColor = System.Drawing.Color.Transparent
        Me.cmdJoint.FlatAppearance.BorderSize = 0
        Me.cmdJoint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdJoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJoint.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdJoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdJoint.Location = New System.Drawing.Point(302, 338)
        Me.cmdJoint.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdJoint.Name = "cmdJoint"
        Me.cmdJoint.Size = New System.Drawing.Size(24, 20)
        Me.cmdJoint.TabIndex = 31
        Me.ToolTipSYS.SetToolTip(Me.cmdJoint, "Browse the Invoice Template List")
        Me.cmdJoint.UseVisualStyleBackColor = False
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(3, 180)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 16)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Overhead:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(3, 244)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 16)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Recurring:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(3, 276)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 16)
        Me.Label25.TabIndex = 23
        Me.Label25.Text = "RNTE:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(3, 308)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 16)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Manual:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(3, 341)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(65, 16)
        Me.Label27.TabIndex = 29
        Me.Label27.Text = "Joint:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDSRNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSRNTE.FlatAppearance.BorderSize = 0
        Me.cmdDSRNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSRNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSRNTE.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSRNTE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSRNTE.Location = New System.Drawing.Point(605, 274)
        Me.cmdDSRNTE.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSRNTE.Name = "cmdDSRNTE"
        Me.cmdDSRNTE.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSRNTE.TabIndex = 63
        Me.ToolTipSYS.SetToolTip(Me.cmdDSRNTE, "Browse the Statement Template List")
        Me.cmdDSRNTE.UseVisualStyleBackColor = False
        Me.cmdDSHNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSHNTE.FlatAppearance.BorderSize = 0
        Me.cmdDSHNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSHNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSHNTE.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSHNTE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSHNTE.Location = New System.Drawing.Point(605, 114)
        Me.cmdDSHNTE.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSHNTE.Name = "cmdDSHNTE"
        Me.cmdDSHNTE.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSHNTE.TabIndex = 48
        Me.ToolTipSYS.SetToolTip(Me.cmdDSHNTE, "Browse the Statement Template List")
        Me.cmdDSHNTE.UseVisualStyleBackColor = False
        Me.cmdDSMan.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSMan.FlatAppearance.BorderSize = 0
        Me.cmdDSMan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSMan.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSMan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSMan.Location = New System.Drawing.Point(605, 306)
        Me.cmdDSMan.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSMan.Name = "cmdDSMan"
        Me.cmdDSMan.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSMan.TabIndex = 66
        Me.ToolTipSYS.SetToolTip(Me.cmdDSMan, "Browse the Statement Template List")
        Me.cmdDSMan.UseVisualStyleBackColor = False
        Me.cmdDSFix.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSFix.FlatAppearance.BorderSize = 0
        Me.cmdDSFix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSFix.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSFix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSFix.Location = New System.Drawing.Point(605, 53)
        Me.cmdDSFix.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSFix.Name = "cmdDSFix"
        Me.cmdDSFix.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSFix.TabIndex = 42
        Me.ToolTipSYS.SetToolTip(Me.cmdDSFix, "Browse the Statement Template List")
        Me.cmdDSFix.UseVisualStyleBackColor = False
        Me.cmdDSPr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSPr.FlatAppearance.BorderSize = 0
        Me.cmdDSPr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSPr.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSPr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSPr.Location = New System.Drawing.Point(605, 210)
        Me.cmdDSPr.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSPr.Name = "cmdDSPr"
        Me.cmdDSPr.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSPr.TabIndex = 57
        Me.ToolTipSYS.SetToolTip(Me.cmdDSPr, "Browse the Statement Template List")
        Me.cmdDSPr.UseVisualStyleBackColor = False
        Me.cmdDSOH.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSOH.FlatAppearance.BorderSize = 0
        Me.cmdDSOH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSOH.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSOH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSOH.Location = New System.Drawing.Point(605, 178)
        Me.cmdDSOH.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSOH.Name = "cmdDSOH"
        Me.cmdDSOH.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSOH.TabIndex = 54
        Me.ToolTipSYS.SetToolTip(Me.cmdDSOH, "Browse the Statement Template List")
        Me.cmdDSOH.UseVisualStyleBackColor = False
        Me.cmdDSRe.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSRe.FlatAppearance.BorderSize = 0
        Me.cmdDSRe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSRe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSRe.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSRe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSRe.Location = New System.Drawing.Point(605, 242)
        Me.cmdDSRe.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSRe.Name = "cmdDSRe"
        Me.cmdDSRe.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSRe.TabIndex = 60
        Me.ToolTipSYS.SetToolTip(Me.cmdDSRe, "Browse the Statement Template List")
        Me.cmdDSRe.UseVisualStyleBackColor = False
        Me.cmdDSMrk.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSMrk.FlatAppearance.BorderSize = 0
        Me.cmdDSMrk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSMrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSMrk.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSMrk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSMrk.Location = New System.Drawing.Point(605, 146)
        Me.cmdDSMrk.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSMrk.Name = "cmdDSMrk"
        Me.cmdDSMrk.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSMrk.TabIndex = 51
        Me.ToolTipSYS.SetToolTip(Me.cmdDSMrk, "Browse the Statement Template List")
        Me.cmdDSMrk.UseVisualStyleBackColor = False
        Me.cmdDSHr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSHr.FlatAppearance.BorderSize = 0
        Me.cmdDSHr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSHr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSHr.Image = Global.BillQuick2011.My.Resources.Resources.Browse16x16
        Me.cmdDSHr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDSHr.Location = New System.Drawing.Point(605, 82)
        Me.cmdDSHr.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDSHr.Name = "cmdDSHr"
        Me.cmdDSHr.Size = New System.Drawing.Size(24, 20)
        Me.cmdDSHr.TabIndex = 45
        Me.ToolTipSYS.SetToolTip(Me.cmdDSHr, "Browse the Statement Template List")
        Me.cmdDSHr.UseVisualStyleBackColor = False
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(365, 276)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(58, 16)
        Me.Label28.TabIndex = 61
        Me.Label28.Text = "RNTE:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(365, 116)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 16)
        Me.Label29.TabIndex = 46
        Me.Label29.Text = "HNTE:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(365, 308)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 16)
        Me.Label30.TabIndex = 64
        Me.Label30.Text = "Manual:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(365, 148)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 16)
        Me.Label31.TabIndex = 49
        Me.Label31.Text = "Marketing:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label32.BackColor = System.Drawing.Color.Transparent
    End Sub

End Class
