' Handles the main window's load and close. On load it hides the window, sizes it from saved
' registry values or the screen size, restores menu check states, and may create and connect the
' g_objBQQB bridge before showing the window and starting TmrMain. On close it asks for
' confirmation, saves the toolbar layout, version and menu states to the "BQ2011" registry
' section, and disconnects the bridge. Values written on close, such as CustomLabelsOff, are read
' again on the next load. fp_CloseOpenForms closes every child window except frmMain, then the
' search window, then cnGlobal.
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Main Declarations "

    'Variables

#End Region

#Region " Form Load "

#Region " Form Closing "

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Runs before the confirmation prompt, so it happens even when the user then cancels the
        ' exit.
        Call gp_cnGlobal(True)

        ' The prompt is skipped only when gs_SkipExitWarn is exactly "1". Any answer other than
        ' Yes cancels the close and skips every save below.
        If Not gs_SkipExitWarn = "1" Then
            If MsgBox("Do you wish to exit " & My.Resources.ApplicationName & "?", vbYesNo + vbQuestion, My.Resources.ApplicationName) <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' From here on, errors are ignored so that one failing registry write or bridge call does
        ' not stop the later settings from being saved. e.Cancel may already be True when the
        ' event arrives, so it is reset to let the window close.
        On Error Resume Next
        If e.Cancel Then
            e.Cancel = False
        End If

        ' DoNotSaveTB works as a one-shot flag. When the call returns "1", the layout is not saved
        ' this time and the flag is written back as "0", so the next close saves normally.
        ' Otherwise the layout is saved unless features are hidden and the user is not SUPERVISOR.
        If gf_GetRegSetting("BQ2011", "General", "DoNotSaveTB", "1") <> "1" Then
            If gb_HideFeaturesThatIDontHaveAccess And Not gs_UserID = "SUPERVISOR" Then
            Else
                gp_LoadSaveToolbar(Me, False)
            End If
        Else
            gf_SaveRegSetting("BQ2011", "General", "DoNotSaveTB", "0")
        End If

        'Set the toolbar version key in the registry so they do not miss the next toolbar update
        Dim strVersion As String
        ' The version comes from the file version of the running assembly. It is stored both in
        ' the registry and through ff_WriteSettings.
        strVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        gf_SaveRegSetting("BQ2011", "GENERAL", "ToolbarVersion", strVersion)

        Call ff_WriteSettings("REPORTLIST", "LASTVERSION", strVersion)

        'Check to see if we are using Billquick to QB
        If g_objBQQB Is Nothing Then

        Else
            ' The bridge is disconnected with False before the reference is dropped. In this code
            ' it is only created in frmMain_Load, when MnuSubscribe is checked.
            g_objBQQB.ConnectToQB(False)
            g_objBQQB = Nothing
        End If

        'Release
        gf_UserLog(gs_UserID, "LOGOFF")

        gf_SaveRegSetting("BQ2011", "GENERAL", "CustomLabelsOff", CInt(CType(MainMenu.Tools("mnuCustomLabelsOff"), StateButtonTool).Checked))
        gf_SaveRegSetting("BQ2011", "GENERAL", "SHOW_MAIN_TOOLBAR", CInt(DefInstance.MainMenu.Toolbars(1).Visible))

    End Sub

