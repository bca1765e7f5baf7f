' Shows a navigator page whose six picture tiles, six captions and six links depend on UseRole:
' "Principal", "Billing", "Time and Expense", or any other value, which gets a general page. The
' constructor stores the role, and Load positions the form and calls formInitialize.
' formInitialize picks the image file names, captions, tile keys and link tags for the role, loads
' the pictures, and then calls fp_SetSecurity to disable and grey out whatever the user may not
' use. Tile clicks pass their key to fp_ShowForm, and link clicks run a report, an approval flow
' or a web address. Hovering a tile makes it glow until the pointer moves onto the panel, and
' closing saves the window bounds.
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmNavRole

    ''' <summary>
    ''' For each tile N, fs_ImgN, fs_ImgN_Glow and fs_ImgN_Off are file names relative to
    ''' fs_LoadPath, each starting with a backslash. They hold the normal picture, the hover picture
    ''' and the disabled picture. formInitialize fills them per role.
    ''' </summary>
    Dim fs_Img1 As String
    Dim fs_Img1_Glow As String
    Dim fs_Img1_Off As String
    Dim fs_Img2 As String
    Dim fs_Img2_Glow As String
    Dim fs_Img2_Off As String
    Dim fs_Img3 As String
    Dim fs_Img3_Glow As String
    Dim fs_Img3_Off As String
    Dim fs_Img4 As String
    Dim fs_Img4_Glow As String
    Dim fs_Img4_Off As String
    Dim fs_Img5 As String
    Dim fs_Img5_Glow As String
    Dim fs_Img5_Off As String
    Dim fs_Img6 As String
    Dim fs_Img6_Glow As String
    Dim fs_Img6_Off As String

    ''' <summary>
    ''' Keys that the tile click handlers pass to fp_ShowForm. Each is a navigator form name,
    ''' "Tutorial", or a key of a main menu tool.
    ''' </summary>
    Dim fs_Img1_Tag As String
    Dim fs_Img2_Tag As String
    Dim fs_Img3_Tag As String
    Dim fs_Img4_Tag As String
    Dim fs_Img5_Tag As String
    Dim fs_Img6_Tag As String

    ''' <summary>
    ''' Caption texts copied into lbl1..lbl6 at the end of formInitialize.
    ''' </summary>
    Dim fs_lbl1 As String
    Dim fs_lbl2 As String
    Dim fs_lbl3 As String
    Dim fs_lbl4 As String
    Dim fs_lbl5 As String
    Dim fs_lbl6 As String

    ''' <summary>
    ''' Link texts copied into lnk1..lnk6. For the general page fp_LoadLinkLables may replace them
    ''' before they are copied.
    ''' </summary>
    Dim fs_lnk1 As String
    Dim fs_lnk2 As String
    Dim fs_lnk3 As String
    Dim fs_lnk4 As String
    Dim fs_lnk5 As String
    Dim fs_lnk6 As String

    ''' <summary>
    ''' Role chosen in the constructor. It selects the tile set in formInitialize, the rules in
    ''' fp_SetSecurity and the link behaviour in lnk1_LinkClicked. Changing it after Load has no
    ''' effect until formInitialize runs again.
    ''' </summary>
    Public UseRole As String
    ''' <summary>
    ''' Folder holding every navigator picture. The fs_Img* names are appended directly, so
    ''' "\client_75x75.png" becomes AppPath + "\Misc\Navigator\client_75x75.png".
    ''' </summary>
    Dim fs_LoadPath As String = AppPath + "\Misc\Navigator"
    ''' <summary>
    ''' Set by any tile's MouseMove and cleared by PnlMain_MouseMove after it restores the tiles.
    ''' Panel moves therefore do no work unless a tile was hovered since the last reset.
    ''' </summary>
    Dim fb_GlowOn As Boolean
    Dim _StartXY As Point
    Dim _MouseDown As Boolean
    Dim fb_FormLoading As Boolean
    Dim fs_CurrentTheme As String

    ''' <summary>
    ''' Reapplies the theme images after a theme change. Tile images and labels are left as they
    ''' are.
    ''' </summary>
    ''' <summary>
    ''' A picture of the navigator folder; Nothing when the file is not there, so a missing picture
    ''' leaves its tile blank instead of stopping the page's loading (tiles, links, security).
    ''' </summary>
    Private Function ff_NavImage(ByVal psFile As String) As Image
        If Not IO.File.Exists(psFile) Then Return Nothing
        ' Image.FromFile keeps the file open for as long as the returned Image exists.
        Return Image.FromFile(psFile)
    End Function

    ''' <summary>
    ''' Repeats the first steps of formInitialize. A change to how theme file names are built has to
    ''' be made in both places.
    ''' </summary>
    Friend Sub BQRefresh()

        Dim lsColor As String

        ' The Blue theme uses the base file names, and any other theme adds "_" plus its name, so
        ' Ocean loads NavRole_Ocean.jpg. Only Ocean also gets a form background. A missing file
        ' shows no picture (ff_NavImage).
        If gs_CurrentTheme = "Blue" Then lsColor = "" Else lsColor = "_" + gs_CurrentTheme

        If gs_CurrentTheme = "Ocean" Then
            Me.BackgroundImage = ff_NavImage(fs_LoadPath + "\NavRole_background" + lsColor + ".jpg")
        Else
            Me.BackgroundImage = Nothing
        End If
        PnlMain1.BackgroundImage = ff_NavImage(fs_LoadPath + "\NavRole" + lsColor + ".jpg")

        ' Forces an immediate repaint so the new background pictures appear at once.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Fills the whole page for the current role. Load calls it after the form is positioned. It
    ''' does its steps in this order: theme backgrounds, role data, pictures and texts, then
    ''' security, which must come last because it replaces the pictures of disabled tiles.
    ''' </summary>
    Private Sub formInitialize()

        Dim lsColor As String

        If gs_CurrentTheme = "Blue" Then lsColor = "" Else lsColor = "_" + gs_CurrentTheme

        If gs_CurrentTheme = "Ocean" Then
            Me.BackgroundImage = ff_NavImage(fs_LoadPath + "\NavRole_background" + lsColor + ".jpg")
        Else
            Me.BackgroundImage = Nothing
        End If
        PnlMain1.BackgroundImage = ff_NavImage(fs_LoadPath + "\NavRole" + lsColor + ".jpg")

        ' The role names must match exactly, including case and spaces. "Default" from the
        ' constructor, or any unknown value, falls to Case Else.
        Select Case UseRole

            Case "Principal"

                ' Principal captions for the first tiles come from the company's custom labels, so
                ' the tile texts follow whatever the user renamed clients, projects and employees
                ' to.
                fs_lbl1 = gs_Client_CusLabels(0)
                fs_lbl2 = gs_Project_CusLabels(0)
                fs_lbl3 = gs_Employee_CusLabels(0)
                fs_lbl4 = gs_ActivityCode_CusLabels(0) + " Codes"
                fs_lbl5 = "Fee Schedule"
                fs_lbl6 = "Time and Expense"

                fs_Img1 = "\client_75x75.png"
                fs_Img1_Glow = "\client_75x75_Glow.png"
                fs_Img1_Off = "\client_75x75_Grey.png"

                fs_Img2 = "\project_75x75.png"
                fs_Img2_Glow = "\project_75x75_Glow.png"
                fs_Img2_Off = "\project_75x75_Grey.png"

                fs_Img3 = "\employees_75x75.png"
                fs_Img3_Glow = "\employees_75x75_Glow.png"
                fs_Img3_Off = "\employees_75x75_Grey.png"

                fs_Img4 = "\activity_codes_75x75.png"
                fs_Img4_Glow = "\activity_codes_75x75_Glow.png"
                fs_Img4_Off = "\activity_codes_75x75_Grey.png"

                fs_Img5 = "\service_fee_sch_75x75.png"
                fs_Img5_Glow = "\service_fee_sch_75x75_Glow.png"
                fs_Img5_Off = "\service_fee_sch_75x75_Grey.png"

                fs_Img6 = "\time_expense_75x75.png"
                fs_Img6_Glow = "\time_expense_75x75_Glow.png"
                fs_Img6_Off = "\time_expense_75x75_Grey.png"

                fs_Img1_Tag = "mnuViewClient"
                fs_Img2_Tag = "mnuProjectsReview"
                fs_Img3_Tag = "mnuViewEmployee"
                fs_Img4_Tag = "mnuViewActivity"
                fs_Img5_Tag = "mnuViewFee"
                fs_Img6_Tag = "frmNavTE"

                fs_lnk1 = "Work In Progess"
                fs_lnk2 = "Account Transaction Details"
                fs_lnk3 = "Aging Report"
                fs_lnk4 = "Work in Hand"
                fs_lnk5 = "Project Time Records"
                fs_lnk6 = "Billing by Activity"

                ' For Principal and Billing, link tags are report paths relative to gs_ReportDir.
                ' lnk1_LinkClicked passes them to fp_ShowReport.
                lnk1.Tag = "Billing\Work In Progress(dd).rpt"
                lnk2.Tag = "Billing\Account Transaction.rpt"
                lnk3.Tag = "Aging\Aging Report.rpt"
                lnk4.Tag = "Billing\Work In Hand(dd).rpt"
                lnk5.Tag = "Project\Project Time Records by Activity Code.rpt"
                lnk6.Tag = "Billing\Bill By Activity.rpt"

            Case "Billing"

                fs_lbl1 = "Billing Review"
                fs_lbl2 = "Invoices"
                fs_lbl3 = "Manual Invoice"
                fs_lbl4 = "Retainers"
                fs_lbl5 = "Payments"
                fs_lbl6 = "Time and Expense"

                fs_Img1 = "\billing_review_75x75.png"
                fs_Img1_Glow = "\billing_review_75x75_Glow.png"
                fs_Img1_Off = "\billing_review_75x75_Grey.png"

                fs_Img2 = "\invoice_review_75x75.png"
                fs_Img2_Glow = "\invoice_review_75x75_Glow.png"
                fs_Img2_Off = "\invoice_review_75x75_Grey.png"

                fs_Img3 = "\manual_invoice_75x75.png"
                fs_Img3_Glow = "\manual_invoice_75x75_Glow.png"
                fs_Img3_Off = "\manual_invoice_75x75_Grey.png"

                fs_Img4 = "\Retainer_75x75.png"
                fs_Img4_Glow = "\Retainer_75x75_Glow.png"
                fs_Img4_Off = "\Retainer_75x75_Grey.png"

                fs_Img5 = "\payment_75x75.png"
                fs_Img5_Glow = "\payment_75x75_Glow.png"
                fs_Img5_Off = "\payment_75x75_Grey.png"

                fs_Img6 = "\time_expense_75x75.png"
                fs_Img6_Glow = "\time_expense_75x75_Glow.png"
                fs_Img6_Off = "\time_expense_75x75_Grey.png"

                fs_Img1_Tag = "mnuBillingReview"
                fs_Img2_Tag = "mnuBillingInvoiceReview"
                fs_Img3_Tag = "mnuBillingManInv"
                fs_Img4_Tag = "mnuRetainerH"
                fs_Img5_Tag = "mnuBillingApply"
                fs_Img6_Tag = "frmNavTE"

                fs_lnk1 = "Work In Progess"
                fs_lnk2 = "Account Transaction Details"
                fs_lnk3 = "Client Retainer Summary"
                fs_lnk4 = "Work in Hand"
                fs_lnk5 = "Project Time Records"
                fs_lnk6 = "Billing by Activity"

                lnk1.Tag = "Billing\Work In Progress(dd).rpt"
                lnk2.Tag = "Billing\Account Transaction.rpt"
                lnk3.Tag = "Client\Client Retainer Summary.rpt"
                lnk4.Tag = "Billing\Work In Hand(dd).rpt"
                lnk5.Tag = "Project\Project Time Records by Activity Code.rpt"
                lnk6.Tag = "Billing\Bill By Activity.rpt"

            Case "Time and Expense"

                fs_lbl1 = "Sheet View"
                fs_lbl2 = "Simple Time Card"
                fs_lbl3 = "Messages"
                fs_lbl4 = "Timer"
                fs_lbl5 = "Expenses"
                fs_lbl6 = "Tutorial"

                fs_Img1 = "\timecards_75x75.png"
                fs_Img1_Glow = "\timecards_75x75_Glow.png"
                fs_Img1_Off = "\timecards_75x75_Grey.png"

                fs_Img2 = "\calendarView_75x75.png"
                fs_Img2_Glow = "\calendarView_75x75_Glow.png"
                fs_Img2_Off = "\calendarView_75x75_Grey.png"

                fs_Img3 = "\Messages_75x75.png"
                fs_Img3_Glow = "\Messages_75x75_Glow.png"
                fs_Img3_Off = "\Messages_75x75_Grey.png"

                fs_Img4 = "\timer_75x75.png"
                fs_Img4_Glow = "\timer_75x75_Glow.png"
                fs_Img4_Off = "\timer_75x75_Grey.png"

                fs_Img5 = "\expense_log_75x75.png"
                fs_Img5_Glow = "\expense_log_75x75_Glow.png"
                fs_Img5_Off = "\expense_log_75x75_Grey.png"

                fs_Img6 = "\Tutorial_75x75.png"
                fs_Img6_Glow = "\Tutorial_75x75_Glow.png"
                ' The disabled picture of the Tutorial tile is its normal picture, so a disabled
                ' Tutorial tile still shows in colour.
                fs_Img6_Off = "\Tutorial_75x75.png"

                ' "Tutorial" is handled inside fp_ShowForm by opening help. "kSimpleTC" and
                ' "kMessages" are looked up as main menu tools like the mnu keys.
                fs_Img1_Tag = "mnuSheetView"
                fs_Img2_Tag = "kSimpleTC"
                fs_Img3_Tag = "kMessages"
                fs_Img4_Tag = "mnuViewTimer"
                fs_Img5_Tag = "mnuProjectsExpense"
                fs_Img6_Tag = "Tutorial"

                fs_lnk1 = "Submit Time For Approval"
                fs_lnk4 = "Submit Expenses for Approval"
                fs_lnk2 = "View Approved Time"
                fs_lnk5 = "View Approved Expenses"
                fs_lnk3 = "View Rejected Time"
                fs_lnk6 = "View Rejected Expenses"

                ' In this role the link tags are action names, not file paths. fp_SubmitApprove
                ' matches them exactly, so each tag here must equal one of its Case strings.
                lnk1.Tag = "Submit Time"
                lnk2.Tag = "View Approved Time"
                lnk3.Tag = "View Un-Approved Time"
                lnk4.Tag = "Submit Expense"
                lnk5.Tag = "View Approved Expense"
                lnk6.Tag = "View Un-Approved Expense"

            Case Else

                fs_lbl1 = "Company"
                fs_lbl2 = "Management"
                ' The doubled ampersand makes the label show a single "&" instead of treating it
                ' as a mnemonic marker.
                fs_lbl3 = "Time && Expense"
                fs_lbl4 = "Billing"
                fs_lbl5 = "Time Card"
                fs_lbl6 = "Expense Log"

                fs_Img1 = "\Company_75x75.png"
                fs_Img1_Glow = "\Company_75x75_Glow.png"
                fs_Img1_Off = "\Company_75x75_Grey.png"

                fs_Img2 = "\Management_76x76.png"
                fs_Img2_Glow = "\Management_76x76_Glow.png"
                fs_Img2_Off = "\Management_76x76_Grey.png"

                fs_Img3 = "\time_expense_75x75.png"
                fs_Img3_Glow = "\time_expense_75x75_Glow.png"
                fs_Img3_Off = "\time_expense_75x75_Grey.png"

                fs_Img4 = "\billing_review_75x75.png"
                fs_Img4_Glow = "\billing_review_75x75_Glow.png"
                fs_Img4_Off = "\billing_review_75x75_Grey.png"

                fs_Img5 = "\timecards_75x75.png"
                fs_Img5_Glow = "\timecards_75x75_Glow.png"
                fs_Img5_Off = "\timecards_75x75_Grey.png"

                fs_Img6 = "\expense_log_75x75.png"
                fs_Img6_Glow = "\expense_log_75x75_Glow.png"
                fs_Img6_Off = "\expense_log_75x75_Grey.png"

                ' For the general page the first four tiles open other navigator forms through
                ' frmMain.fp_LoadNavigator, and the last two open time and expense screens.
                fs_Img1_Tag = "frmNavCompany"
                fs_Img2_Tag = "frmNavBM"
                fs_Img3_Tag = "frmNavTE"
                fs_Img4_Tag = "frmNavBilling"
                fs_Img5_Tag = "mnuSheetView"
                fs_Img6_Tag = "mnuProjectsExpense"

                fs_lnk1 = My.Resources.ApplicationName + " Home Page"
                fs_lnk2 = "Support Downloads"
                fs_lnk3 = My.Resources.ApplicationName + " Add-Ons"
                fs_lnk4 = My.Resources.ApplicationName + " Consulting"
                fs_lnk5 = My.Resources.ApplicationName + " Training"
                fs_lnk6 = "Custom Reports and Invoices"

                lnk1.Tag = "http://www.vendor.example"
                lnk2.Tag = "http://www.vendor.example/Support.asp?pageId=Download"
                lnk3.Tag = "http://www.vendor.example/ProductPages/addons.asp"
                lnk4.Tag = "http://www.vendor.example/Services.asp?pageId=Consulting"
                lnk5.Tag = "http://www.vendor.example/Services.asp?pageId=Training"
                lnk6.Tag = "http://www.vendor.example/Services.asp?pageId=Reports"

                ' This must stay before the lnk.Text assignments below, because it overwrites
                ' fs_lnk1..fs_lnk6 and the link tags that those lines copy.
                fp_LoadLinkLables()  'Load from .txt file on the web server

        End Select

        ' ff_NavImage returns Nothing for a missing file, so a wrong name leaves that tile blank
        ' instead of failing the whole page.
        Img1.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img1)
        Img2.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img2)
        Img3.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img3)
        Img4.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img4)
        Img5.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img5)
        Img6.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img6)

        lbl1.Text = fs_lbl1
        lbl2.Text = fs_lbl2
        lbl3.Text = fs_lbl3
        lbl4.Text = fs_lbl4
        lbl5.Text = fs_lbl5
        lbl6.Text = fs_lbl6

        lnk1.Text = fs_lnk1
        lnk2.Text = fs_lnk2
        lnk3.Text = fs_lnk3
        lnk4.Text = fs_lnk4
        lnk5.Text = fs_lnk5
        lnk6.Text = fs_lnk6

        ' Runs after the normal pictures are set so that fp_SetSecurity can swap disabled tiles to
        ' their grey pictures without being overwritten.
        fp_SetSecurity()

        ' The usage key joins form name and role, for example "frmNavRole-Billing", so each role
        ' is tracked separately.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name + "-" + UseRole)
        End If

        ' Lets pending paint messages run so the new pictures and texts show before control
        ' returns.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Saves the window layout only for the non-tabbed MDI mode. In tabbed mode the form's size is
    ''' decided by the tab host.
    ''' </summary>
    Private Sub frmNavRole_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Hides the form and pumps messages first, so it disappears from screen before the
        ' registry writes.
        Me.Visible = False

        System.Windows.Forms.Application.DoEvents()

        If Not gb_TabMdi Then
            ' In the normal state all four bounds are saved with State "0". When maximized only
            ' State "2" is written, so the last normal bounds stay in the registry for the next
            ' restore. When minimized nothing is saved.
            If Not Me.WindowState = FormWindowState.Maximized And Not Me.WindowState = FormWindowState.Minimized Then
                GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
                GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Height", Me.Height)
                GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Width", Me.Width)
                GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)
                GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "State", "0")
            Else
                If Me.WindowState = FormWindowState.Maximized Then
                    GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
                End If
            End If

        End If

        ' Closes the usage tracking that formInitialize started.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Positions the form, then builds its content. Everything after the border change runs inside
    ''' the Try shown below.
    ''' </summary>
    Private Sub frmNavRole_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Any exception in this block, for example a form with no parent, silently skips the
        ' remaining steps. The form then shows the designer's texts and no tile images.
        Try
            Dim lLeft As Integer
            Dim lTop As Integer
            Dim lWidth As Integer
            Dim lHeight As Integer

            ' The default position centres the form in its parent's client area. For example, a
            ' parent 1200 wide and a form 800 wide give (1200 - 800) / 2 = 200. The "/" gives a
            ' Double that is rounded when stored in an Integer.
            lLeft = (Me.Parent.ClientSize.Width - Me.Width) / 2
            lTop = (Me.Parent.ClientSize.Height - Me.Height) / 2
            lWidth = Me.Width
            lHeight = Me.Height

            ' The saved registry values override the centred defaults. The defaults are used only
            ' when no setting exists for this form name.
            Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "Left", lLeft), _
                    GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "Top", lTop), _
                    GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "Width", lWidth), _
                    GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "height", lHeight))

            ' In non-MDI mode the form is maximized whatever bounds were restored.
            If gb_NonMdi Then
                Me.WindowState = FormWindowState.Maximized
            End If

            fs_CurrentTheme = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "Theme", "Blue")

            formInitialize()
            ' The form colour is applied after formInitialize, so it is set even though the theme
            ' pictures were loaded first.
            Me.BackColor = gc_FormColor

            lblCompanyName.Text = gs_CoName

        Catch Ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables tiles, captions and links from the permission arrays. It runs only when
    ''' security is on and the user is not SUPERVISOR, and any failing step is skipped by On Error
    ''' Resume Next. A numeric permission becomes a Boolean when assigned to Enabled, so 0 gives
    ''' False and any other value gives True.
    ''' </summary>
    Sub fp_SetSecurity()
        Dim mnuItemNo As Integer
        Dim lbl_ApplySec As Boolean
        Dim lsMsg As String

        If gb_SecurityOn = False Then
            Exit Sub
        End If

        If gs_UserID.ToUpper = "SUPERVISOR" Then
            Exit Sub
        End If

        mnuItemNo = 0

        On Error Resume Next

        ' Item numbers run from 1 to the upper bound of gi_MainSec. Cases above that bound never
        ' run, and their controls keep the designer's Enabled state. When one control is set by
        ' two items, the later item wins.
        For mnuItemNo = 1 To gi_MainSec.GetUpperBound(0)
            Select Case mnuItemNo

                Case 1
                    Select Case UseRole
                        Case "Principal"
                            Img4.Enabled = gi_MainSec(mnuItemNo)
                            lbl4.Enabled = gi_MainSec(mnuItemNo)
                            If Not Img4.Enabled Then
                                Img4.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img4_Off)
                            End If
                    End Select
                Case 2
                Case 3
                Case 4
                    Select Case UseRole
                        Case "Billing"
                            ' Billing Review needs both the main Billing permission and the first
                            ' billing review flag. Manual Invoice then follows the third flag.
                            ' Without them both tiles are disabled.
                            If gi_MainSec(mnuItemNo) <> 0 And gi_BillReviewSec(0) <> 0 Then
                                Img1.Enabled = True
                                lbl1.Enabled = True

                                Img3.Enabled = gi_BillReviewSec(2)
                                lbl3.Enabled = gi_BillReviewSec(2)
                            Else
                                Img1.Enabled = False
                                lbl1.Enabled = False

                                Img3.Enabled = False
                                lbl3.Enabled = False

                                ' When the array reaches item 17, these two links are set again
                                ' there from the reports permission, and that later value replaces
                                ' this one.
                                lnk2.Enabled = gi_MainSec(mnuItemNo)
                                lnk6.Enabled = gi_MainSec(mnuItemNo)
                            End If
                    End Select
                Case 5
                Case 6
                    Select Case UseRole
                        Case "Principal"
                            Img1.Enabled = gi_MainSec(mnuItemNo)
                            lbl1.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 7
                Case 8
                    Select Case UseRole
                        Case "Principal"
                        Case "Billing"
                        Case "Time and Expense"
                            ' Item 8 sets lnk5 for Time and Expense, but item 10 sets it again.
                            ' For example, item 8 = 1 and item 10 = 0 leaves lnk5 disabled.
                            Img1.Enabled = gi_MainSec(mnuItemNo)
                            lbl1.Enabled = gi_MainSec(mnuItemNo)
                            Img2.Enabled = gi_MainSec(mnuItemNo)
                            lbl2.Enabled = gi_MainSec(mnuItemNo)
                            lnk1.Enabled = gi_MainSec(mnuItemNo)
                            lnk3.Enabled = gi_MainSec(mnuItemNo)
                            lnk5.Enabled = gi_MainSec(mnuItemNo)
                        Case Else
                            Img5.Enabled = gi_MainSec(mnuItemNo)
                            lbl5.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 9
                    Select Case UseRole
                        Case "Principal"

                            Img3.Enabled = gi_MainSec(mnuItemNo)
                            lbl3.Enabled = gi_MainSec(mnuItemNo)

                    End Select
                Case 10
                    Select Case UseRole
                        Case "Principal"
                        Case "Billing"
                        Case "Time and Expense"
                            Img5.Enabled = gi_MainSec(mnuItemNo)
                            lbl5.Enabled = gi_MainSec(mnuItemNo)
                            lnk4.Enabled = gi_MainSec(mnuItemNo)
                            lnk5.Enabled = gi_MainSec(mnuItemNo)
                            lnk6.Enabled = gi_MainSec(mnuItemNo)
                        Case Else
                            Img6.Enabled = gi_MainSec(mnuItemNo)
                            lbl6.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 11
                    Select Case UseRole
                        Case "Principal"
                            Img5.Enabled = gi_MainSec(mnuItemNo)
                            lbl5.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 12
                Case 13
                    Select Case UseRole
                        Case "Billing"
                            Img2.Enabled = gi_MainSec(mnuItemNo)
                            lbl2.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 14
                    Select Case UseRole
                        Case "Billing"
                            Img5.Enabled = gi_MainSec(mnuItemNo)
                            lbl5.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 15
                Case 16
                    Select Case UseRole
                        Case "Principal"
                            Img2.Enabled = gi_MainSec(mnuItemNo)
                            lbl2.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 17
                    Select Case UseRole
                        Case "Principal", "Billing"
                            ' The five billing report links follow the fifth reports flag, while
                            ' the project time records link follows the ninth.
                            lnk1.Enabled = gi_ReportsMenuStandardSec(4)
                            lnk2.Enabled = gi_ReportsMenuStandardSec(4)
                            lnk3.Enabled = gi_ReportsMenuStandardSec(4)
                            lnk4.Enabled = gi_ReportsMenuStandardSec(4)
                            lnk5.Enabled = gi_ReportsMenuStandardSec(8)
                            lnk6.Enabled = gi_ReportsMenuStandardSec(4)
                    End Select
                Case 18
                Case 19
                Case 20
                Case 21
                Case 22
                Case 23
                    Select Case UseRole
                        Case "Time and Expense"
                            Img4.Enabled = gi_MainSec(mnuItemNo)
                            lbl4.Enabled = gi_MainSec(mnuItemNo)
                        Case "Principal"
                        Case "Billing"
                    End Select
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28
                Case 29
                Case 30
                Case 31
                Case 32
                Case 33
                Case 34
                Case 35
                Case 36
                Case 37
                    Select Case UseRole
                        Case "Time and Expense"
                            Img3.Enabled = gi_MainSec(mnuItemNo)
                            lbl3.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 38
                Case 39
                    Select Case UseRole
                        Case "Billing"
                            Img4.Enabled = gi_MainSec(mnuItemNo)
                            lbl4.Enabled = gi_MainSec(mnuItemNo)
                    End Select
                Case 40
                Case 41
                Case 42
                Case 43
                    ' The navigator flags can only disable tiles here, never re-enable them, so
                    ' they narrow what the earlier items allowed.
                    Select Case UseRole
                        Case "Principal"
                            If gi_NavigatorSec(2) = 0 Then Img6.Enabled = False
                        Case "Billing"
                            If gi_NavigatorSec(2) = 0 Then Img6.Enabled = False
                        Case "Time and Expense"
                        Case Else
                            If gi_NavigatorSec(0) = 0 Then Img1.Enabled = False
                            If gi_NavigatorSec(1) = 0 Then Img2.Enabled = False
                            If gi_NavigatorSec(2) = 0 Then Img3.Enabled = False
                            If gi_NavigatorSec(3) = 0 Then Img4.Enabled = False

                            If gi_NavigatorSec(0) = 0 Then lbl1.Enabled = False
                            If gi_NavigatorSec(1) = 0 Then lbl2.Enabled = False
                            If gi_NavigatorSec(2) = 0 Then lbl3.Enabled = False
                            If gi_NavigatorSec(3) = 0 Then lbl4.Enabled = False
                    End Select

            End Select
        Next

        ' Every disabled tile gets its grey picture. Because disabled controls get no mouse
        ' events, this picture stays until formInitialize runs again.
        If Not Img1.Enabled Then
            Img1.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img1_Off)
        End If
        If Not Img2.Enabled Then
            Img2.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img2_Off)
        End If
        If Not Img3.Enabled Then
            Img3.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img3_Off)
        End If
        If Not Img4.Enabled Then
            Img4.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img4_Off)
        End If
        If Not Img5.Enabled Then
            Img5.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img5_Off)
        End If
        If Not Img6.Enabled Then
            Img6.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img6_Off)
        End If

    End Sub

    ''' <summary>
    ''' Opens what a tile's key names. "Tutorial" opens help with topic 61 and navigator form names
    ''' go to frmMain.fp_LoadNavigator with pRole. Any other key is looked up among the main menu
    ''' tools and passed to a click handler as if the user had clicked it.
    ''' </summary>
    Private Sub fp_ShowForm(ByVal mnuItem As String, Optional ByVal pRole As String = "Default")

        Dim lcvMenuBar As UltraWinToolbars.MenuBarToolbar
        Dim lcvMenu As UltraWinToolbars.PopupMenuTool
        Dim lcvMenuItem As UltraWinToolbars.ToolBase

        Cursor.Current = Cursors.WaitCursor
        Me.SuspendLayout()

        Select Case mnuItem
            Case "Tutorial"
                gp_ShowHelp(61, Me)
            Case "frmNavCompany", "frmNavBM", "frmNavTE", "frmNavBilling", "frmNavRole"
                frmMain.DefInstance.fp_LoadNavigator(mnuItem, pRole)
            Case Else
                With frmMain.DefInstance
                    ' When the lookup yields Nothing, nothing opens and the method only restores
                    ' the cursor and layout.
                    lcvMenuItem = .MainMenu.Tools.Item(mnuItem)
                    If Not lcvMenuItem Is Nothing Then
                        ' The key chooses which main menu handler receives the made-up click
                        ' event. Keys not listed here, such as "mnuViewClient" or "kMessages", go
                        ' to mnuView.
                        Select Case mnuItem
                            Case "mnuProjectsReview"
                                .mnuProjects(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lcvMenuItem, Nothing))
                            Case "mnuSheetView", "mnuCalendarView", "mnuViewTimer", "mnuProjectsExpense", "kSimpleTC"
                                .mnuTimeExp(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lcvMenuItem, Nothing))
                            Case "mnuBillingInvoiceReview", "mnuBillingReview", "mnuBillingManInv", "mnuBillingApply"
                                .mnuBilling(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lcvMenuItem, Nothing))
                            Case "mnuMoreReports"
                                .mnuReports(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lcvMenuItem, Nothing))
                            Case Else
                                .mnuView(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lcvMenuItem, Nothing))
                        End Select
                    End If
                End With
        End Select

        Me.ResumeLayout()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the time card or expense log for the current user over the last three months, filters
    ''' it by approval status, and either shows it or closes it with a message. For the two submit
    ''' actions it then selects every shown row and submits them.
    ''' </summary>
    Private Sub fp_SubmitApprove(ByVal SubmitType As String)
        'Submit time and expense or view their approved time and expense.

        Dim lfrmChild As frmTimeCard
        Dim lfrmChild2 As frmExpLog

        Select Case SubmitType

            Case "Submit Time", "View Approved Time", "View Un-Approved Time"
                ' A new instance is made an MDI child and has automatic refresh turned off. That
                ' way the explicit refresh below is the only load and the filters added after it
                ' are not reset by a refresh.
                If Not frmMain.DefInstance.IsLoaded("frmTimeCard", False) Then
                    lfrmChild = frmTimeCard.DefInstance
                    lfrmChild.MdiParent = frmMain.DefInstance
                    CType(lfrmChild.TB.Tools("kAutoRefresh"), UltraWinToolbars.StateButtonTool).Checked = False
                    lfrmChild = Nothing
                End If
                System.Windows.Forms.Application.DoEvents()
                lfrmChild = frmTimeCard.DefInstance

                lfrmChild.cmbViewBy.Text = gs_Employee_CusLabels(0)
                lfrmChild.cmbTimeFrame.Text = "Custom"

                ' The range runs from three calendar months before today up to today, formatted as
                ' short dates to match the form's date boxes.
                lfrmChild.dateFrom.Text = FormatDateTime(DateAdd(DateInterval.Month, -3, Today), DateFormat.ShortDate)
                lfrmChild.dateTo.Text = FormatDateTime(Today, DateFormat.ShortDate)
                lfrmChild.dateTo.Visible = True

                lfrmChild.cmbEmp.Value = gs_UserID
                lfrmChild.cmbEmp.Text = gs_UserID

                Try
                    lfrmChild.cmdRefresh_Click()

                    Select Case SubmitType
                        Case "Submit Time"
                            ' The two conditions are joined with Or, so submitting shows rows
                            ' whose status is "0" or empty. The view actions show a single value
                            ' instead: "2" for approved and "4" for un-approved.
                            lfrmChild.gridTE.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "0")
                            lfrmChild.gridTE.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Nothing)
                            lfrmChild.gridTE.Rows.ColumnFilters("ApprovalStatus").LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or
                        Case "View Approved Time"
                            lfrmChild.gridTE.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "2")
                        Case "View Un-Approved Time"
                            lfrmChild.gridTE.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "4")
                    End Select

                    ' FilteredInRowCount counts only rows that pass the filter. With zero rows the
                    ' form is closed and disposed instead of being shown empty.
                    If lfrmChild.gridTE.Rows.FilteredInRowCount > 0 Then
                        lfrmChild.Show()
                        lfrmChild.BringToFront()
                    Else
                        lfrmChild.Close()
                        lfrmChild.Dispose()
                        MsgBox("No time records are available for the selected option.", MsgBoxStyle.Information, My.Resources.ApplicationName)
                    End If

                Catch ex As Exception
                End Try

                ' This separate block submits only for "Submit Time" and only when filtered rows
                ' remain. It selects all of them, lets the selection be processed, then presses
                ' submit.
                Try
                    If SubmitType = "Submit Time" Then
                        If lfrmChild.gridTE.Rows.FilteredInRowCount > 0 Then
                            Call lfrmChild.cmdSelAll_Click()
                            System.Windows.Forms.Application.DoEvents()
                            Call lfrmChild.cmdSubmit_Click()
                        End If
                    End If

                Catch ex As Exception
                End Try

                lfrmChild = Nothing

            Case "Submit Expense", "View Approved Expense", "View Un-Approved Expense"

                ' This branch mirrors the time branch for the expense log. The only differences
                ' are the time frame combo and the grid names.
                If Not frmMain.DefInstance.IsLoaded("frmExpLog", False) Then
                    lfrmChild2 = frmExpLog.DefInstance
                    lfrmChild2.MdiParent = frmMain.DefInstance
                    CType(lfrmChild2.TB.Tools("kAutoRefresh"), UltraWinToolbars.StateButtonTool).Checked = False
                    lfrmChild2 = Nothing
                End If
                System.Windows.Forms.Application.DoEvents()
                lfrmChild2 = frmExpLog.DefInstance
                lfrmChild2.cmbViewBy.Text = gs_Employee_CusLabels(0)
                lfrmChild2.cmbEmp.Text = gs_UserID
                lfrmChild2.cmbEmp.Value = gs_UserID
                lfrmChild2.cmbTimeFrame1.Text = "Custom"
                lfrmChild2.dateFrom.Text = FormatDateTime(DateAdd(DateInterval.Month, -3, Today), DateFormat.ShortDate)
                lfrmChild2.dateTo.Text = FormatDateTime(Today, DateFormat.ShortDate)
                lfrmChild2.dateTo.Visible = True
                Try
                    lfrmChild2.cmdRefresh_Click()
                    Select Case SubmitType
                        Case "Submit Expense"
                            lfrmChild2.gridEl.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "0")
                            lfrmChild2.gridEl.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Nothing)
                            lfrmChild2.gridEl.Rows.ColumnFilters("ApprovalStatus").LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or
                        Case "View Approved Expense"
                            lfrmChild2.gridEl.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "2")
                        Case "View Un-Approved Expense"
                            lfrmChild2.gridEl.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "4")
                    End Select

                    If lfrmChild2.gridEl.Rows.FilteredInRowCount > 0 Then
                        lfrmChild2.Show()
                        lfrmChild2.BringToFront()
                    Else
                        lfrmChild2.Close()
                        lfrmChild2.Dispose()
                        MsgBox("No expense records are available for the selected option.", MsgBoxStyle.Information, My.Resources.ApplicationName)
                    End If

                Catch ex As Exception
                End Try

                Try
                    If SubmitType = "Submit Expense" Then
                        If lfrmChild2.gridEl.Rows.FilteredInRowCount > 0 Then
                            Call lfrmChild2.cmdSelAll_Click()
                            System.Windows.Forms.Application.DoEvents()
                            Call lfrmChild2.cmdSubmit_Click()
                        End If
                    End If

                Catch ex As Exception
                End Try

                lfrmChild2 = Nothing

        End Select

    End Sub

    ''' <summary>
    ''' Handles all six links. For Principal and Billing the tag is a report path. For Time and
    ''' Expense it is an approval action name. For any other role it is a web address.
    ''' </summary>
    Private Sub lnk1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk2.LinkClicked, lnk6.LinkClicked, lnk4.LinkClicked, lnk1.LinkClicked, lnk5.LinkClicked, lnk3.LinkClicked

        Select Case UseRole

            Case "Principal"

                fp_ShowReport(CStr(sender.tag))

            Case "Billing"

                fp_ShowReport(CStr(sender.tag))

            Case "Time and Expense"

                Call fp_SubmitApprove(CStr(sender.tag))

            Case Else

                Dim lsLink As String = CStr(sender.tag)
                If lsLink IsNot Nothing AndAlso (lsLink.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse lsLink.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then
                    Call gp_RunProcess(lsLink)
                End If

        End Select

    End Sub

    Private Sub Img1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img1.Click
        Call fp_ShowForm(fs_Img1_Tag, "Default")
    End Sub

    Private Sub Img2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img2.Click
        Call fp_ShowForm(fs_Img2_Tag, "Default")
    End Sub

    Private Sub Img3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img3.Click
        Call fp_ShowForm(fs_Img3_Tag, "Default")
    End Sub

    Private Sub Img4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img4.Click
        Call fp_ShowForm(fs_Img4_Tag, "Default")
    End Sub

    Private Sub Img5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img5.Click
        Call fp_ShowForm(fs_Img5_Tag, "Default")
    End Sub

    Private Sub Img6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Img6.Click
        Call fp_ShowForm(fs_Img6_Tag, "Time and Expense")
    End Sub

    Private Sub Img1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img1.MouseMove
        ' A tile's Tag is its hover flag: 0 means not glowing and 1 means glowing. The glow
        ' picture is loaded only on the first move over the tile, not on every mouse move.
        If sender.tag = 0 Then
            sender.tag = 1
            Img1.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img1_Glow)
            lbl1.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Set on every move so the next move over the panel knows there may be a glowing tile to
        ' restore.
        fb_GlowOn = True
    End Sub

    Private Sub Img2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img2.MouseMove
        If sender.tag = 0 Then
            sender.tag = 1
            Img2.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img2_Glow)
            lbl2.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub Img3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img3.MouseMove
        If sender.tag = 0 Then
            sender.tag = 1
            Img3.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img3_Glow)
            lbl3.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub Img4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img4.MouseMove
        If sender.tag = 0 Then
            sender.tag = 1
            Img4.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img4_Glow)
            lbl4.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub Img5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img5.MouseMove
        If sender.tag = 0 Then
            sender.tag = 1
            Img5.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img5_Glow)
            lbl5.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub Img6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Img6.MouseMove
        If sender.tag = 0 Then
            sender.tag = 1
            Img6.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img6_Glow)
            lbl6.ForeColor = Color.DarkGoldenrod
            System.Windows.Forms.Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub PnlMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PnlMain1.MouseMove
        ' Restores the normal picture only for enabled tiles that were glowing, so disabled tiles
        ' keep their grey picture. Then all captions return to gray and every hover flag goes back
        ' to 0.
        If fb_GlowOn Then
            If Img1.Enabled And Img1.Tag <> 0 Then
                Img1.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img1)
            End If
            If Img2.Enabled And Img2.Tag <> 0 Then
                Img2.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img2)
            End If
            If Img3.Enabled And Img3.Tag <> 0 Then
                Img3.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img3)
            End If
            If Img4.Enabled And Img4.Tag <> 0 Then
                Img4.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img4)
            End If
            If Img5.Enabled And Img5.Tag <> 0 Then
                Img5.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img5)
            End If
            If Img6.Enabled And Img6.Tag <> 0 Then
                Img6.BackgroundImage = ff_NavImage(fs_LoadPath + fs_Img6)
            End If

            lbl1.ForeColor = Color.DimGray
            lbl2.ForeColor = Color.DimGray
            lbl3.ForeColor = Color.DimGray
            lbl4.ForeColor = Color.DimGray
            lbl5.ForeColor = Color.DimGray
            lbl6.ForeColor = Color.DimGray

            Img1.Tag = 0
            Img2.Tag = 0
            Img3.Tag = 0
            Img4.Tag = 0
            Img5.Tag = 0
            Img6.Tag = 0

            System.Windows.Forms.Application.DoEvents()
            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' UseRole must be set here, before Load runs formInitialize. The paint styles draw the whole
    ''' form off-screen before showing it, which keeps the background pictures from flickering.
    ''' </summary>
    Sub New(Optional ByVal pRole As String = "Default")

        InitializeComponent()

        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)

        UseRole = pRole
        ' Outside tabbed MDI the form starts maximized. The Resize handler then centres the panel.
        If Not gb_TabMdi Then
            Me.WindowState = FormWindowState.Maximized
        End If

    End Sub

    Private Sub lnk1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnk1.MouseHover, lnk2.MouseHover, lnk3.MouseHover, lnk4.MouseHover, lnk5.MouseHover, lnk6.MouseHover
        Dim llnk As LinkLabel

        llnk = CType(sender, LinkLabel)
        ' A hovered link grows to 10 points and MouseLeave returns it to 8.5. Family and style
        ' stay the same, and a new Font is made each time.
        llnk.Font = New Drawing.Font(llnk.Font.FontFamily, 10, llnk.Font.Style)
    End Sub

    Private Sub lnk1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnk1.MouseLeave, lnk2.MouseLeave, lnk3.MouseLeave, lnk4.MouseLeave, lnk5.MouseLeave, lnk6.MouseLeave
        Dim llnk As LinkLabel

        llnk = CType(sender, LinkLabel)
        llnk.Font = New Drawing.Font(llnk.Font.FontFamily, 8.5, llnk.Font.Style)
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the general page's link texts and tags with lines read from a web text file. The
    ''' evaluation mode reads a separate file. If the fetch returns Nothing or anything throws, the
    ''' built-in texts and tags already set stay in place.
    ''' </summary>
    Private Sub fp_LoadLinkLables()

        Dim lsFileName As String
        Dim lsValue As String()


        Try
            lsFileName = ""

            If gb_InEvalMode Then
                lsFileName = gf_GetWebDoc("http://www.vendor.example/UserService/BQ2011NavigatorRoleEval.txt", False, "", 0, "", "", "", False, 1000)
            Else
                lsFileName = gf_GetWebDoc("http://www.vendor.example/UserService/BQ2011NavigatorRole.txt", False, "", 0, "", "", "", False, 1000)
            End If

            If lsFileName Is Nothing Then
                Exit Sub
            End If

            ' Line feeds are removed and the text is split on carriage returns, so "A" CR LF "B"
            ' gives "A" and "B". Even entries are link texts and the odd entry after each is that
            ' link's tag.
            lsFileName = lsFileName.Replace(VB.Chr(10), "")
            lsValue = lsFileName.Split(VB.Chr(13))

            ' Any reply with more than one line is read as twelve entries. A shorter reply throws
            ' at the first missing index, and the Catch keeps the pairs assigned before that
            ' point.
            If UBound(lsValue) > 0 Then

                fs_lnk1 = lsValue(0)
                Me.lnk1.Tag = lsValue(1)

                fs_lnk2 = lsValue(2)
                Me.lnk2.Tag = lsValue(3)

                fs_lnk3 = lsValue(4)
                Me.lnk3.Tag = lsValue(5)

                fs_lnk4 = lsValue(6)
                Me.lnk4.Tag = lsValue(7)

                fs_lnk5 = lsValue(8)
                Me.lnk5.Tag = lsValue(9)

                fs_lnk6 = lsValue(10)
                Me.lnk6.Tag = lsValue(11)

            End If
        Catch Ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Joins the report folder and the relative path with exactly one backslash. For example, a
    ''' folder "C:\Reports" and the tag "Aging\Aging Report.rpt" give "C:\Reports\Aging\Aging
    ''' Report.rpt". On Error Resume Next lets the cursor be reset even when printing fails.
    ''' </summary>
    Private Sub fp_ShowReport(ByVal sReportName As String)
        On Error Resume Next
        Dim liValue As Short
        Dim lsV1() As String, lsV2() As String

        Cursor.Current = Cursors.WaitCursor
        If gs_ReportDir.EndsWith("\") Then
            Call gp_PrintReport("PV", gs_ReportDir + sReportName, "", liValue, lsV1, lsV2, "", True, "", False, Nothing, False, False, "")
        Else
            Call gp_PrintReport("PV", gs_ReportDir + "\" + sReportName, "", liValue, lsV1, lsV2, "", True, "", False, Nothing, False, False, "")
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Centres the panel in the form when tabbed or maximized. A form 1001 wide with a 600 wide
    ''' panel gives 200.5, which becomes 200 when stored in the Integer. In other states the panel
    ''' keeps its designer position.
    ''' </summary>
    Private Sub frmNavRole_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Dim lLeft As Integer
        Dim lTop As Integer


        If gb_TabMdi Or Me.WindowState = FormWindowState.Maximized Then

            lLeft = (Me.Width - PnlMain1.Width) / 2
            lTop = (Me.Height - PnlMain1.Height) / 2
            PnlMain1.Left = lLeft
            PnlMain1.Top = lTop

        End If

    End Sub
End Class
