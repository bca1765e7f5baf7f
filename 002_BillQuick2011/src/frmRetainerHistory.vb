''' <summary>
''' The retainer history screen (KRetainer). frmMain keeps one in its field fRetHis and only
''' opens it; its content is not designed here.
''' </summary>
Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmRetainerHistory"
        Me.Text = "Retainer History"
    End Sub

End Class
