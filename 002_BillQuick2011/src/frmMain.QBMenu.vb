' Routes every click on the main form's accounting-sync menu to one handler, mnuQB, which switches
' on the clicked tool's key. Top-level keys check access first. A paid-user count of 1 gets the
' lite message, and a zero in the matching gi_QuickBooksSec slot gets the permissions message.
' Both checks run before any dialog, wizard or link object is created. Second-level keys ask for
' confirmation, then hand a QBENTITY value to SendDataToQB or GetDataFromQB. Toggle keys read the
' tool's new checked state and save it under "BQ2011", "GENERAL" in the registry. The subscribe
' and SM branches read QBFileModeSingle back from there, so the single-mode toggle has to be set
' before either of them runs for it to have any effect.
#Region "Imports"
Imports BQPTSmartMatch2011.QBVars
Imports BQPTSmartMatch2011.QBFunctions

Imports DAO
Imports BillQuick2011.GetRegistrySettings
Imports BQMYOBSmartMatch2011.MYOBFunctions
Imports BillQuick2011.ModProjects
Imports BillQuick2011.MainModule

#End Region
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Quickbooks Menu"
    ''' /// <summary>
    ''' Event to raise when Menu is selected. called from more than event
    ''' </summary>
    Public Sub mnuQB(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Clears the first status bar pane on every click, including clicks that stop at a
        ' permission or lite check, so text left by an earlier action does not stay on screen
        ' during this one.
        DefInstance.sbFrmMain.Items.Item(0).Text = ""
        Select Case e.Tool.Key
            Case "mnuQBSettings"
                ' In gi_QuickBooksSec a zero means denied and any other value means allowed. The
                ' slots checked in this handler are 0 for settings, 1 for send, 2 for get, 4 for
                ' both the wizard and SM, and 5 for the report.
                If e.Tool.Key = "mnuQBSettings" AndAlso gi_QuickBooksSec(0) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' A fresh client object is created for each click and released in Finally. Its
                    ' properties are all set first, and ShowSyncSetting is the last call, so it
                    ' runs with the current connection string, help path and help topic.
                    Dim objmain As BQQBClient2011Net.clsMain
                    objmain = New BQQBClient2011Net.clsMain
                    Try
                        ' The empty Catch discards any failure without a message. Finally restores
                        ' the default cursor in every case, then DoEvents lets pending paint
                        ' messages run so the form redraws once the settings window is gone.
                        Cursor.Current = Cursors.WaitCursor
                        objmain.ConnectionString = gs_ConnectString
                        objmain.HelpFilePath = gsHelpFilePath
                        objmain.HelpID() = "212" 'PopUp Wizard at green No. 2 
                        objmain.ShowSyncSetting()

                    Catch ex As Exception
                    Finally
                        objmain = Nothing
                        Cursor.Current = Cursors.Default
                        Application.DoEvents()
                    End Try
                End If

            Case "mnuSubscribe"
                ' Only a count of exactly 1 stops here. A count of 0, or 2 or more, goes on to the
                ' next check.
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf fb_QBMsgOff = False Then
                    Dim l_objGenQBOBJ As BQQBClient2011.CBQQBBridge

                    Try
                        l_objGenQBOBJ = New BQQBClient2011.CBQQBBridge
                        ' Checked is read after the click has toggled the tool, so it holds the
                        ' new state: True means the user has just switched real-time sync on.
                        Dim l_bToggleValue As Boolean = GetStateButtonTool(e.Tool).Checked
                        If l_bToggleValue Then
                            ' The subscribe call goes through a short-lived bridge that Finally
                            ' releases. The long-lived g_objBQQB created below stays connected
                            ' after this handler returns, and the off path later disconnects that
                            ' object.
                            l_objGenQBOBJ.SubscribeToQBEvents(True)
                            ' The two captions differ ("Synchronization" when on, "Sync" when
                            ' off), so the label itself shows which state is active.
                            MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks"


                            ' The setting is saved before the global bridge connects. If
                            ' connecting throws, the empty Catch swallows the error, and the saved
                            ' value and the caption still read as on.
                            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QB_MNUSUBSCRIBE", True)

                            'object of IQBEventBOQs object begin a Event
                            g_objBQQB = New BQQBClient2011.CBQQBBridge
                            ' Reads the same key that the mnuSingleMode branch writes. Here a
                            ' missing key gives "1", and the value is passed to the bridge before
                            ' ConnectToQB is called.
                            g_objBQQB.IsQBSingleMode = GetRegistrySettings.gf_GetRegSetting( _
                                                          "BQ2011", "GENERAL", "QBFileModeSingle", "1")
                            '-->Set Connection sting
                            g_objBQQB.ConnectString = gs_ConnectString
                            '-->Connect with QB
                            g_objBQQB.ConnectToQB(True)
                        Else
                            ' The off path undoes the on path in the same order: unsubscribe,
                            ' change the caption, save False, then disconnect and drop the global
                            ' bridge. Because the bridge is dropped, a later switch-on builds a
                            ' fresh one.
                            l_objGenQBOBJ.SubscribeToQBEvents(False)
                            MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Sync With QuickBooks"

                            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QB_MNUSUBSCRIBE", False)
                            ' If g_objBQQB was never created in this session, this call throws and
                            ' the empty Catch ends the branch silently. By then the unsubscribe,
                            ' caption and saved value have already changed.
                            g_objBQQB.ConnectToQB(False)
                            g_objBQQB = Nothing
                        End If
                    Catch
                    Finally
                        ' Only the temporary bridge is released here. On the on path, g_objBQQB is
                        ' deliberately left alive.
                        l_objGenQBOBJ = Nothing
                    End Try
                End If
            Case "MnuBQQBWiz"
                ' The lite check comes before the permission check, so a lite install sees the
                ' lite message even when the user has no rights.
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf e.Tool.Key = "MnuBQQBWiz" AndAlso gi_QuickBooksSec(4) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    Dim frmMainBQQBWizard As BQQBWizard2011.frmMain
                    Try
                        ' If the constructor throws, the variable stays Nothing and the Finally
                        ' guard skips Dispose. The Catch shows the same generic error message
                        ' whatever the failure was.
                        frmMainBQQBWizard = New BQQBWizard2011.frmMain
                        frmMainBQQBWizard.ConnectionString = gs_ConnectString

                        ' ShowDialog blocks until the wizard closes, so Finally runs only after
                        ' the user has finished. A form shown modally is not disposed when it
                        ' closes, which is why Dispose is called explicitly.
                        frmMainBQQBWizard.ShowDialog()

                    Catch
                        MessageBox.Show("Error in BQQB Wizard", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        If frmMainBQQBWizard IsNot Nothing Then frmMainBQQBWizard.Dispose()
                        frmMainBQQBWizard = Nothing
                    End Try
                End If
            Case "MnuBQQBSM"
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gi_QuickBooksSec(4) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else

                    Dim oBQConfig As ZenbeVo.clsLink

                    ' The instance is created first, but all configuration goes onto shared
                    ' members reached through the class name. Those values outlive this click, and
                    ' every one of them must be set before start is called on the instance.
                    oBQConfig = New ZenbeVo.clsLink

                    ' The provider is upper-cased, so the link receives one casing however
                    ' gs_DataProvider was stored.
                    ZenbeVo.clsLink.Provider = gs_DataProvider.ToUpper()
                    ZenbeVo.clsLink.Database = gs_DBDir
                    ZenbeVo.clsLink.ConnectionString = gs_ConnectString
                    ZenbeVo.clsLink.HelpFile = gsHelpFilePath

                    ZenbeVo.clsLink.HelpIndex = 310

                    ZenbeVo.clsLink.ApplicationID = "BQCLIENT"
                    ZenbeVo.clsLink.ApplicationName = "BillQuick<->QuickBooks by " + My.Resources.CompanyName + ""
                    ' The startup folder and the file name are joined with a literal backslash.
                    ' For example, a startup folder of C:\App gives
                    ' C:\App\Sample_Datafile2009.bqs, so the file sits next to the executable, not
                    ' in gs_DBDir.
                    ZenbeVo.clsLink.SettingPath = System.Windows.Forms.Application.StartupPath + "\" + "Sample_Datafile2009.bqs"

                    ZenbeVo.clsLink.UseBQSTable = True

                    ' True here means the single-mode menu item was checked, and it selects
                    ' SingleUser. A missing key counts as multi-user.
                    Dim lb_QbSingleUser As Boolean = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", "0")

                    ' The registry value arrives as a string and is converted to Boolean here. The
                    ' "0" default gives False and therefore MultiUsers; a stored True gives
                    ' SingleUser.
                    If lb_QbSingleUser = True Then
                        ZenbeVo.clsLink.ConnectionMode = ZenbeVo.QBVars.QBConnecitonMode.SingleUser
                    Else
                        ZenbeVo.clsLink.ConnectionMode = ZenbeVo.QBVars.QBConnecitonMode.MultiUsers
                    End If

                    ' No Try surrounds this branch, so an exception from start or from the setup
                    ' above escapes mnuQB to its caller. The result of start is not checked.
                    oBQConfig.start()

                End If
            ' When access is allowed, this key does nothing more in this handler; the transfers
            ' are started by the per-entity send keys below. The denial depends only on slot 1.
            Case "mnuQBSend"
                If e.Tool.Key = "mnuQBSend" AndAlso gi_QuickBooksSec(1) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Case "mnuQBGet"

                ' Same pattern as the send key, but gated by slot 2. A permitted click on the
                ' parent key does nothing here.
                If e.Tool.Key = "mnuQBGet" AndAlso gi_QuickBooksSec(2) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Case "MnuQBRpt"
                ' The report key has the lite check followed by the slot 5 check. Nothing runs
                ' here when both checks pass.
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf e.Tool.Key = "MnuQBRpt" AndAlso gi_QuickBooksSec(5) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            Case "mnuQBSendEmployee"  'mnuQBSend click ,2nd level
                ' Each confirmation defaults to No (Button2), so pressing Enter cancels. Only Yes
                ' calls SendDataToQB, passing the entity along with the same empty string and two
                ' False flags for every entity.
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.employee, "", False, False)
                End If
            Case "MnuQBSendVendors"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.vendor, "", False, False)
                End If
            Case "mnuQBSendClients"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.Customer, "", False, False)
                End If
            Case "mnuQBSendProjects"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.job, "", False, False)
                End If
            Case "mnuQBSendAccounts"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.Account, "", False, False)
                End If
            Case "mnuQBSendActivity"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.Activity, "", False, False)
                End If
            Case "mnuQBSendExpense"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.ExpenseCode, "", False, False)
                End If
            Case "mnuQBSendPrjExpense"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.JobExpenseCode, "", False, False)
                End If
            Case "mnuQBSendTimeEntries"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.TimeEntries, "", False, False)
                End If
            Case "mnuQBSendInvoice"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.Invoices, "", False, False)
                End If
            Case "mnuQBSendPayment"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.Payments, "", False, False)
                End If
            Case "mnuQBSendVendorBills"  'mnuQBSend click ,2nd level
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SendDataToQB(QBENTITY.VendorBill, "", False, False)
                End If
            Case "mnuQBSendAll"  'mnuQBSend click ,2nd level *** Send All
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' QBENTITY.All hands every entity to SendDataToQB in one call; this handler
                    ' does not loop over the individual cases above.
                    SendDataToQB(QBENTITY.All, "", False, False)
                End If
            Case "mnuQBGetFEmployee"  'mnuQBGet Click ,2nd level
                ' The get confirmations mirror the send ones, also defaulting to No. GetDataFromQB
                ' takes only the entity.
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.employee)
                End If

            Case "mnuQBGetVendors"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.vendor)
                End If

            Case "mnuQBGetFCustomers"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.Customer)
                End If

            Case "mnuQBGetFJobs"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.job)
                End If

            Case "mnuQBGetFAccounts"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.Account)
                End If

            Case "mnuQBGetFActivity"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.Activity)
                End If

            Case "mnuQBGetFExpCodes"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.ExpenseCode)
                End If

            Case "mnuQBGetFJobExp" 'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.JobExpenseCode)
                End If

            Case "mnuQBGetFTimeEntries"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.TimeEntries)
                End If

            Case "mnuQBGetFInvoice"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.Invoices)
                End If

            Case "mnuQBGetFPayments"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.Payments)
                End If

            Case "mnuQBGetFVendorBills"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    GetDataFromQB(QBENTITY.VendorBill)
                End If
            Case "mnuQBGetFEstimates"  'mnuQBGet Click ,2nd level
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' Estimates appear only on the get side; there is no matching send key for
                    ' them.
                    GetDataFromQB(QBENTITY.Estimates)
                End If
            Case "mnuQBGetFAll"  'mnuQBGet Click ,2nd level *** Get All
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' One call with QBENTITY.All, in the same way as the send-all key.
                    GetDataFromQB(QBENTITY.All)
                End If
            Case "mnuAboutQB"
                Dim sMsgStr As String
                ' The message is built line by line with vbCrLf, with a blank line before the web
                ' address. It is shown through MsgBox, which combines the icon flag and the button
                ' flag by adding them.
                sMsgStr = "QuickBooks(R) is a registered trademark of Intuit Inc. To" & vbCrLf
                sMsgStr &= "obtain more information about QuickBooks or other Intuit" & vbCrLf
                sMsgStr &= "products, please visit their web site at:" & vbCrLf & vbCrLf
                sMsgStr &= "http://www.Intuit.com" & vbCrLf
                MsgBox(sMsgStr, vbInformation + vbOKOnly, "About QuickBooks")

            Case "mnuSingleMode"

                ' Same fb_QBMsgOff gate as the subscribe key: when it is True, the check mark
                ' moves but the stored mode does not.
                If fb_QBMsgOff = False Then
                    'Save Menu check state
                    Dim l_bToggleValue As Boolean = GetStateButtonTool(e.Tool).Checked
                    If l_bToggleValue Then
                        ' The stored mode is read back only when the subscribe key is switched on
                        ' or SM is launched. An already connected g_objBQQB keeps the mode it was
                        ' given when it connected.
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", True)
                    Else
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", False)
                    End If
                End If


            Case "MnuQbDelete"
                If fb_QBMsgOff = False Then
                    'Save Menu check state
                    Dim l_bToggleValue As Boolean = GetStateButtonTool(e.Tool).Checked
                    If l_bToggleValue Then
                        ' The delete flag is written to two stores: ff_WriteSettings under
                        ' "FRMMAIN" and the registry under "GENERAL". Both branches pass the same
                        ' toggle state to ff_WriteSettings, and its integer result is not used.
                        Dim l_iSavedTBland As Integer = ff_WriteSettings("FRMMAIN", "QB_DELETE", l_bToggleValue)
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QB_DELETE", True)
                    Else
                        Dim l_iSavedTBland As Integer = ff_WriteSettings("FRMMAIN", "QB_DELETE", l_bToggleValue)
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "QB_DELETE", False)
                    End If


                End If

        End Select

    End Sub

#End Region


End Class
