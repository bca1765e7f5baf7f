// Stand-in for QuickBooks, Intuit's desktop accounting program, and the SDK through which the
// main program's QuickBooks bridge (002 BQQBClient2011.CBQQBBridge, SendDataToQB) and the
// QuickBooks SmartMatch (010 ZenbeVo.clsLink) reach it. QuickBooks is an outside program that
// cannot be had here, so the stand-in answers as an unreachable QuickBooks does: every attempt to
// open a session fails with QBConnectionException, and no record goes in or comes out.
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
        /// <summary>
        /// Opens a session with the QuickBooks company file for the application (appID, appName),
        /// in single-user or multi-user mode. Always fails: QuickBooks is not there.
        /// </summary>
        public static QBSession OpenSession(string appID, string appName, string companyFile, bool singleUserMode)
        {
            throw new QBConnectionException("QuickBooks could not be reached: QuickBooks is not installed or not running on this computer, so no company file could be opened.");
        }
    }

    /// <summary>A session with a QuickBooks company file. None can be opened (see OpenSession).</summary>
    public sealed class QBSession : IDisposable
    {
        private QBSession() { }

        /// <summary>Adds or updates a record of the entity; returns QuickBooks' ID for it.</summary>
        public string Add(string entity, DataRow record)
        {
            throw new QBConnectionException("The QuickBooks session is closed.");
        }

        /// <summary>Deletes QuickBooks' record of the entity with that ID.</summary>
        public void Delete(string entity, string id)
        {
            throw new QBConnectionException("The QuickBooks session is closed.");
        }

        /// <summary>Returns QuickBooks' records of the entity, with its ID in the column "ListID".</summary>
        public DataTable Query(string entity)
        {
            throw new QBConnectionException("The QuickBooks session is closed.");
        }

        /// <summary>Asks QuickBooks to report its changes to the application (real-time sync) or stop.</summary>
        public void SubscribeToEvents(bool subscribe)
        {
            throw new QBConnectionException("The QuickBooks session is closed.");
        }

        public void Dispose() { }
    }
}
