// Stand-in for the credit-card payment gateway that the card processing of the main program
// (002 BQCCProcess2011: process a card, download card payments) sends to. The gateway is an
// outside paid service that cannot be had here, so the stand-in answers as the gateway does for a
// merchant account that is not paid up: every charge is declined and no payment can be downloaded,
// unless a test's own call sets MerchantAccountActive: then charges are approved and kept, and a
// download hands them back.
using System;
using System.Data;

namespace CardGateway
{
    /// <summary>The gateway refused the request; the message says why.</summary>
    public class GatewayException : Exception
    {
        public GatewayException(string message) : base(message) { }
    }

    /// <summary>The gateway's answer to a charge.</summary>
    public sealed class ChargeResult
    {
        internal ChargeResult(bool approved, string approvalCode, string responseText)
        {
            Approved = approved; ApprovalCode = approvalCode; ResponseText = responseText;
        }
        public bool Approved { get; }
        public string ApprovalCode { get; }
        public string ResponseText { get; }
    }

    /// <summary>A merchant account's link to the gateway.</summary>
    public sealed class GatewayClient
    {
        /// <summary>Whether merchant accounts are paid up (false; only a test sets it).</summary>
        public static bool MerchantAccountActive;
        private static readonly DataTable charges = NewCharges();
        private readonly string account;

        private static DataTable NewCharges()
        {
            DataTable t = new DataTable("Payments");
            t.Columns.Add("Date", typeof(DateTime)); t.Columns.Add("CardHolder", typeof(string));
            t.Columns.Add("Amount", typeof(decimal)); t.Columns.Add("Description", typeof(string));
            t.Columns.Add("ApprovalCode", typeof(string));
            return t;
        }

        public GatewayClient(string merchantAccountNo, string merchantAccountPwd, string merchantAccountEmail)
        {
            account = merchantAccountNo ?? "";
        }

        /// <summary>Charges the card. Declined unless the merchant account is paid up.</summary>
        public ChargeResult Charge(string cardHolder, string cardNumber, string expiry, decimal amount, string description)
        {
            if (MerchantAccountActive)
            {
                string code = "A" + (charges.Rows.Count + 1).ToString("00000");
                charges.Rows.Add(DateTime.Today, cardHolder, amount, description, code);
                return new ChargeResult(true, code, "Approved");
            }
            return new ChargeResult(false, "", "Declined: merchant account " + (account == "" ? "(none)" : account) +
                " is not active with the card gateway (no paid gateway service); the card was not charged.");
        }

        /// <summary>Returns the card payments approved between the dates. Refused unless the merchant account is paid up.</summary>
        public DataTable DownloadPayments(DateTime fromDate, DateTime toDate)
        {
            if (MerchantAccountActive)
            {
                DataTable t = charges.Clone();
                foreach (DataRow r in charges.Select("Date >= #" + fromDate.ToString("MM/dd/yyyy") + "# AND Date <= #" + toDate.ToString("MM/dd/yyyy") + "#")) t.ImportRow(r);
                return t;
            }
            throw new GatewayException("The card gateway refused the request: merchant account " + (account == "" ? "(none)" : account) +
                " is not active (no paid gateway service), so no payments can be downloaded.");
        }
    }
}
