' Handles the toolbar commands for exporting invoices to LEDES formats and for showing LEDES
' trademark information. Export requests are gated by the paid-user count, and lower tiers get an
' informational message instead of the export. Otherwise an external wizard form is created, given
' the current connection string, database directory and data provider, told which format to
' produce, and started.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports ExplorerLib
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports BQQBClient2011
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Inavoice managment"
    ''' <summary>
    ''' Dispatches on the clicked tool's key, and any key not listed does nothing.
    ''' </summary>
    Public Sub mnuExportInvToLedes(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case "mnuLedes1998Format", "mnuLedes2KXML"
                ' A count of exactly 1 shows the lite message, and any other count below 5 shows
                ' the basic message. Only 5 or more reaches the wizard, so a count of 3 stops at
                ' the basic message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else


                    Dim BQInvoiceToLedesExportWiz As New BQInvoicesToLedesExportWiz2011.frmBilllQuickInvoicesToLedesExportMainWiz
                    ' These settings are assigned before StartWizard so the wizard runs against
                    ' the same database as the main form.
                    BQInvoiceToLedesExportWiz.gs_ConnectString = gs_ConnectString
                    BQInvoiceToLedesExportWiz.gs_DBDir = gs_DBDir
                    BQInvoiceToLedesExportWiz.gs_DataProvider = gs_DataProvider

                    ' Only the XML key selects LEDES2KX, and the 1998 key falls to the Else
                    ' branch.
                    If e.Tool.Key = "mnuLedes2KXML" Then
                        BQInvoiceToLedesExportWiz.ExportTo = BQInvoicesToLedesExportWiz2011.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.LEDES2KX
                    Else
                        BQInvoiceToLedesExportWiz.ExportTo = BQInvoicesToLedesExportWiz2011.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.LEDES1998
                    End If

                    ' Passes an application identifier, a registry subkey path and the help file
                    ' path to the wizard.
                    BQInvoiceToLedesExportWiz.StartWizard("BQ2011", "SOFTWARE\BRINOMEX\BQ2011\", gsHelpFilePath)
                    BQInvoiceToLedesExportWiz = Nothing

                End If
            Case "mnuAboutLedes"
                Dim sAboutLedes As String
                ' The text is built line by line with vbCrLf so the message box shows it on
                ' separate lines.
                sAboutLedes = "Ledes(R) is a registered trademark of Ledes Organization. To" & vbCrLf
                sAboutLedes = sAboutLedes + "obtain more information about Ledes(R)," & vbCrLf
                sAboutLedes = sAboutLedes + "please visit their web site at:" & vbCrLf & vbCrLf
                sAboutLedes = sAboutLedes + "http://www.ledes.org" & vbCrLf
                MsgBox(sAboutLedes, MsgBoxStyle.Information, "About Ledes")
        End Select
    End Sub
#End Region

End Class
