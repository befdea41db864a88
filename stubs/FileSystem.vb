' Stand-in for the members of Microsoft.VisualBasic's file I/O that Subor calls. Mono's run-time
' reads and writes Input and Output files in UTF-8, while the Windows run-time uses the ANSI code
' page, one byte a character, and Subor rests on that: PrecitajCast sets LOF in bytes against the
' characters read, and the Latin option rewrites Windows-1250 letters. This module lies in the
' program's root namespace, so Subor's unqualified calls reach it before Microsoft.VisualBasic's.
Module FileSystem

    Private ReadOnly readers As New Dictionary(Of Integer, IO.StreamReader)
    Private ReadOnly writers As New Dictionary(Of Integer, IO.StreamWriter)

    ' The ANSI code page of the current culture, as Mono's run-time chooses it.
    Private Function Ansi() As Text.Encoding
        Return Text.Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage)
    End Function

    Public Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode, Optional ByVal Access As OpenAccess = OpenAccess.Default, Optional ByVal Share As OpenShare = OpenShare.Default)
        If Mode = OpenMode.Input Then
            readers.Add(FileNumber, New IO.StreamReader(New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read), Ansi(), False))
        Else
            writers.Add(FileNumber, New IO.StreamWriter(FileName, False, Ansi()))
        End If
    End Sub

    Public Sub FileClose(ByVal FileNumber As Integer)
        If readers.ContainsKey(FileNumber) Then readers(FileNumber).Close()
        If writers.ContainsKey(FileNumber) Then writers(FileNumber).Close()
        readers.Remove(FileNumber)
        writers.Remove(FileNumber)
    End Sub

    Public Function EOF(ByVal FileNumber As Integer) As Boolean
        Return readers(FileNumber).EndOfStream
    End Function

    Public Function LOF(ByVal FileNumber As Integer) As Long
        Return readers(FileNumber).BaseStream.Length
    End Function

    Public Function InputString(ByVal FileNumber As Integer, ByVal CharCount As Integer) As String
        Dim buffer(CharCount - 1) As Char
        Return New String(buffer, 0, readers(FileNumber).ReadBlock(buffer, 0, CharCount))
    End Function

    Public Sub Print(ByVal FileNumber As Integer, ByVal Output As String)
        writers(FileNumber).Write(Output)
    End Sub

    ' Lines end in CR LF, as the Windows run-time writes them.
    Public Sub PrintLine(ByVal FileNumber As Integer, ByVal Output As String)
        writers(FileNumber).Write(Output & vbCrLf)
    End Sub

End Module
