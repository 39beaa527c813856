Option Strict On
Option Explicit On 
Public Class mainform

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        showPage("Home")
    End Sub

    Private config As New clConfig

    Private WithEvents spCommands As speechCommands = controller.spCommands
    Private WithEvents ctrlCommands As ControllerCommands = controller.ctrlCommands
    Private WithEvents display As speechDisplay = controller.display
    Private WithEvents errorTmr As New System.Windows.Forms.Timer
    Private WithEvents pageLayout As frmConfigPage

    Private evtFlag As Boolean = True
    Private abbr As New frmAbbreviations
    Private page As clPage
    Private functionPage As clPage
    Private rows As Integer = 0
    Private columns As Integer = 0
    Private buttons(0, 0) As System.Windows.Forms.Button
    Private maxwidth As Integer
    Private maxheight As Integer
    Private buttonTooltip As New System.Windows.Forms.ToolTip
    Private pip As Microsoft.Ink.PenInputPanel
    Private functionButtons(12) As System.Windows.Forms.Button
    Private buttonsInited As Boolean = False
    Private buttonCopyBuffer As clButtonInfo
    Private globalOptions As clGlobalOption

#Region " Global Form Button Clicks - Function Row Buttons "

    Private Sub btnSpeak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpeak.Click
        Me.txtText.Focus()
        Me.spCommands.speakAll()
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Me.spCommands.stopTalking()
    End Sub

    Private Sub btnBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBreak.Click
        Me.display.breakText()
        Me.txtText.Focus()
    End Sub

#End Region

#Region " Action Buttons - Button Click Event "

    Private Sub button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        Dim rowVal As Integer
        Dim colVal As Integer
        Dim sCoOrds As String = btn.Name
        Dim rowString As String
        Dim colString As String

        rowString = sCoOrds.Substring(0, sCoOrds.IndexOf(":"))
        colString = sCoOrds.Substring(sCoOrds.IndexOf(":") + 1)
        rowVal = Integer.Parse(rowString)
        colVal = Integer.Parse(colString)

        Me.doAction_Button_Click(rowVal, colVal)
    End Sub

    Private Sub doAction_Button_Click(ByVal r As Integer, ByVal c As Integer)
        'Handles ActionButton.Click

        Me.txtText.Focus()

        If r >= 0 Then
            Me.ctrlCommands.handleButton(Me.page.name, r, c)
        Else
            Me.ctrlCommands.handleButton(Me.functionPage.name, r * -1, c)
        End If

    End Sub

#End Region

