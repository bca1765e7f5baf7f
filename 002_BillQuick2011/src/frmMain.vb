' Main form of the application, split across partial class files. It keeps one shared default
' instance that is created on demand and rebuilt after disposal. Its constructor builds the
' designer controls first, then reads registry preferences to set the shared flags gb_TabMdi and
' gb_NonMdi, load the saved toolbar layout and show or hide the main toolbar. The remaining
' declarations hold the designer-managed controls: docking, tabbed MDI, toolbars, explorer bar,
' status strip, timers, a background worker and dialogs.
Imports BillQuick2011.mdlMain
Imports BillQuick2011.mdlGProc
Imports BillQuick2011.mdlGlobal
Imports BillQuick2011.mdlGDecl
Imports BillQuick2011.mdlOutlook
Imports BillQuick2011.mdlSecurity
Imports BillQuick2011.mdlEmailScheduling

Imports System.Data.SqlClient

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Private fb_QBMsgOff As Boolean
    Public BillQuickPrinter As New System.Drawing.Printing.PrintDocument
    Dim sSQL As String
    ''' <summary>
    ''' Starts as "frmNavRole"; the field is Friend, so other code in the assembly can change it.
    ''' </summary>
    Friend fs_CurrentNavigator As String = "frmNavRole"
    Public fb_IgnoreToolClick As Boolean = True
    Private fb_SkipEmployeeControl As Boolean


    ''' <summary>
    ''' Backing field for DefInstance; it holds the single shared form returned to callers.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMain
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmMain
        Get
            ' A disposed form cannot be shown again, so a disposed instance is treated like a
            ' missing one and a new form is built.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' Stays True only while the getter is running the constructor, marking that the
                ' form is being built as the default instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmMain)
            ' Assigning Nothing makes the next Get build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Declared as Object because it first holds the registry string and may then hold a
        ' Boolean; the comparisons below use late-bound conversion.
        Dim lvar_Temp As Object

        'If this setting exists, set it. Otherwise default to true, unless user previously chose non-mdi screens.
        lvar_Temp = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "TABBED_MDI_SCREENS") & ""
        ' A missing or blank TABBED_MDI_SCREENS setting defaults to tabbed MDI. For example, ""
        ' becomes True, and gb_TabMdi is set to True.
        If lvar_Temp.ToString.Trim.Length = 0 Then
            lvar_Temp = True
        End If

        ' A stored string such as "False" is converted to Boolean here, so the setting must hold
        ' text that converts to a Boolean.
        If lvar_Temp = False Then
            gb_TabMdi = False
        Else
            gb_TabMdi = True
        End If

        ' Read after the tabbed setting so that a non-MDI choice can override it.
        lvar_Temp = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "NON_MDI_SCREENS") & ""
        If lvar_Temp.ToString.Trim.Length = 0 Then
            lvar_Temp = False
        End If

        ' When NON_MDI_SCREENS is set to anything true, gb_TabMdi is forced False, whatever
        ' TABBED_MDI_SCREENS held.
        If lvar_Temp <> False Then
            gb_NonMdi = True
            gb_TabMdi = False
        End If

        ' The empty Then branch skips loading the saved toolbar layout only when features without
        ' access are hidden and the user is not SUPERVISOR.
        If gb_HideFeaturesThatIDontHaveAccess = True And gs_UserID <> "SUPERVISOR" Then
        Else
            Call gp_LoadSaveToolbar(Me, True)
        End If

        lvar_Temp = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "SHOW_MAIN_TOOLBAR") & ""
        ' A blank or "0" setting hides the toolbar, and any other value shows it. This needs
        ' InitializeComponent to have already created MainMenu.
        If lvar_Temp.ToString.Trim = "" Or lvar_Temp.ToString.Trim = "0" Then
            MainMenu.Toolbars(1).Visible = False
        Else
            MainMenu.Toolbars(1).Visible = True
        End If

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose, not when called from
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents sbFrmMain As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel0 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _frmMainAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockfrmMain As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _frmMainUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents MainTabbedCtr As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents TmrMain As System.Windows.Forms.Timer
    Friend WithEvents BGWorkerMain As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrRecurring As System.Windows.Forms.Timer
    Friend WithEvents diaFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrtDialog As System.Windows.Forms.PrintDialog
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents mycalc As Infragistics.Win.UltraWinSchedule.UltraCalendarLook
    Friend WithEvents MainExpBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents splMain As System.Windows.Forms.Splitter

End Class
