Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' What the employees and vendors screens add to frmIDList (frmProject.vb): the export tool
''' "Excel", and a tab with the active record's reminder memo and next important date. Both list
''' rows of Employee (psWhere tells which); each form hands its grid and tab control to
''' fp_InitPerson.
''' </summary>
Public MustInherit Class frmPersonList
    Inherits frmIDList

    Friend WithEvents txtReminderMemo As New TextBox
    Friend WithEvents ssdateNextImpDate As New UltraDateTimeEditor

    Protected Sub fp_InitPerson(ByVal pGrid As UltraGrid, ByVal pTab As UltraTabControl, ByVal psTab As String, ByVal psWhere As String)
        fp_InitList(pGrid, "EmployeeID", "SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, " & _
            "EmpReminderMessage, EmpNextImpDate FROM Employee WHERE " & psWhere & " ORDER BY EmployeeID;")
        AddHandler pGrid.AfterRowActivate, AddressOf fp_ShowReminder
        Me.TB.Tools.Add(New ButtonTool("Excel"))
        pTab.Tabs.Add(psTab, psTab)
        Me.ssdateNextImpDate.Dock = DockStyle.Top
        Me.txtReminderMemo.Dock = DockStyle.Fill
        Me.txtReminderMemo.Multiline = True
        Me.txtReminderMemo.ReadOnly = True
        pTab.Tabs(psTab).TabPage.Controls.Add(Me.txtReminderMemo)
        pTab.Tabs(psTab).TabPage.Controls.Add(Me.ssdateNextImpDate)
        pTab.SelectedTab = pTab.Tabs(psTab)
        pTab.Dock = DockStyle.Bottom
        pTab.Height = 120
        Me.Controls.Add(pTab)
    End Sub

    ''' <summary>Shows the active record's reminder memo and next important date on the tab.</summary>
    Protected Overrides Sub fp_ShowReminder()
        If mo_Grid.ActiveRow Is Nothing Then Exit Sub
        txtReminderMemo.Text = mo_Grid.ActiveRow.Cells("EmpReminderMessage").Text
        ssdateNextImpDate.Value = mo_Grid.ActiveRow.Cells("EmpNextImpDate").Value
    End Sub

End Class

''' <summary>
''' The employees screen. frmMain and the reminders (M12, open the item) reach its toolbar
''' (search box "kSearch", export tool "Excel"), its grid, fp_FindRow, the Rate tab with the
''' reminder memo and next important date, and its refresh. The grid lists the employees so that a
''' reminder can find its employee; the rest of the screen is not designed here.
''' </summary>
Public Class frmEmp
    Inherits frmPersonList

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

    Friend WithEvents gridEmp As New UltraGrid
    Friend WithEvents ssTabEmployee As New UltraTabControl

    Public Sub New()
        MyBase.New()
        ' Vendors are the employees marked IsSub.
        fp_InitPerson(Me.gridEmp, Me.ssTabEmployee, "Rate", "IsSub = 0 OR IsSub IS NULL")
        Me.Name = "frmEmp"
        Me.Text = "Employees"
        fp_ReadRows()
    End Sub

    ''' <summary>frmMain's refresh timer; see frmIDList.fp_ReadAgain.</summary>
    Friend Sub frmEmp_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        fp_ReadAgain()
    End Sub

End Class
