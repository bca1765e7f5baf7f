Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Global.BQInvoicesToLedesExportWiz2011

    ''' <summary>
    ''' The LEDES export (frmMain.LedesExport.vb mnuExportInvToLedes): the user ticks invoices of the data
    ''' file and the export writes them to a file in the LEDES 1998B format, one line per invoice
    ''' line (clsBQInvoicesToLedesExport). ExportTo says the format asked for; LEDES 2000 XML
    ''' (LEDES2KX) is not written by this export.
    ''' </summary>
    Public Class frmBilllQuickInvoicesToLedesExportMainWiz
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Picks the file format the export is asked for; StartWizard checks it before anything
        ''' else and, for LEDES2KX, shows a notice and returns without reading invoices or opening
        ''' the screen.
        ''' </summary>
        Public Enum ExportFormat
            LEDES1998 = 0
            LEDES2KX = 1
        End Enum

        ''' <summary>The data file's connection string, provider and file.</summary>
        Public gs_ConnectString As String = ""
        ''' <summary>
        ''' gs_DBDir is read as the data file's path: StartWizard uses its folder as the default
        ''' folder for the export file.
        ''' </summary>
        Public gs_DataProvider As String = ""
        Public gs_DBDir As String = ""
        ''' <summary>
        ''' With the default LEDES1998, StartWizard goes on to the invoice list unless a caller
        ''' changes this first.
        ''' </summary>
        Public ExportTo As ExportFormat = ExportFormat.LEDES1998

        ''' <summary>
        ''' The controls are built as field initialisers so that the constructor can lay them out;
        ''' WithEvents is needed for the Handles clauses of the click handlers below.
        ''' </summary>
        Friend WithEvents lvInvoices As New ListView
        Friend WithEvents cmdSelectAll As New Button
        Friend WithEvents cmdClearAll As New Button
        Friend txtLawFirmID As New TextBox
        Friend txtFile As New TextBox
        Friend WithEvents cmdBrowse As New Button
        Friend WithEvents cmdExport As New Button
        Friend cmdClose As New Button

        ''' <summary>
        ''' Builds the whole screen in code: the list fills the top and grows with the form, and the
        ''' buttons and fields below it stay pinned to the bottom edge.
        ''' </summary>
        Public Sub New()
            Me.Text = "Export Invoices to LEDES 1998B"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(640, 430)
            Me.MinimumSize = New Size(500, 360)

            Dim llbl As New Label With {.Text = "Invoices to export:", .AutoSize = True, .Location = New Point(12, 12)}
            lvInvoices.SetBounds(12, 32, 616, 260)
            lvInvoices.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            lvInvoices.View = View.Details
            lvInvoices.CheckBoxes = True
            lvInvoices.FullRowSelect = True
            lvInvoices.Columns.Add("Inv #", 90)
            lvInvoices.Columns.Add("Date", 90)
            lvInvoices.Columns.Add("Client", 140)
            lvInvoices.Columns.Add("Project", 180)
            lvInvoices.Columns.Add("Amount", 90, HorizontalAlignment.Right)

            cmdSelectAll.Text = "Select &All"
            cmdSelectAll.SetBounds(12, 298, 90, 25)
            cmdClearAll.Text = "Clea&r All"
            cmdClearAll.SetBounds(108, 298, 90, 25)

            Dim llblFirm As New Label With {.Text = "Law firm ID:", .AutoSize = True, .Location = New Point(12, 337)}
            txtLawFirmID.SetBounds(100, 334, 200, 20)
            Dim llblFile As New Label With {.Text = "Export to file:", .AutoSize = True, .Location = New Point(12, 367)}
            txtFile.SetBounds(100, 364, 445, 20)
            cmdBrowse.Text = "&Browse..."
            cmdBrowse.SetBounds(553, 362, 75, 25)
            cmdExport.Text = "&Export"
            cmdExport.SetBounds(472, 396, 75, 25)
            cmdClose.Text = "&Close"
            cmdClose.DialogResult = DialogResult.Cancel
            cmdClose.SetBounds(553, 396, 75, 25)
            ' Every lower control is first pinned bottom-left; the next lines then widen the file
            ' box and move the three right-hand buttons to the right edge, so resizing never
            ' overlaps them.
            For Each lctl As Control In New Control() {cmdSelectAll, cmdClearAll, llblFirm, txtLawFirmID, llblFile, txtFile, cmdBrowse, cmdExport, cmdClose}
                lctl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
            Next
            txtFile.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            cmdBrowse.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdExport.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Me.Controls.AddRange(New Control() {llbl, lvInvoices, cmdSelectAll, cmdClearAll, llblFirm, txtLawFirmID, llblFile, txtFile, cmdBrowse, cmdExport, cmdClose})
            ' cmdClose has DialogResult Cancel, so clicking it or pressing Esc closes the modal
            ' screen without a handler.
            Me.CancelButton = cmdClose
        End Sub

        ''' <summary>
        ''' Shows the export (modal) with the data file's invoices, the law firm's ID (the company's
        ''' tax ID) and a file beside the data file. psRegApp, psRegKey, psHelpFile: the caller's
        ''' registry settings and help file.
        ''' </summary>
        Public Sub StartWizard(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            ' Checked before the data file is touched, so asking for LEDES 2000 XML costs no
            ' database read.
            If ExportTo = ExportFormat.LEDES2KX Then
                MessageBox.Show("This export writes the LEDES 1998B format only; LEDES 2000 XML is not offered.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' Each invoice becomes one list row; its TransactionID goes in Tag, and
                ' cmdExport_Click later hands those Tags to the writer, so Tag must stay the
                ' TransactionID.
                For Each lrow As DataRow In clsBQInvoicesToLedesExport.fp_LedesInvoiceList(gs_ConnectString).Rows
                    ' Appending "" turns a DBNull invoice number into an empty string instead of
                    ' failing in CStr.
                    Dim litem As New ListViewItem(CStr(lrow("TransactionInvNum") & ""))
                    litem.SubItems.Add(If(IsDBNull(lrow("InvoiceDate")), "", CDate(lrow("InvoiceDate")).ToShortDateString()))
                    litem.SubItems.Add(CStr(lrow("ClientID") & ""))
                    litem.SubItems.Add(CStr(lrow("ProjectID") & ""))
                    litem.SubItems.Add(If(IsDBNull(lrow("TransactionInvBillAmt")), "", CDbl(lrow("TransactionInvBillAmt")).ToString("N2")))
                    litem.Tag = lrow("TransactionID")
                    lvInvoices.Items.Add(litem)
                Next
                ' Pre-fills the law firm ID with the company's tax ID; the user may still edit it
                ' before exporting.
                txtLawFirmID.Text = clsBQInvoicesToLedesExport.fp_LedesLawFirmID(gs_ConnectString)
            Catch ex As Exception
                ' Any read failure, including a bad connection string, ends here and the screen is
                ' not shown at all.
                MessageBox.Show("The invoices could not be read: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            ' Default export file: beside the data file, e.g. gs_DBDir "C:\Data\BQ.mdb" gives
            ' "C:\Data\LEDES1998B.txt"; backslashes are mapped to the platform separator before
            ' taking the folder.
            Dim lsFolder As String = ""
            Try
                If gs_DBDir <> "" Then lsFolder = Path.GetDirectoryName(gs_DBDir.Replace("\"c, Path.DirectorySeparatorChar))
            Catch ex As ArgumentException
            End Try
            ' A blank gs_DBDir, or one that GetDirectoryName rejects with ArgumentException, falls
            ' back to the user's documents folder.
            If lsFolder = "" Then lsFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            txtFile.Text = Path.Combine(lsFolder, "LEDES1998B.txt")
            ' Opens modally, so StartWizard returns only after the user closes the screen.
            Me.ShowDialog()
        End Sub

        ''' <summary>
        ''' One handler serves both buttons: the sender decides whether every row is ticked (Select
        ''' All) or unticked (Clear All).
        ''' </summary>
        Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click, cmdClearAll.Click
            For Each litem As ListViewItem In lvInvoices.Items
                litem.Checked = (sender Is cmdSelectAll)
            Next
        End Sub

        Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
            ' Starts the dialog at the current file path; the text box changes only when the user
            ' confirms with OK.
            Using ldlg As New SaveFileDialog
                ldlg.Filter = "LEDES files (*.txt)|*.txt|All files (*.*)|*.*"
                ldlg.FileName = txtFile.Text
                If ldlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = ldlg.FileName
            End Using
        End Sub

        Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click
            ' Collects the TransactionIDs of the ticked rows in list order, which is the order the
            ' invoices are written to the file.
            Dim lIDs As New List(Of Object)
            For Each litem As ListViewItem In lvInvoices.CheckedItems
                lIDs.Add(litem.Tag)
            Next
            If lIDs.Count = 0 Then
                MessageBox.Show("Tick the invoices to export.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If txtFile.Text.Trim() = "" Then
                MessageBox.Show("Enter the file to export to.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim liInvoices As Integer
                ' liInvoices is filled through the ByRef parameter with the number of invoices
                ' actually written, and the return value is the number of lines.
                Dim liLines As Integer = clsBQInvoicesToLedesExport.fp_WriteLedes1998B(gs_ConnectString, lIDs, txtFile.Text.Trim(), txtLawFirmID.Text.Trim(), liInvoices)
                Me.Cursor = Cursors.Default
                ' The shortfall is ticked minus written: e.g. 5 ticked and 3 written reports 2
                ' left out; the writer also skips IDs whose invoice row is not found, and those
                ' count here too.
                MessageBox.Show(liInvoices & " invoice(s) with " & liLines & " line(s) exported to " & txtFile.Text.Trim() & "." & _
                                If(liInvoices < lIDs.Count, vbCrLf & (lIDs.Count - liInvoices) & " invoice(s) without lines were left out.", ""), _
                                Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' The cursor is reset on this path as well, since an exception skips the reset
                ' after the write.
                Me.Cursor = Cursors.Default
                MessageBox.Show("The invoices could not be exported: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Writes invoices of the data file in the LEDES 1998B format: the line "LEDES1998B[]", the
    ''' line of the 24 field names, then one line per invoice line (the invoice's time entries as
    ''' fees "F", its expense entries as expenses "E", the lines of a manual invoice), fields
    ''' separated by "|" and each line ended by "[]". Dates are CCYYMMDD, amounts have a point for
    ''' decimals; a fee's write-up or write-down (WUD) is its adjustment amount, and each line
    ''' carries the invoice's total, the sum of its line totals.
    ''' </summary>
    Public NotInheritable Class clsBQInvoicesToLedesExport

        ''' <summary>
        ''' Exactly 24 names; their order defines the field positions, so index 0 is INVOICE_DATE
        ''' and index 23 is CLIENT_MATTER_ID in each line array built by fp_NewLine and filled by
        ''' index below.
        ''' </summary>
        Public Const LEDES_FIELDS As String = "INVOICE_DATE|INVOICE_NUMBER|CLIENT_ID|LAW_FIRM_MATTER_ID|INVOICE_TOTAL|BILLING_START_DATE|" & _
            "BILLING_END_DATE|INVOICE_DESCRIPTION|LINE_ITEM_NUMBER|EXP/FEE/INV_ADJ_TYPE|LINE_ITEM_NUMBER_OF_UNITS|" & _
            "LINE_ITEM_ADJUSTMENT_AMOUNT|LINE_ITEM_TOTAL|LINE_ITEM_DATE|LINE_ITEM_TASK_CODE|LINE_ITEM_EXPENSE_CODE|" & _
            "LINE_ITEM_ACTIVITY_CODE|TIMEKEEPER_ID|LINE_ITEM_DESCRIPTION|LAW_FIRM_ID|LINE_ITEM_UNIT_COST|TIMEKEEPER_NAME|" & _
            "TIMEKEEPER_CLASSIFICATION|CLIENT_MATTER_ID"

        ''' <summary>
        ''' Private constructor: the class only holds shared functions and is never instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The data file's invoices (not payments applied, not drafts), newest first:
        ''' TransactionID, TransactionInvNum, InvoiceDate, ClientID, ProjectID, TransactionInvBillAmt.
        ''' </summary>
        Public Shared Function fp_LedesInvoiceList(ByVal psConnect As String) As DataTable
            ' The filter keeps rows that have a real invoice number (not null, not blank, not
            ' "0"), no PayID and no draft flag (null counts as not a draft).
            Dim ldt As New DataTable("Invoices")
            Using lcn As New OleDbConnection(psConnect)
                lcn.Open()
                Using lda As New OleDbDataAdapter("SELECT TransactionID, TransactionInvNum, InvoiceDate, ClientID, ProjectID, TransactionInvBillAmt " & _
                                                  "FROM TransactionTable WHERE PayID IS NULL AND TransactionInvNum IS NOT NULL AND TransactionInvNum <> '' " & _
                                                  "AND TransactionInvNum <> '0' AND (IsDraft IS NULL OR IsDraft = 0) ORDER BY InvoiceDate DESC, TransactionInvNum", lcn)
                    lda.Fill(ldt)
                End Using
            End Using
            Return ldt
        End Function

        ''' <summary>The law firm's ID for LAW_FIRM_ID: the company's tax ID ("" if none).</summary>
        Public Shared Function fp_LedesLawFirmID(ByVal psConnect As String) As String
            Using lcn As New OleDbConnection(psConnect)
                lcn.Open()
                ' With several company rows, the lowest CompanyID's tax ID is used; with none,
                ' ExecuteScalar gives Nothing and the & "" turns it into "".
                Dim lcmd As New OleDbCommand("SELECT CoTaxID FROM Company ORDER BY CompanyID", lcn)
                Return CStr(lcmd.ExecuteScalar() & "").Trim()
            End Using
        End Function

        ''' <summary>
        ''' Writes the invoices (their TransactionIDs) to psFile in LEDES 1998B, with psLawFirmID as
        ''' LAW_FIRM_ID. Returns the number of invoice lines written; piInvoices: the number of
        ''' invoices written (an invoice without lines is left out).
        ''' </summary>
        Public Shared Function fp_WriteLedes1998B(ByVal psConnect As String, ByVal pInvoiceIDs As IEnumerable(Of Object), ByVal psFile As String, _
                                                  ByVal psLawFirmID As String, Optional ByRef piInvoices As Integer = 0) As Integer
            ' The whole file is built in memory and written only at the end, so an exception while
            ' reading any invoice leaves no partial file on disk.
            Dim lsb As New StringBuilder
            lsb.Append("LEDES1998B[]").Append(vbCrLf)
            lsb.Append(LEDES_FIELDS).Append("[]").Append(vbCrLf)
            Dim liLines As Integer = 0
            piInvoices = 0

            Using lcn As New OleDbConnection(psConnect)
                lcn.Open()
                ' One open connection serves all the invoices; an ID whose invoice row is missing
                ' is skipped and not counted.
                For Each lID As Object In pInvoiceIDs
                    Dim linv As DataRow = fp_Row(lcn, "SELECT TransactionTable.*, Project.ProjectName, Project.ProjectCode FROM TransactionTable " & _
                                                      "LEFT JOIN Project ON TransactionTable.ProjectID = Project.ProjectID WHERE TransactionTable.TransactionID = ?", lID)
                    If linv Is Nothing Then Continue For

                    Dim lLines As List(Of String()) = fp_InvoiceLines(lcn, lID, psLawFirmID)
                    ' An invoice with no time, expense or manual lines writes nothing and is not
                    ' counted in piInvoices.
                    If lLines.Count = 0 Then Continue For

                    Dim ldTotal As Decimal = 0
                    For Each lLine As String() In lLines
                        ldTotal += Decimal.Parse(lLine(12), CultureInfo.InvariantCulture)
                    Next

                    ' Line numbers restart at 1 for each invoice and follow the order
                    ' fp_InvoiceLines returned: fees, then expenses, then manual lines.
                    Dim liNumber As Integer = 0
                    For Each lLine As String() In lLines
                        liNumber += 1
                        lLine(0) = fp_Date(linv("InvoiceDate"))
                        ' An invoice without an InvoiceDate falls back to its TransactionDate for
                        ' INVOICE_DATE.
                        If lLine(0) = "" Then lLine(0) = fp_Date(linv("TransactionDate"))
                        lLine(1) = fp_Text(linv("TransactionInvNum"))
                        lLine(2) = fp_Text(linv("ClientID"))
                        lLine(3) = fp_Text(linv("ProjectID"))
                        lLine(4) = fp_Money(ldTotal)
                        lLine(5) = fp_Date(linv("TransactionInvDateFrom"))
                        lLine(6) = fp_Date(linv("TransactionInvDateTo"))
                        lLine(7) = fp_Text(linv("ProjectName"))
                        lLine(8) = liNumber.ToString(CultureInfo.InvariantCulture)
                        lLine(23) = fp_Text(linv("ProjectCode"))
                        ' Joins all 24 fields, blanks included, so every line has the same 23 "|"
                        ' separators before its "[]".
                        lsb.Append(String.Join("|", lLine)).Append("[]").Append(vbCrLf)
                        liLines += 1
                    Next
                    piInvoices += 1
                Next
            End Using

            ' UTF-8 without a byte-order mark; an existing file at psFile is overwritten.
            File.WriteAllText(psFile, lsb.ToString(), New UTF8Encoding(False))
            Return liLines
        End Function

        ''' <summary>
        ''' The invoice's lines as LEDES fields (the invoice's own fields are filled by the caller):
        ''' its time entries (fees), expense entries (expenses) and manual-invoice lines, each in
        ''' date order.
        ''' </summary>
        Private Shared Function fp_InvoiceLines(ByVal pcn As OleDbConnection, ByVal pID As Object, ByVal psLawFirmID As String) As List(Of String())
            ' Only the line-level fields are set here; the invoice-level fields (0 to 8 and 23)
            ' are left blank for fp_WriteLedes1998B to fill.
            Dim lLines As New List(Of String())

            For Each lrow As DataRow In fp_Rows(pcn, "SELECT TimeEntry.*, Employee.EmpFName, Employee.EmpLName FROM TimeEntry LEFT JOIN Employee " & _
                                                     "ON TimeEntry.EmployeeID = Employee.EmployeeID WHERE TimeEntry.TransactionID = ? ORDER BY TEDate, LineNumber", pID).Rows
                Dim ldUnits As Decimal = fp_Dec(lrow("TEHours"))
                Dim ldRate As Decimal = fp_Dec(lrow("TEBillRate"))
                Dim ldWUD As Decimal = fp_Dec(lrow("WUD"))
                ' WUD acts as a multiplier on the base amount, and 0 or null counts as 1 (no
                ' adjustment). E.g. 2.5 hours at 150.00 with WUD 1.1: base 375.00, adjustment
                ' 37.50, line total 412.50.
                If ldWUD = 0 Then ldWUD = 1
                Dim ldBase As Decimal = Math.Round(ldUnits * ldRate, 2)
                ' Base and adjustment are each rounded to cents before adding, so the total always
                ' equals the sum of the two written figures.
                Dim ldAdjust As Decimal = Math.Round(ldBase * (ldWUD - 1), 2)
                Dim lLine As String() = fp_NewLine()
                lLine(9) = "F"
                lLine(10) = fp_Units(ldUnits)
                lLine(11) = fp_Money(ldAdjust)
                lLine(12) = fp_Money(ldBase + ldAdjust)
                lLine(13) = fp_Date(lrow("TEDate"))
                lLine(16) = fp_Text(lrow("ActivityID"))
                lLine(17) = fp_Text(lrow("EmployeeID"))
                lLine(18) = fp_Text(lrow("TEDescription"))
                lLine(19) = fp_Text(psLawFirmID)
                lLine(20) = fp_Money(ldRate)
                lLine(21) = fp_Name(lrow)
                lLine(22) = fp_Text(lrow("Classification"))
                lLines.Add(lLine)
            Next

            For Each lrow As DataRow In fp_Rows(pcn, "SELECT ExpenseLog.*, Employee.EmpFName, Employee.EmpLName FROM ExpenseLog LEFT JOIN Employee " & _
                                                     "ON ExpenseLog.EmployeeID = Employee.EmployeeID WHERE ExpenseLog.TransactionID = ? ORDER BY ELDate, LineNumber", pID).Rows
                Dim ldUnits As Decimal = fp_Dec(lrow("ELUnits"))
                ' A zero or missing unit count is taken as 1 so the unit cost division below
                ' cannot divide by zero: e.g. ELChgAmt 45 with 3 units gives a unit cost of 15.00.
                Dim ldTotal As Decimal = Math.Round(fp_Dec(lrow("ELChgAmt")), 2)
                If ldUnits = 0 Then ldUnits = 1
                Dim lLine As String() = fp_NewLine()
                lLine(9) = "E"
                lLine(10) = fp_Units(ldUnits)
                lLine(11) = fp_Money(0)
                lLine(12) = fp_Money(ldTotal)
                lLine(13) = fp_Date(lrow("ELDate"))
                lLine(15) = fp_Text(lrow("ExpID"))
                lLine(17) = fp_Text(lrow("EmployeeID"))
                lLine(18) = fp_Text(lrow("ELDescription"))
                lLine(19) = fp_Text(psLawFirmID)
                lLine(20) = fp_Money(Math.Round(ldTotal / ldUnits, 2))
                ' The timekeeper name is written only when the expense has an employee; a fee
                ' always calls fp_Name, which gives "" when both names are missing.
                lLine(21) = If(fp_Text(lrow("EmployeeID")) = "", "", fp_Name(lrow))
                lLine(22) = fp_Text(lrow("Classification"))
                lLines.Add(lLine)
            Next

            ' The inner join supplies the invoice's date, used as each manual line's date since
            ' those lines carry none of their own.
            For Each lrow As DataRow In fp_Rows(pcn, "SELECT ManInvDetail.*, TransactionTable.InvoiceDate FROM ManInvDetail INNER JOIN TransactionTable " & _
                                                     "ON ManInvDetail.TransactionID = TransactionTable.TransactionID WHERE ManInvDetail.TransactionID = ? ORDER BY ManInvLineNum", pID).Rows
                Dim ldAmount As Decimal = Math.Round(fp_Dec(lrow("ManInvDetailAmt")), 2)
                Dim lLine As String() = fp_NewLine()
                ' Any nonzero ExpFlag marks the manual line as an expense; zero or null makes it a
                ' fee, always with 1 unit and a unit cost equal to its amount.
                lLine(9) = If(fp_Dec(lrow("ExpFlag")) <> 0, "E", "F")
                lLine(10) = fp_Units(1)
                lLine(11) = fp_Money(0)
                lLine(12) = fp_Money(ldAmount)
                lLine(13) = fp_Date(lrow("InvoiceDate"))
                lLine(18) = fp_Text(lrow("ManInvDetailDesc"))
                lLine(19) = fp_Text(psLawFirmID)
                lLine(20) = fp_Money(ldAmount)
                lLines.Add(lLine)
            Next

            Return lLines
        End Function

        ''' <summary>
        ''' All 24 slots start as "" so unset fields join as empty fields rather than failing on
        ''' Nothing.
        ''' </summary>
        Private Shared Function fp_NewLine() As String()
            Dim lLine(23) As String
            For i As Integer = 0 To 23
                lLine(i) = ""
            Next
            Return lLine
        End Function

        ''' <summary>
        ''' OleDb parameters are positional, so the single "?" in each query takes pID whatever name
        ''' is given here.
        ''' </summary>
        Private Shared Function fp_Rows(ByVal pcn As OleDbConnection, ByVal psSQL As String, ByVal pID As Object) As DataTable
            Dim ldt As New DataTable
            Dim lcmd As New OleDbCommand(psSQL, pcn)
            lcmd.Parameters.AddWithValue("?", pID)
            Using lda As New OleDbDataAdapter(lcmd)
                lda.Fill(ldt)
            End Using
            Return ldt
        End Function

        Private Shared Function fp_Row(ByVal pcn As OleDbConnection, ByVal psSQL As String, ByVal pID As Object) As DataRow
            Dim ldt As DataTable = fp_Rows(pcn, psSQL, pID)
            ' Returns the first row, or Nothing when the query finds none; callers test for
            ' Nothing.
            Return If(ldt.Rows.Count = 0, Nothing, ldt.Rows(0))
        End Function

        ''' <summary>A field's text: no "|", no "[]" and no line breaks, which end fields and lines.</summary>
        Private Shared Function fp_Text(ByVal pValue As Object) As String
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return ""
            Dim ls As String = Convert.ToString(pValue, CultureInfo.InvariantCulture)
            ' Tabs and line breaks become spaces too, so a multi-line description stays on its one
            ' LEDES line.
            ls = ls.Replace("|", " ").Replace("[]", " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
            Return ls.Trim()
        End Function

        ''' <summary>A date as CCYYMMDD ("" for none).</summary>
        Private Shared Function fp_Date(ByVal pValue As Object) As String
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return ""
            Dim ld As Date
            ' Date values are used as they are; strings are parsed with the invariant culture, and
            ' an unparseable string gives "" instead of an exception.
            If TypeOf pValue Is Date Then
                ld = CDate(pValue)
            ElseIf Not Date.TryParse(CStr(pValue), CultureInfo.InvariantCulture, DateTimeStyles.None, ld) Then
                Return ""
            End If
            Return ld.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Null gives 0; a string that does not parse, e.g. "n/a", gives 0 too; other types go
        ''' through Convert.ToDecimal.
        ''' </summary>
        Private Shared Function fp_Dec(ByVal pValue As Object) As Decimal
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return 0
            If TypeOf pValue Is String Then
                Dim ld As Decimal
                If Decimal.TryParse(CStr(pValue), NumberStyles.Any, CultureInfo.InvariantCulture, ld) Then Return ld
                Return 0
            End If
            Return Convert.ToDecimal(pValue, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function fp_Money(ByVal pd As Decimal) As String
            ' Always two decimals with a point and no thousands separator: 1234.5 gives "1234.50"
            ' and -37.5 gives "-37.50".
            Return pd.ToString("0.00", CultureInfo.InvariantCulture)
        End Function

        Private Shared Function fp_Units(ByVal pd As Decimal) As String
            ' At least two and at most four decimals: 2.5 gives "2.50", 0.125 gives "0.125",
            ' 1.33333 gives "1.3333".
            Return pd.ToString("0.00##", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The timekeeper's name as "Last, First".</summary>
        Private Shared Function fp_Name(ByVal prow As DataRow) As String
            Dim lsLast As String = fp_Text(prow("EmpLName"))
            Dim lsFirst As String = fp_Text(prow("EmpFName"))
            ' With only one name part present it is returned alone, with no stray comma.
            If lsLast = "" Then Return lsFirst
            If lsFirst = "" Then Return lsLast
            Return lsLast & ", " & lsFirst
        End Function

    End Class

End Namespace
