Option Explicit On 
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports BQClientWiz
Imports BQCompanyWiz
Imports BQ.BQBase
Imports BQConstants
Imports System.Drawing.Drawing2D


Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Dim fi_updateclick As Integer
    Dim dAdapterCo As OleDbDataAdapter
    Dim dAdapterLic As OleDbDataAdapter
    Dim cmdBldr As OleDbCommandBuilder
    Dim cmdBldrLic As OleDbCommandBuilder
    Dim dsCompany As New DataSet
    Dim dRowNew As DataRow
    Private WithEvents f_dTable As DataTable

    Private Shared fbAllowRead As Boolean = True
    Private Shared fbAllowUpdate As Boolean = True
    Private fb_UserChangedCoName As Boolean

#Region " Windows Form Designer generated code "
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtMessageOnInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtpClosingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdApplyMsgOnInvoice As System.Windows.Forms.Button
    'DO NOT EDIT CODE UNDER HERE!!!!!
    Friend WithEvents lblFlavor As System.Windows.Forms.Label
    Friend WithEvents lblFlavort As System.Windows.Forms.Label
    Friend WithEvents lblNoOfUsers As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkPurchaseLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtLicKey As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkValidate As System.Windows.Forms.LinkLabel

    Public Sub New()
        MyBase.New()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        InitializeComponent()
        subInitializeForm()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents CompanyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents lblOther2 As System.Windows.Forms.Label
    Friend WithEvents lblOther1 As System.Windows.Forms.Label
    Friend WithEvents txtCoState As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoPhone As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents txtCoAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCoAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCoEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCoURL As System.Windows.Forms.TextBox
    Friend WithEvents txtCoCity As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCoTaxID As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents mskCoFax As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoTaxID As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents mskCoEmployerID As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents lblEmployerID As System.Windows.Forms.Label
    Friend WithEvents txtCoZip As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtCoCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents txtOther3 As System.Windows.Forms.TextBox
    Friend WithEvents lblOther3 As System.Windows.Forms.Label
    Friend WithEvents lblOther4 As System.Windows.Forms.Label
    Friend WithEvents txtOther4 As System.Windows.Forms.TextBox
    Friend WithEvents lblOther5 As System.Windows.Forms.Label
    Friend WithEvents txtOther5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLogoFiller As System.Windows.Forms.Label
    Friend WithEvents MainServiceTax As System.Windows.Forms.TextBox
    Friend WithEvents MainExpenseTax As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCoFYBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCoFYEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents gridLic As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents frmCompany_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents SSTab1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents LogoPic As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI9 As System.Windows.Forms.MenuItem
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
#End Region

    Private Shared m_vb6FormDefInstance As frmCompany

    Private Shared m_InitializingDefInstance As Boolean
End Class
