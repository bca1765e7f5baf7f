/*
 * Caps two tax amounts, held as strings, at the form's ceiling fields and lowers the bill total by
 * whatever each cap removes.
 */
using System;
using System.Windows.Forms;

using System.Data.SqlClient;
using Infragistics.Win;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinToolbars;
using BorderStyle = System.Windows.Forms.BorderStyle;

namespace BQPhasedInv2011
{
    public partial class FrmPhasedInv : Form
    {
        /// <summary>
        /// A ceiling of zero or less means no cap, and each string must parse as a decimal or
        /// Convert.ToDecimal throws.
        /// </summary>
        private void fp_ApplyTaxCeiling(ref string strMST, ref string strMET , ref string strBillAmt)
        {
            // Apply Ceiling values to Tax
            if (decimal.Compare(decMSTCeil, decimal.Zero) > 0 && decimal.Compare(Convert.ToDecimal(
                strMST), decMSTCeil) > 0)
            {
                // Swap the tax for the ceiling: bill 1000, MST 120 and ceiling 100 give bill 980.
                strBillAmt = (decimal.Add(decimal.Subtract(Convert.ToDecimal(
                                    strBillAmt), Convert.ToDecimal(strMST)), decMSTCeil)).ToString();
                strMST = decMSTCeil.ToString();
            }
            if (decimal.Compare(decMETCeil, decimal.Zero) > 0 && decimal.Compare(Convert.ToDecimal(
                strMET), decMETCeil) > 0)
            {
                // Same cap for MET, applied to the bill already reduced by the MST step.
                strBillAmt = (decimal.Add(decimal.Subtract(Convert.ToDecimal(
                                    strBillAmt), Convert.ToDecimal(strMET)), decMETCeil)).ToString();
                strMET = decMETCeil.ToString();
            }
        }
    }
}
