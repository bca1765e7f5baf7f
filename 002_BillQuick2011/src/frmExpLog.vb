Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The expense log: the expense entries of one employee (or project) over a date range, on the
''' time card's filters and actions (frmEntryList, in frmTimeCard.vb). The navigator links (M4:
''' submit or view expenses) set the filters, refresh, select all and submit; the reminders (M12)
''' fill f_dsExpenseLog through f_daExpenseLog with their own query. The rest of the screen is not
''' designed here.
''' </summary>
Public Class frmExpLog
    Inherits frmEntryList

    Private Shared m_vb6FormDefInstance As frmExpLog

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmExpLog), so frmExpLog
    ''' and frmExpLog.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmExpLog
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmExpLog
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents tbrEL As New UltraToolbarsManager
    Friend WithEvents gridEl As New UltraGrid
    Friend WithEvents cmbTimeFrame1 As New ComboBox
    ''' <summary>The entries the grid shows, in the table "DataEL".</summary>
    Friend f_dsExpenseLog As New DataSet
    Friend f_daExpenseLog As New OleDbDataAdapter(New OleDbCommand())

    Public Sub New()
        MyBase.New()
        fp_InitList(Me.gridEl, Me.tbrEL, Me.cmbTimeFrame1, Me.f_dsExpenseLog, Me.f_daExpenseLog, "ExpenseLog", "EL", "DataEL", 7)
        Me.Name = "frmExpLog"
        Me.Text = "Expense Log"
    End Sub

    ''' <summary>
    ''' Edit, Copy on the main menu while this is the active screen. Copying and pasting expense
    ''' entries is not designed here, so there is nothing to do.
    ''' </summary>
    Friend Sub fp_CopyEntries()
    End Sub

    ''' <summary>Edit, Paste on the main menu; see fp_CopyEntries.</summary>
    Friend Sub fp_PasteEntries()
    End Sub

    ''' <summary>Edit, Paste Special on the main menu; see fp_CopyEntries.</summary>
    Friend Sub fp_PasteSpecial()
    End Sub

End Class
