' The record types that clsCL holds: one of each record the billing agent works with, kept by its key
' and the name the suite shows for it (the same columns as the data file's tables). Structures, so a
' new clsCL starts with every field at its default value.

Friend Structure strucActivity
    Friend ActivityID As String
    Friend ActivityDescription As String
End Structure

Friend Structure strucClient
    Friend ClientID As String
    Friend ClientCompany As String
End Structure

Friend Structure strucExpense
    Friend ExpID As String
    Friend ExpDescription As String
End Structure

Friend Structure strucProject
    Friend ProjectID As String
    Friend ProjectName As String
End Structure

Friend Structure strucEmployee
    Friend EmployeeID As String
    Friend EmpFName As String
    Friend EmpLName As String
End Structure

Friend Structure strucCompany
    Friend CompanyName As String
End Structure
