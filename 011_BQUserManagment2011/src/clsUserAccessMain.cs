using System.Windows.Forms;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("BQUserManagment2011.Tests")]

namespace BQUserManagment2011
{
	/// <summary>
	/// The console's opener, in the class the main program imports (002 frmMain.HelpMenu.vb:2), as File > License &
	/// User Management calls it: on the host's data file, as a child of its MDI main window, once (an open
	/// console is brought to the front).
	/// </summary>
	public class clsUserAccessMain
	{
		public static frmUserManagment gf_ShowUserManagement(Form fMain, string sConnectString, string sHelpFile = "")
		{
			var frm = Application.OpenForms["frmUserManagment"] as frmUserManagment;
			if (frm == null) {
				mdlGProc.HELPFILE = sHelpFile ?? "";
				frm = new frmUserManagment(sConnectString, "BQ2011", fMain == null ? "BillQuick2011" : fMain.GetType().Assembly.GetName().Name);
				if (fMain != null && fMain.IsMdiContainer) frm.MdiParent = fMain;
			}
			frm.Show();
			frm.BringToFront();
			return frm;
		}
	}
}
