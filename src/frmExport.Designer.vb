<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
    Friend WithEvents rbSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rbEntire As System.Windows.Forms.RadioButton
    Friend WithEvents cbPage As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExport))
        Me.rbSingle = New System.Windows.Forms.RadioButton
        Me.rbEntire = New System.Windows.Forms.RadioButton
        Me.cbPage = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbSingle
        '
        Me.rbSingle.Location = New System.Drawing.Point(16, 48)
        Me.rbSingle.Name = "rbSingle"
        Me.rbSingle.Size = New System.Drawing.Size(184, 24)
        Me.rbSingle.TabIndex = 1
        Me.rbSingle.Text = "Export this page only:"
        '
        'rbEntire
        '
        Me.rbEntire.Checked = True
        Me.rbEntire.Location = New System.Drawing.Point(16, 16)
        Me.rbEntire.Name = "rbEntire"
        Me.rbEntire.Size = New System.Drawing.Size(160, 24)
        Me.rbEntire.TabIndex = 0
        Me.rbEntire.TabStop = True
        Me.rbEntire.Text = "Export Entire Configuration"
        '
        'cbPage
        '
        Me.cbPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPage.Enabled = False
        Me.cbPage.Location = New System.Drawing.Point(32, 72)
        Me.cbPage.Name = "cbPage"
        Me.cbPage.Size = New System.Drawing.Size(208, 21)
        Me.cbPage.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(40, 112)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(136, 112)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = "Get Help on This Page"
        Me.btnHelp.AccessibleName = "Help Button"
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(216, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 5
        '
        'frmExport
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(254, 148)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cbPage)
        Me.Controls.Add(Me.rbEntire)
        Me.Controls.Add(Me.rbSingle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.ShowInTaskbar = False
        Me.Text = "Export Configuration"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
