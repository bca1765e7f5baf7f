Imports Microsoft.Win32

''' <summary>
''' Auto-complete of memo text: a short word typed before a space, Tab or Enter is replaced by the
''' text kept for it. The user's entries are the values of the registry key
''' HKEY_CURRENT_USER\&lt;registry path&gt;AutoComplete\&lt;user ID&gt; (value name: the short word; value:
''' the text). frmLogin makes it for the logged-in user; the memo boxes hand it their keys.
''' </summary>
Public Class BQAutoCompleteFunc

    Private ReadOnly fs_KeyPath As String
    Private ReadOnly fo_Entries As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <param name="psUserID">The logged-in user, whose entries are used.</param>
    ''' <param name="psConnectString">The data file's connection string (the entries are not kept there).</param>
    ''' <param name="psAppCode">The program's code, "BQ2011".</param>
    ''' <param name="psRegistryPath">The program's registry path, "SOFTWARE\BQE\BQ2011\".</param>
    ''' <param name="psHelpFilePath">The help file.</param>
    Public Sub New(ByVal psUserID As String, ByVal psConnectString As String, ByVal psAppCode As String, ByVal psRegistryPath As String, _
                   ByVal psHelpFilePath As String)
        fs_KeyPath = psRegistryPath.TrimEnd("\"c) & "\AutoComplete\" & psUserID
        Reload()
    End Sub

    ''' <summary>Reads the user's entries again (after they were changed).</summary>
    Public Sub Reload()
        fo_Entries.Clear()
        Using lo_Key As RegistryKey = Registry.CurrentUser.OpenSubKey(fs_KeyPath)
            If lo_Key Is Nothing Then Exit Sub
            For Each ls_Name As String In lo_Key.GetValueNames()
                If ls_Name <> "" Then fo_Entries(ls_Name) = CStr(lo_Key.GetValue(ls_Name, ""))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Called from a memo box's KeyDown: on a space, Tab or Enter the word just before the caret is
    ''' replaced by its entry's text when it has one.
    ''' </summary>
    Public Sub cf_traceKey(ByVal poControl As Object, ByVal e As KeyEventArgs)
        Dim lo_Box As TextBoxBase = TryCast(poControl, TextBoxBase)
        If lo_Box Is Nothing OrElse fo_Entries.Count = 0 OrElse lo_Box.SelectionLength > 0 Then Exit Sub
        If e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.Tab AndAlso e.KeyCode <> Keys.Enter Then Exit Sub
        Dim li_End As Integer = lo_Box.SelectionStart
        Dim li_Start As Integer = li_End
        While li_Start > 0 AndAlso Not Char.IsWhiteSpace(lo_Box.Text(li_Start - 1))
            li_Start -= 1
        End While
        If li_Start = li_End Then Exit Sub
        Dim ls_Text As String = Nothing
        If Not fo_Entries.TryGetValue(lo_Box.Text.Substring(li_Start, li_End - li_Start), ls_Text) Then Exit Sub
        lo_Box.Select(li_Start, li_End - li_Start)
        lo_Box.SelectedText = ls_Text
    End Sub

End Class
