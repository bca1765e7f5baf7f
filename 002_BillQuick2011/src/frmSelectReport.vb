''' <summary>
''' The report picker of a screen's Print (M19; print in M8, M9, M11, M15). The caller names
''' itself in fs_CallingForm and shows the dialog; it lists the reports (.rpt files) of that
''' screen's folder under gs_ReportDir, or any report file the user browses to, and sets
''' gs_SelectedRptPath to the one picked ("" when none is).
''' </summary>
Public Class frmSelectReport
    Inherits System.Windows.Forms.Form

    ''' <summary>The calling screen, "FRMCOMPANY", "FRMTASKS", "FRMPAYMENT" or a form's Name.</summary>
    Friend fs_CallingForm As String = ""
    ''' <summary>Set by Payments when the payment being printed is void.</summary>
    Friend fb_VoidPayment As Boolean
    Private WithEvents lstReports As New ListBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdBrowse As New Button
    Private WithEvents cmdCancel As New Button
    ''' <summary>The folder under gs_ReportDir whose reports are listed, as the code's paths write it.</summary>
    Private fs_Folder As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.cmdOK.Text = "&Print"
        Me.cmdBrowse.Text = "&Browse..."
        lo_Buttons.Controls.AddRange(New Control() {Me.cmdCancel, Me.cmdOK, Me.cmdBrowse})
        Me.lstReports.Dock = DockStyle.Fill
        Me.Controls.Add(Me.lstReports)
        Me.Controls.Add(lo_Buttons)
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(400, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmSelectReport"
        Me.Text = "Select Report"
    End Sub

    ''' <summary>The report folder of each calling screen.</summary>
    Private Shared Function fp_Folder(ByVal psCallingForm As String) As String
        Select Case psCallingForm.ToUpper
            Case "FRMCOMPANY" : Return "Company"
            Case "FRMPAYMENT" : Return "Payment"
            Case "FRMTASKS" : Return "Tasks"
            Case "FRMAPACCOUNTRECONCILIATION" : Return "Accounts Payable"
        End Select
        Return ""
    End Function

    ''' <summary>Clears the last pick and lists the reports of the calling screen's folder.</summary>
    Private Sub frmSelectReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gs_SelectedRptPath = ""
        fs_Folder = fp_Folder(fs_CallingForm & "")
        If fb_VoidPayment Then Me.Text = "Select Report (Void Payment)"
        Dim ls_Dir As String = (gs_ReportDir & fs_Folder).Replace("\"c, IO.Path.DirectorySeparatorChar)
        If IO.Directory.Exists(ls_Dir) Then
            For Each ls_File As String In IO.Directory.GetFiles(ls_Dir, "*.rpt")
                lstReports.Items.Add(IO.Path.GetFileNameWithoutExtension(ls_File))
            Next
        End If
        If lstReports.Items.Count > 0 Then lstReports.SelectedIndex = 0
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lstReports.DoubleClick
        If lstReports.SelectedItem Is Nothing Then Exit Sub
        gs_SelectedRptPath = gs_ReportDir & If(fs_Folder = "", "", fs_Folder & "\") & lstReports.SelectedItem.ToString & ".rpt"
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Any report file; a name typed that is not on disk is taken too (no report files ship: the
    ''' report engine says the file is not found and shows what it was handed).
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using lo_Open As New OpenFileDialog With {.Filter = "Reports (*.rpt)|*.rpt|All files (*.*)|*.*", .Title = "Select Report", .CheckFileExists = False}
            Dim ls_Dir As String = gs_ReportDir.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If ls_Dir <> "" AndAlso IO.Directory.Exists(ls_Dir) Then lo_Open.InitialDirectory = ls_Dir
            If lo_Open.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            gs_SelectedRptPath = lo_Open.FileName
            Me.DialogResult = DialogResult.OK
        End Using
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        gs_SelectedRptPath = ""
    End Sub

End Class
