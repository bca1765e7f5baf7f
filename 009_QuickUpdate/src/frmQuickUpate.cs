/*
 * Sets column captions and widths for three drop-down grids, saves the form's window placement and
 * filter choices to the registry when it closes, and loads a named visual theme. The grid handlers
 * read the shared custom label arrays, so a site-specific label replaces the default word in the
 * ID and Name headers. The close handler first clears the shared loaded flag. It then writes each
 * setting through gf_SaveRegSetting, whose ref arguments are reset before every call and copied
 * back into the form afterwards. gp_ApplyTheme updates the shared AppPath, gs_CurrentTheme and
 * gc_FormColor values.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Array = System.Array;
using static QuickUpdate.mdlGproc;

namespace QuickUpdate
{
	public partial class frmQuickUpate : System.Windows.Forms.Form
	{
        #region Event Handlers
        /// <summary>
        /// Runs when the second project drop-down builds its grid layout. It styles the control,
        /// then titles and sizes the ProjectID, ProjectName and FSID columns of the top band.
        /// </summary>
        private void cmbProj2_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
        {
            // The colour scheme is applied before any column is touched, and the shared layout
            // helper is called only after all captions and widths below are set.
            mdlGproc.gp_SetColorScheme(sender, false, false, true, true, 10);

            // Only band 0, the top level of the drop-down's data, is configured here; any child
            // bands keep whatever layout they already have.
            UltraGridBand l_UGroup = e.Layout.Bands[0];
            // Trim makes a label of only spaces count as absent, so it falls back to the default
            // wording. Example: a label of "Job" gives the headers "Job ID" and "Job Name", while
            // a label of "  " gives "Project ID" and "Project Name". The array must hold at least
            // one element for index 0 to be read.
            if (Strings.Trim(mdlGproc.gs_Project_CusLabels[0]) != "")
            {
                //We have a custom lable for this object
                l_UGroup.Columns["ProjectID"].Header.Caption = mdlGproc.gs_Project_CusLabels[0] + " ID";
                l_UGroup.Columns["ProjectName"].Header.Caption = mdlGproc.gs_Project_CusLabels[0] + " Name";
            }
            else
            {
                //No custom label for this object
                l_UGroup.Columns["ProjectID"].Header.Caption = "Project ID";
                l_UGroup.Columns["ProjectName"].Header.Caption = "Project Name";
            }
            // The ID column takes the combo control's own width at the moment the layout is built,
            // so a later resize of the control does not change it. The name column gets a fixed
            // 180.
            l_UGroup.Columns["ProjectID"].Width = cmbProj2.Width;
            l_UGroup.Columns["ProjectName"].Width = 180;
            
            // FSID appears only in this project drop-down and always gets the fixed caption "FS
            // ID", whatever custom label is set.
            l_UGroup.Columns["FSID"].Header.Caption = "FS ID";
            l_UGroup.Columns["FSID"].Width = 90;

            // Drops only the local reference; the band itself stays part of the layout that
            // fp_SetGridlayout receives next.
            l_UGroup = null;

            mdlGproc.fp_SetGridlayout(e);
        }

        /// <summary>
        /// Follows the same scheme as the project drop-down, but for activities: only the
        /// ActivityID header uses the first custom activity label, so "Task" gives "Task ID".
        /// </summary>
        private void cmbActivity1_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
        {
            mdlGproc.gp_SetColorScheme(sender, false, false, true, true, 10);

            UltraGridBand l_UGroup = e.Layout.Bands[0];
            // As with projects, a label made only of spaces counts as no label.
            if (Strings.Trim(mdlGproc.gs_Activity_CusLabels[0]) != "")
            {
                //We have a custom lable for this object
                l_UGroup.Columns["ActivityID"].Header.Caption = mdlGproc.gs_Activity_CusLabels[0] + " ID";
            }
            else
            {
                //No custom label for this object
                l_UGroup.Columns["ActivityID"].Header.Caption = "Activity ID";
            }
            // The width comes from cmbActivity1, which ties this handler to that control; its twin
            // for cmbActivity2 differs only at this point.
            l_UGroup.Columns["ActivityID"].Width = cmbActivity1.Width;

            // The description column keeps the fixed header "Description" whether or not a custom
            // activity label exists.
            l_UGroup.Columns["ActivityDescription"].Header.Caption = "Description";
            l_UGroup.Columns["ActivityDescription"].Width = 180;

            l_UGroup = null;

            mdlGproc.fp_SetGridlayout(e);
        }

        /// <summary>
        /// Mirrors the cmbActivity1 handler for the second activity drop-down; captions or widths
        /// changed in one should be changed in the other to keep the pair alike.
        /// </summary>
        private void cmbActivity2_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
        {
            mdlGproc.gp_SetColorScheme(sender, false, false, true, true, 10);

            UltraGridBand l_UGroup = e.Layout.Bands[0];
            if (Strings.Trim(mdlGproc.gs_Activity_CusLabels[0]) != "")
            {
                //We have a custom lable for this object
                l_UGroup.Columns["ActivityID"].Header.Caption = mdlGproc.gs_Activity_CusLabels[0] + " ID";
            }
            else
            {
                //No custom label for this object
                l_UGroup.Columns["ActivityID"].Header.Caption = "Activity ID";
            }
            // Sized from cmbActivity2 rather than cmbActivity1, the one line where the two
            // activity handlers differ.
            l_UGroup.Columns["ActivityID"].Width = cmbActivity2.Width;

            l_UGroup.Columns["ActivityDescription"].Header.Caption = "Description";
            l_UGroup.Columns["ActivityDescription"].Width = 180;

            l_UGroup = null;

            mdlGproc.fp_SetGridlayout(e);
        }

        #endregion
        #region Form Events

        /// <summary>
        /// Runs after the form has closed and writes its state to the registry, mostly under the
        /// key QU2011 with the form's Name as the subkey.
        /// </summary>
        private void frmQuickUpate_Closed(object sender, System.EventArgs e)
        {
            //Purpose:      Clean up when we close the form.
            //Assumptions:  None
            //Effects:      Stores any settings in the registry.

            string ls_Msg = "";

            // Any exception ends the whole sequence: the settings not yet written are skipped, and
            // the message box shows the stack trace and the message.
            try
            {
                //Make sure the global variable is set to false so the form will reload
                mdlGproc.gsloaded_frmQuickUpate = false;

                //Added to keep model settings
                string strSubKeyName = "BQ2011"; //the key frmMain.UtilitiesMenu.vb:49 writes: BQ2011\QU2011
                string strSubSubKeyName = "QU2011";
                string strValueName = "ConnectionString";
                // The connection string and the data provider are both written as empty strings
                // under BQ2011\QU2011, not under the per-form key used further down.
                string strTmp = "";
                // gf_SaveRegSetting takes every argument by ref, so it gets local copies. The
                // locals are reassigned before each later call because the helper may have changed
                // them.
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);

                //Keep overridden data provider
                strSubKeyName = "BQ2011";
                strSubSubKeyName = "QU2011";
                strValueName = "DataProvider";
                strTmp = "";
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);

                //If our data has been udpated by the user, we should
                //ask them to run the Recalc account summaries settings
                if (mdlGproc.fi_dataUpdated == -1)
                {
                    // The reminder appears only when the shared update flag equals -1; any other
                    // value, 0 included, closes without it. It is built from three lines, each
                    // ending in a newline.
                    ls_Msg = "If you have updated time entries, it is recommended that you run the\n";
                    ls_Msg = ls_Msg + "'Recalc Account Summaries' Utility from the Utilities menu in \n";
                    ls_Msg = ls_Msg + "BillQuick 2011. This will ensure accurate Project Cost Tracking.\n";
                    MessageBox.Show(ls_Msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                
                //Save our top and left so we will open us back
                //in the same place we closed the form
                if (this.WindowState == FormWindowState.Normal)
                {
                    // In the Normal state the current Top and Left are saved as text, so a Top of
                    // 120 is stored as "120", along with State "0". A minimized form writes none
                    // of Top, Left or State.
                    strSubKeyName = "QU2011";
                    strSubSubKeyName = this.Name;
                    strValueName = "Top";
                    strTmp = Conversions.ToString(this.Top);
                    mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                    // Whatever the helper leaves in strTmp is parsed back into Top. A non-numeric
                    // value there would make ToInteger throw, and the remaining saves would be
                    // skipped.
                    this.Top = Conversions.ToInteger(strTmp);

                    // Copying the possibly changed key back into Name keeps this.Name and the
                    // subkey used for the next value the same.
                    this.Name = strSubSubKeyName;
                    strSubKeyName = "QU2011";
                    strSubSubKeyName = this.Name;
                    strValueName = "Left";
                    // Left repeats the Top pattern: it is saved as text, then whatever comes back
                    // is parsed into Left.
                    strTmp = Conversions.ToString(this.Left);
                    mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                    this.Left = Conversions.ToInteger(strTmp);

                    this.Name = strSubSubKeyName;
                    strSubKeyName = "QU2011";
                    strSubSubKeyName = this.Name;
                    strValueName = "State";
                    // "0" and "2" are the integer values of FormWindowState.Normal and
                    // FormWindowState.Maximized.
                    strTmp = "0";
                    mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                    this.Name = strSubSubKeyName;
                }
                else if (this.WindowState == FormWindowState.Maximized)
                {
                    // A maximized form saves only State "2"; Top and Left are not written in this
                    // branch.
                    strSubKeyName = "QU2011";
                    strSubSubKeyName = this.Name;
                    strValueName = "State";
                    strTmp = "2";
                    mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                    this.Name = strSubSubKeyName;
                }
                //Enable VB6 errors again
                DeclareRegistry.SetUnhandledExceptionFilter(0);

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkUseBill";
                // Check boxes are stored as the integer of their CheckState: 0 for unchecked, 1
                // for checked, 2 for indeterminate.
                strTmp = Conversions.ToString((int)this.chkUseBill.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkUseCost";
                strTmp = Conversions.ToString((int)this.chkUseCost.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optAllDate";
                // Radio buttons store Conversions.ToString of a Boolean, which gives "True" or
                // "False".
                strTmp = Conversions.ToString(this.optAllDate.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromDate";
                strTmp = Conversions.ToString(this.optFromDate.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbDate1";
                // The date range ends are saved as the raw combo text, with no check that they
                // parse as dates; an empty combo stores an empty string.
                strTmp = cmbDate1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbDate2";
                strTmp = cmbDate2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optAllEmp";
                strTmp = Conversions.ToString(optAllEmp.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromEmp";
                strTmp = Conversions.ToString(optFromEmp.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbEmp1";
                // The employee range bounds are saved the same way as the date bounds, as raw
                // text.
                strTmp = cmbEmp1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbEmp2";
                strTmp = cmbEmp2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // For the manager filters, the value name comes from the control's own Name
                // instead of a literal. The name returned by the helper is written back to the
                // control so the two stay aligned.
                strValueName = optAllEmpMgr.Name;
                strTmp = Conversions.ToString(optAllEmpMgr.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                optAllEmpMgr.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = optFromEmpMgr.Name;
                strTmp = Conversions.ToString(optFromEmpMgr.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                optFromEmpMgr.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = cmbEmpMgr1.Name;
                strTmp = cmbEmpMgr1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                cmbEmpMgr1.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = cmbEmpMgr2.Name;
                strTmp = cmbEmpMgr2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                cmbEmpMgr2.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // The project filter pairs an all/range choice with the two bound texts from
                // cmbProj1 and cmbProj2.
                strValueName = "optAllProj";
                strTmp = Conversions.ToString(optAllProj.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromProj";
                strTmp = Conversions.ToString(optFromProj.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                
                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbProj1";
                strTmp = cmbProj1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbProj2";
                strTmp =cmbProj2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // The project manager settings follow the same control-Name pattern as the
                // employee manager settings above.
                strValueName = optAllPrjMgr.Name;
                strTmp = Conversions.ToString(optAllPrjMgr.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                optAllPrjMgr.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = optFromPrjMgr.Name;
                strTmp = Conversions.ToString(optFromPrjMgr.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                optFromPrjMgr.Name = strValueName;
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = cmbPrjMgr1.Name;
                strTmp = cmbPrjMgr1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                cmbPrjMgr1.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = cmbPrjMgr2.Name;
                strTmp = cmbPrjMgr2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                cmbPrjMgr2.Name = strValueName;
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // The activity filter is saved under the literal names optAllActivity,
                // optFromActivity, cmbActivity1 and cmbActivity2.
                strValueName = "optAllActivity";
                strTmp = Conversions.ToString(optAllActivity.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromActivity";
                strTmp = Conversions.ToString(optFromActivity.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbActivity1";
                strTmp = cmbActivity1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "cmbActivity2";
                strTmp = cmbActivity2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optAllCost";
                strTmp = Conversions.ToString(optAllCost.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromCost";
                strTmp = Conversions.ToString(optFromCost.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // The cost range bounds are stored as typed text; no numeric check is made before
                // saving.
                strValueName = "txtCost1";
                strTmp = txtCost1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "txtCost2";
                strTmp = txtCost2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;



                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                // The bill range follows the same pattern as the cost range: two option states,
                // then the two bound texts.
                strValueName = "optAllBill";
                strTmp = Conversions.ToString(optAllBill.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "optFromBill";
                strTmp = Conversions.ToString(optFromBill.Checked);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "txtBill1";
                strTmp = txtBill1.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "txtBill2";
                strTmp = txtBill2.Text;
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                // Six more check boxes follow: billable, OT, XT and three flags. They use the same
                // CheckState encoding as chkUseBill.
                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkBillable";
                strTmp = Conversions.ToString((int)this.chkBillable.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkOT";
                strTmp =Conversions.ToString((int) this.chkOT.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkXT";
                strTmp = Conversions.ToString((int) this.chkXT.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkFlag1";
                strTmp = Conversions.ToString((int) this.chkFlag1.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkFlag2";
                strTmp = Conversions.ToString((int) this.chkFlag2.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;

                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "chkFlag3";
                strTmp = Conversions.ToString((int) this.chkFlag3.CheckState);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                this.Name=strSubSubKeyName;


                //set the global instance to nothing
                DefInstance = null;

                // DefInstance is cleared just before this save. This save reads only this form's
                // own Name and toolbar, so it still works through this.
                strSubKeyName = "QU2011";
                strSubSubKeyName = this.Name;
                strValueName = "DockedPosition";
                // Only the first toolbar's DockedPosition is kept. It is stored as the enum's
                // integer value and cast back from whatever the helper returns.
                strTmp = Conversions.ToString((int) TB.Toolbars[0].DockedPosition);
                mdlGproc.gf_SaveRegSetting(ref strSubKeyName, ref strSubSubKeyName, ref strValueName, ref strTmp);
                TB.Toolbars[0].DockedPosition = (Infragistics.Win.UltraWinToolbars.DockedPosition) Conversions.ToInteger(strTmp);
                this.Name=strSubSubKeyName;
            }
            catch (Exception exc)
            {
                // Exceptions from the saves are shown to the user rather than rethrown.
                MessageBox.Show("Error in frmNavigator_Closed(" + exc.StackTrace + ")" + "\r\n" + exc.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }

        #endregion
        #region Methods

        /// <summary>
        /// Loads the style library file that matches pThemeName from the executable's folder, and
        /// records the theme name and its base form colour in shared values.
        /// </summary>
        internal void gp_ApplyTheme(string pThemeName)
        {
            //Purpose:      Apply the proper theme to the form.
            //Assumptions:  None
            //Effects:      Styles form based on selected color scheme.

            //GetPath
            AppPath = Application.ExecutablePath.Substring(0,Application.ExecutablePath.LastIndexOf("\\"));
            // AppPath is the executable path cut before its last backslash, so C:\Apps\QU.exe
            // gives C:\Apps, and each theme file is looked up there. CompareString with false does
            // a binary, case-sensitive match, so "blue" matches no branch.
            if (Operators.CompareString(pThemeName, "Blue", false) == 0)
            {
                // StyleManager.Load applies the style library to the whole application, not only
                // to this form.
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQBlue.isl");
                gs_CurrentTheme = "Blue";
                // gc_FormColor is the background colour paired with each theme; Blue and DarkBlue
                // both use WhiteSmoke.
                gc_FormColor = System.Drawing.Color.WhiteSmoke;
            }
            else if (Operators.CompareString(pThemeName, "Black", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQBlack.isl");
                gs_CurrentTheme = "Black";
                // FromArgb with three arguments takes red, green and blue from 0 to 255 at full
                // opacity, so (190, 196, 205) is a light grey-blue.
                gc_FormColor = System.Drawing.Color.FromArgb(190, 196, 205);
            }
            else if (Operators.CompareString(pThemeName, "Silver", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQSilver.isl");
                gs_CurrentTheme = "Silver";
                gc_FormColor = System.Drawing.Color.FromArgb(235, 238, 243);
            }
            else if (Operators.CompareString(pThemeName, "Dark Blue", false) == 0 || Operators.CompareString(pThemeName, "DarkBlue", false) == 0)
            {
                // Both spellings, with and without the space, load the same file and are stored as
                // "DarkBlue", so this method never stores the spaced form.
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQDarkBlue.isl");
                gs_CurrentTheme = "DarkBlue";
                gc_FormColor = System.Drawing.Color.WhiteSmoke;
            }
            else if (Operators.CompareString(pThemeName, "Aero", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQAero.isl");
                gs_CurrentTheme = "Aero";
                gc_FormColor = System.Drawing.Color.FromArgb(240, 240, 240);
            }
            else if (Operators.CompareString(pThemeName, "Noir", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQNoir.isl");
                gs_CurrentTheme = "Noir";
                // Noir pairs with the dark grey (89, 89, 89), the only dark form colour among
                // these themes.
                gc_FormColor = System.Drawing.Color.FromArgb(89, 89, 89);
            }
            else if (Operators.CompareString(pThemeName, "Pear", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQPear.isl");
                gs_CurrentTheme = "Pear";
                gc_FormColor = System.Drawing.Color.Ivory;
            }
            else if (Operators.CompareString(pThemeName, "Trendy", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQTrendy.isl");
                gs_CurrentTheme = "Trendy";
                gc_FormColor = System.Drawing.Color.FromArgb(249, 252, 252);
            }
            else if (Operators.CompareString(pThemeName, "Green", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQGreen.isl");
                gs_CurrentTheme = "Green";
                gc_FormColor = System.Drawing.Color.FromArgb(242, 255, 222);
            }
            else if (Operators.CompareString(pThemeName, "Desert", false) == 0)
            {
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQDesert.isl");
                gs_CurrentTheme = "Desert";
                gc_FormColor = System.Drawing.Color.FromArgb(252, 246, 235);
            }
            else if (Operators.CompareString(pThemeName, "Ocean", false) == 0)
            {
                // Ocean is the last case. A name that matches no branch leaves gs_CurrentTheme,
                // gc_FormColor and the loaded style as they were, though AppPath has already been
                // updated.
                Infragistics.Win.AppStyling.StyleManager.Load(AppPath + "\\BQOcean.isl");
                gs_CurrentTheme = "Ocean";
                gc_FormColor = System.Drawing.Color.FromArgb(255, 255, 255);
            }
        }
        #endregion
        //END CODE
        
	}
	
}
