/*
 * Builds the QuickUpdate filter window: a toolbar whose Close tool calls cmdClose_Click, and a
 * scrolling panel of stacked group boxes, one per filter. Most groups offer All or From, with a
 * first and a second value. DefInstance hands out one shared form and builds a new one once the
 * old one is disposed. The label methods retitle the frames from mdlGproc's custom labels.
 */
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinToolbars;
using Microsoft.VisualBasic;

namespace QuickUpdate
{
	/// <summary>frmQuickUpate's controls (the filters its code fills, restores and saves), their events and DefInstance.</summary>
	public partial class frmQuickUpate
	{
		private System.ComponentModel.IContainer components;
		internal UltraToolbarsManager TB;
		internal UltraToolbarsDockArea _frmQuickUpate_Toolbars_Dock_Area_Top;
		internal Panel pnlFilters;
		internal GroupBox fraDate, fraEmp, fraEmpMgr, fraProj, fraPrjMgr, fraProjGrp, fraActivity, fraCost, fraBill, fraOptions;
		internal RadioButton optAllDate, optFromDate, optAllEmp, optFromEmp, optAllEmpMgr, optFromEmpMgr, optAllProj, optFromProj;
		internal RadioButton optAllPrjMgr, optFromPrjMgr, optAllActivity, optFromActivity, optAllCost, optFromCost, optAllBill, optFromBill;
		internal UltraDateTimeEditor cmbDate1, cmbDate2;
		internal UltraCombo cmbEmp1, cmbEmp2, cmbEmpMgr1, cmbEmpMgr2, cmbProj1, cmbProj2, cmbPrjMgr1, cmbPrjMgr2, cmbProjGrp1, cmbProjGrp2, cmbActivity1, cmbActivity2;
		internal TextBox txtCost1, txtCost2, txtBill1, txtBill2;
		internal CheckBox chkUseCost, chkUseBill, chkBillable, chkOT, chkXT, chkFlag1, chkFlag2, chkFlag3;
		private string ls_temp;

		private static frmQuickUpate m_DefInstance;
		public static frmQuickUpate DefInstance
		{
			get
			{
				// A disposed form cannot be shown again, so after the window closes the next read
				// builds a fresh one.
				if (m_DefInstance == null || m_DefInstance.IsDisposed)
					m_DefInstance = new frmQuickUpate();
				return m_DefInstance;
			}
			// Assigning null makes the next read build a new form.
			set { m_DefInstance = value; }
		}

		public frmQuickUpate()
		{
			InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
				components.Dispose();
			base.Dispose(disposing);
		}

		/// <summary>
		/// The local helpers stack each group 4 pixels below the one before it using top. The first
		/// group sits at 4 and the second at 58 (4+50+4), and the form's height is the final top
		/// plus 60. Project Group has no All/From options, and every All option starts checked.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.TB = new UltraToolbarsManager(this.components);
			this._frmQuickUpate_Toolbars_Dock_Area_Top = new UltraToolbarsDockArea();
			this.pnlFilters = new Panel();
			this.TB.BeginInit();
			this.SuspendLayout();

			//TB: one toolbar with Close
			UltraToolbar UltraToolbar1 = new UltraToolbar("UltraToolbar1");
			UltraToolbar1.NonInheritedTools.AddRange(new ToolBase[] { new ButtonTool("kClose") });
			ButtonTool kClose = new ButtonTool("kClose");
			kClose.SharedProps.Caption = "Close";
			kClose.SharedProps.ToolTipText = "Close QuickUpdate";
			this.TB.DockWithinContainer = this;
			this.TB.Toolbars.AddRange(new UltraToolbar[] { UltraToolbar1 });
			this.TB.Tools.AddRange(new ToolBase[] { kClose });
			this.TB.ToolClick += (sender, e) => { if (e.Tool.Key == "kClose") this.cmdClose_Click(); };
			this._frmQuickUpate_Toolbars_Dock_Area_Top.DockedPosition = DockedPosition.Top;
			this._frmQuickUpate_Toolbars_Dock_Area_Top.Name = "_frmQuickUpate_Toolbars_Dock_Area_Top";
			this._frmQuickUpate_Toolbars_Dock_Area_Top.ToolbarsManager = this.TB;

			//one group per filter: All / From [first] To [second]
			int top = 4;
			GroupBox Frame(string name, string text, int height = 50)
			{
				GroupBox g = new GroupBox { Name = name, Text = text, Location = new Point(8, top), Size = new Size(600, height) };
				top += height + 4;
				this.pnlFilters.Controls.Add(g);
				return g;
			}
			RadioButton Opt(GroupBox g, string name, string text, int x)
			{
				RadioButton o = new RadioButton { Name = name, Text = text, Location = new Point(x, 20), Size = new Size(80, 20) };
				g.Controls.Add(o);
				return o;
			}
			T Box<T>(GroupBox g, T c, string name, int x, int width = 160) where T : Control
			{
				c.Name = name;
				c.Location = new Point(x, 18);
				c.Size = new Size(width, 22);
				g.Controls.Add(c);
				return c;
			}
			void To(GroupBox g) { g.Controls.Add(new Label { Text = "To", Location = new Point(348, 21), Size = new Size(28, 20) }); }
			UltraCombo Combo(GroupBox g, string name, int x, string member)
			{
				UltraCombo c = Box(g, new UltraCombo(), name, x);
				c.ValueMember = member;
				c.DisplayMember = member;
				return c;
			}

