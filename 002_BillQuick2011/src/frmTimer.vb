''' <summary>
''' The timer screen (Timer on the explorer bar). frmMain makes a new one on each click and reads
''' NoRecords and InstanceIsOn from the class; the reminders read fg_SessionID. Its content is
''' not designed here.
''' </summary>
Public Class frmTimer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This run of the program. Timers are saved in the registry under sub-keys that start with
    ''' it, so the reminders can tell this run's timers from those left by an earlier one.
    ''' </summary>
    Friend Shared ReadOnly fg_SessionID As Guid = Guid.NewGuid()

    ''' <summary>How many timer windows are open.</summary>
    Private Shared fi_OpenCount As Integer

    ''' <summary>True while a timer window is open.</summary>
    Friend Shared ReadOnly Property InstanceIsOn() As Boolean
        Get
            Return fi_OpenCount > 0
        End Get
    End Property

    ''' <summary>
    ''' True when the data file has no project to time; frmMain then shows no timer. Read
    ''' whenever it is asked for.
    ''' </summary>
    Friend Shared ReadOnly Property NoRecords() As Boolean
        Get
            Return CInt("0" & gf_ExecuteQueryScalar("SELECT COUNT(*) FROM Project;", cnGlobal, False)) = 0
        End Get
    End Property

    ''' <param name="pbRestore">True when a timer saved in the registry is opened again.</param>
    ''' <param name="psSubKey">That timer's registry sub-key (Nothing for a new timer).</param>
    Public Sub New(ByVal pbRestore As Boolean, ByVal psSubKey As String)
        MyBase.New()
        Me.Name = "frmTimer"
        Me.Text = "Timer"
    End Sub

    Private Sub frmTimer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fi_OpenCount += 1
    End Sub

    Private Sub frmTimer_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        fi_OpenCount -= 1
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while a timer is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub fp_AutoRefreshData()
    End Sub

End Class
