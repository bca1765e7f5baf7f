Imports Xunit
Imports BillQuick2011

''' <summary>Company information, frmCompany (JOBS M8): save, logo, licence key, invoice message.</summary>
Public Class CompanyTests

    ''' <summary>A new data file named Acme Ltd; supervisor, security off; the company screen as View > Company opens it.</summary>
    Private Shared Function OpenCompany() As frmCompany
        ' A new data file is made on every call. The name is written straight to the table, so the
        ' form loads a known value.
        NewDataFile()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        Exec("UPDATE Company SET CoName = ?", "Acme Ltd")
        ' Later tests take DefInstance again after a close has disposed the form, which gives them
        ' a new form.
        Dim f = frmCompany.DefInstance
        f.Show()
        ' DoEvents lets the form finish loading before the test reads its fields.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Enters the box and types its new text, as the user does.</summary>
    Private Shared Sub TypeInto(ByVal box As Control, ByVal text As String)
        ' The box gets focus before its text changes, so handlers tied to the focused box see the
        ' change as typed input.
        box.Focus()
        box.Text = text
        Application.DoEvents()
    End Sub

    Private Shared Sub CloseCompany(ByVal f As frmCompany, Optional ByVal answer As String = "No")
        ' The click is armed before Close, because a question shown during Close would block the
        ' call. The timer is stopped afterwards whether or not it fired.
        Dim t = ClickWhenShown(answer)
        f.Close()
        t.Stop()
        ' Close may already have disposed the form; Dispose is called only if it has not.
        If Not f.IsDisposed Then f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedFields()
        Dim f = OpenCompany()
        Try
            Assert.Equal("Acme Ltd", f.txtCoName.Text)
            TypeInto(f.txtCoName, "Acme Holdings")
            TypeInto(f.txtCoCity, "Springfield")
            ' The date box takes a Date value rather than text, and like the other boxes it is
            ' focused first.
            f.txtCoFYBeginDate.Focus() : f.txtCoFYBeginDate.Value = New Date(2011, 4, 1)
            TypeInto(f.mskCoPhone, "5551234")
            ClickTool(f, "kSave")
            Assert.Equal("Acme Holdings", Scalar("SELECT CoName FROM Company"))
            Assert.Equal("Springfield", Scalar("SELECT CoCity FROM Company"))
            Assert.Equal("5551234", Scalar("SELECT CoPhone FROM Company"))
            Assert.Equal(New Date(2011, 4, 1), CDate(Scalar("SELECT CoFYBeginDate FROM Company")))
            ' The save updates the program-wide gs_CoName as well as the table.
            Assert.Equal("Acme Holdings", gs_CoName)
            CloseCompany(f)
            f = frmCompany.DefInstance
            f.Show()
            Application.DoEvents()
            Assert.Equal("Springfield", f.txtCoCity.Text)
            Assert.Equal(New Date(2011, 4, 1), f.txtCoFYBeginDate.Value)
            ' The blank tax rate reads back as 0 after the reload.
            Assert.Equal("0", f.MainServiceTax.Text)
        Finally
            CloseCompany(f)
        End Try
    End Sub

    <Fact>
    Public Sub CloseAsksAndSavesTheEditWithBlankTaxRates()
        Dim f = OpenCompany()
        gi_CompanySec(1) = 1
        TypeInto(f.txtCoCity, "Springfield")
        ' Using stops the answer timer at the end of the block; Yes answers the save question that
        ' kClose raises.
        Using t = ClickWhenShown("Yes")
            ClickTool(f, "kClose")
        End Using
        Assert.True(f.IsDisposed)
        Assert.Equal("Springfield", Scalar("SELECT CoCity FROM Company"))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowAsksOnlyAfterAnEditAndKeepsTheFocusedOne()
        Dim f = OpenCompany()
        gi_CompanySec(1) = 1
        Using t = ClickWhenShown("Yes")
            f.Close()
            ' The timer is still enabled, so no question appeared: an untouched form closes
            ' without asking.
            Assert.True(t.Enabled)
        End Using
        Assert.True(f.IsDisposed)
        f = frmCompany.DefInstance
        f.Show()
        TypeInto(f.txtCoCity, "Springfield")
        Using t = ClickWhenShown("Yes")
            f.Close()
        End Using
        Assert.Equal("Springfield", Scalar("SELECT CoCity FROM Company"))
    End Sub

    <Fact>
    Public Sub BlankCompanyNameIsRefused()
        Dim f = OpenCompany()
        Try
            ' The name is two spaces, so a name made only of blanks counts as empty and the save
            ' is refused.
            TypeInto(f.txtCoName, "  ")
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kSave")
            t.Stop()
            Assert.Equal("Acme Ltd", Scalar("SELECT CoName FROM Company"))
            ' The saved name is put back in the box before the Finally close.
            f.txtCoName.Text = "Acme Ltd"
        Finally
            CloseCompany(f)
        End Try
    End Sub

    <Fact>
    Public Sub LogoIsRemoved()
        Dim f = OpenCompany()
        Try
            ' A 4x4 PNG is written straight to the table. The form is then reopened so that
            ' loading it picks up the logo.
            Using bmp As New Drawing.Bitmap(4, 4), ms As New IO.MemoryStream
                bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
                Exec("UPDATE Company SET CompanyLogo = ?", ms.ToArray())
            End Using
            CloseCompany(f)
            f = frmCompany.DefInstance
            f.Show()
            Application.DoEvents()
            Assert.NotNull(f.LogoPic.Image)
            ClickTool(f, "kRemove")
            ' Removing the logo leaves a database null in the column, not an empty byte array.
            Assert.True(IsDBNull(Scalar("SELECT CompanyLogo FROM Company")))
            Assert.Null(f.LogoPic.Image)
        Finally
            CloseCompany(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnUnknownLicenceKeyIsRefusedAndNotRecorded()
        Dim f = OpenCompany()
        Try
            ' Only keys that are not empty are counted, so a blank row cannot change the before
            ' and after comparison.
            Dim before = CInt(Scalar("SELECT COUNT(*) FROM BQLicense WHERE LicKey IS NOT NULL AND LicKey <> ''"))
            f.txtLicKey.Text = "ABCD-1234-EFGH-5678"
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kValidate")
            t.Stop()
            Assert.Equal(before, CInt(Scalar("SELECT COUNT(*) FROM BQLicense WHERE LicKey IS NOT NULL AND LicKey <> ''")))
        Finally
            CloseCompany(f)
        End Try
    End Sub

    <Fact>
    Public Sub InvoiceMessageYesFillsOnlyBlankMessages()
        Dim f = OpenCompany()
        Try
            ' C1 and P1 already have messages, while C2 and P2 have none.
            Exec("INSERT INTO Client (ClientID, ClientCompany, MessageOnInvoice) VALUES (?, ?, ?)", "C1", "One", "Keep")
            Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C2", "Two")
            Exec("INSERT INTO Project (ProjectID, ClientID, MessageOnInvoice) VALUES (?, ?, ?)", "P1", "C1", "Old")
            Exec("INSERT INTO Project (ProjectID, ClientID) VALUES (?, ?)", "P2", "C2")
            f.txtMessageOnInvoice.Text = "Thank you"
            Dim t = ClickWhenShown("Yes")
            f.cmdApplyMsgOnInvoice.PerformClick()
            t.Stop()
            Assert.Equal("Keep", Scalar("SELECT MessageOnInvoice FROM Client WHERE ClientID = ?", "C1"))
            Assert.Equal("Thank you", Scalar("SELECT MessageOnInvoice FROM Client WHERE ClientID = ?", "C2"))
            Assert.Equal("Old", Scalar("SELECT MessageOnInvoice FROM Project WHERE ProjectID = ?", "P1"))
            Assert.Equal("Thank you", Scalar("SELECT MessageOnInvoice FROM Project WHERE ProjectID = ?", "P2"))

            ' Answering No writes the message over existing ones too, so P1's Old becomes Thank
            ' you.
            t = ClickWhenShown("No")
            f.cmdApplyMsgOnInvoice.PerformClick()
            t.Stop()
            Assert.Equal("Thank you", Scalar("SELECT MessageOnInvoice FROM Project WHERE ProjectID = ?", "P1"))
        Finally
            CloseCompany(f)
        End Try
    End Sub

End Class
