using System;
using System.Data.OleDb;
using System.Runtime.InteropServices;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Microsoft.VisualBasic;

namespace QuickUpdate
{
	/// <summary>
	/// QuickUpdate2011's helper module: the data file's connection (handed over by the main program
	/// under the registry key QU2011), the custom labels, the registry settings and the grid look.
	/// </summary>
	internal static class mdlGproc
	{
		public static bool gsloaded_frmQuickUpate;
		public static int fi_dataUpdated;		//-1 ONCE TIME ENTRIES HAVE BEEN UPDATED
		public static string sSql = "";
		public static string AppPath = "";
		public static string gs_CurrentTheme = "";
		public static System.Drawing.Color gc_FormColor = System.Drawing.SystemColors.Control;
		public static string[] gs_Employee_CusLabels = { "Employee" };
		public static string[] gs_Project_CusLabels = { "Project" };
		public static string[] gs_Activity_CusLabels = { "Activity" };
		public static string[] gs_TimeEntry_CusLabels = { "Time Entry" };

		private static OleDbConnection m_cnGlobal;
		/// <summary>The data file the main program named (BQ2011\QU2011\ConnectionString), opened at first use.</summary>
		public static OleDbConnection cnGlobal
		{
			get
			{
				if (m_cnGlobal == null) {
					OleDbConnection cn = new OleDbConnection(Interaction.GetSetting("BQ2011", "QU2011", "ConnectionString", ""));
					cn.Open();
					m_cnGlobal = cn;
				}
				return m_cnGlobal;
			}
		}

		//The data file (002's Database/BillQuick.sql) holds no custom labels: each kind keeps its built-in name.
		public static void gp_GetEmployeeCodeCustomLabel() { gs_Employee_CusLabels = new[] { "Employee" }; }
		public static void gp_GetProjectCustomLabel() { gs_Project_CusLabels = new[] { "Project" }; }
		public static void gp_GetActivityCustomLabel() { gs_Activity_CusLabels = new[] { "Activity" }; }
		public static void gp_GetTimeCustomLabel() { gs_TimeEntry_CusLabels = new[] { "Time Entry" }; }

		public static string gf_GetRegSetting(string AppName, string Section, string Key, string DefaultValue)
		{
			return Interaction.GetSetting(AppName, Section, Key, DefaultValue);
		}

		public static void gf_SaveRegSetting(ref string AppName, ref string Section, ref string Key, ref string Setting)
		{
			Interaction.SaveSetting(AppName, Section, Key, Setting);
		}

		/// <summary>The suite's grid look on a grid or combo: editing, adding, row selection, alternate rows, font size.</summary>
		public static void gp_SetColorScheme(object sender, bool blnAllowUpdate = false, bool blnAllowAddNew = false, bool blnRowSelect = true, bool blnAlternateRows = true, int intFontSize = 10)
		{
			UltraGridBase grid = (UltraGridBase) sender;
			UltraGridOverride o = grid.DisplayLayout.Override;
			o.AllowUpdate = blnAllowUpdate ? DefaultableBoolean.True : DefaultableBoolean.False;
			o.AllowAddNew = blnAllowAddNew ? AllowAddNew.Yes : AllowAddNew.No;
			o.CellClickAction = blnRowSelect ? CellClickAction.RowSelect : CellClickAction.EditAndSelectText;
			o.RowAlternateAppearance.BackColor = blnAlternateRows ? System.Drawing.Color.FromArgb(240, 245, 255) : System.Drawing.Color.White;
			grid.Font = new System.Drawing.Font(grid.Font.FontFamily, intFontSize);
		}

		/// <summary>Layout defaults, applied after a handler's captions and widths: sort on a header click, no row selectors.</summary>
		public static void fp_SetGridlayout(InitializeLayoutEventArgs e)
		{
			e.Layout.Override.HeaderClickAction = HeaderClickAction.SortSingle;
			e.Layout.Override.RowSelectors = DefaultableBoolean.False;
		}
	}

	/// <summary>The Windows API the code calls; elsewhere there is no filter to reset.</summary>
	internal static class DeclareRegistry
	{
		[DllImport("kernel32", EntryPoint = "SetUnhandledExceptionFilter")]
		private static extern int Api_SetUnhandledExceptionFilter(int lpTopLevelExceptionFilter);

		public static int SetUnhandledExceptionFilter(int lpTopLevelExceptionFilter)
		{
			try { return Api_SetUnhandledExceptionFilter(lpTopLevelExceptionFilter); }
			catch (DllNotFoundException) { return 0; }
			catch (EntryPointNotFoundException) { return 0; }
		}
	}
}
