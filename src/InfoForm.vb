' Shows details of one eBook, passed to the constructor and stored in fields that the Load handler
' writes into labels. The Notepad button opens the book's base name plus ".txt" and waits until
' Notepad closes.
Partial Public Class InfoForm

    Public Sub New(ByVal lbookno As Integer, ByVal lbooksize As Long, ByVal lbookname As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ibookno = lbookno
        ibooksize = lbooksize
        ibookname = lbookname
    End Sub

    Dim ibookno As Integer
    Dim ibooksize As Long
    Dim ibookname As String

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblBookName.Text = "eBook filename: " & ibookname & ".txt"
        ' Str puts a leading space before non-negative numbers, so 12 shows as "eBook number:
        ' 12".
        lblBookNo.Text = "eBook number: " & Str(ibookno)
        lblBookSize.Text = "eBook size: " & Str(ibooksize) & " characters"
    End Sub

    Private Sub btnNotepad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotepad.Click
        ' Lets pending window messages run before Shell blocks this thread.
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The quotes keep a filename containing spaces as one argument, and True makes Shell
            ' wait until Notepad exits.
            Shell("notepad " & Chr(34) & ibookname & ".txt" & Chr(34), AppWinStyle.NormalFocus, True)
        Catch
            ' After the message box, End stops the whole application, not just this form.
            MsgBox("Notepad not found!", vbCritical, "TIeBookStudio")
            End
        End Try
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
