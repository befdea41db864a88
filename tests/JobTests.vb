' One test a job of JOBS.md, through Form1 as the program joins it; each name begins with the
' job's number.
Public Class JobTests

    ''' <summary>
    ''' With no settings file, the boxes must match what Subor.ConfigDefault puts in a fresh
    ''' TiParams, the edit menu starts unchecked and the model list sits on its first entry. The
    ''' labels show the default 65536 bytes over 2 parts, so each part gets 65536 / 2 = 32768 chars.
    ''' </summary>
    <Fact>
    Public Sub Job01_Start_ShowsConfigDefaultAndFillsTheLabels()
        Using f As Form1 = OpenForm()
            Dim d As New TiParams
            Subor.ConfigDefault(d)
            Assert.Equal({d.latin, d.join, d.run, d.delete, d.makefile, d.t_line, d.t_space, d.t_double, d.split, False},
                         {f.chkLatin.Checked, f.chkJoin.Checked, f.chkRun.Checked, f.chkDelete.Checked, f.chkMakefile.Checked,
                          f.chkLine.Checked, f.chkSpace.Checked, f.chkDouble.Checked, f.chkSplit.Checked, f.mnuEdit.Checked})
            Assert.Equal(0, f.cmbCalc.SelectedIndex)
            Assert.Equal({" 65536 B", " 2", " 32768 chars/part", " 65536 B"}, {f.lblSize.Text, f.lblParts.Text, f.lblAvg.Text, f.lblSize2.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Job02_SettingsKept_TheNextStartShowsWhatTheLastClosedWith()
        ' The ten controls are listed in one order, so both forms are read the same way. Only the
        ' first nine are toggled directly, because mnuEdit is a menu item and is flipped through
        ' its click.
        Dim boxes = Function(g As Form1) {g.chkLatin, g.chkJoin, g.chkRun, g.chkDelete, g.chkMakefile, g.chkLine, g.chkSpace, g.chkDouble, g.chkSplit, g.mnuEdit}
        Dim f As Form1 = OpenForm()
        For Each c In boxes(f).Take(9)
            c.Checked = Not c.Checked
        Next
        f.mnuEdit.PerformClick()
        f.cmbCalc.SelectedIndex = 2
        ' The states are copied to Booleans before Close, because closing the form is what writes
        ' the settings file checked next.
        Dim saved = boxes(f).Select(Function(c) CBool(c.Checked)).ToList()
        f.Close()
        Assert.True(IO.File.Exists(SettingsFile))
        ' A plain New Form1 is used here rather than OpenForm, because OpenForm deletes the
        ' settings file this start must read.
        Using g As New Form1
            g.Show()
            Assert.Equal(saved, boxes(g).Select(Function(c) CBool(c.Checked)))
            Assert.Equal(2, g.cmbCalc.SelectedIndex)
        End Using
        ' The file is removed so that later tests start from the defaults again.
        IO.File.Delete(SettingsFile)
    End Sub

    <Fact>
    Public Sub Job03_ChooseTheText_PutsThePathInInputFile()
        Using f As Form1 = FormWithBook("Text.")
            f.txtVstup.Text = ""
            f.OpenFileDialog1.FileName = IO.Path.GetFullPath("book.txt")
            ' WithDialogs answers the file dialog by pressing Open, which takes the FileName set
            ' just before as the chosen path.
            WithDialogs(AddressOf PrintAndOpen, AddressOf f.btnBrowse.PerformClick)
            Assert.Equal(IO.Path.GetFullPath("book.txt"), f.txtVstup.Text)
        End Using
    End Sub

    ''' <summary>
    ''' 8192 bytes over 2 parts gives 4096 chars a part, hence the bound of 4096 plus the header on
    ''' every part.
    ''' </summary>
    <Fact>
    Public Sub Job04_CreateByConstantSize_BooksOfPartsCutAfterSentenceEnds()
        Dim text As String = Sentences(1000)
        Using f As Form1 = FormWithBook(text)
            f.hsbSize.Value = 8192
            f.hsbParts.Value = 2
            f.btnCreate.PerformClick()
        End Using
        ' Books are read in name order so that their parts join back in text order, and every book
        ' but the last must hold both parts.
        Dim books = IO.Directory.GetFiles(".", "VAR*.txt").OrderBy(Function(b) b).Select(AddressOf PartsOf).ToList()
        Assert.True(books.Count > 2)
        Assert.All(books.Take(books.Count - 1), Sub(b) Assert.Equal(2, b.Length))
        Dim parts = books.SelectMany(Function(b) b).ToList()
        Assert.All(parts, Sub(p) Assert.StartsWith(Header & "Sentence", p))
        Assert.All(parts, Sub(p) Assert.True(p.Length <= 4096 + Header.Length))
        Assert.All(parts.Take(parts.Count - 1), Sub(p) Assert.EndsWith("here.", p))
        ' Joining the parts with one space each gives the text back, so each cut falls right after
        ' "here." and drops only the space that follows it.
        Assert.Equal(text, String.Join(" ", parts.Select(Function(p) p.Substring(Header.Length))))
        ' A rest of exactly one part that ends mid-sentence is written whole.
        Using f As Form1 = FormWithBook(text.Substring(0, 4096))
            f.hsbSize.Value = 8192
            f.btnCreate.PerformClick()
        End Using
        Assert.Equal(Header & text.Substring(0, 4096), IO.File.ReadAllText("VAR01.txt"))
    End Sub

    <Fact>
    Public Sub Job05_SizeSliders_LabelsFollowAndOver63000CharsPerPartBlocksCreate()
        Using f As Form1 = OpenForm()
            Dim normal As Color = f.lblAvg.ForeColor
            ' 126002 bytes over 2 parts is 63001 chars a part, one over the limit, so the label
            ' turns red and Create is disabled; 126000 gives exactly 63000, which passes.
            f.hsbSize.Value = 126002
            ' Setting Value does not raise Scroll, so the test calls OnScroll itself to make the
            ' labels update.
            Raise(f.hsbSize, "OnScroll", EventArgs.Empty)
            Assert.Equal({" 126002 B", " 63001 chars/part"}, {f.lblSize.Text, f.lblAvg.Text})
            Assert.Equal(Color.Red, f.lblAvg.ForeColor)
            Assert.False(f.btnCreate.Enabled)
            f.hsbSize.Value = 126000
            Raise(f.hsbSize, "OnScroll", EventArgs.Empty)
            Assert.Equal(normal, f.lblAvg.ForeColor)
            Assert.True(f.btnCreate.Enabled)
            ' Three parts at 126000 bytes give 126000 / 3 = 42000 chars a part.
            f.hsbParts.Value = 3
            Raise(f.hsbParts, "OnScroll", EventArgs.Empty)
            Assert.Equal({" 3", " 42000 chars/part"}, {f.lblParts.Text, f.lblAvg.Text})
            f.hsbSize2.Value = 8192
            Raise(f.hsbSize2, "OnScroll", EventArgs.Empty)
            Assert.Equal(" 8192 B", f.lblSize2.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A title comes before chapter 1, and inside chapter 2 there is a line that mentions "Chapter
    ''' 9" after other words; Job06 expects that line to stay in chapter 2's part.
    ''' </summary>
    Public Shared ReadOnly Chapters As String = "My Book" & vbCrLf & vbCrLf &
        "Chapter 1" & vbCrLf & Sentences(20) & vbCrLf &
        "Chapter 2" & vbCrLf & Sentences(20) & vbCrLf &
        "As it said a long while before, in the Chapter 9 note." & vbCrLf &
        "Chapter 3" & vbCrLf & Sentences(20) & vbCrLf

    <Fact>
    Public Sub Job06_CreateByChapters_APartForEachChapterWithTheTitleJoined()
        Using f As Form1 = FormWithBook(Chapters)
            f.tbcPanel.SelectedTab = f.TabPage2
            f.txtString.Text = "Chapter"
            f.btnSearch.PerformClick()
        End Using
        Dim parts = PartsOf("VAR01.txt")
        ' The three parts are the title joined to chapter 1, then chapter 2 and chapter 3. The
        ' mid-line "Chapter 9" starts no part.
        Assert.Equal(3, parts.Length)
        Assert.StartsWith(Header & "My Book" & vbCrLf & vbCrLf & "Chapter 1", parts(0))
        Assert.StartsWith(Header & "Chapter 2", parts(1))
        Assert.Contains("Chapter 9", parts(1))
        Assert.StartsWith(Header & "Chapter 3", parts(2))
    End Sub

    <Fact>
    Public Sub Job07_DelimiterAndSearchRange_FollowTheDelimiterWithin5To50()
        Using f As Form1 = OpenForm()
            f.txtString.Text = ""
            Assert.False(f.btnSearch.Enabled)
            ' A 40-char delimiter raises the search limit to 40, and a lower value of 20 is
            ' refused.
            f.txtString.Text = New String("x"c, 40)
            Assert.True(f.btnSearch.Enabled)
            Assert.Equal(40D, f.nudSLimit.Value)
            f.nudSLimit.Value = 20
            Assert.Equal(40D, f.nudSLimit.Value)
            ' Each lnkAS link sets the limit to the delimiter length plus its number: 40 + 10 =
            ' 50, 2 + 5 = 7 and 2 + 10 = 12. lnkAutoSize on the 2-char "Ch" gives 5, the low end
            ' of the range.
            ClickLink(f.lnkAS10)
            Assert.Equal(50D, f.nudSLimit.Value)
            f.txtString.Text = "Ch"
            ClickLink(f.lnkAutoSize)
            Assert.Equal(5D, f.nudSLimit.Value)
            ClickLink(f.lnkAS5)
            Assert.Equal(7D, f.nudSLimit.Value)
            ClickLink(f.lnkAS10)
            Assert.Equal(12D, f.nudSLimit.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Job08_TitlePicture_TtebkgenGetsThePicture()
        Using f As Form1 = FormWithBook(Sentences(10))
            IO.File.WriteAllText("title.bin", "PICTURE BYTES")
            ' Checking chkPicture enables the path box. The picture file's bytes must then appear
            ' in the .89y file that the run builds.
            f.chkPicture.Checked = True
            Assert.True(f.txtPicture.Enabled)
            f.txtPicture.Text = "title.bin"
            f.chkRun.Checked = True
            f.btnCreate.PerformClick()
        End Using
        Assert.Contains("PICTURE BYTES", IO.File.ReadAllText("VAR01.89y"))
    End Sub

    <Fact>
    Public Sub Job09_Latin_CzechLettersRewrittenInTheWrittenPart()
        Dim ansi = Threading.Thread.CurrentThread.CurrentCulture
        ' With cs-CZ, the FileSystem module reads and writes through that culture's ANSI code
        ' page, 1250, the page the book is written in below.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("cs-CZ")
        Try
            Dim sentence As String = "Žluťoučký kůň úpěl ďábelské ódy. "
            Using f As Form1 = FormWithBook("")
                IO.File.WriteAllBytes("book.txt", Text.Encoding.GetEncoding(1250).GetBytes(sentence & Sentences(10)))
                f.chkLatin.Checked = True
                f.btnCreate.PerformClick()
            End Using
            ' The header is ASCII, so its length in chars equals the number of bytes to skip. The
            ' 34 bytes taken cover the rewritten sentence without its trailing space, and the
            ' expected text is also encoded one byte per character.
            Dim written = IO.File.ReadAllBytes("VAR01.txt").Skip(Header.Length).Take(34).ToArray()
            Assert.Equal(Text.Encoding.GetEncoding(28591).GetBytes("Zlut'oucký kun úpel d'ábelské ódy."), written)
        Finally
            ' The culture is restored even when an assertion fails, because otherwise later tests
            ' would read and write through code page 1250.
            Threading.Thread.CurrentThread.CurrentCulture = ansi
        End Try
    End Sub

    <Fact>
    Public Sub Job10_TtebkgenOptions_HeaderOfEveryPartAndReset()
        Using f As Form1 = FormWithBook(Sentences(10))
            f.chkLine.Checked = True
            f.chkSpace.Checked = False
            f.chkDouble.Checked = True
            f.btnCreate.PerformClick()
            ' Line on, space off and double on give the reverse of the Header the other tests
            ' expect.
            Assert.StartsWith("<mt r=on><mt c=off><mt ds=on>Sentence 1 ", IO.File.ReadAllText("VAR01.txt"))
            f.chkLatin.Checked = True
            ClickLink(f.lnkOReset)
            ' lnkOReset turns latin, line and double off and space on.
            Assert.Equal({False, False, True, False}, {f.chkLatin.Checked, f.chkLine.Checked, f.chkSpace.Checked, f.chkDouble.Checked})
        End Using
    End Sub

    <Fact>
    Public Sub Job11_MiscOptions_RunDeleteMakefileAndReset()
        Using f As Form1 = FormWithBook(Sentences(10))
            f.chkRun.Checked = True
            f.chkDelete.Checked = True
            f.chkMakefile.Checked = True
            f.btnCreate.PerformClick()
            ' With delete on, VAR01.txt is gone, leaving the two calculator files, the book and
            ' build.bat. Ordinal order puts "89y" before "9xy" and uppercase "VAR" before "book".
            Assert.Equal({"./VAR01.89y", "./VAR01.9xy", "./book.txt", "./build.bat"}, IO.Directory.GetFiles(".").OrderBy(Function(n) n, StringComparer.Ordinal))
            Assert.Contains("ttebkgen ""VAR01.txt"" VAR01 ""desc 01""" & vbCrLf, IO.File.ReadAllText("build.bat"))
            f.chkRun.Checked = False
            f.chkDelete.Checked = False
            ClickLink(f.lnkMReset)
            ' lnkMReset turns run and delete on and makefile off.
            Assert.Equal({True, True, False}, {f.chkRun.Checked, f.chkDelete.Checked, f.chkMakefile.Checked})
        End Using
    End Sub

    <Fact>
    Public Sub Job12_CalculatorModel_TI92PlusKeepsOnly9xyAndReset()
        Using f As Form1 = FormWithBook(Sentences(10))
            f.chkRun.Checked = True
            f.cmbCalc.SelectedIndex = 1
            f.btnCreate.PerformClick()
            ' Model index 1 keeps the .9xy and removes the .89y; cnkCReset then returns the list
            ' to index 0.
            Assert.True(IO.File.Exists("VAR01.9xy"))
            Assert.False(IO.File.Exists("VAR01.89y"))
            ClickLink(f.cnkCReset)
            Assert.Equal(0, f.cmbCalc.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Job13_EditBeforeRun_ADialogPerBookThenCloseGoesOn()
        Dim labels As New List(Of String)
        ' At 8192 bytes and the default 2 parts, 400 sentences make two books, so one InfoForm
        ' opens for each book.
        Using f As Form1 = FormWithBook(Sentences(400))
            f.hsbSize.Value = 8192
            f.mnuEdit.PerformClick()
            WithDialogs(Sub(d)
                            Dim info = CType(d, InfoForm)
                            labels.Add(info.lblBookName.Text & "|" & info.lblBookNo.Text & "|" & info.lblBookSize.Text)
                            ' Pressing Close lets creation go on to the next book.
                            info.btnClose.PerformClick()
                        End Sub, AddressOf f.btnCreate.PerformClick)
        End Using
        Assert.Equal(2, labels.Count)
        ' The second dialog's size label must equal the length in characters of the VAR02.txt that
        ' was written.
        Assert.Equal("eBook filename: VAR02.txt|eBook number:  2|eBook size:  " & IO.File.ReadAllText("VAR02.txt").Length & " characters", labels(1))
    End Sub

    <Fact>
    Public Sub Job14_Unconvert_WritesTheTextBesideTheEBook()
        Using f As Form1 = FormWithBook(Sentences(10))
            f.chkRun.Checked = True
            f.btnCreate.PerformClick()
            f.UnconvertDialog.FileName = IO.Path.GetFullPath("VAR01.89y")
            WithDialogs(AddressOf PrintAndOpen, AddressOf f.mnuUnconvert.PerformClick)
        End Using
        ' Unconverting VAR01.89y must write VAR01.89y.txt with the same bytes as the VAR01.txt it
        ' was built from.
        Assert.Equal(IO.File.ReadAllBytes("VAR01.txt"), IO.File.ReadAllBytes("VAR01.89y.txt"))
    End Sub

    <Fact>
    Public Sub Job15_About_OpensTheAboutDialog()
        Dim shown As String = Nothing
        Using f As Form1 = OpenForm()
            WithDialogs(Sub(d)
                            shown = d.GetType().Name & "|" & CType(d, AboutForm).lblName.Text
                            ' Pressing OK closes the dialog, so the menu click returns after the
                            ' class name and label text have been captured.
                            ClickButton(d, "OK")
                        End Sub, AddressOf f.mAboutForm.PerformClick)
        End Using
        Assert.Equal("AboutForm|TI eBook Studio", shown)
    End Sub

    <Fact>
    Public Sub Job16_Exit_ClosesTheWindowAndSavesTheSettings()
        Dim f As Form1 = OpenForm()
        ' Exit hides the form and, like closing it, leaves the settings file behind, which is then
        ' deleted for later tests.
        f.mExit.PerformClick()
        Assert.False(f.Visible)
        Assert.True(IO.File.Exists(SettingsFile))
        IO.File.Delete(SettingsFile)
    End Sub

    ' Runs the tests' own start in a folder holding book.txt, with stubs/ left off PATH.
    Private Function RunWithoutTools(ByVal tool As String) As String
        ' Each run gets a new folder, so whatever the tool path writes lands there.
        InTempFolder()
        IO.File.WriteAllText("book.txt", Sentences(10))
        Dim start As New ProcessStartInfo("mono", """" & New Uri(GetType(TestHelpers).Assembly.CodeBase).LocalPath & """ " & tool) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' Only PATH entries ending in "stubs" are dropped, so mono itself stays reachable.
        start.EnvironmentVariables("PATH") = String.Join(":", Environment.GetEnvironmentVariable("PATH").Split(":"c).Where(Function(d) Not d.EndsWith("stubs")))
        Using run As Process = Process.Start(start)
            ' The output is read to its end before WaitForExit, so a full output pipe cannot block
            ' the child while the parent waits.
            Dim output As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub Job17_MissingTools_TellWhichAndEndTheProgram()
        ' Each output must be the message alone. Main prints "returned" after its action, so its
        ' absence shows the program ended on that path.
        Assert.Equal("TTEBKGEN.EXE not found in PATH!" & vbLf, RunWithoutTools("ttebkgen"))
        Assert.Equal("TTUNEBK.EXE not found in PATH!" & vbLf, RunWithoutTools("ttunebk"))
        Assert.Equal("Notepad not found!" & vbLf, RunWithoutTools("notepad"))
    End Sub

End Class
