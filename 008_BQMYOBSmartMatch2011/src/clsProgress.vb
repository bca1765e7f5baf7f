''' <summary>
''' Drives one shared progress window held in ProgressBox, whose IsCreated flag records whether the
''' frmProgress form exists. Showing creates the form once and afterwards only retitles it, updating
''' sets its bar percentage, the cancel check reads its Cancel flag, and closing disposes it. Update
''' and cancel-check use the form directly, so show must come first.
''' </summary>
Public Class clsProgress

    Public Shared Sub subShowProgressWindow(ByVal strText As String)
        'Purpose:   show system progress window

        With ProgressBox
            ' An existing window is reused and brought forward rather than a second one opened.
            If .IsCreated Then
                With .Form
                    .Text = strText
                    .BringToFront()
                End With
            Else
                .Form = New frmProgress
                With .Form
                    .Text = strText
                    .Show()
                End With
                .IsCreated = True
            End If
        End With

    End Sub

    Public Shared Sub subCloseProgressWindow()
        'Purpose:   close system progress window

        With ProgressBox
            If .IsCreated Then
                .Form.Dispose()
                ' Cleared so the next show builds a fresh form instead of touching the disposed
                ' one.
                .IsCreated = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Percentage comes from position over total, e.g. 25 of 200 gives 12.5, rounded by
    ''' Convert.ToInt16 to 12; a zero total makes the conversion throw.
    ''' </summary>
    Public Shared Sub subUpdateProgressWindow(ByVal intPos As Long, _
                                              ByVal intTot As Long)
        'Purpose:   update system window progress value

        ProgressBox.Form.BarValue = Convert.ToInt16((intPos / intTot) * 100)
        ' Pumps pending messages so the bar repaints and a cancel click is registered during long
        ' loops.
        Application.DoEvents()

    End Sub

    Public Shared Function funGetCancelStatus() As Boolean
        'Purpose:   return system window cancel request status

        funGetCancelStatus = ProgressBox.Form.Cancel

    End Function

End Class
