using System;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;

namespace BQUserManagment2011
{
	public partial class frmUserManagment : System.Windows.Forms.Form
	{
		private void TB_ToolClick(System.Object eventSender, Infragistics.Win.UltraWinToolbars.ToolClickEventArgs eventArgs)
		{
			string sKey = eventArgs.Tool.Key;
			switch (sKey) {
				case "kPrint":
					try {
						if (TBControl.ActiveTab.Index == 0) {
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
						// The tool is looked up as "kAutoFit" while the case key is "kAutofit";
						// keep both strings in step with the toolbar definition.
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
					// This runs after the tab-specific branch and sets the summary grid again
					// whichever tab is active, so the summary always follows the toggle.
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
					// The status text is set and cleared within one synchronous call, so it may
					// never be painted while the refresh runs.
					sbfrmMain.Items[0].Text = "Refreshing Data.. ";
					if (TBControl.ActiveTab.Index == 0) {
						fp_fillSummaryGrid();
					} else if (TBControl.ActiveTab.Index == 1) {
						fp_DetailsGrid();
					}
					sbfrmMain.Items[0].Text = "";
					break;
				case "kGroup":
					// The grouping dialog is modal, so the combos are reloaded only after it
					// closes, picking up any group changes.
					mdlGProc.gs_GroupingType = "EMPLOYEE";
					frmGrouping.DefInstance.MdiParent = f_main;
					frmGrouping.DefInstance.Text = mdlGProc.gs_Employee_CusLabels[0] + " Group";
					frmGrouping.DefInstance.gs_GroupProductcode = gs_ProdCode;
					frmGrouping.DefInstance.ShowDialog();
					ff_fillCombos();
					break;
				case "kSave":
					// Leaving edit mode and committing the row first makes a pending cell edit
					// part of the UpdateData call below.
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
					// Reuses an already open security form. Otherwise it creates one by reflection
					// from the assembly of the first open form whose assembly name contains
					// _mstrAssemblyName.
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
						if (MdiParent != null) {
							frmSec.MdiParent = MdiParent;
						} else {
							frmSec.ShowInTaskbar = true;
						}
						if (frmSec.WindowState == FormWindowState.Minimized) {
							frmSec.WindowState = FormWindowState.Normal;
						}
						// The Tag carries context to the security form as apostrophe-separated
						// text: a fixed marker, the selected person's ID, then that person's isSub
						// value. For example, ID "E01" with isSub 0 gives "FROMPLUM'E01'0".
						frmSec.Tag = "FROMPLUM'";
						if (grdDetails.ActiveRow != null) {
							frmSec.Tag = Convert.ToString(frmSec.Tag) + Convert.ToString(grdDetails.ActiveRow.Cells["ProductsEmployees"].Value);
							string sSql = "SELECT isSub FROM Employee WHERE EmployeeID='" + Convert.ToString(grdDetails.ActiveRow.Cells["ProductsEmployees"].Value).Replace("'", "''") + "'";
							System.Data.OleDb.OleDbConnection oConn = null;
							// oConn is passed as null by reference; the helper is left to supply a
							// connection.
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

		private void fp_Assign(string ls_ColKey)
		{
			try {
				Cursor.Current = Cursors.WaitCursor;
				bool bAssigned = true;
				if (ls_ColKey != "ProductsEmployees") {
					foreach (UltraGridRow dRow in grdDetails.Selected.Rows) {
						if (bAssigned) {
							// Once one assignment fails, the remaining selected rows are skipped,
							// so a single licence-limit message is shown rather than one per row.
							bAssigned = cmdGridDetailsUpdate(true, Convert.ToString(dRow.Cells["ProductsEmployees"].Value), ls_ColKey);
							// The cell mirrors the database result, so a refused assignment shows
							// unticked.
							dRow.Cells[ls_ColKey].Value = bAssigned;
						}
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

		private void fp_UnAssign(string ls_ColKey)
		{
			try {
				Cursor.Current = Cursors.WaitCursor;
				if (ls_ColKey != "ProductsEmployees") {
					foreach (UltraGridRow dRow in grdDetails.Selected.Rows) {
						// The return value is ignored here; the cell is cleared even if the delete
						// did not run.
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
		/// Assigns or removes one product for one person and reports success. Assigning first
		/// checks the licence count for the product code; if the limit is reached it shows the
		/// counts and returns false without writing. Any exception is swallowed and yields false.
		/// </summary>
		private bool cmdGridDetailsUpdate(bool bAssgnUnAssign, string sEmpID, string sAppCode)
		{
			bool functionReturnValue = false;
			int lsCount = 0;
			int ls_LicCount = 0;
			string sSql;
			try {

				var sAppCodes = mdlGProc.gp_GetProductFlavorCodes(sAppCode);
				// Single quotes are doubled because the ID is concatenated into the SQL text; a
				// null ID becomes an empty string rather than throwing.
				string sEmpIDSql = (sEmpID ?? "").Replace("'", "''");
				if (bAssgnUnAssign) {
					if (ff_chknumOfUsers(sAppCode, ref lsCount, ref ls_LicCount, true, sAppCodes)) {

						// BQ membership is a flag on the Employee row (-1 assigned, 0 removed);
						// every other product is a row in WebUsers keyed by EmployeeID and the
						// licence table's AppCode in Misc1.
						if ((sAppCode ?? "") == "BQ") {
							sSql = "Update Employee Set BQUser=-1 where EmployeeID='" + sEmpIDSql + "';";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
							sbfrmMain.Items[0].Text = "User assigned successfully ";
						} else {
							// Rows[0] assumes the licence table for this code has at least one
							// row; an empty table throws and the method returns false.
							var sCode = Convert.ToString(ff_GetLicTable(sAppCode).Rows[0]["AppCode"]);
							// Nothing here checks for an existing WebUsers row, so assigning an
							// already assigned person may add a second row.
							sSql = "Insert INTO WebUsers (EmployeeID,Misc1) Values ('" + sEmpIDSql + "','" + sCode + "');";
							mdlGProc.gf_GenericNonQueryExecute(sSql);
							sbfrmMain.Items[0].Text = "User assigned successfully ";
						}
					} else {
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
						var sCode = Convert.ToString(ff_GetLicTable(sAppCode).Rows[0]["AppCode"]);
						sSql = "Delete From  WebUsers where EmployeeID='" + sEmpIDSql + "' AND Misc1='" + sCode + "';";
						mdlGProc.gf_GenericNonQueryExecute(sSql);
						sbfrmMain.Items[0].Text = "User removed successfully";
					}
				}
				return true;

			} catch (Exception ex) {
			}
			return functionReturnValue;
		}

		/// <summary>
		/// Single-cell variant that takes the product from the active cell's column key. It expects
		/// both ActiveCell and ActiveRow to be set; otherwise the exception is swallowed and
		/// nothing happens.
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

						// The parameter is reused as a local and reset here; its later value is
						// not read.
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

		/// <summary>
		/// The order of these entries defines each option's row index in cmbViewBy; code that reads
		/// the selected index depends on this order.
		/// </summary>
		private void fp_FillCombos()
		{
			string[] sItemList = {
				"All " + mdlGProc.gs_Employee_CusLabels[0] + "s and " + mdlGProc.gs_Vendor_CusLabels[0] + "s",
				mdlGProc.gs_Employee_CusLabels[0] + "s Only",
				mdlGProc.gs_Vendor_CusLabels[0] + "s Only",
				mdlGProc.gs_Employee_CusLabels[0] + " Groups",
				mdlGProc.gs_Vendor_CusLabels[0] + " Groups",
				"All assigned " + mdlGProc.gs_Employee_CusLabels[0] + "s and " + mdlGProc.gs_Vendor_CusLabels[0] + "s"
			};

			this.cmbViewBy.DataSource = sItemList;
			var columnBQ = this.cmbViewBy.DisplayLayout.Bands[0].Columns[0];
			columnBQ.Width = this.cmbViewBy.Width - 0;
			columnBQ.Header.Caption = "View By";
		}

		private void cmbViewBy_InitializeLayout(System.Object eventSender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs eventArgs)
		{
			try {
				mdlGProc.gp_SetGridlayout(eventArgs);
				mdlGProc.gp_SetColorScheme(eventSender, false, false, true, true, 10, 0);
			} catch (Exception e) {
			}
		}

		private void cmbViewBy_RowSelected(System.Object eventSender, Infragistics.Win.UltraWinGrid.RowSelectedEventArgs eventArgs)
		{
			try {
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
	}
}
