''' <summary>
''' Collects optional replacement values for a bill review: invoice number, invoice date, discount,
''' percent complete, two rich-text memos and a J value. Each value has a checkbox, and all of them
''' go to frmBillRev.DefInstance.subApplyChanges in a single call. Typing in a field ticks its
''' checkbox and sets blnIsDirty. The Apply tool runs funValidate, forwards the values, clears the
''' flag and sets DialogResult. Closing with unsaved changes asks whether to save, and a failed save
''' cancels the close. Security from gi_BillReviewSec is applied in the constructor, before Load,
''' and both memos share the one formatting toolbar TBMemo, which acts on the focused memo.
''' </summary>
Public Class frmBRChange

#Region "member variables"
    Private blnIsLoading As Boolean

    ''' <summary>
    ''' Friend so that other code can read or reset it. It is set by field edits and cleared by
    ''' a successful apply or by declining to save on close.
    ''' </summary>
    Friend blnIsDirty As Boolean
    ''' <summary>
    ''' Set by MouseDown and cleared by MouseUp on either memo. While it is True, the
    ''' selection-change handler skips gp_RTBSelectionChanged, so a drag-selection does not refresh
    ''' the memo toolbar at every step.
    ''' </summary>
    Dim blnIsMouseDown As Boolean = False
    ''' <summary>
    ''' Written by TBMemo_BeforeToolActivate with the name of the memo that was active before a memo
    ''' toolbar tool activated.
    ''' </summary>
    Dim strACBeforeToolAct As String = ""

    ''' <summary>
    ''' These three font values go to gp_SpellCheckToolClick together with the target memo and
    ''' TBMemo, and Load builds fntDefault from them.
    ''' </summary>
    Private fs_fontName As String = "Arial"
    Private fi_fontSize As Short = 10
    Private fntStyle As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' Created in Load, so it is only set after the form has loaded. subClear assigns it to the
    ''' selection of both memos.
    ''' </summary>
    Private fntDefault As Font
#End Region

#Region "Initialization--Form Load"
    Public Sub New()

        ' InitializeComponent has to run before subInitializeFrom, because the security step
        ' enables and disables designer controls.
        MyBase.New()
        InitializeComponent()

        subInitializeFrom()

    End Sub
    ''' <summary>
    ''' Wraps subSetSecurity so that any exception goes to gp_ExceptionHandler and construction
    ''' carries on.
    ''' </summary>
    Private Sub subInitializeFrom()
        Try
            subSetSecurity()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    Private Sub frmBRChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        blnIsLoading = True
        Dim i As Short


        gp_SetFormPosition(Me, 0, 0, False, True)

        'Dock the Toolbars
        If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
            ' The toolbar moves to the bottom only when the stored setting is "1". The default "0"
            ' keeps the designer position. The Closed handler writes this setting back.
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If


        'font control-------------------------------------------------------------------------------
        i = 1
        ' With the field values above this is Arial, 10 point, regular.
        fntDefault = New Font(fs_fontName, fi_fontSize, fntStyle)


        ' Both memos get the same spell-check defaults and, just below, the same memo font
        ' settings tied to TBMemo.
        gp_SetSpellCheckDefaults(txtMemo)
        gp_SetSpellCheckDefaults(txtMemo2)
        'font control-------------------------------------------------------------------------------

        gp_GlobalMemoFontSettings(txtMemo, TBMemo)
        gp_GlobalMemoFontSettings(txtMemo2, TBMemo)

        ' Usage tracking starts only when the global instrument object exists, and the Closed
        ' handler ends it under the same condition.
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

        blnIsLoading = False
    End Sub
