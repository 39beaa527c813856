''' <summary>
''' Fills the build and JTalk version labels when the form loads, and closes the form when OK is
''' clicked.
''' </summary>
Public Class frmAbout

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()

    End Sub

#Region "Form Event Handlers"
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ProductVersion is read from the running assembly's version attributes.
        Me.lblVersion.Text = "Build: [ " & System.Windows.Forms.Application.ProductVersion & " ]"
        Me.lblJTalk.Text = "JTalk: " & controller.version
    End Sub
#End Region

End Class
