''' <summary>
''' The number format of money amounts: decimal places and separator, from this machine's culture
''' until gp_SetDecFormat sets the program's own.
''' </summary>
Public Module BQGlobal
    Public DecimalPlaces As Integer = 2
    Public DecimalSeperator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    Public BQNumberFormatInfo As Globalization.NumberFormatInfo = New Globalization.NumberFormatInfo() With {
        .NumberDecimalDigits = DecimalPlaces, .NumberDecimalSeparator = DecimalSeperator,
        .NumberGroupSeparator = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator}
End Module
