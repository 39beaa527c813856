''' <summary>
''' Modal password prompt: Login stores the typed text and returns DialogResult.OK, and Cancel
''' returns DialogResult.Cancel, so callers check DialogResult before reading the password property.
''' </summary>
Public Class frmLogin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private m_sPassword As String

    Public ReadOnly Property password() As String
        Get
            Return m_sPassword
        End Get
    End Property

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' The text is copied only here, so after Cancel the property keeps the empty string set in
        ' Load.
        m_sPassword = txtPassword.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_sPassword = ""
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the login.htm topic of the jtalk.chm help file.
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "login.htm")
    End Sub
End Class
