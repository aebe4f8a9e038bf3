Module FileNameDialog
    ' Get a file name from the user
    ' The WinObject parameter is an object variable whose value is the dialog box
    Public mFA_sDialogTitle, mFA_sDialogFilter As String
    Public mFA_sDialogDefaultExt, mFA_sDialogDefaultFileName As String
    Public mFA_sDialogInitDirectory As String

    ''' <summary>
    ''' Late-bound; WinObject needs a Multiselect member, which OpenFileDialog has and
    ''' SaveFileDialog lacks.
    ''' </summary>
    Public Function mFA_sGetFileName(ByVal WinObject As Object) As String
        WinObject.Filter = mFA_sDialogFilter
        WinObject.Multiselect = False
        WinObject.Title = mFA_sDialogTitle
        WinObject.Filename = mFA_sDialogDefaultFileName
        WinObject.InitialDirectory = mFA_sDialogInitDirectory
        ' Cancel returns "", which the callers take as no file chosen.
        If WinObject.ShowDialog() <> DialogResult.OK Then Return ""

        Return WinObject.FileName
    End Function

End Module