			this.fraDate = Frame("fraDate", "Date");
			this.optAllDate = Opt(this.fraDate, "optAllDate", "All", 12);
			this.optFromDate = Opt(this.fraDate, "optFromDate", "From", 92);
			this.cmbDate1 = Box(this.fraDate, new UltraDateTimeEditor(), "cmbDate1", 180);
			To(this.fraDate);
			this.cmbDate2 = Box(this.fraDate, new UltraDateTimeEditor(), "cmbDate2", 380);

			this.fraEmp = Frame("fraEmp", "Employee");
			this.optAllEmp = Opt(this.fraEmp, "optAllEmp", "All", 12);
			this.optFromEmp = Opt(this.fraEmp, "optFromEmp", "From", 92);
			this.cmbEmp1 = Combo(this.fraEmp, "cmbEmp1", 180, "EmployeeID");
			To(this.fraEmp);
			this.cmbEmp2 = Combo(this.fraEmp, "cmbEmp2", 380, "EmployeeID");

			this.fraEmpMgr = Frame("fraEmpMgr", "Employee Manager");
			this.optAllEmpMgr = Opt(this.fraEmpMgr, "optAllEmpMgr", "All", 12);
			this.optFromEmpMgr = Opt(this.fraEmpMgr, "optFromEmpMgr", "From", 92);
			this.cmbEmpMgr1 = Combo(this.fraEmpMgr, "cmbEmpMgr1", 180, "EmployeeID");
			To(this.fraEmpMgr);
			this.cmbEmpMgr2 = Combo(this.fraEmpMgr, "cmbEmpMgr2", 380, "EmployeeID");

			this.fraProj = Frame("fraProj", "Project");
			this.optAllProj = Opt(this.fraProj, "optAllProj", "All", 12);
			this.optFromProj = Opt(this.fraProj, "optFromProj", "From", 92);
			this.cmbProj1 = Combo(this.fraProj, "cmbProj1", 180, "ProjectID");
			To(this.fraProj);
			this.cmbProj2 = Combo(this.fraProj, "cmbProj2", 380, "ProjectID");

			this.fraPrjMgr = Frame("fraPrjMgr", "Project Manager");
			this.optAllPrjMgr = Opt(this.fraPrjMgr, "optAllPrjMgr", "All", 12);
			this.optFromPrjMgr = Opt(this.fraPrjMgr, "optFromPrjMgr", "From", 92);
			this.cmbPrjMgr1 = Combo(this.fraPrjMgr, "cmbPrjMgr1", 180, "EmployeeID");
			To(this.fraPrjMgr);
			this.cmbPrjMgr2 = Combo(this.fraPrjMgr, "cmbPrjMgr2", 380, "EmployeeID");

			this.fraProjGrp = Frame("fraProjGrp", "Project Group");
			this.cmbProjGrp1 = Combo(this.fraProjGrp, "cmbProjGrp1", 180, "PGID");
			To(this.fraProjGrp);
			this.cmbProjGrp2 = Combo(this.fraProjGrp, "cmbProjGrp2", 380, "PGID");

			this.fraActivity = Frame("fraActivity", "Activity");
			this.optAllActivity = Opt(this.fraActivity, "optAllActivity", "All", 12);
			this.optFromActivity = Opt(this.fraActivity, "optFromActivity", "From", 92);
			this.cmbActivity1 = Combo(this.fraActivity, "cmbActivity1", 180, "ActivityID");
			To(this.fraActivity);
			this.cmbActivity2 = Combo(this.fraActivity, "cmbActivity2", 380, "ActivityID");

			this.fraCost = Frame("fraCost", "Cost Rate");
			this.optAllCost = Opt(this.fraCost, "optAllCost", "All", 12);
			this.optFromCost = Opt(this.fraCost, "optFromCost", "From", 92);
			this.txtCost1 = Box(this.fraCost, new TextBox(), "txtCost1", 180, 80);
			To(this.fraCost);
			this.txtCost2 = Box(this.fraCost, new TextBox(), "txtCost2", 380, 80);
			this.chkUseCost = Box(this.fraCost, new CheckBox { Text = "Use Cost Rate" }, "chkUseCost", 470, 120);

