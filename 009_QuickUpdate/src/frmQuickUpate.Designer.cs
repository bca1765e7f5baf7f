using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinToolbars;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics;
using static QuickUpdate.mdlGproc;

namespace QuickUpdate
{
	public partial class frmQuickUpate : System.Windows.Forms.Form
	{
		#region "Declarations"
		
		DataSet f_dsCombos = new DataSet();		//DATASET FOR LOADING COMBO DATA INTO
		OleDbDataAdapter CmbAdapter;
		
		private bool fi_ClosePressed; //FLAG FOR CLOSE THE FORM
		public void form_Load()
		{
			try {
				Cursor.Current = Cursors.WaitCursor;
				
				TB.Toolbars[0].Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage;

				//STATIC          vars to load with form
				gp_GetEmployeeCodeCustomLabel();
				fp_DisplayEmployeeCustomLabels();
				gp_GetProjectCustomLabel();
				fp_DisplayProjectCustomLabels();
				gp_GetActivityCustomLabel();
				fp_DisplayActivityCustomLabels();
				gp_GetTimeCustomLabel();
				mdlGproc.gsloaded_frmQuickUpate = true;
				//dynamically set the title
				this.Text = "QuickUpdate for BillQuick ";

				//set the date values
				cmbDate1.Value = DateAndTime.Now;
				cmbDate2.Value = DateAndTime.Now;
				//populate combobox on main grid
				fp_combofill();


				//restore form position

				//set form size to previous state
				if (Operators.CompareString(mdlGproc.gf_GetRegSetting("QU2011", this.Name, "State", "0"), "2", false) != 0)
				{
					this.Top = Conversions.ToInteger(mdlGproc.gf_GetRegSetting("QU2011", this.Name, "Top", "0"));
					this.Height = Conversions.ToInteger(mdlGproc.gf_GetRegSetting("QU2011", this.Name, "Height", Conversions.ToString(this.Height)));
					this.Width = Conversions.ToInteger(mdlGproc.gf_GetRegSetting("QU2011", this.Name, "Width", Conversions.ToString(this.Width)));
					this.Left = Conversions.ToInteger(mdlGproc.gf_GetRegSetting("QU2011", this.Name, "Left", "0"));
				}
				else
				{
					WindowState = FormWindowState.Maximized;
				}

				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkUseBill.Name, "");
				chkUseBill.Checked = !(Conversion.Val(ls_temp) == 0);
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkUseCost.Name, "");
				chkUseCost.Checked = !(Conversion.Val(ls_temp) == 0);
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllDate.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllDate.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromDate.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromDate.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbDate1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbDate1.Value = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbDate2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbDate2.Value = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllEmp.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllEmp.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromEmp.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromEmp.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbEmp1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbEmp1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbEmp2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbEmp2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllEmpMgr.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllEmpMgr.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromEmpMgr.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromEmpMgr.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbEmpMgr1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbEmpMgr1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbEmpMgr2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbEmpMgr2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllProj.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllProj.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromProj.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromProj.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbProj1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbProj1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbProj2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbProj2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllPrjMgr.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllPrjMgr.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromPrjMgr.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromPrjMgr.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbPrjMgr1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbPrjMgr1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbPrjMgr2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbPrjMgr2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllActivity.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllActivity.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromActivity.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromActivity.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbActivity1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbActivity1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, cmbActivity2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					cmbActivity2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllCost.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllCost.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromCost.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromCost.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, txtCost1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					txtCost1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, txtCost2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					txtCost2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optAllBill.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optAllBill.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, optFromBill.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					optFromBill.Checked = Conversions.ToBoolean(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, txtBill1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					txtBill1.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, txtBill2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					txtBill2.Text = ls_temp;
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkBillable.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkBillable.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkOT.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkOT.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkXT.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkXT.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkFlag1.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkFlag1.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkFlag2.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkFlag2.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}
				ls_temp = mdlGproc.gf_GetRegSetting("QU2011", this.Name, chkFlag3.Name, "");
				if (Operators.CompareString(ls_temp, "", false) != 0)
				{
					chkFlag3.CheckState = (CheckState) Conversions.ToInteger(ls_temp);
				}

