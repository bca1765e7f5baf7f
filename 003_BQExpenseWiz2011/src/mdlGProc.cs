namespace BQExpenseWiz2011
{
    /// <summary>
    /// The wizard's shared settings, set by ExpenseWiz from the host before the wizard starts.
    /// </summary>
    internal static class mdlGProc
    {
        public static System.Drawing.Color gc_FormColor = System.Drawing.SystemColors.Control;
        public static string gs_LoggedUser = "";
        public static string gs_DataProvider = "JET";
        public static bool gb_SecurityOn;
        public static short gvi_NumOfPaidUsers;
        public static string REGFOLDER = "";
        public static string REGFOLDERFULL = "";
        public static string HELPFILE = "";
    }
}