#End Region


    ''' <summary>
    ''' Order matters here. The window stays hidden while its bounds, captions and menus are set, is
    ''' then shown, and only afterwards gets its printer, menu states, bridge and dock layout.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lo_Control As Control
        Dim lmdi_Control As MdiClient
        Dim ls_ControlName As String
        Dim lo_g As Graphics
        Dim lo_Ex As Exception
        Dim lb_Fullmax As Boolean
        Dim ll_Top, ll_Left, ll_Width, ll_Height As Integer
        Dim ls_LastPrinter As String
        Dim lb_SingleMode As Boolean
        Dim lb_Use As Boolean
        Dim ls_version As String
        Dim lo_Ex2 As Exception

        ' Only the form's direct controls are visited. Any control that is not a docking,
        ' splitter, toolbar or status strip type is cast to MdiClient to colour it, and a failed
        ' cast just skips that control.
        For Each lo_Control In Me.Controls

            ls_ControlName = lo_Control.GetType.ToString

            Try
                If ls_ControlName.StartsWith("Infragistics.Win.UltraWinDock") Or ls_ControlName = "System.Windows.Forms.Splitter" Or ls_ControlName.StartsWith("Infragistics.Win.UltraWinToolbars") Or ls_ControlName = "System.Windows.Forms.StatusStrip" Then
                Else
                    lmdi_Control = CType(lo_Control, MdiClient)
                    lmdi_Control.BackColor = gc_FormColor
                End If
            Catch lo_Ex
                Continue For
            End Try
        Next

        If Not gb_TabMdi Then
            DefInstance.MainTabbedCtr.Enabled = False
        Else
            DefInstance.MainTabbedCtr.Enabled = True
        End If

        ' The DPI is read once from a temporary Graphics object, which is disposed at once.
        lo_g = Me.CreateGraphics()
        gi_CurrentDpi = lo_g.DpiX
        lo_g.Dispose()
        lo_g = Nothing

        Try
            Me.Visible = False
            MainMenu.LockToolbars = True

            'find out whether we can use the desired width and height
            lb_Fullmax = False

            'Test the current screen resolution
            If Screen.PrimaryScreen.Bounds.Right < 750 Or _
            Screen.PrimaryScreen.Bounds.Bottom < 600 Then
                ' The warning shows only when the right edge is below 750 or the bottom is below
                ' 600, and loading continues after it.
                MessageBox.Show(My.Resources.ApplicationName & " needs minimum 800 x 600 resolution to run properly.")
            End If

            ' The first-run full-size layout needs the screen to be strictly larger than 800 x
            ' 600. At exactly 800 x 600 the saved-bounds branch is used.
            If Screen.PrimaryScreen.Bounds.Right > 800 And _
                Screen.PrimaryScreen.Bounds.Bottom > 600 Then
                lb_Fullmax = True
            End If


            'If this is the first time we are loading this form on this machine then
            '   default to full size of the screen
            If lb_Fullmax And gf_GetRegSetting("BQ2011", Me.Name, "Left", "0") = "0" And gf_GetRegSetting("BQ2011", Me.Name, "Top", "0") = "0" _
            Then
                ' Both Left and Top reading "0" count as a first run. On a 1920 x 1080 screen, the
                ' height is 1055 capped to 884 and the width is 1910 capped to 1168. Left is then
                ' (1920-1168)/2 = 376 and top is (1080-884)/2 - 12 = 86.
                ll_Height = Screen.PrimaryScreen.Bounds.Bottom - 25
                ll_Width = Screen.PrimaryScreen.Bounds.Right - 10
                If ll_Height > 884 Then
                    ll_Height = 884
                End If
                If ll_Width > 1168 Then
                    ll_Width = 1168
                End If
                ll_Left = (Screen.PrimaryScreen.Bounds.Right - ll_Width) / 2
                ll_Top = CInt((Screen.PrimaryScreen.Bounds.Bottom - ll_Height) / 2) - 12
            Else
                gp_GetSetFormBounds(Me, ll_Left, ll_Top, ll_Height, ll_Width, 800, 980)
            End If

            CType(MainMenu.Tools("mnuCustomLabelsOff"), StateButtonTool).Checked = gf_GetRegSetting("BQ2011", "GENERAL", "CustomLabelsOff", 0)

            'for Custom Captions!
            gp_FloodCustomLabels("ALL")

            subSetRefreshVars()
            gp_SetDecFormat()

            ' "2" matches FormWindowState.Maximized. Any other stored value gives a normal window
            ' with the bounds worked out above.
            If gf_GetRegSetting("BQ2011", Me.Name, "State", "0") <> "2" Then
                Me.WindowState = FormWindowState.Normal
                Me.SetBounds(ll_Left, ll_Top, ll_Width, ll_Height)
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            ls_version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            Me.Text = "  " & My.Resources.ApplicationName & " 2011      -      Version: " & ls_version

            ' Lets pending window messages run before the status text is set and the form is
            ' shown.
            Application.DoEvents()

            ' When HIDEDBLOC is "-1", the status panel shows only "company (login)". Otherwise it
            ' shows "company -- database folder (login)".
            If gf_GetSettings("OTHER2", "HIDEDBLOC", "String", "") = "-1" Then
                DefInstance.sbFrmMain.Items(1).Text = Trim(gs_CoName) & " (" & gs_LoginID & ")"
                DefInstance.sbFrmMain.Items(1).ToolTipText = Trim(gs_CoName) & " (" & gs_LoginID & ")"
            Else
                DefInstance.sbFrmMain.Items(1).Text = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_LoginID & ")"
                DefInstance.sbFrmMain.Items(1).ToolTipText = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_LoginID & ")"
            End If

            Me.Visible = True

            Application.DoEvents()

            ls_LastPrinter = gf_GetRegSetting("BQ2011", "GENERAL", "LastPrinter", "")
            ' An empty value means no printer was saved, so the printer's default setting is kept.
            If ls_LastPrinter <> "" Then
                Me.BillQuickPrinter.PrinterSettings.PrinterName = ls_LastPrinter
            End If

            ' fb_QBMsgOff stays True until the bridge setup below has finished. Each programmatic
            ' Checked change is made with fb_IgnoreToolClick set to False, and the flag is set
            ' back to True afterwards.
            fb_QBMsgOff = True
            lb_SingleMode = CBool(gf_GetRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", "-1"))
            fb_IgnoreToolClick = False
            GetStateButtonTool(MainMenu.Tools("mnuSingleMode")).Checked = lb_SingleMode
            fb_IgnoreToolClick = True
            lb_Use = CBool(gf_GetRegSetting("BQ2011", "GENERAL", "QB_DELETE", "1"))
            fb_IgnoreToolClick = False
            GetStateButtonTool(MainMenu.Tools("MnuQbDelete")).Checked = lb_Use
            fb_IgnoreToolClick = True
            lb_Use = CBool(gf_GetRegSetting("BQ2011", "GENERAL", "QB_MNUSUBSCRIBE", "0"))
            fb_IgnoreToolClick = False
            GetStateButtonTool(MainMenu.Tools("MnuSubscribe")).Checked = lb_Use

            fb_IgnoreToolClick = True
            ' Only when MnuSubscribe is saved as checked is the bridge created, given the
            ' single-mode flag and gs_ConnectString, and connected with True. Otherwise g_objBQQB
            ' is left as Nothing, so FormClosing skips the disconnect.
            If lb_Use Then

                MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks"
                g_objBQQB = New BQQBClient2011.CBQQBBridge
                g_objBQQB.IsQBSingleMode = lb_SingleMode
                g_objBQQB.ConnectString = gs_ConnectString
                g_objBQQB.ConnectToQB(True)

            Else
                MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Sync With QuickBooks"
                g_objBQQB = Nothing
            End If

            fb_QBMsgOff = False
            lb_Use = CBool(gf_GetRegSetting("BQ2011", "GENERAL", "SBASubscribed", "0"))
            fb_IgnoreToolClick = False
            If lb_Use = "0" Then
                GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = False
            Else
                GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = True
            End If
            fb_IgnoreToolClick = True
            lb_Use = CBool(gf_GetRegSetting("BQ2011", "GENERAL", "SBASubscribed", "0"))
            If lb_Use = "0" Then
                GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = False
            Else
                GetStateButtonTool(MainMenu.Tools("mnuSubscribeSBA")).Checked = True
            End If

            MainMenu.ShowQuickCustomizeButton = True
            ' HIDE_EXP_BAR set to "1" hides the dock, and then the pinned setting is not applied
            ' at all.
            If gf_GetRegSetting("BQ2011", "GENERAL", "HIDE_EXP_BAR", "0") = "1" Then
                DockfrmMain.Visible = False
            ElseIf CBool(gf_GetRegSetting("BQ2011", Me.Name, "ExplorerBarPinned", "False")) Then
                DockfrmMain.PinAll()
            Else
                DockfrmMain.UnpinAll()
            End If

            MainMenu.Tools("mnuHelpSearch").SharedProps.Visible = False

            ' The current width is passed as the default, so a missing key leaves the width
            ' unchanged.
            WindowDockingArea1.Width = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "DockfrmMainWidth", CStr(WindowDockingArea1.Width)))

            Call RestoreForms()

            ' The timer is started last. If any step above throws, control jumps to the handler
            ' and the timer stays off.
            TmrMain.Enabled = True

        Catch lo_Ex2
            Call gp_ExceptionHandler(lo_Ex2, False, False)
        End Try

    End Sub

    Private Sub RestoreForms()

    End Sub


#End Region

    ''' <summary>
    ''' Closes every open window except frmMain, clearing fs_CurrentNavigator after each one. It
    ''' then closes the search window and the shared connection.
    ''' </summary>
    Private Sub fp_CloseOpenForms()

        'Released all the forms or closed
        Dim lo_Form As Form
        Dim ls_Name As String
        Dim lo_Forms() As Form
        Dim lo_Closed As Form
        ' Errors from closing or disposing any single form are skipped, so the rest still get
        ' closed.
        On Error Resume Next
        'If the form flag is set then close all open forms
        'Use the application openforms collection instead of the MDIchilden because it works better
        '   with the floating windows
        If gb_NonMdi Then
            ' Closing a form removes it from OpenForms, so the index is stepped back to read the
            ' form that moved into the same position. If the form found there is the one just
            ' closed, that close did not take, and the loop stops instead of repeating.
            For i As Integer = 0 To Application.OpenForms.Count - 1
                lo_Form = Application.OpenForms.Item(i)
                If lo_Form Is lo_Closed Then Exit For
                ' frmMain is recognised by its Name and left open, because it is the window
                ' running this code.
                If lo_Form.Name <> "frmMain" Then
                    ls_Name = lo_Form.Name
                    lo_Closed = lo_Form
                    lo_Form.Close()
                    lo_Form.Dispose()
                    i = i - 1
                    fs_CurrentNavigator = ""
                End If
            Next
        Else
            'There are problems with the application Form collection - when I was chaging
            '   the layout of the form to have the toolbars on the left the
            '   form collection would still hold the '.let' object and not the
            '   '.letalgion' object which was irritating.  So, I switched the collection type
            '   to MDIChildren.
            lo_Forms = MdiChildren
            ' MdiChildren returns an array rather than a live collection, so closing forms during
            ' this loop does not change what is being enumerated.
            For Each lo_Form In lo_Forms
                lo_Form.Close()
                lo_Form.Dispose()
                fs_CurrentNavigator = ""
            Next
            lo_Forms = Nothing
        End If
        lo_Form = Nothing

        'Make sure search window is closed.
        If Application.OpenForms.Item("frmSearch").Visible Then
            Application.OpenForms.Item("frmSearch").Close()
            Application.OpenForms.Item("frmSearch").Dispose()
        End If

        ' The connection is closed only after all forms have been closed, and only when it is
        ' open.
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
        End If

    End Sub

End Class
