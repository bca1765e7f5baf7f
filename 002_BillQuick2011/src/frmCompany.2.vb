Imports BQConstants
Imports System.Drawing.Drawing2D
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region


End Class
