' Dialog that takes a page name and creates the page through clPage once the trimmed name is
' non-blank and not already taken. OK closes the form only after creation; Cancel just closes it,
' and Help opens a topic from jtalk.chm.
Option Strict On
Option Explicit On 

Public Class frmNewPage

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Methods "

    ''' <summary>
    ''' Holds the cursor to restore after page creation; while it is set, a wait cursor is already
    ''' showing.
    ''' </summary>
    Private originalCursor As Cursor

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPageName.Text.Trim.Length = 0 Then
            MessageBox.Show("You must specify a name for the page.", _
                "Cannot Create Page", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If clPage.pageExists(txtPageName.Text.Trim) Then
            MessageBox.Show("The page you are attempting to create already exists.", _
                "Cannot Create Page", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Create the page
        If originalCursor Is Nothing Then
            originalCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            clPage.createPage(txtPageName.Text.Trim)
            Me.Cursor = originalCursor
            originalCursor = Nothing
        Else
            clPage.createPage(txtPageName.Text.Trim)
        End If

        Me.Close()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, _
            "createnewbuttonpage.htm")
    End Sub

#End Region
End Class
