/*
 * Runs a license console on Infragistics grids. The Licenses tab counts each product's licences
 * and assigned users, and the Users tab lists employees and vendors with one tick per product.
 * Toolbar clicks go through TB_ToolClick to fp_Assign or fp_UnAssign for each selected Users row.
 * Those call cmdGridDetailsUpdate, which checks room with ff_chknumOfUsers and then writes
 * Employee.BQUser or a WebUsers row. Afterwards both grids are reloaded from the database. The
 * View by choice, From/To and Show Active Only filter the Users grid, and ff_fillCombos refills
 * From/To and then the grid whenever the view changes.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;

namespace BQUserManagment2011
{
	public partial class frmUserManagment : System.Windows.Forms.Form
	{
		/// <summary>
		/// Dispatches on the clicked tool's key; keys not listed are ignored. Print, autofit and
		/// refresh act on the grid of the active tab: index 0 is the Licenses grid, index 1 the
		/// Users grid.
		/// </summary>
		private void TB_ToolClick(System.Object eventSender, Infragistics.Win.UltraWinToolbars.ToolClickEventArgs eventArgs)
		{
			string sKey = eventArgs.Tool.Key;
			switch (sKey) {
				case "kPrint":
					try {
						if (TBControl.ActiveTab.Index == 0) {
							// Print errors are shown in a message box, so a failed preview does
							// not break the toolbar.
							grdSummary.PrintPreview(RowPropertyCategories.Appearances);
						} else if (TBControl.ActiveTab.Index == 1) {
							grdDetails.PrintPreview(RowPropertyCategories.Appearances);
						}
					} catch (Exception ex) {
						MessageBox.Show(ex.Message);
					}
					break;
				case "kSearch":
					txtIDSearch_Validating();
					break;
				case "kAutofit":
					if (TBControl.ActiveTab.Index == 0) {
						// The Checked state of the autofit state button picks between resizing all
						// columns and no autofit for the active tab's grid.
						if (((Infragistics.Win.UltraWinToolbars.StateButtonTool)TB.Tools["kAutoFit"]).Checked) {
							grdSummary.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
						} else {
							grdSummary.DisplayLayout.AutoFitStyle = AutoFitStyle.None;
						}
					} else if (TBControl.ActiveTab.Index == 1) {
						if (((Infragistics.Win.UltraWinToolbars.StateButtonTool)TB.Tools["kAutoFit"]).Checked) {
							grdDetails.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
						} else {
							grdDetails.DisplayLayout.AutoFitStyle = AutoFitStyle.None;
						}
					}
					// Whichever tab is active, the same choice is then applied to the Licenses
					// grid too.
					if (((Infragistics.Win.UltraWinToolbars.StateButtonTool)TB.Tools["kAutoFit"]).Checked) {
						grdSummary.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
					} else {
						grdSummary.DisplayLayout.AutoFitStyle = AutoFitStyle.None;
					}
					break;
				case "kGo":
					txtIDSearch_Validating();
					break;
				case "kRefresh":
					// The status text is cleared again once the active tab's grid has been
					// reloaded.
					sbfrmMain.Items[0].Text = "Refreshing Data.. ";
					if (TBControl.ActiveTab.Index == 0) {
						fp_fillSummaryGrid();
					} else if (TBControl.ActiveTab.Index == 1) {
						fp_DetailsGrid();
					}
					sbfrmMain.Items[0].Text = "";
					break;
				case "kGroup":
					// The global grouping type is set before the dialog opens, and the dialog is
					// modal. The From/To lists and the Users grid are refilled afterwards because
					// the groups may have changed.
					mdlGProc.gs_GroupingType = "EMPLOYEE";
					frmGrouping.DefInstance.Owner = f_main;
					frmGrouping.DefInstance.Text = mdlGProc.gs_Employee_CusLabels[0] + " Group";
					frmGrouping.DefInstance.gs_GroupProductcode = gs_ProdCode;
					frmGrouping.DefInstance.ShowDialog();
					ff_fillCombos();
					break;
				case "kSave":
					// A cell still in edit mode is left and its row committed first, so UpdateData
					// also sees the last edit.
					if (grdSummary.ActiveCell != null) {
						grdSummary.PerformAction(UltraGridAction.ExitEditMode);
						grdSummary.PerformAction(UltraGridAction.CommitRow);
					}
					grdSummary.UpdateData();
					grdSummary.Refresh();
					break;
				case "kClose":
					Close();
					break;
				case "kHelp":
					cmdHelp();
					break;
				case "kSecurity":
					// An open frmSecurity is reused. Otherwise one is created by name from the
					// first open form's assembly whose full name contains the host assembly name
					// (CreateInstance with ignoreCase true). If neither is found, nothing happens.
					Form frmSec = Application.OpenForms["frmSecurity"];
					if (frmSec == null) {
						foreach (Form frmOpen in Application.OpenForms) {
							if (frmOpen.GetType().Assembly.FullName.Contains(_mstrAssemblyName)) {
								frmSec = (Form)frmOpen.GetType().Assembly.CreateInstance(_mstrAssemblyName + ".frmSecurity", true);
								break;
							}
						}
					}
					if (frmSec != null) {
						// Inside an MDI host the form joins the same MDI parent, and standalone it
						// gets a taskbar button instead.
						if (MdiParent != null) {
							frmSec.MdiParent = MdiParent;
						} else {
							frmSec.ShowInTaskbar = true;
						}
						if (frmSec.WindowState == FormWindowState.Minimized) {
							frmSec.WindowState = FormWindowState.Normal;
						}
						// Tag starts with a fixed prefix. With an active Users row, the row's ID
						// is appended, then a quote and that employee's isSub value from the
						// database.
						frmSec.Tag = "FROMPLUM'";
						if (grdDetails.ActiveRow != null) {
							frmSec.Tag = Convert.ToString(frmSec.Tag) + Convert.ToString(grdDetails.ActiveRow.Cells["ProductsEmployees"].Value);
							string sSql = "SELECT isSub FROM Employee WHERE EmployeeID='" + Convert.ToString(grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "'";
							System.Data.OleDb.OleDbConnection oConn = null;
							frmSec.Tag = Convert.ToString(frmSec.Tag) + ("'" + mdlGProc.gf_ExecuteQueryScalar(sSql, ref oConn));
						}
						frmSec.Show();
						frmSec.BringToFront();
					}
					break;
				case "kAssignBillQuick":
					fp_Assign("BQ");
					break;
				case "kUnAssignBillQuick":
					fp_UnAssign("BQ");
					break;
				case "kAssignWebSuite":
					fp_Assign("WS");
					break;
				case "kUnAssignWebSuite":
					fp_UnAssign("WS");
					break;
				case "kAssignAgent":
					fp_Assign("AG");
					break;
				case "kUNAssignAgent":
					fp_UnAssign("AG");
					break;
				case "kAssignOutlookAdd-in":
					fp_Assign("OL");
					break;
				case "kUnAssignOutlook":
					fp_UnAssign("OL");
					break;
			}
		}

		/// <summary>
		/// Assigns the product column ls_ColKey to every selected Users row. Once one assignment
		/// fails, bAssigned stays false and the remaining rows are skipped and left unchanged.
		/// Example: with 5 licences, 4 used and three rows selected, the first succeeds (4 &lt; 5)
		/// and the second is refused (5 &lt; 5 is false) with the licence message. Its cell is set
		/// false, and the third row is not touched.
		/// </summary>
		private void fp_Assign(string ls_ColKey)
		{
			try {
				Cursor.Current = Cursors.WaitCursor;
				bool bAssigned = true;
				// The ID column is not a product, so it is never treated as one.
				if (ls_ColKey != "ProductsEmployees") {
					foreach (UltraGridRow dRow in grdDetails.Selected.Rows) {
						if (bAssigned) {
							bAssigned = cmdGridDetailsUpdate(true, Convert.ToString(dRow.Cells["ProductsEmployees"].Value), ls_ColKey);
							dRow.Cells[ls_ColKey].Value = bAssigned;
						}
					}
				}
			} catch (Exception e) {
			} finally {
				// Runs even after an error, so the Users grid and the license counts always show
				// the current state.
				grdDetails.UpdateData();
				grdDetails.Refresh();
				fp_fillSummaryGrid();
				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Removes product ls_ColKey from every selected Users row. Unlike fp_Assign, each row is
		/// tried regardless of earlier results and its cell is always set false.
		/// </summary>
		private void fp_UnAssign(string ls_ColKey)
		{
			try {
				Cursor.Current = Cursors.WaitCursor;
				if (ls_ColKey != "ProductsEmployees") {
					foreach (UltraGridRow dRow in grdDetails.Selected.Rows) {
						cmdGridDetailsUpdate(false, Convert.ToString(dRow.Cells["ProductsEmployees"].Value), ls_ColKey);
						dRow.Cells[ls_ColKey].Value = false;
					}
				}
			} catch (Exception e) {
			} finally {
				grdDetails.UpdateData();
				grdDetails.Refresh();
				fp_fillSummaryGrid();
				Cursor.Current = Cursors.Default;
			}
		}

		private void grdDetails_BeforeCellActivate(System.Object eventSender, Infragistics.Win.UltraWinGrid.CancelableCellEventArgs eventArgs)
		{
			bGrdDetailsActiceCell = true;
		}

		/// <summary>
		/// Assigns (bAssgnUnAssign true) or removes one product for one employee ID. It returns
		/// true on success. It returns false when there is no room or when any exception is caught.
		/// The ID's quotes are doubled before it goes into the SQL text.
		/// </summary>
		private bool cmdGridDetailsUpdate(bool bAssgnUnAssign, string sEmpID, string sAppCode)
		{
			int lsCount = 0;
			int ls_LicCount = 0;
			string sSql;
			try {

				var sAppCodes = mdlGProc.gp_GetProductFlavorCodes(sAppCode);
				string sEmpIDSql = (sEmpID ?? "").Replace("'", "''");
				if (bAssgnUnAssign) {
					if (ff_chknumOfUsers(sAppCode, ref lsCount, ref ls_LicCount, true, sAppCodes)) {

						// The BQ product is held as a flag on the Employee row, where -1 means
						// assigned. The other products are a WebUsers row whose Misc1 holds a
						// licence code.
						if ((sAppCode ?? "") == "BQ") {
							sSql = "Update Employee Set BQUser=-1 where EmployeeID='" + sEmpIDSql + "';";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
							sbfrmMain.Items[0].Text = "User assigned successfully ";
						} else {
							// Rows[0] is the most recently updated licence row, because
							// ff_GetLicTable sorts by LastUpdated descending. Its code is the one
							// written into Misc1.
							var sCode = Convert.ToString(ff_GetLicTable(sAppCode).Rows[0]["AppCode"]);
							sSql = "Insert INTO WebUsers (EmployeeID,Misc1) Values ('" + sEmpIDSql + "','" + sCode + "');";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
							sbfrmMain.Items[0].Text = "User assigned successfully ";
						}
					} else {
						// Reached when ff_chknumOfUsers finds no free licence. The message shows
						// both counts, and false stops fp_Assign from trying further rows.
						var errMsg = "Number of authorized users: " + Convert.ToString(ls_LicCount) + "\n";
						errMsg = errMsg + "Number of " + mdlGProc.gs_Employee_CusLabels[0] + " and " + mdlGProc.gs_Vendor_CusLabels[0] + " marked as users: " + Convert.ToString(lsCount) + "\n";
						errMsg = errMsg + "\n";
						errMsg = errMsg + "If you would like to obtain additional user licenses, please \n";
						errMsg = errMsg + "contact Northwind Labs at 555-0100 or via \n";
						errMsg = errMsg + "email at sales@northwind.example\n";
						MessageBox.Show(errMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information);
						return false;
					}
				} else {
					if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(sAppCode, "BQ", false) == 0) {
						sSql = "Update Employee Set BQUser=0 where EmployeeID='" + sEmpIDSql + "';";
						mdlGProc.gf_GenericNonQueryExecute(sSql);
						sbfrmMain.Items[0].Text = "User removed successfully";
					} else {
						// Only the WebUsers row carrying the latest licence row's code is deleted.
						// With no licence rows, Rows[0] throws and the catch returns false.
						var sCode = Convert.ToString(ff_GetLicTable(sAppCode).Rows[0]["AppCode"]);
						sSql = "Delete From  WebUsers where EmployeeID='" + sEmpIDSql + "' AND Misc1='" + sCode + "';";
						mdlGProc.gf_GenericNonQueryExecute(sSql);
						sbfrmMain.Items[0].Text = "User removed successfully";
					}
				}
				return true;

			} catch (Exception ex) {
			}
			return false;
		}

		/// <summary>
		/// Same assign/remove work as the overload above, but the product comes from the active
		/// cell's column key and the employee from the active row. The active cell itself is set to
		/// the result.
		/// </summary>
		private void cmdGridDetailsUpdate(bool bAssgnUnAssign)
		{
			int lsCount = 0;
			int ls_LicCount = 0;
			string sSql;
			try {

				var sAppCode = grdDetails.ActiveCell.Column.Key;
				var sAppCodes = mdlGProc.gp_GetProductFlavorCodes(sAppCode);

				if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(grdDetails.ActiveCell.Column.Key, "ProductsEmployees", false) != 0) {
					if (bAssgnUnAssign) {

						// The flag is cleared here after it has chosen the assign branch.
						bAssgnUnAssign = false;
						if (ff_chknumOfUsers(grdDetails.ActiveCell.Column.Key, ref lsCount, ref ls_LicCount, true, sAppCodes)) {

							if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(grdDetails.ActiveCell.Column.Key, "BQ", false) == 0) {
								sSql = "Update Employee Set BQUser=-1 where EmployeeID='" + Convert.ToString(this.grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "';";
								mdlGProc.gf_GenericNonQueryExecute(sSql);
							} else {
								var sCode = Convert.ToString(ff_GetLicTable(grdDetails.ActiveCell.Column.Key).Rows[0]["AppCode"]);
								sSql = "Insert INTO WebUsers (EmployeeID,Misc1) Values ('" + Convert.ToString(this.grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "','" + sCode + "');";
								mdlGProc.gf_GenericNonQueryExecute(sSql);
								this.grdDetails.ActiveCell.Value = true;
							}
						} else {
							var errMsg = "Number of authorized users: " + Convert.ToString(ls_LicCount) + "\n";
							errMsg = errMsg + "Number of " + mdlGProc.gs_Employee_CusLabels[0] + " and " + mdlGProc.gs_Vendor_CusLabels[0] + " marked as users: " + Convert.ToString(lsCount) + "\n";
							errMsg = errMsg + "\n";
							errMsg = errMsg + "If you would like to obtain additional user licenses, please \n";
							errMsg = errMsg + "contact Northwind Labs at 555-0100 or via \n";
							errMsg = errMsg + "email at sales@northwind.example\n";
							MessageBox.Show(errMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information);
						}
					} else {
						if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(grdDetails.ActiveCell.Column.Key, "BQ", false) == 0) {
							sSql = "Update Employee Set BQUser=0 where EmployeeID='" + Convert.ToString(this.grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "';";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
						} else {
							var sCode = Convert.ToString(ff_GetLicTable(grdDetails.ActiveCell.Column.Key).Rows[0]["AppCode"]);
							sSql = "Delete From  WebUsers where EmployeeID='" + Convert.ToString(this.grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "' AND Misc1='" + sCode + "';";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
						}
						if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(grdDetails.ActiveCell.Column.Key, "ProductsEmployees", false) != 0) {
							this.grdDetails.ActiveCell.Value = false;
						}
					}
				}
			} catch (Exception e) {
			}
		}

		private void fp_FillCombos()
		{
			// The order of these six views matters: the index is what fp_DetailsGrid and
			// ff_fillCombos test. Index 1 and 3 mean employees (isSub = 0), 2 and 4 mean vendors,
			// 3 and 4 mean groups, and 5 means only people with some product assigned.
			string[] sItemList = {
				"All " + mdlGProc.gs_Employee_CusLabels[0] + "s and " + mdlGProc.gs_Vendor_CusLabels[0] + "s",
				mdlGProc.gs_Employee_CusLabels[0] + "s Only",
				mdlGProc.gs_Vendor_CusLabels[0] + "s Only",
				mdlGProc.gs_Employee_CusLabels[0] + " Groups",
				mdlGProc.gs_Vendor_CusLabels[0] + " Groups",
				"All assigned " + mdlGProc.gs_Employee_CusLabels[0] + "s and " + mdlGProc.gs_Vendor_CusLabels[0] + "s"
			};

			this.cmbViewBy.DataSource = sItemList;
			var viewByColumn = this.cmbViewBy.DisplayLayout.Bands[0].Columns[0];
			// The single column takes the combo's full width.
			viewByColumn.Width = this.cmbViewBy.Width;
			viewByColumn.Header.Caption = "View By";
		}

		private void cmbViewBy_InitializeLayout(System.Object eventSender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs eventArgs)
		{
			try {
				// Applies the shared grid layout and colour scheme to the View by dropdown. Errors
				// are ignored so a styling failure doesn't stop the form.
				mdlGProc.gp_SetGridlayout(eventArgs);
				mdlGProc.gp_SetColorScheme(eventSender, false, false, true, true, 10, 0);
			} catch (Exception e) {
			}
		}

		private void cmbViewBy_RowSelected(System.Object eventSender, Infragistics.Win.UltraWinGrid.RowSelectedEventArgs eventArgs)
		{
			try {
				// Each new View by choice refills From/To and, through ff_fillCombos, reloads the
				// Users grid.
				ff_fillCombos();
			} catch (Exception e) {
			}
		}

		private void grdSummary_BeforeColumnChooserDisplayed(System.Object eventSender, Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs e)
		{
			mdlGProc.gp_CustomizeColChooserDialog(ref e, 200, "");
		}

		private void grdDetails_BeforeColumnChooserDisplayed(System.Object eventSender, Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs e)
		{
			mdlGProc.gp_CustomizeColChooserDialog(ref e, 200, "");
		}

		// The window that owns the grouping dialog (left unset), the product
		// code handed to that dialog, and the host assembly whose frmSecurity kSecurity opens.
		private Form f_main;
		private string gs_ProdCode;
		private string _mstrAssemblyName;
		private bool bGrdDetailsActiceCell;
		// The Users grid's product columns (the keys fp_Assign gets) and their captions, as on the toolbar.
		private static readonly string[] sProducts = { "BQ", "WS", "AG", "OL" };
		/// <summary>
		/// Must stay in the same order as sProducts, because the grids pair them by index.
		/// </summary>
		private static readonly string[] sProductNames = { "BillQuick 2011", "Web Suite", "Agent", "Outlook Add-in" };

		/// <summary>
		/// The console on the host's data file. sProdCode is the host's product code (BQ2011) and
		/// sAssemblyName the host's assembly (BillQuick2011), whose frmSecurity the Security tool opens.
		/// </summary>
		public frmUserManagment(string sConnectString, string sProdCode = "BQ2011", string sAssemblyName = "BillQuick2011")
		{
			InitializeComponent();
			// A shared connection opened on another data file is closed, so later queries use the
			// new connect string.
			if (mdlGProc.cnGlobal != null && mdlGProc.gs_ConnectString != sConnectString) { mdlGProc.cnGlobal.Close(); mdlGProc.cnGlobal = null; }
			mdlGProc.gs_ConnectString = sConnectString;
			gs_ProdCode = sProdCode;
			_mstrAssemblyName = sAssemblyName;
			// Both grids are read-only with row-select clicks, so assignments change only through
			// the toolbar tools.
			foreach (var o in new[] { grdSummary.DisplayLayout.Override, grdDetails.DisplayLayout.Override }) {
				o.AllowUpdate = DefaultableBoolean.False;
				o.CellClickAction = CellClickAction.RowSelect;
			}
			// The View by rows must exist before the first one can be selected below.
			fp_FillCombos();
			// Picking the first View by row raises RowSelected, which fills From and To and the Users grid.
			cmbViewBy.SelectedRow = cmbViewBy.Rows[0];
			fp_fillSummaryGrid();
		}

		/// <summary>The Licenses grid: per product, its licences in the licence table, the users assigned and those left.</summary>
		private void fp_fillSummaryGrid()
		{
			// The table is built before the try, so the grid is bound even when counting fails
			// part way through.
			var t = new System.Data.DataTable("Licenses");
			t.Columns.Add("Product");
			foreach (var c in new[] { "Licenses", "Assigned", "Available" }) t.Columns.Add(c, typeof(int));
			try {
				for (int i = 0; i < sProducts.Length; i++) {
					int lsCount = 0, ls_LicCount = 0;
					ff_chknumOfUsers(sProducts[i], ref lsCount, ref ls_LicCount, false, mdlGProc.gp_GetProductFlavorCodes(sProducts[i]));
					// Available is clamped at zero. Example: 5 licences with 7 assigned gives 0,
					// not -2.
					t.Rows.Add(sProductNames[i], ls_LicCount, lsCount, Math.Max(ls_LicCount - lsCount, 0));
				}
			} catch (Exception ex) {
				// The error shows in the status bar, and the grid keeps the products counted
				// before it.
				sbfrmMain.Items[0].Text = ex.Message;
			}
			grdSummary.DataSource = t;
		}

		/// <summary>
		/// The Users grid: the employees and vendors that View by, From/To and Show Active Only leave
		/// in, ID and name, with a tick per product assigned (BQUser; a WebUsers row of the product).
		/// </summary>
		private void fp_DetailsGrid()
		{
			// With no View by row selected, view 0 (everyone) applies.
			int iView = cmbViewBy.SelectedRow == null ? 0 : cmbViewBy.SelectedRow.Index;
			bool bGroups = iView == 3 || iView == 4;
			var t = new System.Data.DataTable("Users");
			t.Columns.Add("ProductsEmployees");
			t.Columns.Add("Name");
			foreach (var p in sProducts) t.Columns.Add(p, typeof(bool));
			try {
				var where = new System.Collections.Generic.List<string>();
				var values = new System.Collections.Generic.List<object>();
				// The conditions are ANDed together. Views 3 and 4 also join EmployeeGroupDetail
				// below, so the From/To range there is on group IDs, not employee IDs.
				if (iView == 1 || iView == 3) where.Add("Employee.isSub = 0");
				if (iView == 2 || iView == 4) where.Add("Employee.isSub <> 0");
				string sFrom = Convert.ToString(cmbEmpfrom.Value), sTo = Convert.ToString(cmbTo.Value);
				// The range applies only when both From and To hold a value. ff_fillCombos clears
				// both, so after a view change everyone in that view shows until both are picked.
				if (sFrom != "" && sTo != "") {
					where.Add((bGroups ? "EmployeeGroupDetail.EGID" : "Employee.EmployeeID") + " BETWEEN ? AND ?");
					// The values are added in the same order as the two ? marks, because the
					// placeholders are positional.
					values.Add(sFrom);
					values.Add(sTo);
				}
				// An employee with no status counts as active.
				if (chkActiveOnly.Checked) where.Add("(Employee.Status = 'Active' OR Employee.Status IS NULL)");
				// DISTINCT keeps a person who belongs to several groups to a single row.
				string sSql = "SELECT DISTINCT Employee.EmployeeID, Employee.EmpFName, Employee.EmpLName, Employee.BQUser FROM Employee" +
					(bGroups ? " INNER JOIN EmployeeGroupDetail ON EmployeeGroupDetail.EmployeeID = Employee.EmployeeID" : "") +
					(where.Count > 0 ? " WHERE " + string.Join(" AND ", where) : "") + " ORDER BY Employee.EmployeeID";
				// Which product each WebUsers.Misc1 code belongs to.
				var owner = new System.Collections.Generic.Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
				foreach (var p in sProducts) {
					// Both flavour codes and licence AppCodes map to their product. A code shared
					// by two products ends up with the later one in sProducts.
					foreach (var c in mdlGProc.gp_GetProductFlavorCodes(p)) owner[c] = p;
					foreach (System.Data.DataRow r in ff_GetLicTable(p).Rows) owner[Convert.ToString(r["AppCode"])] = p;
				}
				// WebUsers is read once and filtered per person in memory rather than queried per
				// row.
				var web = mdlGProc.gf_GetDataTable("SELECT EmployeeID, Misc1 FROM WebUsers");
				foreach (System.Data.DataRow e in mdlGProc.gf_GetDataTable(sSql, values.ToArray()).Rows) {
					// BQ is ticked when BQUser is nonzero; a null counts as not assigned. The
					// other three start false and are ticked from the person's WebUsers rows.
					var row = t.Rows.Add(e["EmployeeID"], (Convert.ToString(e["EmpFName"]) + " " + Convert.ToString(e["EmpLName"])).Trim(), Convert.ToInt32(e["BQUser"] is DBNull ? 0 : e["BQUser"]) != 0, false, false, false);
					foreach (System.Data.DataRow w in web.Select("EmployeeID = '" + Convert.ToString(e["EmployeeID"]).Replace("'", "''") + "'")) {
						string p;
						// A Misc1 code that belongs to no product is ignored.
						if (owner.TryGetValue(Convert.ToString(w["Misc1"]), out p)) row[p] = true;
					}
					// In the assigned-only view (index 5), a row with no ticks is dropped after
					// being built.
					if (iView == 5 && !sProducts.Any(p => (bool)row[p])) t.Rows.Remove(row);
				}
			} catch (Exception ex) {
				sbfrmMain.Items[0].Text = ex.Message;
			}
			grdDetails.DataSource = t;
			var cols = grdDetails.DisplayLayout.Bands[0].Columns;
			// These columns exist even after a failed query, because the table schema is made
			// before the try.
			cols["ProductsEmployees"].Header.Caption = mdlGProc.gs_Employee_CusLabels[0] + "/" + mdlGProc.gs_Vendor_CusLabels[0] + " ID";
			cols["ProductsEmployees"].Width = 150;
			for (int i = 0; i < sProducts.Length; i++) cols[sProducts[i]].Header.Caption = sProductNames[i];
		}

		/// <summary>Finds the ID typed in the toolbar's search box: the first Users row whose ID starts with it becomes the active, selected row.</summary>
		private void txtIDSearch_Validating()
		{
			// An empty or blank search box does nothing.
			string sID = ((Infragistics.Win.UltraWinToolbars.TextBoxTool)TB.Tools["kSearch"]).Text.Trim();
			if (sID == "") return;
			// Switches to the Users tab first so the found row is visible.
			TBControl.ActiveTab = TBControl.Tabs[1];
			foreach (UltraGridRow dRow in grdDetails.Rows) {
				// The first prefix match in grid order wins, ignoring case. Example: "jo" picks
				// JOHN01 over JONES if JOHN01 comes first.
				if (Convert.ToString(dRow.Cells["ProductsEmployees"].Value).StartsWith(sID, StringComparison.OrdinalIgnoreCase)) {
					grdDetails.Selected.Rows.Clear();
					grdDetails.ActiveRow = dRow;
					dRow.Selected = true;
					return;
				}
			}
			sbfrmMain.Items[0].Text = sID + " not found";
		}

		private void cmdHelp()
		{
			try {
				// Opens the help file only when a path is set. Failures are ignored.
				if (mdlGProc.HELPFILE != "") Help.ShowHelp(this, mdlGProc.HELPFILE);
			} catch (Exception) {
			}
		}

		/// <summary>
		/// Counts one product's users (BillQuick: employees with BQUser set; the others: WebUsers rows
		/// with one of its codes) and its licences (NumofUsers of its licence rows that hold a key).
		/// True when they leave room: for one more user when bForAssign, else for those assigned.
		/// </summary>
		private bool ff_chknumOfUsers(string sAppCode, ref int lsCount, ref int ls_LicCount, bool bForAssign, string[] sAppCodes)
		{
			// The BQ product counts employees whose BQUser is nonzero, matching the -1 written on
			// assign.
			var lic = ff_GetLicTable(sAppCode);
			System.Data.OleDb.OleDbConnection oConn = null;
			if (sAppCode == "BQ") {
				lsCount = Convert.ToInt32(mdlGProc.gf_ExecuteQueryScalar("SELECT COUNT(*) FROM Employee WHERE BQUser <> 0", ref oConn));
			} else {
				// The other products count WebUsers rows whose Misc1 is any flavour code or
				// licence AppCode, each code once. The codes are passed as query values alongside
				// the IN list that gf_Marks builds from their count.
				var codes = sAppCodes.Concat(lic.Rows.Cast<System.Data.DataRow>().Select(r => Convert.ToString(r["AppCode"]))).Distinct().ToArray();
				lsCount = Convert.ToInt32(mdlGProc.gf_ExecuteQueryScalar("SELECT COUNT(*) FROM WebUsers WHERE Misc1 IN (" + mdlGProc.gf_Marks(codes.Length) + ")", ref oConn, codes));
			}
			ls_LicCount = 0;
			foreach (System.Data.DataRow r in lic.Rows) {
				int n;
				// Only licence rows with a non-blank key and a whole-number NumofUsers add to the
				// total. Example: (key, 5), (blank key, 10) and (key, "abc") give 5.
				if (Convert.ToString(r["LicKey"]).Trim() != "" && int.TryParse(Convert.ToString(r["NumofUsers"]), out n)) ls_LicCount += n;
			}
			// Assigning needs a free seat, so 4 of 5 is true and 5 of 5 is false. The plain check
			// allows a full house, so 5 of 5 is true.
			return bForAssign ? lsCount < ls_LicCount : lsCount <= ls_LicCount;
		}

		/// <summary>
		/// The licence table's rows (BQLicense) of one product's flavours, the latest first. AppCode is
		/// the code a WebUsers row keeps in Misc1: the row's ProductCode where the table has no AppCode.
		/// </summary>
		private System.Data.DataTable ff_GetLicTable(string sAppCode)
		{
			var codes = mdlGProc.gp_GetProductFlavorCodes(sAppCode);
			// Callers rely on this order: Rows[0] is the latest licence row.
			var t = mdlGProc.gf_GetDataTable("SELECT * FROM BQLicense WHERE ProductCode IN (" + mdlGProc.gf_Marks(codes.Length) + ") ORDER BY LastUpdated DESC", codes);
			if (!t.Columns.Contains("AppCode")) {
				t.Columns.Add("AppCode");
				// Without an AppCode column, each row's ProductCode is used as its code.
				foreach (System.Data.DataRow r in t.Rows) r["AppCode"] = r["ProductCode"];
			}
			return t;
		}

		/// <summary>Fills From and To for the View by choice (the people it shows, or the groups for the group views) and reloads the Users grid.</summary>
		private void ff_fillCombos()
		{
			int iView = cmbViewBy.SelectedRow == null ? 0 : cmbViewBy.SelectedRow.Index;
			// Group views list distinct group IDs. The others list people, filtered like the Users
			// grid by isSub.
			string sSql = iView == 3 || iView == 4 ? "SELECT DISTINCT EGID FROM EmployeeGroupDetail ORDER BY EGID"
				: "SELECT EmployeeID, EmpFName, EmpLName FROM Employee" + (iView == 1 ? " WHERE isSub = 0" : iView == 2 ? " WHERE isSub <> 0" : "") + " ORDER BY EmployeeID";
			System.Data.DataTable t;
			try {
				t = mdlGProc.gf_GetDataTable(sSql);
			} catch (Exception ex) {
				// On failure a one-column empty table is bound, so the member binding below still
				// has a column name.
				t = new System.Data.DataTable();
				t.Columns.Add("ID");
				sbfrmMain.Items[0].Text = ex.Message;
			}
			foreach (var cmb in new[] { cmbEmpfrom, cmbTo }) {
				cmb.ValueMember = cmb.DisplayMember = t.Columns[0].ColumnName;
				// To gets its own copy of the table, so the two combos don't bind to the same
				// table object.
				cmb.DataSource = cmb == cmbTo ? t.Copy() : t;
				// Both selections are cleared, which switches off the From/To range in
				// fp_DetailsGrid.
				cmb.Value = null;
			}
			fp_DetailsGrid();
		}
	}
}
