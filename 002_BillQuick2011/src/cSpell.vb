Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The spell check of a grid's memo columns (Spell Check on the paid time off screen). Checking
''' needs a spelling dictionary, which is not part of this program, so StartSpellChecking says
''' so and changes nothing.
''' </summary>
Public Class cSpell

    Private ReadOnly fs_Columns() As String

    ''' <param name="grid">The grid whose cells are checked.</param>
    ''' <param name="columns">The keys of the columns to check.</param>
    Public Sub New(ByVal grid As UltraGrid, ByVal columns() As String)
        fs_Columns = columns
    End Sub

    Public Sub StartSpellChecking()
        MessageBox.Show("Spell checking needs a spelling dictionary, which is not installed. The " & String.Join(" and ", fs_Columns) & _
                        " text is unchanged.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
