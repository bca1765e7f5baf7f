' Partial payment-entry form class that declares its grid and combo controls, per-form state, and
' data objects, then builds itself in the constructor. Other forms set the public fields (bFromIR,
' bFromRH, szProjectID, dbAmount) to pass context in. Per-invoice values are kept as parallel
' string arrays, and query fragments are kept in fixed-size arrays. The constructor builds the
' designer controls before fp_InitializeForm runs, and marks the form loaded only after that call
' returns.
Option Strict Off
Option Explicit On

Imports System.Net.Mail
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPN As System.Windows.Forms.Label
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblProjName As System.Windows.Forms.Label
    Friend WithEvents cmbPay As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkRetainer As System.Windows.Forms.CheckBox
    Friend WithEvents chkHidePaidInv As System.Windows.Forms.CheckBox
    Friend WithEvents datePay As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbMethod As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblNetBal As System.Windows.Forms.Label
    Friend WithEvents lblRemainder As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents lblMskAmt As System.Windows.Forms.Label
    Friend WithEvents gridP As Infragistics.Win.UltraWinGrid.UltraGrid

#Region "Window/Form handlers 'Variables'"
    ''' <summary>
    ''' Shared fields, so a single value is common to every frmPayment instance rather than held per
    ''' window.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPayment
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    ''' <summary>
    ''' Shared like the fields above, so one instance setting it changes what every other instance
    ''' reads.
    ''' </summary>
    Private Shared _NoRecords As Boolean = False

    ' Made Public in order to access them from frmClient.
    Public bFromIR As Boolean = False
    Public bFromRH As Boolean = False
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so callers that never set it still pass a
    ''' usable string.
    ''' </summary>
    Public szProjectID As String = ""
    ''' <summary>
    ''' Not initialized here, so it reads 0 until a caller assigns it.
    ''' </summary>
    Public dbAmount As Double
    Private blnNoActiveClient As Boolean = False

    Private blnIsLoaded As Boolean

    ' Currency 
    Dim fs_ProjectID() As String
    Dim fs_InvNum() As String
    Dim fs_Date() As String
    Dim fs_BillAmt() As String
    Dim fs_Disc() As String
    Dim fs_RetApplied() As String
    Dim fs_NetBillAmt() As String
    Dim fs_Credit() As String
    Dim fs_Writeoff() As String
    Dim fs_Paid() As String
    Dim fs_Bal() As String
    Dim fs_AmtApplied() As String
    Dim fs_ApplyTo() As String
    Dim fs_Foreign() As String
    Dim fs_CurMult() As String
    Dim fs_CurFormat() As String
    Dim fl_CurrencySymbol As String
    Dim fl_DecimalSymbol As String
    Dim fl_SeperatorSymbol As String
    Dim fs_ProjectIRateDays() As String
    Dim fs_ProjectIRate() As String
    ' *******************************************************************
    Dim fs_Row() As String
    Dim fi_TotRows As Short
    Dim fi_AddNew As Short
    Dim fdbl_NetBal As Double
    Public fs_GotFocus As String
    Dim fs_LastProjID As String

    Dim fi_ShiftDown As Short

    'Sort variables
    Dim fi_ColSortedBy As Short
    Dim fs_LastSortedBy As String
    Dim fi_ClientChange As Short

    ''' <summary>
    ''' An upper bound of 4 gives five elements, indexes 0 through 4, for each of the Select, Where,
    ''' Order By and From fragments.
    ''' </summary>
    Dim fs_Select(4) As String
    Dim fs_Where(4) As String
    Dim fs_Orderby(4) As String
    Dim fs_From(4) As String

    ''' <summary>
    ''' The Void set mirrors the four arrays above with the same five slots each, so the two query
    ''' sets can be indexed in parallel.
    ''' </summary>
    Dim fs_SelectVoid(4) As String
    Dim fs_WhereVoid(4) As String
    Dim fs_OrderbyVoid(4) As String
    Dim fs_FromVoid(4) As String

    Dim fi_SortinProgress As Short
    Dim fi_SortOrder As Short
    Dim fi_LastSortCol As Short 'Saves the column which was last used to sort

    Dim ls_ProjID As String
    Dim ls_InvNum As String
    Dim ls_Client As String

    Dim ldb_overPayment As Double

    Dim fb_deleteRetPay As Boolean = False

    Private _dialogResult As System.Windows.Forms.DialogResult


    'Data Members
    '================================================================================================================================================
    '========================================================================= Data structures =======================================================
    '================================================================================================================================================
    Private f_dsCombos As New DataSet
    Private f_daClient As New OleDbDataAdapter
    Private f_daProject As New OleDbDataAdapter
    Private f_daPayment As New OleDbDataAdapter
    Friend f_PayComboTable As New DataTable
    Private f_ObjCmd As New OleDbCommand
    Private f_PaymenTable As New DataTable
    ''' <summary>
    ''' The permission flags default to True and stay allowed unless later code clears them.
    ''' </summary>
    Private fbUpdate As Boolean = True
    Private fbDelete As Boolean = True
    Private fbNew As Boolean = True
    Private fbPay As Boolean = True
    Private fbPrint As Boolean = True
    Private foundRows() As DataRow
    Private fi_CurrentPRA As Double = 0.0
    Private fi_CurrentCRA As Double = 0.0

    Private fb_SelfOnly As Boolean
    Private fb_DeleteJournalEntries As Boolean = False
    Private fb_SkipEmployeeControl As Boolean = True

    Private fs_VendorBillIDList As String

    ''' <summary>
    ''' The default font is Arial, size 10, regular style.
    ''' </summary>
    Dim ls_fontName As String = "Arial"
    Dim li_fontsize As Short = 10
    Dim fntStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

    Private fs_RetainageAmount() As String
    Private fs_IsLateFeeInvoice() As String


    Private f As frmSelectReport
    Dim lsReferenceField As String

    ''' <summary>
    ''' The order of calls matters here. InitializeComponent must run first so every WithEvents
    ''' control exists before fp_InitializeForm runs. blnIsLoaded keeps Boolean's default of False
    ''' for the whole setup and becomes True only after initialization finishes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        fp_InitializeForm()
        blnIsLoaded = True
    End Sub

    ''' <summary>
    ''' components is disposed only when disposing is True and the container was created, while the
    ''' base Dispose is called in every case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
