// Stand-in for the credit-card payment gateway that the card processing of the main program
// (002 BQCCProcess2011: process a card, download card payments) sends to. The gateway is an
// outside paid service that cannot be had here, so the stand-in answers as the gateway does for a
// merchant account that is not paid up: every charge is declined and no payment can be downloaded.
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
        private readonly string account;

        public GatewayClient(string merchantAccountNo, string merchantAccountPwd, string merchantAccountEmail)
        {
            account = merchantAccountNo ?? "";
        }

        /// <summary>Charges the card. Declined: the merchant account is not paid up.</summary>
        public ChargeResult Charge(string cardHolder, string cardNumber, string expiry, decimal amount, string description)
        {
            return new ChargeResult(false, "", "Declined: merchant account " + (account == "" ? "(none)" : account) +
                " is not active with the card gateway (no paid gateway service); the card was not charged.");
        }

        /// <summary>Returns the settled card payments. Refused: the merchant account is not paid up.</summary>
        public DataTable DownloadPayments(DateTime fromDate, DateTime toDate)
        {
            throw new GatewayException("The card gateway refused the request: merchant account " + (account == "" ? "(none)" : account) +
                " is not active (no paid gateway service), so no payments can be downloaded.");
        }
    }
}
