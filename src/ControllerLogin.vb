''' <summary>
''' Gates the program behind the password held in clGlobalOption. login keeps showing the login
''' dialog until the typed text matches, and skips the prompt when the stored password is empty. The
''' result is left in loggedIn, which stays False if the user cancels, so callers must read it after
''' login returns.
''' </summary>
Public Class ControllerLogin
    Private m_bLoggedIn As Boolean
    Private m_global As clGlobalOption

    Public Sub New()
        m_global = New clGlobalOption
    End Sub

    Public Property loggedIn() As Boolean
        Get
            Return m_bLoggedIn
        End Get
        Set(ByVal Value As Boolean)
            m_bLoggedIn = Value
        End Set
    End Property

    Public Sub login()

        ' Reset first so an earlier successful login cannot carry over into this attempt.
        m_bLoggedIn = False

        While Not m_bLoggedIn
            If m_global.Password = "" Then
                m_bLoggedIn = True
                Return
            End If

            'Use a login form
            Dim loginPage As New frmLogin
            If loginPage.ShowDialog = Windows.Forms.DialogResult.OK Then
                If loginPage.password = m_global.Password Then
                    m_bLoggedIn = True
                End If
            Else
                ' Cancel leaves m_bLoggedIn False and ends the loop instead of prompting again.
                loginPage.Dispose()
                'kill the app
                Return
            End If
            ' A wrong password shows the warning, then the loop opens a fresh dialog.
            If Not m_bLoggedIn Then
                System.Windows.Forms.MessageBox.Show("You entered an invalid password.", "Invalid Password", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            End If
            'destroy the login form
            loginPage.Dispose()
        End While
    End Sub
End Class
