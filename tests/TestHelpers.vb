<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestHelpers

    Public Const Header As String = "<mt r=off><mt c=on><mt ds=off>"
    Public Const SplitTag As String = vbCrLf & "<--split-->" & vbCrLf

    ' The path Subor.SaveConfig and LoadConfig use.
    Public ReadOnly SettingsFile As String = Application.StartupPath & "\TIeBookStudio.xml"

    ' The program writes its books to the current folder, so each test works in a new one.
    Public Function InTempFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    ' A TiParams filled the way Form1.SetParameters fills it from the designer's controls.
    Public Function Params(ByVal size As Long, ByVal parts As Long) As TiParams
        Return New TiParams With {.size = size, .parts = parts, .varname = "VAR", .desc = "desc",
            .header = Subor.CreateHeader(False, True, False), .sstring = "Chapter", .slimit = 30, .join = True, .split = True}
    End Function

    Public Function Sentences(ByVal count As Integer) As String
        Return String.Concat(Enumerable.Range(1, count).Select(Function(i) "Sentence " & i & " goes on here. "))
    End Function

    Public Function PartsOf(ByVal file As String) As String()
        Return IO.File.ReadAllText(file).Split({SplitTag}, StringSplitOptions.None)
    End Function

    ' Form1 shown as the program starts it, with no settings file.
    Public Function OpenForm() As Form1
        IO.File.Delete(SettingsFile)
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' OpenForm in a new temporary folder holding book.txt as its Input file, with the variable
    ' name and description filled in, ttebkgen off and the parts kept.
    Public Function FormWithBook(ByVal text As String) As Form1
        Dim f As Form1 = OpenForm()
        IO.File.WriteAllText(IO.Path.Combine(InTempFolder(), "book.txt"), text)
        f.txtVstup.Text = IO.Path.GetFullPath("book.txt")
        f.txtVarName.Text = "VAR"
        f.txtDesc.Text = "desc"
        f.chkRun.Checked = False
        f.chkDelete.Checked = False
        Return f
    End Function

    ' Calls a control's protected On... method, as a user's scroll or click does.
    Public Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Public Sub ClickLink(ByVal link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    Public Sub ClickButton(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then CType(c, Button).PerformClick() : Exit Sub
            ClickButton(c, text)
        Next
    End Sub

    ' The text of a message box, as Mono's MessageBox form holds it; Nothing for other forms.
    Public Function MessageOf(ByVal dialog As Form) As String
        Dim field = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, Nothing, CStr(field.GetValue(dialog)))
    End Function

    ' Runs action while a timer hands each modal dialog it opens to answer, so none waits for a
    ' user.
    Public Sub WithDialogs(ByVal answer As Action(Of Form), ByVal action As Action)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(d) d.Modal).ToList()
                                       answer(dialog)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ' Answers a message box by printing its text and closing it, and a file dialog with Open.
    Public Sub PrintAndOpen(ByVal dialog As Form)
        If MessageOf(dialog) Is Nothing Then
            ClickButton(dialog, "Open")
        Else
            Console.WriteLine(MessageOf(dialog))
            dialog.Close()
        End If
    End Sub

    ' The tests' own start, for the paths that end the program: run in a folder holding book.txt,
    ' it takes the named outside program's path through Form1 or InfoForm.
    Public Sub Main(ByVal args() As String)
        Dim f As Form1 = OpenForm()
        f.txtVstup.Text = "book.txt"
        f.txtVarName.Text = "VAR"
        f.chkRun.Checked = True
        f.UnconvertDialog.FileName = IO.Path.GetFullPath("book.txt")
        WithDialogs(AddressOf PrintAndOpen,
                    Sub()
                        Select Case args(0)
                            Case "ttebkgen" : f.btnCreate.PerformClick()
                            Case "ttunebk" : f.mnuUnconvert.PerformClick()
                            Case "notepad"
                                Dim info As New InfoForm(1, 1, "book")
                                info.Show()
                                info.btnNotepad.PerformClick()
                        End Select
                    End Sub)
        Console.WriteLine("returned")
    End Sub

End Module
