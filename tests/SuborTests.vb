' The rules, branches and error paths the jobs rest on.
Public Class SuborTests

    <Theory>
    <InlineData("aaa bbb ccc", 8)>
    <InlineData("abcdef", 6)>
    <InlineData("One. Two? Three! four", 16)>
    <InlineData("He said ""Go."" and left", 13)>
    <InlineData("She said 'No!' twice", 14)>
    Public Sub TrimIndex_CutsAfterTheLastSentenceEndOrQuoteElseTheLastSpace(ByVal text As String, ByVal cut As Long)
        ' The index counts the characters kept. "aaa bbb " is 8, and "abcdef" has no space, so all
        ' 6 stay. "One. Two? Three!" is 16. A closing quote after the end mark stays with it, as
        ' in He said "Go." (13) and She said 'No!' (14).
        Assert.Equal(cut, Subor.TrimIndex(text))
    End Sub

    <Fact>
    Public Sub RozdelKapitolu_CutsAChapterOver63000AtSentenceEndsOnlyWhenAsked()
        ' Each sentence is 24 chars plus its digits, so 5000 of them come to 138893 chars. That is
        ' more than 2 × 63000, so the chapter splits into three pieces.
        Dim chapter As String = Sentences(5000)
        Dim p As TiParams = Params(163840, 1)
        ' Splitting on the split marker plus the header undoes the joins, so the pieces
        ' concatenate back to the chapter.
        Dim pieces = Subor.RozdelKapitolu(chapter, p).Split({SplitTag & Header}, StringSplitOptions.None)
        Assert.Equal(3, pieces.Length)
        Assert.All(pieces, Sub(piece) Assert.StartsWith("Sentence", LTrim(piece)))
        Assert.All(pieces.Take(2), Sub(piece) Assert.EndsWith("here.", piece))
        Assert.Equal(chapter, String.Join("", pieces))
        p.split = False
        ' With split off, the chapter comes back unchanged even though it is over the limit.
        Assert.Equal(chapter, Subor.RozdelKapitolu(chapter, p))
    End Sub

    <Fact>
    Public Sub ProcessFile_AMissingFileWritesNothingAndGivesFalseAWrittenOneTrue()
        InTempFolder()
        ' Both entry points report False for a missing file and create nothing in the empty
        ' folder.
        Assert.False(Subor.ProcessFile("missing.txt", Params(8192, 2)))
        Assert.False(Subor.ProcessFile2("missing.txt", Params(8192, 2)))
        Assert.Empty(IO.Directory.GetFiles("."))
        IO.File.WriteAllText("book.txt", Sentences(10))
        Assert.True(Subor.ProcessFile("book.txt", Params(8192, 2)))
    End Sub

    <Fact>
    Public Sub ProcessFile2_WithoutJoinTheTitleIsAPartOfItsOwn()
        InTempFolder()
        IO.File.WriteAllText("book.txt", JobTests.Chapters)
        Dim p As TiParams = Params(65536, 1)
        p.join = False
        Assert.True(Subor.ProcessFile2("book.txt", p))
        Dim parts = PartsOf("VAR01.txt")
        ' Without join, "My Book" and its line end form a part of their own, giving four parts for
        ' three chapters.
        Assert.Equal(4, parts.Length)
        Assert.Equal(Header & "My Book" & vbCrLf, parts(0))
        Assert.StartsWith(Header & "Chapter 1", parts(1))
    End Sub

    <Fact>
    Public Sub ProcessFile2_AChapterLargerThanTheBookStopsWithAMessage()
        InTempFolder()
        IO.File.WriteAllText("book.txt", "Chapter 1" & vbCrLf & Sentences(1000))
        Dim message As String = Nothing
        ' result starts True, so the False seen afterwards proves that ProcessFile2 returned once
        ' WithDialogs had read and closed the message box.
        Dim result As Boolean = True
        WithDialogs(Sub(d)
                        message = MessageOf(d)
                        d.Close()
                    End Sub, Sub() result = Subor.ProcessFile2("book.txt", Params(8192, 1)))
        Assert.False(result)
        Assert.Equal("Chapter size si too big. Please increase eBook size.", message)
    End Sub

    <Fact>
    Public Sub Latin_RewritesCzechAndSlovakLettersAndPunctuation()
        ' Marks are dropped from letters (Ď to D, Ř to R), ľ and ť become l' and t', the ellipsis
        ' becomes three dots, the low quote a plain one and the en dash a hyphen.
        Assert.Equal("Dábel l'úbi St'astné REKY... ""x - U", Subor.Latin("Ďábel ľúbi Šťastné ŘEKY… „x – Ů"))
    End Sub

    <Fact>
    Public Sub ZmazKnihu_DeletesTheFileTheModelDoesNotUse()
        InTempFolder()
        IO.File.WriteAllText("VAR01.89y", "")
        IO.File.WriteAllText("VAR01.9xy", "")
        ' Model 0 returns "" and deletes nothing. Models 2 and 1 return a del line for one of the
        ' two files, and that file is deleted only when the flag is True.
        Assert.Equal("", Subor.ZmazKnihu("VAR01", 0, True))
        Assert.Equal("del VAR01.9xy", Subor.ZmazKnihu("VAR01", 2, False))
        Assert.Equal(2, IO.Directory.GetFiles(".").Length)
        Assert.Equal("del VAR01.89y", Subor.ZmazKnihu("VAR01", 1, True))
        Assert.Equal({"./VAR01.9xy"}, IO.Directory.GetFiles("."))
    End Sub

    <Fact>
    Public Sub CreateMakefile_ALinePerBookWithPictureAndDelLines()
        InTempFolder()
        Dim p As TiParams = Params(8192, 1)
        p.desc = "my ""desc"""
        Subor.CreateMakefile(p, 2)
        ' Quotes inside the description are dropped and the book number is appended as two digits.
        ' The file ends in CR LF, hence the empty last entry.
        Assert.Equal({"@ECHO OFF", "REM Makefile created by TIeBookStudio", "REM please visit http://calcbooks.example for more information",
                      "ttebkgen ""VAR01.txt"" VAR01 ""my desc 01""", "ttebkgen ""VAR02.txt"" VAR02 ""my desc 02""", "@ECHO ON", ""},
                     IO.File.ReadAllText("build.bat").Split({vbCrLf}, StringSplitOptions.None))
        p.picture = True
        p.picname = "title.bin"
        p.c_model = 2
        Subor.CreateMakefile(p, 1)
        ' With a picture, -t and its quoted name come before the text file, and model 2 adds a del
        ' line after the ttebkgen line.
        Assert.Equal({"ttebkgen -t ""title.bin"" ""VAR01.txt"" VAR01 ""my desc 01""", "del VAR01.9xy"}, IO.File.ReadAllLines("build.bat").Skip(3).Take(2))
    End Sub

    <Fact>
    Public Sub LoadConfig_UnknownValuesFallToTheDefaultsSide()
        IO.File.WriteAllText(SettingsFile, "<config><latin>x</latin><join_title>x</join_title><run_ttebkgen>0</run_ttebkgen><delete_temp>x</delete_temp>" &
                             "<makefile>1</makefile><t_line>x</t_line><t_space>x</t_space><t_double>1</t_double><split>x</split><m_edit>1</m_edit><c_model>7</c_model></config>")
        Dim p As New TiParams With {.c_model = 2}
        Subor.LoadConfig(p)
        IO.File.Delete(SettingsFile)
        ' Each "x" resolves to the value listed here, "0" and "1" read as off and on, and c_model
        ' 7 becomes 0 even though p held 2.
        Assert.Equal({False, True, False, True, True, False, True, True, True},
                     {p.latin, p.join, p.run, p.delete, p.makefile, p.t_line, p.t_space, p.t_double, p.split})
        Assert.NotEqual(0, p.m_edit)
        Assert.Equal(0, p.c_model)
    End Sub

End Class
