''' <summary>
''' The recurring schedules screen. The menu (kRecurringSchedules) opens it with New; the
''' recurring timer (M5) opens it with the due schedules. Its content is not designed here.
''' </summary>
Public Class frmRecurringSchedule
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmRecurringSchedule"
        Me.Text = "Recurring Schedules"
    End Sub

    ''' <summary>
    ''' The form as frmMain's recurring timer opens it when schedules are due: New
    ''' frmRecurringSchedule(True, -1, Guid.Empty, "", 0D, "").
    ''' </summary>
    Public Sub New(ByVal pbDueOnly As Boolean, ByVal piRecurOption As Integer, ByVal pgTransactionID As Guid, _
                   ByVal psProjectID As String, ByVal pdAmount As Decimal, ByVal psEmployeeID As String)
        Me.New()
        If pbDueOnly Then Me.Text = "Recurring Schedules (Due)"
    End Sub

End Class
