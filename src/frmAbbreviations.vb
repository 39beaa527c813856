' Provides a Windows Forms editor for abbreviations: short forms that expand to spoken text, each
' with a case-sensitivity flag and kept separately per speech engine. The engine list is filled at
' construction, and reloadForm shows the selected engine's abbreviations with empty edit fields.
' Every edit sets the changed flag, and list selection, engine switching, New and closing then ask
' before discarding. Saving needs a successful preview, since only that enables OK and sets
' previewed. A renamed entry is saved under its new short form before the old one is deleted.
Imports System.ComponentModel

Public Class frmAbbreviations
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' True only after the current expansion was spoken without an exception; any change to the
    ''' spoken text clears it, and btnOk_Click refuses to save while it is false.
    ''' </summary>
    Private previewed As Boolean = False
    Private abbreviation As clAbbreviation
    Private config As clConfig = New clConfig
    ''' <summary>
    ''' Dirty flag set by the edit handlers and cleared once an entry is loaded or the engine is
    ''' switched. Clearing the fields can set it again, but every prompt also needs a non-empty
    ''' field, so empty fields never prompt.
    ''' </summary>
    Private changed As Boolean = False
    Private keydn As Boolean = False
    Private voice As tts = New tts(config)
    Private [global] As New clGlobalOption
    ''' <summary>
    ''' Short form the fields were loaded from, or empty for a new entry; btnOk_Click uses it to
    ''' delete the old key after a rename.
    ''' </summary>
    Private loadedAbbreviation As String
    ''' <summary>
    ''' Engine whose list is shown; cbEngineType_SelectedIndexChanged compares against it to ignore
    ''' events that only restore the same engine.
    ''' </summary>
    Private loadedEngine As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        initializeForm()
    End Sub

    ''' <summary>
    ''' "Default" goes first and is selected; preview treats it specially and speaks through
    ''' controller.spCommands instead of the tts instance.
    ''' </summary>
    Private Sub initializeForm()
        cbEngineType.Items.Add("Default")
        cbEngineType.Items.AddRange(voice.getEngines)
        cbEngineType.Text = "Default"
    End Sub

    ''' <summary>
    ''' Rebuilds the list from stored abbreviations for the selected engine and records that engine
    ''' as loaded. It also resets the voice to the global default, undoing anything a preview left
    ''' behind.
    ''' </summary>
    Private Sub reloadForm()
        Dim abbreviations As String()
        lstAbbreviation.Items.Clear()
        abbreviations = clAbbreviation.abbreviations(cbEngineType.Text)
        loadedEngine = cbEngineType.Text
        lstAbbreviation.Items.AddRange(abbreviations)
        lstAbbreviation.ClearSelected()
        loadedAbbreviation = ""
        txtAbbreviation.Text = ""
        ieText.Text = ""
        cbCaseSensitive.Checked = False
        voice.voice = [global].DefaultVoice
    End Sub

    ''' <summary>
    ''' Yes means discard the edits; callers treat False as keep editing and back out.
    ''' </summary>
    Private Function cancelOK() As Boolean
        Dim result As Windows.Forms.DialogResult
        result = MessageBox.Show("Cancel outstanding changes without saving?", "Pending Changes Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Return True
        End If
        Return False
    End Function

    Private Function overwriteOK() As Boolean
        Dim result As Windows.Forms.DialogResult
        result = MessageBox.Show("Overwrite existing abbreviation?", "Abbreviation with same name found", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Return True
        End If
        Return False
    End Function

    Private Function deleteOK(ByVal txt As String) As Boolean
        Dim result As Windows.Forms.DialogResult
        result = MessageBox.Show("Delete '" & txt & "' abbreviation?", "Please Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds the same kind of object both for loading the selected entry and for saving the edited
    ''' one, keyed by short form plus engine.
    ''' </summary>
    Private Function getAbbreviation(ByVal ab As String, ByVal engine As String) As clAbbreviation
        Dim abbrev As clAbbreviation
        abbrev = New clAbbreviation(ab, engine)
        Return abbrev
    End Function

    Private Sub frmAbbreviations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ink control is swapped in before reloadForm, so the fields that reloadForm clears
        ' are the ones shown.
        If util.IsTabletPC Then
            showTabletControls()
        End If

        reloadForm()
    End Sub

    ''' <summary>
    ''' Replaces the designer's RichTextBox with an InkEdit, copying layout and text. Because ieText
    ''' is the field named in a Handles clause, assigning it moves the TextChanged handler to the
    ''' new control. Ink mode is disabled, so pen input arrives through the attached PenInputPanel.
    ''' </summary>
    Private Sub showTabletControls()
        ieText.Hide()
        Controls.Remove(ieText)
        Dim rchTextBox As RichTextBox = ieText

        ieText = New Microsoft.Ink.InkEdit
        ieText.Anchor = rchTextBox.Anchor
        ieText.DetectUrls = rchTextBox.DetectUrls
        ieText.Font = rchTextBox.Font
        ieText.Location = rchTextBox.Location
        ieText.Name = rchTextBox.Name
        ieText.Size = rchTextBox.Size
        ieText.TabIndex = rchTextBox.TabIndex
        ieText.Text = rchTextBox.Text
        CType(ieText, Microsoft.Ink.InkEdit).InkMode = Microsoft.Ink.InkMode.Disabled

        pip = New Microsoft.Ink.PenInputPanel(ieText)
        pip.EnableTsf(True)

        Me.Controls.Add(ieText)
    End Sub

    ''' <summary>
    ''' Set only by showTabletControls; stays Nothing on machines that are not tablets.
    ''' </summary>
    Dim pip As Microsoft.Ink.PenInputPanel

    Private Sub lstAbbreviation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAbbreviation.SelectedIndexChanged

        'if no change, abort immediately
        If txtAbbreviation.Text = CStr(lstAbbreviation.SelectedItem) Then Exit Sub

        'if we have a current abbreviation and unsaved changes, check we want to proceed
        If ((txtAbbreviation.Text <> "") Or (ieText.Text <> "")) And (changed) Then
            If Not cancelOK() Then
                ' Putting the old selection back raises this event again; the first check then
                ' exits because the list item equals the short form text.
                lstAbbreviation.SelectedItem = txtAbbreviation.Text
                Exit Sub
            End If
        End If

        ' Empty list text means nothing is selected, so the editor is reset to a blank new entry.
        If lstAbbreviation.Text = "" Then
            previewed = False
            abbreviation = Nothing
            loadedAbbreviation = ""
            txtAbbreviation.Text = ""
            btnOk.Enabled = False
            ieText.Text = ""
            cbCaseSensitive.Checked = False
            changed = False
        Else
            ' Filling the fields fires their change handlers, so changed is reset only after they
            ' are all filled; OK stays disabled until a preview.
            previewed = False
            abbreviation = getAbbreviation(lstAbbreviation.Text, cbEngineType.Text)
            loadedAbbreviation = lstAbbreviation.Text
            txtAbbreviation.Text = abbreviation.shortform
            btnOk.Enabled = False
            ieText.Text = abbreviation.longform
            cbCaseSensitive.Checked = abbreviation.caseSensitive
            changed = False
        End If
    End Sub

    ''' <summary>
    ''' A non-default engine speaks through the tts instance after switching its engine; "Default"
    ''' uses the shared command speaker. The voice name is restored on both paths, and an exception
    ''' counts as an invalid expansion that blocks saving.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim voiceName As String = voice.voice

        If cbEngineType.Text <> "Default" Then voice.engine = cbEngineType.Text

        Try
            If cbEngineType.Text <> "Default" Then
                voice.speakraw(ieText.Text)
            Else
                controller.spCommands.speakRaw(ieText.Text)
            End If
            voice.voice = voiceName
        Catch ex As System.Exception
            voice.voice = voiceName
            MessageBox.Show(ex.Message, "Invalid abbreviation expansion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            previewed = False
            btnOk.Enabled = False
            Exit Sub
        End Try

        btnOk.Enabled = True
        previewed = True
    End Sub

    ''' <summary>
    ''' Any edit to the spoken text invalidates an earlier preview, so OK must be earned again.
    ''' </summary>
    Private Sub ieText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ieText.TextChanged
        btnOk.Enabled = False
        previewed = False
        changed = True
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the form open when the user declines to discard edits.
    ''' </summary>
    Private Sub frmAbbreviations_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'if we have a current shortcut and unsaved changes, check we want to proceed
        If ((txtAbbreviation.Text <> "") Or (ieText.Text <> "")) And (changed) Then
            If Not cancelOK() Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Discards edits without asking, because the user chose Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        reloadForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        'if we have a current shortcut and unsaved changes, check we want to proceed
        If ((txtAbbreviation.Text <> "") Or (ieText.Text <> "")) And (changed) Then
            If Not cancelOK() Then
                Exit Sub
            End If
        End If
        reloadForm()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'if no abbreviation selected, abort immediately
        If lstAbbreviation.Text = "" Then
            MessageBox.Show("No abbreviation selected", "Error Deleting Abbreviation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'if current abbreviation is different from selected one and we have unsaved changes, check we want to proceed
        If (txtAbbreviation.Text <> lstAbbreviation.Text) And ((txtAbbreviation.Text <> "") Or (ieText.Text <> "")) Then
            If Not cancelOK() Then
                Exit Sub
            End If
        End If

        'check if we definitely want to delete
        If Not deleteOK(lstAbbreviation.Text) Then
            Exit Sub
        End If

        'delete the selected abbrevation and reload the form (e.g. if abbreviation was overriding another)
        clAbbreviation.deleteAbbreviation(lstAbbreviation.Text, cbEngineType.Text)
        reloadForm()
    End Sub

    ''' <summary>
    ''' Checks run in this order: short form, spoken text, preview, then the overwrite prompt.
    ''' Example: editing loaded "brb" and saving it as "brb" still asks to overwrite, because it
    ''' exists. Renaming it to "bbl" saves "bbl", then deletes "brb".
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If txtAbbreviation.Text = "" Then
            MessageBox.Show("No abbreviation name entered", "Error saving abbreviation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If ieText.Text = "" Then
            MessageBox.Show("No text to speak entered", "Error saving abbreviation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If previewed = False Then
            MessageBox.Show("Must preview prior to saving changes", "Error saving abbreviation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'if shortform exists and we don't want to overwrite
        If clAbbreviation.abbreviationExists(txtAbbreviation.Text, cbEngineType.Text) Then
            If Not overwriteOK() Then
                Exit Sub
            End If
        End If

        'save changes
        abbreviation = getAbbreviation(txtAbbreviation.Text, cbEngineType.Text)
        abbreviation.longform = ieText.Text
        abbreviation.caseSensitive = cbCaseSensitive.Checked
        abbreviation.saveChanges()

        'if the shortform has changed delete the old one
        If (loadedAbbreviation <> "") And (txtAbbreviation.Text <> loadedAbbreviation) Then
            clAbbreviation.deleteAbbreviation(loadedAbbreviation, cbEngineType.Text)
        End If

        reloadForm()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Short form edits only mark the entry dirty; the preview stays valid because it speaks only
    ''' the long form.
    ''' </summary>
    Private Sub txtAbbreviation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAbbreviation.TextChanged
        changed = True
    End Sub

    Private Sub cbCaseSensitive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCaseSensitive.CheckedChanged
        changed = True
    End Sub

    ''' <summary>
    ''' Switching engines shows a different abbreviation set, so the current edits would be lost,
    ''' hence the prompt.
    ''' </summary>
    Private Sub cbEngineType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEngineType.SelectedIndexChanged
        'if no change, abort immediately
        If cbEngineType.Text = loadedEngine Then Exit Sub

        'if we have a current shortcut and unsaved changes, check we want to proceed
        If ((txtAbbreviation.Text <> "") Or (ieText.Text <> "")) And (changed) Then
            If Not cancelOK() Then
                ' Restoring the engine raises this event again; the first check then exits
                ' because the engine matches the loaded one.
                cbEngineType.Text = loadedEngine
                Exit Sub
            End If
        End If

        ' The fields are cleared and changed is reset before reloadForm, so its list refresh
        ' starts from a clean, unedited state.
        previewed = False
        abbreviation = Nothing
        loadedAbbreviation = ""
        txtAbbreviation.Text = ""
        btnOk.Enabled = False
        ieText.Text = ""
        cbCaseSensitive.Checked = False
        changed = False

        reloadForm()
    End Sub
End Class
