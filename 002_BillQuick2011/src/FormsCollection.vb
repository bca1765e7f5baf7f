''' <summary>
''' Holds Form objects in a CollectionBase list. Add returns the same form it stored, so a caller
''' can register a form and use it in one expression.
''' </summary>
Public Class FormsCollection
    Inherits System.Collections.CollectionBase
    Public Function Add(ByVal FormObject As Form) As Form
        List.Add(FormObject)
        Return FormObject
    End Function
    Public Sub Remove(ByVal FormObject As Form)
        ' CollectionBase throws ArgumentException when the form is not in the list.
        List.Remove(FormObject)
    End Sub


End Class