#Region " Text Box Key Bindings "

    Private lastKeyPress As KeyEventArgs

    Private Sub txtText_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyUp

        Me.display.setSelectionBounds(Me.txtText.SelectionStart, Me.txtText.SelectionLength)

        If e.KeyCode = Keys.Escape Then
            Me.spCommands.stopTalking()
            Me.display.setSelectionBounds(Me.display.selectionStart, 0)
        ElseIf e.KeyCode = Keys.F1 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 0)
        ElseIf e.KeyCode = Keys.F2 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 1)
        ElseIf e.KeyCode = Keys.F3 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 2)
        ElseIf e.KeyCode = Keys.F4 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 3)
        ElseIf e.KeyCode = Keys.F5 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 4)
        ElseIf e.KeyCode = Keys.F6 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 5)
        ElseIf e.KeyCode = Keys.F7 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 6)
        ElseIf e.KeyCode = Keys.F8 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 7)
        ElseIf e.KeyCode = Keys.F9 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 8)
        ElseIf e.KeyCode = Keys.F10 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 9)
        ElseIf e.KeyCode = Keys.F11 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 10)
        ElseIf e.KeyCode = Keys.F12 And e.Modifiers = 0 Then
            Me.doAction_Button_Click(-1, 11)
        ElseIf e.KeyCode = Keys.Enter And e.Modifiers = 0 Then
            Me.txtText.Focus()
            Me.spCommands.speakAll()
        ElseIf e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            Me.display.selectAll()
        Else
            Exit Sub
        End If

        e.Handled = True

    End Sub

    Private Sub txtText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown

        Me.lastKeyPress = e

        Me.display.setSelectionBounds(Me.txtText.SelectionStart, Me.txtText.SelectionLength)

    End Sub

    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress
        If Me.lastKeyPress Is Nothing Then
            Exit Sub
        End If

        If e.KeyChar = ChrW(Keys.Enter) And Me.lastKeyPress.KeyCode = Keys.Enter And Me.lastKeyPress.Modifiers = 0 Then
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Options - ComboBox Change and Option Load "

    Private Sub mainform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.reloadVoiceListBox()
        Me.reloadVolume()

        Me.loadOptions()
        Me.txtText.Focus()
    End Sub

    Private Sub loadOptions()
        Dim config As New clGlobalOption

        Me.txtText.SelectAll()

        Me.txtText.Font = config.Font
        Me.txtText.ForeColor = config.Color
        Me.txtText.WordWrap = config.WordWrap

        txtText.SelectionStart = Me.display.selectionStart
        txtText.SelectionLength = Me.display.selectionLength
    End Sub

    Private Sub cbVoices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbVoices.SelectedIndexChanged
        Me.spCommands.changeVoice(Me.cbVoices.Text)
        Me.reloadVolume()
        Me.txtText.Focus()
    End Sub

    Private Sub reloadVolume()
        tbVolume.Value = Me.spCommands.getVolume()
    End Sub

    Private Sub reloadVoiceListBox()
        Dim sCurVoice As String
        Dim sVoicesArray() As String

        sVoicesArray = Me.spCommands.getVoiceList()

        Me.cbVoices.Items.Clear()

        For Each sCurVoice In sVoicesArray
            Me.cbVoices.Items.Add(sCurVoice)
        Next

        Me.cbVoices.Text = Me.spCommands.getVoice()
        cbVoices_SelectedIndexChanged(Nothing, Nothing)
    End Sub

#End Region

#Region " Resize and Activation Event Handlers "

    Private Sub mainform_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Me.txtText.Focus()
    End Sub

    Private Sub mainform_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.rows > 0 And Me.columns > 0 Then
            Me.showButtons()
        End If
    End Sub

    Private Sub mainform_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.txtText.Focus()
    End Sub

#End Region

#Region " Form Closing "

    Private Sub mainform_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        controller.shutdown()
    End Sub

#End Region

