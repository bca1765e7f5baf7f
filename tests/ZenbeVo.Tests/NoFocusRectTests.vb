Imports Xunit
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class NoFocusRectTests

    ''' <summary>
    ''' A focused grid with ZenbeVo's NoFocusRect: the filter asks for BeforeDrawFocus and returns
    ''' True there, so no focus rectangle is drawn round the active cell.
    ''' </summary>
    <Fact>
    Public Sub ActiveCellShowsNoFocusRectangle()
        ' NoFocusRect is Friend in ZenbeVo, so it is made by name.
        Dim filter = DirectCast(Activator.CreateInstance(Type.GetType("ZenbeVo.NoFocusRect, ZenbeVo"), True), IUIElementDrawFilter)
        Dim table As New DataTable()
        table.Columns.Add("ActivityID")
        table.Columns.Add("ActivityDescription")
        table.Rows.Add("DES", "Design")
        table.Rows.Add("SUP", "Supervision")
        Using f As New Form With {.ClientSize = New Size(400, 150)}
            Dim grid As New UltraGrid With {.Dock = DockStyle.Fill}
            f.Controls.Add(grid)
            grid.DrawFilter = filter
            grid.DataSource = table
            f.Show()
            f.Activate()
            grid.Rows(1).Cells("ActivityDescription").Activate()
            grid.Focus()
            Application.DoEvents()

            Dim view = DirectCast(grid.Controls(0), DataGridView)
            Assert.True(view.Focused)
            Dim cell = view.GetCellDisplayRectangle(1, 1, False)

            Assert.Equal(0, FocusDots(Snapshot(view), cell))
            ' Without the filter the same cell gets its dotted focus rectangle.
            grid.DrawFilter = Nothing
            Assert.True(FocusDots(Snapshot(view), cell) > 0)
        End Using
    End Sub

    ''' <summary>Black pixels on the line just inside the cell's top edge, where a focus rectangle runs.</summary>
    Private Shared Function FocusDots(ByVal bmp As Bitmap, ByVal cell As Rectangle) As Integer
        Dim n = 0
        For x = cell.Left + 2 To cell.Right - 4
            If bmp.GetPixel(x, cell.Top + 1).ToArgb() = Color.Black.ToArgb() Then n += 1
        Next
        Return n
    End Function

    Private Shared Function Snapshot(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(Point.Empty, c.Size))
        Return bmp
    End Function

End Class
