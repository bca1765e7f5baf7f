' Percent-encodes URL-reserved and unsafe ASCII characters through chained replacements, leaving
' letters, digits and every unlisted character unchanged.
Option Strict Off
Option Explicit On

Imports BQActivityWiz2011
Imports BQClientWiz2011
Imports BQEmployeeWiz2011
Imports BQExpenseWiz2011
Imports BQAutoComplete2011
Imports BQInstrument2011
Imports BQMessageBox2011
Imports BQMYOBSmartMatch2011
Imports BQPTSmartMatch2011
Imports BQProjectWiz2011
Imports BQSFSWiz2011
Imports BQUserManagment2011
Imports BQPhasedInv2011

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

Public Function MyUrlEncode(ByVal URLin As String) As String

	Dim u As String
	u = URLin
	' VB string comparison treats Nothing as equal to "", so a null input also returns an empty
	' string.
	If u = "" Then
        Return ""
    End If
    ' Percent must be replaced first, or the % in each later escape would be re-encoded, turning "
    ' " into "%2520" instead of "%20".
    u = u.Replace("%", "%25")
    u = u.Replace("$", "%24")
    u = u.Replace("&", "%26")
    u = u.Replace("+", "%2B")
    u = u.Replace(",", "%2C")
    u = u.Replace("/", "%2F")
    u = u.Replace(":", "%3A")
    u = u.Replace(";", "%3B")
    u = u.Replace("=", "%3D")
    u = u.Replace("?", "%3F")
    u = u.Replace("@", "%40")
    u = u.Replace(" ", "%20")
    ' Chr(34) is the double quote.
    u = u.Replace(Chr(34), "%22")
    u = u.Replace("<", "%3C")
    u = u.Replace(">", "%3E")
    u = u.Replace("#", "%23")
    u = u.Replace("{", "%7B")
    u = u.Replace("}", "%7D")
    u = u.Replace("|", "%7C")
    u = u.Replace("\", "%5C")
    u = u.Replace("^", "%5E")
    u = u.Replace("~", "%7E")
    u = u.Replace("[", "%5B")
    u = u.Replace("]", "%5D")
    u = u.Replace("`", "%60")

	' For example, "a b&c" returns "a%20b%26c".
	Return u
End Function

End Class
