// Stand-in for Peachtree Accounting (Sage) and the SDK through which the main program's Peachtree
// send and get (002 SendDataToPT, GetDataFromPT) and the Peachtree SmartMatch
// (BQPTSmartMatch2011.clsLink) reach it. Peachtree is an outside program that cannot be had here,
// so the stand-in plays a Peachtree with one company: the records sent to it are kept in the
// company's file (stubs/QuickBooks/CompanyFile.cs), and a receive hands back the records it holds.
using System;
using System.Data;

namespace Peachtree
{
    /// <summary>Peachtree could not be reached; the message says why.</summary>
    public class PeachtreeException : Exception
    {
        public PeachtreeException(string message) : base(message) { }
    }

    public static class PeachtreeApplication
    {
        /// <summary>The company open in Peachtree, used when the caller names none.</summary>
        public static string CompanyFile = StandIns.CompanyFile.Default("Peachtree");

        /// <summary>
        /// Opens the Peachtree company (companyPath, or the open one when "") for the application.
        /// Fails with PeachtreeException when the company cannot be read.
        /// </summary>
        public static PeachtreeCompany OpenCompany(string appName, string companyPath)
        {
            string file = string.IsNullOrEmpty(companyPath) ? CompanyFile : companyPath;
            try
            {
                return new PeachtreeCompany(new StandIns.CompanyFile(file, "PTID"));
            }
            catch (Exception ex)
            {
                throw new PeachtreeException("Peachtree could not open the company " + file + ": " + ex.Message);
            }
        }
    }

    /// <summary>An open Peachtree company.</summary>
    public sealed class PeachtreeCompany : IDisposable
    {
        private readonly StandIns.CompanyFile company;

        internal PeachtreeCompany(StandIns.CompanyFile company) { this.company = company; }

        /// <summary>Adds a record of the kind, or updates the one whose ID it carries in "PTID"; returns Peachtree's ID for it.</summary>
        public string Send(string kind, DataRow record)
        {
            return company.Put(kind, record);
        }

        /// <summary>Returns Peachtree's records of the kind, with its ID in the column "PTID".</summary>
        public DataTable Receive(string kind)
        {
            return company.Records(kind);
        }

        public void Dispose() { }
    }
}
