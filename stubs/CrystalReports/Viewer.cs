// Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms): it shows the
// plain-text rendering of the report it is given (see Engine.cs).
using System.Drawing;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : UserControl
    {
        private readonly TextBox text = new TextBox();
        private object reportSource;

        public CrystalReportViewer()
        {
            text.Multiline = true;
            text.ReadOnly = true;
            text.ScrollBars = ScrollBars.Both;
            text.WordWrap = false;
            text.Font = new Font(FontFamily.GenericMonospace, 9f);
            text.Dock = DockStyle.Fill;
            Controls.Add(text);
        }

        /// <summary>The report shown: a ReportDocument, or a report file name.</summary>
        public object ReportSource
        {
            get { return reportSource; }
            set { reportSource = value; RefreshReport(); }
        }

        /// <summary>The text shown.</summary>
        public override string Text
        {
            get { return text.Text; }
            set { text.Text = value; }
        }

        public void RefreshReport()
        {
            if (reportSource is ReportDocument doc) text.Text = doc.Render().Replace("\n", "\r\n").Replace("\r\r", "\r");
            else if (reportSource != null) text.Text = "Report: " + reportSource;
            else text.Text = "";
        }
    }
}
