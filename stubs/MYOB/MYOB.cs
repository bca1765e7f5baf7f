// Stand-in for MYOB AccountRight and its ODBC link, through which the main program's MYOB send
// and get (002 SendDataToMYOB, GetDataFromMYOB) and the MYOB SmartMatch
// (008 BQMYOBSmartMatch2011.clsLink) reach it. MYOB is an outside program that cannot be had here,
// so the stand-in plays a MYOB with one company file: the records sent to it are kept in that file
// (stubs/QuickBooks/CompanyFile.cs), and a receive hands back the records it holds.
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
        /// <summary>The company file open in MYOB, used when the caller names none.</summary>
        public static string CompanyFile = StandIns.CompanyFile.Default("MYOB");

        /// <summary>
        /// Opens the MYOB company file (companyFile, or the open one when "") for the application.
        /// Fails with MYOBException when the company file cannot be read.
        /// </summary>
        public static MYOBCompanyFile OpenCompanyFile(string appName, string companyFile)
        {
            string file = string.IsNullOrEmpty(companyFile) ? CompanyFile : companyFile;
            try
            {
                return new MYOBCompanyFile(new StandIns.CompanyFile(file, "MYOBID"));
            }
            catch (Exception ex)
            {
                throw new MYOBException("MYOB could not open the company file " + file + ": " + ex.Message);
            }
        }
    }

    /// <summary>An open MYOB company file.</summary>
    public sealed class MYOBCompanyFile : IDisposable
    {
        private readonly StandIns.CompanyFile company;

        internal MYOBCompanyFile(StandIns.CompanyFile company) { this.company = company; }

        /// <summary>Adds a record of the kind, or updates the one whose ID it carries in "MYOBID"; returns MYOB's record ID for it.</summary>
        public string Send(string kind, DataRow record)
        {
            return company.Put(kind, record);
        }

        /// <summary>Returns MYOB's records of the kind, with its ID in the column "MYOBID".</summary>
        public DataTable Receive(string kind)
        {
            return company.Records(kind);
        }

        public void Dispose() { }
    }
}
