' Dialog that picks the page an import should go to: either an existing page chosen from a list,
' or a new name that must not already exist. On OK the chosen name is stored and exposed through
' the page property, and DialogResult is set to OK. Any failed check leaves the property Nothing
' and keeps the form open.
Option Strict On
Option Explicit On 

Public Class frmPageImport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private sPage As String
    ''' <summary>
    ''' Nothing unless OK passed validation; a typed-in name is trimmed.
    ''' </summary>
    Public ReadOnly Property page() As String
        Get
            Return sPage
        End Get
    End Property

    Private Sub frmPageImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbPage.Items.Clear()
        ' The list comes from clPage.getPages, and the first entry is selected so overwrite mode
        ' starts with a default.
        cbPage.Items.AddRange(clPage.getPages)
        cbPage.SelectedIndex = 0
    End Sub

    Private Sub rbCreate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCreate.CheckedChanged
        ' Runs when rbCreate changes state; only the input that matches the selected mode stays
        ' enabled.
        cbPage.Enabled = rbOverwrite.Checked
        txtPage.Enabled = rbCreate.Checked
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rbOverwrite.Checked Then
            If cbPage.SelectedItem Is Nothing Then
                MessageBox.Show("You must select a button page name", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sPage = Nothing
                Exit Sub
            End If
            ' Overwrite needs no existence check because the name is picked from the list of
            ' existing pages.
            sPage = CType(cbPage.SelectedItem, String)
        Else
            sPage = txtPage.Text.Trim
            If sPage = "" Then
                MessageBox.Show("You must enter a button page name", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sPage = Nothing
                Exit Sub
            End If
            If clPage.pageExists(sPage) Then
                MessageBox.Show("The page you entered already exists, please choose another name", "Button Page Already Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
                sPage = Nothing
                Exit Sub
            End If
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "pageimport.htm")
    End Sub

End Class
