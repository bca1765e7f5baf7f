// Stand-in for QuickBooks, Intuit's desktop accounting program, and the SDK through which the
// main program's QuickBooks bridge (002 BQQBClient2011.CBQQBBridge, SendDataToQB) and the
// QuickBooks SmartMatch (010 ZenbeVo.clsLink) reach it. QuickBooks is an outside program that
// cannot be had here, so the stand-in plays a QuickBooks with one company open: the records sent to
// it are kept in the company's file (CompanyFile.cs), and a query hands back the records it holds.
using System;
using System.Data;

namespace QuickBooks
{
    /// <summary>QuickBooks could not be reached; the message says why.</summary>
    public class QBConnectionException : Exception
    {
        public QBConnectionException(string message) : base(message) { }
    }

    public static class QuickBooksApplication
    {
        /// <summary>The company file open in QuickBooks, used when the caller names none.</summary>
        public static string CompanyFile = StandIns.CompanyFile.Default("QuickBooks");

        /// <summary>
        /// Opens a session with the QuickBooks company file (companyFile, or the one open in
        /// QuickBooks when "") for the application (appID, appName), in single-user or multi-user
        /// mode. Fails with QBConnectionException when the company file cannot be read.
        /// </summary>
        public static QBSession OpenSession(string appID, string appName, string companyFile, bool singleUserMode)
        {
            string file = string.IsNullOrEmpty(companyFile) ? CompanyFile : companyFile;
            try
            {
                return new QBSession(new StandIns.CompanyFile(file, "ListID"));
            }
            catch (Exception ex)
            {
                throw new QBConnectionException("QuickBooks could not open the company file " + file + ": " + ex.Message);
            }
        }
    }

    /// <summary>A session with a QuickBooks company file.</summary>
    public sealed class QBSession : IDisposable
    {
        private readonly StandIns.CompanyFile company;

        internal QBSession(StandIns.CompanyFile company) { this.company = company; }

        /// <summary>
        /// Adds a record of the entity, or updates the one whose ID the record carries in the column
        /// "ListID"; returns QuickBooks' ID for it.
        /// </summary>
        public string Add(string entity, DataRow record)
        {
            return company.Put(entity, record);
        }

        /// <summary>Deletes QuickBooks' record of the entity with that ID.</summary>
        public void Delete(string entity, string id)
        {
            company.Remove(entity, id);
        }

        /// <summary>Returns QuickBooks' records of the entity, with its ID in the column "ListID".</summary>
        public DataTable Query(string entity)
        {
            return company.Records(entity);
        }

        /// <summary>
        /// Asks QuickBooks to report its changes to the application (real-time sync) or stop. The
        /// company changes only through the sessions' own Add and Delete, so no change is reported.
        /// </summary>
        public void SubscribeToEvents(bool subscribe) { }

        public void Dispose() { }
    }
}
