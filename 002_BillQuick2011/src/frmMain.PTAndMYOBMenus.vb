' Routes toolbar clicks for two accounting-link menus to the form's transfer routines, one handler
' per menu family. Each handler first blocks single-paid-user installs, then selects on the
' clicked tool's key. Single-item keys pass one entity code to SendDataTo… or GetDataFrom…. The
' "All" keys chain those calls in a fixed order. The SmartMatch keys fill shared settings on a
' link class before starting it, and the About keys only show a message box.
#Region "Imports"
Imports System.Data.SqlClient
Imports BQMYOBSmartMatch2011.BQMYOBSM
Imports BQPTSmartMatch.BQPTSMMain
Imports DAO
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports BQQBWizard2011
Imports System.Security.Cryptography
Imports SM = ZenbeVo.mdlQBSmartMatchMain
Imports System.ServiceModel
Imports Infragistics.Documents.Excel
Imports System.Data.Common
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    ''' <summary>
    ''' Handles every tool of the PT menu family; a key that matches no Case falls through the
    ''' Select and the click does nothing.
    ''' </summary>
    Public Sub mnuPT(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' A paid-user count of exactly 1 stops the handler before any key is read, so every item
        ' in this menu, About included, shows the resource message instead.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If
        ' Only the "All" branches read llRet; the single-item branches discard the Boolean that
        ' the transfer routines return.
        Dim llRet As Boolean = False
        Dim lapp As BQPTSmartMatch2011.clsLink
        Dim message As String
        ' The entity codes passed in this handler are mixed-case words ("Activity", "Client",
        ' "TE"), while the MYOB handler passes upper-case codes, so a code cannot be copied from
        ' one handler to the other without checking what the receiving routine expects.
        Select Case e.Tool.Key
            Case "mnuPTSyncSettings"
                ' The sync-settings item goes through GetDataFromPT with the code "Sync" rather
                ' than through a separate settings routine, unlike the MYOB handler.
                GetDataFromPT("Sync")
            Case "mnuSendToPTActivities"
                SendDataToPT("Activity")
            Case "mnuSendToPTExpenseItems"
                SendDataToPT("ExpenseItems")
            Case "mnuSendToPTEmployees"
                SendDataToPT("Employee")
            Case "mnuSendToPTVendors"
                SendDataToPT("Vendor")
            Case "mnuSendToPTClients"
                SendDataToPT("Client")
            Case "mnuSendToPTProjects"
                SendDataToPT("Project")
            Case "mnuSendToPTTimeEntries"
                SendDataToPT("TE")

            Case "mnuSendToPTInvoices"
                SendDataToPT("Invoice")
            Case "mnuSendToPTPayments"
                SendDataToPT("Payment")
            Case "mnuSendToPTEL"
                SendDataToPT("EL")
            Case "mnuSendToPTCOA"
                SendDataToPT("COA")
            Case "mnuSendToPTVB"
                SendDataToPT("VB")
            Case "mnuSendToPTPO"
                SendDataToPT("PO")
            ' Sends the entity types in sequence, and a True return from any step ends the
            ' handler, so later types are skipped. For example, if "Vendor" returns True, then
            ' Client, Project, TE and the rest are not sent. Reordering these calls changes which
            ' types still go out after a stop.
            Case "mnuSendToPTAll"
                llRet = SendDataToPT("Activity")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("ExpenseItems")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Employee")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Vendor")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Client")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Project")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("TE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Invoice")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("Payment")
                If llRet = True Then
                    Exit Sub
                End If
                ' In this send chain "EL" comes after Payment, whereas the matching receive chain
                ' below runs "EL" before Invoice.
                llRet = SendDataToPT("EL")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("COA")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("VB")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToPT("PO")
                If llRet = True Then
                    Exit Sub
                End If

            Case "mnuGetFromPTServiceItems"
                GetDataFromPT("Activity")
            Case "mnuGetFromPTChargeItems"
                GetDataFromPT("ExpenseItems")
            Case "mnuGetFromPTEmployees"
                GetDataFromPT("Employee")
            Case "mnuGetFromPTVendors"
                GetDataFromPT("Vendor")
            Case "mnuGetFromPTClients"
                GetDataFromPT("Client")
            Case "mnuGetFromPTJobs"
                GetDataFromPT("Project")
            ' The Expenses menu item maps to the "EL" code; the ChargeItems item is the one that
            ' maps to "ExpenseItems".
            Case "mnuGetFromPTExpenses"
                GetDataFromPT("EL")
            Case "mnuGetFromPTTimeEntries"
                GetDataFromPT("TE")
            Case "mnuGetFromPTInvoices"
                GetDataFromPT("Invoice")
            Case "mnuGetFromPTPayments"
                GetDataFromPT("Payment")
            Case "mnuGetFromPTCOA"
                GetDataFromPT("COA")
            Case "mnuGetFromPTVB"
                GetDataFromPT("VB")
            Case "mnuGetFromPTPO"
                GetDataFromPT("PO")
            ' Same stop-on-True chaining as the send-all branch. Here the order is Activity,
            ' ExpenseItems, Employee, Vendor, Client, Project, TE, EL, Invoice, Payment, COA, VB,
            ' PO.
            Case "mnuGetFromPTAll"
                llRet = GetDataFromPT("Activity")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("ExpenseItems")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Employee")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Vendor")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Client")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Project")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("TE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("EL")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Invoice")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("Payment")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("COA")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("VB")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromPT("PO")
                If llRet = True Then
                    Exit Sub
                End If
            ' Two different tool keys open the same matching window, so either one can be removed
            ' or renamed without affecting the other.
            Case "mnuPTSmartMatch", "kPTSmartMatch"
                lapp = New BQPTSmartMatch2011.clsLink()

                ' The settings are assigned through the class name rather than the lapp instance,
                ' so they are shared values. They must be set before lapp.start() runs, because
                ' start is called with nothing passed in. The provider is upper-cased before it is
                ' stored, and the same value is also copied into BQPTSMMain.bqDataProvider.
                BQPTSmartMatch2011.clsLink.Provider = gs_DataProvider.ToUpper
                BQPTSmartMatch2011.BQPTSMMain.bqDataProvider = gs_DataProvider.ToUpper
                BQPTSmartMatch2011.clsLink.Database = gs_DBDir
                BQPTSmartMatch2011.clsLink.ConnectionString = gs_ConnectString
                BQPTSmartMatch2011.clsLink.HelpFile = gsHelpFilePath
                BQPTSmartMatch2011.clsLink.HelpIndex = 713

                ' The window title is built by concatenating the company name from resources; the
                ' trailing empty string adds nothing to it.
                BQPTSmartMatch2011.clsLink.ApplicationName = "BillQuick<->Peachtree by " & My.Resources.CompanyName & ""
                ' Launching happens only after every shared property above has been assigned;
                ' moving this call earlier would start the link with whatever values were left
                ' from a previous run.
                lapp.start()
            Case "mnuPTAbout"

                ' The text is built with += and vbCrLf so that each sentence appears on its own
                ' line in the message box.
                message = "Peachtree Accounting software is a registered trademark of Sage Software SB, Inc." & vbCrLf
                message += "All Rights Reserved. All trademarks and copyrights are the property of their respective" & vbCrLf
                message += "owners. To obtain more information about Peachtree Accounting software or any other" & vbCrLf
                message += "product of Sage Software SB, please visit their web site at: www.peachtree.com" & vbCrLf

                MsgBox(message, MsgBoxStyle.Information, "About Peachtree Accounting")
        End Select
    End Sub
    ''' <summary>
    ''' Handles the MYOB menu family with the same structure as mnuPT, including the same paid-user
    ''' gate, a Select with no Case Else, and "All" chains that stop on True.
    ''' </summary>
    Public Sub mnuMYOB(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If
        ' llRet is written and tested only inside the two "All" branches.
        Dim llRet As Boolean = False

        Dim lapp As BQMYOBSmartMatch2011.clsLink
        Dim message As String

        Select Case e.Tool.Key
            Case "mnuMYOBSyncSettings"
                ' Unlike the PT handler, sync settings here open through a dedicated routine
                ' instead of a transfer call with a special code.
                ShowMYOBSyncSettings()

            Case "mnuSendToMYOBActivities"
                SendDataToMYOB("ACTIVITY")
            Case "mnuSendToMYOBExpenseItems"
                SendDataToMYOB("EXPENSE")
            Case "mnuSendToMYOBEmployees"
                SendDataToMYOB("EMPLOYEE")
            Case "mnuSendToMYOBVendors"
                SendDataToMYOB("VENDOR")
            Case "mnuSendToMYOBClients"
                SendDataToMYOB("CLIENT")
            Case "mnuSendToMYOBProjects"
                SendDataToMYOB("PROJECT")
            Case "mnuSendToMYOBTimeEntries"
                ' Time entries use the code "TIME" here, where the PT handler uses "TE".
                SendDataToMYOB("TIME")
            Case "mnuSendToMYOBInvoices"
                SendDataToMYOB("INVOICE")
            Case "mnuSendToMYOBPayments"
                SendDataToMYOB("PAYMENT")
            Case "mnuSendToMYOBCOA"
                SendDataToMYOB("COA")
            Case "mnuSendToMYOBPO"
                SendDataToMYOB("PO")
            ' The send order is ACTIVITY, EXPENSE, EMPLOYEE, VENDOR, CLIENT, PROJECT, TIME,
            ' INVOICE, PAYMENT, COA, PO. The first True return exits, so if "CLIENT" returns True,
            ' nothing from PROJECT onward is sent.
            Case "mnuSendToMYOBAll"
                llRet = SendDataToMYOB("ACTIVITY")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("EXPENSE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("EMPLOYEE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("VENDOR")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("CLIENT")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("PROJECT")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("TIME")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("INVOICE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("PAYMENT")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("COA")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = SendDataToMYOB("PO")
                If llRet = True Then
                    Exit Sub
                End If
            Case "mnuGetFromMYOBActivities"
                GetDataFromMYOB("ACTIVITY")
            ' Both the Expenses get item and the ExpenseItems send item use the single code
            ' "EXPENSE"; this family has no separate expense-log code.
            Case "mnuGetFromMYOBExpenses"
                GetDataFromMYOB("EXPENSE")
            Case "mnuGetFromMYOBEmployees"
                GetDataFromMYOB("EMPLOYEE")
            Case "mnuGetFromMYOBVendors"
                GetDataFromMYOB("VENDOR")
            Case "mnuGetFromMYOBClients"
                GetDataFromMYOB("CLIENT")
            Case "mnuGetFromMYOBJobs"
                GetDataFromMYOB("PROJECT")
            Case "mnuGetFromMYOBTimeEntries"
                GetDataFromMYOB("TIME")
            Case "mnuGetFromMYOBInvoices"
                GetDataFromMYOB("INVOICE")
            Case "mnuGetFromMYOBPayments"
                GetDataFromMYOB("PAYMENT")
            Case "mnuGetFromMYOBCOA"
                GetDataFromMYOB("COA")
            Case "mnuGetFromMYOBPO"
                GetDataFromMYOB("PO")
            ' Receives in the same order as the send-all chain, stopping at the first True return.
            Case "mnuGetFromMYOBAll"
                llRet = GetDataFromMYOB("ACTIVITY")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("EXPENSE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("EMPLOYEE")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("VENDOR")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("CLIENT")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("PROJECT")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("TIME")
                If llRet = True Then
                    Exit Sub
                End If

                llRet = GetDataFromMYOB("INVOICE")
                If llRet = True Then
                    Exit Sub
                End If

                llRet = GetDataFromMYOB("PAYMENT")
                If llRet = True Then
                    Exit Sub
                End If

                llRet = GetDataFromMYOB("COA")
                If llRet = True Then
                    Exit Sub
                End If
                llRet = GetDataFromMYOB("PO")
                If llRet = True Then
                    Exit Sub
                End If

            ' Only the key "mnuSmartMatch" opens this link; no second key is accepted, unlike the
            ' PT branch.
            Case "mnuSmartMatch"
                lapp = New BQMYOBSmartMatch2011.clsLink()

                ' These shared settings must be assigned before start(), as in the PT branch. This
                ' branch sets no equivalent of BQPTSMMain.bqDataProvider.
                BQMYOBSmartMatch2011.clsLink.Provider = gs_DataProvider.ToUpper
                BQMYOBSmartMatch2011.clsLink.Database = gs_DBDir
                BQMYOBSmartMatch2011.clsLink.ConnectionString = gs_ConnectString
                BQMYOBSmartMatch2011.clsLink.HelpFile = gsHelpFilePath
                BQMYOBSmartMatch2011.clsLink.HelpIndex = 190

                BQMYOBSmartMatch2011.clsLink.ApplicationName = "BillQuick<->MYOB by " & My.Resources.CompanyName & ""
                lapp.start()
            Case "mnuMYOBAbout"

                ' The line-continuation form joins the sentences with + and vbCrLf, including a
                ' blank line before the last line.
                message = "MYOB Premier is a registered trademark of MYOB Technology Pvt Ltd." + vbCrLf _
                + "To obtain more information about MYOB Premier and other products," + vbCrLf _
                + " please visit their website at:" + vbCrLf + vbCrLf + "http://www.myob.com" + vbCrLf
                MsgBox(message, MsgBoxStyle.Information, "About MYOB Premier")
        End Select
    End Sub
#End Region

End Class
