Partial Class frmSketchPad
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
    Friend WithEvents ipCanvas As Microsoft.Ink.InkPicture
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnErase As System.Windows.Forms.Button
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents btnBlue As System.Windows.Forms.Button
    Friend WithEvents btnRed As System.Windows.Forms.Button
    Friend WithEvents btnGreen As System.Windows.Forms.Button
    Friend WithEvents btnBlack As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnHighlight As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSketchPad))
        Me.ipCanvas = New Microsoft.Ink.InkPicture
        Me.btnWrite = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnErase = New System.Windows.Forms.Button
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.btnBlack = New System.Windows.Forms.Button
        Me.btnGreen = New System.Windows.Forms.Button
        Me.btnRed = New System.Windows.Forms.Button
        Me.btnBlue = New System.Windows.Forms.Button
        Me.btnHighlight = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ipCanvas
        '
        Me.ipCanvas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ipCanvas.BackColor = System.Drawing.SystemColors.Window
        Me.ipCanvas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipCanvas.Location = New System.Drawing.Point(96, 8)
        Me.ipCanvas.MarginX = -2147483648
        Me.ipCanvas.MarginY = -2147483648
        Me.ipCanvas.Name = "ipCanvas"
        Me.ipCanvas.Size = New System.Drawing.Size(560, 456)
        Me.ipCanvas.TabIndex = 0
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(8, 40)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.TabIndex = 1
        Me.btnWrite.Text = "Write"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(8, 8)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        '
        'btnExit
        '
        Me.btnExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(8, 440)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        '
        'btnErase
        '
        Me.btnErase.Location = New System.Drawing.Point(8, 104)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.TabIndex = 4
        Me.btnErase.Text = "Erase"
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "E&xit Window"
        '
        'btnBlack
        '
        Me.btnBlack.BackColor = System.Drawing.Color.Black
        Me.btnBlack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBlack.Location = New System.Drawing.Point(8, 136)
        Me.btnBlack.Name = "btnBlack"
        Me.btnBlack.Size = New System.Drawing.Size(32, 32)
        Me.btnBlack.TabIndex = 5
        '
        'btnGreen
        '
        Me.btnGreen.BackColor = System.Drawing.Color.Green
        Me.btnGreen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGreen.Location = New System.Drawing.Point(48, 176)
        Me.btnGreen.Name = "btnGreen"
        Me.btnGreen.Size = New System.Drawing.Size(32, 32)
        Me.btnGreen.TabIndex = 9
        '
        'btnRed
        '
        Me.btnRed.BackColor = System.Drawing.Color.Red
        Me.btnRed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRed.Location = New System.Drawing.Point(8, 176)
        Me.btnRed.Name = "btnRed"
        Me.btnRed.Size = New System.Drawing.Size(32, 32)
        Me.btnRed.TabIndex = 10
        '
        'btnBlue
        '
        Me.btnBlue.BackColor = System.Drawing.Color.Blue
        Me.btnBlue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBlue.Location = New System.Drawing.Point(48, 136)
        Me.btnBlue.Name = "btnBlue"
        Me.btnBlue.Size = New System.Drawing.Size(32, 32)
        Me.btnBlue.TabIndex = 11
        '
        'btnHighlight
        '
        Me.btnHighlight.Location = New System.Drawing.Point(8, 72)
        Me.btnHighlight.Name = "btnHighlight"
        Me.btnHighlight.TabIndex = 13
        Me.btnHighlight.Text = "Highlight"
        '
        'frmSketchPad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(664, 470)
        Me.Controls.Add(Me.btnHighlight)
        Me.Controls.Add(Me.btnBlue)
        Me.Controls.Add(Me.btnRed)
        Me.Controls.Add(Me.btnGreen)
        Me.Controls.Add(Me.btnBlack)
        Me.Controls.Add(Me.btnErase)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.ipCanvas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "frmSketchPad"
        Me.Text = "JTalk: Sketch Pad"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
