// Stand-in for Peachtree Accounting (Sage) and the SDK through which the main program's Peachtree
// send and get (002 SendDataToPT, GetDataFromPT) and the Peachtree SmartMatch
// (BQPTSmartMatch2011.clsLink) reach it. Peachtree is an outside program that cannot be had here,
// so the stand-in answers as an unreachable Peachtree does: opening a company always fails with
// PeachtreeException, and no record goes in or comes out.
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
        /// <summary>Opens the Peachtree company for the application. Always fails: Peachtree is not there.</summary>
        public static PeachtreeCompany OpenCompany(string appName, string companyPath)
        {
            throw new PeachtreeException("Peachtree Accounting could not be reached: Peachtree is not installed on this computer, so no company could be opened.");
        }
    }

    /// <summary>An open Peachtree company. None can be opened (see OpenCompany).</summary>
    public sealed class PeachtreeCompany : IDisposable
    {
        private PeachtreeCompany() { }

        /// <summary>Adds or updates a record of the kind; returns Peachtree's ID for it.</summary>
        public string Send(string kind, DataRow record)
        {
            throw new PeachtreeException("The Peachtree company is closed.");
        }

        /// <summary>Returns Peachtree's records of the kind, with its ID in the column "PTID".</summary>
        public DataTable Receive(string kind)
        {
            throw new PeachtreeException("The Peachtree company is closed.");
        }

        public void Dispose() { }
    }
}
