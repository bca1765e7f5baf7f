' Prints a vendor-bill report chosen by the selected tab of utcPayBills, and reloads that tab's
' grid when the kAuto toolbar toggle is checked. Tab index 1 prints the paid-bills report and any
' other tab prints the vendor-bills report, both through gp_PrintReportNET. Auto-refresh refills
' the pay-bills grid and clears ldt_Discount on tab 0, or the previous-payments grid otherwise.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Imports System.Drawing.Printing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinCalcManager

Partial Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Procedures"
    Private Sub fp_Print()

        Dim ls_command_line() As String
        Dim ls_command_line_text() As String
        Dim ls_report_name As String
        Dim ls_Error_Description As String

        Dim ls_ReportName As String = ""
        If utcPayBills.SelectedTab.Index = 1 Then

            ' ReDim with upper bound 0 makes one-element arrays whose single entry is Nothing.
            ReDim ls_command_line(0)
            ReDim ls_command_line_text(0)

            ls_report_name = gs_ReportDir & "Accounts Payable\" & "Paid Vendor Bills.rpt"

            Call gp_PrintReportNET("PV", ls_report_name, ls_Error_Description, 0, ls_command_line, ls_command_line_text, "", False, "", False, Nothing, ls_ReportName, False, False, "", Nothing)

        Else

            ReDim ls_command_line(0)
            ReDim ls_command_line_text(0)

            ls_report_name = gs_ReportDir & "Accounting\" & "VendorBills.rpt"

            Call gp_PrintReportNET("PV", ls_report_name, ls_Error_Description, 0, ls_command_line, ls_command_line_text, "", False, "", False, Nothing, ls_ReportName, False, False, "", Nothing)


        End If

    End Sub

    Private Sub fp_AutoRefresh()

        Try

            ' Casting the kAuto tool to StateButtonTool throws if it is another tool type; the
            ' Catch below reports that.
            If CType(TB.Tools("kAuto"), StateButtonTool).Checked = True Then


                If utcPayBills.SelectedTab.Index = 0 Then
                    fp_FillGridPayBills(False)
                    ldt_Discount.Clear()
                Else
                    fp_FillGridPreviousPayments()
                End If

            End If
        Catch ex As Exception
            ' Errors are shown with the form caption as title instead of propagating.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
