Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The message screen: a message to employees, shown to them when they do the chosen action
''' (log in, ...). The reminders (M12, Message) open it for a new message with the reminder's
''' employees ticked in gridEmployee and named in txtEmp. Save (kSave) writes the message to the
''' Message table for each ticked employee; gp_CheckForMessages shows it to them.
''' </summary>
Public Class frmMessage
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmMessage

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmMessage), so frmMessage
    ''' and frmMessage.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmMessage
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmMessage
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    ''' <summary>When the recipients see the message; as MessageActionType.</summary>
    Friend Enum myMessageActionType
        LOGS_IN
        DOES_BILLING
        PersonalTimeOff
        USES_PAYMENT_SCREEN
    End Enum

    ''' <summary>The employee the message is about ("" for none).</summary>
    Friend EmployeeID As String = ""
    Friend WithEvents gridEmployee As New UltraGrid
    Friend WithEvents txtEmp As New TextBox
    Private WithEvents cmbAction As New ComboBox
    Friend WithEvents txtMessage As New TextBox
    Friend WithEvents tbMessage As New UltraToolbarsManager

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_ReadEmployees()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30}
        Me.txtEmp.Width = 200
        Me.txtEmp.ReadOnly = True
        Me.cmbAction.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbAction.Width = 180
        Me.cmbAction.Items.AddRange(New Object() {"Logs in", "Does billing", "Requests time off", "Uses the payment screen"})
        Me.cmbAction.SelectedIndex = 0
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "To:", .AutoSize = True}, Me.txtEmp, _
                                                New Label With {.Text = "Show when the employee:", .AutoSize = True}, Me.cmbAction})
        Me.txtMessage.Multiline = True
        Me.txtMessage.Dock = DockStyle.Bottom
        Me.txtMessage.Height = 100
        Me.gridEmployee.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridEmployee)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(lo_Top)
        Me.ClientSize = New Size(640, 400)
        Me.Name = "frmMessage"
        Me.Text = "Message"
        Me.tbMessage.DockWithinContainer = Me
        Me.tbMessage.Tools.Add(New ButtonTool("kSave"))
        Me.tbMessage.Tools("kSave").SharedProps.Caption = "Save"
        Me.tbMessage.Toolbars.Add("Message").Tools.AddTool("kSave")
    End Sub

    Private Sub tbMessage_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tbMessage.ToolClick
        If e.Tool.Key = "kSave" Then fp_SaveMessage()
    End Sub

    ''' <summary>
    ''' Writes the message, with its action, for each ticked employee and readies the screen for
    ''' the next one; with no employee ticked or no text, says so and writes nothing.
    ''' </summary>
    Private Sub fp_SaveMessage()
        Dim ll_To As New List(Of String)
        For Each lRow As UltraGridRow In gridEmployee.Rows
            If CBool(lRow.Cells("Selected").Value) Then ll_To.Add(lRow.Cells("EmployeeID").Value.ToString)
        Next
        If ll_To.Count = 0 Or txtMessage.Text.Trim = "" Then
            MsgBox("Tick the employees to send the message to, and type the message.", MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If
        Try
            For Each ls_ID As String In ll_To
                fi_Execute("INSERT INTO Message (EmployeeID, MessageAction, MessageText, SentBy, SentOn) VALUES (?, ?, ?, ?, ?);", ls_ID, CInt(MessageAction), txtMessage.Text.Trim, gs_UserID, Now)
            Next
            fp_ResetToolBar(True)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>The action the message is shown on.</summary>
    Friend Property MessageAction() As myMessageActionType
        Get
            Return CType(cmbAction.SelectedIndex, myMessageActionType)
        End Get
        Set(ByVal Value As myMessageActionType)
            cmbAction.SelectedIndex = Value
        End Set
    End Property

    ''' <summary>Lists the employees, the ID first, with a Selected box to tick recipients.</summary>
    Private Sub fp_ReadEmployees()
        Dim ldt_Employees As DataTable = gf_GetDataTable("SELECT EmployeeID, EmpFName, EmpLName FROM Employee ORDER BY EmployeeID;", cnGlobal)
        If ldt_Employees Is Nothing Then ldt_Employees = New DataTable
        ldt_Employees.Columns.Add("Selected", GetType(Boolean)).DefaultValue = False
        For Each ldr As DataRow In ldt_Employees.Rows
            ldr("Selected") = False
        Next
        gridEmployee.DataSource = ldt_Employees
    End Sub

    ''' <summary>
    ''' Readies the screen for a new message (pbNewMessage True): no recipient ticked or
    ''' selected, no text.
    ''' </summary>
    Friend Sub fp_ResetToolBar(ByVal pbNewMessage As Boolean)
        If Not pbNewMessage Then Exit Sub
        gridEmployee.Selected.Rows.Clear()
        For Each lRow As UltraGridRow In gridEmployee.Rows
            lRow.Cells("Selected").Value = False
        Next
        txtEmp.Text = ""
        txtMessage.Text = ""
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The employee list is
    ''' read when the screen opens; reading it again would drop the ticks, so nothing is done.
    ''' </summary>
    Friend Sub frmMessage_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
