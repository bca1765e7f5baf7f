''' <summary>
''' The program's settings, kept in the registry through VB's GetSetting/SaveSetting: key
''' HKEY_CURRENT_USER\Software\VB and VBA Program Settings\&lt;app&gt;\&lt;section&gt;, value &lt;key&gt;
''' (Mono keeps it under ~/.mono/registry/CurrentUser). The preferences (gf_GetRegistryPrefs) and the
''' program settings (gf_GetSettings) are the app "BQ2011" sections of the same store.
''' </summary>
Public Module GetRegistrySettings

    Public Function gf_GetRegSetting(ByVal ps_App As String, ByVal ps_Section As String, ByVal ps_Key As String, Optional ByVal pv_Default As Object = "") As String
        Try
            Return GetSetting(ps_App, ps_Section, ps_Key, CStr(pv_Default))
        Catch ex As ArgumentException
            Return CStr(pv_Default)
        End Try
    End Function

    Public Sub gf_SaveRegSetting(ByVal ps_App As String, ByVal ps_Section As String, ByVal ps_Key As String, ByVal pv_Value As Object)
        SaveSetting(ps_App, ps_Section, ps_Key, CStr(pv_Value))
    End Sub

    ''' <summary>A program setting (section "" is GENERAL); the type is the value's kind, all kept as text.</summary>
    Public Function gf_GetSettings(ByVal ps_Section As String, ByVal ps_Key As String, Optional ByVal ps_Type As String = "String", Optional ByVal pv_Default As Object = "") As String
        Return gf_GetRegSetting("BQ2011", If(ps_Section = "", "GENERAL", ps_Section), ps_Key, pv_Default)
    End Function

    ''' <summary>Writes a program setting; returns 1 when written, 0 when not.</summary>
    Public Function ff_WriteSettings(ByVal ps_Section As String, ByVal ps_Key As String, ByVal pv_Value As Object) As Integer
        Try
            gf_SaveRegSetting("BQ2011", If(ps_Section = "", "GENERAL", ps_Section), ps_Key, pv_Value)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function gf_GetRegistryPrefs(ByVal ps_Section As String, ByVal ps_Key As String) As String
        Return gf_GetRegSetting("BQ2011", ps_Section, ps_Key, "")
    End Function

    Public Sub gp_SetRegistryPrefs(ByVal ps_Section As String, ByVal ps_Key As String, ByVal pv_Value As Object)
        gf_SaveRegSetting("BQ2011", ps_Section, ps_Key, pv_Value)
    End Sub

    ''' <summary>
    ''' Restores a grid's layout saved in the form's section: per column (the first pi_Columns) the
    ''' width "&lt;grid&gt;_&lt;column key&gt;_Width" and the position "&lt;grid&gt;_&lt;column key&gt;_Position", and
    ''' the row height "&lt;grid&gt;_RowHeight" (of the grid's rows view).
    ''' </summary>
    Public Sub gp_GetPreferences(ByVal ps_FormName As String, ByVal po_Grid As Infragistics.Win.UltraWinGrid.UltraGridBase, ByVal pi_Columns As Integer, Optional ByVal pb_1 As Boolean = False, Optional ByVal pb_2 As Boolean = False)
        Dim lo_Columns = po_Grid.DisplayLayout.Bands(0).Columns
        For i As Integer = 0 To Math.Min(pi_Columns, lo_Columns.Count) - 1
            Dim lo_Col = lo_Columns(i)
            Dim ls_Value As String = gf_GetRegSetting("BQ2011", ps_FormName, po_Grid.Name & "_" & lo_Col.Key & "_Width", "")
            If IsNumeric(ls_Value) Then lo_Col.Width = CInt(ls_Value)
            ls_Value = gf_GetRegSetting("BQ2011", ps_FormName, po_Grid.Name & "_" & lo_Col.Key & "_Position", "")
            If IsNumeric(ls_Value) Then lo_Col.Header.VisiblePosition = CInt(ls_Value)
        Next
        Dim ls_Height As String = gf_GetRegSetting("BQ2011", ps_FormName, po_Grid.Name & "_RowHeight", "")
        If Not IsNumeric(ls_Height) OrElse CInt(ls_Height) <= 0 Then Exit Sub
        For Each lo_View As DataGridView In po_Grid.Controls.OfType(Of DataGridView)()
            lo_View.RowTemplate.Height = CInt(ls_Height)
            For Each lo_Row As DataGridViewRow In lo_View.Rows
                lo_Row.Height = CInt(ls_Height)
            Next
        Next
    End Sub

    ''' <summary>On exit: the open data file is kept as the one to open next, and the registry is written out.</summary>
    Public Sub SaveRegistry()
        If gs_DBDir <> "" Then gf_SaveRegSetting("BQ2011", "GENERAL", "DBDir", gs_DBDir)
        Microsoft.Win32.Registry.CurrentUser.Flush()
    End Sub

End Module
