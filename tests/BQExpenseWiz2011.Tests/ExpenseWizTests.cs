/*
 * Checks that ExpenseWiz.LaunchMe shows FrmExpenseWiz.DefInstance with the host's connect string
 * and back colour, and that ShowAsModal opens it modally.
 */
using System.Drawing;
using System.Windows.Forms;
using BQExpenseWiz2011;
using Xunit;

public class ExpenseWizTests
{
    [Fact]
    public void LaunchMeOpensTheWizardWithTheHostsSettings()
    {
        var wiz = new ExpenseWiz { ConnectString = "Data Source=/tmp/bq.db", FormBackColor = Color.Beige };
        wiz.LaunchMe("BQ2011", "SOFTWARE\\BQE\\BQ2011\\", "help.chm");
        var frm = FrmExpenseWiz.DefInstance;
        Assert.True(frm.Visible);
        Assert.Equal("Data Source=/tmp/bq.db", frm.gs_ConnectString);
        Assert.Equal(Color.Beige, frm.BackColor);
        frm.Close();

        var modal = new ExpenseWiz { ShowAsModal = true };
        // A modal LaunchMe returns only once the form closes, so this timer ticks inside the modal
        // loop, records Modal and closes the form.
        var t = new Timer { Interval = 100 };
        bool wasModal = false;
        t.Tick += (s, e) => { t.Stop(); wasModal = FrmExpenseWiz.DefInstance.Modal; FrmExpenseWiz.DefInstance.Close(); };
        t.Start();
        modal.LaunchMe("BQ2011", "SOFTWARE\\BQE\\BQ2011\\", "help.chm");
        Assert.True(wasModal);
    }
}
