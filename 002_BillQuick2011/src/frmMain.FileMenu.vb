' Handlers for the main form's File menu: one shows the company settings window, the other runs
' the print setup dialog and keeps the chosen printer document. A failed first attempt at the
' dialog is retried once with a fresh document.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CType on a reference type throws InvalidCastException if the tool is not a StateButtonTool.
    ''' </summary>
    Private Shared Function GetStateButtonTool(ByVal tool As Infragistics.Win.UltraWinToolbars.ToolBase) As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Return CType(tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)
    End Function

    Private Sub fp_SettingsCompany()

        Me.Refresh()

        Dim companyForm As frmCompany = frmCompany.DefInstance
        ' Skips silently when no instance is available.
        If companyForm IsNot Nothing Then

            fp_AssignParent(companyForm)

            companyForm.Show()
            companyForm.BringToFront()

        End If

    End Sub

    Private Sub fp_FilePrintSetup()
        Dim retried As Boolean = False
        On Error GoTo ehErrMsg

        ' Seeds the dialog with the current printer so it opens on the current selection.
        PrtDialog.Document = Me.BillQuickPrinter
ehShowDialog:
        If PrtDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Cancel, or a document with invalid printer settings, leaves the current printer and
            ' flag unchanged.
            If PrtDialog.Document IsNot Nothing AndAlso PrtDialog.Document.PrinterSettings.IsValid Then
                Me.BillQuickPrinter = PrtDialog.Document
                gb_UserPrinter = True
            End If
        End If

        Exit Sub

ehErrMsg:

        ' Error 5 gets one retry with a blank PrintDocument; retried stops a second error 5 from
        ' looping back.
        If (VB.Err.Number = 5) AndAlso Not retried Then
            retried = True
            VB.Err.Clear()
            PrtDialog.Document = New System.Drawing.Printing.PrintDocument
            Resume ehShowDialog
        End If

        ' Any other error, or a repeat error 5, ends in this message.
        MsgBox("Error: " & VB.Err.Number & vbNewLine & VB.Err.Description, MsgBoxStyle.Information, My.Resources.ApplicationName)

    End Sub
End Class