			this.fraBill = Frame("fraBill", "Bill Rate");
			this.optAllBill = Opt(this.fraBill, "optAllBill", "All", 12);
			this.optFromBill = Opt(this.fraBill, "optFromBill", "From", 92);
			this.txtBill1 = Box(this.fraBill, new TextBox(), "txtBill1", 180, 80);
			To(this.fraBill);
			this.txtBill2 = Box(this.fraBill, new TextBox(), "txtBill2", 380, 80);
			this.chkUseBill = Box(this.fraBill, new CheckBox { Text = "Use Bill Rate" }, "chkUseBill", 470, 120);

			this.fraOptions = Frame("fraOptions", "Time Entries");
			this.chkBillable = Box(this.fraOptions, new CheckBox { Text = "Billable", ThreeState = true }, "chkBillable", 12, 90);
			this.chkOT = Box(this.fraOptions, new CheckBox { Text = "OT", ThreeState = true }, "chkOT", 108, 90);
			this.chkXT = Box(this.fraOptions, new CheckBox { Text = "XT", ThreeState = true }, "chkXT", 204, 90);
			this.chkFlag1 = Box(this.fraOptions, new CheckBox { Text = "Flag 1", ThreeState = true }, "chkFlag1", 300, 90);
			this.chkFlag2 = Box(this.fraOptions, new CheckBox { Text = "Flag 2", ThreeState = true }, "chkFlag2", 396, 90);
			this.chkFlag3 = Box(this.fraOptions, new CheckBox { Text = "Flag 3", ThreeState = true }, "chkFlag3", 492, 90);

			this.optAllDate.Checked = this.optAllEmp.Checked = this.optAllEmpMgr.Checked = this.optAllProj.Checked = true;
			this.optAllPrjMgr.Checked = this.optAllActivity.Checked = this.optAllCost.Checked = this.optAllBill.Checked = true;

			//events
			this.cmbEmp1.InitializeLayout += new InitializeLayoutEventHandler(this.cmbEmp1_InitializeLayout);
			this.cmbEmp2.InitializeLayout += new InitializeLayoutEventHandler(this.cmbEmp2_InitializeLayout);
			this.cmbProj1.InitializeLayout += new InitializeLayoutEventHandler(this.cmbProj1_InitializeLayout);
			this.cmbProj2.InitializeLayout += new InitializeLayoutEventHandler(this.cmbProj2_InitializeLayout);
			this.cmbActivity1.InitializeLayout += new InitializeLayoutEventHandler(this.cmbActivity1_InitializeLayout);
			this.cmbActivity2.InitializeLayout += new InitializeLayoutEventHandler(this.cmbActivity2_InitializeLayout);
			this.cmbEmpMgr1.AfterCloseUp += new System.EventHandler(this.cmbEmpMgr1_AfterCloseUp);
			this.cmbEmpMgr2.AfterCloseUp += new System.EventHandler(this.cmbEmpMgr2_AfterCloseUp);
			this.cmbEmpMgr1.Enter += new System.EventHandler(this.cmbEmpMgr1_Enter);
			this.Load += (sender, e) => this.form_Load();
			this.Closed += new System.EventHandler(this.frmQuickUpate_Closed);

			//pnlFilters
			this.pnlFilters.Name = "pnlFilters";
			this.pnlFilters.Dock = DockStyle.Fill;
			this.pnlFilters.AutoScroll = true;

			//frmQuickUpate
			this.ClientSize = new Size(620, top + 60);
			this.Controls.Add(this.pnlFilters);
			this.Controls.Add(this._frmQuickUpate_Toolbars_Dock_Area_Top);
			this.Name = "frmQuickUpate";
			this.StartPosition = FormStartPosition.Manual;
			this.Text = "QuickUpdate for BillQuick";
			this.TB.EndInit();
			this.ResumeLayout(false);
		}

		//show the custom labels on the filters' frames
		private void fp_DisplayEmployeeCustomLabels()
		{
			// A blank first label keeps the built-in titles. Otherwise the manager frame, and for
			// projects the group frame too, reuses the label with a suffix, so Project gives
			// Project Manager.
			if (Strings.Trim(mdlGproc.gs_Employee_CusLabels[0]) == "") return;
			fraEmp.Text = mdlGproc.gs_Employee_CusLabels[0];
			fraEmpMgr.Text = mdlGproc.gs_Employee_CusLabels[0] + " Manager";
		}
		private void fp_DisplayProjectCustomLabels()
		{
			if (Strings.Trim(mdlGproc.gs_Project_CusLabels[0]) == "") return;
			fraProj.Text = mdlGproc.gs_Project_CusLabels[0];
			fraPrjMgr.Text = mdlGproc.gs_Project_CusLabels[0] + " Manager";
			fraProjGrp.Text = mdlGproc.gs_Project_CusLabels[0] + " Group";
		}
		private void fp_DisplayActivityCustomLabels()
		{
			if (Strings.Trim(mdlGproc.gs_Activity_CusLabels[0]) == "") return;
			fraActivity.Text = mdlGproc.gs_Activity_CusLabels[0];
		}
	}
}
