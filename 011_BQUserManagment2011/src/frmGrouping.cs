using System.Drawing;
using System.Windows.Forms;

namespace BQUserManagment2011
{
	/// <summary>
	/// The grouping dialog that the console's Groups tool opens (a plain form here): gs_GroupProductcode
	/// and mdlGProc.gs_GroupingType say whose groups it is for.
	/// </summary>
	internal class frmGrouping : Form
	{
		private static frmGrouping m_DefInstance;
		public string gs_GroupProductcode = "";

		public static frmGrouping DefInstance
		{
			get {
				if (m_DefInstance == null || m_DefInstance.IsDisposed) m_DefInstance = new frmGrouping();
				return m_DefInstance;
			}
		}

		public frmGrouping()
		{
			Name = "frmGrouping";
			Text = "Groups";
			ClientSize = new Size(360, 220);
			StartPosition = FormStartPosition.CenterParent;
			var cmdClose = new Button { Text = "&Close", DialogResult = DialogResult.OK, Location = new Point(270, 184), Anchor = AnchorStyles.Bottom | AnchorStyles.Right };
			Controls.Add(cmdClose);
			AcceptButton = CancelButton = cmdClose;
		}
	}
}
