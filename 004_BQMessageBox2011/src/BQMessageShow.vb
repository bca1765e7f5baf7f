''' <summary>
''' The part's message box: a message with an icon and up to four buttons whose captions the
''' caller gives. Show returns the DialogResult of the button clicked: the first button gives OK,
''' the second Cancel, the third Ignore (Retry for BQYesNoCancelRetry) and the fourth No.
''' frmPayee answers with a BQDialogResult.
''' </summary>
Public Class BQMessageShow

    Public Enum BQDialogResult
        Cancel
        Client
        Vendor
        Employee
    End Enum

    Public Enum BQButtonType
        OK
        OKCancel
        BQYesNoCancelRetry
        BQYesNoCancelHelp
    End Enum

    Public Enum BQIconType
        BQInformation
        BQExclamation
        BQQuestion
        BQError
        ''' <summary>
        ''' An alias with the same value as BQExclamation, so it shows the same warning image.
        ''' </summary>
        Exclamation = BQExclamation
    End Enum

    Public Enum BQDefaultSelectedButton
        BQFirstButton
        BQSecondButton
        BQThirdButton
        BQFourthButton
        ''' <summary>
        ''' An alias for the first button: value 0, which is matched against the button index below.
        ''' </summary>
        Button1 = BQFirstButton
    End Enum

    Public Shared Function Show(ByVal strMessage As String, ByVal strTitle As String, ByVal buttons As BQButtonType, ByVal icon As BQIconType, ByVal defaultButton As BQDefaultSelectedButton, _
                                Optional ByVal strButton1 As String = "OK", Optional ByVal strButton2 As String = "Cancel", Optional ByVal strButton3 As String = "", _
                                Optional ByVal strButton4 As String = "", Optional ByVal strButton5 As String = "") As DialogResult
        ' The length of this array sets how many buttons appear: OK gives one, OKCancel two,
        ' BQYesNoCancelRetry three, and BQYesNoCancelHelp falls to Case Else and gets four.
        Dim results As DialogResult()
        Select Case buttons
            Case BQButtonType.OK
                results = New DialogResult() {DialogResult.OK}
            Case BQButtonType.OKCancel
                results = New DialogResult() {DialogResult.OK, DialogResult.Cancel}
            Case BQButtonType.BQYesNoCancelRetry
                results = New DialogResult() {DialogResult.OK, DialogResult.Cancel, DialogResult.Retry}
            Case Else
                results = New DialogResult() {DialogResult.OK, DialogResult.Cancel, DialogResult.Ignore, DialogResult.No}
        End Select
        ' Only the first results.Length captions are placed on buttons.
        Dim captions As String() = {strButton1, strButton2, strButton3, strButton4}

        Using frm As New Form
            frm.Text = strTitle
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.ShowInTaskbar = False
            frm.StartPosition = FormStartPosition.CenterScreen
            Dim pic As New PictureBox
            pic.SetBounds(12, 12, 32, 32)
            pic.SizeMode = PictureBoxSizeMode.Zoom
            Select Case icon
                Case BQIconType.BQInformation : pic.Image = My.Resources.info
                Case BQIconType.BQExclamation : pic.Image = My.Resources.Warning
                Case BQIconType.BQQuestion : pic.Image = My.Resources.question
                Case Else : pic.Image = My.Resources.errorImg
            End Select
            Dim lbl As New Label
            lbl.Text = strMessage
            lbl.Location = New Point(56, 12)
            ' Wraps the text at 400 pixels wide; the height grows with the number of wrapped
            ' lines.
            lbl.Size = TextRenderer.MeasureText(strMessage, lbl.Font, New Size(400, 0), TextFormatFlags.WordBreak)
            frm.Controls.AddRange(New Control() {pic, lbl})
            ' Buttons sit 24 pixels below whichever is taller, the label or the 32-pixel icon; a
            ' 45-pixel label gives top = 69.
            Dim top As Integer = Math.Max(lbl.Height, 32) + 24
            For i As Integer = 0 To results.Length - 1
                Dim cmd As New Button
                cmd.Name = "cmdButton" & (i + 1)
                cmd.Text = captions(i)
                cmd.DialogResult = results(i)
                ' Buttons are 100 wide with 10-pixel gaps, so the fourth starts at x = 342.
                cmd.SetBounds(12 + i * 110, top, 100, 25)
                frm.Controls.Add(cmd)
                ' If defaultButton is past the last button, no AcceptButton is set.
                If i = defaultButton Then frm.AcceptButton = cmd
            Next
            ' Two buttons need 232 pixels, but a 400-wide label (Right 456) widens the form to
            ' 468; the height leaves 12 pixels under the 25-pixel buttons.
            frm.ClientSize = New Size(Math.Max(12 + results.Length * 110, lbl.Right + 12), top + 37)
            ' Closing with the title-bar X returns Cancel; the Using block disposes the form once
            ' ShowDialog returns.
            Return frm.ShowDialog()
        End Using
    End Function

End Class
