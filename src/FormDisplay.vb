''' <summary>
''' Shows text in a rich text box whose contents can be cleared or copied by button or Ctrl+C, and
''' on load places itself at half the left and a quarter of the top of frmAsciiHex.
''' </summary>
Public Class FormDisplay

    Private Sub btnClearScreen_Click(sender As Object, e As EventArgs) Handles btnClearScreen.Click
        rtextBoxScreen.Clear()
    End Sub

    Private Sub btnDisplayCopy_Click(sender As Object, e As EventArgs) Handles btnDisplayCopy.Click
        rtextBoxScreen.Copy()
    End Sub

    Private Sub rtextBoxScreen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles rtextBoxScreen.KeyPress
        ' Matches only when Ctrl alone is held, so Ctrl+Shift+C does not copy.
        If Control.ModifierKeys = Keys.Control Then
            If e.KeyChar = "c" Or e.KeyChar = "C" Then
                rtextBoxScreen.Copy()
            End If
        End If
    End Sub


    Private Sub FormDisplay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim x As Integer, y As Integer
        x = frmAsciiHex.Left / 2
        y = frmAsciiHex.Top / 4

        Me.Left = x
        Me.Top = y
    End Sub
End Class
