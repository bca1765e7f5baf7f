' Handles the events of the company settings form: checking a license key and recording it in
' BQLicense, loading, saving and closing the form, setting up the license grid, applying custom
' labels and input masks, and applying company security flags. The validate handler calls
' gf_ValidateLicenseKey and then reads gvi_NumOfPaidUsers and gs_ProdFlavor, and the flavor text
' also depends on gb_HasAPLicense, which that handler sets. Company and license rows live in
' dsCompany's "Comp" and "Lic" tables and are written through dAdapterCo and dAdapterLic. Load
' starts BQInstrument usage tracking and the FormClosed handler ends it, after saving window and
' grid layout and releasing the data objects.
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tries the key against product codes in a fixed order: the base code plus "AE", "AP" and "AB"
    ''' (these set gb_HasAPLicense True), then "E", "P" and "B" (these set it False), then "L". The
    ''' first match wins, and the licensed flag skips every later check. For example, if "AE" fails
    ''' and "AP" passes, ProdCode becomes base &amp; "P" and gb_HasAPLicense is True.
    ''' </summary>
    Private Sub cmdValidate_Click()
        Dim licensed As Boolean = False
        Dim nout As String
        Dim ProdCode As String = My.Resources.ProductCode

        ' The uppercased text is what every check below receives and what is written to BQLicense.
        txtLicKey.Text = txtLicKey.Text.ToUpper 'always make sure lic key is uppercase

        'Validate licensing - if valid, exit, else find which product is being licensed
        If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "AE", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
            ' A key that validates with zero paid users ends the handler at once, with no message
            ' and no database write, and no later suffix is tried.
            nout = CStr(gvi_NumOfPaidUsers)
            If nout = "0" Then
                nout = "0"
                Exit Sub
            Else
                licensed = True
                ' gb_HasAPLicense is what makes fp_FlavorDesc add " Plus" to the flavor name.
                gb_HasAPLicense = True
                ' Only the last letter is appended, so an "AE" key and an "E" key both update the
                ' BQLicense row whose ProductCode is base & "E".
                ProdCode = ProdCode & "E"
                fb_UserChangedCoName = False
            End If
        End If

        If Not licensed Then
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "AP", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = True
                    ProdCode = ProdCode & "P"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        If Not licensed Then
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "AB", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = True
                    ProdCode = ProdCode & "B"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        If Not licensed Then
            ' From here on a match sets gb_HasAPLicense False, which replaces any value left by an
            ' earlier validation.
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "E", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = False
                    ProdCode = ProdCode & "E"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        If Not licensed Then
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "P", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = False
                    ProdCode = ProdCode & "P"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        If Not licensed Then
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "B", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = False
                    ProdCode = ProdCode & "B"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        'Lite Versions
        If Not licensed Then
            ' A Lite match shows as "Lite" with no " Plus", because fp_FlavorDesc ignores
            ' gb_HasAPLicense for that flavor.
            If gf_ValidateLicenseKey(txtCoName.Text.Trim, ProdCode & "L", My.Resources.ApplicationName, My.Resources.ProductAppendCode, txtLicKey.Text) Then
                nout = CStr(gvi_NumOfPaidUsers)
                If nout = "0" Then
                    nout = "0"
                    Exit Sub
                Else
                    licensed = True
                    gb_HasAPLicense = False
                    ProdCode = ProdCode & "L"
                    fb_UserChangedCoName = False
                End If
            End If
        End If

        ' On success the labels are filled from the values the validation produced, and then
        ' BQLicense is rewritten in two steps.
        If licensed Then
            lblNoOfUsers.Text = CStr(gvi_NumOfPaidUsers)
            lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
            nout = "This license key is valid for " & CStr(gvi_NumOfPaidUsers) & " users."

            'delete any previous/existing License record in BQLicense
            If True Then
                ' Clears the key, count and date on every row whose ProductCode starts with the
                ' base code, so after the next update only the matched product's row holds a key.
                Dim sSQL As String = "Update BQLicense Set LicKey= NULL, NumofUsers = NULL, LastUpdated = NULL Where ProductCode Like '" + My.Resources.ProductCode + "%';"
                gf_ExecuteQuery(sSQL, cnGlobal)
            End If
            'now add it to BQLicense to ensure all spawned products can not use this
            If True Then
                Dim sSQL As String
                Dim sMinDate As String

                ' Both branches take the current time in UTC. The SQL provider gets a quoted
                ' literal and any other provider gets a #-delimited literal from MakeUSDATE.
                If gs_DataProvider.ToUpper = "SQL" Then
                    sMinDate = "'" & FormatDateTime(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now), DateFormat.GeneralDate) & "'"
                Else
                    sMinDate = "#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now), False) & "#"
                End If

                ' Doubling single quotes keeps a quote in the key from ending the string literal
                ' early. The row is matched on the exact ProdCode built above.
                sSQL = "Update BQLicense Set LicKey='" + txtLicKey.Text.Replace("'", "''") + "', NumofUsers = '" + CStr(gvi_NumOfPaidUsers) + "', LastUpdated = " + sMinDate + _
                    " Where ProductCode = '" + ProdCode + "';"
                gf_ExecuteQuery(sSQL, cnGlobal)
            End If

        Else
            ' Reached only when no suffix validated. It points the user to the File menu utility
            ' for add-on keys.
            nout = My.Resources.ApplicationName & " cannot validate the license key for the" & vbLf
            nout = nout & "selected product. If this key belongs to a " & My.Resources.ApplicationName & vbLf
            nout = nout & "add-on, please run the License & User Management utility" & vbLf
            nout = nout & "located in the File menu and verify the keys from there." & vbLf & vbLf
        End If

        ' Shown for both the valid and the invalid result, but never after a zero-user exit.
        MessageBox.Show(nout, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Maps a flavor code to display text. For example, "PRO" with gb_HasAPLicense True gives
    ''' "Professional Plus", and "PRO" with it False gives "Professional", because the unset sPlus
    ''' concatenates as empty. "LITE" always gives "Lite", and an unknown code gives "".
    ''' </summary>
    Function fp_FlavorDesc(ByVal ProdFlavor As String) As String
        Dim sOut As String
        Dim sPlus As String

        If gb_HasAPLicense Then
            sPlus = " Plus"
        End If
        If ProdFlavor = "ENT" Then
            sOut = "Enterprise" & sPlus
        ElseIf ProdFlavor = "PRO" Then
            sOut = "Professional" & sPlus
        ElseIf ProdFlavor = "BAS" Then
            sOut = "Basic" & sPlus
        ElseIf ProdFlavor = "LITE" Then
            sOut = "Lite"
        Else
            sOut = ""
        End If
        Return sOut

    End Function

    ''' <summary>
    ''' Position is saved only in Normal state, a Maximized window stores State "2", and a minimized
    ''' window saves neither. Grid widths, row height and column positions are saved only when the
    ''' grid has rows.
    ''' </summary>
    Private Sub frmCompany_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.DoEvents()
        'this is needed to ensure show reports does not crash when it comes back
        Visible = False

        If WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)
        ElseIf WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
        End If
        gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        If gridLic.Rows.Count > 0 Then
            gp_RegistrySetColWidths(Me, gridLic, CShort(CInt(gridLic.DisplayLayout.Bands(0).Columns.Count) - 1)) 'get/set column positions & widths
            gp_RegistrySetRowHeight(Me, gridLic)
            gp_RegistrySetColPos(Me, gridLic, 4)
        End If

        Try
            dAdapterCo = Nothing
            dAdapterLic = Nothing
            cmdBldr = Nothing
            cmdBldrLic = Nothing
            dsCompany = Nothing
            ' Clearing DefInstance makes the next use of the form build a fresh instance instead
            ' of reusing this closed one.
            DefInstance = Nothing


        Catch ex As Exception

        Finally
            ' In Finally, so the confirm-message call and the end of usage tracking run even if
            ' releasing the objects throws.
            gp_ShowConfirmMessage("", False, True)

            'track the end of usage in BQInstrument
            If objBQInstrumentGlobal IsNot Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Columns 0 to 2 are addressed by position, so the column order of the "Lic" table must stay
    ''' product code, key, users. LastUpdated is hidden by name. Deleting rows and moving columns
    ''' are turned off.
    ''' </summary>
    Private Sub gridLic_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridLic.InitializeLayout
        Dim layout As Infragistics.Win.UltraWinGrid.UltraGridLayout = e.Layout
        Dim ly As Infragistics.Win.UltraWinGrid.UltraGridBand = layout.Bands(0)
        With layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        End With

        With ly

            .Columns.Item("LastUpdated").Hidden = True

            .Columns.Item(0).Header.Caption = "Product Code"
            .Columns.Item(0).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            .Columns.Item(1).Header.Caption = "License Key"
            .Columns.Item(1).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns.Item(1).Width = 325
            ' The ">" uppercases what is typed. IncludeBoth keeps the hyphen literals in the
            ' stored value, on the clipboard and in the display, so saved keys carry their dashes.
            .Columns.Item(1).MaskInput = ">AAAA-AAAA-AAAA-AAAA"
            .Columns.Item(1).MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
            .Columns.Item(1).MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
            .Columns.Item(1).MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth

            .Columns.Item(2).Header.Caption = "Users"
            .Columns.Item(2).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns.Item(2).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        End With

        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' Together with the ColumnChanging handler, this wraps each single column change in BeginEdit
    ''' and EndEdit, committing the value to the row at once instead of leaving it as a pending
    ''' edit.
    ''' </summary>
    Private Sub f_dTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_dTable.ColumnChanged
        e.Row.EndEdit()
    End Sub

    Private Sub f_dTable_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_dTable.ColumnChanging
        e.Row.BeginEdit()
    End Sub

    ''' <summary>
    ''' Slot 0 holds the company term used in the caption, the tooltips and the menu text. Slots
    ''' 1–7, 13, 14 and 16 replace label text and add a colon, and slots 8–12 and 17 replace input
    ''' masks. A blank slot keeps the designer default, and mask slots are also skipped when
    ''' Nothing.
    ''' </summary>
    Private Sub fp_DisplayCustomLabels()
        Dim Ex As Exception

        Try

            gp_GetCompanyCustomLabel()

            If Not gs_Company_CusLabels(0).Trim = "" Then
                Me.Text = gs_Company_CusLabels(0)
                With TB
                    .Tools("kPrint").SharedProps.ToolTipText = "Print " & gs_Company_CusLabels(0) & " information"
                    .Tools("kClose").SharedProps.ToolTipText = "Close " & gs_Company_CusLabels(0) & " screen"
                End With

            End If

            If Not gs_Company_CusLabels(1).Trim = "" Then lblOther1.Text = gs_Company_CusLabels(1) & ":"

            If Not gs_Company_CusLabels(2).Trim = "" Then lblOther2.Text = gs_Company_CusLabels(2) & ":"

            If Not gs_Company_CusLabels(3).Trim = "" Then lblOther3.Text = gs_Company_CusLabels(3) & ":"

            If Not gs_Company_CusLabels(4).Trim = "" Then lblOther4.Text = gs_Company_CusLabels(4) & ":"

            If Not gs_Company_CusLabels(5).Trim = "" Then lblOther5.Text = gs_Company_CusLabels(5) & ":"

            If Not gs_Company_CusLabels(6).Trim = "" Then lblState.Text = gs_Company_CusLabels(6) & ":"

            If Not gs_Company_CusLabels(7).Trim = "" Then lblZip.Text = gs_Company_CusLabels(7) & ":"

            If Not gs_Company_CusLabels(8) Is Nothing AndAlso Not gs_Company_CusLabels(8).Trim = "" Then mskCoEmployerID.InputMask = gs_Company_CusLabels(8)

            If Not gs_Company_CusLabels(9) Is Nothing AndAlso Not gs_Company_CusLabels(9).Trim = "" Then txtCoZip.InputMask = gs_Company_CusLabels(9)

            If Not gs_Company_CusLabels(10) Is Nothing AndAlso Not gs_Company_CusLabels(10).Trim = "" Then txtCoState.InputMask = gs_Company_CusLabels(10)

            If Not gs_Company_CusLabels(11) Is Nothing AndAlso Not gs_Company_CusLabels(11).Trim = "" Then mskCoPhone.InputMask = gs_Company_CusLabels(11)

            If Not gs_Company_CusLabels(12) Is Nothing AndAlso Not gs_Company_CusLabels(12).Trim = "" Then mskCoFax.InputMask = gs_Company_CusLabels(12)

            If Not gs_Company_CusLabels(13).Trim = "" Then Label15.Text = gs_Company_CusLabels(13) & ":"

            If Not gs_Company_CusLabels(14).Trim = "" Then Label16.Text = gs_Company_CusLabels(14) & ":"

            If Not gs_Company_CusLabels(16).Trim = "" Then lblCoTaxID.Text = gs_Company_CusLabels(16) & ":"

            If Not gs_Company_CusLabels(17) Is Nothing AndAlso Not gs_Company_CusLabels(17).Trim = "" Then mskCoTaxID.InputMask = gs_Company_CusLabels(17)

            ' Set without a blank check, so with an empty slot 0 the text reads "Change  name
            ' and/or user count".
            mnuHowDoI2.Text = ("Change " & gs_Company_CusLabels(0) & " name and/or user count")


        Catch Ex
            ' An exception here leaves the labels already set in place and the rest unchanged.
            gp_ExceptionHandler(Ex, False, False)
        End Try

    End Sub

    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nout As String
        Dim ExpSQL As String
        Try

            ' The tip and help are shown only when no company row exists yet, the form is visible
            ' and the user has update rights (gi_CompanySec(1) = 1).
            If dsCompany.Tables("Comp").Rows.Count < 1 And Visible Then

                If gi_CompanySec(1) = 1 Then
                    nout = "Prior to adding your company information, it is" & vbLf
                    nout = nout & "recommended that you review the Help file and" & vbLf
                    nout = nout & "understand the purpose of each field." & vbLf & vbLf
                    MessageBox.Show(nout, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cmdHelp_Click()
                End If

            End If

            Me.Tag = gs_Company_CusLabels(0)

            ExpSQL = "SELECT ClosingDate FROM Company"
            ' When the stored ClosingDate is empty, a fixed default is put in the bound picker and
            ' written straight back through dAdapterCo, so later reads find a value.
            If gf_ExecuteQueryScalar(ExpSQL, Nothing, False) = "" Then
                dtpClosingDate.Value = CDate("01/01/1900")
                dAdapterCo.Update(dsCompany, "Comp")
            End If

            ' With no logo image, the filler label covers the logo area and removal is disabled.
            If LogoPic.Image Is Nothing Then
                lblLogoFiller.Visible = True
                lblLogoFiller.BringToFront()

                'remove the remove button when nothing is there to remove
                TB.Tools("kRemove").SharedProps.Enabled = False

            End If

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, False)
        End Try

        'track the start of usage in BQInstrument
        If objBQInstrumentGlobal IsNot Nothing Then
            ' Outside the Try, so usage tracking starts even when an earlier step failed.
            ' FormClosed ends it.
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Each committed grid row is written to the database at once through dAdapterLic. The Finally
    ''' restores the cursor whether or not the update fails.
    ''' </summary>
    Private Sub gridLic_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridLic.AfterRowUpdate
        Cursor.Current = Cursors.WaitCursor

        Try
            dAdapterLic.Update(dsCompany.Tables("Lic"))

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, False)

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub gridLic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridLic.KeyDown
        'don't process if no cell is active
        If gridLic.ActiveCell Is Nothing Then Exit Sub

        Try
            With gridLic
                If .ActiveRow Is .GetRow(ChildRow.Last) _
                    And (e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter) _
                    AndAlso .ActiveCell.Column.Index = _
                    .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then

                End If
            End With

            ' Key handling is passed to gp_GridNavigation, and any exception from it is discarded.
            gp_GridNavigation(sender, e)

        Catch Ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' With security on, every user except SUPERVISOR is limited by gi_CompanySec. A 0 in slot 0
    ''' shows the permissions message and throws CustomException, so the caller must stop opening
    ''' the form. A 0 in slot 1 makes the form read-only by disabling the grid, the save, validate,
    ''' add and remove tools, and GroupBox1. Otherwise, or with security off, both flags are True.
    ''' </summary>
    Private Sub fp_SetCompSecurity()

        If gb_SecurityOn Then
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                fbAllowRead = True
                If gi_CompanySec(0) = 0 Then
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    fbAllowRead = False
                    Throw New CustomException
                Else
                    fbAllowRead = True
                End If

                If gi_CompanySec(1) = 0 Then
                    'disable all insert and update abilities
                    gridLic.Enabled = False
                    fbAllowUpdate = False
                    With TB
                        .Tools("kSave").SharedProps.Enabled = False
                        .Tools("kValidate").SharedProps.Enabled = False
                        .Tools("kAdd").SharedProps.Enabled = False
                        .Tools("kRemove").SharedProps.Enabled = False
                    End With
                    GroupBox1.Enabled = False
                Else
                    fbAllowUpdate = True
                End If

            Else
                fbAllowRead = True
                fbAllowUpdate = True
            End If

        Else

            fbAllowRead = True
            fbAllowUpdate = True

        End If

        ' Not reached when the read check throws.
        gp_HideToolBarTools(TB)

    End Sub

    Private Sub frmCompany_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A blank company name cancels the close and returns focus to the name box.
        If txtCoName.Text.Trim = "" Then
            MessageBox.Show("Company Name cannot be blank", "Incomplete Entry", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCoName.Focus()
            e.Cancel = True
        Else

            Try

                ' Pushes the focused bound control's pending value into dsCompany so that
                ' HasChanges below can see it.
                If Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.DataBindings.Count > 0 Then Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()

                ' Because And binds before Or, added rows always prompt, while modified rows
                ' prompt only when gi_CompanySec(1) = 1.
                If dsCompany.HasChanges(DataRowState.Added) Or dsCompany.HasChanges(DataRowState.Modified) And gi_CompanySec(1) = 1 Then

                    Dim nout As String = "Would you like to Save the changes?" & vbLf

                    If MessageBox.Show(nout, My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Answering No closes the form without saving the changes.
                        cmdUpdate_Click()
                    End If
                End If

            Catch ex As Exception
                gp_ExceptionHandler(ex, False, False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Entering the field always overwrites it with one year after the begin date, minus one day. A
    ''' year beginning on the first of a month therefore ends on the last day of the month before,
    ''' one year later.
    ''' </summary>
    Private Sub txtCoFYEndDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoFYEndDate.Enter
        'set the date to one year from the start of the fiscal year
        txtCoFYEndDate.Value = DateAdd(DateInterval.Year, 1, txtCoFYBeginDate.Value)
        'now get rid of one day
        txtCoFYEndDate.Value = DateAdd(DateInterval.Day, -1, txtCoFYEndDate.Value)
    End Sub
End Class
