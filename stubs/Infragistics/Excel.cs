// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Documents.Excel and the grid's Excel exporter: a workbook of plain cells, saved as an
// XML Spreadsheet 2003 file (which spreadsheet programs open), and an exporter that writes a grid's
// visible columns (in display order, with their captions) and visible rows to one, each row of a
// grid with a child band followed by its child rows.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Security;
using System.Text;
using System.Windows.Forms;
using Infragistics.Documents.Excel;

namespace Infragistics.Documents.Excel
{
    public class WorksheetCell
    {
        public object Value { get; set; }
    }

    public class WorksheetRow
    {
        readonly List<WorksheetCell> cells = new List<WorksheetCell>();
        public WorksheetCell GetCell(int index) { while (cells.Count <= index) cells.Add(new WorksheetCell()); return cells[index]; }
        public void SetCellValue(int index, object value) { GetCell(index).Value = value; }
        internal IList<WorksheetCell> Cells { get { return cells; } }
    }

    public class Worksheet
    {
        readonly List<WorksheetRow> rows = new List<WorksheetRow>();
        internal Worksheet(string name) { Name = name; }
        public string Name { get; set; }
        public WorksheetRow GetRow(int index) { while (rows.Count <= index) rows.Add(new WorksheetRow()); return rows[index]; }
        internal IList<WorksheetRow> AllRows { get { return rows; } }
    }

    public class WorksheetCollection : List<Worksheet>
    {
        public Worksheet Add(string name) { var w = new Worksheet(name); Add(w); return w; }
    }

    public class Workbook
    {
        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();

        /// <summary>Writes the workbook as an XML Spreadsheet 2003 file.</summary>
        public void Save(string fileName)
        {
            var sb = new StringBuilder();
            sb.Append("<?xml version=\"1.0\"?>\n<?mso-application progid=\"Excel.Sheet\"?>\n");
            sb.Append("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">\n");
            foreach (var ws in Worksheets)
            {
                sb.Append(" <Worksheet ss:Name=\"").Append(SecurityElement.Escape(ws.Name ?? "Sheet1")).Append("\">\n  <Table>\n");
                foreach (var r in ws.AllRows)
                {
                    sb.Append("   <Row>");
                    foreach (var c in r.Cells)
                    {
                        var v = c.Value;
                        bool number = v is sbyte || v is byte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is float || v is double || v is decimal;
                        string text = v == null || v is DBNull ? "" : v is DateTime ? ((DateTime)v).ToString("yyyy-MM-ddTHH:mm:ss") : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
                        sb.Append("<Cell><Data ss:Type=\"").Append(number ? "Number" : v is DateTime ? "DateTime" : "String").Append("\">")
                          .Append(SecurityElement.Escape(text)).Append("</Data></Cell>");
                    }
                    sb.Append("</Row>\n");
                }
                sb.Append("  </Table>\n </Worksheet>\n");
            }
            sb.Append("</Workbook>\n");
            System.IO.File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
        }
    }
}

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
    public class UltraGridExcelExporter : Component
    {
        public UltraGridExcelExporter() { }
        public UltraGridExcelExporter(IContainer container) { if (container != null) container.Add(this); }

        /// <summary>Writes the grid's visible columns and rows to a new workbook saved as fileName.</summary>
        public Workbook Export(UltraGrid grid, string fileName)
        {
            var wb = new Workbook();
            Export(grid, wb.Worksheets.Add(string.IsNullOrEmpty(grid.Name) ? "Sheet1" : grid.Name));
            wb.Save(fileName);
            return wb;
        }
        public Workbook Export(UltraGrid grid, Workbook workbook)
        {
            Export(grid, workbook.Worksheets.Count > 0 ? workbook.Worksheets[0] : workbook.Worksheets.Add("Sheet1"));
            return workbook;
        }
        public void Export(UltraGrid grid, Worksheet sheet)
        {
            int r = 0;
            Export(grid, sheet, grid.DisplayLayout.Bands[0], grid.Rows.Where(x => !x.Hidden), 0, ref r);
        }
        /// <summary>Writes a band's captions and rows from the column indent; under each row of the first band, its child band's rows one column in.</summary>
        void Export(UltraGrid grid, Worksheet sheet, UltraGridBand band, IEnumerable<UltraGridRow> rows, int indent, ref int r)
        {
            var cols = band.Columns.Where(c => !c.Hidden)
                .OrderBy(c => { var d = band.Index == 0 ? grid.View.ColumnFor(c) : null; return d == null ? c.Index : d.DisplayIndex; }).ToList();
            var head = sheet.GetRow(r++);
            for (int i = 0; i < cols.Count; i++) head.SetCellValue(indent + i, cols[i].Header.Caption);
            foreach (var row in rows)
            {
                var x = sheet.GetRow(r++);
                for (int i = 0; i < cols.Count; i++)
                {
                    var cell = row.Cells[cols[i]];
                    x.SetCellValue(indent + i, cols[i].ValueList != null ? (object)cell.Text : cell.Value);
                }
                var children = band.Index == 0 ? grid.ChildRowsOf(row).ToList() : null;
                if (children != null && children.Count > 0) Export(grid, sheet, grid.DisplayLayout.Bands[1], children, indent + 1, ref r);
            }
        }
    }
}
