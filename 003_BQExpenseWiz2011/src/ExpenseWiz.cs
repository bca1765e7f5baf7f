/*
 * ExpenseWiz lets a host program configure and start the expense wizard. Its setters copy the
 * user, data provider, security flag, paid-user count and form colour into static fields of
 * mdlGProc, which every ExpenseWiz instance shares. LaunchMe then hands the connection string and
 * the registry and help paths to the FrmExpenseWiz default instance and starts the wizard.
 */
using System;
using System.Windows.Forms;
using System.Drawing;


namespace BQExpenseWiz2011
{
    public class ExpenseWiz
    {

        public String ConnectString;
        public System.Windows.Forms.Form ParentMDIForm;
        private bool _ShowAsModal;

        public ExpenseWiz()
        {
            _ShowAsModal = false;
        }

        /// <summary>
        /// Has no field of its own, so every instance reads and writes the same colour.
        /// </summary>
        public System.Drawing.Color FormBackColor
        {
            get
            {
                return BQExpenseWiz2011.mdlGProc.gc_FormColor;
            }
            set
            {
                BQExpenseWiz2011.mdlGProc.gc_FormColor = value;
            }
        }

        public bool ShowAsModal
        {
            set
            {
                _ShowAsModal = value;
            }
        }

        private static string _LoggedUser;
        public string LoggedUser
        {
            set
            {
                _LoggedUser = value;
                BQExpenseWiz2011.mdlGProc.gs_LoggedUser = value;
            }
        }

        private static string _DataProvider;
        public string DataProvider
        {
            set
            {
                _DataProvider = value;
                BQExpenseWiz2011.mdlGProc.gs_DataProvider = value;
            }
        }

        private static bool _SecurityOn;
        public bool SecurityON
        {
            set
            {
                _SecurityOn = value;
                BQExpenseWiz2011.mdlGProc.gb_SecurityOn = value;
            }
        }

        private static bool _NumberOfPaidUsers;
        public short NumberOfPaidUsers
        {
            set
            {
                // Keeps only whether the count is nonzero, while mdlGProc receives the count
                // itself: 5 stores true here and 5 there.
                _NumberOfPaidUsers = (value != 0);
                BQExpenseWiz2011.mdlGProc.gvi_NumOfPaidUsers = value;
            }
        }

        public void LaunchMe(string sRegFolder, string sRegFolderFull, string sHelpFile)
        {
            FrmExpenseWiz expiwiz = new FrmExpenseWiz();
            // Copies ConnectString at call time, so it must be assigned before LaunchMe.
            BQExpenseWiz2011.FrmExpenseWiz.DefInstance.gs_ConnectString = ConnectString;
            mdlGProc.REGFOLDER = sRegFolder;
            mdlGProc.REGFOLDERFULL = sRegFolderFull;
            mdlGProc.HELPFILE = sHelpFile;

            // Passes false unless ShowAsModal was set to true.
            BQExpenseWiz2011.FrmExpenseWiz.DefInstance.fp_StartWizard(_ShowAsModal);
        }
    }
}
