Imports Xunit

''' <summary>
''' The user's clicks in the main program's screens for the tests: a dialog's button once it shows,
''' and a toolbar tool as the Infragistics stand-in shows it (a ToolStrip item whose Tag is the tool).
''' </summary>
Friend Module UiHelpers

    ''' <summary>Clicks the button with the caption in the first dialog that shows it.</summary>
    Friend Function ClickWhenShown(ByVal caption As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim b As Button = FindButton(f, caption)
                                   If b IsNot Nothing Then t.Stop() : b.PerformClick() : Exit Sub
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend Function FindButton(ByVal c As Control, ByVal caption As String) As Button
        For Each k As Control In c.Controls
            If TypeOf k Is Button AndAlso k.Text.Replace("&", "") = caption Then Return DirectCast(k, Button)
            Dim b = FindButton(k, caption)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Answers the message boxes, in turn, with the buttons of these captions (shortcut marks ignored),
    ''' adding what each said to pSaid (Mono's message box draws its text itself: msgbox_text).
    ''' </summary>
    Friend Function Answer(ByVal pSaid As List(Of String), ByVal ParamArray captions() As String) As Timer
        Dim queue As New Queue(Of String)(captions)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If queue.Count = 0 Then t.Stop() : Exit Sub
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If TypeOf f Is BillQuick2011.frmMain Then Continue For
                                   Dim b = FindButton(f, queue.Peek())
                                   If b Is Nothing Then Continue For
                                   pSaid.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(f)))
                                   queue.Dequeue() : b.PerformClick() : Exit Sub
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Clicks the toolbar tool with the key, as the user clicks it on the screen.</summary>
    Friend Sub ClickTool(ByVal c As Control, ByVal key As String)
        Dim item = FindTool(c, key)
        Assert.NotNull(item)
        item.PerformClick()
    End Sub

    Friend Function FindTool(ByVal c As Control, ByVal key As String) As ToolStripItem
        If TypeOf c Is ToolStrip Then
            Dim i = FindItem(DirectCast(c, ToolStrip).Items, key)
            If i IsNot Nothing Then Return i
        End If
        For Each k As Control In c.Controls
            Dim i = FindTool(k, key)
            If i IsNot Nothing Then Return i
        Next
        Return Nothing
    End Function

    Friend Function FindItem(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripItem
        For Each i As ToolStripItem In items
            Dim tool = TryCast(i.Tag, Infragistics.Win.UltraWinToolbars.ToolBase)
            If tool IsNot Nothing AndAlso tool.Key = key Then Return i
            If TypeOf i Is ToolStripDropDownItem Then
                Dim d = FindItem(DirectCast(i, ToolStripDropDownItem).DropDownItems, key)
                If d IsNot Nothing Then Return d
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>The control and all the controls within it, at every depth.</summary>
    Friend Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Opens the combo's list, picks the row shown as the text and closes the list.</summary>
    Friend Sub Pick(ByVal combo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal text As String)
        combo.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.Dropdown)
        combo.Text = text
        combo.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
    End Sub

End Module
