Partial Public Class InfoForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblBookSize = New System.Windows.Forms.Label
        Me.lblBookName = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnNotepad = New System.Windows.Forms.Button
        Me.lblBookNo = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblBookName
        '
        Me.lblBookName.Location = New System.Drawing.Point(64, 8)
        Me.lblBookName.Name = "lblBookName"
        Me.lblBookName.Size = New System.Drawing.Size(224, 16)
        Me.lblBookName.TabIndex = 1
        '
        'lblBookNo
        '
        Me.lblBookNo.Location = New System.Drawing.Point(64, 28)
        Me.lblBookNo.Name = "lblBookNo"
        Me.lblBookNo.Size = New System.Drawing.Size(224, 16)
        Me.lblBookNo.TabIndex = 2
        '
        'lblBookSize
        '
        Me.lblBookSize.Location = New System.Drawing.Point(64, 48)
        Me.lblBookSize.Name = "lblBookSize"
        Me.lblBookSize.Size = New System.Drawing.Size(224, 16)
        Me.lblBookSize.TabIndex = 3
        '
        'btnNotepad
        '
        Me.btnNotepad.Location = New System.Drawing.Point(120, 76)
        Me.btnNotepad.Name = "btnNotepad"
        Me.btnNotepad.Size = New System.Drawing.Size(80, 24)
        Me.btnNotepad.TabIndex = 4
        Me.btnNotepad.Text = "Notepad"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(208, 76)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'InfoForm
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 108)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnNotepad, Me.lblBookSize, Me.lblBookNo, Me.lblBookName, Me.PictureBox1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TIeBookStudio"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblBookSize As System.Windows.Forms.Label
    Friend WithEvents lblBookName As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnNotepad As System.Windows.Forms.Button
    Friend WithEvents lblBookNo As System.Windows.Forms.Label

End Class
