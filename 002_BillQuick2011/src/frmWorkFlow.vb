Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The workflow history of one record (M10: Workflow on the paid time off screen): the WorkFlow
''' rows of the record, oldest first, with what was done and to whom it went. frmPTO reaches it
''' as the default instance and calls fp_SelectRecord.
''' </summary>
Public Class frmWorkFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by frmPTO before fp_SelectRecord. No right in the security arrays guards this screen,
    ''' so reading is always allowed.
    ''' </summary>
    Friend fbAllowRead As Boolean = True
    Private WithEvents gridWorkFlow As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridWorkFlow.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridWorkFlow)
        Me.Name = "frmWorkFlow"
        Me.Text = "Workflow"
    End Sub

    ''' <summary>
    ''' Shows the workflow of the record psRecordID of the kind piEntryType (16 paid time off, 8
    ''' time entry, 7 expense entry). LinkedRecordID may hold a GUID with or without braces.
    ''' Action 1 is a submission, 2 an approval, 3 a forward and 4 a rejection, as ApprovalStatus
    ''' and the reminders use them.
    ''' </summary>
    Friend Sub fp_SelectRecord(ByVal piEntryType As Integer, ByVal psRecordID As String)
        Dim ls_ID As String = psRecordID.Trim.TrimStart("{"c).TrimEnd("}"c)
        Dim ldt_Rows As New DataTable
        Using lda As New OleDbDataAdapter("SELECT LastUpdated AS [Date], WorkFlowType AS [Type], WorkFlowAction, SentTo AS [Sent To] " & _
                                          "FROM WorkFlow WHERE EntryType = ? AND (LinkedRecordID = ? OR LinkedRecordID = ?) ORDER BY LastUpdated;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("EntryType", piEntryType)
            lda.SelectCommand.Parameters.AddWithValue("ID", ls_ID)
            lda.SelectCommand.Parameters.AddWithValue("BracedID", "{" & ls_ID & "}")
            lda.Fill(ldt_Rows)
        End Using
        ldt_Rows.Columns.Add("Action", GetType(String)).SetOrdinal(2)
        For Each ldr As DataRow In ldt_Rows.Rows
            Select Case CInt("0" & ldr("WorkFlowAction").ToString)
                Case 1 : ldr("Action") = "Submitted"
                Case 2 : ldr("Action") = "Approved"
                Case 3 : ldr("Action") = "Forwarded"
                Case 4 : ldr("Action") = "Rejected"
                Case Else : ldr("Action") = ldr("WorkFlowAction").ToString
            End Select
        Next
        ldt_Rows.Columns.Remove("WorkFlowAction")
        gridWorkFlow.DataSource = ldt_Rows
        frmMain.DefInstance.fp_AssignParent(Me)
        Me.Show()
        Me.BringToFront()
    End Sub

End Class
