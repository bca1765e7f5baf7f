using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinTabControl;
using Infragistics.Win.UltraWinToolbars;
using Microsoft.VisualBasic;


namespace BQUserManagment2011
{
	public partial class frmUserManagment : System.Windows.Forms.Form
	{
		
		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]protected override void Dispose(bool disposing)
		{
			if (disposing && components != null) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Visual Basic Form Designer
		//It can be modified using the Visual Basic Form Designer.
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance18;
            Infragistics.Win.Appearance appearance8;
            Infragistics.Win.Appearance appearance27;
            Infragistics.Win.Appearance appearance31;
            Infragistics.Win.Appearance appearance3;
            Infragistics.Win.Appearance appearance4;
            Infragistics.Win.Appearance appearance5;
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance6;
            Infragistics.Win.Appearance appearance7;
            Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance9;
            Infragistics.Win.Appearance appearance20;
            Infragistics.Win.Appearance appearance10;
            Infragistics.Win.Appearance appearance12 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance13 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance14 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance15 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance16 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance17 = new Infragistics.Win.Appearance();
            appearance18 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool1;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool2;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool3;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool4;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool5;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool6;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool7;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool8;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool9;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool10;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool11;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool12;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool13;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool14;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool15;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool16;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool17;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool18;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool19;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool20;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool21;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool22;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool23;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool24;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool25;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool26;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool27;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool28;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool29;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool30;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool31;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool32;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool33;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool34;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool35;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool36;
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool37;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popupMenu1;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popAssign;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popupUnassign;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popAssignToolbar;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popupUnassignToolbar;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popAssign1;
            Infragistics.Win.UltraWinToolbars.PopupMenuTool popupUnassign1;
            System.ComponentModel.ComponentResourceManager resources;
            Infragistics.Win.UltraWinToolbars.StateButtonTool stateButtonTool1;
            Infragistics.Win.UltraWinToolbars.StateButtonTool stateButtonTool2;
            Infragistics.Win.UltraWinToolbars.TextBoxTool textBoxTool1;
            Infragistics.Win.UltraWinToolbars.TextBoxTool textBoxTool2;
            Infragistics.Win.UltraWinTabControl.UltraTab Licences;
            Infragistics.Win.UltraWinTabControl.UltraTab UltraTab1;
            Infragistics.Win.UltraWinToolbars.UltraToolbar uToolbarMain = new Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1");
            textBoxTool1 = new Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch");
            buttonTool1 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kGo");
            buttonTool2 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp");
            buttonTool3 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint");
            stateButtonTool1 = new Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "");
            buttonTool4 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup");
            buttonTool5 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kSecurity");
            popAssignToolbar = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kPopAssign");
            popupUnassignToolbar = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kpopupUnassign");
            buttonTool6 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kSave");
            buttonTool7 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh");
            buttonTool8 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kClose");
            buttonTool9 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint");
            appearance8 = new Infragistics.Win.Appearance();
            buttonTool10 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignBillQuick");
            textBoxTool2 = new Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch");
            stateButtonTool2 = new Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "");
            appearance27 = new Infragistics.Win.Appearance();
            buttonTool11 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kGo");
            appearance31 = new Infragistics.Win.Appearance();
            buttonTool12 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh");
            appearance3 = new Infragistics.Win.Appearance();
            buttonTool13 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignBillQuick");
            buttonTool14 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup");
            appearance4 = new Infragistics.Win.Appearance();
            buttonTool15 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kSave");
            appearance5 = new Infragistics.Win.Appearance();
            buttonTool16 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kClose");
            appearance6 = new Infragistics.Win.Appearance();
            buttonTool17 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp");
            appearance7 = new Infragistics.Win.Appearance();
            popupMenu1 = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopupMenu");
            buttonTool18 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp");
            buttonTool19 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint");
            buttonTool20 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kSave");
            buttonTool21 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup");
            popAssign1 = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kPopAssign");
            popupUnassign1 = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kpopupUnassign");
            buttonTool22 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh");
            buttonTool23 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kSecurity");
            appearance9 = new Infragistics.Win.Appearance();
            popAssign = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kPopAssign");
            appearance20 = new Infragistics.Win.Appearance();
            buttonTool24 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignBillQuick");
            buttonTool25 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignWebSuite");
            buttonTool26 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignAgent");
            buttonTool27 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignOutlookAdd-in");
            popupUnassign = new Infragistics.Win.UltraWinToolbars.PopupMenuTool("kpopupUnassign");
            appearance10 = new Infragistics.Win.Appearance();
            buttonTool28 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignBillQuick");
            buttonTool29 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignWebSuite");
            buttonTool30 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUNAssignAgent");
            buttonTool31 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignOutlook");
            buttonTool32 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignWebSuite");
            buttonTool33 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignWebSuite");
            buttonTool34 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignAgent");
            buttonTool35 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUNAssignAgent");
            buttonTool36 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kAssignOutlookAdd-in");
            buttonTool37 = new Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssignOutlook");
            Licences = new Infragistics.Win.UltraWinTabControl.UltraTab();
            UltraTab1 = new Infragistics.Win.UltraWinTabControl.UltraTab();
            resources = new System.ComponentModel.ComponentResourceManager(typeof(frmUserManagment));
            this.UltraTabPageControl1 = new Infragistics.Win.UltraWinTabControl.UltraTabPageControl();
            this.grdSummary = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.UltraTabPageControl2 = new Infragistics.Win.UltraWinTabControl.UltraTabPageControl();
            this.cmbNSS = new Infragistics.Win.UltraWinGrid.UltraCombo();
            this.chkActiveOnly = new System.Windows.Forms.CheckBox();
            this.grdDetails = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.Label3 = new System.Windows.Forms.Label();
            this.cmbViewBy = new Infragistics.Win.UltraWinGrid.UltraCombo();
            this.lblEmpGroup = new System.Windows.Forms.Label();
            this.cmbEmpfrom = new Infragistics.Win.UltraWinGrid.UltraCombo();
            this.Label2 = new System.Windows.Forms.Label();
            this.cmbTo = new Infragistics.Win.UltraWinGrid.UltraCombo();
            this.TB = new Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(this.components);
            this.frmUserManagment_Fill_Panel = new System.Windows.Forms.Panel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.Panel2_Fill_Panel = new System.Windows.Forms.Panel();
            this.Panel2_Fill_Panel_Fill_Panel = new System.Windows.Forms.Panel();
            this.sbfrmMain = new System.Windows.Forms.StatusStrip();
            this.Panel0 = new System.Windows.Forms.ToolStripStatusLabel();
            this.Panel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.ToolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.lnkHelp = new System.Windows.Forms.LinkLabel();
            this.TBControl = new Infragistics.Win.UltraWinTabControl.UltraTabControl();
            this.UltraTabSharedControlsPage1 = new Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage();
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._frmUserManagment_Toolbars_Dock_Area_Bottom = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this.cmHelp = new System.Windows.Forms.ContextMenu();
            this.MenuItem6 = new System.Windows.Forms.MenuItem();
            this.MenuItem2 = new System.Windows.Forms.MenuItem();
            this.UltraTabPageControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdSummary)).BeginInit();
            this.UltraTabPageControl2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cmbNSS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdDetails)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbViewBy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbEmpfrom)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbTo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TB)).BeginInit();
            this.frmUserManagment_Fill_Panel.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.Panel2_Fill_Panel.SuspendLayout();
            this.Panel2_Fill_Panel_Fill_Panel.SuspendLayout();
            this.sbfrmMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TBControl)).BeginInit();
            this.TBControl.SuspendLayout();
            this.SuspendLayout();
            // 
            // UltraTabPageControl1
            // 
            this.UltraTabPageControl1.Controls.Add(this.grdSummary);
            this.UltraTabPageControl1.Location = new System.Drawing.Point(1, 23);
            this.UltraTabPageControl1.Name = "UltraTabPageControl1";
            this.UltraTabPageControl1.Size = new System.Drawing.Size(798, 383);
            // 
            // grdSummary
            // 
            this.grdSummary.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.TB.SetContextMenuUltra(this.grdSummary, "PopupMenu");
            this.grdSummary.Location = new System.Drawing.Point(3, 0);
            this.grdSummary.Name = "grdSummary";
            this.grdSummary.Size = new System.Drawing.Size(792, 376);
            this.grdSummary.TabIndex = 2;
            this.grdSummary.UseOsThemes = Infragistics.Win.DefaultableBoolean.True;
            this.grdSummary.BeforeColumnChooserDisplayed += this.grdSummary_BeforeColumnChooserDisplayed;
            // 
            // UltraTabPageControl2
            // 
            this.UltraTabPageControl2.Controls.Add(this.cmbNSS);
            this.UltraTabPageControl2.Controls.Add(this.chkActiveOnly);
            this.UltraTabPageControl2.Controls.Add(this.grdDetails);
            this.UltraTabPageControl2.Controls.Add(this.Label3);
            this.UltraTabPageControl2.Controls.Add(this.cmbViewBy);
            this.UltraTabPageControl2.Controls.Add(this.lblEmpGroup);
            this.UltraTabPageControl2.Controls.Add(this.cmbEmpfrom);
            this.UltraTabPageControl2.Controls.Add(this.Label2);
            this.UltraTabPageControl2.Controls.Add(this.cmbTo);
            this.UltraTabPageControl2.Location = new System.Drawing.Point(-10000, -10000);
            this.UltraTabPageControl2.Name = "UltraTabPageControl2";
            this.UltraTabPageControl2.Size = new System.Drawing.Size(708, 383);
            // 
            // cmbNSS
            // 
            this.cmbNSS.CheckedListSettings.CheckStateMember = "";
            this.cmbNSS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003;
            this.cmbNSS.LimitToList = true;
            this.cmbNSS.Location = new System.Drawing.Point(243, 176);
            this.cmbNSS.Name = "cmbNSS";
            this.cmbNSS.PreferredDropDownSize = new System.Drawing.Size(0, 0);
            this.cmbNSS.Size = new System.Drawing.Size(168, 22);
            this.cmbNSS.TabIndex = 14;
            this.cmbNSS.Visible = false;
            // 
            // chkActiveOnly
            // 
            this.chkActiveOnly.AutoSize = true;
            this.chkActiveOnly.Checked = true;
            this.chkActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkActiveOnly.Location = new System.Drawing.Point(535, 6);
            this.chkActiveOnly.Name = "chkActiveOnly";
            this.chkActiveOnly.Size = new System.Drawing.Size(110, 17);
            this.chkActiveOnly.TabIndex = 13;
            this.chkActiveOnly.Text = "Show Active Only";
            this.chkActiveOnly.UseVisualStyleBackColor = true;
            // 
            // grdDetails
            // 
            this.grdDetails.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.grdDetails.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.grdDetails.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance1.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance1.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance1.BorderColor = System.Drawing.SystemColors.Window;
            this.grdDetails.DisplayLayout.GroupByBox.Appearance = appearance1;
            appearance2.ForeColor = System.Drawing.SystemColors.GrayText;
            this.grdDetails.DisplayLayout.GroupByBox.BandLabelAppearance = appearance2;
            this.grdDetails.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            appearance11.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance11.BackColor2 = System.Drawing.SystemColors.Control;
            appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance11.ForeColor = System.Drawing.SystemColors.GrayText;
            this.grdDetails.DisplayLayout.GroupByBox.PromptAppearance = appearance11;
            this.grdDetails.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.grdDetails.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select;
            this.grdDetails.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.grdDetails.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.grdDetails.Location = new System.Drawing.Point(3, 56);
            this.grdDetails.Name = "grdDetails";
            this.grdDetails.Size = new System.Drawing.Size(699, 320);
            this.grdDetails.TabIndex = 3;
            this.grdDetails.Text = "Details Grid";
            this.grdDetails.UseOsThemes = Infragistics.Win.DefaultableBoolean.True;
            this.grdDetails.BeforeCellActivate += this.grdDetails_BeforeCellActivate;
            this.grdDetails.BeforeColumnChooserDisplayed += this.grdDetails_BeforeColumnChooserDisplayed;
            // 
            // Label3
            // 
            this.Label3.BackColor = System.Drawing.Color.Transparent;
            this.Label3.ForeColor = System.Drawing.Color.Blue;
            this.Label3.Location = new System.Drawing.Point(10, 6);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(88, 16);
            this.Label3.TabIndex = 11;
            this.Label3.Text = "View by";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmbViewBy
            // 
            appearance12.BackColor = System.Drawing.Color.White;
            this.cmbViewBy.Appearance = appearance12;
            this.cmbViewBy.CheckedListSettings.CheckStateMember = "";
            this.cmbViewBy.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007;
            this.cmbViewBy.Location = new System.Drawing.Point(10, 24);
            this.cmbViewBy.Name = "cmbViewBy";
            this.cmbViewBy.PreferredDropDownSize = new System.Drawing.Size(0, 0);
            this.cmbViewBy.Size = new System.Drawing.Size(222, 22);
            this.cmbViewBy.TabIndex = 12;
            this.cmbViewBy.InitializeLayout += this.cmbViewBy_InitializeLayout;
            this.cmbViewBy.RowSelected += this.cmbViewBy_RowSelected;
            // 
            // lblEmpGroup
            // 
            this.lblEmpGroup.BackColor = System.Drawing.Color.Transparent;
            this.lblEmpGroup.ForeColor = System.Drawing.Color.Blue;
            this.lblEmpGroup.Location = new System.Drawing.Point(252, 6);
            this.lblEmpGroup.Name = "lblEmpGroup";
            this.lblEmpGroup.Size = new System.Drawing.Size(88, 16);
            this.lblEmpGroup.TabIndex = 1;
            this.lblEmpGroup.Text = "From";
            this.lblEmpGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmbEmpfrom
            // 
            appearance13.BackColor = System.Drawing.Color.White;
            this.cmbEmpfrom.Appearance = appearance13;
            this.cmbEmpfrom.CheckedListSettings.CheckStateMember = "";
            this.cmbEmpfrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007;
            this.cmbEmpfrom.Location = new System.Drawing.Point(252, 24);
            this.cmbEmpfrom.Name = "cmbEmpfrom";
            this.cmbEmpfrom.PreferredDropDownSize = new System.Drawing.Size(0, 0);
            this.cmbEmpfrom.Size = new System.Drawing.Size(222, 22);
            this.cmbEmpfrom.TabIndex = 0;
            // 
            // Label2
            // 
            this.Label2.ForeColor = System.Drawing.Color.Blue;
            this.Label2.Location = new System.Drawing.Point(480, 6);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(88, 16);
            this.Label2.TabIndex = 3;
            this.Label2.Text = "To";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmbTo
            // 
            appearance14.BackColor = System.Drawing.Color.White;
            this.cmbTo.Appearance = appearance14;
            this.cmbTo.CheckedListSettings.CheckStateMember = "";
            appearance15.BackColor = System.Drawing.SystemColors.Window;
            appearance15.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.cmbTo.DisplayLayout.Appearance = appearance15;
            this.cmbTo.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.cmbTo.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance16.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance16.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance16.BorderColor = System.Drawing.SystemColors.Window;
            this.cmbTo.DisplayLayout.GroupByBox.Appearance = appearance16;
            appearance17.ForeColor = System.Drawing.SystemColors.GrayText;
            this.cmbTo.DisplayLayout.GroupByBox.BandLabelAppearance = appearance17;
            this.cmbTo.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            appearance18.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance18.BackColor2 = System.Drawing.SystemColors.Control;
            appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance18.ForeColor = System.Drawing.SystemColors.GrayText;
            this.cmbTo.DisplayLayout.GroupByBox.PromptAppearance = appearance18;
            this.cmbTo.DisplayLayout.MaxColScrollRegions = 1;
            this.cmbTo.DisplayLayout.MaxRowScrollRegions = 1;
            this.cmbTo.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.cmbTo.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.cmbTo.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.cmbTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007;
            this.cmbTo.Location = new System.Drawing.Point(480, 24);
            this.cmbTo.Name = "cmbTo";
            this.cmbTo.PreferredDropDownSize = new System.Drawing.Size(0, 0);
            this.cmbTo.Size = new System.Drawing.Size(222, 22);
            this.cmbTo.TabIndex = 3;
            // 
            // TB
            // 
            this.TB.DesignerFlags = 1;
            this.TB.DockWithinContainer = this.frmUserManagment_Fill_Panel;
            this.TB.ImageSizeSmall = new System.Drawing.Size(24, 24);
            this.TB.LockToolbars = true;
            this.TB.MdiMergeable = false;
            this.TB.ShowFullMenusDelay = 500;
            this.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007;
            this.TB.ToolClick += this.TB_ToolClick;
            uToolbarMain.DockedColumn = 0;
            uToolbarMain.DockedRow = 0;
            uToolbarMain.FloatingSize = new System.Drawing.Size(948, 32);
            textBoxTool1.InstanceProps.Width = 156;
            buttonTool2.InstanceProps.IsFirstInGroup = true;
            buttonTool3.InstanceProps.IsFirstInGroup = true;
            buttonTool4.InstanceProps.IsFirstInGroup = true;
            popAssignToolbar.InstanceProps.IsFirstInGroup = true;
            buttonTool6.InstanceProps.IsFirstInGroup = true;
            uToolbarMain.NonInheritedTools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            textBoxTool1,
            buttonTool1,
            buttonTool2,
            buttonTool3,
            stateButtonTool1,
            buttonTool4,
            buttonTool5,
            popAssignToolbar,
            popupUnassignToolbar,
            buttonTool6,
            buttonTool7,
            buttonTool8});
            uToolbarMain.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False;
            uToolbarMain.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False;
            uToolbarMain.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False;
            uToolbarMain.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False;
            uToolbarMain.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Center;
            uToolbarMain.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True;
            uToolbarMain.Text = "TB";
            this.TB.Toolbars.AddRange(new Infragistics.Win.UltraWinToolbars.UltraToolbar[] {
            uToolbarMain});
            this.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance8.Image = global::BQUserManagment2011.My.Resources.Resources.PrintReport;
            buttonTool9.SharedPropsInternal.AppearancesSmall.Appearance = appearance8;
            buttonTool9.SharedPropsInternal.Caption = "&Print";
            buttonTool9.SharedPropsInternal.Category = "Buttons";
            buttonTool10.SharedPropsInternal.Caption = "BillQuick 2011";
            buttonTool10.SharedPropsInternal.Category = "Buttons";
            textBoxTool2.SharedPropsInternal.Category = "Search";
            textBoxTool2.SharedPropsInternal.Visible = false;
            textBoxTool2.Text = "Search";
            appearance27.Image = global::BQUserManagment2011.My.Resources.Resources.AutoFit;
            stateButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = appearance27;
            stateButtonTool2.SharedPropsInternal.Caption = "Auto Fit";
            stateButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            stateButtonTool2.SharedPropsInternal.ToolTipText = "Auto Fit Columns";
            appearance31.Image = global::BQUserManagment2011.My.Resources.Resources.Find;
            buttonTool11.SharedPropsInternal.AppearancesSmall.Appearance = appearance31;
            buttonTool11.SharedPropsInternal.Visible = false;
            appearance3.Image = global::BQUserManagment2011.My.Resources.Resources.Refresh;
            buttonTool12.SharedPropsInternal.AppearancesSmall.Appearance = appearance3;
            buttonTool12.SharedPropsInternal.Caption = "&Refresh";
            buttonTool13.SharedPropsInternal.Caption = "BillQuick 2011";
            appearance4.Image = global::BQUserManagment2011.My.Resources.Resources.Group;
            buttonTool14.SharedPropsInternal.AppearancesSmall.Appearance = appearance4;
            buttonTool14.SharedPropsInternal.Caption = "&Groups";
            appearance5.Image = global::BQUserManagment2011.My.Resources.Resources.Save;
            buttonTool15.SharedPropsInternal.AppearancesSmall.Appearance = appearance5;
            buttonTool15.SharedPropsInternal.Caption = "Up&date";
            appearance6.Image = global::BQUserManagment2011.My.Resources.Resources.Close;
            buttonTool16.SharedPropsInternal.AppearancesSmall.Appearance = appearance6;
            buttonTool16.SharedPropsInternal.Caption = "&Close";
            appearance7.Image = global::BQUserManagment2011.My.Resources.Resources.Help;
            buttonTool17.SharedPropsInternal.AppearancesSmall.Appearance = appearance7;
            buttonTool17.SharedPropsInternal.Caption = "&Help";
            buttonTool17.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1;
            popupMenu1.SharedPropsInternal.Caption = "PopupMenu";
            buttonTool19.InstanceProps.IsFirstInGroup = true;
            buttonTool20.InstanceProps.IsFirstInGroup = true;
            popAssign1.InstanceProps.IsFirstInGroup = true;
            buttonTool22.InstanceProps.IsFirstInGroup = true;
            popupMenu1.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool18,
            buttonTool19,
            buttonTool20,
            buttonTool21,
            popAssign1,
            popupUnassign1,
            buttonTool22});
            appearance9.Image = global::BQUserManagment2011.My.Resources.Resources.Security;
            buttonTool23.SharedPropsInternal.AppearancesSmall.Appearance = appearance9;
            buttonTool23.SharedPropsInternal.Caption = "Security";
            appearance20.Image = global::BQUserManagment2011.My.Resources.Resources.Assign;
            popAssign.SharedPropsInternal.AppearancesSmall.Appearance = appearance20;
            popAssign.SharedPropsInternal.Caption = "Assign";
            popAssign.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool24,
            buttonTool25,
            buttonTool26,
            buttonTool27});
            appearance10.Image = global::BQUserManagment2011.My.Resources.Resources.UnAssign;
            popupUnassign.SharedPropsInternal.AppearancesSmall.Appearance = appearance10;
            popupUnassign.SharedPropsInternal.Caption = "Un-Assign";
            popupUnassign.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool28,
            buttonTool29,
            buttonTool30,
            buttonTool31});
            buttonTool32.SharedPropsInternal.Caption = "Web Suite";
            buttonTool33.SharedPropsInternal.Caption = "Web Suite";
            buttonTool34.SharedPropsInternal.Caption = "Agent";
            buttonTool35.SharedPropsInternal.Caption = "Agent";
            buttonTool36.SharedPropsInternal.Caption = "Outlook Add-in";
            buttonTool37.SharedPropsInternal.Caption = "Outlook Add-in";
            this.TB.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool9,
            buttonTool10,
            textBoxTool2,
            stateButtonTool2,
            buttonTool11,
            buttonTool12,
            buttonTool13,
            buttonTool14,
            buttonTool15,
            buttonTool16,
            buttonTool17,
            popupMenu1,
            buttonTool23,
            popAssign,
            popupUnassign,
            buttonTool32,
            buttonTool33,
            buttonTool34,
            buttonTool35,
            buttonTool36,
            buttonTool37});
            // 
            // frmUserManagment_Fill_Panel
            // 
            this.frmUserManagment_Fill_Panel.Controls.Add(this.Panel2);
            this.frmUserManagment_Fill_Panel.Controls.Add(this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left);
            this.frmUserManagment_Fill_Panel.Controls.Add(this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right);
            this.frmUserManagment_Fill_Panel.Controls.Add(this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top);
            this.frmUserManagment_Fill_Panel.Controls.Add(this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom);
            this.frmUserManagment_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default;
            this.frmUserManagment_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.frmUserManagment_Fill_Panel.Location = new System.Drawing.Point(0, 0);
            this.frmUserManagment_Fill_Panel.Name = "frmUserManagment_Fill_Panel";
            this.frmUserManagment_Fill_Panel.Size = new System.Drawing.Size(802, 476);
            this.frmUserManagment_Fill_Panel.TabIndex = 0;
            // 
            // Panel2
            // 
            this.Panel2.Controls.Add(this.Panel2_Fill_Panel);
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2.Location = new System.Drawing.Point(0, 52);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(802, 424);
            this.Panel2.TabIndex = 5;
            // 
            // Panel2_Fill_Panel
            // 
            this.Panel2_Fill_Panel.Controls.Add(this.Panel2_Fill_Panel_Fill_Panel);
            this.Panel2_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default;
            this.Panel2_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2_Fill_Panel.Location = new System.Drawing.Point(0, 0);
            this.Panel2_Fill_Panel.Name = "Panel2_Fill_Panel";
            this.Panel2_Fill_Panel.Size = new System.Drawing.Size(802, 424);
            this.Panel2_Fill_Panel.TabIndex = 0;
            // 
            // Panel2_Fill_Panel_Fill_Panel
            // 
            this.Panel2_Fill_Panel_Fill_Panel.BackColor = System.Drawing.Color.Transparent;
            this.Panel2_Fill_Panel_Fill_Panel.Controls.Add(this.sbfrmMain);
            this.Panel2_Fill_Panel_Fill_Panel.Controls.Add(this.lnkHelp);
            this.Panel2_Fill_Panel_Fill_Panel.Controls.Add(this.TBControl);
            this.Panel2_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default;
            this.Panel2_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2_Fill_Panel_Fill_Panel.Location = new System.Drawing.Point(0, 0);
            this.Panel2_Fill_Panel_Fill_Panel.Name = "Panel2_Fill_Panel_Fill_Panel";
            this.Panel2_Fill_Panel_Fill_Panel.Size = new System.Drawing.Size(802, 424);
            this.Panel2_Fill_Panel_Fill_Panel.TabIndex = 0;
            // 
            // sbfrmMain
            // 
            this.sbfrmMain.AutoSize = false;
            this.sbfrmMain.BackColor = System.Drawing.Color.WhiteSmoke;
            this.sbfrmMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible;
            this.sbfrmMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.Panel0,
            this.Panel1,
            this.ToolStripStatusLabel1});
            this.sbfrmMain.Location = new System.Drawing.Point(0, 402);
            this.sbfrmMain.Name = "sbfrmMain";
            this.sbfrmMain.Size = new System.Drawing.Size(802, 22);
            this.sbfrmMain.TabIndex = 34;
            // 
            // Panel0
            // 
            this.Panel0.AutoSize = false;
            this.Panel0.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(225)))), ((int)(((byte)(240)))), ((int)(((byte)(246)))), ((int)(((byte)(254)))));
            this.Panel0.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right | System.Windows.Forms.ToolStripStatusLabelBorderSides.Top;
            this.Panel0.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter;
            this.Panel0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Panel0.Name = "Panel0";
            this.Panel0.Size = new System.Drawing.Size(172, 17);
            this.Panel0.Spring = true;
            this.Panel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel1
            // 
            this.Panel1.AutoSize = false;
            this.Panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(225)))), ((int)(((byte)(240)))), ((int)(((byte)(246)))), ((int)(((byte)(254)))));
            this.Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left | System.Windows.Forms.ToolStripStatusLabelBorderSides.Right | System.Windows.Forms.ToolStripStatusLabelBorderSides.Top;
            this.Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter;
            this.Panel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(525, 17);
            this.Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ToolStripStatusLabel1
            // 
            this.ToolStripStatusLabel1.AutoSize = false;
            this.ToolStripStatusLabel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(225)))), ((int)(((byte)(240)))), ((int)(((byte)(246)))), ((int)(((byte)(254)))));
            this.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left | System.Windows.Forms.ToolStripStatusLabelBorderSides.Right | System.Windows.Forms.ToolStripStatusLabelBorderSides.Top;
            this.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter;
            this.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1";
            this.ToolStripStatusLabel1.Size = new System.Drawing.Size(90, 17);
            this.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lnkHelp
            // 
            this.lnkHelp.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.lnkHelp.BackColor = System.Drawing.Color.WhiteSmoke;
            this.lnkHelp.DisabledLinkColor = System.Drawing.Color.Transparent;
            this.lnkHelp.Image = global::BQUserManagment2011.My.Resources.Resources.Down;
            this.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lnkHelp.Location = new System.Drawing.Point(722, 2);
            this.lnkHelp.Name = "lnkHelp";
            this.lnkHelp.Size = new System.Drawing.Size(67, 18);
            this.lnkHelp.TabIndex = 11;
            this.lnkHelp.TabStop = true;
            this.lnkHelp.Text = "How Do I";
            this.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // TBControl
            // 
            this.TBControl.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.TBControl.BackColorInternal = System.Drawing.Color.Transparent;
            this.TBControl.Controls.Add(this.UltraTabSharedControlsPage1);
            this.TBControl.Controls.Add(this.UltraTabPageControl1);
            this.TBControl.Controls.Add(this.UltraTabPageControl2);
            this.TBControl.Location = new System.Drawing.Point(0, 0);
            this.TBControl.Name = "TBControl";
            this.TBControl.SharedControlsPage = this.UltraTabSharedControlsPage1;
            this.TBControl.Size = new System.Drawing.Size(802, 409);
            this.TBControl.TabIndex = 10;
            Licences.Key = "Licenses";
            Licences.TabPage = this.UltraTabPageControl1;
            Licences.Text = "Licenses";
            UltraTab1.Key = "Users";
            UltraTab1.TabPage = this.UltraTabPageControl2;
            UltraTab1.Text = "Users";
            this.TBControl.Tabs.AddRange(new Infragistics.Win.UltraWinTabControl.UltraTab[] {
            Licences,
            UltraTab1});
            // 
            // UltraTabSharedControlsPage1
            // 
            this.UltraTabSharedControlsPage1.Location = new System.Drawing.Point(-10000, -10000);
            this.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1";
            this.UltraTabSharedControlsPage1.Size = new System.Drawing.Size(798, 383);
            // 
            // _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left
            // 
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(191)))), ((int)(((byte)(219)))), ((int)(((byte)(255)))));
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.Location = new System.Drawing.Point(0, 52);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left";
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.Size = new System.Drawing.Size(0, 424);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = this.TB;
            // 
            // _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right
            // 
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(191)))), ((int)(((byte)(219)))), ((int)(((byte)(255)))));
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.Location = new System.Drawing.Point(802, 52);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right";
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.Size = new System.Drawing.Size(0, 424);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = this.TB;
            // 
            // _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top
            // 
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(191)))), ((int)(((byte)(219)))), ((int)(((byte)(255)))));
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.Location = new System.Drawing.Point(0, 0);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top";
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.Size = new System.Drawing.Size(802, 52);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = this.TB;
            // 
            // _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom
            // 
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(191)))), ((int)(((byte)(219)))), ((int)(((byte)(255)))));
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText;
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = new System.Drawing.Point(0, 476);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom";
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = new System.Drawing.Size(802, 0);
            this._frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = this.TB;
            // 
            // _frmUserManagment_Toolbars_Dock_Area_Bottom
            // 
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(229)))), ((int)(((byte)(229)))), ((int)(((byte)(215)))));
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom;
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText;
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.Location = new System.Drawing.Point(0, 0);
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.Name = "_frmUserManagment_Toolbars_Dock_Area_Bottom";
            this._frmUserManagment_Toolbars_Dock_Area_Bottom.Size = new System.Drawing.Size(0, 0);
            // 
            // cmHelp
            // 
            this.cmHelp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.MenuItem6,
            this.MenuItem2});
            // 
            // MenuItem6
            // 
            this.MenuItem6.Index = 0;
            this.MenuItem6.Text = "Activate BillQuick";
            // 
            // MenuItem2
            // 
            this.MenuItem2.Index = 1;
            this.MenuItem2.Text = "Setup BillQuick Users";
            // 
            // frmUserManagment
            // 
            this.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ClientSize = new System.Drawing.Size(802, 476);
            this.TB.SetContextMenuUltra(this, "PopupMenu");
            this.Controls.Add(this.frmUserManagment_Fill_Panel);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(810, 510);
            this.Name = "frmUserManagment";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            this.Text = "Product Licensing and User Management Console";
            this.UltraTabPageControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grdSummary)).EndInit();
            this.UltraTabPageControl2.ResumeLayout(false);
            this.UltraTabPageControl2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cmbNSS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdDetails)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbViewBy)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbEmpfrom)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbTo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TB)).EndInit();
            this.frmUserManagment_Fill_Panel.ResumeLayout(false);
            this.Panel2.ResumeLayout(false);
            this.Panel2_Fill_Panel.ResumeLayout(false);
            this.Panel2_Fill_Panel_Fill_Panel.ResumeLayout(false);
            this.sbfrmMain.ResumeLayout(false);
            this.sbfrmMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TBControl)).EndInit();
            this.TBControl.ResumeLayout(false);
            this.ResumeLayout(false);
		
		}

		internal Infragistics.Win.UltraWinTabControl.UltraTabPageControl UltraTabPageControl1;
		internal Infragistics.Win.UltraWinGrid.UltraGrid grdSummary;
		internal Infragistics.Win.UltraWinTabControl.UltraTabPageControl UltraTabPageControl2;
		internal Infragistics.Win.UltraWinGrid.UltraCombo cmbNSS;
		internal System.Windows.Forms.CheckBox chkActiveOnly;
		internal Infragistics.Win.UltraWinGrid.UltraGrid grdDetails;
		internal System.Windows.Forms.Label Label3;
		internal Infragistics.Win.UltraWinGrid.UltraCombo cmbViewBy;
		internal System.Windows.Forms.Label lblEmpGroup;
		internal Infragistics.Win.UltraWinGrid.UltraCombo cmbEmpfrom;
		internal System.Windows.Forms.Label Label2;
		internal Infragistics.Win.UltraWinGrid.UltraCombo cmbTo;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsManager TB;
		internal System.Windows.Forms.Panel frmUserManagment_Fill_Panel;
		internal System.Windows.Forms.Panel Panel2;
		internal System.Windows.Forms.Panel Panel2_Fill_Panel;
		internal System.Windows.Forms.Panel Panel2_Fill_Panel_Fill_Panel;
		internal System.Windows.Forms.StatusStrip sbfrmMain;
		internal System.Windows.Forms.ToolStripStatusLabel Panel0;
		internal System.Windows.Forms.ToolStripStatusLabel Panel1;
		internal System.Windows.Forms.ToolStripStatusLabel ToolStripStatusLabel1;
		internal System.Windows.Forms.LinkLabel lnkHelp;
		internal Infragistics.Win.UltraWinTabControl.UltraTabControl TBControl;
		internal Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage UltraTabSharedControlsPage1;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Left;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Right;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Top;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _frmUserManagment_Fill_Panel_Toolbars_Dock_Area_Bottom;
		internal Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _frmUserManagment_Toolbars_Dock_Area_Bottom;
		internal System.Windows.Forms.ContextMenu cmHelp;
		internal System.Windows.Forms.MenuItem MenuItem6;
		internal System.Windows.Forms.MenuItem MenuItem2;
	}
}
