Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim ValueListItem109 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem110 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem111 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem112 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem113 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem114 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem115 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem116 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem117 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem118 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim UltraAppearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem75 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem76 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem77 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem78 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem79 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem80 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim UltraAppearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem81 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem82 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem83 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem84 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem85 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem86 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl7.Name = "UltraTabPageControl7"
        UltraTabPageControl7.Size = New System.Drawing.Size(684, 526)
        Me.txtURLCurrencyExchangeRates.ForeColor = System.Drawing.Color.Blue
        Me.txtURLCurrencyExchangeRates.Location = New System.Drawing.Point(43, 401)
        Me.txtURLCurrencyExchangeRates.Name = "txtURLCurrencyExchangeRates"
        Me.txtURLCurrencyExchangeRates.Size = New System.Drawing.Size(624, 20)
        Me.txtURLCurrencyExchangeRates.TabIndex = 29
        Me.cmbFontList.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbFontList.Location = New System.Drawing.Point(103, 296)
        Me.cmbFontList.Name = "cmbFontList"
        Me.cmbFontList.Size = New System.Drawing.Size(212, 21)
        Me.cmbFontList.TabIndex = 25
        Me.cmbFontSize.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem109.DataValue = "ValueListItem0"
        ValueListItem109.DisplayText = "8"
        ValueListItem110.DataValue = "ValueListItem2"
        ValueListItem110.DisplayText = "10"
        ValueListItem111.DataValue = "ValueListItem4"
        ValueListItem111.DisplayText = "12"
        ValueListItem112.DataValue = "ValueListItem5"
        ValueListItem112.DisplayText = "14"
        ValueListItem113.DataValue = "ValueListItem6"
        ValueListItem113.DisplayText = "16"
        ValueListItem114.DataValue = "ValueListItem7"
        ValueListItem114.DisplayText = "18"
        ValueListItem115.DataValue = "ValueListItem8"
        ValueListItem115.DisplayText = "20"
        ValueListItem116.DataValue = "ValueListItem9"
        ValueListItem116.DisplayText = "22"
        ValueListItem117.DataValue = "ValueListItem10"
        ValueListItem117.DisplayText = "24"
        ValueListItem118.DataValue = "ValueListItem11"
        ValueListItem118.DisplayText = "30"
        Me.cmbFontSize.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem109, ValueListItem110, ValueListItem111, ValueListItem112, ValueListItem113, ValueListItem114, ValueListItem115, ValueListItem116, ValueListItem117, ValueListItem118})
        Me.cmbFontSize.Location = New System.Drawing.Point(43, 297)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(54, 21)
        Me.cmbFontSize.TabIndex = 24
        Me.rtxtMemoFontSample.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtMemoFontSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxtMemoFontSample.Location = New System.Drawing.Point(322, 287)
        Me.rtxtMemoFontSample.Name = "rtxtMemoFontSample"
        Me.rtxtMemoFontSample.ReadOnly = True
        Me.rtxtMemoFontSample.Size = New System.Drawing.Size(345, 62)
        Me.rtxtMemoFontSample.TabIndex = 27
        Me.rtxtMemoFontSample.TabStop = False
        Me.rtxtMemoFontSample.Text = "This is a sample text for memo font."
        Me.txtMETCeiling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMETCeiling.Location = New System.Drawing.Point(528, 210)
        Me.txtMETCeiling.Name = "txtMETCeiling"
        Me.txtMETCeiling.Size = New System.Drawing.Size(54, 20)
        Me.txtMETCeiling.TabIndex = 22
        Me.txtMETCeiling.Text = "0"
        Me.lblMETCT.BackColor = System.Drawing.Color.Transparent
        Me.lblMETCT.Location = New System.Drawing.Point(389, 211)
        Me.lblMETCT.Name = "lblMETCT"
        Me.lblMETCT.Size = New System.Drawing.Size(133, 14)
        Me.lblMETCT.TabIndex = 21
        Me.lblMETCT.Text = "Main Expense Tax :"
        Me.lblMETCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMSTCT.BackColor = System.Drawing.Color.Transparent
        Me.lblMSTCT.Location = New System.Drawing.Point(389, 183)
        Me.lblMSTCT.Name = "lblMSTCT"
        Me.lblMSTCT.Size = New System.Drawing.Size(133, 14)
        Me.lblMSTCT.TabIndex = 19
        Me.lblMSTCT.Text = "Main Service Tax :"
        Me.lblMSTCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtMSTCeiling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMSTCeiling.Location = New System.Drawing.Point(528, 182)
        Me.txtMSTCeiling.Name = "txtMSTCeiling"
        Me.txtMSTCeiling.Size = New System.Drawing.Size(54, 20)
        Me.txtMSTCeiling.TabIndex = 20
        Me.txtMSTCeiling.Text = "0"
        Me.Label127.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label127.Location = New System.Drawing.Point(461, 161)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(206, 2)
        Me.Label127.TabIndex = 18
        Me.chkMemoFont.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoFont.Location = New System.Drawing.Point(43, 324)
        Me.chkMemoFont.Name = "chkMemoFont"
        Me.chkMemoFont.Size = New System.Drawing.Size(265, 25)
        Me.chkMemoFont.TabIndex = 28
        Me.chkMemoFont.Text = "Do not allow users to change Memo Font "
        Me.chkMemoFont.UseVisualStyleBackColor = False
        Me.Label211.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label211.Location = New System.Drawing.Point(215, 385)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(134, 2)
        Me.Label211.TabIndex = 26
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label51.Location = New System.Drawing.Point(182, 265)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(134, 2)
        Me.Label51.TabIndex = 26
        Me.Label210.AutoSize = True
        Me.Label210.BackColor = System.Drawing.Color.Transparent
        Me.Label210.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label210.Location = New System.Drawing.Point(40, 378)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(169, 13)
        Me.Label210.TabIndex = 23
        Me.Label210.Text = "URL for Currency Exchange rates:"
        Me.Label210.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label50.Location = New System.Drawing.Point(40, 256)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(142, 16)
        Me.Label50.TabIndex = 23
        Me.Label50.Text = "Default Font for Memo Box:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdApplyTaxes.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdApplyTaxes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdApplyTaxes.Image = My.Resources.Resources.ApplyNow
        Me.cmdApplyTaxes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdApplyTaxes.Location = New System.Drawing.Point(256, 186)
        Me.cmdApplyTaxes.Name = "cmdApplyTaxes"
        Me.cmdApplyTaxes.Size = New System.Drawing.Size(49, 44)
        Me.cmdApplyTaxes.TabIndex = 16
        Me.cmdApplyTaxes.Text = "A&pply"
        Me.cmdApplyTaxes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.cmdApplyTaxes, "Click to apply setting to existing data")
        Me.cmdApplyTaxes.UseVisualStyleBackColor = False
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Location = New System.Drawing.Point(116, 163)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(202, 2)
        Me.Label45.TabIndex = 11
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label46.Location = New System.Drawing.Point(40, 154)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(70, 16)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Apply Taxes:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtMET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMET.Location = New System.Drawing.Point(194, 212)
        Me.txtMET.Name = "txtMET"
        Me.txtMET.Size = New System.Drawing.Size(54, 20)
        Me.txtMET.TabIndex = 15
        Me.txtMET.Text = "0"
        Me.ToolTipSYS.SetToolTip(Me.txtMET, "Global value should be specified in the Company screen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is used for update only when you cl" & _
                "ick on the Apply button.")
        Me.lblMETAT.BackColor = System.Drawing.Color.Transparent
        Me.lblMETAT.Location = New System.Drawing.Point(38, 212)
        Me.lblMETAT.Name = "lblMETAT"
        Me.lblMETAT.Size = New System.Drawing.Size(150, 15)
        Me.lblMETAT.TabIndex = 14
        Me.lblMETAT.Text = "Main Expense Tax:"
        Me.lblMETAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMSTAT.BackColor = System.Drawing.Color.Transparent
        Me.lblMSTAT.Location = New System.Drawing.Point(38, 185)
        Me.lblMSTAT.Name = "lblMSTAT"
        Me.lblMSTAT.Size = New System.Drawing.Size(150, 15)
        Me.lblMSTAT.TabIndex = 12
        Me.lblMSTAT.Text = "Main Service Tax:"
        Me.lblMSTAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtMST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMST.Location = New System.Drawing.Point(194, 185)
        Me.txtMST.Name = "txtMST"
        Me.txtMST.Size = New System.Drawing.Size(54, 20)
        Me.txtMST.TabIndex = 13
        Me.txtMST.Text = "0"
        Me.ToolTipSYS.SetToolTip(Me.txtMST, "Global value should be specified in the Company screen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is used for update only" & _
                " when you click on the Apply button." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkTETax1.AutoSize = True
        Me.chkTETax1.BackColor = System.Drawing.Color.Transparent
        Me.chkTETax1.Location = New System.Drawing.Point(68, 58)
        Me.chkTETax1.Name = "chkTETax1"
        Me.chkTETax1.Size = New System.Drawing.Size(100, 17)
        Me.chkTETax1.TabIndex = 2
        Me.chkTETax1.Text = "Hide Tax 1 field"
        Me.chkTETax1.UseVisualStyleBackColor = False
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.Location = New System.Drawing.Point(519, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(148, 2)
        Me.Label39.TabIndex = 6
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label40.Location = New System.Drawing.Point(6, 27)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(167, 16)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Time Card Hide Tax Fields:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTETax2.AutoSize = True
        Me.chkTETax2.BackColor = System.Drawing.Color.Transparent
        Me.chkTETax2.Location = New System.Drawing.Point(68, 82)
        Me.chkTETax2.Name = "chkTETax2"
        Me.chkTETax2.Size = New System.Drawing.Size(100, 17)
        Me.chkTETax2.TabIndex = 3
        Me.chkTETax2.Text = "Hide Tax 2 field"
        Me.chkTETax2.UseVisualStyleBackColor = False
        Me.chkTETax3.AutoSize = True
        Me.chkTETax3.BackColor = System.Drawing.Color.Transparent
        Me.chkTETax3.Location = New System.Drawing.Point(68, 106)
        Me.chkTETax3.Name = "chkTETax3"
        Me.chkTETax3.Size = New System.Drawing.Size(100, 17)
        Me.chkTETax3.TabIndex = 4
        Me.chkTETax3.Text = "Hide Tax 3 field"
        Me.chkTETax3.UseVisualStyleBackColor = False
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Location = New System.Drawing.Point(182, 37)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(136, 2)
        Me.Label42.TabIndex = 1
        Me.chkELTax2.AutoSize = True
        Me.chkELTax2.BackColor = System.Drawing.Color.Transparent
        Me.chkELTax2.Location = New System.Drawing.Point(410, 82)
        Me.chkELTax2.Name = "chkELTax2"
        Me.chkELTax2.Size = New System.Drawing.Size(100, 17)
        Me.chkELTax2.TabIndex = 8
        Me.chkELTax2.Text = "Hide Tax 2 field"
        Me.chkELTax2.UseVisualStyleBackColor = False
        Me.chkELTax3.AutoSize = True
        Me.chkELTax3.BackColor = System.Drawing.Color.Transparent
        Me.chkELTax3.Location = New System.Drawing.Point(410, 106)
        Me.chkELTax3.Name = "chkELTax3"
        Me.chkELTax3.Size = New System.Drawing.Size(100, 17)
        Me.chkELTax3.TabIndex = 9
        Me.chkELTax3.Text = "Hide Tax 3 field"
        Me.chkELTax3.UseVisualStyleBackColor = False
        Me.chkELTax1.AutoSize = True
        Me.chkELTax1.BackColor = System.Drawing.Color.Transparent
        Me.chkELTax1.Location = New System.Drawing.Point(410, 58)
        Me.chkELTax1.Name = "chkELTax1"
        Me.chkELTax1.Size = New System.Drawing.Size(100, 17)
        Me.chkELTax1.TabIndex = 7
        Me.chkELTax1.Text = "Hide Tax 1 field"
        Me.chkELTax1.UseVisualStyleBackColor = False
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label41.Location = New System.Drawing.Point(352, 27)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(167, 16)
        Me.Label41.TabIndex = 5
        Me.Label41.Text = "Expense Log Hide Tax Fields:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label43.Location = New System.Drawing.Point(371, 154)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(91, 13)
        Me.Label43.TabIndex = 17
        Me.Label43.Tag = ""
        Me.Label43.Text = "Ceiling for Taxes :"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UltraTabPageControl16.Controls.Add(Me.chkSendPurchaseTaxAmount)
        Me.UltraTabPageControl16.Controls.Add(Me.chkPasswordRule)
        Me.UltraTabPageControl16.Controls.Add(Me.Label200)
        Me.UltraTabPageControl16.Controls.Add(Me.Label201)
        Me.UltraTabPageControl16.Controls.Add(Me.chkShowRetainerSummary)
        Me.UltraTabPageControl16.Controls.Add(Me.chkShowRates)
        Me.UltraTabPageControl16.Controls.Add(Me.chkShowGST)
        Me.UltraTabPageControl16.Controls.Add(Me.chkShowTEMemo)
        Me.UltraTabPageControl16.Controls.Add(Me.chkShowAccountSummary)
        Me.UltraTabPageControl16.Controls.Add(Me.chkAllowZeroRatesSFS)
        Me.UltraTabPageControl16.Controls.Add(Me.chkAllowReceiveUnapprovedPO)
        Me.UltraTabPageControl16.Controls.Add(Me.chkContractAmounttax)
        Me.UltraTabPageControl16.Controls.Add(Me.chkApplyDiscountToPreTaxAmount)
        Me.UltraTabPageControl16.Controls.Add(Me.ChkHideLocation)
        Me.UltraTabPageControl16.Controls.Add(Me.chkExcludeMET)
        Me.UltraTabPageControl16.Controls.Add(Me.chkAutoComplete)
        Me.UltraTabPageControl16.Controls.Add(Me.chkExcludeMST)
        Me.UltraTabPageControl16.Controls.Add(Me.WUDReverseCheckBox)
        Me.UltraTabPageControl16.Controls.Add(Me.chkPreprintStatement)
        Me.UltraTabPageControl16.Controls.Add(Me.chkQBDelete)
        Me.UltraTabPageControl16.Controls.Add(Me.chkVoidInvoice)
        Me.UltraTabPageControl16.Controls.Add(Me.ToMemo2CheckBox)
        Me.UltraTabPageControl16.Controls.Add(Me.chkAutoApplyRetainer)
        Me.UltraTabPageControl16.Controls.Add(Me.chkBillingThrough)
        Me.UltraTabPageControl16.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl16.Name = "UltraTabPageControl16"
        Me.UltraTabPageControl16.Size = New System.Drawing.Size(684, 526)
        Me.chkSendPurchaseTaxAmount.BackColor = System.Drawing.Color.Transparent
        Me.chkSendPurchaseTaxAmount.Location = New System.Drawing.Point(25, 219)
        Me.chkSendPurchaseTaxAmount.Name = "chkSendPurchaseTaxAmount"
        Me.chkSendPurchaseTaxAmount.Size = New System.Drawing.Size(406, 17)
        Me.chkSendPurchaseTaxAmount.TabIndex = 8
        Me.chkSendPurchaseTaxAmount.Text = "Include Purchase Tax Amount When Sending Expenses to QuickBooks"
        Me.chkSendPurchaseTaxAmount.UseVisualStyleBackColor = False
        Me.chkPasswordRule.BackColor = System.Drawing.Color.Transparent
        Me.chkPasswordRule.Location = New System.Drawing.Point(429, 196)
        Me.chkPasswordRule.Name = "chkPasswordRule"
        Me.chkPasswordRule.Size = New System.Drawing.Size(251, 17)
        Me.chkPasswordRule.TabIndex = 16
        Me.chkPasswordRule.Text = "Make Passwords Case Sensitive"
        Me.chkPasswordRule.UseVisualStyleBackColor = False
        Me.Label200.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label200.Location = New System.Drawing.Point(137, 266)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(202, 2)
        Me.Label200.TabIndex = 40
        Me.Label201.BackColor = System.Drawing.Color.Transparent
        Me.Label201.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label201.Location = New System.Drawing.Point(22, 256)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(142, 16)
        Me.Label201.TabIndex = 39
        Me.Label201.Text = "Reports and Invoices:"
        Me.Label201.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkShowRetainerSummary.BackColor = System.Drawing.Color.Transparent
        Me.chkShowRetainerSummary.Location = New System.Drawing.Point(429, 285)
        Me.chkShowRetainerSummary.Name = "chkShowRetainerSummary"
        Me.chkShowRetainerSummary.Size = New System.Drawing.Size(251, 17)
        Me.chkShowRetainerSummary.TabIndex = 20
        Me.chkShowRetainerSummary.Text = "Show Retainer Summary On Invoice"
        Me.chkShowRetainerSummary.UseVisualStyleBackColor = False
        Me.chkShowRates.BackColor = System.Drawing.Color.Transparent
        Me.chkShowRates.Location = New System.Drawing.Point(429, 308)
        Me.chkShowRates.Name = "chkShowRates"
        Me.chkShowRates.Size = New System.Drawing.Size(251, 17)
        Me.chkShowRates.TabIndex = 21
        Me.chkShowRates.Text = "Show Rates"
        Me.chkShowRates.UseVisualStyleBackColor = False
        Me.chkShowRates.Visible = False
        Me.chkShowGST.BackColor = System.Drawing.Color.Transparent
        Me.chkShowGST.Location = New System.Drawing.Point(25, 331)
        Me.chkShowGST.Name = "chkShowGST"
        Me.chkShowGST.Size = New System.Drawing.Size(373, 17)
        Me.chkShowGST.TabIndex = 19
        Me.chkShowGST.Text = "Show GST Separately on Invoices"
        Me.chkShowGST.UseVisualStyleBackColor = False
        Me.chkShowTEMemo.BackColor = System.Drawing.Color.Transparent
        Me.chkShowTEMemo.Location = New System.Drawing.Point(25, 308)
        Me.chkShowTEMemo.Name = "chkShowTEMemo"
        Me.chkShowTEMemo.Size = New System.Drawing.Size(373, 17)
        Me.chkShowTEMemo.TabIndex = 18
        Me.chkShowTEMemo.Text = "Show Time and Expense Memos on Detailed Invoices"
        Me.chkShowTEMemo.UseVisualStyleBackColor = False
        Me.chkShowAccountSummary.BackColor = System.Drawing.Color.Transparent
        Me.chkShowAccountSummary.Location = New System.Drawing.Point(25, 285)
        Me.chkShowAccountSummary.Name = "chkShowAccountSummary"
        Me.chkShowAccountSummary.Size = New System.Drawing.Size(373, 17)
        Me.chkShowAccountSummary.TabIndex = 17
        Me.chkShowAccountSummary.Text = "Show Account Summary at the Bottom of an Invoice"
        Me.chkShowAccountSummary.UseVisualStyleBackColor = False
        Me.chkAllowZeroRatesSFS.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowZeroRatesSFS.Location = New System.Drawing.Point(25, 196)
        Me.chkAllowZeroRatesSFS.Name = "chkAllowZeroRatesSFS"
        Me.chkAllowZeroRatesSFS.Size = New System.Drawing.Size(373, 17)
        Me.chkAllowZeroRatesSFS.TabIndex = 7
        Me.chkAllowZeroRatesSFS.Text = "Zero (0) Rates in Service Fee Schedules are Valid"
        Me.chkAllowZeroRatesSFS.UseVisualStyleBackColor = False
        Me.chkAllowReceiveUnapprovedPO.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowReceiveUnapprovedPO.Location = New System.Drawing.Point(25, 172)
        Me.chkAllowReceiveUnapprovedPO.Name = "chkAllowReceiveUnapprovedPO"
        Me.chkAllowReceiveUnapprovedPO.Size = New System.Drawing.Size(373, 17)
        Me.chkAllowReceiveUnapprovedPO.TabIndex = 6
        Me.chkAllowReceiveUnapprovedPO.Text = "Do Not Allow Receiving Items Against Un-Approved Purchase Orders"
        Me.ToolTipSYS.SetToolTip(Me.chkAllowReceiveUnapprovedPO, "Applies to Purchase Order when receiving item(s) against Un-Approved Purchase Ord" & _
                "er(s).")
        Me.chkAllowReceiveUnapprovedPO.UseVisualStyleBackColor = False
        Me.chkContractAmounttax.BackColor = System.Drawing.Color.Transparent
        Me.chkContractAmounttax.Checked = True
        Me.chkContractAmounttax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkContractAmounttax.Location = New System.Drawing.Point(25, 28)
        Me.chkContractAmounttax.Name = "chkContractAmounttax"
        Me.chkContractAmounttax.Size = New System.Drawing.Size(373, 17)
        Me.chkContractAmounttax.TabIndex = 0
        Me.chkContractAmounttax.Text = "Contract Amount Includes Taxes"
        Me.ToolTipSYS.SetToolTip(Me.chkContractAmounttax, "Applies to Billing Review when user updates Percent Complete value.")
        Me.chkContractAmounttax.UseVisualStyleBackColor = False
        Me.chkApplyDiscountToPreTaxAmount.BackColor = System.Drawing.Color.Transparent
        Me.chkApplyDiscountToPreTaxAmount.Location = New System.Drawing.Point(429, 172)
        Me.chkApplyDiscountToPreTaxAmount.Name = "chkApplyDiscountToPreTaxAmount"
        Me.chkApplyDiscountToPreTaxAmount.Size = New System.Drawing.Size(251, 17)
        Me.chkApplyDiscountToPreTaxAmount.TabIndex = 15
        Me.chkApplyDiscountToPreTaxAmount.Text = "Apply Discount to Pre-Tax Amount"
        Me.chkApplyDiscountToPreTaxAmount.UseVisualStyleBackColor = False
        Me.ChkHideLocation.BackColor = System.Drawing.Color.Transparent
        Me.ChkHideLocation.Location = New System.Drawing.Point(25, 124)
        Me.ChkHideLocation.Name = "ChkHideLocation"
        Me.ChkHideLocation.Size = New System.Drawing.Size(373, 17)
        Me.ChkHideLocation.TabIndex = 4
        Me.ChkHideLocation.Text = "Do Not Display Database Location in Status Bar"
        Me.ChkHideLocation.UseVisualStyleBackColor = False
        Me.chkExcludeMET.BackColor = System.Drawing.Color.Transparent
        Me.chkExcludeMET.Location = New System.Drawing.Point(429, 148)
        Me.chkExcludeMET.Name = "chkExcludeMET"
        Me.chkExcludeMET.Size = New System.Drawing.Size(251, 17)
        Me.chkExcludeMET.TabIndex = 14
        Me.chkExcludeMET.Text = "MET to Exclude Item Tax"
        Me.chkExcludeMET.UseVisualStyleBackColor = False
        Me.chkAutoComplete.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoComplete.Location = New System.Drawing.Point(25, 52)
        Me.chkAutoComplete.Name = "chkAutoComplete"
        Me.chkAutoComplete.Size = New System.Drawing.Size(373, 17)
        Me.chkAutoComplete.TabIndex = 1
        Me.chkAutoComplete.Text = "Mark Projects Completed When Billed 100%"
        Me.chkAutoComplete.UseVisualStyleBackColor = False
        Me.chkExcludeMST.BackColor = System.Drawing.Color.Transparent
        Me.chkExcludeMST.Location = New System.Drawing.Point(429, 124)
        Me.chkExcludeMST.Name = "chkExcludeMST"
        Me.chkExcludeMST.Size = New System.Drawing.Size(251, 17)
        Me.chkExcludeMST.TabIndex = 13
        Me.chkExcludeMST.Text = "MST to Exclude Item Tax"
        Me.chkExcludeMST.UseVisualStyleBackColor = False
        Me.WUDReverseCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.WUDReverseCheckBox.Checked = True
        Me.WUDReverseCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WUDReverseCheckBox.Location = New System.Drawing.Point(25, 76)
        Me.WUDReverseCheckBox.Name = "WUDReverseCheckBox"
        Me.WUDReverseCheckBox.Size = New System.Drawing.Size(373, 17)
        Me.WUDReverseCheckBox.TabIndex = 2
        Me.WUDReverseCheckBox.Text = "Reverse Write-Up/ Write-Down When Invoice is Reversed"
        Me.ToolTipSYS.SetToolTip(Me.WUDReverseCheckBox, "Applies to Billing Review when user updates Percent Complete value.")
        Me.WUDReverseCheckBox.UseVisualStyleBackColor = False
        Me.chkPreprintStatement.BackColor = System.Drawing.Color.Transparent
        Me.chkPreprintStatement.Location = New System.Drawing.Point(429, 100)
        Me.chkPreprintStatement.Name = "chkPreprintStatement"
        Me.chkPreprintStatement.Size = New System.Drawing.Size(251, 17)
        Me.chkPreprintStatement.TabIndex = 12
        Me.chkPreprintStatement.Text = "Print Statement for Posted Invoices"
        Me.ToolTipSYS.SetToolTip(Me.chkPreprintStatement, "Applies to Invoices")
        Me.chkPreprintStatement.UseVisualStyleBackColor = False
        Me.chkQBDelete.BackColor = System.Drawing.Color.Transparent
        Me.chkQBDelete.Location = New System.Drawing.Point(25, 100)
        Me.chkQBDelete.Name = "chkQBDelete"
        Me.chkQBDelete.Size = New System.Drawing.Size(373, 17)
        Me.chkQBDelete.TabIndex = 3
        Me.chkQBDelete.Text = "Delete Records in QuickBooks When Deleted in BillQuick"
        Me.chkQBDelete.UseVisualStyleBackColor = False
        Me.chkVoidInvoice.BackColor = System.Drawing.Color.Transparent
        Me.chkVoidInvoice.Location = New System.Drawing.Point(429, 28)
        Me.chkVoidInvoice.Name = "chkVoidInvoice"
        Me.chkVoidInvoice.Size = New System.Drawing.Size(251, 17)
        Me.chkVoidInvoice.TabIndex = 9
        Me.chkVoidInvoice.Text = "Void Invoices/Payments on Deletion"
        Me.ToolTipSYS.SetToolTip(Me.chkVoidInvoice, "Applies to Invoices")
        Me.chkVoidInvoice.UseVisualStyleBackColor = False
        Me.ToMemo2CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ToMemo2CheckBox.Location = New System.Drawing.Point(25, 148)
        Me.ToMemo2CheckBox.Name = "ToMemo2CheckBox"
        Me.ToMemo2CheckBox.Size = New System.Drawing.Size(373, 17)
        Me.ToMemo2CheckBox.TabIndex = 5
        Me.ToMemo2CheckBox.Text = "Show Project Memo on Invoices at the Bottom"
        Me.ToolTipSYS.SetToolTip(Me.ToMemo2CheckBox, "Applies to Billing Review when user updates Percent Complete value.")
        Me.ToMemo2CheckBox.UseVisualStyleBackColor = False
        Me.chkAutoApplyRetainer.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoApplyRetainer.Location = New System.Drawing.Point(429, 76)
        Me.chkAutoApplyRetainer.Name = "chkAutoApplyRetainer"
        Me.chkAutoApplyRetainer.Size = New System.Drawing.Size(251, 17)
        Me.chkAutoApplyRetainer.TabIndex = 11
        Me.chkAutoApplyRetainer.Text = "Auto Apply Retainer"
        Me.ToolTipSYS.SetToolTip(Me.chkAutoApplyRetainer, "Applies to Billing Review ")
        Me.chkAutoApplyRetainer.UseVisualStyleBackColor = False
        Me.chkBillingThrough.BackColor = System.Drawing.Color.Transparent
        Me.chkBillingThrough.Location = New System.Drawing.Point(429, 52)
        Me.chkBillingThrough.Name = "chkBillingThrough"
        Me.chkBillingThrough.Size = New System.Drawing.Size(251, 17)
        Me.chkBillingThrough.TabIndex = 10
        Me.chkBillingThrough.Text = "Show Billing Through on Invoices"
        Me.ToolTipSYS.SetToolTip(Me.chkBillingThrough, "Applies to Billing Review From and To Dates")
        Me.chkBillingThrough.UseVisualStyleBackColor = False
        Me.UltraTabPageControl8.Controls.Add(Me.lblccSignup)
        Me.UltraTabPageControl8.Controls.Add(Me.txtCCAccountPwd)
        Me.UltraTabPageControl8.Controls.Add(Me.Label88)
        Me.UltraTabPageControl8.Controls.Add(Me.txtCCAccountID)
        Me.UltraTabPageControl8.Controls.Add(Me.Label87)
        Me.UltraTabPageControl8.Controls.Add(Me.Label37)
        Me.UltraTabPageControl8.Controls.Add(Me.txtCCAccountEmail)
        Me.UltraTabPageControl8.Controls.Add(Me.Label76)
        Me.UltraTabPageControl8.Controls.Add(Me.txtCCWebLink)
        Me.UltraTabPageControl8.Controls.Add(Me.Label77)
        Me.UltraTabPageControl8.Controls.Add(Me.chkShowCCOnInvoices)
        Me.UltraTabPageControl8.Controls.Add(Me.cmbCCCurrency)
        Me.UltraTabPageControl8.Controls.Add(Me.Label111)
        Me.UltraTabPageControl8.Controls.Add(Me.txtPayPalAccountEmail)
        Me.UltraTabPageControl8.Controls.Add(Me.Label94)
        Me.UltraTabPageControl8.Controls.Add(Me.txtPayPalWebLink)
        Me.UltraTabPageControl8.Controls.Add(Me.Label90)
        Me.UltraTabPageControl8.Controls.Add(Me.chkShowPayPalOnInvoices)
        Me.UltraTabPageControl8.Controls.Add(Me.lblPayPal)
        Me.UltraTabPageControl8.Controls.Add(Me.cmbPayPalCurrency)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(684, 526)
        Me.lblccSignup.BackColor = System.Drawing.Color.Transparent
        Me.lblccSignup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblccSignup.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblccSignup.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblccSignup.Image = CType(resources.GetObject("lblccSignup.Image"), System.Drawing.Image)
        Me.lblccSignup.Location = New System.Drawing.Point(384, 153)
        Me.lblccSignup.Name = "lblccSignup"
        Me.lblccSignup.Size = New System.Drawing.Size(213, 100)
        Me.lblccSignup.TabIndex = 12
        Me.txtCCAccountPwd.Location = New System.Drawing.Point(177, 204)
        Me.txtCCAccountPwd.Name = "txtCCAccountPwd"
        Me.txtCCAccountPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCCAccountPwd.Size = New System.Drawing.Size(192, 20)
        Me.txtCCAccountPwd.TabIndex = 9
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Location = New System.Drawing.Point(60, 205)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(114, 16)
        Me.Label88.TabIndex = 8
        Me.Label88.Text = "Account Password: "
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCCAccountID.Location = New System.Drawing.Point(177, 178)
        Me.txtCCAccountID.Name = "txtCCAccountID"
        Me.txtCCAccountID.Size = New System.Drawing.Size(192, 20)
        Me.txtCCAccountID.TabIndex = 7
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Location = New System.Drawing.Point(60, 179)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(114, 16)
        Me.Label87.TabIndex = 6
        Me.Label87.Text = "Account ID: "
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(60, 234)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(114, 16)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "Currency : "
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCCAccountEmail.Location = New System.Drawing.Point(177, 146)
        Me.txtCCAccountEmail.Name = "txtCCAccountEmail"
        Me.txtCCAccountEmail.Size = New System.Drawing.Size(192, 20)
        Me.txtCCAccountEmail.TabIndex = 5
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Location = New System.Drawing.Point(60, 148)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(114, 16)
        Me.Label76.TabIndex = 4
        Me.Label76.Text = "Account Email : "
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCCWebLink.Location = New System.Drawing.Point(177, 114)
        Me.txtCCWebLink.Name = "txtCCWebLink"
        Me.txtCCWebLink.Size = New System.Drawing.Size(420, 20)
        Me.txtCCWebLink.TabIndex = 3
        Me.txtCCWebLink.Text = "https://pay1.plugnpay.com/payment/pay.cgi?"
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Location = New System.Drawing.Point(60, 116)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(114, 16)
        Me.Label77.TabIndex = 2
        Me.Label77.Text = "Innovative Web Link : "
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowCCOnInvoices.BackColor = System.Drawing.Color.Transparent
        Me.chkShowCCOnInvoices.Location = New System.Drawing.Point(177, 88)
        Me.chkShowCCOnInvoices.Name = "chkShowCCOnInvoices"
        Me.chkShowCCOnInvoices.Size = New System.Drawing.Size(404, 20)
        Me.chkShowCCOnInvoices.TabIndex = 1
        Me.chkShowCCOnInvoices.Text = "Yes, include the Innovative Merchant Solutions link on invoices."
        Me.chkShowCCOnInvoices.UseVisualStyleBackColor = False
        UltraAppearance33.BackColor = System.Drawing.Color.White
        Me.cmbCCCurrency.Appearance = UltraAppearance33
        Me.cmbCCCurrency.BackColor = System.Drawing.Color.White
        Me.cmbCCCurrency.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbCCCurrency.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem75.DataValue = "AUD"
        ValueListItem75.DisplayText = "Australian Dollar"
        ValueListItem76.DataValue = "CAD"
        ValueListItem76.DisplayText = "Canadian Dollar"
        ValueListItem77.DataValue = "EUR"
        ValueListItem77.DisplayText = "Euro"
        ValueListItem78.DataValue = "GBP"
        ValueListItem78.DisplayText = "Pound Sterling"
        ValueListItem79.DataValue = "USD"
        ValueListItem79.DisplayText = "US Dollar"
        ValueListItem80.DataValue = "JPY"
        ValueListItem80.DisplayText = "Yen"
        Me.cmbCCCurrency.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem75, ValueListItem76, ValueListItem77, ValueListItem78, ValueListItem79, ValueListItem80})
        Me.cmbCCCurrency.Location = New System.Drawing.Point(177, 232)
        Me.cmbCCCurrency.Name = "cmbCCCurrency"
        Me.cmbCCCurrency.Size = New System.Drawing.Size(192, 21)
        Me.cmbCCCurrency.TabIndex = 11
        Me.cmbCCCurrency.Text = "USD"
        Me.Label111.BackColor = System.Drawing.Color.Transparent
        Me.Label111.Location = New System.Drawing.Point(60, 360)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(114, 16)
        Me.Label111.TabIndex = 18
        Me.Label111.Text = "Currency : "
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtPayPalAccountEmail.Location = New System.Drawing.Point(177, 326)
        Me.txtPayPalAccountEmail.Name = "txtPayPalAccountEmail"
        Me.txtPayPalAccountEmail.Size = New System.Drawing.Size(192, 20)
        Me.txtPayPalAccountEmail.TabIndex = 17
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Location = New System.Drawing.Point(60, 328)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(114, 16)
        Me.Label94.TabIndex = 16
        Me.Label94.Text = "Account Email : "
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtPayPalWebLink.Location = New System.Drawing.Point(177, 294)
        Me.txtPayPalWebLink.Name = "txtPayPalWebLink"
        Me.txtPayPalWebLink.Size = New System.Drawing.Size(420, 20)
        Me.txtPayPalWebLink.TabIndex = 15
        Me.txtPayPalWebLink.Text = "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick"
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Location = New System.Drawing.Point(60, 296)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(114, 16)
        Me.Label90.TabIndex = 14
        Me.Label90.Text = "PayPal Web Link : "
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowPayPalOnInvoices.BackColor = System.Drawing.Color.Transparent
        Me.chkShowPayPalOnInvoices.Location = New System.Drawing.Point(177, 269)
        Me.chkShowPayPalOnInvoices.Name = "chkShowPayPalOnInvoices"
        Me.chkShowPayPalOnInvoices.Size = New System.Drawing.Size(404, 20)
        Me.chkShowPayPalOnInvoices.TabIndex = 13
        Me.chkShowPayPalOnInvoices.Text = "Yes, include the PayPal link on invoices."
        Me.chkShowPayPalOnInvoices.UseVisualStyleBackColor = False
        Me.lblPayPal.BackColor = System.Drawing.Color.Transparent
        Me.lblPayPal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayPal.Location = New System.Drawing.Point(35, 7)
        Me.lblPayPal.Name = "lblPayPal"
        Me.lblPayPal.Size = New System.Drawing.Size(585, 79)
        Me.lblPayPal.TabIndex = 0
        Me.lblPayPal.Text = resources.GetString("lblPayPal.Text")
        UltraAppearance34.BackColor = System.Drawing.Color.White
        Me.cmbPayPalCurrency.Appearance = UltraAppearance34
        Me.cmbPayPalCurrency.BackColor = System.Drawing.Color.White
        Me.cmbPayPalCurrency.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayPalCurrency.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem81.DataValue = "AUD"
        ValueListItem81.DisplayText = "Australian Dollar"
        ValueListItem82.DataValue = "CAD"
        ValueListItem82.DisplayText = "Canadian Dollars"
        ValueListItem83.DataValue = "EUR"
        ValueListItem83.DisplayText = "Euro"
        ValueListItem84.DataValue = "GBP"
        ValueListItem84.DisplayText = "Pound Steerling"
        ValueListItem85.DataValue = "USD"
        ValueListItem85.DisplayText = "U.S. Dollar"
        ValueListItem86.DataValue = "JPY"
        ValueListItem86.DisplayText = "Yen"
        Me.cmbPayPalCurrency.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem81, ValueListItem82, ValueListItem83, ValueListItem84, ValueListItem85, ValueListItem86})
        Me.cmbPayPalCurrency.Location = New System.Drawing.Point(177, 358)
        Me.cmbPayPalCurrency.Name = "cmbPayPalCurrency"
        Me.cmbPayPalCurrency.Size = New System.Drawing.Size(192, 21)
        Me.cmbPayPalCurrency.TabIndex = 19
        Me.UltraTabPageControl12.Controls.Add(Me.Label174)
        Me.UltraTabPageControl12.Controls.Add(Me.tabEmails)
        Me.UltraTabPageControl12.Controls.Add(Me.cmdTEmail)
        Me.UltraTabPageControl12.Controls.Add(Me.txtCCMailTo)
        Me.UltraTabPageControl12.Controls.Add(Me.Label173)
        Me.UltraTabPageControl12.Controls.Add(Me.Label175)
        Me.UltraTabPageControl12.Controls.Add(Me.Label176)
        Me.UltraTabPageControl12.Controls.Add(Me.chkUseSMTPAuth)
        Me.UltraTabPageControl12.Controls.Add(Me.cmdPickDir)
        Me.UltraTabPageControl12.Controls.Add(Me.Label177)
        Me.UltraTabPageControl12.Controls.Add(Me.txtDirName)
        Me.UltraTabPageControl12.Controls.Add(Me.cmbDelivery)
        Me.UltraTabPageControl12.Controls.Add(Me.Label178)
        Me.UltraTabPageControl12.Controls.Add(Me.cmbAuthentication)
        Me.UltraTabPageControl12.Controls.Add(Me.Label179)
        Me.UltraTabPageControl12.Controls.Add(Me.txtPort)
        Me.UltraTabPageControl12.Controls.Add(Me.Label180)
        Me.UltraTabPageControl12.Controls.Add(Me.Label181)
        Me.UltraTabPageControl12.Controls.Add(Me.chkUseSSL)
        Me.UltraTabPageControl12.Controls.Add(Me.txtPassword)
        Me.UltraTabPageControl12.Controls.Add(Me.Label182)
        Me.UltraTabPageControl12.Controls.Add(Me.txtUserName)
        Me.UltraTabPageControl12.Controls.Add(Me.Label183)
        Me.UltraTabPageControl12.Controls.Add(Me.Label184)
        Me.UltraTabPageControl12.Controls.Add(Me.txtSMTPServer)
        Me.UltraTabPageControl12.Controls.Add(Me.Label185)
        Me.UltraTabPageControl12.Controls.Add(Me.Label186)
        Me.UltraTabPageControl12.Controls.Add(Me.Label187)
        Me.UltraTabPageControl12.Controls.Add(Me.txtEmailAddress)
        Me.UltraTabPageControl12.Controls.Add(Me.Label188)
        Me.UltraTabPageControl12.Controls.Add(Me.txtName)
        Me.UltraTabPageControl12.Controls.Add(Me.Label189)
        Me.UltraTabPageControl12.Controls.Add(Me.Label190)
        Me.UltraTabPageControl12.Controls.Add(Me.Label191)
        Me.UltraTabPageControl12.Controls.Add(Me.lblEmailDefaultMessage)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(684, 526)
        Me.Label174.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label174.Location = New System.Drawing.Point(441, 112)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(190, 2)
        Me.Label174.TabIndex = 232
        Me.tabEmails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabEmails.Controls.Add(Me.UltraTabSharedControlsPage2)
    End Sub

End Class
