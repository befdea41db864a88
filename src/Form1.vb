''' <summary>
''' Windows form that collects conversion and search settings from its controls into a TiParams
''' record and passes that record to the Subor module. On load, saved options are read back through
''' Subor.LoadConfig; on close, SetParameters captures the current controls and Subor.SaveConfig
''' stores them. The Create and Search buttons each build a fresh TiParams with SetParameters, then
''' set size from their own scroll bar before calling ProcessFile or ProcessFile2. The scroll
''' handlers keep the size, part-count and per-part average labels current, and CheckLimit enables
''' or disables Create based on that average.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Variables
    ' ---------
    Dim clrPart As Color
    ' ---------

    ' ** Methods **

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the checkboxes, the edit menu item and the calculator choice are restored from
        ' config; the three scroll bars keep their designer values.
        Dim config As New TiParams
        Subor.LoadConfig(config)
        If config.latin = True Then chkLatin.Checked = True Else chkLatin.Checked = False
        If config.join = True Then chkJoin.Checked = True Else chkJoin.Checked = False
        If config.run = True Then chkRun.Checked = True Else chkRun.Checked = False
        If config.delete = True Then chkDelete.Checked = True Else chkDelete.Checked = False
        If config.makefile = True Then chkMakefile.Checked = True Else chkMakefile.Checked = False
        If config.t_line = True Then chkLine.Checked = True Else chkLine.Checked = False
        If config.t_space = True Then chkSpace.Checked = True Else chkSpace.Checked = False
        If config.t_double = True Then chkDouble.Checked = True Else chkDouble.Checked = False
        If config.split = True Then chkSplit.Checked = True Else chkSplit.Checked = False
        ' m_edit is tested against zero here, while SetParameters stores mnuEdit.Checked into it,
        ' so True reads back as nonzero.
        If config.m_edit <> 0 Then mnuEdit.Checked = True Else mnuEdit.Checked = False
        ' c_model must be a valid index into cmbCalc's items, otherwise setting SelectedIndex
        ' throws.
        cmbCalc.SelectedIndex = config.c_model
        ' The designer color is captured so that CheckLimit can restore it after turning the label
        ' red.
        clrPart = lblAvg.ForeColor
        lblSize.Text = Str(hsbSize.Value) & " B"
        lblSize2.Text = Str(hsbSize2.Value) & " B"
        lblParts.Text = Str(hsbParts.Value)
        ' Int truncates the quotient, for example 100000 bytes over 3 parts gives 33333.33, shown
        ' as 33333 chars/part.
        lblAvg.Text = Str(Int(hsbSize.Value / hsbParts.Value)) & " chars/part"
    End Sub


    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim params As New TiParams
        ' SetParameters fills every field except size, which Create takes from hsbSize and Search
        ' takes from hsbSize2.
        SetParameters(params)
        params.size = hsbSize.Value
        ' The processing call runs synchronously on the UI thread, so the button stays disabled
        ' until it returns.
        btnCreate.Enabled = False
        ' Spustime spracovanie
        Subor.ProcessFile(txtVstup.Text, params)
        btnCreate.Enabled = True
    End Sub


    ''' <summary>
    ''' Blocks Create when a part would exceed 63000 characters, for example 130000 over 2 parts
    ''' gives 65000 (red, disabled) while 3 parts gives 43333 (normal, enabled).
    ''' </summary>
    Private Sub CheckLimit()
        ' Kontrola maximalneho limitu pre TI rutiny
        If Int(hsbSize.Value / hsbParts.Value) > 63000 Then
            lblAvg.ForeColor = Color.Red
            btnCreate.Enabled = False
        Else
            lblAvg.ForeColor = clrPart
            btnCreate.Enabled = True
        End If
    End Sub


    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' Browse button
        OpenFileDialog1.DefaultExt = "txt"
        OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
        If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
            txtVstup.Text = OpenFileDialog1.FileName
        End If
    End Sub


    Private Sub chkPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPicture.CheckedChanged
        ' txtPicture is only editable when chkPicture is checked, but SetParameters copies its
        ' text either way.
        If chkPicture.Checked = True Then txtPicture.Enabled = True Else txtPicture.Enabled = False
    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim params As New TiParams
        SetParameters(params)
        params.size = hsbSize2.Value
        btnSearch.Enabled = False
        Subor.ProcessFile2(txtVstup.Text, params)
        btnSearch.Enabled = True
    End Sub


    ''' <summary>
    ''' Uses the same average formula as Form1_Load, then rechecks the limit because the size
    ''' changed.
    ''' </summary>
    Private Sub hsbSize_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbSize.Scroll
        lblSize.Text = Str(hsbSize.Value) & " B"
        lblAvg.Text = Str(Int(hsbSize.Value / hsbParts.Value)) & " chars/part"
        ' Kontrola
        CheckLimit()
    End Sub


    ''' <summary>
    ''' Changing the part count also changes the average, so the limit is rechecked here too.
    ''' </summary>
    Private Sub hsbParts_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbParts.Scroll
        lblParts.Text = Str(hsbParts.Value)
        lblAvg.Text = Str(Int(hsbSize.Value / hsbParts.Value)) & " chars/part"
        ' Kontrola
        CheckLimit()
    End Sub


    Private Sub hsbSize2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsbSize2.Scroll
        lblSize2.Text = Str(hsbSize2.Value) & " B"
    End Sub


    Private Sub nudSLimit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSLimit.ValueChanged
        ' Keeps the limit at least as large as the search string. Assigning Value raises this
        ' event again, but the second pass finds them equal and stops.
        If Len(txtString.Text) > nudSLimit.Value Then nudSLimit.Value = Len(txtString.Text)
    End Sub

    ''' <summary>
    ''' Called before create, search and save, so any new TiParams field has to be copied here for
    ''' all three to see it.
    ''' </summary>
    Private Sub SetParameters(ByRef p As TiParams)
        ' Kompilacny control
        p.inputfile = txtVstup.Text
        p.parts = hsbParts.Value
        p.varname = txtVarName.Text
        p.desc = txtDesc.Text
        ' The header is built from the same three option flags that are also stored one by one
        ' below.
        p.header = Subor.CreateHeader(chkLine.Checked, chkSpace.Checked, chkDouble.Checked)
        p.picture = chkPicture.Checked
        p.picname = txtPicture.Text
        p.latin = chkLatin.Checked
        ' Run control
        p.run = chkRun.Checked
        p.delete = chkDelete.Checked
        ' Hladanie
        p.sstring = txtString.Text
        p.slimit = nudSLimit.Value
        p.join = chkJoin.Checked
        ' Misc
        p.split = chkSplit.Checked
        p.makefile = chkMakefile.Checked
        ' Options
        p.t_line = chkLine.Checked
        p.t_space = chkSpace.Checked
        p.t_double = chkDouble.Checked
        ' Calculator
        p.c_model = cmbCalc.SelectedIndex
        ' Editbefore
        p.m_edit = mnuEdit.Checked

    End Sub

    Private Sub lnkAutoSize_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAutoSize.LinkClicked
        ' Automaticka zmena dlzky
        Dim delka As Long
        ' The limit is set to the string length but never below 5.
        delka = Len(txtString.Text)

        If delka >= 5 Then
            nudSLimit.Value = delka
        Else
            nudSLimit.Value = 5
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved from the controls on every close, and size is left unset in this record.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim params As New TiParams
        SetParameters(params)
        Subor.SaveConfig(params)
    End Sub

    ''' <summary>
    ''' Restores the default option checkboxes, where only the space option is on.
    ''' </summary>
    Private Sub lnkOReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOReset.LinkClicked
        chkLatin.Checked = False
        chkLine.Checked = False
        chkSpace.Checked = True
        chkDouble.Checked = False
    End Sub

    ''' <summary>
    ''' Restores the default run options: run and delete on, makefile off.
    ''' </summary>
    Private Sub lnkMReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMReset.LinkClicked
        chkRun.Checked = True
        chkDelete.Checked = True
        chkMakefile.Checked = False
    End Sub

    Private Sub txtString_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtString.Leave
        Dim delka As Long
        delka = Len(txtString.Text)
        ' The raise on leaving the box happens only when the string is at least 5 characters long.
        If (nudSLimit.Value < delka) And (delka >= 5) Then
            nudSLimit.Value = delka
        End If
    End Sub

    Private Sub txtString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtString.TextChanged
        Dim delka As Long
        delka = Len(txtString.Text)
        ' An empty search string disables Search, and any non-empty text enables it again.
        If delka = 0 Then
            btnSearch.Enabled = False
        ElseIf (btnSearch.Enabled = False) Then
            btnSearch.Enabled = True
        End If
        If delka > nudSLimit.Value Then
            nudSLimit.Value = delka
        End If
    End Sub

    Private Sub mAboutForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mAboutForm.Click
        Dim aboutbox As New AboutForm
        aboutbox.ShowDialog()
    End Sub

    Private Sub mExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mExit.Click
        Me.Close()
    End Sub

    Private Sub lnkAS5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAS5.LinkClicked
        Dim l As Long
        l = Len(txtString.Text)
        ' Adds 5 to the string length but caps the result at 50, for example 42 gives 47 while 46
        ' gives 50.
        If (l + 5) <= 50 Then
            nudSLimit.Value = l + 5
        Else
            nudSLimit.Value = 50
        End If
    End Sub

    Private Sub lnkAS10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAS10.LinkClicked
        Dim l As Long
        l = Len(txtString.Text)
        ' Same as the +5 link with a margin of 10, for example 38 gives 48 while 41 gives 50.
        If (l + 10) <= 50 Then
            nudSLimit.Value = l + 10
        Else
            nudSLimit.Value = 50
        End If
    End Sub

    Private Sub cnkCReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cnkCReset.LinkClicked
        ' Restores the first calculator model in the list.
        cmbCalc.SelectedIndex = 0
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' EditBefore Zapinanie a vypinanie checked propertyack
        mnuEdit.Checked = Not mnuEdit.Checked
    End Sub

    Private Sub mnuUnconvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnconvert.Click
        ' Spracovanie eBooku -unconvert
        If (UnconvertDialog.ShowDialog() = DialogResult.OK) Then
            Dim inputF As String
            inputF = UnconvertDialog.FileName
            ' Lets the form repaint after the dialog closes, before Shell blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
            Try
                ' The paths are quoted so that spaces survive, and Wait=True blocks until ttunebk
                ' exits. The output file is the input name with .txt appended, for example book.x
                ' becomes book.x.txt.
                Shell("ttunebk.exe " & Chr(34) & inputF & Chr(34) & " " & Chr(34) & inputF & ".txt" & Chr(34), AppWinStyle.NormalFocus, True)
            Catch
                ' Shell throws when the executable cannot be found. The End that follows stops the
                ' program at once, so Form1_Closed does not run and the settings are not saved.
                MsgBox("TTUNEBK.EXE not found in PATH!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "TIeBookStudio")
                End
            End Try
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
End Class
