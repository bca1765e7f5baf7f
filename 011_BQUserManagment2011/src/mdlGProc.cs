using System;
using System.Data;
using System.Data.OleDb;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;

namespace BQUserManagment2011
{
    /// <summary>
    /// The console's shared settings and helpers: the host's data file connection, the custom labels,
    /// the grouping type handed to frmGrouping, and the query and grid helpers the form calls.
    /// </summary>
    internal static class mdlGProc
    {
        public static string gs_ConnectString = "";
        public static OleDbConnection cnGlobal;
        public static string HELPFILE = "";
        public static string gs_GroupingType = "";
        // Custom labels: index 0 is the singular label; the code adds "s" for the plural.
        public static string[] gs_Employee_CusLabels = { "Employee", "Employees" };
        public static string[] gs_Vendor_CusLabels = { "Vendor", "Vendors" };
        // The product version that the licence table's product codes carry (BQ2011E, WS2011, ...).
        public const string PRODVERSION = "2011";

        /// <summary>The open global connection (opened on gs_ConnectString the first time).</summary>
        public static OleDbConnection gf_Connection()
        {
            if (cnGlobal == null) cnGlobal = new OleDbConnection(gs_ConnectString);
            if (cnGlobal.State != ConnectionState.Open) cnGlobal.Open();
            return cnGlobal;
        }

        /// <summary>First column of the first row, or "" when there is none; a null connection means the global one.</summary>
        public static object gf_ExecuteQueryScalar(string sSql, ref OleDbConnection oConn, params object[] values)
        {
            if (oConn == null) oConn = gf_Connection();
            var o = gf_Command(sSql, oConn, values).ExecuteScalar();
            return o == null || o is DBNull ? "" : o;
        }

        public static int gf_GenericNonQueryExecute(string sSql, params object[] values)
        {
            return gf_Command(sSql, gf_Connection(), values).ExecuteNonQuery();
        }

        public static DataTable gf_GetDataTable(string sSql, params object[] values)
        {
            var t = new DataTable();
            new OleDbDataAdapter(gf_Command(sSql, gf_Connection(), values)).Fill(t);
            return t;
        }

        static OleDbCommand gf_Command(string sSql, OleDbConnection oConn, object[] values)
        {
            var cmd = new OleDbCommand(sSql, oConn);
            foreach (var v in values) cmd.Parameters.AddWithValue("?", v ?? DBNull.Value);
            return cmd;
        }

        /// <summary>
        /// The licence table's product codes of one product's flavours: "BQ" gives BQ2011E, BQ2011P,
        /// BQ2011B, BQ2011L (Enterprise, Pro, Basic, Lite) and BQ2011.
        /// </summary>
        public static string[] gp_GetProductFlavorCodes(string sAppCode)
        {
            string s = (sAppCode ?? "") + PRODVERSION;
            return new[] { s + "E", s + "P", s + "B", s + "L", s };
        }

        /// <summary>"?, ?, ..." for an IN list of n values.</summary>
        public static string gf_Marks(int n) { return n == 0 ? "NULL" : string.Join(", ", System.Linq.Enumerable.Repeat("?", n)); }

        public static void gp_SetGridlayout(InitializeLayoutEventArgs e)
        {
            e.Layout.Override.AllowDelete = DefaultableBoolean.False;
            e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
            e.Layout.Override.CellClickAction = CellClickAction.RowSelect;
            e.Layout.Override.RowSelectors = DefaultableBoolean.False;
        }

        /// <summary>The program's grid colours: a white grid with alternate rows shaded (the flags and sizes only hold their values here).</summary>
        public static void gp_SetColorScheme(object oGrid, bool bAltRows, bool bBold, bool bHeader, bool bBorder, int iFontSize, int iStyle)
        {
            var grid = oGrid as UltraGridBase;
            if (grid == null) return;
            grid.DisplayLayout.Override.RowAppearance.BackColor = System.Drawing.Color.White;
            if (bAltRows) grid.DisplayLayout.Override.RowAlternateAppearance.BackColor = System.Drawing.Color.FromArgb(240, 246, 254);
        }

        public static void gp_CustomizeColChooserDialog(ref BeforeColumnChooserDisplayedEventArgs e, int iWidth, string sCaption)
        {
            e.Dialog.Width = iWidth;
            if (!string.IsNullOrEmpty(sCaption)) e.Dialog.Text = sCaption;
        }
    }
}
