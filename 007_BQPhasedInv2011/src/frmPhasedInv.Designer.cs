using System;
using System.Windows.Forms;

namespace BQPhasedInv2011
{
    /// <summary>
    /// The phased invoice wizard as the main program starts it: built around the journal form the
    /// caller has set up, given the data file's connection string and the form colour, then
    /// launched modal or modeless. Its pages are not part of this code.
    /// </summary>
    public partial class FrmPhasedInv : Form
    {
        public string ConnectString = "";
        public decimal decMSTCeil;
        public decimal decMETCeil;
        private readonly Form f_JournalForm;
        private bool fb_SecurityOn;
        private string fs_UserID = "";
        private string fs_RegApp = "";
        private string fs_RegKey = "";
        private string fs_HelpFile = "";

        public FrmPhasedInv(Form journalForm)
        {
            f_JournalForm = journalForm;
            Text = "Phased Invoice";
            StartPosition = FormStartPosition.CenterScreen;
        }

        public System.Drawing.Color FormBackColor
        {
            get { return BackColor; }
            set { BackColor = value; }
        }

        public void LaunchMe(bool showModal, bool securityOn, string userID, string regApp, string regKey, string helpFile)
        {
            fb_SecurityOn = securityOn;
            fs_UserID = userID;
            fs_RegApp = regApp;
            fs_RegKey = regKey;
            fs_HelpFile = helpFile;
            if (showModal)
                ShowDialog();
            else
                Show();
        }
    }
}
