using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BQUserManagment2011;
using Infragistics.Win.UltraWinToolbars;
using Xunit;

namespace BQUserManagment2011.Tests
{
    /// <summary>The console on a data file of its own that holds no licence: rows picked in the Users grid, products assigned and unassigned from the toolbar.</summary>
    public class UserManagmentTests : IDisposable
    {
        readonly string file = Path.GetTempFileName();
        readonly OleDbConnection cn;
        frmUserManagment frm;

        public UserManagmentTests()
        {
            cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + file);
            cn.Open();
            // The main program's schema (002), as a new data file has it.
            string schema = null;
            for (var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); d != null && schema == null; d = d.Parent)
            {
                var f = Path.Combine(d.FullName, "002_BillQuick2011", "src", "Database", "BillQuick.sql");
                if (File.Exists(f)) schema = File.ReadAllText(f);
            }
            Exec(schema);
            foreach (var e in new[] { new object[] { "E01", "Ann", "Lee", -1 }, new object[] { "E02", "Bob", "Roe", 0 } })
                Exec("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, Status, isSub, BQUser) VALUES (?, ?, ?, 'Active', 0, ?)", e);
        }

        public void Dispose()
        {
            if (frm != null) frm.Close();
            if (mdlGProc.cnGlobal != null) mdlGProc.cnGlobal.Close();
            cn.Close();
            File.Delete(file);
        }

        void Exec(string sql, params object[] values)
        {
            var cmd = new OleDbCommand(sql, cn);
            foreach (var v in values) cmd.Parameters.AddWithValue("?", v);
            cmd.ExecuteNonQuery();
        }
        object Scalar(string sql, params object[] values)
        {
            var cmd = new OleDbCommand(sql, cn);
            foreach (var v in values) cmd.Parameters.AddWithValue("?", v);
            return cmd.ExecuteScalar();
        }
        bool IsBQUser(string id) { return Convert.ToInt32(Scalar("SELECT BQUser FROM Employee WHERE EmployeeID = ?", id)) != 0; }

        /// <summary>Opens the console as the main program does (File > License & User Management), on the Users tab with the row of this ID selected.</summary>
        void OpenAndSelect(string id)
        {
            frm = clsUserAccessMain.gf_ShowUserManagement(null, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + file);
            frm.Show();
            Application.DoEvents();
            frm.TBControl.SelectedTab = frm.TBControl.Tabs[1];
            Application.DoEvents();
            var row = frm.grdDetails.Rows.First(r => (string)r.Cells["ProductsEmployees"].Value == id);
            frm.grdDetails.Selected.Rows.Clear();
            row.Selected = true;
        }
        object Cell(string id, string key) { return frm.grdDetails.Rows.First(r => (string)r.Cells["ProductsEmployees"].Value == id).Cells[key].Value; }

        /// <summary>Clicks the toolbar item of the tool with this key, as the user does.</summary>
        void Click(string key)
        {
            var items = new List<ToolStripItem>();
            Action<ToolStripItemCollection> walk = null;
            walk = c => { foreach (ToolStripItem i in c) { items.Add(i); if (i is ToolStripDropDownItem) walk(((ToolStripDropDownItem)i).DropDownItems); } };
            Action<Control> find = null;
            find = p => { foreach (Control c in p.Controls) { if (c is ToolStrip) walk(((ToolStrip)c).Items); find(c); } };
            find(frm);
            items.First(i => i.Tag is ToolBase && ((ToolBase)i.Tag).Key == key).PerformClick();
        }

        /// <summary>Clicks the tool and closes the message box it shows; gives the box's caption and text (null if none).</summary>
        static string[] ClickAndCloseMessage(Action click)
        {
            string[] shown = null;
            var t = new Timer { Interval = 200 };
            t.Tick += (s, e) =>
            {
                var box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm");
                if (box == null) return;
                t.Stop();
                var text = box.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
                shown = new[] { box.Text, text == null ? "" : Convert.ToString(text.GetValue(box)) };
                box.Close();
            };
            t.Start();
            click();
            t.Stop();
            return shown;
        }

        [Fact]
        public void UnassignClearsBQUser()
        {
            OpenAndSelect("E01");
            Assert.Equal(true, Cell("E01", "BQ"));
            Click("kUnAssignBillQuick");
            Assert.False(IsBQUser("E01"));
            Assert.Equal(false, Cell("E01", "BQ"));
            Assert.Equal("User removed successfully", frm.sbfrmMain.Items[0].Text);
        }

        [Fact]
        public void AssignPastTheLicenceCountIsRefused()
        {
            // A new data file holds no licence: no count, so the code refuses and writes nothing.
            OpenAndSelect("E02");
            var msg = ClickAndCloseMessage(() => Click("kAssignBillQuick"));
            Assert.NotNull(msg);
            Assert.Equal("Information", msg[0]);
            Assert.Contains("Number of authorized users: 0", msg[1]);
            Assert.Contains("Number of Employee and Vendor marked as users: 1", msg[1]);
            Assert.False(IsBQUser("E02"));
            Assert.Equal(false, Cell("E02", "BQ"));

            msg = ClickAndCloseMessage(() => Click("kAssignWebSuite"));
            Assert.NotNull(msg);
            Assert.Equal(0, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM WebUsers")));
        }
    }
}
