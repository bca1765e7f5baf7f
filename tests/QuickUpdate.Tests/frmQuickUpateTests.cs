/*
 * Tests for the quick-update form, run against a Jet data file built once per test run and handed
 * to the form through the same registry settings the main program writes. Each test calls Start,
 * which saves the connection settings before showing the form's default instance, so the form's
 * load reads them. WithMessageBoxes wraps any call that may show a message box, records each box
 * and closes it, so a test never blocks. The constructor wipes the saved filters first, so a test
 * sees only what it saves itself. The tests also share the mdlGproc update flag, which must be put
 * back after use.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using QuickUpdate;
using Xunit;

/// <summary>QuickUpdate2011 (JOBS.md L8) against a data file that the registry names, as the main program hands it over.</summary>
public class frmQuickUpateTests
{
	/// <summary>
	/// Built once when the class is first used and shared by every test; each run deletes and
	/// recreates the file, so data from earlier runs never carries over.
	/// </summary>
	static readonly string file = MakeDataFile();

	/// <summary>Each test starts from no saved filters.</summary>
	public frmQuickUpateTests()
	{
		// DeleteSetting throws ArgumentException when the section does not exist yet, as on a
		// first run, so that case is ignored.
		try { Interaction.DeleteSetting("QU2011", "frmQuickUpate"); } catch (ArgumentException) { }
	}

	/// <summary>A data file with a few employees, projects, groups and activities (the schema file's tables where it exists).</summary>
	static string MakeDataFile()
	{
		string f = Path.Combine(Path.GetTempPath(), "QuickUpdateTests.db");
		File.Delete(f);
		File.WriteAllBytes(f, new byte[0]);
		using (var cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + f))
		{
			cn.Open();
			string schema = null;
			// Walks up from the test binaries' folder one parent at a time and stops at the first
			// schema script found or at the drive root.
			for (var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); d != null && schema == null; d = d.Parent)
			{
				var s = Path.Combine(d.FullName, "002_BillQuick2011", "src", "Database", "BillQuick.sql");
				if (File.Exists(s)) schema = File.ReadAllText(s);
			}
			// Without the schema script, only the four tables and the columns the inserts below
			// fill are created.
			new OleDbCommand(schema ??
				"CREATE TABLE Employee (EmployeeID VARCHAR(50) PRIMARY KEY, EmpLName VARCHAR(50), EmpFName VARCHAR(50), EmpTitle VARCHAR(50), EmpBillRate CURRENCY, " +
				"EmpCostRate CURRENCY, OverheadFactor DOUBLE, EmpOTBillRate CURRENCY, EmpOTCostRate CURRENCY, EmpManager VARCHAR(50));" +
				"CREATE TABLE Project (ProjectID VARCHAR(50) PRIMARY KEY, ProjectName VARCHAR(100), FSID VARCHAR(50), EmployeeID VARCHAR(50));" +
				"CREATE TABLE ProjectGroup (PGID VARCHAR(50) PRIMARY KEY, PGName VARCHAR(100), IsInActive YESNO);" +
				"CREATE TABLE Activity (ActivityID VARCHAR(50) PRIMARY KEY, ActivityDescription VARCHAR(100))", cn).ExecuteNonQuery();
			// ANN and CAL both report to BOB, and BOB has an empty manager, so the manager filter
			// should list BOB alone.
			Insert(cn, "INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, EmpTitle, EmpBillRate, EmpCostRate, OverheadFactor, EmpOTBillRate, EmpOTCostRate, EmpManager) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
				new object[] { "ANN", "Lee", "Ann", "Engineer", 120m, 40m, 1.5, 150m, 50m, "BOB" },
				new object[] { "BOB", "Roe", "Bob", "Principal", 200m, 80m, 1.0, 250m, 90m, "" },
				new object[] { "CAL", "Kim", "Cal", "Drafter", 90m, 30m, 1.5, 110m, 35m, "BOB" });
			Insert(cn, "INSERT INTO Project (ProjectID, ProjectName, FSID, EmployeeID) VALUES (?, ?, ?, ?)",
				new object[] { "P-100", "Bridge Study", "FS1", "BOB" }, new object[] { "P-200", "Town Hall", "FS2", "ANN" });
			Insert(cn, "INSERT INTO ProjectGroup (PGID, PGName, IsInActive) VALUES (?, ?, ?)",
				new object[] { "G1", "Public Works", false }, new object[] { "G2", "Old Jobs", true });
			Insert(cn, "INSERT INTO Activity (ActivityID, ActivityDescription) VALUES (?, ?)",
				new object[] { "DES", "Design" }, new object[] { "SUR", "Survey" });
		}
		return f;
	}

	/// <summary>
	/// One command is reused for all rows. Its parameters are cleared per row, and because OleDb
	/// binds "?" by position, each row's values must follow the column order in the SQL.
	/// </summary>
	static void Insert(OleDbConnection cn, string sql, params object[][] rows)
	{
		var cmd = new OleDbCommand(sql, cn);
		foreach (var r in rows)
		{
			cmd.Parameters.Clear();
			foreach (var v in r) cmd.Parameters.AddWithValue("?", v);
			cmd.ExecuteNonQuery();
		}
	}

	/// <summary>As frmMain.UtilitiesMenu.vb:49 does before it starts QuickUpdate2011.exe; then the form opens as Main opens it.</summary>
	static frmQuickUpate Start()
	{
		Interaction.SaveSetting("BQ2011", "QU2011", "ConnectionString", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + file);
		Interaction.SaveSetting("BQ2011", "QU2011", "DataProvider", "JET");
		var frm = frmQuickUpate.DefInstance;
		frm.Show();
		// Lets pending window messages run before the test reads the controls.
		Application.DoEvents();
		return frm;
	}

	/// <summary>Runs the action; any message box it shows is recorded (caption and text) and dismissed.</summary>
	static List<string> WithMessageBoxes(Action action)
	{
		var seen = new List<string>();
		// A Windows Forms timer ticks on the UI thread, so it still fires while a modal message
		// box runs its own message loop and blocks the action.
		var t = new Timer { Interval = 100 };
		t.Tick += (s, e) =>
		{
			foreach (var f in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name.Contains("MessageBox")).ToList())
			{
				// The box's text is read from the dialog's private string fields by reflection and
				// joined after the caption, so a test can match on either.
				var text = f.GetType().GetFields(BindingFlags.Instance | BindingFlags.NonPublic).Where(x => x.FieldType == typeof(string)).Select(x => x.GetValue(f) as string);
				seen.Add(f.Text + ": " + string.Join(" ", text));
				f.Close();
			}
		};
		t.Start();
		// The timer is stopped and disposed even when the action throws, so no later test has its
		// boxes closed by a stray tick.
		try { action(); Application.DoEvents(); } finally { t.Stop(); t.Dispose(); }
		return seen;
	}

	static int RowCount(Infragistics.Win.UltraWinGrid.UltraCombo c) { return c.Rows.Count(); }

	[Fact]
	public void LoadFillsTheFiltersFromTheDataFile()
	{
		frmQuickUpate frm = null;
		Assert.Empty(WithMessageBoxes(() => frm = Start()));
		Assert.Equal(3, RowCount(frm.cmbEmp1));
		Assert.Equal(3, RowCount(frm.cmbEmp2));
		// Expects one row, BOB with his own last name, even though two employees name him as
		// manager.
		Assert.Equal("BOB Roe", string.Join(" ", frm.cmbEmpMgr1.Rows.Select(r => r.Cells["EmployeeID"].Value + " " + r.Cells["EmpLName"].Value)));	//each manager once, with his own name
		Assert.Equal(2, RowCount(frm.cmbProj1));
		Assert.Equal(2, RowCount(frm.cmbPrjMgr2));
		// Only G1 counts, because G2 is stored with IsInActive true.
		Assert.Equal(1, RowCount(frm.cmbProjGrp1));			//active groups only
		Assert.Equal(2, RowCount(frm.cmbActivity2));
		var emp = frm.cmbEmp1.DisplayLayout.Bands[0].Columns;
		Assert.Equal("First Name", emp["EmpFName"].Header.Caption);
		Assert.True(emp["EmpOTBillRate"].Hidden);
		// ANN is stored with cost rate 40 and overhead factor 1.5. The expected 60 is 40 × 1.5, so
		// the combo shows the cost rate multiplied by the overhead factor.
		Assert.Equal(60.0, Convert.ToDouble(frm.cmbEmp1.Rows.First(r => (string) r.Cells["EmployeeID"].Value == "ANN").Cells["EmpCostRate"].Value));
		Assert.Equal("Project ID", frm.cmbProj2.DisplayLayout.Bands[0].Columns["ProjectID"].Header.Caption);
		Assert.Equal("Description", frm.cmbActivity1.DisplayLayout.Bands[0].Columns["ActivityDescription"].Header.Caption);
		// Typing an employee ID as the text should select that row, so Value becomes the ID.
		frm.cmbEmp1.Text = "CAL";
		Assert.Equal("CAL", frm.cmbEmp1.Value);
		Assert.Empty(WithMessageBoxes(frm.Close));
	}

	[Fact]
	public void TheFiltersSavedOnCloseComeBackAtTheNextLoad()
	{
		var frm = Start();
		frm.optFromDate.Checked = true;
		frm.cmbDate1.Value = new DateTime(2026, 3, 2);
		frm.cmbDate2.Value = new DateTime(2026, 3, 31);
		frm.optFromEmp.Checked = true;
		frm.cmbEmp1.Text = "ANN";
		frm.cmbEmp2.Text = "CAL";
		frm.cmbProj1.Text = "P-200";
		frm.optFromProj.Checked = true;
		frm.cmbEmpMgr1.Text = "BOB";
		frm.cmbActivity2.Text = "SUR";
		frm.optFromCost.Checked = true;
		frm.txtCost1.Text = "25";
		frm.chkUseBill.Checked = true;
		frm.chkBillable.CheckState = CheckState.Indeterminate;
		frm.chkFlag2.CheckState = CheckState.Checked;
		// With the flag at -1, closing asks to recalculate account summaries. The flag is reset
		// right after, so later closes show no prompt.
		mdlGproc.fi_dataUpdated = -1;
		var boxes = WithMessageBoxes(frm.Close);
		mdlGproc.fi_dataUpdated = 0;
		//the only prompt: recalculate the account summaries (no error from the saves)
		Assert.Single(boxes);
		Assert.Contains("Recalc Account Summaries", boxes[0]);
		//the connection the main program handed over is cleared
		Assert.Equal("", Interaction.GetSetting("BQ2011", "QU2011", "ConnectionString", "?"));
		Assert.Equal("", Interaction.GetSetting("BQ2011", "QU2011", "DataProvider", "?"));

		// Start must save the connection again, because the close above emptied it.
		frm = Start();
		Assert.True(frm.optFromDate.Checked);
		Assert.False(frm.optAllDate.Checked);
		Assert.Equal(new DateTime(2026, 3, 2), frm.cmbDate1.Value);
		Assert.Equal(new DateTime(2026, 3, 31), frm.cmbDate2.Value);
		Assert.True(frm.optFromEmp.Checked);
		Assert.Equal("ANN", frm.cmbEmp1.Value);
		Assert.Equal("CAL", frm.cmbEmp2.Value);
		Assert.Equal("P-200", frm.cmbProj1.Text);
		Assert.True(frm.optFromProj.Checked);
		Assert.Equal("BOB", frm.cmbEmpMgr1.Text);
		Assert.Equal("SUR", frm.cmbActivity2.Text);
		Assert.True(frm.optFromCost.Checked);
		Assert.Equal("25", frm.txtCost1.Text);
		Assert.True(frm.chkUseBill.Checked);
		// The checks that were never set in the first half must come back unset, so the reload
		// restores cleared boxes as well as checked ones.
		Assert.False(frm.chkUseCost.Checked);
		Assert.Equal(CheckState.Indeterminate, frm.chkBillable.CheckState);
		Assert.True(frm.chkFlag2.Checked);
		Assert.False(frm.chkOT.Checked);

		Assert.Empty(WithMessageBoxes(frm.Close));
	}
}