				Cursor.Current = Cursors.Default;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				MessageBox.Show("Error in frmQuickUpate_Load(" + ex.StackTrace + ")\r\n" + ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				ProjectData.ClearProjectError();
			}
		}
		private void cmdClose_Click()
		{
			if (MessageBox.Show("Are you sure you want to Exit ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No) {
				return;
			}
			fi_ClosePressed = true;
			Close();
		}
		#endregion
		#region "EVENT ROUTINES"
		#region "FORM ROUTINES"
		#region "COMBO FUNCTIONS"
		
		private void cmbEmpMgr1_AfterCloseUp(object sender, System.EventArgs e)
		{
			try {
				optFromEmpMgr.Checked = true;
				
				if (cmbEmpMgr1.Text.Trim().Length == 0 | cmbEmpMgr2.Text.Trim().Length == 0) {
					optAllEmpMgr.Checked = true;
				}
				
				if (cmbEmpMgr1.Text.Trim().Length != 0 & cmbEmpMgr2.Text.Trim().Length != 0) {
					optFromEmpMgr.Checked = true;
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				ProjectData.ClearProjectError();
			}
		}
		private void cmbEmpMgr2_AfterCloseUp(object sender, System.EventArgs e)
		{
			try {
				optFromEmpMgr.Checked = true;
				
				if (cmbEmpMgr1.Text.Trim().Length == 0 & cmbEmpMgr2.Text.Trim().Length == 0) {
					optAllEmpMgr.Checked = true;
				} else {
					optFromEmpMgr.Checked = true;
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				ProjectData.ClearProjectError();
			}
		}
		private void cmbEmpMgr1_Enter(object sender, System.EventArgs e)
		{
			NewLateBinding.LateSetComplex(NewLateBinding.LateGet(sender, null, "Textbox", new object[] {}, null, null, null), null, "SelectionLength", new object[] {Strings.Len(NewLateBinding.LateGet(sender, null, "Text", new object[] {}, null, null, null))}, null, null, false, true);
		}
		private void cmbEmp1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
		{
			mdlGproc.gp_SetColorScheme(sender, false, false, true, true);

			UltraGridBand objBand = e.Layout.Bands[0];

			objBand.Columns["EmployeeID"].Header.Caption = "ID";
			objBand.Columns["EmployeeID"].Width = this.cmbEmp1.Width;
			objBand.Columns["EmpFName"].Header.Caption = "First Name";
			objBand.Columns["EmpFName"].Width = 90;
			objBand.Columns["EmpLName"].Header.Caption = "Last Name";
			objBand.Columns["EmpLName"].Width = 90;
            objBand.Columns["EmpTitle"].Header.Caption = "Title";
            objBand.Columns["EmpTitle"].Width = 90;
			objBand.Columns["EmpBillRate"].Header.Caption = "Bill Rate";
			objBand.Columns["EmpBillRate"].Width = 65;
			objBand.Columns["EmpCostRate"].Header.Caption = "Cost Rate";
			objBand.Columns["EmpCostRate"].Width = 65;
			objBand.Columns["EmpOTBillRate"].Header.Caption = "OT BillRate";
			objBand.Columns["EmpOTBillRate"].Width = 70;
			objBand.Columns["EmpOTBillRate"].Hidden = true;
			objBand.Columns["EmpOTCostRate"].Header.Caption = "OT CostRate";
			objBand.Columns["EmpOTCostRate"].Width = 70;
			objBand.Columns["EmpOTCostRate"].Hidden = true;
			objBand = null;

			mdlGproc.fp_SetGridlayout(e);
		}
		private void cmbEmp2_InitializeLayout(object sender, InitializeLayoutEventArgs e)
		{
			mdlGproc.gp_SetColorScheme(sender, false, false, true, true);
			
            Infragistics.Win.UltraWinGrid.UltraGridBand objBand = e.Layout.Bands[0];

			objBand.Columns["EmployeeID"].Header.Caption = "ID";
			objBand.Columns["EmployeeID"].Width = this.cmbEmp1.Width;
			objBand.Columns["EmpFName"].Header.Caption = "First Name";
			objBand.Columns["EmpFName"].Width = 90;
			objBand.Columns["EmpLName"].Header.Caption = "Last Name";
			objBand.Columns["EmpLName"].Width = 90;
            objBand.Columns["EmpTitle"].Header.Caption = "Title";
            objBand.Columns["EmpTitle"].Width = 90;
			objBand.Columns["EmpBillRate"].Header.Caption = "Bill Rate";
			objBand.Columns["EmpBillRate"].Width = 65;
			objBand.Columns["EmpCostRate"].Header.Caption = "Cost Rate";
			objBand.Columns["EmpCostRate"].Width = 65;
			objBand.Columns["EmpOTBillRate"].Header.Caption = "OT BillRate";
			objBand.Columns["EmpOTBillRate"].Width = 70;
			objBand.Columns["EmpOTBillRate"].Hidden = true;
			objBand.Columns["EmpOTCostRate"].Header.Caption = "OT CostRate";
			objBand.Columns["EmpOTCostRate"].Width = 70;
			objBand.Columns["EmpOTCostRate"].Hidden = true;
			objBand = null;

			mdlGproc.fp_SetGridlayout(e);
		}
		private void cmbProj1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
		{
			mdlGproc.gp_SetColorScheme(sender, false, false, true, true);
			
			
			UltraGridBand objBand = e.Layout.Bands[0];
			
			//*****************************
			//CUSTOM LABELS - PROJECT
			//*****************************
			if (Operators.CompareString(Strings.Trim(mdlGproc.gs_Project_CusLabels[0]), "", false) != 0) {
				objBand.Columns["ProjectID"].Header.Caption = mdlGproc.gs_Project_CusLabels[0] + " ID";
				objBand.Columns["ProjectName"].Header.Caption = mdlGproc.gs_Project_CusLabels[0] + " Name";
			} else {
				objBand.Columns["ProjectID"].Header.Caption = "Project ID";
				objBand.Columns["ProjectName"].Header.Caption = "Project Name";
			}
			objBand.Columns["ProjectID"].Width = this.cmbProj1.Width;
			objBand.Columns["ProjectName"].Width = 180;
			objBand.Columns["FSID"].Header.Caption = "FS ID";
			objBand.Columns["FSID"].Width = 90;
			objBand = null;

			mdlGproc.fp_SetGridlayout(e);
		}
		#endregion
		#endregion
		#endregion
		#region "GROUP ROUTINES"
		#region "FILTER OPTIONS"
		#endregion
		#endregion
		public void fp_combofill()
		{
			try {
				OleDbCommand cmd = new OleDbCommand();
				CmbAdapter = new OleDbDataAdapter();
				
				

				//fill the main employee dropdown
				{
					OleDbCommand withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					mdlGproc.sSql = "SELECT EmployeeID, EmpLName, EmpFName,EmpTitle, EmpBillRate, EmpCostRate*OverheadFactor AS EmpCostRate,";
					mdlGproc.sSql = mdlGproc.sSql + " EmpOTBillRate, EmpOTCostRate*OverheadFactor AS EmpOTCostRate FROM Employee ORDER BY EmployeeID";
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["Employee"] != null) {
						f_dsCombos.Tables["Employee"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "Employee");
				}

				//datasource the arrays to the grids
				cmbEmp1.DataSource = f_dsCombos.Tables["Employee"];
				cmbEmp2.DataSource = f_dsCombos.Tables["Employee"];


				Application.DoEvents();
				mdlGproc.sSql = "SELECT EmployeeID, EmpLName, EmpFName,EmpTitle, EmpBillRate, EmpCostRate*OverheadFactor AS EmpCostRate,";
				mdlGproc.sSql = mdlGproc.sSql + " EmpOTBillRate, EmpOTCostRate*OverheadFactor AS EmpOTCostRate FROM Employee WHERE EmployeeID IN (SELECT EmpManager FROM Employee WHERE EmpManager <> '') ORDER BY EmployeeID";
				{
					OleDbCommand withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["EmployeeManager"] != null) {
						f_dsCombos.Tables["EmployeeManager"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "EmployeeManager");
				}

				//datasource the arrays to the grids
				cmbEmpMgr1.DataSource = f_dsCombos.Tables["EmployeeManager"];
				cmbEmpMgr2.DataSource = f_dsCombos.Tables["EmployeeManager"];
				Application.DoEvents();
				mdlGproc.sSql = "SELECT ProjectID,ProjectName,FSID FROM Project ORDER BY ProjectID";

				{
					OleDbCommand withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["Project"] != null) {
						f_dsCombos.Tables["Project"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "Project");
				}

				//datasource the arrays to the grids
				cmbProj1.DataSource = f_dsCombos.Tables["Project"];
				cmbProj2.DataSource = f_dsCombos.Tables["Project"];

				Application.DoEvents();
				//load project manager into combo
				mdlGproc.sSql = "SELECT EmployeeID,ProjectID,ProjectName,FSID FROM Project ORDER BY ProjectID";
				{
					var withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["ProjectManager"] != null) {
						f_dsCombos.Tables["ProjectManager"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "ProjectManager");
				}

				//datasource the arrays to the grids
				cmbPrjMgr1.DataSource = f_dsCombos.Tables["ProjectManager"];
				cmbPrjMgr2.DataSource = f_dsCombos.Tables["ProjectManager"];
				Application.DoEvents();
				
				mdlGproc.sSql = "SELECT PGID,PGName FROM ProjectGroup  where IsInActive=0 ORDER BY PGID ";

				{
					OleDbCommand withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["ProjectGrp"] != null) {
						f_dsCombos.Tables["ProjectGrp"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "ProjectGrp");
				}

				//datasource the arrays to the grids
				cmbProjGrp1.DataSource = f_dsCombos.Tables["ProjectGrp"];
				cmbProjGrp2.DataSource = f_dsCombos.Tables["ProjectGrp"];

				Application.DoEvents();
				mdlGproc.sSql = "SELECT ActivityID,ActivityDescription FROM Activity ORDER BY ActivityID";

				{
					OleDbCommand withBlock = cmd;
					withBlock.CommandType = CommandType.Text;
					withBlock.Connection = mdlGproc.cnGlobal;
					withBlock.CommandText = mdlGproc.sSql;
					CmbAdapter.SelectCommand = cmd;
					if (f_dsCombos.Tables["Activity"] != null) {
						f_dsCombos.Tables["Activity"].Clear();
					}
					CmbAdapter.Fill(f_dsCombos, "Activity");
				}

				//datasource the arrays to the grids
				cmbActivity1.DataSource = f_dsCombos.Tables["Activity"];
				cmbActivity2.DataSource = f_dsCombos.Tables["Activity"];

				Application.DoEvents();

				cmd = null;
				return;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				MessageBox.Show("Error in fp_combofill(" + ex.StackTrace + ")\r\n" + ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				ProjectData.ClearProjectError();
				return;
			} finally {
				//Dispose the used objects
				f_dsCombos.Dispose();
				CmbAdapter.Dispose();
			}
		}
	}
}
