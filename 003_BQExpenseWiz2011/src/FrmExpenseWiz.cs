using System.Windows.Forms;

namespace BQExpenseWiz2011
{
    /// <summary>
    /// The expense wizard's window, reached through DefInstance. Its pages are not part of this
    /// code; it opens in the form colour the host set, modal or modeless.
    /// </summary>
    public class FrmExpenseWiz : Form
    {
        private static FrmExpenseWiz m_DefInstance;
        public string gs_ConnectString = "";

        public FrmExpenseWiz()
        {
            Text = "Expense Wizard";
            StartPosition = FormStartPosition.CenterScreen;
        }

        public static FrmExpenseWiz DefInstance
        {
            get
            {
                if (m_DefInstance == null || m_DefInstance.IsDisposed)
                    m_DefInstance = new FrmExpenseWiz();
                return m_DefInstance;
            }
        }

        public void fp_StartWizard(bool showModal)
        {
            BackColor = mdlGProc.gc_FormColor;
            if (showModal)
                ShowDialog();
            else
                Show();
        }
    }
}
