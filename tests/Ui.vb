Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms
Imports HexASCII

''' <summary>
''' Drives the program as Main joins it: its default instance, its buttons, and the dialogs and
''' message boxes that its handlers open, answered by a timer from inside their modal loops.
''' </summary>
Module Ui
    Public ReadOnly DataDir As String = IO.Path.Combine(IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "data")

    Function StartForm() As frmAsciiHex
        Global.HexASCII.My.MyProject.Forms.frmAsciiHex = Nothing
        Global.HexASCII.My.MyProject.Forms.FormDisplay = Nothing
        Dim f = Global.HexASCII.My.MyProject.Forms.frmAsciiHex
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function Screen() As RichTextBox
        Return Global.HexASCII.My.MyProject.Forms.FormDisplay.rtextBoxScreen
    End Function

    ''' <summary>
    ''' Clicks b. A file dialog that opens gets fileName in its name box; each dialog or message box
    ''' is then accepted, or cancelled when accept is False. Returns the texts of the message boxes.
    ''' </summary>
    Function Click(b As Button, Optional fileName As String = Nothing, Optional accept As Boolean = True) As List(Of String)
        Return Answering(AddressOf b.PerformClick, fileName, accept)
    End Function

    ''' <summary>Runs the action, answering its dialogs and message boxes as Click does.</summary>
    Function Answering(action As Action, Optional fileName As String = Nothing, Optional accept As Boolean = True) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer() With {.Interval = 50}
        Dim answered As New HashSet(Of Form)
        AddHandler t.Tick, Sub() Answer(fileName, accept, texts, answered)
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return texts
    End Function

    Private Sub Answer(fileName As String, accept As Boolean, texts As List(Of String), answered As HashSet(Of Form))
        For Each dlg As Form In Application.OpenForms
            If Not dlg.Modal OrElse Not answered.Add(dlg) Then Continue For
            If dlg.GetType().Name = "MessageBoxForm" Then
                For Each fi In dlg.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                    If fi.FieldType Is GetType(String) Then texts.Add(CStr(fi.GetValue(dlg)))
                Next
            ElseIf fileName IsNot Nothing Then
                For Each c As Control In dlg.Controls
                    Dim box = TryCast(c, ComboBox)
                    If box IsNot Nothing AndAlso box.DropDownStyle = ComboBoxStyle.DropDown Then box.Text = fileName
                Next
            End If
            ' Clicked from the message loop, so that a box it opens in turn is answered too.
            Dim answerButton = CType(If(accept, dlg.AcceptButton, dlg.CancelButton), Button)
            dlg.BeginInvoke(New Action(AddressOf answerButton.PerformClick))
            Exit For
        Next
    End Sub

    ''' <summary>Loads the file through Load Data, as S19 or as Intel Hex by its extension.</summary>
    Function Load(f As frmAsciiHex, path As String) As List(Of String)
        If path.EndsWith(".hex") Then f.rbLoadOptIntelHex.Checked = True Else f.rbLoadOptS19.Checked = True
        Return Click(f.cmdLoadAppHexCode, path)
    End Function

    Function Items(list As CheckedListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>Raises a mouse event on a control as a click of the user would.</summary>
    Sub Mouse(c As Control, eventName As String)
        Dim m = GetType(Control).GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(c, New Object() {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
    End Sub

    ''' <summary>Raises a key press on a control as a key of the user would.</summary>
    Sub Key(c As Control, keyChar As Char)
        Dim m = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(c, New Object() {New KeyPressEventArgs(keyChar)})
    End Sub

    Function NewFolder() As String
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "HexASCII.Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function
End Module
