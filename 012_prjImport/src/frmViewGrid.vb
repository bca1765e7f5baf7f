''' <summary>
''' Shows a DataTable in an Infragistics grid in a window opened from frmImportExport. Window
''' bounds, maximized state and the two column-fit toggles are saved to, and restored from, a
''' registry key built from the form name. The caller must set gridDataSource and callingForm before
''' showing the form. Load binds the table, and Closing unbinds it and clears the caller's
''' isViewOpen flag. Toolbar clicks switch between auto-fit and best-fit (checking one unchecks the
''' other), export to Excel, or close the window.
''' </summary>
Public Class frmViewGrid
    Inherits System.Windows.Forms.Form

#Region "Local Variable Declarations"
    Private _gridDataSource As DataTable
    Private Shared _isOpen As Boolean
    Private _Caller As frmImportExport
    Private exporter As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
#End Region

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it changes the toolbar that InitializeComponent
        ' creates.
        subInitializeForm()
    End Sub

#Region "Properties"


    ' SOURCE DATA TABLE
    Public Property gridDataSource() As DataTable
        Get
            Return _gridDataSource
        End Get
        Set(ByVal Value As DataTable)
            _gridDataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form closes, because the Closing handler uses it without a null
    ''' check.
    ''' </summary>
    Public Property callingForm() As frmImportExport
        Get
            Return _Caller
        End Get
        Set(ByVal Value As frmImportExport)
            _Caller = Value
        End Set
    End Property
#End Region

#Region "Private Events"

    Private Sub frmViewGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores bounds and toggle states first, then binds the table.
        Me.getRegistrySettings()
        grdView.DataSource = _gridDataSource
        grdView.Refresh()
    End Sub

    Private Sub frmViewGrid_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Detaches the grid before the field is cleared, so the grid no longer holds the table.
        grdView.DataSource = Nothing
        Me.gridDataSource = Nothing
        Me.callingForm.isViewOpen = False
        ' A minimized window matches neither case, so its bounds and State keep their previously
        ' saved values.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Top", Me.Top)
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Height", Me.Height)
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Width", Me.Width)
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Left", Me.Left)
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "State", "0")
            Case FormWindowState.Maximized
                gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "State", "2")
        End Select
        ' Stored as Booleans. getRegistrySettings reads them back with False as the default.
        gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "kAutoFit", CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        gf_SaveRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "kBestFit", CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
    End Sub

    Private Sub getRegistrySettings()
        ' Any State other than "2", including the default "0", restores the saved bounds. With no
        ' saved keys, the form opens at 0,0 with size 700x450.
        If gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "State", "0") <> "2" Then
            Me.SetBounds(gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Left", "0"), _
                            gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Top", "0"), _
                            gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Width", "700"), _
                            gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "Height", "450"))
            ' Lets pending window messages from the move and resize be processed before
            ' continuing.
            System.Windows.Forms.Application.DoEvents()
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Only the checked state of the buttons is restored here. The grid's fit style is changed
        ' only by toolbar clicks.
        CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "kAutoFit", False)
        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gf_GetRegSetting("BQ2011", ("frmImportExport\" & Me.Name), "kBestFit", False)
    End Sub

    Private Sub grdView_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdView.InitializeLayout
        ' Applies the shared colour scheme each time the grid builds its layout.
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub subInitializeForm()
        TB.Toolbars(0).Settings.CaptionPlacement = Infragistics.Win.TextPlacement.NoTextOrCaption
        ' Uses a key without the frmImportExport prefix. A stored "1" docks the toolbar at the
        ' bottom.
        If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If
    End Sub

    Private Sub frmViewGrid_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Saves the docked position that subInitializeForm compares with "1" when the form next
        ' opens.
        gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
    End Sub

    Private Sub TB_ToolClick1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kClose"
                ' Close runs the Closing and Closed handlers, which save the settings, before
                ' Dispose releases the form.
                Me.Close()
                Me.Dispose()
            Case "kAutoFit"
                If CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    ' Stretches all columns to fill the grid's width. Unchecking sets the style
                    ' back to None.
                    Me.grdView.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    Me.grdView.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kBestFit"
                Dim blnIsChecked As Boolean = CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                If blnIsChecked Then
                    CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    ' Sizes columns to fit their content. Unchecking only resets the fit style, so
                    ' the widths set here stay.
                    Call PerformBestFit(Me.grdView, True)
                Else
                    Me.grdView.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kExportToExcel"
                Call gp_SendToExcel(Me.grdView)
        End Select
    End Sub

#End Region


End Class
