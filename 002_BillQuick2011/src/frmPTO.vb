Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its handle and child controls even if
        ' disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization. The
            ' container stays Nothing when the designer added no non-visual components, so the
            ' null check is required.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Global Declarations "

    ''' <summary>
    ''' The adapter and dataset are Nothing until created and are not disposed in the Dispose
    ''' override above.
    ''' </summary>
    Dim daPTO As OleDbDataAdapter


    ''' <summary>
    ''' This field holds Date.MinValue until it is assigned, so any comparison against it before the
    ''' first assignment sees the earliest possible date.
    ''' </summary>
    Dim f_dtLastRefreshed As Date


#End Region

End Class
