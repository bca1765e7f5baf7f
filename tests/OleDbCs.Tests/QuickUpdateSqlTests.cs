using System;
using System.Data;
using System.Data.OleDb;
using System.IO;
using Xunit;

namespace OleDbCsStandIn.Tests
{
    /// <summary>The C# OleDb classes (009, 011) on the program's own SQL, against a SQLite data file.</summary>
    public class QuickUpdateSqlTests : IDisposable
    {
        readonly string file = Path.GetTempFileName();
        readonly OleDbConnection cnGlobal;

        public QuickUpdateSqlTests()
        {
            cnGlobal = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + file);
            cnGlobal.Open();
            string schema = null;
            for (var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); d != null && schema == null; d = d.Parent)
            {
                var f = Path.Combine(d.FullName, "002_BillQuick2011", "src", "Database", "BillQuick.sql");
                if (File.Exists(f)) schema = File.ReadAllText(f);
            }
            new OleDbCommand(schema ?? "CREATE TABLE Employee (EmployeeID VARCHAR(50) PRIMARY KEY, EmpLName VARCHAR(50), EmpFName VARCHAR(50), EmpTitle VARCHAR(50), " +
                "EmpBillRate CURRENCY, EmpCostRate CURRENCY, OverheadFactor DOUBLE, EmpOTBillRate CURRENCY, EmpOTCostRate CURRENCY, isSub YESNO)", cnGlobal).ExecuteNonQuery();
            var ins = new OleDbCommand("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, EmpCostRate, OverheadFactor, isSub) VALUES (?, ?, ?, ?, ?, ?)", cnGlobal);
            foreach (var e in new[] { new object[] { "E2", "Lee", "Ann", 40m, 1.5, true }, new object[] { "E1", "Roe", "Bob", 20m, 2.0, false } })
            {
                ins.Parameters.Clear();
                foreach (var v in e) ins.Parameters.AddWithValue("?", v);
                ins.ExecuteNonQuery();
            }
        }

        public void Dispose() { cnGlobal.Close(); File.Delete(file); }

        // 009 frmQuickUpate.Designer.cs:407-431 fills the employee filter; 011 frmUserManagment.cs:121 reads isSub.
        [Fact]
        public void EmployeeFilterAndIsSub()
        {
            var f_dsCombos = new DataSet();
            OleDbCommand cmd = new OleDbCommand();
            var CmbAdapter = new OleDbDataAdapter();
            OleDbCommand withBlock = cmd;
            withBlock.CommandType = CommandType.Text;
            withBlock.Connection = cnGlobal;
            string sSql = "SELECT EmployeeID, EmpLName, EmpFName,EmpTitle, EmpBillRate, EmpCostRate*OverheadFactor AS EmpCostRate,";
            sSql = sSql + " EmpOTBillRate, EmpOTCostRate*OverheadFactor AS EmpOTCostRate FROM Employee ORDER BY EmployeeID";
            withBlock.CommandText = sSql;
            CmbAdapter.SelectCommand = cmd;
            CmbAdapter.Fill(f_dsCombos, "Employee");
            var rows = f_dsCombos.Tables["Employee"].Rows;
            Assert.Equal(2, rows.Count);
            Assert.Equal("E1", rows[0]["EmployeeID"]);
            Assert.Equal(40.0, Convert.ToDouble(rows[0]["EmpCostRate"]));

            string sql = "SELECT isSub FROM Employee WHERE EmployeeID='" + "E2".Replace("'", "''") + "'";
            Assert.Equal(true, new OleDbCommand(sql, cnGlobal).ExecuteScalar());
        }
    }
}
