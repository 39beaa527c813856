Partial Public Class frmConfigButton
    Inherits System.Windows.Forms.Form
    'Basic Windowns Form stuff

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents lblArguments As System.Windows.Forms.Label
    Friend WithEvents lblCommand As System.Windows.Forms.Label
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents cbCommand As System.Windows.Forms.ComboBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents txtSpeech As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fdFont As System.Windows.Forms.FontDialog
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ofdImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblTooltip As System.Windows.Forms.Label
    Friend WithEvents txtTooltip As System.Windows.Forms.TextBox
    Friend WithEvents btnNewImage As System.Windows.Forms.Button
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents gbImage As System.Windows.Forms.GroupBox
    Friend WithEvents cbAllowResize As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents cbNavigate As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents lblBackColor As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfigButton))
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.lblArguments = New System.Windows.Forms.Label()
        Me.lblCommand = New System.Windows.Forms.Label()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.cbCommand = New System.Windows.Forms.ComboBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.txtSpeech = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fdFont = New System.Windows.Forms.FontDialog()
        Me.ofdImage = New System.Windows.Forms.OpenFileDialog()
        Me.btnNewImage = New System.Windows.Forms.Button()
        Me.lblTooltip = New System.Windows.Forms.Label()
        Me.txtTooltip = New System.Windows.Forms.TextBox()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.gbImage = New System.Windows.Forms.GroupBox()
        Me.btnClearImage = New System.Windows.Forms.Button()
        Me.cbAllowResize = New System.Windows.Forms.CheckBox()
        Me.cbNavigate = New System.Windows.Forms.ComboBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.gbImage.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLabel
        '
        Me.lblLabel.Location = New System.Drawing.Point(16, 16)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(64, 23)
        Me.lblLabel.TabIndex = 0
        Me.lblLabel.Text = "Label:"
        Me.lblLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblArguments
        '
        Me.lblArguments.Location = New System.Drawing.Point(16, 176)
        Me.lblArguments.Name = "lblArguments"
        Me.lblArguments.Size = New System.Drawing.Size(264, 23)
        Me.lblArguments.TabIndex = 9
        Me.lblArguments.Text = "Error!"
        Me.lblArguments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCommand
        '
        Me.lblCommand.Location = New System.Drawing.Point(16, 144)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.Size = New System.Drawing.Size(64, 23)
        Me.lblCommand.TabIndex = 7
        Me.lblCommand.Text = "Command:"
        Me.lblCommand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(88, 16)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(200, 20)
        Me.txtLabel.TabIndex = 1
        Me.txtLabel.Text = ""
        '
        'cbCommand
        '
        Me.cbCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCommand.Location = New System.Drawing.Point(88, 144)
        Me.cbCommand.MaxDropDownItems = 12
        Me.cbCommand.Name = "cbCommand"
        Me.cbCommand.Size = New System.Drawing.Size(200, 21)
        Me.cbCommand.TabIndex = 8
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(96, 88)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(192, 16)
        Me.lblFont.TabIndex = 5
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(16, 80)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(56, 24)
        Me.btnFont.TabIndex = 4
        Me.btnFont.Text = "&Font..."
        '
        'txtSpeech
        '
        Me.txtSpeech.AcceptsReturn = True
        Me.txtSpeech.Location = New System.Drawing.Point(16, 208)
        Me.txtSpeech.Multiline = True
        Me.txtSpeech.Name = "txtSpeech"
        Me.txtSpeech.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSpeech.Size = New System.Drawing.Size(272, 64)
        Me.txtSpeech.TabIndex = 11
        Me.txtSpeech.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(168, 288)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(264, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "&Cancel"
        '
        'fdFont
        '
        Me.fdFont.ShowColor = True
        '
        'ofdImage
        '
        Me.ofdImage.Filter = "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All Files (*.*)|*.*"
        '
        'btnNewImage
        '
        Me.btnNewImage.Location = New System.Drawing.Point(16, 24)
        Me.btnNewImage.Name = "btnNewImage"
        Me.btnNewImage.Size = New System.Drawing.Size(72, 23)
        Me.btnNewImage.TabIndex = 0
        Me.btnNewImage.Text = "&New"
        '
        'lblTooltip
        '
        Me.lblTooltip.Location = New System.Drawing.Point(16, 48)
        Me.lblTooltip.Name = "lblTooltip"
        Me.lblTooltip.Size = New System.Drawing.Size(64, 23)
        Me.lblTooltip.TabIndex = 2
        Me.lblTooltip.Text = "Tool Tip:"
        Me.lblTooltip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTooltip
        '
        Me.txtTooltip.Location = New System.Drawing.Point(88, 48)
        Me.txtTooltip.MaxLength = 100
        Me.txtTooltip.Name = "txtTooltip"
        Me.txtTooltip.Size = New System.Drawing.Size(200, 20)
        Me.txtTooltip.TabIndex = 3
        Me.txtTooltip.Text = ""
        '
        'pbImage
        '
        Me.pbImage.BackColor = System.Drawing.Color.White
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbImage.Location = New System.Drawing.Point(16, 56)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(160, 128)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImage.TabIndex = 18
        Me.pbImage.TabStop = False
        '
        'gbImage
        '
        Me.gbImage.Controls.Add(Me.btnClearImage)
        Me.gbImage.Controls.Add(Me.btnNewImage)
        Me.gbImage.Controls.Add(Me.cbAllowResize)
        Me.gbImage.Controls.Add(Me.pbImage)
        Me.gbImage.Location = New System.Drawing.Point(304, 48)
        Me.gbImage.Name = "gbImage"
        Me.gbImage.Size = New System.Drawing.Size(192, 224)
        Me.gbImage.TabIndex = 12
        Me.gbImage.TabStop = False
        Me.gbImage.Text = "Button Image"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(104, 24)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(72, 23)
        Me.btnClearImage.TabIndex = 1
        Me.btnClearImage.Text = "&Clear"
        '
        'cbAllowResize
        '
        Me.cbAllowResize.Location = New System.Drawing.Point(16, 192)
        Me.cbAllowResize.Name = "cbAllowResize"
        Me.cbAllowResize.Size = New System.Drawing.Size(160, 24)
        Me.cbAllowResize.TabIndex = 2
        Me.cbAllowResize.Text = "Automatically Resize"
        '
        'cbNavigate
        '
        Me.cbNavigate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNavigate.Location = New System.Drawing.Point(88, 176)
        Me.cbNavigate.Name = "cbNavigate"
        Me.cbNavigate.Size = New System.Drawing.Size(200, 21)
        Me.cbNavigate.TabIndex = 10
        Me.cbNavigate.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = "Get Help on This Page"
        Me.btnHelp.AccessibleName = "Help Button"
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(464, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 15
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(88, 112)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(200, 23)
        Me.btnBackColor.TabIndex = 6
        Me.btnBackColor.Text = "Set Background Color"
        '
        'lblBackColor
        '
        Me.lblBackColor.Location = New System.Drawing.Point(16, 112)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(64, 23)
        Me.lblBackColor.TabIndex = 16
        Me.lblBackColor.Text = "Set Color:"
        Me.lblBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmConfigButton
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBackColor)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cbNavigate)
        Me.Controls.Add(Me.txtTooltip)
        Me.Controls.Add(Me.lblTooltip)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtSpeech)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.cbCommand)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.lblCommand)
        Me.Controls.Add(Me.lblArguments)
        Me.Controls.Add(Me.lblLabel)
        Me.Controls.Add(Me.gbImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfigButton"
        Me.Text = "Button Configuration"
        Me.gbImage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
