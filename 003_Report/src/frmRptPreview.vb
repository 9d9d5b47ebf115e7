''' <summary>
''' Report preview window that closes itself when F12 or Escape is pressed.
''' </summary>
Public Class frmRptPreview

    Private Sub frmRptPreview_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 OrElse e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
