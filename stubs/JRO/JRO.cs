// Stand-in for JRO, Microsoft Jet and Replication Objects (a COM library), which the main program
// uses to repair and compact its Jet data file (002 frmMain.APMenu.vb fp_UtiRepair). The Jet engine is
// a Windows component that is not on this computer (the data file is SQLite behind the OleDb
// stand-in), so the stand-in answers as a missing COM class does: CompactDatabase fails, and the
// program shows its own repair error.
using System.Runtime.InteropServices;

namespace JRO
{
    public class JetEngine
    {
        /// <summary>Compacts the source database into the destination. Always fails: no Jet engine.</summary>
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            // 0x80040154: REGDB_E_CLASSNOTREG, the answer for a COM class that is not installed.
            throw new COMException("The Jet engine (JRO.JetEngine) is not installed on this computer, so the data file cannot be compacted.", unchecked((int)0x80040154));
        }
    }
}
