Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The purchase orders screen. frmMain and the reminders open it as the default instance (or
''' My.Forms.frmPO), set its role, connection and PO number, and reach its toolbar (export tool
''' "kExporttoExcel"), its two grids, copy and paste; its content is not designed here.
''' </summary>
Public Class frmPO
    Inherits System.Windows.Forms.Form

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridPODetail As New UltraGrid
    Friend WithEvents gridReciveItems As New UltraGrid
    Friend WithEvents cmbPO As New ComboBox

    ''' <summary>What the screen is opened for: making purchase orders or receiving their items.</summary>
    Friend Enum FormRole
        CREATE
        RECEIVE
    End Enum

    Friend frmRole As FormRole
    ''' <summary>The connection the reminders hand over (cnGlobal).</summary>
    Friend myConn As System.Data.OleDb.OleDbConnection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("kExporttoExcel"))
        Me.gridPODetail.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridPODetail)
        Me.gridReciveItems.Dock = DockStyle.Bottom
        Me.Controls.Add(Me.gridReciveItems)
        Me.cmbPO.Dock = DockStyle.Top
        Me.Controls.Add(Me.cmbPO)
        Me.Name = "frmPO"
        Me.Text = "Purchase Orders"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmPO_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Called by the reminders after they set cmbPO to a PO number. The screen holds no entries, so
    ''' there is nothing to do.
    ''' </summary>
    Friend Sub fp_CmbPOValueChanged()
    End Sub

    ''' <summary>
    ''' Called by the reminders to list the earlier purchase orders. The screen holds no entries, so
    ''' there is nothing to do.
    ''' </summary>
    Friend Sub lblPrevPOs_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Edit, Copy on the main menu while this is the active screen. The screen holds no entries, so
    ''' there is nothing to do.
    ''' </summary>
    Friend Sub lnkCopy_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Edit, Paste on the main menu while this is the active screen. The screen holds no entries,
    ''' so there is nothing to do.
    ''' </summary>
    Friend Sub lnkPaste_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
