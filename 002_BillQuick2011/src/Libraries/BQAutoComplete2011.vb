Namespace Global.BQAutoComplete2011

    ''' <summary>
    ''' The auto-complete screen (frmMain.SettingsMenu.vb kAutoComplete), where the user keeps the shorthand
    ''' that memo fields expand as they type. Its content is not designed here.
    ''' </summary>
    Public Class frmAutoComplete
        Inherits System.Windows.Forms.Form

        ''' <summary>The main program's auto-complete function (BQAutoCompleteFunc), reloaded after edits.</summary>
        Public obj_AutoCompFunction As Object

        ''' <summary>
        ''' For the data file (psConnectString, its open connection pcn), the user psUserID, the
        ''' registry settings (psRegApp, psRegKey), the help file and a caller's form (may be Nothing).
        ''' </summary>
        Public Sub New(ByVal psConnectString As String, ByVal pcn As System.Data.OleDb.OleDbConnection, ByVal psUserID As String, _
                       ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String, ByVal pCaller As Form)
            Me.Text = "Auto Complete"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(560, 380)
        End Sub

        ''' <summary>The screen's back colour.</summary>
        Public Property gc_FormColor As Color
            Get
                Return Me.BackColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then Me.BackColor = value
            End Set
        End Property

    End Class

End Namespace
