''' <summary>
''' Shows the set-password dialog and, only on OK, stores the new value in clGlobalOption and
''' persists it. Both outcomes are reported in a message box.
''' </summary>
Public Class ControllerSetPassword
    Private m_oGlobal As clGlobalOption

    Public Sub New()
        m_oGlobal = New clGlobalOption
    End Sub

    Public Sub setPassword()

        Dim setPassword As New frmSetPassword

        If setPassword.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_oGlobal.Password = setPassword.password
            ' Without saveChanges the new password would only change this in-memory option object.
            m_oGlobal.saveChanges()

            MessageBox.Show("Password Changed", "The password has been changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Password not changed", "Password Change Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        setPassword.Dispose()
        setPassword = Nothing


    End Sub

End Class
