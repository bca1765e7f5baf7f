Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' What the projects, employees and vendors screens share: a toolbar with the search box
''' "kSearch" over a grid of records listed by one query, found by their ID column (fp_FindRow),
''' and read again by the refresh timer. Each form hands its grid, ID column and query to
''' fp_InitList.
''' </summary>
Public MustInherit Class frmIDList
    Inherits System.Windows.Forms.Form

    Friend WithEvents TB As New UltraToolbarsManager
    Protected mo_Grid As UltraGrid
    Private ms_IDColumn, ms_SQL As String

    Protected Sub fp_InitList(ByVal pGrid As UltraGrid, ByVal psIDColumn As String, ByVal psSQL As String)
        mo_Grid = pGrid : ms_IDColumn = psIDColumn : ms_SQL = psSQL
        Me.TB.Tools.Add(New TextBoxTool("kSearch"))
        pGrid.Dock = DockStyle.Fill
        Me.Controls.Add(pGrid)
    End Sub

    Protected Sub fp_ReadRows()
        mo_Grid.DataSource = gf_GetDataTable(ms_SQL, cnGlobal)
    End Sub

    ''' <summary>
    ''' Called through the form's _Activated by frmMain's refresh timer while this is the active
    ''' screen: the list is read again and the record that was active stays active.
    ''' </summary>
    Protected Sub fp_ReadAgain()
        Dim ls_ID As String = ""
        If mo_Grid.ActiveRow IsNot Nothing Then ls_ID = mo_Grid.ActiveRow.Cells(ms_IDColumn).Text
        fp_ReadRows()
        fp_ActivateRow(ls_ID, True)
    End Sub

    ''' <summary>
    ''' Makes the record whose ID is in the toolbar's search box the active row: the first ID
    ''' that equals the text, or with pbExact False the first that starts with it.
    ''' </summary>
    Friend Sub fp_FindRow(ByVal pbExact As Boolean)
        Dim ls_Text As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If Not fp_ActivateRow(ls_Text, True) AndAlso Not pbExact Then fp_ActivateRow(ls_Text, False)
    End Sub

    Private Function fp_ActivateRow(ByVal psID As String, ByVal pbExact As Boolean) As Boolean
        If psID = "" Then Return False
        For Each lRow As UltraGridRow In mo_Grid.Rows
            Dim ls_ID As String = lRow.Cells(ms_IDColumn).Text
            If String.Equals(ls_ID, psID, StringComparison.OrdinalIgnoreCase) OrElse _
               (Not pbExact AndAlso ls_ID.StartsWith(psID, StringComparison.OrdinalIgnoreCase)) Then
                mo_Grid.Selected.Rows.Clear()
                lRow.Activate()
                lRow.Selected = True
                mo_Grid.ActiveRowScrollRegion.ScrollRowIntoView(lRow)
                fp_ShowReminder()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>What a found row shows besides the grid: nothing here (see frmPersonList).</summary>
    Protected Overridable Sub fp_ShowReminder()
    End Sub

End Class

''' <summary>
''' The projects screen (mnuProjectsReview). frmMain and the reminders (M12, open the item)
''' reach its toolbar (search box "kSearch"), its grid, fp_FindRow and its refresh. The grid
''' lists the projects so that a reminder can find its project; the rest of the screen is not
''' designed here.
''' </summary>
Public Class frmProject
    Inherits frmIDList

    Private Shared m_vb6FormDefInstance As frmProject

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmProject), so frmProject
    ''' and frmProject.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmProject
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmProject
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents gridProject As New UltraGrid

    Public Sub New()
        MyBase.New()
        fp_InitList(Me.gridProject, "ProjectID", "SELECT ProjectID, ProjectName, ClientID, EmployeeID, ProjectStatus, " & _
            "ProjectStartDate, DueDate FROM Project ORDER BY ProjectID;")
        Me.Name = "frmProject"
        Me.Text = "Projects"
        fp_ReadRows()
    End Sub

    ''' <summary>frmMain's refresh timer; see frmIDList.fp_ReadAgain.</summary>
    Friend Sub frmProject_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        fp_ReadAgain()
    End Sub

End Class
