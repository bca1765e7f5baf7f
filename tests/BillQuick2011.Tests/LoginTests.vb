Imports Xunit
Imports BillQuick2011

Public Class LoginTests

    <Fact>
    Public Sub NewDataFileTakesRows()
        NewDataFile()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, BQUser, LoginID) VALUES (?, ?, ?, ?)", "E1", "Jane", True, "jdoe")
        Assert.Equal("Jane", Scalar("SELECT EmpFName FROM Employee WHERE LoginID = ?", "JDOE"))
    End Sub

End Class
