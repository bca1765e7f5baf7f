''' <summary>
''' Bundles one field of each of six structure types into a single object, with no methods.
''' </summary>
Friend Class clsCL
    Friend Activity As strucActivity
    Friend Client As strucClient
    Friend Expense As strucExpense
    Friend Project As strucProject
    Friend Employee As strucEmployee
    Friend Company As strucCompany
End Class
