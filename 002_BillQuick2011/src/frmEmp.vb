Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' The employees screen. frmMain and the reminders (M12, open the item) reach its toolbar
''' (search box "kSearch", export tool "Excel"), its grid, fp_FindRow, the Rate tab with the
''' reminder memo and next important date, and its refresh. The grid lists the employees so that a
''' reminder can find its employee; the rest of the screen is not designed here.
''' </summary>
Public Class frmEmp
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmEmp

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmEmp), so frmEmp and
    ''' frmEmp.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmEmp
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmEmp
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridEmp As New UltraGrid
    Friend WithEvents ssTabEmployee As New UltraTabControl
    Friend WithEvents txtReminderMemo As New TextBox
    Friend WithEvents ssdateNextImpDate As New UltraDateTimeEditor

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_ReadRows()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New TextBoxTool("kSearch"))
        Me.TB.Tools.Add(New ButtonTool("Excel"))
        Me.ssTabEmployee.Tabs.Add("Rate", "Rate")
        Me.ssdateNextImpDate.Dock = DockStyle.Top
        Me.txtReminderMemo.Dock = DockStyle.Fill
        Me.txtReminderMemo.Multiline = True
        Me.txtReminderMemo.ReadOnly = True
        Me.ssTabEmployee.Tabs("Rate").TabPage.Controls.Add(Me.txtReminderMemo)
        Me.ssTabEmployee.Tabs("Rate").TabPage.Controls.Add(Me.ssdateNextImpDate)
        Me.ssTabEmployee.SelectedTab = Me.ssTabEmployee.Tabs("Rate")
        Me.ssTabEmployee.Dock = DockStyle.Bottom
        Me.ssTabEmployee.Height = 120
        Me.gridEmp.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridEmp)
        Me.Controls.Add(Me.ssTabEmployee)
        Me.Name = "frmEmp"
        Me.Text = "Employees"
    End Sub

    ''' <summary>Lists the employees (vendors are the employees marked IsSub).</summary>
    Private Sub fp_ReadRows()
        gridEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, " & _
            "EmpReminderMessage, EmpNextImpDate FROM Employee WHERE IsSub = 0 OR IsSub IS NULL ORDER BY EmployeeID;", cnGlobal)
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen: the list is read again
    ''' and the employee that was active stays active.
    ''' </summary>
    Friend Sub frmEmp_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ls_ID As String = ""
        If gridEmp.ActiveRow IsNot Nothing Then ls_ID = gridEmp.ActiveRow.Cells("EmployeeID").Text
        fp_ReadRows()
        fp_ActivateRow(ls_ID, True)
    End Sub

    ''' <summary>
    ''' Makes the employee whose ID is in the toolbar's search box the active row: the first ID
    ''' that equals the text, or with pbExact False the first that starts with it.
    ''' </summary>
    Friend Sub fp_FindRow(ByVal pbExact As Boolean)
        Dim ls_Text As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If Not fp_ActivateRow(ls_Text, True) AndAlso Not pbExact Then fp_ActivateRow(ls_Text, False)
    End Sub

    Private Function fp_ActivateRow(ByVal psID As String, ByVal pbExact As Boolean) As Boolean
        If psID = "" Then Return False
        For Each lRow As UltraGridRow In gridEmp.Rows
            Dim ls_ID As String = lRow.Cells("EmployeeID").Text
            If String.Equals(ls_ID, psID, StringComparison.OrdinalIgnoreCase) OrElse _
               (Not pbExact AndAlso ls_ID.StartsWith(psID, StringComparison.OrdinalIgnoreCase)) Then
                gridEmp.Selected.Rows.Clear()
                lRow.Activate()
                lRow.Selected = True
                gridEmp.ActiveRowScrollRegion.ScrollRowIntoView(lRow)
                fp_ShowReminder()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>Shows the active employee's reminder memo and next important date on the Rate tab.</summary>
    Private Sub fp_ShowReminder()
        If gridEmp.ActiveRow Is Nothing Then Exit Sub
        txtReminderMemo.Text = gridEmp.ActiveRow.Cells("EmpReminderMessage").Text
        ssdateNextImpDate.Value = gridEmp.ActiveRow.Cells("EmpNextImpDate").Value
    End Sub

    Private Sub gridEmp_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEmp.AfterRowActivate
        fp_ShowReminder()
    End Sub

End Class
