Imports Xunit
Imports Infragistics.Win.UltraWinGrid
Imports BillingAgentWiz2011

Public Class NoRowBorders_DrawFilterTests

    ''' <summary>
    ''' A grid with the filter, bound to two rows and shown: the grid's own cell borders are skipped
    ''' (BeforeDrawBorders returns True) and the filter draws each cell's right border.
    ''' </summary>
    <Fact>
    Public Sub CellsShowOnlyTheRightBorderTheFilterDraws()
        Dim table As New DataTable()
        table.Columns.Add("ProjectID")
        table.Columns.Add("ProjectName")
        table.Rows.Add("P-1", "Main Street")
        table.Rows.Add("P-2", "Harbour Bridge")
        Using f As New Form With {.ClientSize = New Size(400, 150)}
            Dim grid As New UltraGrid With {.Dock = DockStyle.Fill}
            f.Controls.Add(grid)
            grid.DrawFilter = New NoRowBorders_DrawFilter()
            grid.DataSource = table
            f.Show()
            Application.DoEvents()

            Dim view = DirectCast(grid.Controls(0), DataGridView)
            Dim cell = view.GetCellDisplayRectangle(1, 0, False)
            Dim line = view.GridColor.ToArgb()
            Dim rightEdge As New Point(cell.Right - 1, cell.Top + cell.Height \ 2)
            Dim bottomEdge As New Point(cell.Left + cell.Width \ 2, cell.Bottom - 1)

            Dim withFilter = Snapshot(view)
            Assert.Equal(line, withFilter.GetPixel(rightEdge.X, rightEdge.Y).ToArgb())
            Assert.NotEqual(line, withFilter.GetPixel(bottomEdge.X, bottomEdge.Y).ToArgb())

            ' Without the filter the grid draws the bottom border the filter suppressed.
            grid.DrawFilter = Nothing
            Dim plain = Snapshot(view)
            Assert.Equal(line, plain.GetPixel(bottomEdge.X, bottomEdge.Y).ToArgb())
        End Using
    End Sub

    Private Shared Function Snapshot(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(Point.Empty, c.Size))
        Return bmp
    End Function

End Class
