Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The search screen. frmMain reaches its grid and the label whose Enabled state enables the
''' main menu's export; its content is not designed here.
''' </summary>
Public Class frmSearch
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSearch

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmSearch), so frmSearch and
    ''' frmSearch.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmSearch
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmSearch
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents gridDetails As New UltraGrid
    Friend WithEvents lblSeacrch As New Label
    ' The toolbar's text box (kSearch) drives the type-ahead search (Find) over gridDetails.
    Friend WithEvents tbSearch As New UltraToolbarsManager
    Private fo_Find As Find

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridDetails.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridDetails)
        Me.lblSeacrch.Dock = DockStyle.Top
        Me.lblSeacrch.Text = "Search"
        Me.Controls.Add(Me.lblSeacrch)
        Me.Name = "frmSearch"
        Me.Text = "Search"
        Me.tbSearch.DockWithinContainer = Me
        Me.tbSearch.Tools.Add(New TextBoxTool("kSearch"))
        Me.tbSearch.Toolbars.Add("Search").Tools.AddTool("kSearch")
        CType(Me.tbSearch.Tools("kSearch"), TextBoxTool).Text = "Search Item..."
    End Sub

    ''' <summary>
    ''' Lists the records of psType (gp_LoadSearchScreen's type, "PROJECT") in gridDetails and puts
    ''' the type-ahead search on the toolbar's text box: typing lists the matching IDs, picking one
    ''' selects its row.
    ''' </summary>
    Friend Sub fp_LoadSearch(ByVal psType As String)
        Dim la_Columns() As String
        Select Case (psType & "").ToUpper
            Case "PROJECT"
                la_Columns = New String() {"ProjectID", "ProjectName", "ClientID"}
            Case Else
                Exit Sub
        End Select
        Dim ldt As DataTable = gf_GetDataTable("SELECT " & String.Join(", ", la_Columns) & " FROM " & psType & " ORDER BY " & la_Columns(0) & ";", cnGlobal)
        If ldt Is Nothing Then Exit Sub
        gridDetails.DataSource = ldt
        If fo_Find IsNot Nothing Then fo_Find.fp_Dispose()
        Dim lo_Bar As UltraToolbar = tbSearch.Toolbars("Search")
        fo_Find = New Find(Me.Controls, lo_Bar, CType(lo_Bar.Tools("kSearch"), TextBoxTool), ldt, gridDetails, True, la_Columns)
    End Sub

End Class
