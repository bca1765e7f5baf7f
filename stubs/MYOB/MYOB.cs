// Stand-in for MYOB AccountRight and its ODBC link, through which the main program's MYOB send
// and get (002 SendDataToMYOB, GetDataFromMYOB) and the MYOB SmartMatch
// (008 BQMYOBSmartMatch2011.clsLink) reach it. MYOB is an outside program that cannot be had here,
// so the stand-in answers as an unreachable MYOB does: opening a company file always fails with
// MYOBException, and no record goes in or comes out.
using System;
using System.Data;

namespace MYOB
{
    /// <summary>MYOB could not be reached; the message says why.</summary>
    public class MYOBException : Exception
    {
        public MYOBException(string message) : base(message) { }
    }

    public static class MYOBApplication
    {
        /// <summary>Opens the MYOB company file for the application. Always fails: MYOB is not there.</summary>
        public static MYOBCompanyFile OpenCompanyFile(string appName, string companyFile)
        {
            throw new MYOBException("MYOB could not be reached: MYOB AccountRight and its ODBC driver are not installed on this computer, so no company file could be opened.");
        }
    }

    /// <summary>An open MYOB company file. None can be opened (see OpenCompanyFile).</summary>
    public sealed class MYOBCompanyFile : IDisposable
    {
        private MYOBCompanyFile() { }

        /// <summary>Adds or updates a record of the kind; returns MYOB's record ID for it.</summary>
        public string Send(string kind, DataRow record)
        {
            throw new MYOBException("The MYOB company file is closed.");
        }

        /// <summary>Returns MYOB's records of the kind, with its ID in the column "MYOBID".</summary>
        public DataTable Receive(string kind)
        {
            throw new MYOBException("The MYOB company file is closed.");
        }

        public void Dispose() { }
    }
}
