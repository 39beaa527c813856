<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbbreviations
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

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lstAbbreviation As System.Windows.Forms.ListBox
    Friend WithEvents grpAbbreviation As System.Windows.Forms.GroupBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents ieText As System.Windows.Forms.RichTextBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents cbCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblEngineType As System.Windows.Forms.Label
    Friend WithEvents cbEngineType As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbbreviations))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblText = New System.Windows.Forms.Label
        Me.cbCaseSensitive = New System.Windows.Forms.CheckBox
        Me.lstAbbreviation = New System.Windows.Forms.ListBox
        Me.grpAbbreviation = New System.Windows.Forms.GroupBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.ieText = New System.Windows.Forms.RichTextBox
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblEngineType = New System.Windows.Forms.Label
        Me.cbEngineType = New System.Windows.Forms.ComboBox
        Me.grpAbbreviation.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(376, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(184, 208)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 23)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "&Save"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(280, 208)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 23)
        Me.btnPreview.TabIndex = 9
        Me.btnPreview.Text = "&Preview"
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(184, 80)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(100, 16)
        Me.lblText.TabIndex = 5
        Me.lblText.Text = "Text to speak:"
        '
        'cbCaseSensitive
        '
        Me.cbCaseSensitive.Location = New System.Drawing.Point(264, 176)
        Me.cbCaseSensitive.Name = "cbCaseSensitive"
        Me.cbCaseSensitive.TabIndex = 7
        Me.cbCaseSensitive.Text = "Case Sensitive"
        '
        'lstAbbreviation
        '
        Me.lstAbbreviation.AccessibleDescription = "."
        Me.lstAbbreviation.Location = New System.Drawing.Point(8, 16)
        Me.lstAbbreviation.Name = "lstAbbreviation"
        Me.lstAbbreviation.Size = New System.Drawing.Size(152, 173)
        Me.lstAbbreviation.TabIndex = 0
        '
        'grpAbbreviation
        '
        Me.grpAbbreviation.Controls.Add(Me.btnDelete)
        Me.grpAbbreviation.Controls.Add(Me.btnNew)
        Me.grpAbbreviation.Controls.Add(Me.lstAbbreviation)
        Me.grpAbbreviation.Location = New System.Drawing.Point(8, 40)
        Me.grpAbbreviation.Name = "grpAbbreviation"
        Me.grpAbbreviation.Size = New System.Drawing.Size(168, 232)
        Me.grpAbbreviation.TabIndex = 2
        Me.grpAbbreviation.TabStop = False
        Me.grpAbbreviation.Text = "Abbreviation"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(88, 200)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(8, 200)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&New"
        '
        'ieText
        '
        Me.ieText.Location = New System.Drawing.Point(184, 96)
        Me.ieText.Name = "ieText"
        Me.ieText.Size = New System.Drawing.Size(264, 80)
        Me.ieText.TabIndex = 6
        Me.ieText.Text = ""
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.Location = New System.Drawing.Point(184, 48)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(72, 24)
        Me.lblAbbreviation.TabIndex = 3
        Me.lblAbbreviation.Text = "Abbreviation:"
        Me.lblAbbreviation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(256, 48)
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(192, 20)
        Me.txtAbbreviation.TabIndex = 4
        Me.txtAbbreviation.Text = ""
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(184, 240)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(264, 23)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "E&xit"
        '
        'lblEngineType
        '
        Me.lblEngineType.Location = New System.Drawing.Point(8, 8)
        Me.lblEngineType.Name = "lblEngineType"
        Me.lblEngineType.Size = New System.Drawing.Size(72, 24)
        Me.lblEngineType.TabIndex = 0
        Me.lblEngineType.Text = "Voice Type:"
        Me.lblEngineType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbEngineType
        '
        Me.cbEngineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEngineType.Location = New System.Drawing.Point(80, 8)
        Me.cbEngineType.Name = "cbEngineType"
        Me.cbEngineType.Size = New System.Drawing.Size(368, 21)
        Me.cbEngineType.Sorted = True
        Me.cbEngineType.TabIndex = 1
        '
        'frmAbbreviations
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 280)
        Me.Controls.Add(Me.cbEngineType)
        Me.Controls.Add(Me.lblEngineType)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.ieText)
        Me.Controls.Add(Me.cbCaseSensitive)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpAbbreviation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbbreviations"
        Me.Text = "Configure Abbreviations/Pronunciations"
        Me.grpAbbreviation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
