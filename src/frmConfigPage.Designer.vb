<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPage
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
    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents txtRows As System.Windows.Forms.TextBox
    Friend WithEvents txtColumns As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfigPage))
        Me.lblRows = New System.Windows.Forms.Label
        Me.lblColumns = New System.Windows.Forms.Label
        Me.txtRows = New System.Windows.Forms.TextBox
        Me.txtColumns = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cbPrivate = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblRows
        '
        Me.lblRows.Location = New System.Drawing.Point(24, 16)
        Me.lblRows.Name = "lblRows"
        Me.lblRows.Size = New System.Drawing.Size(56, 16)
        Me.lblRows.TabIndex = 1
        Me.lblRows.Text = "Rows:"
        Me.lblRows.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblColumns
        '
        Me.lblColumns.Location = New System.Drawing.Point(24, 48)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(56, 16)
        Me.lblColumns.TabIndex = 3
        Me.lblColumns.Text = "Columns:"
        Me.lblColumns.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtRows
        '
        Me.txtRows.Location = New System.Drawing.Point(88, 16)
        Me.txtRows.Name = "txtRows"
        Me.txtRows.Size = New System.Drawing.Size(112, 20)
        Me.txtRows.TabIndex = 2
        Me.txtRows.Text = ""
        '
        'txtColumns
        '
        Me.txtColumns.Location = New System.Drawing.Point(88, 48)
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.Size = New System.Drawing.Size(112, 20)
        Me.txtColumns.TabIndex = 4
        Me.txtColumns.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(48, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(136, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Cancel"
        '
        'cbPrivate
        '
        Me.cbPrivate.Location = New System.Drawing.Point(80, 80)
        Me.cbPrivate.Name = "cbPrivate"
        Me.cbPrivate.TabIndex = 7
        Me.cbPrivate.Text = "Require Login"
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
        Me.btnHelp.TabIndex = 8
        '
        'frmConfigPage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(258, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cbPrivate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtColumns)
        Me.Controls.Add(Me.txtRows)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblRows)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfigPage"
        Me.Text = "Page Configuration"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbPrivate As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
