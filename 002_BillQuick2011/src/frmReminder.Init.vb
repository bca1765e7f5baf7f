Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer

    Public Shared Property DefInstance() As frmReminder
        Get
            ' A new form is built when none exists or the previous one was disposed.
            ' m_InitializingDefInstance is True only while that constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmReminder()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the return value, so every read returns the
            ' cached form, whether it was just built or reused.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set
            ' Setting Nothing makes the next read create a fresh instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property
    '
    Public ReadOnly Shared Property NoAccess() As Boolean
        Get
            ' Gives callers read-only access to the shared _NoAccess flag; they cannot change it
            ' through this property.
            NoAccess = _NoAccess
        End Get
    End Property
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoLoad", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoLoad", "")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUp")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessage")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExcel")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewByPrjEmp")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExcel")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessage")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewByPrjEmp")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReminder))
        Me.gridReminder = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ToolTipRem = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmReminder_Fill_Panel = New System.Windows.Forms.Panel()
        Me._frmReminder_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmReminder_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmReminder_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmReminder_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.gridReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReminder_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridReminder
        '
        Me.gridReminder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridReminder.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridReminder.Location = New System.Drawing.Point(2, 3)
        Me.gridReminder.Name = "gridReminder"
        Me.gridReminder.Size = New System.Drawing.Size(519, 294)
        Me.gridReminder.TabIndex = 15
        '
        'frmReminder_Fill_Panel
        '
        Me.frmReminder_Fill_Panel.Controls.Add(Me.gridReminder)
        Me.frmReminder_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReminder_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReminder_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmReminder_Fill_Panel.Name = "frmReminder_Fill_Panel"
        Me.frmReminder_Fill_Panel.Size = New System.Drawing.Size(525, 299)
        Me.frmReminder_Fill_Panel.TabIndex = 0
        '
        '_frmReminder_Toolbars_Dock_Area_Left
        '
        Me._frmReminder_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReminder_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmReminder_Toolbars_Dock_Area_Left.Name = "_frmReminder_Toolbars_Dock_Area_Left"
        Me._frmReminder_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 299)
        Me._frmReminder_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.VisualStudio2005
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = My.Resources.Help
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool6.SharedPropsInternal.Caption = "&Help"
        ButtonTool6.SharedPropsInternal.Category = "Buttons"
        ButtonTool6.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool6.SharedPropsInternal.ToolTipText = "Help for Reminders"
        Appearance2.Image = My.Resources.Show
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool7.SharedPropsInternal.Caption = "&View"
        ButtonTool7.SharedPropsInternal.Category = "Buttons"
        ButtonTool7.SharedPropsInternal.ToolTipText = "View the Selected Reminder"
        Appearance3.Image = My.Resources.Delete
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedPropsInternal.Caption = "&Remove"
        ButtonTool8.SharedPropsInternal.Category = "Buttons"
        ButtonTool8.SharedPropsInternal.ToolTipText = "Delete the Reminder"
        Appearance4.Image = My.Resources.Close
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool9.SharedPropsInternal.Caption = "&Close"
        ButtonTool9.SharedPropsInternal.Category = "Buttons"
        ButtonTool9.SharedPropsInternal.ToolTipText = "Close"
        Appearance5.Image = My.Resources.AutoRefresh
        StateButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        StateButtonTool2.SharedPropsInternal.Caption = "Auto Load"
        StateButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedPropsInternal.ToolTipText = "Auto Load Reminders"
        Appearance6.Image = My.Resources.Refresh
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedPropsInternal.Caption = "&Refresh"
        ButtonTool10.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F5
        PopupMenuTool1.SharedPropsInternal.Caption = "TBPopUp"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18})
        Appearance7.Image = My.Resources.Excel
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool19.SharedPropsInternal.Caption = "Export to Excel"
        Appearance8.Image = My.Resources.Messages
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool20.SharedPropsInternal.Caption = "Send Message"
        Appearance9.Image = My.Resources.Employee
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool21.SharedPropsInternal.Caption = "View By Employee"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, StateButtonTool2, ButtonTool10, PopupMenuTool1, ButtonTool19, ButtonTool20, ButtonTool21})
        '
        '_frmReminder_Toolbars_Dock_Area_Right
        '
        Me._frmReminder_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReminder_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(525, 52)
        Me._frmReminder_Toolbars_Dock_Area_Right.Name = "_frmReminder_Toolbars_Dock_Area_Right"
        Me._frmReminder_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 299)
        Me._frmReminder_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReminder_Toolbars_Dock_Area_Top
        '
        Me._frmReminder_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReminder_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReminder_Toolbars_Dock_Area_Top.Name = "_frmReminder_Toolbars_Dock_Area_Top"
        Me._frmReminder_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(525, 52)
        Me._frmReminder_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReminder_Toolbars_Dock_Area_Bottom
        '
        Me._frmReminder_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReminder_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 351)
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Name = "_frmReminder_Toolbars_Dock_Area_Bottom"
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(525, 0)
        Me._frmReminder_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmReminder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(525, 351)
        Me.TB.SetContextMenuUltra(Me, "TBPopUp")
        Me.Controls.Add(Me.frmReminder_Fill_Panel)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(533, 385)
        Me.Name = "frmReminder"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reminders"
        CType(Me.gridReminder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReminder_Fill_Panel.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "Initialize Form"

    ''' <summary>
    ''' Sets the form up in a fixed order: security check, window position, table schemas, toolbar
    ''' state from stored preferences, data load, then grid layout. Each step relies on the ones
    ''' before it.
    ''' </summary>
    Private Sub InitializeForm()

        ' Any failure after the security check, and any exception from it other than
        ' CustomException, stops setup at the failing step, so the later steps never run.
        Try
            Try
                ''form level security
                fp_checkFormSecurity()
            Catch ex As CustomException
                ' A CustomException from the security check ends setup here, so the tables get no
                ' columns and the grid is never filled. Any other exception goes to the outer
                ' handler.
                Exit Sub
            End Try

            ''set the form position in the bq main window
            gp_SetFormPosition(Me, 0, 0, True, False)


            ' Column names must be unique per DataTable, so running this setup twice on the same
            ' tables throws.
            f_dtReminderDetails.Columns.Add("Description", Type.GetType("System.String"))
            ' Date and Index are stored as strings, so sorting these columns compares text, for
            ' example "10" sorts before "9".
            f_dtReminderDetails.Columns.Add("Date", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("FromName", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("Index", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("ReminderGroup", Type.GetType("System.String"))

            ' ReminderGroup is the only column the summary and detail tables share.
            f_dtReminderSummary.Columns.Add("ReminderGroup", Type.GetType("System.String"))
            f_dtReminderSummary.Columns.Add("ReminderGroupDesc", Type.GetType("System.String"))

            f_dtReminderSummary.TableName = "ReminderSummary"
            f_dtReminderDetails.TableName = "ReminderDetails"

            ' Pending window messages, such as repaints and clicks, are handled here before the
            ' preferences are read and the data is loaded, so user input can also run at this
            ' point.
            Application.DoEvents()

            'checking autoload reminders
            Dim vntOptionAutoVar As Object

            vntOptionAutoVar = gf_GetRegistryPrefs("GENERAL", "START_REMINDER") & ""

            ' The trailing "" concatenation turns a missing preference into "". Auto load is on
            ' for any stored value except empty or "0".
            If vntOptionAutoVar <> "" AndAlso vntOptionAutoVar <> "0" Then
                CType(TB.Tools.Item("kAutoLoad"), StateButtonTool).Checked = True
            End If

            ' A stored "0" or a missing setting gives the employee caption and image. Any other
            ' value gives the project ones.
            If gf_GetRegSetting("BQ2011", Me.Name, "ViewByPrjEmp", "0") = "0" Then
                ' Only element 0 of the custom label array goes into the caption. If the array is
                ' empty, this throws, and the outer handler catches it.
                TB.Tools.Item("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0)
                TB.Tools.Item("kViewByPrjEmp").SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Employee
            Else
                ' Uses the same caption pattern as the employee branch, but with the project label
                ' and image.
                TB.Tools.Item("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Project_CusLabels(0)
                TB.Tools.Item("kViewByPrjEmp").SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Project
            End If

            fp_Refresh()

            ' This must run after fp_Refresh, because it reads how many columns band 0 has at that
            ' point.
            gp_GetPreferences(Me.Name, gridReminder, gridReminder.DisplayLayout.Bands(0).Columns.Count, False, False)

            ' Lets the grid repaint with its loaded rows and applied preferences before setup
            ' finishes.
            Application.DoEvents()

            'Sets the tag for the form
            Me.Tag = "Reminder"


            ' Puts back the normal cursor once every setup step has finished.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' The exception reaches the shared handler here, and setup ends without running the
            ' remaining steps.
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Sub

#End Region

End Class
