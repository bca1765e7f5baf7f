// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine and
// CrystalDecisions.Shared), which no registry serves. README.md, "Stand-ins": the program's own
// report code (gp_PrintReport, gp_PrintReportNET, frmRptFilter, frmSelectReport) hands a report to
// the engine; this stand-in is a renderer that does not read the .rpt file: it writes the report
// file name, its selection formula, its formulas, its parameters and the data it was given as
// plain text, to the file named in ExportToDisk, or, for PrintToPrinter, to a text file in the
// report output folder (the environment variable BQ_REPORT_OUTPUT, else BillQuickReports in the
// temporary folder); the viewer (CrystalDecisions.Windows.Forms.CrystalReportViewer) shows it.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Text;

namespace CrystalDecisions.Shared
{
    /// <summary>The export formats; every one is written as the plain-text rendering.</summary>
    public enum ExportFormatType
    {
        NoFormat = 0,
        CrystalReport = 1,
        RichText = 2,
        WordForWindows = 3,
        Excel = 4,
        PortableDocFormat = 5,
        HTML32 = 6,
        HTML40 = 7,
        ExcelRecord = 8,
        Text = 9,
        CharacterSeparatedValues = 10,
        TabSeperatedText = 11,
        EditableRTF = 12
    }
}

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>A formula field of the report: its name and the formula text the caller sets.</summary>
    public class FormulaFieldDefinition
    {
        internal FormulaFieldDefinition(string name) { Name = name; Text = ""; }
        public string Name { get; }
        public string FormulaName => "{@" + Name + "}";
        public string Text { get; set; }
    }

    /// <summary>
    /// The report's formula fields. The .rpt file is not read, so a formula named by the caller is
    /// added on first use (the real engine knows them from the file).
    /// </summary>
    public class FormulaFieldDefinitions : IEnumerable<FormulaFieldDefinition>
    {
        private readonly List<FormulaFieldDefinition> items = new List<FormulaFieldDefinition>();

        public int Count => items.Count;

        public FormulaFieldDefinition this[int index] => items[index];

        public FormulaFieldDefinition this[string name]
        {
            get
            {
                string key = (name ?? "").Trim();
                if (key.StartsWith("{@") && key.EndsWith("}")) key = key.Substring(2, key.Length - 3);
                foreach (var f in items)
                    if (string.Equals(f.Name, key, StringComparison.OrdinalIgnoreCase)) return f;
                var added = new FormulaFieldDefinition(key);
                items.Add(added);
                return added;
            }
        }

        public IEnumerator<FormulaFieldDefinition> GetEnumerator() => items.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class DataDefinition
    {
        internal DataDefinition() { }
        public FormulaFieldDefinitions FormulaFields { get; } = new FormulaFieldDefinitions();
    }

    public class PrintOptions
    {
        internal PrintOptions() { }
        public string PrinterName { get; set; } = "";
    }

    /// <summary>A report: loaded from a file name, given its selection formula, formulas,
    /// parameters and data, then printed, exported or shown.</summary>
    public class ReportDocument : IDisposable
    {
        private readonly List<KeyValuePair<string, object>> parameters = new List<KeyValuePair<string, object>>();
        private readonly List<string> dataSources = new List<string>();

        public ReportDocument() { }

        public string FileName { get; private set; } = "";
        public bool IsLoaded { get; private set; }
        public string RecordSelectionFormula { get; set; } = "";
        public DataDefinition DataDefinition { get; } = new DataDefinition();
        public PrintOptions PrintOptions { get; } = new PrintOptions();

        /// <summary>Takes the report file name. The file is not read (nor required).</summary>
        public void Load(string filename)
        {
            FileName = filename ?? "";
            IsLoaded = true;
        }

        /// <summary>Sets a parameter's value (a later value for the same name replaces it).</summary>
        public void SetParameterValue(string name, object val)
        {
            parameters.RemoveAll(p => string.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase));
            parameters.Add(new KeyValuePair<string, object>(name, val));
        }

        /// <summary>Takes the report's data: a DataSet, a DataTable or a DataView.</summary>
        public void SetDataSource(object dataSource)
        {
            dataSources.Clear();
            if (dataSource is DataSet ds)
                foreach (DataTable t in ds.Tables) dataSources.Add(t.TableName + ": " + t.Rows.Count + " row(s)");
            else if (dataSource is DataTable dt)
                dataSources.Add(dt.TableName + ": " + dt.Rows.Count + " row(s)");
            else if (dataSource is DataView dv)
                dataSources.Add((dv.Table == null ? "" : dv.Table.TableName) + ": " + dv.Count + " row(s)");
            else if (dataSource != null)
                dataSources.Add(dataSource.GetType().Name);
        }

        /// <summary>"Prints": writes the rendering to a new text file in the report output folder
        /// (BQ_REPORT_OUTPUT, else BillQuickReports in the temporary folder).</summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            string folder = Environment.GetEnvironmentVariable("BQ_REPORT_OUTPUT");
            if (string.IsNullOrEmpty(folder)) folder = Path.Combine(Path.GetTempPath(), "BillQuickReports");
            Directory.CreateDirectory(folder);
            string name = Path.GetFileNameWithoutExtension(FileName.Replace('\\', '/'));
            if (name == "") name = "report";
            string file = Path.Combine(folder, name + "-" + DateTime.Now.ToString("yyyyMMdd-HHmmss-fff", CultureInfo.InvariantCulture) + ".txt");
            var text = new StringBuilder(Render());
            text.AppendLine("Printer: " + (PrintOptions.PrinterName == "" ? "(default)" : PrintOptions.PrinterName));
            text.AppendLine("Copies: " + nCopies + ", collated: " + collated + ", pages: " + startPageN + "-" + endPageN);
            File.WriteAllText(file, text.ToString());
        }

        /// <summary>Writes the rendering to the file (whatever the format).</summary>
        public void ExportToDisk(CrystalDecisions.Shared.ExportFormatType formatType, string fileName)
        {
            File.WriteAllText(fileName, Render() + "Format: " + formatType + Environment.NewLine);
        }

        /// <summary>The plain-text rendering: file name, selection formula, formulas, parameters, data.</summary>
        internal string Render()
        {
            var sb = new StringBuilder();
            sb.AppendLine("Report: " + FileName + (FileName != "" && !File.Exists(FileName.Replace('\\', Path.DirectorySeparatorChar)) ? " (file not found)" : ""));
            sb.AppendLine("Selection formula: " + RecordSelectionFormula);
            sb.AppendLine("Formulas:");
            foreach (var f in DataDefinition.FormulaFields) sb.AppendLine("  " + f.Name + " = " + f.Text);
            sb.AppendLine("Parameters:");
            foreach (var p in parameters) sb.AppendLine("  " + p.Key + " = " + Convert.ToString(p.Value, CultureInfo.InvariantCulture));
            if (dataSources.Count > 0)
            {
                sb.AppendLine("Data:");
                foreach (var d in dataSources) sb.AppendLine("  " + d);
            }
            return sb.ToString();
        }

        public void Close() { IsLoaded = false; }

        public void Dispose() { Close(); }
    }
}