#End Region
    ''' <summary>
    ''' A zero in slot 6 of gi_BillReviewSec disables both memo checkboxes and both memo editors. A
    ''' zero in slot 10 disables the discount checkbox and textbox. Every other field stays as the
    ''' designer left it. The main toolbar then goes through gp_HideToolBarTools.
    ''' </summary>
    Private Sub subSetSecurity()
        'Read and set Form level security

        If gi_BillReviewSec(6) = 0 Then 'First Memo
            chkFirstMemo.Enabled = False
            txtMemo.Enabled = False
        End If

        If gi_BillReviewSec(6) = 0 Then 'Second Memo
            chkSecondMemo.Enabled = False
            txtMemo2.Enabled = False
        End If

        If gi_BillReviewSec(10) = 0 Then 'Discount
            chkDiscount.Enabled = False
            txtDiscount.Enabled = False
        End If



        gp_HideToolBarTools(TB)
    End Sub
    ''' <summary>
    ''' Runs before the form closes. On Yes, subsave runs, and if blnIsDirty is still True
    ''' afterwards (for example when funValidate rejected a field) the close is cancelled so the
    ''' user can correct it. On No the flag is cleared, so the Closed handler does not ask again.
    ''' </summary>
    Private Sub frmBRChange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnIsDirty Then
            If MessageBox.Show(My.Resources.MsgSaveChanges, _
                My.Resources.ApplicationName, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                subsave()
                If blnIsDirty Then e.Cancel = True
            Else
                blnIsDirty = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the save check, saves the window geometry and toolbar docking through
    ''' gf_SaveRegSetting, stops usage tracking and hides the memo toolbar.
    ''' </summary>
    Private Sub frmBRChange_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If blnIsDirty Then
            ' The closing prompt runs before the form closes, so blnIsDirty is normally clear here.
            If MessageBox.Show(My.Resources.MsgSaveChanges, _
                My.Resources.ApplicationName, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                subsave() 'code to save contacts
            End If
        End If
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ' The window is set back to Normal first, so the saved Top, Left, Height and Width are
            ' the normal bounds and not those of a minimized or maximized window.
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ2011", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ2011", Me.Name, "Width", Me.Width)
            ' Load compares this saved value with "1" to decide whether to dock the toolbar at the
            ' bottom.
            gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition())


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try


        gp_ShowConfirmMessage("", False, True)

        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)

        TBMemo.Toolbars(0).Visible = False

    End Sub
    ''' <summary>
    ''' Unticks all seven checkboxes but leaves the typed values in place, and resets the selection
    ''' font of both memos to fntDefault. Unticking does not clear blnIsDirty.
    ''' </summary>
    Private Sub subClear()
        Try
            chkInvNum.Checked = False
            chkInvDate.Checked = False
            chkDiscount.Checked = False
            chkPercent.Checked = False
            chkFirstMemo.Checked = False
            chkSecondMemo.Checked = False
            chkJValue.Checked = False
            txtMemo.SelectionFont = fntDefault
            txtMemo2.SelectionFont = fntDefault


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ticks all seven checkboxes. Ticking chkInvNum and chkInvDate fires their CheckedChanged
    ''' handlers, which set blnIsDirty, so Apply goes ahead even when nothing was typed.
    ''' </summary>
    Private Sub subSelect()
        'select the all the events
        Try
            chkInvNum.Checked = True
            chkInvDate.Checked = True
            chkDiscount.Checked = True
            chkPercent.Checked = True
            chkFirstMemo.Checked = True
            chkSecondMemo.Checked = True
            chkJValue.Checked = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub subHelp()
        Try
            gp_ShowHelp(87, Me)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Apply path. Nothing happens when the form is clean. When validation fails, blnIsDirty stays
    ''' True, which is what FormClosing checks to cancel a close. The checkbox states and every
    ''' value are passed together, whether ticked or not. The memos go as RTF so their formatting is
    ''' kept, and the date goes as the string of its date part only.
    ''' </summary>
    Private Sub subsave()
        'apply changes to the BR form data
        If Not blnIsDirty Then Exit Sub


        If Not funValidate() Then Exit Sub

        frmBillRev.DefInstance.subApplyChanges(chkInvNum.Checked, chkInvDate.Checked, chkDiscount.Checked, _
            chkPercent.Checked, chkFirstMemo.Checked, chkSecondMemo.Checked, chkJValue.Checked, txtInvNum.Text.Trim, dtInv.DateTime.Date.ToString, _
            txtDiscount.Text.Trim, txtPercent.Text.Trim, txtMemo.Rtf, txtMemo2.Rtf, txtJValue.Text.Trim)
        gp_ShowConfirmMessage("Changes applied successfully", True, True)
        blnIsDirty = False
        ' blnIsDirty is already False at this point, so when setting DialogResult ends a modal
        ' display, FormClosing does not prompt.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

