Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The projects screen (mnuProjectsReview). frmMain and the reminders (M12, open the item)
''' reach its toolbar (search box "kSearch"), its grid, fp_FindRow and its refresh. The grid
''' lists the projects so that a reminder can find its project; the rest of the screen is not
''' designed here.
''' </summary>
Public Class frmProject
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridProject As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_ReadRows()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New TextBoxTool("kSearch"))
        Me.gridProject.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridProject)
        Me.Name = "frmProject"
        Me.Text = "Projects"
    End Sub

    Private Sub fp_ReadRows()
        gridProject.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName, ClientID, EmployeeID, ProjectStatus, " & _
            "ProjectStartDate, DueDate FROM Project ORDER BY ProjectID;", cnGlobal)
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen: the list is read again
    ''' and the project that was active stays active.
    ''' </summary>
    Friend Sub frmProject_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ls_ID As String = ""
        If gridProject.ActiveRow IsNot Nothing Then ls_ID = gridProject.ActiveRow.Cells("ProjectID").Text
        fp_ReadRows()
        fp_ActivateRow(ls_ID, True)
    End Sub

    ''' <summary>
    ''' Makes the project whose ID is in the toolbar's search box the active row: the first ID
    ''' that equals the text, or with pbExact False the first that starts with it.
    ''' </summary>
    Friend Sub fp_FindRow(ByVal pbExact As Boolean)
        Dim ls_Text As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        If Not fp_ActivateRow(ls_Text, True) AndAlso Not pbExact Then fp_ActivateRow(ls_Text, False)
    End Sub

    Private Function fp_ActivateRow(ByVal psID As String, ByVal pbExact As Boolean) As Boolean
        If psID = "" Then Return False
        For Each lRow As UltraGridRow In gridProject.Rows
            Dim ls_ID As String = lRow.Cells("ProjectID").Text
            If String.Equals(ls_ID, psID, StringComparison.OrdinalIgnoreCase) OrElse _
               (Not pbExact AndAlso ls_ID.StartsWith(psID, StringComparison.OrdinalIgnoreCase)) Then
                gridProject.Selected.Rows.Clear()
                lRow.Activate()
                lRow.Selected = True
                gridProject.ActiveRowScrollRegion.ScrollRowIntoView(lRow)
                Return True
            End If
        Next
        Return False
    End Function

End Class
