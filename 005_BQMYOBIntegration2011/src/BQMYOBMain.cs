/*
 * Holds process-wide static state: OLE DB and ODBC connection objects, connection strings, a
 * sync-cancel flag, a data provider name and help settings.
 */
namespace BQMYOBIntegration2011
{
    public class BQMYOBMain
    {
        public static System.Data.OleDb.OleDbConnection cnGlobal = new System.Data.OleDb.OleDbConnection();
        public static string MYOBConnection = "";
        public static string BQConnection = "";
        public static System.Data.Odbc.OdbcConnection myODBCConn;
        public static System.Data.Odbc.OdbcDataAdapter myODBCAdapter;
        /// <summary>
        /// Starts false and is shared by all code in the process.
        /// </summary>
        public static bool MYOBSyncCancelPressed = false;
        public static string bqDataProvider = "JET";
        public static string HelpFilePath = "";
        public static int HelpIndex;
    }
}
