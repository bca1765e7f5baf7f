Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' The vendors screen. frmMain and the reminders (M12, open the item) reach its toolbar
''' (search box "kSearch", export tool "Excel"), its grid, fp_FindRow, the Other tab with the
''' reminder memo and next important date, and its refresh. The grid lists the vendors so that a
''' reminder can find its vendor; the rest of the screen is not designed here.
''' </summary>
Public Class frmVendor
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmVendor

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmVendor), so frmVendor and
    ''' frmVendor.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmVendor
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmVendor
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridVendor As New UltraGrid
    Friend WithEvents tabVendor As New UltraTabControl
    Friend WithEvents txtReminderMemo As New TextBox
    Friend WithEvents ssDateNextImpDate As New UltraDateTimeEditor

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_ReadRows()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New TextBoxTool("kSearch"))
        Me.TB.Tools.Add(New ButtonTool("Excel"))
        Me.tabVendor.Tabs.Add("Other", "Other")
        Me.ssDateNextImpDate.Dock = DockStyle.Top
        Me.txtReminderMemo.Dock = DockStyle.Fill
        Me.txtReminderMemo.Multiline = True
        Me.txtReminderMemo.ReadOnly = True
        Me.tabVendor.Tabs("Other").TabPage.Controls.Add(Me.txtReminderMemo)
        Me.tabVendor.Tabs("Other").TabPage.Controls.Add(Me.ssDateNextImpDate)
        Me.tabVendor.SelectedTab = Me.tabVendor.Tabs("Other")
        Me.tabVendor.Dock = DockStyle.Bottom
        Me.tabVendor.Height = 120
        Me.gridVendor.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridVendor)
        Me.Controls.Add(Me.tabVendor)
        Me.Name = "frmVendor"
        Me.Text = "Vendors"
    End Sub

    ''' <summary>Lists the vendors: the employees marked IsSub.</summary>
    Private Sub fp_ReadRows()
        gridVendor.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, " & _
            "EmpReminderMessage, EmpNextImpDate FROM Employee WHERE IsSub <> 0 ORDER BY EmployeeID;", cnGlobal)
    End Sub

    ''' <summary>
    ''' Read by frmMain before Show; True disposes the form unshown: security is on and the user
    ''' may not read vendors (gi_VendorSec(0) = 0).
    ''' </summary>
    Friend ReadOnly Property NoAccess() As Boolean
        Get
            Return gb_SecurityOn AndAlso gi_VendorSec(0) = 0
        End Get
    End Property

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen: the list is read again
    ''' and the vendor that was active stays active.
    ''' </summary>
    Friend Sub frmVendor_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ls_ID As String = ""
        If gridVendor.ActiveRow IsNot Nothing Then ls_ID = gridVendor.ActiveRow.Cells("EmployeeID").Text
        fp_ReadRows()
        fp_ActivateRow(ls_ID, True)
    End Sub

    ''' <summary>
    ''' Makes the vendor whose ID is in the toolbar's search box the active row: the first ID
    ''' that equals the text, or with pbExact False the first that starts with it.
    ''' </summary>
    Friend Sub fp_FindRow(ByVal pbExact As Boolean)
        Dim ls_Text As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If Not fp_ActivateRow(ls_Text, True) AndAlso Not pbExact Then fp_ActivateRow(ls_Text, False)
    End Sub

    Private Function fp_ActivateRow(ByVal psID As String, ByVal pbExact As Boolean) As Boolean
        If psID = "" Then Return False
        For Each lRow As UltraGridRow In gridVendor.Rows
            Dim ls_ID As String = lRow.Cells("EmployeeID").Text
            If String.Equals(ls_ID, psID, StringComparison.OrdinalIgnoreCase) OrElse _
               (Not pbExact AndAlso ls_ID.StartsWith(psID, StringComparison.OrdinalIgnoreCase)) Then
                gridVendor.Selected.Rows.Clear()
                lRow.Activate()
                lRow.Selected = True
                gridVendor.ActiveRowScrollRegion.ScrollRowIntoView(lRow)
                fp_ShowReminder()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>Shows the active vendor's reminder memo and next important date on the Other tab.</summary>
    Private Sub fp_ShowReminder()
        If gridVendor.ActiveRow Is Nothing Then Exit Sub
        txtReminderMemo.Text = gridVendor.ActiveRow.Cells("EmpReminderMessage").Text
        ssDateNextImpDate.Value = gridVendor.ActiveRow.Cells("EmpNextImpDate").Value
    End Sub

    Private Sub gridVendor_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridVendor.AfterRowActivate
        fp_ShowReminder()
    End Sub

End Class
