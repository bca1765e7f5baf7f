' Loads, shows and saves the single company record and shows the license key on the company
' screen. subInitializeForm drives the load: it applies stored layout and security, fills the
' shared dsCompany with a schema table "CompSch" and the data tables "Comp" and "Lic", sets box
' lengths from the schema, binds the controls through fp_BindControls and fills the license fields
' through fp_ReadLic. cmdUpdate_Click checks the name, commits pending edits, copies the boxes
' into row 0 (or a new row) through fp_AsssignFieldValues and writes it back through dAdapterCo.
' It then refreshes the global company values. DefInstance hands out one shared form instance,
' gated by fbAllowRead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    'Description: to initialize the form Company
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************

    Private Sub subInitializeForm()

        ' The wait cursor stays up for the whole load; the Finally block puts the default cursor
        ' back even when a step throws.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me
                ' Position goes first so the form is placed before the slower data loading below.
                mdlGProc.gp_SetFormPosition(Me, 0, 0, False, False)

                ' The toolbar is docked at the top only when the saved setting for this form is
                ' "1"; the default "0" leaves the designer's dock.
                If GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
                    Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
                End If

                'To Set Security
                GetRegistrySettings.gp_GetPreferences(Me.Name, Me.gridLic, Me.gridLic.DisplayLayout.Bands(0).Columns.Count, False, False)

                ' DoEvents calls here and below let the form repaint between the slower loading
                ' steps.
                Application.DoEvents()

                ' Security is checked before any data is read; a CustomException from it closes
                ' the form and skips every later step, so no data is loaded.
                Try
                    fp_SetCompSecurity()
                Catch tempCustomException As CustomException
                    Me.Close()
                    Exit Sub
                End Try

                ' Custom labels are applied before binding, so the bound controls already carry
                ' their final captions.
                fp_DisplayCustomLabels()

                'open 
                dAdapterCo = New OleDbDataAdapter("Select * from Company", cnGlobal)
                ' The command builder generates the INSERT/UPDATE/DELETE that dAdapterCo.Update in
                ' cmdUpdate_Click relies on; it needs the key columns that the fill below brings
                ' in.
                cmdBldr = New OleDbCommandBuilder(dAdapterCo)
                ' OverwriteChanges makes the generated UPDATE match the row by key only, so a save
                ' replaces whatever another user wrote to the company row in the meantime.
                cmdBldr.ConflictOption = ConflictOption.OverwriteChanges

                With dAdapterCo
                    ' FillSchema puts an empty "CompSch" table, carrying column lengths and keys,
                    ' into the dataset; fp_SetMaxLength reads the lengths from it.
                    .FillSchema(dsCompany, SchemaType.Source, "CompSch")
                    ' AddWithKey makes the data fill carry the primary key too, which the command
                    ' builder's generated UPDATE needs.
                    .MissingSchemaAction = MissingSchemaAction.AddWithKey
                    ' "Comp" is expected to hold at most one row; row 0 is the company that the
                    ' form shows and saves.
                    .Fill(dsCompany, "Comp")
                End With

                Application.DoEvents()

                'Set the "table"
                f_dTable = dsCompany.Tables("Comp")

                Application.DoEvents()

                ' Lengths are set before binding, so a bound value cannot be edited past the
                ' column width from the start.
                fp_SetMaxLength()

                '* Bind the form
                Application.DoEvents()

                'Bind the form to the dataset
                fp_BindControls()

                'open License info
                dAdapterLic = New OleDbDataAdapter("SELECT * FROM BQLicense", cnGlobal)
                ' A command builder is kept for the license adapter as well; this method only
                ' fills through it.
                cmdBldrLic = New OleDbCommandBuilder(dAdapterLic)

                ' The license rows go into the same dataset under "Lic", beside "Comp".
                dAdapterLic.Fill(dsCompany, "Lic")

                'Bind the grid to dataset
                gridLic.DataSource = dsCompany.Tables("Lic")

                ' fp_ReadLic runs after the grid is filled and fills the key, user count and
                ' edition labels on the form.
                fp_ReadLic()

                ' Enter moves from cell to cell in the license grid instead of committing the
                ' whole row.
                gp_MakeEnterActLikeTab(gridLic)

                gp_SetTabs(SSTab1)

                ' The five "Other" boxes are the custom fields; their captions and visibility come
                ' from settings for this form.
                gp_RedoCustomFieldsUI(Me.Name, New System.Windows.Forms.Control() {txtOther1, txtOther2, txtOther3, txtOther4, txtOther5}, True)

            End With '
        Catch ex As Exception
            ' Any other failure during the load is reported and the form stays open, possibly only
            ' partly filled.
            gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    'Description: To get the licence key which belongs to the product and show it on the form
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Sub fp_ReadLic()

        ' Two passes: the newest license row for this product first, and a scan of all four
        ' edition codes only when that finds nothing.
        Dim vlsSql As String
        Dim vlCommand As OleDbCommand
        Dim vlDataReader As OleDbDataReader

        'database select statement
        vlsSql = "SELECT LicKey, NumofUsers FROM BQlicense WHERE LastUpdated = " & _
                 "(Select Max(LastUpdated) from BQlicense WHERE ProductCode Like '" & My.Resources.ProductCode & "%');"
        ' The outer WHERE matches on LastUpdated alone, so any BQlicense row with the newest
        ' timestamp among this product's rows can be the one read; only the first row returned is
        ' used.
        vlCommand = New OleDbCommand(vlsSql, cnGlobal)
        vlDataReader = vlCommand.ExecuteReader

        If vlDataReader.HasRows = True Then
            vlDataReader.Read()
            txtLicKey.Text = vlDataReader.Item("LicKey") & ""
            ' The user count comes from the global gvi_NumOfPaidUsers, not from the NumofUsers
            ' column that the query selects.
            lblNoOfUsers.Text = gvi_NumOfPaidUsers
            lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
            ' The reader is closed before the early exit, because the shared connection cannot run
            ' another command while it is open.
            vlDataReader.Close()
            Exit Sub
        End If

        ' Nothing was found for this product, so the fields are cleared before the fallback scan
        ' fills them.
        txtLicKey.Text = ""
        lblNoOfUsers.Text = ""
        lblFlavor.Text = ""
        vlDataReader.Close()

        ' The fallback query takes every row for the four edition codes whose key is neither NULL
        ' nor empty.
        vlsSql = "SELECT LicKey, NumofUsers FROM BQlicense WHERE (ProductCode = 'BQ2011E' OR ProductCode = 'BQ2011P' "
        vlsSql = vlsSql & "OR ProductCode = 'BQ2011B' OR ProductCode = 'BQ2011L') AND (LicKey IS NOT NULL) AND (LicKey <> '');"

        Dim vlDatatable As DataTable = gf_GetDataTable(vlsSql, cnGlobal)

        ' gf_GetDataTable may return Nothing; then the fields stay blank.
        If IsNothing(vlDatatable) = False Then
            If vlDatatable.Rows.Count > 0 Then
                Dim vli As Integer
                ' The rows are scanned in turn and the fields may be overwritten many times; the
                ' link's Tag is set to a purchase or upgrade page for the matching code.
                For vli = 0 To vlDatatable.Rows.Count - 1
                    Dim loLicKey = vlDatatable.Rows(vli).Item("LicKey") & ""
                    ' A key equal to the first code wins at once: it fills the fields and stops
                    ' the scan.
                    If loLicKey = "BQ2011E" Then
                        txtLicKey.Text = vlDatatable.Rows(vli).Item("LicKey") & ""
                        lblNoOfUsers.Text = gvi_NumOfPaidUsers
                        lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
                        lnkPurchaseLicense.Text = "Purchase Additional Licenses"
                        lnkPurchaseLicense.Tag = "http://www.licensing.example/userservice/buymorelicenes.asp?prodid=bq2011e"
                        Exit For
                    ElseIf loLicKey = "BQ2011P" Then
                        ' The guards test what an earlier row already wrote into txtLicKey, so a
                        ' value equal to a higher code is not replaced by a lower one.
                        If txtLicKey.Text <> "BQ2011B" And txtLicKey.Text <> "BQ2011E" Then
                            txtLicKey.Text = vlDatatable.Rows(vli).Item("LicKey") & ""
                            lblNoOfUsers.Text = gvi_NumOfPaidUsers
                            lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
                            lnkPurchaseLicense.Text = "Purchase Additional Licenses"
                            lnkPurchaseLicense.Tag = "http://www.licensing.example/userservice/buymorelicenes.asp?prodid=bq2011p"
                        End If
                    ElseIf loLicKey = "BQ2011B" Then
                        If txtLicKey.Text <> "BQ2011P" And txtLicKey.Text <> "BQ2011E" Then
                            txtLicKey.Text = vlDatatable.Rows(vli).Item("LicKey") & ""
                            lblNoOfUsers.Text = gvi_NumOfPaidUsers
                            lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
                            lnkPurchaseLicense.Text = "Purchase Additional Licenses"
                            lnkPurchaseLicense.Tag = "http://www.licensing.example/userservice/buymorelicenes.asp?prodid=bq2011b"
                        End If
                    ElseIf loLicKey = "BQ2011L" Then
                        ' The fourth code yields to all three others and gets the upgrade caption
                        ' instead of the purchase one.
                        If txtLicKey.Text <> "BQ2011B" And txtLicKey.Text <> "BQ2011P" And txtLicKey.Text <> "BQ2011E" Then
                            txtLicKey.Text = vlDatatable.Rows(vli).Item("LicKey") & ""
                            lblNoOfUsers.Text = gvi_NumOfPaidUsers
                            lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
                            lnkPurchaseLicense.Text = "Upgrade to Basic or Pro Version"
                            lnkPurchaseLicense.Tag = "http://www.licensing.example/userservice/buymorelicenes.asp?prodid=bq2011L"
                        End If
                    Else
                        ' A key equal to none of the four codes takes the user count from the
                        ' row's own NumofUsers column and clears the Tag; for three such rows, the
                        ' third one's values remain.
                        txtLicKey.Text = vlDatatable.Rows(vli).Item("LicKey") & ""
                        lblNoOfUsers.Text = vlDatatable.Rows(vli).Item("NumofUsers") & ""
                        lblFlavor.Text = fp_FlavorDesc(gs_ProdFlavor)
                        lnkPurchaseLicense.Text = "Purchase Additional Licenses"
                        lnkPurchaseLicense.Tag = ""
                    End If
                Next
            End If
        End If

    End Sub
    '******************************************************************************
    'Description: to bind the fields on the form to the dataset
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub fp_BindControls()

        Try
            ' Binding only happens while txtCoName has no binding, so a second call does not add
            ' duplicate bindings, which would throw.
            If Me.txtCoName.DataBindings.Count < 1 Then
                Me.txtCoName.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coName")
                Me.txtCoAddress.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coAddress")
                Me.txtCoAddress2.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coAddress2")
                Me.txtCoCity.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coCity")
                Me.txtCoState.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coState")
                Me.txtCoZip.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coZip")
                Me.txtCoEmail.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coEmail")
                Me.txtCoURL.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coURL")
                Me.mskCoEmployerID.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoEmployerID")
                Me.mskCoFax.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoFax")
                Me.mskCoPhone.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoPhone")
                Me.mskCoTaxID.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoTaxID")
                ' The fiscal year pickers take the date as their Value (their Text takes only the
                ' "dd MMMM" they show); a DBNull date shows the picker's own date.
                Me.txtCoFYBeginDate.DataBindings.Add("Value", dsCompany.Tables("Comp"), "CoFYBeginDate", False, DataSourceUpdateMode.OnValidation, Me.txtCoFYBeginDate.Value)
                Me.txtCoFYEndDate.DataBindings.Add("Value", dsCompany.Tables("Comp"), "CoFYEndDate", False, DataSourceUpdateMode.OnValidation, Me.txtCoFYEndDate.Value)
                Me.txtCoCountry.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoCountry")
                Me.txtOther1.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other1")
                Me.txtOther2.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other2")
                Me.txtOther3.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other3")
                Me.txtOther4.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other4")
                Me.txtOther5.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other5")
                Me.txtMessageOnInvoice.DataBindings.Add("Text", dsCompany.Tables("Comp"), "MessageOnInvoice")
                ' Formatting is off, the value is written back on every change, and a DBNull
                ' ClosingDate is shown as 01/01/1900 (the picker's Value, since its Text takes
                ' only its display format).
                Me.dtpClosingDate.DataBindings.Add("Value", dsCompany.Tables("Comp"), "ClosingDate", False, DataSourceUpdateMode.OnPropertyChanged, CDate("01/01/1900"))

                'Bind the format object
                Dim fmServiceTaxFrom As New Binding("Text", dsCompany.Tables("Comp"), "MainServiceTax")
                ' The tax rate bindings are built by hand so their update mode can be set before
                ' they are added.
                Dim fmMainExpenseTaxFrom As New Binding("Text", dsCompany.Tables("Comp"), "MainExpenseTax")
                ' The rates only show through their bindings; fp_AsssignFieldValues writes them on save.
                ' (Mono's binding cannot read a blank rate back as a number, and that failed
                ' validation kept the screen from closing.)
                fmServiceTaxFrom.DataSourceUpdateMode = DataSourceUpdateMode.Never
                fmMainExpenseTaxFrom.DataSourceUpdateMode = DataSourceUpdateMode.Never
                'Bind the controls to their column
                Me.MainServiceTax.DataBindings.Add(fmServiceTaxFrom)
                Me.MainExpenseTax.DataBindings.Add(fmMainExpenseTaxFrom)
                ' Mono writes every box back when the screen validates them at closing, edited or not
                ' (a NULL as ""), and each write shows the row again in the boxes not yet written; so
                ' the boxes write as they change instead.
                For Each lo_Binding As Binding In Me.BindingContext(dsCompany.Tables("Comp")).Bindings
                    ' Only bindings still on OnValidation change; the closing date and tax
                    ' bindings keep the modes set above.
                    If lo_Binding.DataSourceUpdateMode = DataSourceUpdateMode.OnValidation Then lo_Binding.DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
                Next
                ' Row 0 is read directly; a missing row throws here and the empty Catch below ends
                ' the binding quietly, after the controls are already bound.
                If IsDBNull(dsCompany.Tables("Comp").Rows(0)("CompanyLogo")) = False Then
                    Dim ImageData(-1) As Byte
                    ' The logo column holds the raw image bytes, which are read back as an image
                    ' through a MemoryStream.
                    ImageData = dsCompany.Tables("Comp").Rows(0)("CompanyLogo")
                    Dim mstream As New MemoryStream(ImageData)
                    With LogoPic
                        ' The logo is shrunk to fit 96 by 96 and centred in a sunken frame.
                        .Image = ff_ShrinkLogoImage(Image.FromStream(mstream), 96, 96)
                        .SizeMode = PictureBoxSizeMode.CenterImage
                        .BorderStyle = BorderStyle.Fixed3D
                    End With
                    ' The stream is closed after the image has been built from it and shrunk.
                    mstream.Close()
                End If
            End If
        Catch tempException As Exception
        End Try

    End Sub
    '******************************************************************************
    'Description: To loop through all columns and get the maximum length
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub fp_SetMaxLength()

        ' Any failure is ignored and the boxes keep their designer lengths.
        Try

            Dim dCo As DataTable

            ' The schema table is used because FillSchema with SchemaType.Source sets MaxLength
            ' from the source column widths.
            dCo = dsCompany.Tables("CompSch")

            ' Only these seven boxes get their lengths from the schema; state, zip, country and
            ' the masked boxes keep their own limits.
            Me.txtCoName.MaxLength = dCo.Columns("coName").MaxLength
            Me.txtCoAddress.MaxLength = dCo.Columns("coAddress").MaxLength
            Me.txtCoAddress2.MaxLength = dCo.Columns("coAddress2").MaxLength
            Me.txtCoCity.MaxLength = dCo.Columns("coCity").MaxLength
            Me.txtCoEmail.MaxLength = dCo.Columns("coEmail").MaxLength
            Me.txtCoURL.MaxLength = dCo.Columns("coURL").MaxLength
            Me.txtMessageOnInvoice.MaxLength = dCo.Columns("MessageOnInvoice").MaxLength

            dCo = Nothing

        Catch tempException As Exception

        End Try
    End Sub
    '******************************************************************************
    'Description: to show the help for the selected tab
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub cmdHelp_Click()

        Try
            ' Each tab has its own help topic; tabs past the second show none.
            Select Case SSTab1.SelectedTab.Index
                Case 0
                    gp_ShowHelp(422, Me)
                Case 1
                    gp_ShowHelp(423, Me)
            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Sub
    '******************************************************************************
    'Description: to close the form Company
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub cmdClose_Click()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try


            ' Close raises the form's closing events, where any further handling on closing runs.
            Me.Close()


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    'Description: To initiate the data entered in the form Company into the database as click the update button
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub cmdUpdate_Click()

        ' fi_updateclick is -1 while an update runs and is set back to 0 in the Finally block.
        fi_updateclick = -1

        ' A blank or all-space name stops the save before anything is written.
        If txtCoName.Text.Trim = "" Then
            MessageBox.Show("Company Name is a Required Field", "Incomplete Entry", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCoName.Focus()
            Exit Sub
        End If

        ' The reserved text is checked after trimming, so surrounding spaces do not get past it.
        If txtCoName.Text.Trim = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for " & My.Resources.ApplicationName, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCoName.Text = ""
            txtCoName.Focus()
            Exit Sub
        End If



        Try
        ' Blank tax rates become "0" so fp_AsssignFieldValues writes a number; their bindings
        ' never write back on their own.
        If Me.MainServiceTax.Text.Trim() = "" Then
            Me.MainServiceTax.Text = CStr(0)
        End If
        If Me.MainExpenseTax.Text.Trim() = "" Then
            Me.MainExpenseTax.Text = CStr(0)
        End If
        Catch ex As Exception

        End Try

        Try

            ' Ending the current edit pushes the value still in the focused control into the row,
            ' so a change typed just before the click is counted by HasChanges.
            If Me.ActiveControl.DataBindings.Count > 0 Then

                Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()

            End If

        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.WaitCursor

        Try

            ' A save runs for an added or changed row, or when the table is empty, so a first save
            ' creates the company row even without edits.
            If dsCompany.HasChanges(DataRowState.Added) = True Or dsCompany.HasChanges(DataRowState.Modified) = True Or f_dTable.Rows.Count < 1 Then
                'Trap the Required fields and DupKeys

                Me.Label1.Focus()

                'Set all Fields
                fp_AsssignFieldValues()

                ' One Update call writes the single company row with the builder's commands; a
                ' failure goes to the Catch below and the globals after it are not refreshed.
                dAdapterCo.Update(dsCompany, "Comp")

                ' The closing date is first taken from the saved row; the line further down
                ' overwrites it again with the picker's text.
                gs_ClosingDate = FormatDateTime(dsCompany.Tables("Comp").Rows(0).Item("ClosingDate"), DateFormat.ShortDate)

                ' The log entry joins user, screen, action and company name, each set off by a
                ' separator built from Chr(246).
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Company~" & Chr(246) & "~Modify~" & Chr(246) & "~" & txtCoName.Text.Trim())

                ' The global company values are read again after the save so the rest of the
                ' program sees the new data.
                gp_GetCompanyInfo(False)

                mdlGProc.gp_ShowConfirmMessage(My.Resources.MsgDataUpdated, True, True)



            End If

            ' The globals below are set even when nothing needed saving, from what the form shows
            ' now.
            Application.DoEvents()

            gs_MainServiceTax = Me.MainServiceTax.Text.Trim() & ""
            gs_MainExpenseTax = Me.MainExpenseTax.Text.Trim() & ""

            gs_CoName = Me.txtCoName.Text.Trim() & ""
            gs_ClosingDate = dtpClosingDate.Text & ""
            ' The global fiscal start comes from gf_GetCurrentFiscalYearStartDate, fed the begin
            ' picker's date as a short date string.
            gs_CoFYBeginDate = gf_GetCurrentFiscalYearStartDate(txtCoFYBeginDate.Value.ToShortDateString)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            fi_updateclick = 0

            Cursor.Current = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    'Description: This procedure sets the field values to assign and reassigning
    'data file field values to matching enterprise table column
    'across from the entered data in the database
    '
    'Parameters:
    '
    'Returns:
    '
    '******************************************************************************
    Private Sub fp_AsssignFieldValues()

        ' Any error while assigning is passed back to cmdUpdate, so Update is not called with a
        ' partially assigned row.
        Try

            ' Works on row 0 when one exists; otherwise a new row is built and only added after
            ' every column is set.
            Dim drMain As DataRow

            If f_dTable.Rows.Count < 1 Then
                'New Record
                drMain = f_dTable.NewRow
            Else
                'Existing record
                drMain = f_dTable.Rows(0)
            End If

            ' BeginEdit holds the column changes until EndEdit, so the row changes in one step.
            drMain.BeginEdit()

            'Pick variables from the current form and assign to the the table fields.

            'Assign Textboxes to table
            drMain("CoName") = Me.txtCoName.Text
            ' Each optional box that is blank after trimming is stored as NULL, not as an empty
            ' string; filled boxes are stored trimmed.
            If Me.txtCoAddress.Text.Trim = "" Then
                drMain("CoAddress") = System.DBNull.Value
            Else
                drMain("CoAddress") = Me.txtCoAddress.Text.Trim
            End If
            If Me.txtCoAddress2.Text.Trim = "" Then
                drMain("CoAddress2") = System.DBNull.Value
            Else
                drMain("CoAddress2") = Me.txtCoAddress2.Text.Trim
            End If
            If Me.txtCoCity.Text.Trim = "" Then
                drMain("CoCity") = System.DBNull.Value
            Else
                drMain("CoCity") = Me.txtCoCity.Text.Trim
            End If
            If Me.txtCoState.Text.Trim = "" Then
                drMain("CoState") = System.DBNull.Value
            Else
                drMain("CoState") = Me.txtCoState.Text.Trim
            End If
            If Me.txtCoCountry.Text.Trim = "" Then
                drMain("CoCountry") = System.DBNull.Value
            Else
                drMain("CoCountry") = Me.txtCoCountry.Text.Trim
            End If

            If Me.txtCoZip.Text.Trim = "" Then
                drMain("CoZip") = System.DBNull.Value
            Else
                drMain("CoZip") = Me.txtCoZip.Text.Trim
            End If
            If Me.mskCoPhone.Text.Trim = "" Then
                drMain("CoPhone") = System.DBNull.Value
            Else
                drMain("CoPhone") = Me.mskCoPhone.Text.Trim
            End If
            If Me.mskCoFax.Text.Trim = "" Then
                drMain("CoFax") = System.DBNull.Value
            Else
                drMain("CoFax") = Me.mskCoFax.Text.Trim
            End If
            If Me.txtCoEmail.Text.Trim = "" Then
                drMain("CoEmail") = System.DBNull.Value
            Else
                drMain("CoEmail") = Me.txtCoEmail.Text.Trim
            End If
            If Me.txtCoURL.Text.Trim = "" Then
                drMain("CoURL") = System.DBNull.Value
            Else
                drMain("CoURL") = Me.txtCoURL.Text.Trim
            End If
            If Me.mskCoEmployerID.Text.Trim = "" Then
                drMain("CoEmployerID") = System.DBNull.Value
            Else
                drMain("CoEmployerID") = Me.mskCoEmployerID.Text.Trim
            End If
            If Me.mskCoTaxID.Text.Trim = "" Then
                drMain("CoTaxID") = System.DBNull.Value
            Else
                drMain("CoTaxID") = Me.mskCoTaxID.Text.Trim
            End If

            ' Blank rates leave the stored value unchanged; cmdUpdate_Click has already turned
            ' blanks into "0".
            If Me.MainServiceTax.Text.Trim() <> "" Then
                drMain("MainServiceTax") = Me.MainServiceTax.Text.Trim()
            End If

            If Me.MainExpenseTax.Text.Trim() <> "" Then
                drMain("MainExpenseTax") = Me.MainExpenseTax.Text.Trim()
            End If


            ' LastUpdated holds the current time in UTC.
            drMain("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

            ' Fiscal year dates go in as the pickers' dates (their text, "15 December", holds no
            ' year and was read back as another date).
            drMain("CoFYBeginDate") = txtCoFYBeginDate.Value
            drMain("CoFYEndDate") = txtCoFYEndDate.Value

            ' The closing date is stored from the picker's Value, so a date the picker never
            ' showed as text is still saved.
            drMain("ClosingDate") = dtpClosingDate.Value

            '* End the data

            drMain.EndEdit()

            ' The count is checked again here: a new row is added only now, after EndEdit.
            If f_dTable.Rows.Count < 1 Then

                'Now that all the data is assigned, add the row
                f_dTable.Rows.Add(drMain)

            End If


        Catch ex As Exception
            ' Throw rethrows the error with its stack, and cmdUpdate_Click's handler reports it.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' When the key cell (column 1) of a license row changes, the key is checked against the
    ''' company name and the row's first cell, and the user count is written to column 2.
    ''' </summary>
    Private Sub gridLic_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridLic.AfterCellUpdate
        'purpose: update noOfUsers based on licKey
        Try
            ' The event is switched off while the handler writes column 2, so that write does not
            ' raise this handler again.
            If e.Cell.Column.Index = 1 Then
                'Validate the Licence key in the Backend
                gridLic.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)

                Dim vsNoOfUsers As String

                ' The check takes the trimmed company name, the first cell, the application name,
                ' the product append code and the new key; gvi_NumOfPaidUsers is read right after
                ' it.
                If gf_ValidateLicenseKey(txtCoName.Text.Trim(), gridLic.ActiveRow.Cells(0).Text.Trim(), My.Resources.ApplicationName, My.Resources.ProductAppendCode, gridLic.ActiveRow.Cells(1).Text.Trim()) = True Then

                    ' The count comes from the global that the validation call leaves behind.
                    vsNoOfUsers = gvi_NumOfPaidUsers

                    ' A count of "0" ends the handler at once, so column 2 is not written.
                    If vsNoOfUsers = "0" Then
                        vsNoOfUsers = "0"
                        Exit Sub
                    End If
                    ' A valid key clears the flag that marks the company name as changed by the
                    ' user.
                    fb_UserChangedCoName = False
                End If

                gridLic.ActiveRow.Cells(2).Value = vsNoOfUsers
                gridLic.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Form Events, Properties & Methods"

    ''' <summary>
    ''' Returns one shared form instance, making a new one when none exists or the old one was
    ''' disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmCompany
        Get
            ' m_InitializingDefInstance is true only while the constructor runs, so code there can
            ' tell it is being built through this property.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCompany()
                m_InitializingDefInstance = False
            End If
            ' When fbAllowRead is false the stored instance is dropped and Nothing is returned,
            ' even if a form was just made.
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmCompany)
            ' Assigning replaces the shared instance; assigning Nothing makes the next read build
            ' a new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

End Class
