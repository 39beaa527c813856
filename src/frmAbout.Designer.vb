<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblJTalk As System.Windows.Forms.Label
    Friend WithEvents lblCW As System.Windows.Forms.Label
    Friend WithEvents lblAllRights As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblJTalk = New System.Windows.Forms.Label
        Me.lblCW = New System.Windows.Forms.Label
        Me.lblAllRights = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(8, 192)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(272, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&OK"
        '
        'lblJTalk
        '
        Me.lblJTalk.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJTalk.Location = New System.Drawing.Point(8, 8)
        Me.lblJTalk.Name = "lblJTalk"
        Me.lblJTalk.Size = New System.Drawing.Size(272, 40)
        Me.lblJTalk.TabIndex = 1
        Me.lblJTalk.Text = "Dynamically Pop."
        '
        'lblCW
        '
        Me.lblCW.Location = New System.Drawing.Point(8, 48)
        Me.lblCW.Name = "lblCW"
        Me.lblCW.Size = New System.Drawing.Size(232, 16)
        Me.lblCW.TabIndex = 2
        Me.lblCW.Text = "Copyright (C) 2004-2005 - Sam Example"
        '
        'lblAllRights
        '
        Me.lblAllRights.Location = New System.Drawing.Point(8, 64)
        Me.lblAllRights.Name = "lblAllRights"
        Me.lblAllRights.Size = New System.Drawing.Size(232, 16)
        Me.lblAllRights.TabIndex = 3
        Me.lblAllRights.Text = "All Rights Reserved"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 72)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "THIS SOFTWARE IS PROTECTED BY U.S. COPYRIGHT LAW AND INTERNATIONAL TREATIES.  IT " & _
        "MAY BE DISTRIBUTED FREELY IN UNMODIFIED FORM.  IT MAY NOT BE SOLD OR OTHERWISE D" & _
        "IRECTLY USED FOR PROFIT."
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(8, 160)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(272, 16)
        Me.lblVersion.TabIndex = 5
        Me.lblVersion.Text = "Dynamically Populated Build Number"
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 224)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblAllRights)
        Me.Controls.Add(Me.lblCW)
        Me.Controls.Add(Me.lblJTalk)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.Text = "About JTalk"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
