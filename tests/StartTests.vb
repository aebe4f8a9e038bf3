Imports System.Windows.Forms
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub StartsWithTempFolderAndQuitCloses()
        Dim f = StartForm()
        Assert.True(f.Visible)
        Assert.True(IO.Directory.Exists(f.TempFolder))
        ' Quit disposes the form and removes it from the open forms.
        Click(f.BtnQuit)
        Assert.True(f.IsDisposed)
        Assert.DoesNotContain(f, Application.OpenForms.Cast(Of Form))
    End Sub

    <Fact>
    Public Sub ShowDialogShowsTheLogAndClearAndCopyWork()
        Dim f = StartForm()
        f.DisplayStr("line one")
        ' Text passed to DisplayStr appears in the log dialog.
        Click(f.btnShowDisplayDialog)
        Dim d = Global.HexASCII.My.MyProject.Forms.FormDisplay
        Assert.True(d.Visible)
        Assert.Contains("line one", d.rtextBoxScreen.Text)

        ' Characters 0 to 3 are "line", and Copy puts just the selection on the clipboard.
        d.rtextBoxScreen.Select(0, 4)
        Clipboard.Clear()
        Click(d.btnDisplayCopy)
        Assert.Equal("line", Clipboard.GetText())

        ' Ctrl+C as real key presses, sent to the focused window.
        d.Activate()
        d.rtextBoxScreen.Focus()
        d.rtextBoxScreen.Select(5, 3)
        Clipboard.Clear()
        ' xdotool sends the keys to the focused X window. The loop pumps messages for up to 3 s,
        ' until the clipboard fills.
        Diagnostics.Process.Start("xdotool", "key ctrl+c").WaitForExit()
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While Clipboard.GetText() = "" AndAlso sw.ElapsedMilliseconds < 3000
            Application.DoEvents()
        End While
        Assert.Equal("one", Clipboard.GetText())

        ' Clear empties the log.
        Click(d.btnClearScreen)
        Assert.Equal("", d.rtextBoxScreen.Text)
        d.Close()
    End Sub
End Class