#Region " Page Creation "

    Public Sub showPage(ByVal strPageName As String)
        Me.Text = strPageName

        page = New clPage(strPageName)
        functionPage = New clPage("FUNCTION CONFIGURATION HOME - DO NOT EDIT")
        functionPage.saveChanges()

        Me.rows = page.rows
        Me.columns = page.columns

        Me.clearButtons()
        Me.createButtons()
        Me.showButtons()

        Me.createFunctionButtons()
        Me.showFunctionButtons()

        Me.txtText.Focus()
    End Sub

    Private Sub createButtons()
        Dim r As Integer
        Dim c As Integer
        Dim info As clButtonInfo

        ReDim buttons(rows - 1, columns - 1)

        For r = 0 To rows - 1
            For c = 0 To columns - 1
                Dim button As System.Windows.Forms.Button = New System.Windows.Forms.Button()

                Me.pnlIcons.Controls.Add(button)
                Me.buttons(r, c) = button

                AddHandler Me.buttons(r, c).Click, AddressOf Me.button_Click

                Me.buttons(r, c).ContextMenu = New System.Windows.Forms.ContextMenu

                Me.buttons(r, c).ContextMenu.MenuItems.Add("Edit", AddressOf button_Edit)
                Me.buttons(r, c).ContextMenu.MenuItems.Add("Copy", AddressOf button_Copy)
                Me.buttons(r, c).ContextMenu.MenuItems.Add("Paste", AddressOf button_Paste)

                Me.buttons(r, c).ContextMenu.Site = New ButtonSite
                Me.buttons(r, c).ContextMenu.Site.Name = CStr(r) & ":" & CStr(c)

                info = Me.page(r, c)
                Me.buttonTooltip.SetToolTip(Me.buttons(r, c), info.tooltip)

                With Me.buttons(r, c)
                    .Text = info.text
                    .Font = info.font
                    .ForeColor = info.color
                    .BackColor = info.backcolor

                    Dim fsImage As System.IO.FileStream
                    If info.image <> "" Then
                        Try
                            ' Opened for reading only, and copied so that the picture outlives the
                            ' stream.
                            fsImage = New System.IO.FileStream(info.image, IO.FileMode.Open, IO.FileAccess.Read)
                            .Image = New Bitmap(System.Drawing.Image.FromStream(fsImage))
                            fsImage.Close()
                        Catch e As Exception
                            If Not fsImage Is Nothing Then fsImage.Close()
                            .Image = Nothing
                        End Try
                    End If
                End With
            Next
        Next
    End Sub

    Private Sub createFunctionButtons()
        Dim c As Integer

        If Me.buttonsInited Then
            Exit Sub
        End If

        functionPage = New clPage("FUNCTION CONFIGURATION HOME - DO NOT EDIT")
        functionPage.columns = 12
        functionPage.rows = 2

        functionPage = New clPage("FUNCTION CONFIGURATION HOME - DO NOT EDIT")

        Me.buttonsInited = True
        Me.functionButtons(0) = btnF1
        Me.functionButtons(1) = btnF2
        Me.functionButtons(2) = btnF3
        Me.functionButtons(3) = btnF4
        Me.functionButtons(4) = btnF5
        Me.functionButtons(5) = btnF6
        Me.functionButtons(6) = btnF7
        Me.functionButtons(7) = btnF8
        Me.functionButtons(8) = btnF9
        Me.functionButtons(9) = btnF10
        Me.functionButtons(10) = btnF11
        Me.functionButtons(11) = btnF12

        For c = 0 To 11
            AddHandler Me.functionButtons(c).Click, AddressOf Me.button_Click

            Me.functionButtons(c).ContextMenu = New System.Windows.Forms.ContextMenu

            Me.functionButtons(c).ContextMenu.MenuItems.Add("Edit", AddressOf button_Edit)
            Me.functionButtons(c).ContextMenu.MenuItems.Add("Copy", AddressOf button_Copy)
            Me.functionButtons(c).ContextMenu.MenuItems.Add("Paste", AddressOf button_Paste)

            Me.functionButtons(c).ContextMenu.Site = New ButtonSite
            Me.functionButtons(c).ContextMenu.Site.Name = "-1:" & CStr(c)
        Next

    End Sub

    Private Sub showButtons()
        Dim r As Integer
        Dim c As Integer
        Dim info As clButtonInfo
        Dim width As Integer
        Dim height As Integer


        Me.maxwidth = pnlIcons.Size.Width
        Me.maxheight = pnlIcons.Size.Height

        height = CType(Me.maxheight / Me.rows, Integer)
        width = CType(Me.maxwidth / Me.columns, Integer)

        For r = 0 To Me.rows - 1
            For c = 0 To Me.columns - 1
                Me.buttons(r, c).Width = width - 4
                Me.buttons(r, c).Height = height - 4
                Me.buttons(r, c).Top = r * height + 2
                Me.buttons(r, c).Left = c * width + 2
                Me.buttons(r, c).Show()

                With buttons(r, c)
                    Dim fsImage As System.IO.FileStream
                    If Not (.Image Is Nothing) Then
                        info = Me.page(r, c)
                        If info.allowResize Then
                            fsImage = New System.IO.FileStream(info.image, IO.FileMode.Open, IO.FileAccess.Read)
                            .Image = util.ResizeImage(System.Drawing.Image.FromStream(fsImage), .Width - 8, .Height - 8)
                            fsImage.Close()
                        Else
                            fsImage = New System.IO.FileStream(info.image, IO.FileMode.Open, IO.FileAccess.Read)
                            .Image = New Bitmap(System.Drawing.Image.FromStream(fsImage))
                            fsImage.Close()
                        End If
                    End If
                End With

                'Add the command name
                Me.buttons(r, c).Name = CStr(r) & ":" & CStr(c)
            Next
        Next
    End Sub

    Private Sub showFunctionButtons()
        Dim c As Integer
        Dim info As clButtonInfo

        For c = 0 To 11
            info = Me.functionPage(1, c)
            Me.buttonTooltip.SetToolTip(Me.functionButtons(c), info.tooltip)

            With Me.functionButtons(c)
                .Name = "-1:" & CStr(c)
                .Text = info.text
                .Font = info.font
                .ForeColor = info.color
                .BackColor = info.backcolor
                Dim fsImage As System.IO.FileStream
                If info.image <> "" Then
                    Try
                        If info.allowResize Then
                            fsImage = New System.IO.FileStream(info.image, IO.FileMode.Open, IO.FileAccess.Read)
                            .Image = util.ResizeImage(System.Drawing.Image.FromStream(fsImage), .Width - 8, .Height - 8)
                            fsImage.Close()
                        Else
                            fsImage = New System.IO.FileStream(info.image, IO.FileMode.Open, IO.FileAccess.Read)
                            .Image = New Bitmap(System.Drawing.Image.FromStream(fsImage))
                            fsImage.Close()
                        End If
                    Catch e As Exception
                        If Not fsImage Is Nothing Then fsImage.Close()
                        .Image = Nothing
                    End Try
                Else
                    .Image = Nothing
                    .TextAlign = ContentAlignment.MiddleCenter
                End If
            End With
        Next
    End Sub

    Private Sub clearButtons()
        ' The old buttons go, with the context menus and pictures that disposing a button leaves.
        For Each btn As System.Windows.Forms.Button In Me.buttons
            If Not btn Is Nothing Then
                btn.ContextMenu.Dispose()
                If Not btn.Image Is Nothing Then btn.Image.Dispose()
                btn.Dispose()
            End If
        Next
        Me.pnlIcons.Controls.Clear()

    End Sub

