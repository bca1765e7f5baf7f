Imports System.Reflection
Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinToolbars

''' <summary>Messages to employees (JOBS M5, M12): written in frmMessage (View > Messages), shown by gp_CheckForMessages.</summary>
Public Class MessageTests

    ''' <summary>A new data file with users E1, E2, E3 and five paid users; the message screen as View > Messages opens it.</summary>
    Private Shared Function OpenMessages() As frmMessage
        NewDataFile()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        For Each id In {"E1", "E2", "E3"}
            Exec("INSERT INTO Employee (EmployeeID, EmpFName, BQUser) VALUES (?, ?, ?)", id, id, True)
        Next
        frmMain.DefInstance.mnuView(Nothing, New ToolClickEventArgs(New ButtonTool("kMessages")))
        Return frmMessage.DefInstance
    End Function

    ''' <summary>Does the action, clicking OK on each message box; returns what they said.</summary>
    Private Shared Function Said(ByVal act As Action) As String
        Dim s As String = ""
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms
                                       Dim b = FindButton(d, "OK")
                                       If b Is Nothing OrElse TypeOf d Is frmLogin Then Continue For
                                       s &= CStr(d.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)) & "|"
                                       b.PerformClick() : Exit For
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        Return s
    End Function

    ''' <summary>Logs in with the user ID (no password) through frmLogin's OK.</summary>
    Private Shared Sub LogIn(ByVal id As String)
        Using l As New frmLogin
            l.Show(frmMain.DefInstance)
            l.txtUserID.Text = id
            l.cmdOK.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SavedMessageShowsOnceToEachTickedEmployeeAtLogin()
        Dim f = OpenMessages()
        f.gridEmployee.Rows(0).Cells("Selected").Value = True
        f.gridEmployee.Rows(1).Cells("Selected").Value = True
        f.txtMessage.Text = "Timesheets due Friday"
        ClickTool(f, "kSave")
        f.Close()
        Assert.Equal("SUPERVISOR: Timesheets due Friday" & vbCrLf & "|", Said(Sub() LogIn("E1")))
        Assert.Equal("", Said(Sub() LogIn("E1")))
        Assert.Equal("", Said(Sub() LogIn("E3")))
        Assert.Contains("Timesheets due Friday", Said(Sub() LogIn("E2")))
    End Sub

    <Fact>
    Public Sub SaveWithNoEmployeeTickedIsRefusedAndWritesNothing()
        Dim f = OpenMessages()
        f.txtMessage.Text = "Timesheets due Friday"
        Assert.Contains("Tick the employees", Said(Sub() ClickTool(f, "kSave")))
        f.Close()
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Message")))
    End Sub

End Class
