''' <summary>
''' Cuts a text file into numbered book text files, each made of pages that are separated by the
''' split tag and start with p.header, then can transliterate the text, run an external generator on
''' each book and write a batch file that repeats the generation. ProcessFile cuts pages by a fixed
''' length, while ProcessFile2 cuts at chapter markers (p.sstring) through Rozdel, UpravRiadky,
''' IsInRange and RozdelKapitolu. Both pull text through PrecitajCast, which ends each read at a
''' sentence boundary found by TrimIndex and hands the rest back to be carried into the next read.
''' All reading uses VB file number 1, so OtvorSubor must succeed before any read, and the process
''' functions close it at the end; ZapisCast uses number 2 and CreateMakefile number 3, each opened
''' and closed inside the call. SaveConfig and LoadConfig keep the option flags in an XML file next
''' to the executable.
''' </summary>
Module Subor

    ' For TI and eBook notation of book
    Private Const tagSplit As String = "<--split-->"
    Private Const tagStart As String = "<mt t=on>"
    ' For each page
    Private Const tagLineOn As String = "<mt r=on>"
    Private Const tagLineOff As String = "<mt r=off>"
    Private Const tagSpaceOn As String = "<mt c=on>"
    Private Const tagSpaceOff As String = "<mt c=off>"
    Private Const tagDoubleOn As String = "<mt ds=on>"
    Private Const tagDoubleOff As String = "<mt ds=off>"
    ' Other constants
    Private Const CRLF As String = vbCrLf
    ' standard e-Book limit has too many tests and doesn't work fine
    Private Const l_limit As Long = 63000

    ''' <summary>
    ''' Opens nazov as file number 1 for sequential reading, letting other processes read but not
    ''' write it; any error, such as a missing file, returns False, and after True the caller owns
    ''' file 1 until it closes it.
    ''' </summary>
    Public Function OtvorSubor(ByVal nazov As String) As Boolean
        On Error GoTo errors
        FileOpen(1, nazov, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)
        OtvorSubor = True
        Exit Function
errors: OtvorSubor = False
    End Function

    ''' <summary>
    ''' Closes the given VB file number and ignores any error, such as the number not being open.
    ''' </summary>
    Public Sub ZatvorSubor(ByVal cislo As Integer)
        Try
            FileClose(cislo)
        Catch
        End Try
    End Sub

    ' Trimeri
    Public Function TrimIndex(ByRef retazec As String) As Long
        ' Finds the cut point for ending a block on a sentence: the last '.', '?' or '!', or the
        ' closing quote when such a mark is directly followed by ' or a double quote; failing
        ' those, the last space, and failing that, the whole length. For "Hi. Bye" it returns 3,
        ' so Left keeps "Hi." and the rest is " Bye".
        Dim id As Integer, i2 As Integer
        id = InStrRev(retazec, ".", , CompareMethod.Binary)

        i2 = InStrRev(retazec, "?", , CompareMethod.Binary)
        If (id < i2) Then
            id = i2
        End If
        i2 = InStrRev(retazec, "!", , CompareMethod.Binary)
        If (id < i2) Then
            id = i2
        End If

        ' For a two-character pair, InStrRev gives the position of the mark and +1 moves to the
        ' quote, so the quote stays with its sentence; no match gives 0+1=1, which the i2 > 1 test
        ' rejects.
        i2 = InStrRev(retazec, ".'", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If
        i2 = InStrRev(retazec, "?'", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If
        i2 = InStrRev(retazec, "!'", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If

        i2 = InStrRev(retazec, ".""", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If
        i2 = InStrRev(retazec, "!""", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If
        i2 = InStrRev(retazec, "?""", , CompareMethod.Binary) + 1
        If (id < i2) And (i2 > 1) Then
            id = i2
        End If

        ' Text with no sentence mark is cut after its last word, and text with no space at all is
        ' kept whole, so the result is 0 only for an empty string.
        If (id = 0) Then
            id = InStrRev(retazec, " ")
        End If
        If (id = 0) Then
            id = Len(retazec)
        End If
        TrimIndex = id
    End Function

    ' Header creator
    Public Function CreateHeader(ByVal o1 As Boolean, ByVal o2 As Boolean, ByVal o3 As Boolean) As String
        ' Builds the page header from three flags, each choosing the on or off form of its tag;
        ' (True, False, False) gives <mt r=on><mt c=off><mt ds=off>.
        Dim s1 As String
        s1 = ""
        If o1 Then
            s1 = s1 & tagLineOn
        Else
            s1 = s1 & tagLineOff
        End If
        If o2 Then
            s1 = s1 & tagSpaceOn
        Else
            s1 = s1 & tagSpaceOff
        End If
        If o3 Then
            s1 = s1 & tagDoubleOn
        Else
            s1 = s1 & tagDoubleOff
        End If
        CreateHeader = s1
    End Function

    ' Citanie
    Public Function PrecitajCast(ByRef spracovane As Long, ByVal blockSize As Long, ByRef zvysok As String) As String
        ' Reads the next piece from file 1, where spracovane counts characters already consumed
        ' and is advanced here; the caller must prepend the returned zvysok to its next piece,
        ' because that text has been read from the file but is not part of the result.
        Dim nacitane As String
        Dim i1 As Long, L As Long

        zvysok = ""

        ' Test zakladnych okrajovych podmienok
        If (blockSize <= 0) Then
            ' A block size of zero or less reads nothing and leaves spracovane unchanged;
            ' ProcessFile2 treats the empty result as an error.
            PrecitajCast = ""
            Exit Function
        End If

        ' The total length from LOF is compared with spracovane to see how much is left, rather
        ' than testing EOF.
        L = LOF(1)

        ' Testujeme velkost suboru
        If ((L - spracovane) > blockSize) Then
            ' Only when strictly more than blockSize is left is the block cut at TrimIndex, with
            ' the left-trimmed tail returned in zvysok. For example, with 1000 in the file, 0
            ' consumed and block 300, 300 are read and spracovane becomes 300, so at least one
            ' character remains and EOF is not yet reached.
            nacitane = InputString(1, blockSize)
            spracovane += blockSize
            i1 = TrimIndex(nacitane)
            zvysok = LTrim(Microsoft.VisualBasic.Right(nacitane, Len(nacitane) - i1))
            nacitane = Microsoft.VisualBasic.Left(nacitane, i1)
        Else
            ' Otherwise everything left is read at once with no cut, so zvysok stays empty and
            ' EOF(1) becomes true, which ends the callers' loops.
            nacitane = InputString(1, L - spracovane)
            spracovane += (L - spracovane)
        End If

        PrecitajCast = nacitane
    End Function

    ' Zapis casti
    Public Sub ZapisCast(ByVal bookNo As Integer, ByRef nacitane As String, ByRef p As TiParams)
        ' Writes one book to <varname><two-digit bookNo>.txt, so book 3 goes to varname03.txt. The
        ' steps run in a fixed order: optional transliteration, then an optional info dialog, then
        ' the optional external generator, then optional removal of the text file.
        Dim help As String
        Dim tmp As String
        Dim lent As Long

        ' Empty text creates no file and runs nothing, so that book number simply produces no
        ' output.
        If (nacitane = "") Then Exit Sub

        help = p.varname & Format(bookNo, "00")
        FileOpen(2, help & ".txt", OpenMode.Output)

        If (p.latin) Then
            tmp = Latin(nacitane)
            Print(2, tmp)
            ' lent records the length actually written, which is after transliteration when that
            ' is on, and it is what InfoForm is given.
            lent = Len(tmp)
        Else
            Print(2, nacitane)
            lent = Len(nacitane)
        End If

        FileClose(2)

        If (p.m_edit) Then
            Dim showi As New InfoForm(bookNo, lent, help)
            showi.ShowDialog()
        End If

        If (p.run = True) Then
            Try
                If (p.picture) Then
                    ' Shell with Wait True blocks until the generator exits, so the cleanup after
                    ' it runs only once the generator is done. Double quotes are stripped from
                    ' p.desc so the quoted description argument is not ended early, and the book
                    ' number is appended to it.
                    Shell("ttebkgen -t """ & p.picname & """" & " " & """" & help & ".txt""" & " " & p.varname & Format(bookNo, "00") & " " & """" & Replace(p.desc, """", "") & " " & Format(bookNo, "00") & """", vbNormalFocus, True)
                Else
                    Shell("ttebkgen """ & help & ".txt""" & " " & p.varname & Format(bookNo, "00") & " " & """" & Replace(p.desc, """", "") & " " & Format(bookNo, "00") & """", vbNormalFocus, True)
                End If
                ' With urob True this removes the file named help plus the extension for
                ' p.c_model; when c_model is neither 1 nor 2, nothing is removed.
                ZmazKnihu(help, p.c_model, True)
                Application.DoEvents()
            Catch
                ' Any exception while starting the command shows this message, and End stops the
                ' whole application instead of going on to the next book.
                MsgBox("TTEBKGEN.EXE not found in PATH!", vbCritical, "TIeBookStudio")
                End
            End Try
        End If

        If (p.delete) Then
            Try
                ' A failed delete, for example of a file that is already gone, is ignored.
                Kill(help & ".txt")
            Catch
            End Try
        End If

    End Sub

    ' Kniha RAW
    Public Function ZmazKnihu(ByVal nazov As String, ByVal typ As Integer, ByVal urob As Boolean) As String
        ' Maps typ 1 to .89y and typ 2 to .9xy, and returns a batch "del" line for nazov with that
        ' extension, deleting the file too when urob is set; any other typ returns "" and touches
        ' nothing.
        Dim s1 As String

        ZmazKnihu = ""
        If (typ = 1) Then
            s1 = ".89y"
        ElseIf (typ = 2) Then
            s1 = ".9xy"
        Else
            Exit Function
        End If

        ZmazKnihu = "del " & nazov & s1
        If (urob) Then
            Try
                ' Delete errors are swallowed, so the returned command string does not show
                ' whether the file existed.
                Kill(nazov & s1)
            Catch
            End Try
        End If
    End Function

    ' Create build.bat latin
    Public Sub CreateMakefile(ByRef p As TiParams, ByVal books As Integer)
        ' Writes build.bat in the current directory with the same generator commands that
        ' ZapisCast runs, numbered 01 to books, each followed by its del line when c_model gives
        ' one.
        Dim i1 As Integer
        Dim s1 As String

        FileOpen(3, "build.bat", OpenMode.Output)
        PrintLine(3, "@ECHO OFF")
        PrintLine(3, "REM Makefile created by TIeBookStudio")
        PrintLine(3, "REM please visit http://calcbooks.example for more information")

        For i1 = 1 To books
            If Not p.picture Then
                PrintLine(3, "ttebkgen """ & p.varname & Format(i1, "00") & ".txt""" & " " & p.varname & Format(i1, "00") & " " & """" & Replace(p.desc, """", "") & " " & Format(i1, "00") & """")
            Else
                PrintLine(3, "ttebkgen -t """ & p.picname & """" & " " & """" & p.varname & Format(i1, "00") & ".txt""" & " " & p.varname & Format(i1, "00") & " " & """" & Replace(p.desc, """", "") & " " & Format(i1, "00") & """")
            End If
            ' urob False only builds the del text, and an empty result, from a c_model other than
            ' 1 or 2, adds no line.
            s1 = ZmazKnihu(p.varname & Format(i1, "00"), p.c_model, False)
            If (s1 <> "") Then
                PrintLine(3, s1)
            End If
        Next
        PrintLine(3, "@ECHO ON")
        FileClose(3)
    End Sub

    ' Prevod textu
    Public Function Preved(ByVal znak As String) As String
        ' Maps one character to ASCII text: listed Czech and Slovak letters lose their caron or
        ' ring. Lowercase ď, ľ, ĺ and ť also gain an apostrophe, which their uppercase forms do
        ' not, so the result can be two characters long.
        Dim s2 As String

        Select Case (znak)
            Case "č"
                s2 = "c"
            Case "Č"
                s2 = "C"
            Case "ď"
                s2 = "d'"
            Case "Ď"
                s2 = "D"
            Case "ě"
                s2 = "e"
            Case "Ě"
                s2 = "E"
            Case "ľ"
                s2 = "l'"
            Case "ĺ"
                s2 = "l'"
            Case "Ľ"
                s2 = "L"
            Case "ň"
                s2 = "n"
            Case "Ň"
                s2 = "N"
            Case "ř"
                s2 = "r"
            Case "Ř"
                s2 = "R"
            Case "š"
                s2 = "s"
            Case "Š"
                s2 = "S"
            Case "ť"
                s2 = "t'"
            Case "Ť"
                s2 = "T"
            Case "ů"
                s2 = "u"
            Case "Ů"
                s2 = "U"
            Case "ž"
                s2 = "z"
            Case "Ž"
                s2 = "Z"

            ' Typographic punctuation is turned into plain forms as well: the low opening quote
            ' becomes a double quote, the ellipsis becomes three dots and the en dash a hyphen.
            Case "„"
                s2 = """"
            Case "…"
                s2 = "..."
            Case "–"
                s2 = "-"

            Case Else
                ' Every other character, including ASCII and letters such as á that are not
                ' listed, passes through unchanged.
                s2 = znak
        End Select
        Preved = s2
    End Function

    Public Function Latin(ByRef s As String) As String
        Dim arr() As String
        Dim i1 As Long

        ' Splitting and rejoining on a single space keeps runs of spaces intact, since empty words
        ' come back as empty strings; the result equals running LatinWord on the whole text.
        arr = Split(s, " ")
        For i1 = 0 To arr.GetUpperBound(0)
            arr(i1) = LatinWord(arr(i1))
        Next
        Latin = Join(arr, " ")
    End Function

    Public Function LatinWord(ByRef s As String) As String
        Dim i1 As Integer
        Dim s1 As String

        s1 = ""
        ' Builds the result one character at a time through Preved, so the output can be longer
        ' than the input.
        For i1 = 1 To Len(s)
            s1 = s1 & Preved(Mid(s, i1, 1))
        Next
        LatinWord = s1
    End Function

    Public Function ProcessFile(ByVal nazov As String, ByRef p As TiParams) As Boolean
        ' Fixed-length mode: i1 counts pages within the current book and i2 the book number. Each
        ' loop reads about one page, joins pages with the split tag, and writes a book after
        ' p.parts pages or at end of file.
        Dim i1, i2 As Integer
        Dim lenght As Long
        Dim handled As Integer
        Dim tmp, zvysok, save, nacitane As String

        ' i1 vyjadruje cislo kapitoly
        ' i2 vyjadruje cislo knihy - intervale

        i1 = 1
        i2 = 1
        handled = 0
        ' Page length is the book size divided by the page count; size 60000 with 4 parts gives
        ' 15000 per page.
        lenght = Int(p.size / p.parts)

        tmp = ""
        zvysok = ""
        save = ""

        If (OtvorSubor(nazov) = False) Then
            ProcessFile = False
            Exit Function
        End If

        Do While (EOF(1) = False)
            ' Asking for the page length minus the carried tail keeps the tail plus the new text
            ' near lenght, because the tail is put in front of the new text below.
            nacitane = PrecitajCast(handled, lenght - Len(tmp), zvysok)

            If (i1 > 1) Then
                ' The split tag goes only between pages, so the first page of a book starts
                ' directly with its header.
                save &= CRLF & tagSplit & CRLF
            End If
            save = save & p.header & tmp & nacitane


            ' A book is flushed after p.parts pages or when the file is exhausted, so the last
            ' book may hold fewer pages.
            If (i1 >= p.parts Or EOF(1)) Then
                ZapisCast(i2, save, p)
                i2 += 1
                save = ""
                ' i1 is reset to 0 because the increment below makes it 1 for the next book's
                ' first page.
                i1 = 0
            End If

            i1 += 1
            tmp = zvysok
        Loop

        ' i2 already points one past the last book written, so i2 - 1 is the count handed to
        ' CreateMakefile.
        If (p.makefile And i2 > 0) Then
            CreateMakefile(p, i2 - 1)
        End If

        FileClose(1)
        ProcessFile = True
    End Function

    Public Function ProcessFile2(ByVal nazov As String, ByRef p As TiParams) As Boolean
        ' Chapter mode: each loop fills one book with up to p.size characters, keeps the complete
        ' chapters found by Rozdel, and carries any unfinished chapter and the read's cut-off tail
        ' into the next book.
        Dim i1 As Integer
        Dim handled As Integer
        Dim tmp, zvysok, save, zvysokCitania, zvysokKapitol As String

        ' i1 vyjadruje cislo knihy
        handled = 0
        i1 = 1

        zvysok = ""

        If (OtvorSubor(nazov) = False) Then
            ProcessFile2 = False
            Exit Function
        End If

        Do While (EOF(1) = False)
            ' The request is reduced by the carried text, so carry plus new text stays within
            ' p.size.
            tmp = PrecitajCast(handled, p.size - Len(zvysok), zvysokCitania)

            ' An empty read means the carried chapter text already fills the whole book size, so
            ' no progress is possible and the file is closed with an error.
            If (tmp = "") Then
                MsgBox("Chapter size si too big. Please increase eBook size.", vbCritical, "TIeBookStudio")
                ProcessFile2 = False
                ZatvorSubor(1)
                Exit Function
            End If

            Rozdel(zvysok & tmp, save, p, zvysokKapitol)

            If EOF(1) Then
                ' At end of file the leftover chapters are appended as their own page when this is
                ' the first book or the book already has content, and their marker lies within
                ' slimit. Otherwise the leftover is only length-split by RozdelKapitolu and joins
                ' the current page.
                If (((i1 = 1) Or (save <> "")) And (IsInRange(zvysokKapitol, p))) Then
                    save = save & tagSplit & CRLF & p.header & zvysokKapitol
                Else
                    save = save & RozdelKapitolu(zvysokKapitol, p)
                End If
            End If

            ' The header is prepended here because Rozdel adds headers only to the pages it starts
            ' itself.
            save = p.header & save
            ZapisCast(i1, save, p)
            i1 += 1
            save = ""
            ' Unfinished chapters go before the cut-off read tail, keeping the original text order
            ' for the next pass.
            zvysok = zvysokKapitol & zvysokCitania
        Loop

        If (p.makefile And i1 > 0) Then
            CreateMakefile(p, i1 - 1)
        End If

        FileClose(1)
        ProcessFile2 = True
    End Function

    ' Rozdelovace
    Public Function Rozdel(ByRef retazec As String, ByRef vystup As String, ByRef p As TiParams, ByRef zvysok As String) As Integer
        ' Splits text at chapter markers p.sstring, returns in vystup the text before the first
        ' marker plus complete chapters, each starting its own page, and returns in zvysok the
        ' chapters that are kept for later. The result is the number of pieces. For "Intro\r\nCh1
        ' a\r\nCh2 b" with marker "Ch" and join off, vystup is the intro plus a split page "Ch1
        ' a\r\n", and zvysok is "Ch2 b".
        Dim tmp As String
        Dim pole() As String
        Dim i1, pocet As Integer

        tmp = ""

        ' Split removes the markers; UpravRiadky puts each marker back at the front of the piece
        ' that follows it.
        pole = Split(retazec, p.sstring)
        UpravRiadky(pole, p)
        tmp = pole(0)


        ' Lead-in text with no line break, such as a lone title, is merged into the first chapter
        ' instead of standing alone.
        If InStr(tmp, CRLF) = 0 And pole.GetUpperBound(0) > 0 Then
            pole(1) = tmp & pole(1)
            tmp = ""
        End If
        pocet = 1

        ' pocet ends as the highest index whose piece qualifies as a page start, and stays 1 if
        ' none does. Pieces from pocet on are held back, since the last qualifying chapter may
        ' have been cut short by the read.
        For i1 = 1 To pole.GetUpperBound(0)
            If Not ((tmp = "" And i1 = 1) Or Not (IsInRange(pole(i1), p)) Or (p.join And i1 = 1)) Then
                pocet = i1
            End If
        Next

        For i1 = 1 To pocet - 1
            ' A piece starts a new page only if its marker is within slimit, and the first piece
            ' does not when there is no lead-in text or join is set; other pieces stay on the
            ' previous page.
            If Not ((tmp = "" And i1 = 1) Or Not (IsInRange(pole(i1), p)) Or (p.join And i1 = 1)) Then
                pole(i1) = tagSplit & CRLF & p.header & pole(i1)
            End If
        Next

        For i1 = 1 To pocet - 1
            ' Each kept chapter is also length-split by RozdelKapitolu when split is on.
            tmp = tmp & RozdelKapitolu(pole(i1), p)
        Next

        zvysok = ""
        For i1 = pocet To pole.GetUpperBound(0)
            ' The held-back pieces are joined again unchanged; their markers were already restored
            ' by UpravRiadky.
            zvysok = zvysok & pole(i1)
        Next

        vystup = tmp
        Rozdel = pole.GetUpperBound(0) + 1
    End Function

    Public Function RozdelKapitolu(ByRef s As String, ByRef p As TiParams) As String
        ' When split is on and s is longer than l_limit, inserts page breaks with headers so that
        ' each piece is at most l_limit characters, each ending at a sentence boundary by
        ' TrimIndex; otherwise s is returned as is.
        Dim dlzka, i1 As Long
        Dim pocet, cast As Integer
        Dim tmp As String

        tmp = ""
        dlzka = Len(s)
        If (p.split) And (dlzka > l_limit) Then
            ' The number of pieces is rounded up, so 130000 characters give 130000 \ 63000 = 2,
            ' plus 1 for the remainder, giving 3 pieces and so 2 cuts.
            pocet = dlzka \ l_limit
            If ((dlzka Mod l_limit) <> 0) Then pocet += 1
            With p
                i1 = 1
                For cast = 1 To pocet - 1
                    ' TrimIndex on the next window of l_limit characters picks the cut, so each
                    ' piece can be shorter than l_limit, and i1 advances by exactly the length
                    ' taken.
                    Dim i2 As Long = TrimIndex(Mid(s, i1, l_limit))

                    tmp = tmp & Mid(s, i1, i2) & CRLF & tagSplit & CRLF & .header
                    i1 += i2
                Next
                If (i1 <= dlzka) Then
                    ' Whatever follows the last cut is appended without a trailing split tag.
                    tmp &= Mid(s, i1, dlzka - i1 + 1)
                End If
            End With
            RozdelKapitolu = tmp
        Else
            RozdelKapitolu = s
        End If
    End Function

    ''' <summary>
    ''' Moves the start of each marker's line into the next piece so a whole heading line stays with
    ''' its chapter, and restores the marker that Split removed. For "x\r\nTitle " followed by the
    ''' marker, "Title " is moved into the next piece ahead of the marker.
    ''' </summary>
    Public Sub UpravRiadky(ByRef mySArray() As String, ByRef p As TiParams)
        Dim i1 As Integer
        Dim i2 As Long
        Dim tmp As String

        For i1 = 0 To mySArray.GetUpperBound(0) - 1
            i2 = InStrRev(mySArray(i1), CRLF)
            ' A piece with no line break, or one ending in CRLF, contributes nothing to the next
            ' line, so only the marker is restored.
            If (i2 = 0) Then
                mySArray(i1 + 1) = p.sstring & mySArray(i1 + 1)
            ElseIf ((i2 = Len(mySArray(i1)) - 1)) Then
                mySArray(i1 + 1) = p.sstring & mySArray(i1 + 1)
            Else
                ' i2 is the CR position, so the text after CRLF starts at i2 + 2 and the kept part
                ' ends at LF, i2 + 1.
                tmp = Microsoft.VisualBasic.Right(mySArray(i1), Len(mySArray(i1)) - i2 - 1)
                mySArray(i1) = Microsoft.VisualBasic.Left(mySArray(i1), i2 + 1)
                mySArray(i1 + 1) = tmp & p.sstring & mySArray(i1 + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the first marker in s ends within the first p.slimit characters. For a marker of 7
    ''' characters found at position 3, the end is 3+7-1 = 9. With no marker, InStr gives 0 and the
    ''' test compares Len(marker) - 1 with slimit.
    ''' </summary>
    Public Function IsInRange(ByRef s As String, ByVal p As TiParams) As Boolean
        Dim v As Long
        v = InStr(s, p.sstring) + Len(p.sstring) - 1
        If (v <= p.slimit) Then
            IsInRange = True
        Else
            IsInRange = False
        End If
    End Function

' CONFIG FILE

    Public Sub SaveConfig(ByRef p As TiParams)
        ' Builds the XML text by hand from 0 or 1 flags and the c_model number; only these flags
        ' and c_model are stored.
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim info As String = ""

        info = "<config>"
        If p.latin Then
            info &= WParam("latin", "1")
        Else
            info &= WParam("latin", "0")
        End If

        If p.join Then
            info &= WParam("join_title", "1")
        Else
            info &= WParam("join_title", "0")
        End If

        If p.run Then
            info &= WParam("run_ttebkgen", "1")
        Else
            info &= WParam("run_ttebkgen", "0")
        End If

        If p.delete Then
            info &= WParam("delete_temp", "1")
        Else
            info &= WParam("delete_temp", "0")
        End If

        If p.makefile Then
            info &= WParam("makefile", "1")
        Else
            info &= WParam("makefile", "0")
        End If

        If p.t_line Then
            info &= WParam("t_line", "1")
        Else
            info &= WParam("t_line", "0")
        End If

        If p.t_space Then
            info &= WParam("t_space", "1")
        Else
            info &= WParam("t_space", "0")
        End If

        If p.t_double Then
            info &= WParam("t_double", "1")
        Else
            info &= WParam("t_double", "0")
        End If

        If p.split Then
            info &= WParam("split", "1")
        Else
            info &= WParam("split", "0")
        End If

        If p.m_edit Then
            info &= WParam("m_edit", "1")
        Else
            info &= WParam("m_edit", "0")
        End If

        info &= WParam("c_model", Trim(Str(p.c_model)))

        info &= "</config>"
        ' Parsing with LoadXml before saving means a malformed string throws here, outside the
        ' Try.
        xmlDoc.LoadXml(info)
        Try
            ' Failure to write the file, for example in a read-only folder, is silently ignored.
            xmlDoc.Save(Application.StartupPath & "\TIeBookStudio.xml")
        Catch
        End Try
    End Sub

    Public Sub LoadConfig(ByRef p As TiParams)
        ' Reads the flags from the XML file beside the executable, and uses ConfigDefault when the
        ' file cannot be loaded.
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim info As String

        ' With no resolver, external resources referenced by the file are not fetched while
        ' loading.
        xmlDoc.XmlResolver = Nothing
        Try
            xmlDoc.Load(Application.StartupPath & "\TIeBookStudio.xml")
        Catch
            ' Any load error means defaults, and then the rest of the parsing is skipped.
            ConfigDefault(p)
            Exit Sub
        End Try
        Dim XPN As System.Xml.XPath.XPathNavigator
        XPN = xmlDoc.CreateNavigator()

        info = RParam(XPN, "config/latin")
        ' Flags that default off become true only for an exact "1", and flags that default on
        ' become false only for "0", so any other value keeps the same default that ConfigDefault
        ' sets.
        If Trim(info) = "1" Then
            p.latin = True
        Else
            p.latin = False
        End If

        info = RParam(XPN, "config/join_title")
        If Trim(info) = "0" Then
            p.join = False
        Else
            p.join = True
        End If

        info = RParam(XPN, "config/run_ttebkgen")
        If Trim(info) = "0" Then
            p.run = False
        Else
            p.run = True
        End If

        info = RParam(XPN, "config/delete_temp")
        If Trim(info) = "0" Then
            p.delete = False
        Else
            p.delete = True
        End If

        info = RParam(XPN, "config/makefile")
        If Trim(info) = "1" Then
            p.makefile = True
        Else
            p.makefile = False
        End If

        info = RParam(XPN, "config/t_line")
        If Trim(info) = "1" Then
            p.t_line = True
        Else
            p.t_line = False
        End If

        info = RParam(XPN, "config/t_space")
        If Trim(info) = "0" Then
            p.t_space = False
        Else
            p.t_space = True
        End If

        info = RParam(XPN, "config/t_double")
        If Trim(info) = "1" Then
            p.t_double = True
        Else
            p.t_double = False
        End If

        info = RParam(XPN, "config/split")
        If Trim(info) = "0" Then
            p.split = False
        Else
            p.split = True
        End If

        info = RParam(XPN, "config/m_edit")
        If Trim(info) = "1" Then
            p.m_edit = True
        Else
            p.m_edit = False
        End If

        info = RParam(XPN, "config/c_model")
        ' c_model accepts only 1 or 2, and any other value becomes 0, for which ZmazKnihu neither
        ' builds nor runs a delete.
        If Trim(info) = "1" Then
            p.c_model = 1
        ElseIf Trim(info) = "2" Then
            p.c_model = 2
        Else
            p.c_model = 0
        End If
    End Sub

    Public Function WParam(ByVal desc As String, ByVal value As String) As String
        ' Wraps value in an element named desc, so WParam("latin", "1") gives <latin>1</latin>.
        WParam = "<" & desc & ">" & value & "</" & desc & ">"
    End Function

    Public Function RParam(ByRef nav As System.Xml.XPath.XPathNavigator, ByVal s As String) As String
        Dim Iter As System.Xml.XPath.XPathNodeIterator
        ' Returns the string value of the first node that matches the XPath s, relative to nav.
        Iter = nav.Select(s)
        Iter.MoveNext()
        RParam = Iter.Current.Value
    End Function

    Public Sub ConfigDefault(ByRef p As TiParams)
        ' Sets only the option flags, leaving c_model and all other fields of p as they were.
        p.latin = False
        p.join = True
        p.split = True
        p.run = True
        p.delete = True
        p.makefile = False
        p.t_line = False
        p.t_space = True
        p.t_double = False
    End Sub

End Module
