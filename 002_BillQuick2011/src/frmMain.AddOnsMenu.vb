' Handles clicks on the add-on products menu by mapping each tool key to a product page address
' and, for most products, an install folder read through gf_GetfromReg under an InstallDir value.
' The folder is opened when a non-empty path comes back; otherwise the product page is opened. If
' opening the folder fails, the page is tried instead. Clicks are ignored while fb_IgnoreToolClick
' is True.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "__Added"

	''' <summary>
	''' Toolbar click handler; the only input it uses is e.Tool.Key.
	''' </summary>
	Public Sub mnuAddOns(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim ls_Destination As String
        Dim ls_InstallDir As String
        Dim ls_WeblocalDestination As String

        '-  Add new products here and their corresponding registry value and WebDestination value.
        If fb_IgnoreToolClick = True Then Exit Sub

        Dim sToolName As String = e.Tool.Key

        ' A key with no matching Case leaves both strings Nothing, which VB compares as equal to
        ' "", so control goes to the page branch.
        Select Case sToolName

            Case "keTools"

                ls_InstallDir = gf_GetfromReg("Software\BQE\ET2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=ET"

            Case "kAgent"

                ls_InstallDir = gf_GetfromReg("Software\BQE\AG2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=AG"

            Case "kAssistant"

                ls_InstallDir = gf_GetfromReg("Software\BQE\AS2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=AS"

            Case "kOutlook"

                ' An empty path here means this product has no folder to open, so only its page is
                ' opened.
                ls_InstallDir = ""
                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=OL"

            Case "kPalm"

                ls_InstallDir = gf_GetfromReg("Software\BQE\BQPalm 2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=PM"

            Case "kCE"

                ls_InstallDir = gf_GetfromReg("Software\BQE\CE2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=CE"

            Case "kHR"

                ls_InstallDir = gf_GetfromReg("Software\BQE\BQHR2011", "InstallDir")

                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=HR"

            Case "kWebSuite"

                ls_InstallDir = ""
                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=WS"

            Case "kMobile"

                ls_InstallDir = ""
                ls_WeblocalDestination = "http://www.product-site.example/ProductOverview.asp?prodId=BM"

        End Select

        Try
            ' An empty result from gf_GetfromReg, for example when no install folder is recorded,
            ' also falls through to the page.
            If ls_InstallDir <> "" Then
                ls_Destination = ls_InstallDir
                ' The path is handed to the shell, so a folder opens in a file window rather than
                ' running as a program.
                System.Diagnostics.Process.Start(ls_Destination)
            Else
                System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(ls_WeblocalDestination))
            End If
        Catch exs As Exception
            ' Second attempt with the page; an error here is discarded, so a failed click does
            ' nothing visible.
            Try
                System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(ls_WeblocalDestination))
            Catch ex As Exception
            End Try
        End Try

    End Sub

#End Region

End Class