#End Region

#Region " Action Button ContextMenu Handler "

    Private Sub button_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim rowVal As Integer
        Dim colVal As Integer
        Dim sCoOrds As String = item.Parent.Site.Name
        Dim rowString As String
        Dim colString As String

        rowString = sCoOrds.Substring(0, sCoOrds.IndexOf(":"))
        colString = sCoOrds.Substring(sCoOrds.IndexOf(":") + 1)
        rowVal = Integer.Parse(rowString)
        colVal = Integer.Parse(colString)

        If rowVal >= 0 Then
            Me.ctrlCommands.showButtonConfig(Me.page.name, rowVal, colVal)
        Else
            Me.ctrlCommands.showButtonConfig(Me.functionPage.name, rowVal * -1, colVal)
        End If

    End Sub

    Private Sub button_Copy(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim rowVal As Integer
        Dim colVal As Integer
        Dim sCoOrds As String = item.Parent.Site.Name
        Dim rowString As String
        Dim colString As String

        rowString = sCoOrds.Substring(0, sCoOrds.IndexOf(":"))
        colString = sCoOrds.Substring(sCoOrds.IndexOf(":") + 1)
        rowVal = Integer.Parse(rowString)
        colVal = Integer.Parse(colString)

        If rowVal >= 0 Then
            Me.ctrlCommands.copyButton(Me.page.name, rowVal, colVal)
        Else
            Me.ctrlCommands.copyButton(Me.functionPage.name, rowVal * -1, colVal)
        End If

    End Sub

    Private Sub button_Paste(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim rowVal As Integer
        Dim colVal As Integer
        Dim sCoOrds As String = item.Parent.Site.Name
        Dim rowString As String
        Dim colString As String

        rowString = sCoOrds.Substring(0, sCoOrds.IndexOf(":"))
        colString = sCoOrds.Substring(sCoOrds.IndexOf(":") + 1)
        rowVal = Integer.Parse(rowString)
        colVal = Integer.Parse(colString)

        If rowVal >= 0 Then
            Me.ctrlCommands.pasteButton(Me.page.name, rowVal, colVal)
        Else
            Me.ctrlCommands.pasteButton(Me.functionPage.name, rowVal * -1, colVal)
        End If

    End Sub

#End Region

#Region " Menu Handler "

    Private Sub mnuPageLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageLayout.Click
        Me.ctrlCommands.showPageLayout(Me.page.name)
    End Sub

    Private Sub mnuGoHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoHome.Click
        Me.ctrlCommands.switchPage("Home")
    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.ctrlCommands.goBack()
    End Sub

    Private Sub mnuSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpellCheck.Click
        Me.ctrlCommands.spellCheck()
    End Sub

    Private Sub mnuSpeakSpelling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpeakSpelling.Click
        Me.ctrlCommands.speakSpell()
    End Sub

    Private Sub miMainFormHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miMainFormHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "mainwindow.htm")
    End Sub

    Private Sub mnuNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewPage.Click
        Me.ctrlCommands.addPage()
    End Sub

#End Region

    '' ********************************************************
    '' Event Handlers for display
    '' ********************************************************
#Region " Incoming from display "

    Private Sub display_SelectionPointChanged(ByVal iStart As Integer, ByVal iLength As Integer) Handles display.SelectionPointChanged
        If Me.txtText.SelectionStart = iStart And Me.txtText.SelectionLength = iLength Then
            Exit Sub
        End If

        Me.evtFlag = False
        Me.txtText.SelectionStart = iStart
        Me.txtText.SelectionLength = iLength
        Me.txtText.ScrollToCaret()
        Me.evtFlag = True
    End Sub


    Private Sub display_TextChanged(ByVal str As String) Handles display.TextChanged
        If Me.txtText.Text = str Then
            Exit Sub
        End If

        Me.evtFlag = False
        Me.txtText.Text = str
        Me.evtFlag = True
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        If Me.evtFlag = False Then
            Exit Sub
        End If

        Me.display.value = Me.txtText.Text
        Me.display.setSelectionBounds(Me.txtText.SelectionStart, Me.txtText.SelectionLength)
        Me.reloadVolume()
    End Sub

#End Region

#Region " Incoming from Controller "

    Private Sub ctrlCommands_changePage(ByVal strPage As String) Handles ctrlCommands.changePage
        Me.loadOptions()
        Me.showPage(strPage)
    End Sub

    Private Sub ctrlCommands_pageOptionsChanged() Handles ctrlCommands.pageOptionsChanged
        Me.loadOptions()
    End Sub

    Private Sub miPageOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPageOptions.Click
        Me.ctrlCommands.showPageOptions()
    End Sub

    Private Sub ctrlCommands_globalOptionsChanged() Handles ctrlCommands.globalOptionsChanged
        Me.loadOptions()
    End Sub

#End Region

#Region " Incoming from speechCommands "

    Private Sub tbVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume.Scroll
        Me.spCommands.setVolume(tbVolume.Value)
    End Sub

    Private Sub spCommands_SpeechNotValid() Handles spCommands.SpeechNotValid
        Me.lblErrorReport.BringToFront()
        Me.lblErrorReport.Text = "Cannot speak this sentence"
        Me.lblErrorReport.Visible = True
        Me.errorTmr.Stop()
        Me.errorTmr.Interval = 500
        Me.errorTmr.Start()
    End Sub

    Private Sub errorTmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles errorTmr.Tick
        errorTmr.Stop()
        Me.lblErrorReport.SendToBack()
        Me.lblErrorReport.Visible = False
    End Sub

    Private Sub display_InvalidInput() Handles display.InvalidInput
        Me.lblErrorReport.BringToFront()
        Me.lblErrorReport.Text = "Invalid input - ignoring"
        Me.lblErrorReport.Visible = True
        Me.errorTmr.Stop()
        Me.errorTmr.Interval = 500
        Me.errorTmr.Start()
    End Sub

#End Region

    Private Sub txtText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Click
        Me.display.setSelectionBounds(Me.txtText.SelectionStart, Me.txtText.SelectionLength)
    End Sub

    Private Sub txtText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.MouseLeave
        Me.display.setSelectionBounds(Me.txtText.SelectionStart, Me.txtText.SelectionLength)
    End Sub

End Class