#Region "Toolbar + menu events"
    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        ' Tool keys that are not listed here are ignored.
        Select Case e.Tool.Key
            Case "kHelp" : Call subHelp()
            Case "kApply" : Call subsave()
            Case "kSelectAll" : Call subSelect()
            Case "kClearAll" : Call subClear()
            Case "kClose" : Me.Close()

        End Select
    End Sub
    Private Sub TBMemo_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBMemo.ToolClick
        Try

            ' Formatting goes to txtMemo2 only while txtMemo2 has focus. In every other case it
            ' goes to txtMemo.
            If txtMemo2.Focused = True Then
                gp_SpellCheckToolClick(sender, e, txtMemo2, TBMemo, fntStyle, fs_fontName, fi_fontSize)
            Else
                gp_SpellCheckToolClick(sender, e, txtMemo, TBMemo, fntStyle, fs_fontName, fi_fontSize)
            End If


        Catch ex As Exception
        End Try


    End Sub
    Private Sub txtMemo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.SelectionChanged, txtMemo2.SelectionChanged

        If blnIsMouseDown = False Then
            gp_RTBSelectionChanged(sender, e, sender, TBMemo)
        End If


    End Sub
    Private Sub txtMemo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtMemo.LinkClicked, txtMemo2.LinkClicked
        ' Hands the clicked link text to Process.Start, which opens it with the shell's default
        ' handler.
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(e.LinkText))
    End Sub
    ''' <summary>
    ''' Changing the font size or font name raises a value change and not a click. A
    ''' ToolClickEventArgs is built from the tool so that gp_SpellCheckToolClick can handle it in
    ''' the same way, with the sender set to Nothing.
    ''' </summary>
    Private Sub TBMemo_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBMemo.ToolValueChanged
        Dim ClickedEventArgs As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs
        Try

            Select Case e.Tool.Key
                Case "kFontSize", "kFontList"
                    ClickedEventArgs = New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(e.Tool, Nothing)

                    If txtMemo2.Focused = True Then
                        gp_SpellCheckToolClick(Nothing, ClickedEventArgs, txtMemo2, TBMemo, fntStyle, fs_fontName, fi_fontSize)
                    Else
                        gp_SpellCheckToolClick(Nothing, ClickedEventArgs, txtMemo, TBMemo, fntStyle, fs_fontName, fi_fontSize)
                    End If

            End Select


        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtMemo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseUp, txtMemo2.MouseUp
        blnIsMouseDown = False
    End Sub
    Private Sub txtMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown, txtMemo2.MouseDown
        blnIsMouseDown = True
    End Sub

#End Region

    ''' <summary>
    ''' Digits, comma, period, "%" and backspace (code 8) pass the first test. The culture check
    ''' then rejects one of the two separators. In a culture whose decimal mark is ".", typing
    ''' "12.5%" is accepted while "," and "a" are rejected. The same filter serves both the percent
    ''' and the discount boxes.
    ''' </summary>
    Private Sub txtPercent_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPercent.KeyPress, txtDiscount.KeyPress
        'Disallow characters that are not numeric
        'Accept "%" sign after the Percent and Discount fields
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = "," And Not e.KeyChar = "." And Not e.KeyChar = "%" And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
        ' Where the current culture uses the comma as the decimal mark, the period is rejected.
        ' Every other culture rejects comma.
        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            If e.KeyChar = "." Then
                e.Handled = True
                Exit Sub
            End If
        Else
            If e.KeyChar = "," Then
                e.Handled = True
                Exit Sub
            End If
        End If
        ' A key matching the current region's currency symbol is accepted again, even if the tests
        ' above rejected it.
        If e.KeyChar = System.Globalization.RegionInfo.CurrentRegion.CurrencySymbol Then e.Handled = False
    End Sub
    ''' <summary>
    ''' Checks only the ticked fields, in a fixed order: invoice number, date, discount, percent, J
    ''' value. It stops at the first failure and focuses that control. Any exception makes the
    ''' result False.
    ''' </summary>
    Private Function funValidate() As Boolean
        Dim strTemp As String
        funValidate = True
        Try
            'Invoice Changes

            If chkInvNum.Checked Then
                strTemp = txtInvNum.Text.Trim
                ' A number missing either brace is wrapped in braces and written back, so "1050"
                ' becomes "{1050}". Non-numeric text is left as typed. Writing it back fires
                ' txtInvNum_TextChanged, so the box stays ticked.
                If Not strTemp.Contains("{") Or Not strTemp.Contains("}") Then
                    If IsNumeric(strTemp) Then
                        strTemp = "{" & strTemp & "}"
                        txtInvNum.Text = strTemp

                    End If

                End If

                ' The final decision on the invoice number belongs to gp_IsInvoiceNumValid. This
                ' method shows no message of its own when that check fails.
                If gp_IsInvoiceNumValid(txtInvNum.Text.Trim, "Invoice") = False Then
                    txtInvNum.Focus()
                    funValidate = False
                    Exit Function
                End If
            End If

            If chkInvDate.Checked Then
                ' Only the control's Value is checked here; its text is not.
                If IsDate(dtInv.Value) = False Then
                    MessageBox.Show("Invoice Date is not Valid.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    dtInv.Focus()
                    funValidate = False
                    Exit Function
                End If
            End If
            'Accept % sign in last character of discount
            If chkDiscount.Checked Then
                strTemp = txtDiscount.Text.Trim
                ' A trailing "%" is stripped before the numeric test, so "10%" is checked as "10".
                ' An empty discount is reported as not valid.
                If strTemp = "" OrElse IsNumeric(IIf(strTemp.Substring(strTemp.Length - 1, 1) = "%", strTemp.Substring(0, strTemp.Length - 1), strTemp)) = False Then
                    MessageBox.Show("Discount is not Valid.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtDiscount.Focus()
                    funValidate = False
                    Exit Function
                End If
            End If
            If chkPercent.Checked Then
                strTemp = txtPercent.Text.Trim
                ' Unlike the discount, the percent gets no "%" stripping, and an empty value fails
                ' IsNumeric.
                If IsNumeric(strTemp) = False Then
                    MessageBox.Show("Percent Completed is not Valid.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtPercent.Focus()
                    funValidate = False
                    Exit Function
                End If
            End If
            If chkJValue.Checked Then
                ' The J value only has to be non-blank; its content is not checked.
                If txtJValue.Text.Trim = "" Then
                    MessageBox.Show("J Value is not Valid.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtJValue.Focus()
                    funValidate = False
                    Exit Function
                End If
            End If

        Catch ex As Exception
            funValidate = False
        End Try
    End Function
    ''' <summary>
    ''' The same pattern appears in every TextChanged handler below: non-blank text ticks the
    ''' matching checkbox and marks the form dirty. Blank text unticks it but leaves blnIsDirty
    ''' unchanged.
    ''' </summary>
    Private Sub txtInvNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvNum.TextChanged
        If txtInvNum.Text.Trim.Length > 0 Then
            chkInvNum.Checked = True
            blnIsDirty = True
        Else
            chkInvNum.Checked = False
        End If
    End Sub

    Private Sub dtInv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtInv.TextChanged
        If dtInv.Text.Trim.Length > 0 Then
            chkInvDate.Checked = True
            blnIsDirty = True
        Else
            chkInvDate.Checked = False
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If txtDiscount.Text.Trim.Length > 0 Then
            chkDiscount.Checked = True
            blnIsDirty = True
        Else
            chkDiscount.Checked = False
        End If
    End Sub

    Private Sub txtPercent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercent.TextChanged
        If txtPercent.Text.Trim.Length > 0 Then
            chkPercent.Checked = True
            blnIsDirty = True
        Else
            chkPercent.Checked = False
        End If
    End Sub

    Private Sub txtMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged
        Try
            ' Text is the plain text of the rich box, so a memo holding only whitespace counts as
            ' blank.
            If txtMemo.Text.Trim.Length > 0 Then
                chkFirstMemo.Checked = True
                blnIsDirty = True
            Else
                chkFirstMemo.Checked = False
            End If


        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtMemo2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo2.TextChanged
        Try
            If txtMemo2.Text.Trim.Length > 0 Then
                chkSecondMemo.Checked = True
                blnIsDirty = True
            Else
                chkSecondMemo.Checked = False
            End If


        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtInvNum_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvNum.Enter
        txtInvNum.SelectAll()
    End Sub

    Private Sub dtInv_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtInv.Enter
        dtInv.SelectAll()
    End Sub

    ''' <summary>
    ''' Selects all, then, when txtMemo is editable, moves the shared toolbar to 30 pixels left of
    ''' and 20 pixels above the memo's location.
    ''' </summary>
    Private Sub txtMemo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Enter
        CType(sender, RichTextBox).SelectAll()
        If txtMemo.ReadOnly = False Then
            gp_PositionToolbar(sender.Location.X - 30, sender.Location.Y - 20, TBMemo.Toolbars(0), Me, False)
        End If
    End Sub
    ''' <summary>
    ''' Shows the shared toolbar without moving it, so it stays where it was last placed.
    ''' </summary>
    Private Sub txtMemo2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo2.Enter
        CType(sender, RichTextBox).SelectAll()
        If txtMemo.ReadOnly = False Then
            TBMemo.Toolbars(0).Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The memos grow with the form. With a form 762 wide and 420 high, txtMemo becomes 620 wide
    ''' and 56 + 100 / 2 = 106 high. The fake frame then becomes 622 by 110, and txtMemo2 sits 8
    ''' pixels below txtMemo at the same size. Because the division gives a Double, an odd
    ''' difference such as 101 gives 106.5, which rounds to even when stored as the Integer height.
    ''' </summary>
    Private Sub frmBRChange_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With txtMemo

            .Height = 56 + (Me.Height - 320) / 2
            txtMemofake.Height = .Height + 4
            .Width = 520 + (Me.Width - 662)
            txtMemofake.Width = .Width + 2
        End With
        With txtMemo2

            .Height = txtMemo.Height
            txtMemo2Fake.Height = .Height + 4
            .Width = txtMemo.Width
            txtMemo2Fake.Width = .Width + 2
            ' txtMemo2, its frame (2 pixels higher) and chkSecondMemo are moved together, so they
            ' stay lined up as txtMemo grows.
            .Top = txtMemo.Top + txtMemo.Height + 8
            txtMemo2Fake.Top = .Top - 2
            chkSecondMemo.Top = .Top
        End With
    End Sub
    Private Sub txtDiscount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Enter
        txtDiscount.SelectAll()
    End Sub

    Private Sub txtPercent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercent.Enter
        txtPercent.SelectAll()
    End Sub

    ''' <summary>
    ''' Every key pressed in either memo is passed to g_objAutoComp.cf_traceKey with that memo.
    ''' </summary>
    Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown, txtMemo2.KeyDown
        g_objAutoComp.cf_traceKey(CType(sender, RichTextBox), e)
    End Sub

    Private Sub TBMemo_BeforeToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.CancelableToolEventArgs) Handles TBMemo.BeforeToolActivate

        ' Nothing is recorded when no control is active. Any active control other than txtMemo is
        ' recorded as "txtMemo2".
        If Me.ActiveControl Is Nothing Then Exit Sub

        If Me.ActiveControl.Name = "txtMemo" Then
            strACBeforeToolAct = "txtMemo"
        Else
            strACBeforeToolAct = "txtMemo2"
        End If


    End Sub

    Private Sub txtDiscount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDiscount.Validating
        Try
            ' Blank and "%" values are skipped. With two decimal places under en-US, "1200"
            ' becomes "$1,200.00". Writing Text fires txtDiscount_TextChanged, which ticks the box
            ' and sets blnIsDirty again. Clearing it in the Catch unticks the box instead.
            If txtDiscount.Text.Trim <> "" AndAlso Not txtDiscount.Text.Trim.EndsWith("%") Then
                ' Formats the discount as currency using BQGlobal.DecimalPlaces. A percentage is
                ' left as entered. Text that cannot be formatted is cleared in the Catch.
                txtDiscount.Text = FormatCurrency(txtDiscount.Text.Trim, BQGlobal.DecimalPlaces)
            End If

        Catch ex As Exception
            txtDiscount.Text = ""
        End Try
    End Sub


    ''' <summary>
    ''' Ticking by hand marks the form dirty. Unticking leaves blnIsDirty as it was, and chkInvDate
    ''' below behaves the same way.
    ''' </summary>
    Private Sub chkInvNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvNum.CheckedChanged
        If chkInvNum.Checked = True Then
            blnIsDirty = True
        End If

    End Sub
    Private Sub chkInvDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvDate.CheckedChanged
        If chkInvDate.Checked = True Then
            blnIsDirty = True
        End If

    End Sub

    Private Sub txtJValue_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJValue.Enter
        txtJValue.SelectAll()
    End Sub

    Private Sub txtJValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJValue.TextChanged
        If txtJValue.Text.Trim.Length > 0 Then
            chkJValue.Checked = True
            blnIsDirty = True
        Else
            chkJValue.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving either memo hides the shared toolbar. Entering a memo shows it again.
    ''' </summary>
    Private Sub txtMemo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMemo.Validating, txtMemo2.Validating

        Try

            TBMemo.Toolbars(0).Visible = False


        Catch ex As Exception
        End Try

    End Sub
End Class
