' Runs the company information form: it opens mail and web links from the email and URL boxes,
' checks company-name changes when a license row exists, and normalizes the state, tax and
' custom-label boxes. The logo goes from fp_OpenFile to CmdChange_Click, which resizes the chosen
' image with ff_ShrinkLogoImage. It then stores the bytes in the CompanyLogo column of f_dTable's
' first row and pushes dsCompany through dAdapterCo. cmdRemove_Click undoes this by writing
' DBNull. TB_ToolClick sends toolbar keys to these handlers, and SSTab1_SelectedTabChanged enables
' only the tools that suit the selected tab and the fbAllowUpdate permission.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

#End Region

Partial Public Class frmCompany
	Inherits System.Windows.Forms.Form

#Region " Variable Declarations "

#End Region

#Region " Method : Form and Screen Related "

	Private Sub txtCoEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoEmail.DoubleClick
		Try
			' And evaluates both sides, so the text must be non-blank and contain "@" after its
			' first character; "@x" or "bob" is ignored. The mailto URI goes to the shell's
			' default mail handler, and any launch error is swallowed by the empty Catch.
			If sender.Text.Trim() <> "" And sender.Text.IndexOf("@") > 0 Then
				System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("mailto:" & sender.Text.Trim()))
			End If
		Catch ex As Exception
		End Try
	End Sub

	'Double click on URl textbox in company info screen will open the web page for given URL.
	Private Sub txtCoURL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoURL.DoubleClick
		Try
			' The trimmed text goes straight to the shell, so a web address opens in the default
			' browser; blank text does nothing and launch errors are swallowed.
			If sender.Text.Trim() <> "" Then System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(sender.Text.Trim()))
		Catch ex As Exception

		End Try
	End Sub

	'Validate Event added in this version 9.0.1
	'Case added is when user changes the company name and at the same time has valid license key and regisiter key already.
	'As soon as user changed the company name with license string companay name the license goes void but the registeration
	'keys still remains valid. With new version we need to disable the probability of having a valid registeration key with
	'a changed company name.
	Private Sub txtCoName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoName.Validating
		' The scalar query returns the largest user count among license rows whose product code
		' starts with the application's product code.
		Dim sSQL As String = "SELECT MAX (NumofUsers) FROM BQLicense WHERE ProductCode LIKE '" & My.Resources.ProductCode & "%';"
		Dim nLic As Short = 0

		' Any non-empty result, whatever the count, is taken to mean a license exists.
		If mdlGDatabase.gf_ExecuteQueryScalar(sSQL, Nothing, False) <> "" Then
			nLic = 1
		End If

		' The comparison ignores case and outer spaces, so changing "Acme " to "ACME" raises no
		' warning. The warning is also skipped when no name is stored yet or no license row
		' exists.
		If mdlGDecl.gs_CoName.Trim().ToUpper() <> txtCoName.Text.Trim().ToUpper() And mdlGDecl.gs_CoName.Trim() <> "" And nLic > 0 Then
			Dim sMsg As String
			sMsg = "By changing your company name, your license key will become void, and you will not be able" + vbLf
			sMsg += "to use " + My.Resources.ApplicationName + ". If you would like to change your company name, please contact a sales associate" + vbLf
			sMsg += "at " + My.Resources.CompanyName + " by either calling " + My.Resources.PhoneTollFree + " or by sending an email to " + My.Resources.EmailSales + "." + vbLf + vbLf
			sMsg += "If you have a different set of license and registration keys and would like to proceed with the " + vbLf
			sMsg += "company name change, then click Yes below. Otherwise, click No." + vbLf + vbLf + vbLf
			sMsg += "Are you sure you want to proceed with changing your company name?" + vbLf

			Dim n As DialogResult = MessageBox.Show(sMsg, My.Resources.ApplicationName, _
							MessageBoxButtons.YesNo, MessageBoxIcon.Question)

			' No cancels validation, which keeps focus in the box, and Undo reverts the last edit;
			' the flag ends True only when the user answers Yes.
			If n = DialogResult.No Then
				e.Cancel = True
				txtCoName.Undo()
				fb_UserChangedCoName = False
			Else
				fb_UserChangedCoName = True
			End If
		Else
			fb_UserChangedCoName = False
		End If

		Try
			' Text is reassigned only when there is a leading or trailing space; the trim runs
			' after the name check above, which compared trimmed values anyway.
			If txtCoName.Text.EndsWith(" ") Or txtCoName.Text.StartsWith(" ") Then
				txtCoName.Text = txtCoName.Text.Trim
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub txtCoState_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoState.Validating
		' The sender is late-bound as Object, so the uppercase conversion works for whichever text
		' control raised the event.
		sender.text = sender.text.toupper
    End Sub

    ''' <summary>
    ''' Stretches the whole source onto a new white 24-bit bitmap of exactly pImgWidth by pImgHeight
    ''' with bicubic interpolation. Aspect ratio is not kept, so a 200x100 source drawn at 96x96 is
    ''' squeezed horizontally. The Graphics is disposed here, and the returned bitmap belongs to the
    ''' caller.
    ''' </summary>
    Private Function ff_ShrinkLogoImage(ByVal pImgSource As Image, ByVal pImgWidth As Integer, ByVal pImgHeight As Integer) As Image
        Dim nSourceWidth As Integer
        Dim nSourceHeight As Integer
        Dim nSourceX As Integer
        Dim nSourceY As Integer
        Dim graphOBJ As Graphics
        Dim bmpTempPic As Bitmap
        Dim nDestWidth As Integer
        Dim nDestHeight As Integer
        Dim nDestY As Integer
        Dim nDestX As Integer

        nSourceWidth = pImgSource.Width
        nSourceHeight = pImgSource.Height
        nSourceX = 0
        nSourceY = 0
        nDestY = 0
        nDestX = 0
        nDestWidth = pImgWidth
        nDestHeight = pImgHeight

        bmpTempPic = New Bitmap(pImgWidth, pImgHeight, PixelFormat.Format24bppRgb)
        bmpTempPic.SetResolution(pImgWidth, pImgHeight)
        graphOBJ = Graphics.FromImage(bmpTempPic)
        ' The 24bpp format has no alpha channel, so this white fill is what shows through any
        ' transparent pixels in the source.
        graphOBJ.Clear(Color.White)

        graphOBJ.InterpolationMode = InterpolationMode.HighQualityBicubic
        graphOBJ.DrawImage(pImgSource, New Rectangle(nDestX, nDestY, nDestWidth, nDestHeight), New Rectangle(nSourceX, nSourceY, nSourceWidth, nSourceHeight), GraphicsUnit.Pixel)

        graphOBJ.Dispose()
        ff_ShrinkLogoImage = bmpTempPic
    End Function

    ''' <summary>
    ''' Lets the user pick a logo file, builds a resized copy, shows a 96x96 preview, and writes the
    ''' encoded bytes into the company row before updating the database.
    ''' </summary>
    Private Sub CmdChange_Click()
        Dim sFileOpenDialog As String
        Dim iFileOpenDialog_Handle As Integer
        Dim bytBuffer() As Byte
        Dim dsRel As DataRow

        Dim iVSBarOffset As Integer
        Dim iHSBarOffset As Integer

        ' An empty path means the dialog was cancelled or failed, so nothing changes.
        sFileOpenDialog = fp_OpenFile()
        If sFileOpenDialog = "" Then Exit Sub

        Try

            Dim curPic As Image
            Dim strType As String

            Dim newPic As Image

            curPic = Image.FromFile(sFileOpenDialog)

            ' Mid is 1-based and LastIndexOf is 0-based, so adding 2 starts just after the dot.
            ' For "C:\a\logo.bmp" the dot is at index 9, and Mid from position 11 gives "bmp".
            strType = Mid(sFileOpenDialog, sFileOpenDialog.LastIndexOf(".") + 2)

            Dim lType As Integer = curPic.Height
            Dim lT As Integer = curPic.Width

            ' Each offset is the pixel size minus 96. The target size below is the resolution plus
            ' this offset, so a 300x200 image at 96 dpi gives 96+204 by 96+104, which is 300x200.
            iHSBarOffset = curPic.Width - 96
            iVSBarOffset = curPic.Height - 96

            ' When the width is exactly 96 and the dpi is lower, for example 72, the offset
            ' becomes 96-72=24, so the target is 72+24=96 and matches the pixel width.
            If iHSBarOffset = 0 Then
                If curPic.HorizontalResolution < 96 Then
                    iHSBarOffset = CInt(curPic.Width - CSng(curPic.HorizontalResolution))
                End If
            End If

            If iVSBarOffset = 0 Then
                If curPic.VerticalResolution < 96 Then
                    iVSBarOffset = CInt(curPic.Height - CSng(curPic.VerticalResolution))
                End If
            End If

            ' newPic is the version that gets stored; its size matches the source only at 96 dpi
            ' or in the exactly-96-pixel case above.
            newPic = ff_ShrinkLogoImage(curPic, CInt(curPic.HorizontalResolution + iHSBarOffset), CInt(curPic.VerticalResolution + iVSBarOffset))

            Dim photoBytes As New IO.MemoryStream

            ' The on-screen preview is always 96x96, made by a second shrink of newPic.
            LogoPic.Image = ff_ShrinkLogoImage(newPic, 96, 96)

            ' Any extension other than BMP, including jpg, is encoded as JPEG.
            If UCase((strType)) = "BMP" Then
                newPic.Save(photoBytes, ImageFormat.Bmp)
            Else
                newPic.Save(photoBytes, ImageFormat.Jpeg)
            End If

            bytBuffer = photoBytes.ToArray()
            photoBytes.Close()
            newPic.Dispose()
            curPic.Dispose()

            ' The logo is written only when the dataset has pending added or modified rows or the
            ' table holds exactly one row; an existing first row is reused.
            If dsCompany.HasChanges(DataRowState.Added) Or dsCompany.HasChanges(DataRowState.Modified) Or f_dTable.Rows.Count = 1 Then
                If f_dTable.Rows.Count < 1 Then
                    dsRel = f_dTable.NewRow()
                Else
                    dsRel = f_dTable.Rows(0)
                End If

                With dsRel
                    .BeginEdit()
                    dsRel("CompanyLogo") = bytBuffer
                    .EndEdit()
                End With
            End If

            ' Update writes every pending change in the "Comp" table, so unsaved edits to other
            ' company fields are saved along with the logo.
            dAdapterCo.Update(dsCompany, "Comp")

            lblLogoFiller.Visible = False

            Application.DoEvents()

            TB.Tools("kRemove").SharedProps.Enabled = True

        Catch wEx As OutOfMemoryException
            MessageBox.Show("Please Select the correct Picture", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or Nothing when the dialog is cancelled; the caller's comparison
    ''' with "" treats Nothing as empty.
    ''' </summary>
    Private Function fp_OpenFile(Optional ByVal defType As Integer = 0) As String
        Const FILE_OPEN_TITLE As String = "Select Company Logo"
        Dim sImgPath As String

        sImgPath = AppPath & "\Misc"

        Try
            ' The dialog belongs to the main form and is shared, so filter, title and folder are
            ' set again on every call.
            With frmMain.DefInstance.diaFileOpen

                'Set filter strings
                .Filter = "Windows Bitmap (*.bmp)|*.bmp|JPEG Compressed Image (*.jpg)|*.jpg"
                .FilterIndex = 1

                'Display the Open Dialog
                .Title = FILE_OPEN_TITLE
                .InitialDirectory = sImgPath
                .CheckFileExists = True
                .ShowReadOnly = False
                .Multiselect = False
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    fp_OpenFile = .FileName
                End If
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Function

    ''' <summary>
    ''' Shows the report picker tagged with this form, reads the chosen path from
    ''' gs_SelectedRptPath, and previews that report.
    ''' </summary>
    Private Sub cmdPrint_Click()

        Cursor.Current = Cursors.WaitCursor
        Try

            Dim selFrm As frmSelectReport
            Dim sFinalReportPath As String

            Try

                selFrm = New frmSelectReport
                With selFrm
                    .fs_CallingForm = "FRMCOMPANY"
                    .ShowDialog()
                End With
                selFrm = Nothing
                ' An empty selection exits early; the outer Finally still runs, so the cursor is
                ' restored either way.
                If gs_SelectedRptPath <> "" Then
                    sFinalReportPath = gs_SelectedRptPath
                Else
                    Exit Sub
                End If

                ' Single-element arrays are passed only to fill the print routine's required array
                ' parameters.
                Dim v_SFArch(0) As String
                Dim v_ReportData(0) As String

                gp_PrintReport("PV", sFinalReportPath, "", 0, v_SFArch, v_ReportData, "", False, "", False, Nothing, False, False, "")

            Catch ex As Exception
                gp_ExceptionHandler(ex, False, False)
            End Try

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Clears the stored logo by writing DBNull to the first row and saving, then shows the
    ''' placeholder label again.
    ''' </summary>
    Private Sub cmdRemove_Click()
        Dim dsRel As DataRow

        If f_dTable.Rows.Count < 1 Then
            dsRel = f_dTable.NewRow()
        Else
            dsRel = f_dTable.Rows(0)
        End If

        ' If the update throws, the empty Catch leaves the picture, placeholder and Remove tool as
        ' they were.
        Try
            With dsRel
                .BeginEdit()
                dsRel("CompanyLogo") = DBNull.Value
                .EndEdit()
            End With

            dAdapterCo.Update(dsCompany, "Comp")
            LogoPic.Image = Nothing
            lblLogoFiller.Visible = True
            lblLogoFiller.BringToFront()
            TB.Tools("kRemove").SharedProps.Enabled = False
            Application.DoEvents()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Method : Controls "

    ''' <summary>
    ''' Shared by both tax boxes: leaving one with blank or non-numeric text resets it to "0".
    ''' </summary>
    Private Sub MainServiceTax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainServiceTax.Leave, MainExpenseTax.Leave
        If Not IsNumeric(CType(sender, System.Windows.Forms.TextBox).Text.Trim) Then CType(sender, System.Windows.Forms.TextBox).Text = "0"
    End Sub

    ''' <summary>
    ''' Handles clicks on the placeholder label shown when there is no logo, and opens the same
    ''' picker as the Add tool only when updates are allowed.
    ''' </summary>
    Private Sub LogoPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLogoFiller.Click
        If fbAllowUpdate = True Then
            CmdChange_Click()
        End If
    End Sub

    ''' <summary>
    ''' Maps each box to its index in gs_Company_CusLabelsType and validates the text against that
    ''' type. Blank text is always accepted, and a name with no match leaves pos at 0.
    ''' </summary>
    Private Sub txtOther1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOther1.Validating, txtOther2.Validating, txtOther3.Validating, txtOther5.Validating, txtOther4.Validating
        Dim pos As Byte
        Dim sCtl As TextBox

        sCtl = CType(sender, System.Windows.Forms.TextBox)

        If sCtl.Text.Trim = "" Then Exit Sub

        Select Case sCtl.Name.ToUpper()
            Case "TXTOTHER1"
                pos = 0
            Case "TXTOTHER2"
                pos = 1
            Case "TXTOTHER3"
                pos = 2
            Case "TXTOTHER4"
                pos = 3
            Case "TXTOTHER5"
                pos = 4
        End Select

        'User should be ensure that data written to Company infromation label on invoice form based on its defined data
        'type in custom labels screen - Init().
        Select Case gs_Company_CusLabelsType(pos).ToUpper
            Case "NUMERIC"
                If Not IsNumeric(sCtl.Text.Trim()) Then
                    System.Windows.Forms.MessageBox.Show("Please enter a valid Numeric Value in this box." & System.Convert.ToChar(13) & "You can also change its Type in the Custom Labels.", _
                                My.Resources.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, _
                                System.Windows.Forms.MessageBoxIcon.Information)
                    sCtl.SelectAll()
                    e.Cancel = True
                End If
            Case "DATE"
                If Not IsDate(sCtl.Text.Trim()) Then
                    System.Windows.Forms.MessageBox.Show("Please enter a valid Date in this box." & System.Convert.ToChar(13) & "You can also change its Type in the Custom labels.", _
                                My.Resources.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, _
                                System.Windows.Forms.MessageBoxIcon.Information)
                    sCtl.SelectAll()
                    e.Cancel = True
                End If
            Case "CURRENCY"
                Try
                    ' The Currency number style accepts symbols, signs and group separators, so in
                    ' a US culture "$1,234.5" parses to 1234.5 and is then shown as "$1,234.50".
                    sCtl.Text = System.Convert.ToString(Double.Parse(sCtl.Text.Trim(), System.Globalization.NumberStyles.Currency))
                    sCtl.Text = Format(sCtl.Text.Trim(), "Currency")
                Catch wEx As Exception
                    System.Windows.Forms.MessageBox.Show("Please enter a valid Currency Value in this box." & System.Convert.ToChar(13) & "You can also change its Type in the Custom labels.", _
                                 My.Resources.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, _
                                 System.Windows.Forms.MessageBoxIcon.Information)
                    sCtl.SelectAll()
                    e.Cancel = True
                End Try
        End Select
    End Sub

#End Region

#Region " Method : TB Related "

    Private Sub SSTab1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles SSTab1.SelectedTabChanged
        'Decide toolbar display
        With TB
            ' Tabs are found by key; Remove is enabled only while a logo is displayed, and
            ' otherwise keeps its current state.
            If SSTab1.SelectedTab Is SSTab1.Tabs("General") Then
                .Tools("kValidate").SharedProps.Enabled = False
                .Tools("kBQRegistration").SharedProps.Enabled = False
                If LogoPic.Image IsNot Nothing Then .Tools("kRemove").SharedProps.Enabled = fbAllowUpdate
                .Tools("kAdd").SharedProps.Enabled = fbAllowUpdate
                .Tools("kSave").SharedProps.Enabled = fbAllowUpdate
            ElseIf SSTab1.SelectedTab Is SSTab1.Tabs("Licenses") Then
                .Tools("kValidate").SharedProps.Enabled = fbAllowUpdate
                .Tools("kRemove").SharedProps.Enabled = False
                .Tools("kAdd").SharedProps.Enabled = False
				.Tools("kBQRegistration").SharedProps.Enabled = True
				.Tools("kSave").SharedProps.Enabled = False
			End If
		End With
	End Sub

	''' <summary>
	''' Sends each toolbar key to its handler; unknown keys are ignored.
	''' </summary>
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		Select Case e.Tool.Key
			Case "kHelp"
				cmdHelp_Click()
			Case "kPrint"
				cmdPrint_Click()
			Case "kSave"
				cmdUpdate_Click()
			Case "kClose"
				cmdClose_Click()
			Case "kAdd"
				CmdChange_Click()
			Case "kRemove"
				cmdRemove_Click()
			Case "kValidate"
				cmdValidate_Click()
			Case "kBQRegistration"
				With frmMain.DefInstance
					' Registration reuses the main form's menu handler by building a click event
					' for its help-register tool.
					.mnuFile(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(.MainMenu.Tools("mnuHelpRegister"), Nothing))
				End With
		End Select

	End Sub

#End Region

#Region " Method : Main Menu "

	Private Sub mnuHowDoI1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click, mnuHowDoI3.Click, mnuHowDoI5.Click, mnuHowDoI6.Click, mnuHowDoI7.Click, mnuHowDoI9.Click, mnuHowDoI8.Click, mnuHowDoI4.Click
		Dim nHelpID As Short = 0

		' Matching is on the menu caption, and some captions are built at run time from the custom
		' label and the application name. Any caption that matches none of the cases leaves the
		' help ID at 0.
		Select Case (CType(sender, System.Windows.Forms.MenuItem)).Text
			Case "Backup and Restore Database"
				nHelpID = 90
			Case "Change " & gs_Company_CusLabels(0) & " name and/or user count"
				nHelpID = 149
			Case "Compute taxes"
				nHelpID = 94
			Case "Get started in " & My.Resources.ApplicationName
				nHelpID = 203
			Case "Activate " & My.Resources.ApplicationName
				nHelpID = 45
			Case "Use calendars"
				nHelpID = 284
			Case "Create New Company Database"
				nHelpID = 360
			Case "Change Labels"
				nHelpID = 338
			Case "Setup " & My.Resources.ApplicationName & " users"
				nHelpID = 348
		End Select

		Try
			gp_ShowHelp(nHelpID, Me)
		Catch ex As Exception

		End Try


	End Sub

#End Region

#Region " Method : LinkLabel "

	Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
		' The menu opens at offset (3,15) from the link label's top-left corner, just below its
		' text.
		cmnuHowDoI.Show(llblHowDoI, New Point(3, 15))
	End Sub

#End Region

#Region " GridLic Events "

	Private Sub gridLic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLic.KeyPress
		Try
			' Only in the second column of the first band is a typed letter O, upper or lower
			' case, swapped for a zero. When there is no active cell, the resulting exception is
			' swallowed.
			If gridLic.ActiveCell.Column.Equals(gridLic.DisplayLayout.Bands(0).Columns(1)) Then
				If e.KeyChar = "O" Or e.KeyChar = "o" Then
					e.KeyChar = "0"
				End If
			End If
		Catch ex As Exception

		End Try

	End Sub

#End Region

#Region " Textbox Related Events "

	''' <summary>
	''' The hand cursor shows only while Ctrl is held and the box has text; KeyUp sets the cursor
	''' back.
	''' </summary>
	Private Sub txtCoEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoEmail.KeyDown
		'Following added for v4.1.0, this function changes the cursor each time control is pressed and previous event is
		'the url is keypressed
		If e.Control = True And txtCoEmail.Text.Trim <> "" Then
			txtCoEmail.Cursor = Cursors.Hand
		End If
	End Sub

	''' <summary>
	''' The I-beam cursor is restored as soon as a key is released without Ctrl held.
	''' </summary>
	Private Sub txtCoEmail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoEmail.KeyUp
		'Following added for v4.1.0, this function changes the cursor each time control is pressed and previous event is
		'the url is keypressed
		If e.Control = False Then txtCoEmail.Cursor = Cursors.IBeam

	End Sub

	''' <summary>
	''' Same Ctrl-held hand cursor as the email box, here for the URL box that opens on
	''' double-click.
	''' </summary>
	Private Sub txtCoURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoURL.KeyDown
		'Following added for v4.1.0, this function changes the cursor each time control is pressed and previous event is
		'the url is keypressed
		If e.Control = True And txtCoURL.Text.Trim <> "" Then
			txtCoURL.Cursor = Cursors.Hand
		End If

	End Sub

	''' <summary>
	''' Restores the text cursor once Ctrl is no longer held.
	''' </summary>
	Private Sub txtCoURL_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoURL.KeyUp
		'Following added for v4.1.0, this function changes the cursor each time control is pressed and previous event is
		'the url is keypressed
		If e.Control = False Then
			txtCoURL.Cursor = Cursors.IBeam
		End If

	End Sub

#End Region

End Class
