''' <summary>
''' A screen of a library that the main program opens and whose content is not designed here
''' (README.md, "The main program's own libraries"): a plain window titled for what it is.
''' One window per title: opening it again brings the open one to the front.
''' </summary>
Friend Class frmLibraryScreen
    Inherits System.Windows.Forms.Form

    ' The framework's message for ShowDialog on a visible form, which frmMain.ExplorerBar.vb matches to say
    ' "this wizard is already open" (Mono words it differently, so it is thrown here in these words).
    Friend Const ALREADY_VISIBLE As String = "Form that is already visible cannot be displayed as a modal dialog box. Set the form's visible property to false before calling showDialog."

    Friend Sub New(ByVal psTitle As String, ByVal pcBackColor As Color)
        Me.Text = psTitle
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(560, 380)
        If Not pcBackColor.IsEmpty Then Me.BackColor = pcBackColor
    End Sub

    ''' <summary>
    ''' Opens the screen titled psTitle. Modal: a dialog over pParent (one already open cannot be
    ''' shown modal again: InvalidOperationException). Not modal: a child of pParent where it is an
    ''' MDI container, else a window of its own owned by pParent.
    ''' </summary>
    Friend Shared Function fp_Open(ByVal psTitle As String, ByVal pcBackColor As Color, ByVal pParent As Form, ByVal pbModal As Boolean) As frmLibraryScreen
        Dim lfrm As frmLibraryScreen = Nothing
        For Each lOpen As Form In Application.OpenForms
            If TypeOf lOpen Is frmLibraryScreen AndAlso lOpen.Text = psTitle Then lfrm = CType(lOpen, frmLibraryScreen)
        Next

        If pbModal Then
            If lfrm IsNot Nothing Then Throw New InvalidOperationException(ALREADY_VISIBLE)
            lfrm = New frmLibraryScreen(psTitle, pcBackColor)
            Try
                If pParent IsNot Nothing AndAlso Not pParent.IsDisposed Then lfrm.ShowDialog(pParent) Else lfrm.ShowDialog()
            Finally
                lfrm.Dispose()
            End Try
            Return lfrm
        End If

        If lfrm Is Nothing Then
            lfrm = New frmLibraryScreen(psTitle, pcBackColor)
            If pParent IsNot Nothing AndAlso pParent.IsMdiContainer Then
                lfrm.MdiParent = pParent
                lfrm.Show()
            ElseIf pParent IsNot Nothing Then
                lfrm.Show(pParent)
            Else
                lfrm.Show()
            End If
        End If
        lfrm.BringToFront()
        Return lfrm
    End Function

End Class
