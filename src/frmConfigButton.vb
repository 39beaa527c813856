Imports System.ComponentModel
Imports System.Drawing.Printing

'''
''' The Form objcet responsible for allowing a user to customize there buttons
''' the thing looks big and complex but its just one basic little form!
'''
Public Class frmConfigButton
    'Buttoninfo Object
    Private bi As clButtonInfo
    'Image file of the button
    Private imageFilename As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Form Actions"
    ''' <summary>
    ''' Tell this form to configure button b
    ''' </summary>
    ''' <param name="b">The ButtonInfo object the user wants to change </param>
    Public Sub configButton(ByVal b As clButtonInfo)
        ' b must not be Nothing and must have a font, because updateFields reads bi.font straight
        ' away. Call this before the form is shown.
        bi = b
        updateFields()
    End Sub
    ''' <summary>
    ''' Saves the changes a user has made to the button's info object
    ''' </summary>
    ''' <param name="sender"> Button Click</param>
    ''' <param name="e">I Have no clue</param>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Validation
        If cbCommand.Text = "Speak" Or cbCommand.Text = "Speak (Spell)" Then
            If txtSpeech.Text = "" Then
                MessageBox.Show("You must enter some speech", "Cannot Save Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSpeech.SelectAll()
                txtSpeech.Focus()
                Exit Sub
            End If
        End If
        If cbCommand.Text = "Navigate" Then
            If cbNavigate.SelectedItem Is Nothing Then
                MessageBox.Show("You must select a destination page", "Cannot Save Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cbNavigate.Focus()
                Exit Sub
            End If
        End If
        ' This list must match the items added in updateFields and the branches in enableControls.
        ' A new command has to be added in all three places, or it can never be saved. An empty or
        ' unlisted command text also stops here.
        If cbCommand.Text <> "Speak" And cbCommand.Text <> "Navigate" And cbCommand.Text <> "Back" And cbCommand.Text <> "Say Line" And cbCommand.Text <> "Say to End" And cbCommand.Text <> "Say Selection" And cbCommand.Text <> "Sketch Pad" And cbCommand.Text <> "Spell Check" And cbCommand.Text <> "Speak (Spell)" And cbCommand.Text <> "Say User Text Spelling" Then
            MessageBox.Show("You must select a valid command type", "Cannot Save Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cbCommand.Focus()
            Exit Sub
        End If
        'Save Data to the Button Info Object
        bi.image = imageFilename
        ' The fields are copied only after every check has passed, so a refused save leaves bi
        ' unchanged.
        bi.color = fdFont.Color
        bi.font = fdFont.Font
        bi.command = cbCommand.Text
        ' Navigation and speech are stored for every command. A hidden earlier selection or text
        ' is kept even when the command does not use it.
        bi.navigation = CStr(cbNavigate.SelectedItem)
        bi.speech = txtSpeech.Text
        bi.text = txtLabel.Text
        bi.allowResize = cbAllowResize.Checked
        bi.tooltip = txtTooltip.Text
        ' The colour button's own BackColor holds the chosen background colour, so it acts as the
        ' stored value.
        bi.backcolor = btnBackColor.BackColor
        'Commmit Changes & Close
        bi.saveChanges()
        Close()
    End Sub
    ''' <summary>
    ''' Ignores any changes the user has made to the Button
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written to bi on this path.
        Me.Close()
    End Sub
    ''' <summary>
    ''' This procdure updates fields (then changes made in another instance prevent errors in other instances)
    ''' </summary>
    Private Sub updateFields()
        'Load Commands into combobox
        cbCommand.Items.Clear()
        cbCommand.Items.Add("Back")
        cbCommand.Items.Add("Navigate")
        cbCommand.Items.Add("Say Line")
        cbCommand.Items.Add("Say Selection")
        cbCommand.Items.Add("Say to End")
        cbCommand.Items.Add("Say User Text Spelling")
        cbCommand.Items.Add("Sketch Pad")
        cbCommand.Items.Add("Speak")
        cbCommand.Items.Add("Speak (Spell)")
        cbCommand.Items.Add("Spell Check")
        ' Set this before filling the pages. The call to enableControls at the end covers the case
        ' where setting Text fires no SelectedIndexChanged.
        cbCommand.Text = bi.command
        'Load navigation into combobox
        cbNavigate.Items.Clear()
        ' The pages are reloaded on every call, so pages added since the last open are listed.
        cbNavigate.Items.AddRange(clPage.getPages)
        ' If the saved page is no longer listed, nothing is selected and a Navigate save is
        ' refused.
        cbNavigate.SelectedItem = bi.navigation
        'Make text box show speech
        txtSpeech.Text = bi.speech
        'Make font dialog match button's font & color
        lblFont.Text = bi.font.Name() & " " & bi.font.Size
        lblFont.ForeColor = bi.color
        fdFont.Font = bi.font
        fdFont.Color = bi.color
        btnBackColor.BackColor = bi.backcolor
        'Make textbox show text
        txtLabel.Text = bi.text
        'Make textbox show current tooltip
        txtTooltip.Text = bi.tooltip
        'Make picturebox show image
        imageFilename = bi.image
        If imageFilename <> "" Then
            Dim i As Image
            Try
                ' Image.FromFile keeps the file locked until the image is disposed. Disposing i
                ' once the resized copy is made releases that lock.
                i = Image.FromFile(imageFilename)
                ' Six pixels are taken off for the Fixed3D border, so the 160x128 box gets a
                ' 154x122 image.
                pbImage.Image = util.ResizeImage(i, pbImage.Width - 6, pbImage.Height - 6) 'tweek in case of a border
                i.Dispose()
            Catch ex As Exception
                ' A path that cannot be loaded, because it is missing or not an image, is cleared
                ' here. Saving then writes "" to bi.image and drops the broken path.
                pbImage.Image = Nothing
                imageFilename = ""
            End Try
        Else
            pbImage.Image = Nothing
        End If
        'Make allowresize Match image
        cbAllowResize.Checked = bi.allowResize
        enableControls()

    End Sub
    ''' <summary>
    ''' This procdure shows the needed fields for a given command
    ''' </summary>
    Private Sub enableControls()
        ' Hide and disable everything first so that only the chosen command's field shows.
        ' Commands with no argument leave both hidden.
        cbNavigate.Visible = False
        cbNavigate.Enabled = False
        txtSpeech.Visible = False
        txtSpeech.Enabled = False
        If cbCommand.Text = "Navigate" Then 'Navigate
            cbNavigate.Visible = True
            cbNavigate.Enabled = True
            lblArguments.Text = "Page:"
        ElseIf cbCommand.Text = "Speak" Then 'Speak Text
            txtSpeech.Visible = True
            txtSpeech.Enabled = True
            lblArguments.Text = "Speech:"
        ElseIf cbCommand.Text = "Speak (Spell)" Then 'Speak (Spell)
            txtSpeech.Visible = True
            txtSpeech.Enabled = True
            lblArguments.Text = "Speech to Spell:"
        ElseIf cbCommand.Text = "Back" Then 'Go Back a page
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Say Line" Then 'Read Line
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Say Selection" Then 'Read Sel
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Say to End" Then 'Read to End
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Sketch Pad" Then 'SketchPad
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Spell Check" Then 'Spell Check
            lblArguments.Text = ""
        ElseIf cbCommand.Text = "Say User Text Spelling" Then 'Text Spell Checjk
            lblArguments.Text = ""
        End If

    End Sub
    'Misc Stuff

    ''' <summary>
    ''' Show font Dialog to get a new font
    ''' </summary>
    ''' <param name="sender">Button Click</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        fdFont.ShowDialog()
        lblFont.Text = fdFont.Font.Name() & " " & fdFont.Font.Size
        lblFont.ForeColor = fdFont.Color
    End Sub
    ''' <summary>
    ''' Switch dispalyed fields when command changes
    ''' </summary>
    ''' <param name="sender">Combobox selection Changed</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub cbCommand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCommand.SelectedIndexChanged
        enableControls()
    End Sub
    'IMAGE SELECTION STUFF
    ''' <summary>
    ''' Keep imageFilename up to date & shows the new image
    ''' </summary>
    ''' <param name="sender">I have no Clue...</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub ofdImage_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdImage.FileOk
        ' This runs only after the user confirms a file. Cancelling the dialog keeps the current
        ' image.
        imageFilename = ofdImage.FileName
        If imageFilename IsNot Nothing And imageFilename <> "" Then
            Dim i As Image
            Try
                i = Image.FromFile(imageFilename)
                pbImage.Image = util.ResizeImage(i, pbImage.Width - 6, pbImage.Height - 6) 'tweek in case of a border
                i.Dispose()
            Catch ex As Exception
                pbImage.Image = Nothing
                imageFilename = ""
            End Try
        Else
            imageFilename = ""
            pbImage.Image = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Shows a new Image selector
    ''' </summary>
    ''' <param name="sender">I have no Clue...</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub btnNewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewImage.Click
        ' The result is not needed here because ofdImage_FileOk does all the work.
        ofdImage.ShowDialog()
    End Sub
    ''' <summary>
    ''' Clear the image
    ''' </summary>
    ''' <param name="sender">I have no Clue...</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        imageFilename = ""
        pbImage.Image = Nothing
    End Sub
    ''' <summary>
    ''' Opens a Color Dialog to change the button's background color
    ''' </summary>
    ''' <param name="sender">Button Click</param>
    ''' <param name="e">I have no Clue...</param>
    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        Dim cd As New ColorDialog()
        Dim d As DialogResult
        ' The dialog starts from the current colour, and a cancel leaves it unchanged.
        cd.Color = btnBackColor.BackColor
        d = cd.ShowDialog()
        If d = DialogResult.OK Then btnBackColor.BackColor = cd.Color
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "buttonconfiguration.htm")

    End Sub
#End Region
End Class
