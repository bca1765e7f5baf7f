/*
 * Tests the wizard's private fp_ApplyTaxCeiling, which caps an invoice's service and expense tax
 * and takes what is cut off the bill.
 */
using System.Reflection;
using System.Windows.Forms;
using BQPhasedInv2011;
using Xunit;

public class TaxCeilingTests
{
    // Runs the wizard's own rule on one invoice's service tax, expense tax and bill amount.
    private static string[] Apply(decimal mstCeil, decimal metCeil, string mst, string met, string bill)
    {
        var frm = new FrmPhasedInv(new Form()) { decMSTCeil = mstCeil, decMETCeil = metCeil };
        var args = new object[] { mst, met, bill };
        typeof(FrmPhasedInv).GetMethod("fp_ApplyTaxCeiling", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(frm, args);
        // Invoke writes the method's by-reference results back into args, so the capped values are
        // read from there.
        return new[] { (string)args[0], (string)args[1], (string)args[2] };
    }

    [Fact]
    public void BothCapsComeOffTheBill()
    {
        // Tax of 30 capped at 20 and 10 capped at 5 cuts 15 off 120, leaving 105.
        Assert.Equal(new[] { "20", "5", "105" }, Apply(20m, 5m, "30", "10", "120"));
    }

    [Fact]
    public void ACeilingOfZeroMeansNoCap()
    {
        Assert.Equal(new[] { "30", "5", "115" }, Apply(0m, 5m, "30", "10", "120"));
    }
}
