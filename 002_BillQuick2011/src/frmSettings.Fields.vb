Option Strict Off
Option Explicit On

' The part of frmSettings that its eight InitializeComponent pieces (frmSettings.vb,
' .designer.vb, .2.vb, .2.Designer.vb, .3.Designer.vb, .3.vb, .4.designer.vb, .5.Designer.vb)
' leave out: the fields of the controls they create, New, Dispose and DefInstance, and what the
' screen needs to open, page through its settings tree and close.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Holds the window that DefInstance hands out. Being Shared, one reference serves the whole
    ''' program. After the window closes, the field still points at the disposed form until
    ''' DefInstance is next read and replaces it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmSettings

    ''' <summary>
    ''' Every control field below is Nothing until InitializeComponent assigns it. Code that touches
    ''' trvSettings, tabSettings, TB or MnuSet (the Activated, AfterSelect and ToolClick handlers)
    ''' must therefore run after this constructor has finished.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True on an explicit Dispose or Close. It is False when the finalizer runs,
        ' and then other managed objects must not be touched. So the components container is only
        ' released on the True path.
        If disposing Then
            ' components stays Nothing when no component was ever added to it, so it is tested
            ' before use rather than disposed blindly.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always runs, whichever path was taken. The base Form disposes the child controls in its
        ' Controls collection and sets IsDisposed, which is the flag DefInstance checks before
        ' handing this window out again.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Builds the window with New frmSettings() instead of taking the My.Forms default instance. So
    ''' code that writes frmSettings through the default instance and code that uses
    ''' frmSettings.DefInstance can be holding two separate windows. The search and security screens
    ''' both go through My.Forms, so this screen behaves differently from them.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmSettings
        Get
            ' A closed window is disposed and cannot be shown again, so a new one is built.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' A fresh constructor run means a fresh InitializeComponent. Nothing typed or
                ' picked on the disposed window carries over to the new one; any state it needs
                ' has to be loaded again.
                m_vb6FormDefInstance = New frmSettings()
            End If
            ' Assigning to the property's own name sets its return value. The caller therefore
            ' always gets the cached form, whether or not it was built on this call.
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' None of these fields is declared WithEvents, so a Handles clause cannot bind to their
    ''' events. Only AddHandler, in whichever piece sets them up, can wire them. Being Friend, they
    ''' can be read and set from any other code in the same project.
    ''' </summary>
    Friend UltraTabPageControl13 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' lblFields and cmbFields are plain WinForms controls. Their items and text come from
    ''' InitializeComponent or from code that fills them, not from this declaration.
    ''' </summary>
    Friend lblFields As System.Windows.Forms.Label
    Friend cmbFields As System.Windows.Forms.ComboBox
    Friend txtSubjectInv As System.Windows.Forms.TextBox
    Friend txtAttachmentInv As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtMemo is a RichTextBox, so its content can carry formatting, unlike the plain TextBox
    ''' fields around it such as fakeRTF.
    ''' </summary>
    Friend txtMemo As System.Windows.Forms.RichTextBox
    Friend Label203 As System.Windows.Forms.Label
    Friend fakeRTF As System.Windows.Forms.TextBox
    Friend Label202 As System.Windows.Forms.Label
    Friend Label198 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each UltraTabPageControl field is a page container of an Infragistics tab control. The
    ''' controls declared after it are not necessarily children of that page; their parents are
    ''' fixed where InitializeComponent adds them.
    ''' </summary>
    Friend UltraTabPageControl14 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend txtSubjectStmts As System.Windows.Forms.TextBox
    Friend txtAttachmentStmts As System.Windows.Forms.TextBox
    Friend Label204 As System.Windows.Forms.Label
    Friend Label205 As System.Windows.Forms.Label
    Friend Label206 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtMemoStatements and txtMemoReports are RichTextBox controls too, like txtMemo, while
    ''' TextBox6 and TextBox7 beside them are plain text boxes.
    ''' </summary>
    Friend txtMemoStatements As System.Windows.Forms.RichTextBox
    Friend TextBox6 As System.Windows.Forms.TextBox
    Friend UltraTabPageControl15 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend txtSubjectReports As System.Windows.Forms.TextBox
    Friend txtAttachmentReports As System.Windows.Forms.TextBox
    Friend Label207 As System.Windows.Forms.Label
    Friend Label208 As System.Windows.Forms.Label
    Friend Label209 As System.Windows.Forms.Label
    Friend txtMemoReports As System.Windows.Forms.RichTextBox
    Friend TextBox7 As System.Windows.Forms.TextBox
    Friend UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend lblFontStyle As System.Windows.Forms.Label
    Friend lblFontSize As System.Windows.Forms.Label
    Friend lblFontName As System.Windows.Forms.Label
    Friend cmdFont As System.Windows.Forms.Button
    Friend Label5 As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' gridForms and gridSample are Infragistics UltraGrid controls. Their layout and data source
    ''' are not set by this declaration.
    ''' </summary>
    Friend gridForms As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend Label6 As System.Windows.Forms.Label
    Friend Label4 As System.Windows.Forms.Label
    Friend Label7 As System.Windows.Forms.Label
    Friend Label8 As System.Windows.Forms.Label
    Friend gridSample As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend Label9 As System.Windows.Forms.Label
    Friend Label10 As System.Windows.Forms.Label
    Friend Label11 As System.Windows.Forms.Label
    Friend Label12 As System.Windows.Forms.Label
    Friend cmdBG As System.Windows.Forms.Button
    Friend cmdFG As System.Windows.Forms.Button
    Friend lblBGColor As System.Windows.Forms.Label
    Friend lblFGColor As System.Windows.Forms.Label
    Friend Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' This block and the one before it share the same control names with a trailing 1 (cmdFont1,
    ''' gridForms1, lblBGColor1 and so on). Any change made to one set of controls has to be matched
    ''' in the other by name.
    ''' </summary>
    Friend UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend lblFontStyle1 As System.Windows.Forms.Label
    Friend lblFontSize1 As System.Windows.Forms.Label
    Friend lblFontName1 As System.Windows.Forms.Label
    Friend cmdFont1 As System.Windows.Forms.Button
    Friend Label95 As System.Windows.Forms.Label
    Friend Label99 As System.Windows.Forms.Label
    Friend Label102 As System.Windows.Forms.Label
    Friend gridForms1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend Label103 As System.Windows.Forms.Label
    Friend Label104 As System.Windows.Forms.Label
    Friend Label105 As System.Windows.Forms.Label
    Friend Label106 As System.Windows.Forms.Label
    Friend gridSample1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend Label107 As System.Windows.Forms.Label
    Friend Label108 As System.Windows.Forms.Label
    Friend Label109 As System.Windows.Forms.Label
    Friend Label110 As System.Windows.Forms.Label
    Friend cmdBG1 As System.Windows.Forms.Button
    Friend cmdFG1 As System.Windows.Forms.Button
    Friend lblBGColor1 As System.Windows.Forms.Label
    Friend lblFGColor1 As System.Windows.Forms.Label
    Friend Label113 As System.Windows.Forms.Label
    Friend UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend chkCompareAmountSpentWithBudget As System.Windows.Forms.CheckBox
    Friend Label133 As System.Windows.Forms.Label
    Friend chkMemoOnJournal As System.Windows.Forms.CheckBox
    Friend chkMemoOnInvoice As System.Windows.Forms.CheckBox
    Friend Label129 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtELDateLimitFro, txtELDateLimit, txtTEDateLimitFro and txtTEDateLimit are plain TextBox
    ''' fields. Whatever dates or numbers they hold are kept as text, and any parsing happens
    ''' wherever they are read.
    ''' </summary>
    Friend txtELDateLimitFro As System.Windows.Forms.TextBox
    Friend Label130 As System.Windows.Forms.Label
    Friend Label131 As System.Windows.Forms.Label
    Friend txtELDateLimit As System.Windows.Forms.TextBox
    Friend Label132 As System.Windows.Forms.Label
    Friend chkHNCEI2 As System.Windows.Forms.CheckBox
    Friend Label119 As System.Windows.Forms.Label
    Friend txtTEDateLimitFro As System.Windows.Forms.TextBox
    Friend Label126 As System.Windows.Forms.Label
    Friend Label125 As System.Windows.Forms.Label
    Friend chkAllowZeroTE As System.Windows.Forms.CheckBox
    Friend chkHNCEI As System.Windows.Forms.CheckBox
    Friend chkAllowNegativeTE As System.Windows.Forms.CheckBox
    Friend chkOTRates As System.Windows.Forms.CheckBox
    Friend chkIgnoreOT As System.Windows.Forms.CheckBox
    Friend chkEvaluateTEBillStatus As System.Windows.Forms.CheckBox
    Friend chkApplySSToBHrs As System.Windows.Forms.CheckBox
    Friend chkbho As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These cmd buttons pair up by name with the check boxes declared further down
    ''' (cmdELMemoRequired with chkELMemoRequired, cmdAATE and so on). Renaming one side breaks that
    ''' correspondence for any code that looks the pair up by name.
    ''' </summary>
    Friend cmdELMemoRequired As System.Windows.Forms.Button
    Friend cmdTEMemoRequired As System.Windows.Forms.Button
    Friend cmdAutoApproveELEmp As System.Windows.Forms.Button
    Friend cmdAutoApproveTEEmp As System.Windows.Forms.Button
    Friend cmdSkipTEEval As System.Windows.Forms.Button
    Friend cmdAAEL As System.Windows.Forms.Button
    Friend cmdAATE As System.Windows.Forms.Button
    Friend txtTEDateLimit As System.Windows.Forms.TextBox
    Friend txtSSTimeIncr As System.Windows.Forms.TextBox
    Friend Label48 As System.Windows.Forms.Label
    Friend txtTETime As System.Windows.Forms.TextBox
    Friend chkAutoPost As System.Windows.Forms.CheckBox
    Friend chkPromptSubmitTEEntries As System.Windows.Forms.CheckBox
    Friend chkELMemoRequired As System.Windows.Forms.CheckBox
    Friend Label73 As System.Windows.Forms.Label
    Friend chkTEMemoRequired As System.Windows.Forms.CheckBox
    Friend chkAutoApproveELEmp As System.Windows.Forms.CheckBox
    Friend chkAutoApproveTEEmp As System.Windows.Forms.CheckBox
    Friend ChkSkipTeEval As System.Windows.Forms.CheckBox
    Friend Label74 As System.Windows.Forms.Label
    Friend chkAutoPostEL As System.Windows.Forms.CheckBox
    Friend Label49 As System.Windows.Forms.Label
    Friend Label128 As System.Windows.Forms.Label
    Friend UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmbDefaultACCOMP, cmbDefaultACHOL, cmbDefaultACSICK and cmbDefaultACVAC are UltraCombo
    ''' controls, the grid-style drop-down from UltraWinGrid. Their lists come from a data source
    ''' bound elsewhere.
    ''' </summary>
    Friend cmbDefaultACCOMP As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend cmbDefaultACHOL As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend cmbDefaultACSICK As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend cmbDefaultACVAC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend Label124 As System.Windows.Forms.Label
    Friend Label123 As System.Windows.Forms.Label
    Friend Label122 As System.Windows.Forms.Label
    Friend Label121 As System.Windows.Forms.Label
    Friend Label120 As System.Windows.Forms.Label
    Friend lblCustomizable As System.Windows.Forms.Label
    Friend UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' The txtDI and txtDS text boxes each have a cmdDI or cmdDS button of matching suffix below
    ''' (txtDIHr with cmdDIHr, txtDSRetainer with cmdDSRetainer). txtDIJoint is matched by cmdJoint
    ''' and txtDICostPlus by cmdCostPlus, whose names drop the prefix.
    ''' </summary>
    Friend txtDICostPlus As System.Windows.Forms.TextBox
    Friend txtDSRetainer As System.Windows.Forms.TextBox
    Friend txtDIFix As System.Windows.Forms.TextBox
    Friend txtDIHr As System.Windows.Forms.TextBox
    Friend txtDIHNTE As System.Windows.Forms.TextBox
    Friend txtDIMrk As System.Windows.Forms.TextBox
    Friend txtDIOH As System.Windows.Forms.TextBox
    Friend txtDIPr As System.Windows.Forms.TextBox
    Friend txtDIRe As System.Windows.Forms.TextBox
    Friend txtDIRNTE As System.Windows.Forms.TextBox
    Friend txtDIMan As System.Windows.Forms.TextBox
    Friend txtDIJoint As System.Windows.Forms.TextBox
    Friend txtDSHr As System.Windows.Forms.TextBox
    Friend txtDSOH As System.Windows.Forms.TextBox
    Friend txtDSHNTE As System.Windows.Forms.TextBox
    Friend txtDSRNTE As System.Windows.Forms.TextBox
    Friend txtDSPr As System.Windows.Forms.TextBox
    Friend txtDSRe As System.Windows.Forms.TextBox
    Friend txtDSMrk As System.Windows.Forms.TextBox
    Friend txtDSMan As System.Windows.Forms.TextBox
    Friend txtDSFix As System.Windows.Forms.TextBox
    Friend cmdCostPlus As System.Windows.Forms.Button
    Friend Label70 As System.Windows.Forms.Label
    Friend cmdDSRetainer As System.Windows.Forms.Button
    Friend Label118 As System.Windows.Forms.Label
    Friend Label19 As System.Windows.Forms.Label
    Friend Label16 As System.Windows.Forms.Label
    Friend Label14 As System.Windows.Forms.Label
    Friend Label17 As System.Windows.Forms.Label
    Friend Label15 As System.Windows.Forms.Label
    Friend cmdDIHr As System.Windows.Forms.Button
    Friend Label18 As System.Windows.Forms.Label
    Friend cmdDIHNTE As System.Windows.Forms.Button
    Friend Label20 As System.Windows.Forms.Label
    Friend cmdDIMrk As System.Windows.Forms.Button
    Friend Label21 As System.Windows.Forms.Label
    Friend cmdDIOH As System.Windows.Forms.Button
    Friend cmdDIPr As System.Windows.Forms.Button
    Friend Label23 As System.Windows.Forms.Label
    Friend cmdDIRe As System.Windows.Forms.Button
    Friend cmdDIRNTE As System.Windows.Forms.Button
    Friend cmdDIMan As System.Windows.Forms.Button
    Friend cmdJoint As System.Windows.Forms.Button
    Friend Label22 As System.Windows.Forms.Label
    Friend Label24 As System.Windows.Forms.Label
    Friend Label25 As System.Windows.Forms.Label
    Friend Label26 As System.Windows.Forms.Label
    Friend Label27 As System.Windows.Forms.Label
    Friend cmdDSRNTE As System.Windows.Forms.Button
    Friend cmdDSHNTE As System.Windows.Forms.Button
    Friend cmdDSMan As System.Windows.Forms.Button
    Friend cmdDSFix As System.Windows.Forms.Button
    Friend cmdDSPr As System.Windows.Forms.Button
    Friend cmdDSOH As System.Windows.Forms.Button
    Friend cmdDSRe As System.Windows.Forms.Button
    Friend cmdDSMrk As System.Windows.Forms.Button
    Friend cmdDSHr As System.Windows.Forms.Button
    Friend Label28 As System.Windows.Forms.Label
    Friend Label29 As System.Windows.Forms.Label
    Friend Label30 As System.Windows.Forms.Label
    Friend Label31 As System.Windows.Forms.Label
    Friend Label32 As System.Windows.Forms.Label
    Friend Label33 As System.Windows.Forms.Label
    Friend Label34 As System.Windows.Forms.Label
    Friend Label35 As System.Windows.Forms.Label
    Friend Label36 As System.Windows.Forms.Label
    Friend cmdDIFix As System.Windows.Forms.Button
    Friend UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend Label117 As System.Windows.Forms.Label
    ''' <summary>
    ''' Four panels (Panel4, Panel3, Panel1, Panel2) each have a WeeklyOn UltraComboEditor, a DayOn
    ''' NumericUpDown and a set of Startup, Exit, Daily, Never, Weekly and Monthly radio buttons,
    ''' named MYOB, PT, SBA and QB in turn. Frame5 further down repeats the set without a prefix and
    ''' without a Startup option.
    ''' </summary>
    Friend Panel4 As System.Windows.Forms.Panel
    Friend cmbMYOBWeeklyOn As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend optMYOBStartup As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The DayOn fields are NumericUpDown controls, so their values are decimals held within the
    ''' Minimum and Maximum set on them. They are not free text.
    ''' </summary>
    Friend cmbMYOBDayOn As System.Windows.Forms.NumericUpDown
    Friend optMYOBExit As System.Windows.Forms.RadioButton
    Friend optMYOBDaily As System.Windows.Forms.RadioButton
    Friend optMYOBNever As System.Windows.Forms.RadioButton
    Friend optMYOBWeekly As System.Windows.Forms.RadioButton
    Friend optMYOBMonthly As System.Windows.Forms.RadioButton
    Friend Label115 As System.Windows.Forms.Label
    Friend Panel3 As System.Windows.Forms.Panel
    Friend cmbPTWeeklyOn As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend optPTStartup As System.Windows.Forms.RadioButton
    Friend cmbPTDayOn As System.Windows.Forms.NumericUpDown
    Friend optPTExit As System.Windows.Forms.RadioButton
    Friend optPTDaily As System.Windows.Forms.RadioButton
    Friend optPTNever As System.Windows.Forms.RadioButton
    Friend optPTWeekly As System.Windows.Forms.RadioButton
    Friend optPTMonthly As System.Windows.Forms.RadioButton
    Friend Label112 As System.Windows.Forms.Label
    Friend Panel1 As System.Windows.Forms.Panel
    Friend cmbSBAWeeklyOn As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend optSBAStartup As System.Windows.Forms.RadioButton
    Friend cmbSBADayOn As System.Windows.Forms.NumericUpDown
    Friend optSBAExit As System.Windows.Forms.RadioButton
    Friend optSBADaily As System.Windows.Forms.RadioButton
    Friend optSBANever As System.Windows.Forms.RadioButton
    Friend optSBAWeekly As System.Windows.Forms.RadioButton
    Friend optSBAMonthly As System.Windows.Forms.RadioButton
    Friend Label53 As System.Windows.Forms.Label
    Friend Panel2 As System.Windows.Forms.Panel
    Friend cmbQBWeeklyOn As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend optQBStartup As System.Windows.Forms.RadioButton
    Friend cmbQBDayOn As System.Windows.Forms.NumericUpDown
    Friend optQBExit As System.Windows.Forms.RadioButton
    Friend optQBDaily As System.Windows.Forms.RadioButton
    Friend optQBNever As System.Windows.Forms.RadioButton
    Friend optQBWeekly As System.Windows.Forms.RadioButton
    Friend optQBMonthly As System.Windows.Forms.RadioButton
    Friend UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend chkShowReferenceNoOnInvoices As System.Windows.Forms.CheckBox
    Friend Label197 As System.Windows.Forms.Label
    Friend cmbRefCalMethod As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend chkDCAACompliant As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' LinkLabel raises LinkClicked rather than Click. Because this field is not WithEvents, any
    ''' handler for that event has to be attached with AddHandler.
    ''' </summary>
    Friend lnkDCAAChangePwd As System.Windows.Forms.LinkLabel
    Friend cmbWeekBeginDay As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label160 As System.Windows.Forms.Label
    Friend txtStandardHrsPerDay As System.Windows.Forms.TextBox
    Friend Label159 As System.Windows.Forms.Label
    Friend txtStandardHrsPerWeek As System.Windows.Forms.TextBox
    Friend Label196 As System.Windows.Forms.Label
    Friend Label194 As System.Windows.Forms.Label
    Friend Label158 As System.Windows.Forms.Label
    Friend Label195 As System.Windows.Forms.Label
    Friend Label193 As System.Windows.Forms.Label
    Friend Label157 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the cmd prefix, cmdFilter and cmdDecimal are UltraComboEditor drop-downs, not
    ''' buttons. Code reading them uses combo members such as Value or SelectedIndex.
    ''' </summary>
    Friend cmdFilter As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label84 As System.Windows.Forms.Label
    Friend Label85 As System.Windows.Forms.Label
    Friend Label86 As System.Windows.Forms.Label
    Friend cmdDecimal As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label83 As System.Windows.Forms.Label
    Friend Label82 As System.Windows.Forms.Label
    Friend Label81 As System.Windows.Forms.Label
    Friend cmdGo As System.Windows.Forms.Button
    Friend txtIR As System.Windows.Forms.TextBox
    Friend Label56 As System.Windows.Forms.Label
    Friend Label57 As System.Windows.Forms.Label
    Friend Label61 As System.Windows.Forms.Label
    Friend Label62 As System.Windows.Forms.Label
    Friend txtIRDays As System.Windows.Forms.TextBox
    ''' <summary>
    ''' optApply2Nonblank and optApply2Blank are a pair of radio buttons. Within one parent
    ''' container WinForms lets only one radio button be checked at a time.
    ''' </summary>
    Friend optApply2Nonblank As System.Windows.Forms.RadioButton
    Friend optApply2Blank As System.Windows.Forms.RadioButton
    Friend Label64 As System.Windows.Forms.Label
    Friend Label66 As System.Windows.Forms.Label
    Friend Label65 As System.Windows.Forms.Label
    Friend Label63 As System.Windows.Forms.Label
    Friend txtTax2Amt As System.Windows.Forms.TextBox
    Friend txtTax1Amt As System.Windows.Forms.TextBox
    Friend txtTax3Amt As System.Windows.Forms.TextBox
    Friend Label71 As System.Windows.Forms.Label
    Friend Label67 As System.Windows.Forms.Label
    Friend Label68 As System.Windows.Forms.Label
    Friend Label69 As System.Windows.Forms.Label
    Friend Label58 As System.Windows.Forms.Label
    Friend Label54 As System.Windows.Forms.Label
    Friend Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' Frame5 is a Panel in spite of its name. It is the parent container of the unprefixed
    ''' WeeklyOn, DayOn and schedule radio controls that follow.
    ''' </summary>
    Friend Frame5 As System.Windows.Forms.Panel
    Friend cmbWeeklyOn As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend cmbDayOn As System.Windows.Forms.NumericUpDown
    Friend optExit As System.Windows.Forms.RadioButton
    Friend optDaily As System.Windows.Forms.RadioButton
    Friend optNever As System.Windows.Forms.RadioButton
    Friend optWeekly As System.Windows.Forms.RadioButton
    Friend optMonthly As System.Windows.Forms.RadioButton
    Friend UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend Label171 As System.Windows.Forms.Label
    Friend Label172 As System.Windows.Forms.Label
    Friend txtLogLocation As System.Windows.Forms.TextBox
    Friend Label38 As System.Windows.Forms.Label
    Friend btnLogLocation As System.Windows.Forms.Button
    Friend chkLogEvents As System.Windows.Forms.CheckBox
    Friend txtLocbackupdir As System.Windows.Forms.TextBox
    Friend Label93 As System.Windows.Forms.Label
    Friend cmdbackupdir As System.Windows.Forms.Button
    Friend cmdSharedFolder As System.Windows.Forms.Button
    Friend txtSharedFolder As System.Windows.Forms.TextBox
    Friend Label163 As System.Windows.Forms.Label
    Friend Label164 As System.Windows.Forms.Label
    Friend Label165 As System.Windows.Forms.Label
    Friend Label166 As System.Windows.Forms.Label
    Friend cmbCodeList2 As System.Windows.Forms.ComboBox
    Friend cmdAutoUpdate As System.Windows.Forms.Button
    Friend txtAutoUpdate As System.Windows.Forms.TextBox
    Friend Label168 As System.Windows.Forms.Label
    Friend Label169 As System.Windows.Forms.Label
    Friend cmdPDFFolder As System.Windows.Forms.Button
    Friend txtAutoFolder As System.Windows.Forms.TextBox
    Friend Label170 As System.Windows.Forms.Label
    Friend txtCustomInvoiceTemplateLocation As System.Windows.Forms.TextBox
    Friend btnCustomInvoiceTemplateFiles As System.Windows.Forms.Button
    Friend Label60 As System.Windows.Forms.Label
    Friend txtReportFilesLocation As System.Windows.Forms.TextBox
    Friend Label101 As System.Windows.Forms.Label
    Friend cmdReportDesigner As System.Windows.Forms.Button
    Friend cmdReportFiles As System.Windows.Forms.Button
    Friend txtReportDesignerLocation As System.Windows.Forms.TextBox
    Friend Label161 As System.Windows.Forms.Label
    Friend Label162 As System.Windows.Forms.Label
    Friend Label167 As System.Windows.Forms.Label
    Friend Label59 As System.Windows.Forms.Label
    Friend Label75 As System.Windows.Forms.Label
    Friend UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend GroupBox4 As System.Windows.Forms.GroupBox
    Friend cmbMaximumRecords As System.Windows.Forms.ComboBox
    Friend Label52 As System.Windows.Forms.Label
    Friend Label80 As System.Windows.Forms.Label
    Friend Label89 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtAutoRuns is a NumericUpDown despite its txt prefix, so it has Value, Minimum and Maximum
    ''' rather than free text.
    ''' </summary>
    Friend txtAutoRuns As System.Windows.Forms.NumericUpDown
    Friend Label79 As System.Windows.Forms.Label
    Friend txtMinInvAmt As System.Windows.Forms.TextBox
    Friend txtAgingPr As System.Windows.Forms.TextBox
    Friend GroupBox2 As System.Windows.Forms.GroupBox
    Friend lblUserID As System.Windows.Forms.Label
    ''' <summary>
    ''' txtNewPwd1, txtNewPwd2 and txtOldPwd are ordinary TextBox fields. Any character masking or
    ''' comparison between them is set or done outside this declaration.
    ''' </summary>
    Friend txtNewPwd1 As System.Windows.Forms.TextBox
    Friend txtNewPwd2 As System.Windows.Forms.TextBox
    Friend txtOldPwd As System.Windows.Forms.TextBox
    Friend cmdChange As System.Windows.Forms.Button
    Friend Label98 As System.Windows.Forms.Label
    Friend Label96 As System.Windows.Forms.Label
    Friend Label97 As System.Windows.Forms.Label
    Friend GroupBox1 As System.Windows.Forms.GroupBox
    Friend Label199 As System.Windows.Forms.Label
    Friend Label192 As System.Windows.Forms.Label
    Friend Label78 As System.Windows.Forms.Label
    Friend lblSufix As System.Windows.Forms.Label
    Friend lblInvoiceNumber As System.Windows.Forms.Label
    Friend lblPrefix As System.Windows.Forms.Label
    ''' <summary>
    ''' txtSufix and lblSufix keep that spelling. Code that reaches them by name has to use it
    ''' exactly as written.
    ''' </summary>
    Friend txtSufix As System.Windows.Forms.TextBox
    Friend lblLastPurchaseOrderNo As System.Windows.Forms.Label
    Friend Label100 As System.Windows.Forms.Label
    Friend lblLastVendorBillNumber As System.Windows.Forms.Label
    Friend chkRetainerInvoiceNumber As System.Windows.Forms.CheckBox
    Friend txtPrefix As System.Windows.Forms.TextBox
    Friend chkAutoIncrementPO As System.Windows.Forms.CheckBox
    Friend txtRetainerInvoiceNumber As System.Windows.Forms.TextBox
    Friend txtLastPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend chkAutoIncrementVendorBill As System.Windows.Forms.CheckBox
    Friend txtLastVendorBillNumber As System.Windows.Forms.TextBox
    Friend chkAutoInvoiceNum As System.Windows.Forms.CheckBox
    Friend txtLastProjectID As System.Windows.Forms.TextBox
    Friend Label1 As System.Windows.Forms.Label
    Friend chkAutoProjectID As System.Windows.Forms.CheckBox
    Friend txtLastInvNum As System.Windows.Forms.TextBox
    Friend Label91 As System.Windows.Forms.Label
    Friend Label47 As System.Windows.Forms.Label
    Friend UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend txtURLCurrencyExchangeRates As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbFontList, cmbFontSize and rtxtMemoFontSample sit together. The sample is a RichTextBox,
    ''' so it can show the chosen font, but the code that applies the choice is not in this part.
    ''' </summary>
    Friend cmbFontList As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend cmbFontSize As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend rtxtMemoFontSample As System.Windows.Forms.RichTextBox
    Friend txtMETCeiling As System.Windows.Forms.TextBox
    Friend lblMETCT As System.Windows.Forms.Label
    Friend lblMSTCT As System.Windows.Forms.Label
    Friend txtMSTCeiling As System.Windows.Forms.TextBox
    Friend Label127 As System.Windows.Forms.Label
    Friend chkMemoFont As System.Windows.Forms.CheckBox
    Friend Label211 As System.Windows.Forms.Label
    Friend Label51 As System.Windows.Forms.Label
    Friend Label210 As System.Windows.Forms.Label
    Friend Label50 As System.Windows.Forms.Label
    Friend cmdApplyTaxes As System.Windows.Forms.Button
    Friend Label45 As System.Windows.Forms.Label
    Friend Label46 As System.Windows.Forms.Label
    Friend txtMET As System.Windows.Forms.TextBox
    Friend lblMETAT As System.Windows.Forms.Label
    Friend lblMSTAT As System.Windows.Forms.Label
    Friend txtMST As System.Windows.Forms.TextBox
    Friend chkTETax1 As System.Windows.Forms.CheckBox
    Friend Label39 As System.Windows.Forms.Label
    Friend Label40 As System.Windows.Forms.Label
    Friend chkTETax2 As System.Windows.Forms.CheckBox
    Friend chkTETax3 As System.Windows.Forms.CheckBox
    Friend Label42 As System.Windows.Forms.Label
    Friend chkELTax2 As System.Windows.Forms.CheckBox
    Friend chkELTax3 As System.Windows.Forms.CheckBox
    Friend chkELTax1 As System.Windows.Forms.CheckBox
    Friend Label41 As System.Windows.Forms.Label
    Friend Label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' This block is mostly independent CheckBox fields. Each one is a separate on/off value with
    ''' no grouping between them, unlike radio buttons.
    ''' </summary>
    Friend UltraTabPageControl16 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend chkSendPurchaseTaxAmount As System.Windows.Forms.CheckBox
    Friend chkPasswordRule As System.Windows.Forms.CheckBox
    Friend Label200 As System.Windows.Forms.Label
    Friend Label201 As System.Windows.Forms.Label
    Friend chkShowRetainerSummary As System.Windows.Forms.CheckBox
    Friend chkShowRates As System.Windows.Forms.CheckBox
    Friend chkShowGST As System.Windows.Forms.CheckBox
    Friend chkShowTEMemo As System.Windows.Forms.CheckBox
    Friend chkShowAccountSummary As System.Windows.Forms.CheckBox
    Friend chkAllowZeroRatesSFS As System.Windows.Forms.CheckBox
    Friend chkAllowReceiveUnapprovedPO As System.Windows.Forms.CheckBox
    Friend chkContractAmounttax As System.Windows.Forms.CheckBox
    Friend chkApplyDiscountToPreTaxAmount As System.Windows.Forms.CheckBox
    Friend ChkHideLocation As System.Windows.Forms.CheckBox
    Friend chkExcludeMET As System.Windows.Forms.CheckBox
    Friend chkAutoComplete As System.Windows.Forms.CheckBox
    Friend chkExcludeMST As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' WUDReverseCheckBox and ToMemo2CheckBox use a different naming pattern from the chk fields
    ''' around them. They are used as they stand.
    ''' </summary>
    Friend WUDReverseCheckBox As System.Windows.Forms.CheckBox
    Friend chkPreprintStatement As System.Windows.Forms.CheckBox
    Friend chkQBDelete As System.Windows.Forms.CheckBox
    Friend chkVoidInvoice As System.Windows.Forms.CheckBox
    Friend ToMemo2CheckBox As System.Windows.Forms.CheckBox
    Friend chkAutoApplyRetainer As System.Windows.Forms.CheckBox
    Friend chkBillingThrough As System.Windows.Forms.CheckBox
    Friend UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend lblccSignup As System.Windows.Forms.Label
    ''' <summary>
    ''' txtCCAccountPwd is a plain TextBox like the others. Nothing in this declaration hides its
    ''' text.
    ''' </summary>
    Friend txtCCAccountPwd As System.Windows.Forms.TextBox
    Friend Label88 As System.Windows.Forms.Label
    Friend txtCCAccountID As System.Windows.Forms.TextBox
    Friend Label87 As System.Windows.Forms.Label
    Friend Label37 As System.Windows.Forms.Label
    Friend txtCCAccountEmail As System.Windows.Forms.TextBox
    Friend Label76 As System.Windows.Forms.Label
    Friend txtCCWebLink As System.Windows.Forms.TextBox
    Friend Label77 As System.Windows.Forms.Label
    Friend chkShowCCOnInvoices As System.Windows.Forms.CheckBox
    Friend cmbCCCurrency As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label111 As System.Windows.Forms.Label
    Friend txtPayPalAccountEmail As System.Windows.Forms.TextBox
    Friend Label94 As System.Windows.Forms.Label
    Friend txtPayPalWebLink As System.Windows.Forms.TextBox
    Friend Label90 As System.Windows.Forms.Label
    Friend chkShowPayPalOnInvoices As System.Windows.Forms.CheckBox
    Friend lblPayPal As System.Windows.Forms.Label
    Friend cmbPayPalCurrency As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend Label174 As System.Windows.Forms.Label
    ''' <summary>
    ''' tabEmails is a second UltraTabControl, with UltraTabSharedControlsPage2 as its own shared
    ''' page. It is separate from tabSettings, which the settings tree drives, so selecting a tree
    ''' node never changes which tab of tabEmails is shown.
    ''' </summary>
    Friend tabEmails As Infragistics.Win.UltraWinTabControl.UltraTabControl
    ''' <summary>
    ''' Controls placed on an UltraTabSharedControlsPage are shown on every tab of their tab
    ''' control, not on just one page.
    ''' </summary>
    Friend UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend cmdTEmail As System.Windows.Forms.Button
    Friend txtCCMailTo As System.Windows.Forms.TextBox
    Friend Label173 As System.Windows.Forms.Label
    Friend Label175 As System.Windows.Forms.Label
    Friend Label176 As System.Windows.Forms.Label
    Friend chkUseSMTPAuth As System.Windows.Forms.CheckBox
    Friend cmdPickDir As System.Windows.Forms.Button
    Friend Label177 As System.Windows.Forms.Label
    Friend txtDirName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbDelivery and cmbAuthentication are plain WinForms ComboBox controls, unlike the
    ''' Infragistics combos used elsewhere on this screen.
    ''' </summary>
    Friend cmbDelivery As System.Windows.Forms.ComboBox
    Friend Label178 As System.Windows.Forms.Label
    Friend cmbAuthentication As System.Windows.Forms.ComboBox
    Friend Label179 As System.Windows.Forms.Label
    Friend txtPort As System.Windows.Forms.TextBox
    Friend Label180 As System.Windows.Forms.Label
    Friend Label181 As System.Windows.Forms.Label
    Friend chkUseSSL As System.Windows.Forms.CheckBox
    Friend txtPassword As System.Windows.Forms.TextBox
    Friend Label182 As System.Windows.Forms.Label
    Friend txtUserName As System.Windows.Forms.TextBox
    Friend Label183 As System.Windows.Forms.Label
    Friend Label184 As System.Windows.Forms.Label
    Friend txtSMTPServer As System.Windows.Forms.TextBox
    Friend Label185 As System.Windows.Forms.Label
    Friend Label186 As System.Windows.Forms.Label
    Friend Label187 As System.Windows.Forms.Label
    Friend txtEmailAddress As System.Windows.Forms.TextBox
    Friend Label188 As System.Windows.Forms.Label
    Friend txtName As System.Windows.Forms.TextBox
    Friend Label189 As System.Windows.Forms.Label
    Friend Label190 As System.Windows.Forms.Label
    Friend Label191 As System.Windows.Forms.Label
    Friend lblEmailDefaultMessage As System.Windows.Forms.Label
    Friend UltraTabPageControl17 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend Panel6 As System.Windows.Forms.Panel
    Friend optAPAccural As System.Windows.Forms.RadioButton
    Friend optAPCash As System.Windows.Forms.RadioButton
    Friend Label214 As System.Windows.Forms.Label
    Friend Label72 As System.Windows.Forms.Label
    Friend Label213 As System.Windows.Forms.Label
    Friend Label92 As System.Windows.Forms.Label
    Friend Label212 As System.Windows.Forms.Label
    Friend Label116 As System.Windows.Forms.Label
    Friend Label114 As System.Windows.Forms.Label
    Friend cmbAPMakeDeposits As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend cmbAPPayBills As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend cmbAPWriteChecks As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' A ToolTip only shows text for controls that have been given a tip through SetToolTip.
    ''' Declaring it does not attach any tip.
    ''' </summary>
    Friend ToolTipSYS As System.Windows.Forms.ToolTip
    Friend Button1 As System.Windows.Forms.Button
    Friend Label156 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared WithEvents, so the Handles clause on TB_ToolClick can take its ToolClick. Its Close
    ''' tool uses the key "Close".
    ''' </summary>
    Friend WithEvents MnuSet As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' tabSettings holds the settings pages. Each tab key is the key of the tree node that opens
    ''' it, which is the link trvSettings_AfterSelect and frmSettings_Activated depend on. Renaming
    ''' either a tab key or a node key breaks that page's navigation.
    ''' </summary>
    Friend tabSettings As Infragistics.Win.UltraWinTabControl.UltraTabControl
    ''' <summary>
    ''' The shared page of tabSettings. Whatever sits on it is visible whichever settings page is
    ''' selected.
    ''' </summary>
    Friend UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend frmSettings_Fill_Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' WithEvents lets trvSettings_AfterSelect bind to AfterSelect through Handles. The tree's node
    ''' keys must match tab keys in tabSettings for selection to change the page.
    ''' </summary>
    Friend WithEvents trvSettings As Infragistics.Win.UltraWinTree.UltraTree
    Friend lnkHelp As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A classic WinForms ContextMenu. Its MenuItem fields below raise Click, but since none is
    ''' WithEvents, those handlers have to be added with AddHandler.
    ''' </summary>
    Friend cmHelp As System.Windows.Forms.ContextMenu
    Friend MenuItem17 As System.Windows.Forms.MenuItem
    Friend MenuItem4 As System.Windows.Forms.MenuItem
    Friend MenuItem8 As System.Windows.Forms.MenuItem
    Friend MenuItem1 As System.Windows.Forms.MenuItem
    Friend MenuItem5 As System.Windows.Forms.MenuItem
    Friend MenuItem6 As System.Windows.Forms.MenuItem
    Friend MenuItem2 As System.Windows.Forms.MenuItem
    Friend MenuItem3 As System.Windows.Forms.MenuItem
    Friend Label134 As System.Windows.Forms.Label
    ''' <summary>
    ''' This run of generically named controls (UltraComboEditor1, TextBox1 to TextBox5,
    ''' DateTimePicker1, RadioButton1 to RadioButton7, Panel5 and others) is declared like the rest.
    ''' Nothing in this part reads them.
    ''' </summary>
    Friend UltraComboEditor1 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label135 As System.Windows.Forms.Label
    Friend Label136 As System.Windows.Forms.Label
    Friend Label137 As System.Windows.Forms.Label
    Friend UltraComboEditor2 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend Label138 As System.Windows.Forms.Label
    Friend Label139 As System.Windows.Forms.Label
    Friend TextBox1 As System.Windows.Forms.TextBox
    Friend DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend Label140 As System.Windows.Forms.Label
    Friend Label141 As System.Windows.Forms.Label
    Friend Label142 As System.Windows.Forms.Label
    Friend DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend Label143 As System.Windows.Forms.Label
    Friend Label144 As System.Windows.Forms.Label
    Friend Label145 As System.Windows.Forms.Label
    Friend TextBox2 As System.Windows.Forms.TextBox
    Friend RadioButton1 As System.Windows.Forms.RadioButton
    Friend RadioButton2 As System.Windows.Forms.RadioButton
    Friend Label146 As System.Windows.Forms.Label
    Friend Label147 As System.Windows.Forms.Label
    Friend Label148 As System.Windows.Forms.Label
    Friend Label149 As System.Windows.Forms.Label
    Friend TextBox3 As System.Windows.Forms.TextBox
    Friend TextBox4 As System.Windows.Forms.TextBox
    Friend TextBox5 As System.Windows.Forms.TextBox
    Friend Label150 As System.Windows.Forms.Label
    Friend Label151 As System.Windows.Forms.Label
    Friend Label152 As System.Windows.Forms.Label
    Friend Label153 As System.Windows.Forms.Label
    Friend ComboBox1 As System.Windows.Forms.ComboBox
    Friend Label154 As System.Windows.Forms.Label
    Friend Label155 As System.Windows.Forms.Label
    Friend Panel5 As System.Windows.Forms.Panel
    Friend ComboBox2 As System.Windows.Forms.ComboBox
    Friend NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend RadioButton3 As System.Windows.Forms.RadioButton
    Friend RadioButton4 As System.Windows.Forms.RadioButton
    Friend RadioButton5 As System.Windows.Forms.RadioButton
    Friend RadioButton6 As System.Windows.Forms.RadioButton
    Friend RadioButton7 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' UltraToolbarsManager docks its toolbars into these four dock areas, one per edge of the
    ''' form. Removing an area leaves toolbars that dock on that edge with nowhere to sit.
    ''' </summary>
    Friend _frmSettings_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    ''' <summary>
    ''' Declared WithEvents, like MnuSet. Both managers' ToolClick events go to the single handler
    ''' TB_ToolClick, and TB's Close tool uses the key "kClose".
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend _frmSettings_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend _frmSettings_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend _frmSettings_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Raised when the window is activated; frmMain's refresh (frmMain.TmrMain.vb) also calls it.
    ''' While no tree node is active, the node of the page on show is made active, so the tree
    ''' marks the page that opens first.
    ''' </summary>
    Public Sub frmSettings_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Only acts while the tree has no active node and a tab is selected. Once a node is
        ' active, later activations and refresh calls from frmMain do nothing here, so the user's
        ' own pick is not overwritten. If no tab is selected yet, there is no key to look up and
        ' the tree stays as it is.
        If trvSettings.ActiveNode Is Nothing AndAlso Not tabSettings.SelectedTab Is Nothing Then
            ' Looks up the node whose key equals the key of the selected tab. This is the reverse
            ' direction of trvSettings_AfterSelect, which maps a node key to a tab.
            trvSettings.ActiveNode = trvSettings.GetNodeByKey(tabSettings.SelectedTab.Key)
        End If
    End Sub

    ''' <summary>
    ''' Each node of the settings tree has the key of the tab that holds its page: picking a
    ''' node shows that tab. A node with no tab of its key leaves the page as it is.
    ''' </summary>
    Private Sub trvSettings_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trvSettings.AfterSelect
        ' The handler takes the base EventArgs, so it reads the tree's ActiveNode instead of the
        ' event's selection. The page shown always follows whichever node the tree reports as
        ' active.
        Dim loNode As Infragistics.Win.UltraWinTree.UltraTreeNode = trvSettings.ActiveNode
        ' With no active node, for example when the selection has been cleared, there is no key to
        ' look up, so the page is left alone.
        If loNode Is Nothing Then Exit Sub
        ' Checking Exists before indexing means a node whose key names no tab changes nothing. For
        ' a node keyed "Email" with no tab of that key, the page on show stays as it was.
        If tabSettings.Tabs.Exists(loNode.Key) Then
            ' Setting SelectedTab switches the visible page of tabSettings. Pages with no node in
            ' the tree can only be reached by selecting their tab some other way.
            tabSettings.SelectedTab = tabSettings.Tabs(loNode.Key)
        End If
    End Sub

    ''' <summary>
    ''' Close on the toolbar (kClose) and on the right-click menu (Close) closes the window.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick, MnuSet.ToolClick
        ' TB and MnuSet share this handler, so one Select covers both key sets. A tool with any
        ' other key falls through the Select and nothing happens here.
        Select Case e.Tool.Key
            Case "kClose", "Close"
                ' Closing a window that was shown with Show also disposes it. The next read of
                ' DefInstance then sees IsDisposed and builds a new frmSettings.
                Me.Close()
        End Select
    End Sub

#End Region

End Class
