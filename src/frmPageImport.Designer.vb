Option Strict On
Option Explicit On 

Partial Class frmPageImport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents rbOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents rbCreate As System.Windows.Forms.RadioButton
    Friend WithEvents txtPage As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cbPage As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPageImport))
        Me.rbOverwrite = New System.Windows.Forms.RadioButton
        Me.rbCreate = New System.Windows.Forms.RadioButton
        Me.txtPage = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.cbPage = New System.Windows.Forms.ComboBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbOverwrite
        '
        Me.rbOverwrite.Location = New System.Drawing.Point(24, 24)
        Me.rbOverwrite.Name = "rbOverwrite"
        Me.rbOverwrite.Size = New System.Drawing.Size(144, 24)
        Me.rbOverwrite.TabIndex = 0
        Me.rbOverwrite.Text = "Overwrite existing page:"
        '
        'rbCreate
        '
        Me.rbCreate.Checked = True
        Me.rbCreate.Location = New System.Drawing.Point(24, 80)
        Me.rbCreate.Name = "rbCreate"
        Me.rbCreate.Size = New System.Drawing.Size(112, 24)
        Me.rbCreate.TabIndex = 2
        Me.rbCreate.TabStop = True
        Me.rbCreate.Text = "Create new page:"
        '
        'txtPage
        '
        Me.txtPage.Location = New System.Drawing.Point(40, 104)
        Me.txtPage.Name = "txtPage"
        Me.txtPage.Size = New System.Drawing.Size(216, 20)
        Me.txtPage.TabIndex = 3
        Me.txtPage.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(160, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(64, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        '
        'cbPage
        '
        Me.cbPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPage.Enabled = False
        Me.cbPage.Location = New System.Drawing.Point(40, 48)
        Me.cbPage.Name = "cbPage"
        Me.cbPage.Size = New System.Drawing.Size(216, 21)
        Me.cbPage.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = "Get Help on This Page"
        Me.btnHelp.AccessibleName = "Help Button"
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(264, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 6
        '
        'frmPageImport
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(302, 180)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cbPage)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtPage)
        Me.Controls.Add(Me.rbCreate)
        Me.Controls.Add(Me.rbOverwrite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPageImport"
        Me.ShowInTaskbar = False
        Me.Text = "Page Import"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
