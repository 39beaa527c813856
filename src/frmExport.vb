''' <summary>
''' Dialog that asks whether to export one page or all pages. On load, the combo box is filled from
''' clPage.getPages and its first entry is selected, and the rbSingle radio button decides whether
''' the combo box can be used. On OK, the page property holds the chosen name, or Nothing when the
''' single-page option is not checked. DialogResult tells the caller which button closed the form.
''' </summary>
Public Class frmExport
    Inherits System.Windows.Forms.Form

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Public Properties"

    Private sPage As String
    Public ReadOnly Property page() As String
        Get
            Return Me.sPage
        End Get
    End Property

#End Region

#Region "Builder Methods"

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbPage.Items.Clear()
        cbPage.Items.AddRange(clPage.getPages)
        cbPage.SelectedItem = cbPage.Items(0)
    End Sub

    Private Sub rbSingle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSingle.CheckedChanged
        cbPage.Enabled = rbSingle.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rbSingle.Checked Then
            ' Each combo item is treated as a String page name, the same value page returns.
            Me.sPage = CType(Me.cbPage.SelectedItem, String)
        Else
            ' Nothing, rather than a name, records that no single page was chosen.
            Me.sPage = Nothing
        End If
        ' page is set only on this path, so its value is meaningful only when DialogResult is OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "exportconfiguration.htm")
    End Sub
End Class
