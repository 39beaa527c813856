''' <summary>The login dialog, captioned for choosing the new password.</summary>
Public Class frmSetPassword
    Inherits frmLogin

    Public Sub New()
        MyBase.New()

        Me.Name = "frmSetPassword"
        Me.Text = "Set Login Password"
        Me.btnLogin.Text = "&OK"
    End Sub
End Class
