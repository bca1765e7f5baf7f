/*
 * One part of a partial class deriving from BQMYOBMain.
 */
namespace BQMYOBIntegration2011.BQInvoices
{
   public  partial class clsBQInvoices : BQMYOBMain
    {
        /// <summary>
        /// Only the base class's parameterless constructor runs here.
        /// </summary>
        public clsBQInvoices()
        {
        }
    }
}
