''' <summary>
''' The splash window, which Help, About shows as the about box. frmMain sets isCalledFromMenu
''' and hides the load progress label and bar; a click closes the about box.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

    ''' <summary>True when Help, About opened the window, so a click closes it.</summary>
    Friend isCalledFromMenu As Boolean
    Friend WithEvents lblProgress As New Label
    Friend WithEvents pbLoad As New ProgressBar
    Private WithEvents lblProduct As New Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblProduct.Dock = DockStyle.Fill
        Me.lblProduct.TextAlign = ContentAlignment.MiddleCenter
        Me.lblProduct.Font = New Font(Me.Font.FontFamily, 14.0F, FontStyle.Bold)
        Me.lblProduct.Text = My.Application.Info.ProductName & ControlChars.NewLine & "Version " & My.Application.Info.Version.ToString
        Me.lblProgress.Dock = DockStyle.Bottom
        Me.pbLoad.Dock = DockStyle.Bottom
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.pbLoad)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 180)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.Text = "About"
    End Sub

    Private Sub lblProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblProduct.Click
        If isCalledFromMenu Then Me.Close()
    End Sub

End Class
