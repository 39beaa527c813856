''' <summary>
''' Dialog that edits a page object's row count, column count and login requirement. configPage must
''' be called before the form is used: it stores the page, and updateFields copies the page's values
''' into the controls. OK checks that both counts lie between 1 and 100, writes them back to the
''' page, calls saveChanges and closes the form. A global option object is created with each form,
''' and its Password is read only to warn when login is required but no password is set.
''' </summary>
Public Class frmConfigPage
    Inherits System.Windows.Forms.Form

    Private page As clPage
    Private [global] As New clGlobalOption

#Region "Initialization Methods"

    Public Sub configPage(ByVal pg As clPage)
        page = pg
        updateFields()
    End Sub

#End Region

#Region "Page Setting Methods"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Rows are checked before columns, so if both are invalid only the rows error appears; the
        ' page is left unchanged until both checks pass.
        If Not util.numberBetween(txtRows.Text, 1, 100) Then
            MessageBox.Show("Invalid number of rows", "Data Format Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRows.SelectAll()
            txtRows.Focus()
            Exit Sub
        End If

        If Not util.numberBetween(txtColumns.Text, 1, 100) Then
            MessageBox.Show("Invalid number of columns", "Data Format Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtColumns.SelectAll()
            txtColumns.Focus()
            Exit Sub
        End If

        page.columns = Integer.Parse(txtColumns.Text)
        page.rows = Integer.Parse(txtRows.Text)
        page.requireLogin = cbPrivate.Checked
        ' Changes are saved before the password check, so the login setting is stored even when
        ' the warning says it will not take effect yet.
        page.saveChanges()

        If ((cbPrivate.Checked) And ([global].Password = "")) Then
            MessageBox.Show("WARNING: You have selected ""Require Login"" to make this page a private" & vbCrLf & _
                            "page.  However, you have not yet set a login password.  This option will" & vbCrLf & _
                            "not take effect until you set a login password.", "Security Warning", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

    Private Sub updateFields()
        txtRows.Text = page.rows.ToString
        txtColumns.Text = page.columns.ToString
        cbPrivate.Checked = page.requireLogin

        ' For the "Home" page the checkbox is hidden but still holds page.requireLogin, so OK
        ' writes the existing value back unchanged.
        If (page.name = "Home") Then
            cbPrivate.Enabled = False
            cbPrivate.Visible = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "pageconfiguration.htm")
    End Sub
End Class
