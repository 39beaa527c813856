''' <summary>
''' Moves configuration between the live dataset and XML files, either whole or as a single page.
''' Exports work on a copy: they embed each referenced picture as an image row, then write the XML.
''' Imports read the XML with DTD processing prohibited and no resolver, write embedded pictures
''' back to the image directory and empty the image table, then save through clConfig and run
''' clConfigConvert.convert; on failure they reload the configuration from disk. A page export
''' carries an exportpage row, which isPageType and isConfigType use to tell the two kinds of file
''' apart.
''' </summary>
Public Class clExportImport
    ''' <summary>
    ''' Takes the reference the shared field has when this object is created; clConfig.read replaces
    ''' that instance, so after a reload a new clExportImport is needed to work on the current data.
    ''' </summary>
    Private dsConfig As userConfig = clConfig.dsConfig

    Public Sub New()

    End Sub

    Public Sub export(ByVal strFile As String)
        Dim newconfig As userConfig
        Try
            ' Copy duplicates schema and rows, so the image rows added for export never reach the
            ' live dataset.
            newconfig = dsConfig.Copy
            readImages(newconfig)
            newconfig.AcceptChanges()
            newconfig.WriteXml(strFile)
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error exporting configuration")
        End Try
    End Sub

    Public Sub import(ByVal strFile As String)
        Try
            ' Cleared first so the file replaces the configuration instead of merging into it.
            dsConfig.Clear()
            Dim settings As New System.Xml.XmlReaderSettings
            ' With DTDs prohibited, a file containing one makes reading throw, which ends in the
            ' Catch and a reload from disk.
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(strFile, settings)
                dsConfig.ReadXml(reader)
            End Using
            ' Pictures are written out and the image table emptied before saving, so picture data
            ' is not kept in JTalk.xml.
            writeImages(dsConfig)
            dsConfig.AcceptChanges()
            Dim newconfig As New clConfig
            newconfig.save()
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error importing configuration")
            Dim newconfig As New clConfig
            newconfig.reload()
        End Try
        ' Runs after success or failure, upgrading a file from an older version to the current
        ' schema.
        clConfigConvert.convert()
    End Sub

    Public Sub exportPage(ByVal strFile As String, ByVal pgName As String)
        Dim newConfig As userConfig
        Try
            newConfig = dsConfig.Copy
            ' Tables that do not describe a page are emptied outright.
            newConfig.abbreviation.Clear()
            newConfig.button.Clear()
            newConfig.image.Clear()
            newConfig.vocabularySentence.Clear()
            newConfig.vocabularySentenceStructure.Clear()
            newConfig.vocabularyWord.Clear()
            newConfig.vocabularyCategory.Clear()
            ' The marker row is added only after the other configuration keys are deleted, which
            ' would otherwise remove it too; fonts and colours are pruned after the buttons
            ' because they keep only IDs the remaining buttons use.
            clearConfigNonPage(newConfig)
            addConfigPageRow(newConfig, pgName)
            clearButtonNonPage(newConfig, pgName)
            clearPageNonPage(newConfig, pgName)
            clearFontNonPage(newConfig)
            clearColorNonPage(newConfig)
            ' Deleted rows are removed before the pictures of the remaining buttons are embedded.
            newConfig.AcceptChanges()
            readImages(newConfig)
            newConfig.AcceptChanges()
            newConfig.WriteXml(strFile)
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error exporting configuration")
        End Try
    End Sub

    Public Sub importPage(ByVal strFile As String, ByVal pgName As String)
        Dim newConfig As New userConfig
        Try
            Dim settings As New System.Xml.XmlReaderSettings
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(strFile, settings)
                newConfig.ReadXml(reader)
            End Using
            ' Only an exact 1.42 is accepted; a file without a DBVersion row gives an empty
            ' version and is rejected too.
            If Not getConfigVersion(newConfig) = "1.42" Then
                MessageBox.Show("This version of JTalk cannot load other versions of export files.", "Unable to Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Pictures go first, then the page, then its buttons with font and colour IDs remapped
            ' to local ones.
            writeImages(newConfig)
            ' Calls the private overload that takes the loaded dataset, not this method.
            importPage(newConfig, pgName)
            importButton(newConfig, pgName)
            dsConfig.AcceptChanges()
            Dim config As New clConfig
            config.save()
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error importing configuration")
            Dim config As New clConfig
            config.reload()
        End Try
        clConfigConvert.convert()
    End Sub

    ''' <summary>
    ''' Keeps only font rows whose fontID some button141 row uses. Hashtable matches boxed keys by
    ''' type and value, so the button's font column and fontID must hold the same type.
    ''' </summary>
    Private Sub clearFontNonPage(ByVal ds As userConfig)
        Dim doneFont As New Hashtable
        For Each row141 As userConfig.button141Row In ds.button141.Rows
            If Not doneFont.ContainsKey(row141.font) Then
                doneFont.Add(row141.font, 1)
            End If
        Next
        For Each rowFont As userConfig.fontRow In ds.font.Rows
            If Not doneFont.ContainsKey(rowFont.fontID) Then
                rowFont.Delete()
            End If
        Next
        ds.font.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Works like the font pruning but counts both color and backcolor; a button with a null
    ''' backcolor throws on that getter and only its color is counted.
    ''' </summary>
    Private Sub clearColorNonPage(ByVal ds As userConfig)
        Dim doneColor As New Hashtable
        For Each row141 As userConfig.button141Row In ds.button141.Rows
            If Not doneColor.ContainsKey(row141.color) Then
                doneColor.Add(row141.color, 1)
            End If
            Try
                If Not doneColor.ContainsKey(row141.backcolor) Then
                    doneColor.Add(row141.backcolor, 1)
                End If
            Catch e As StrongTypingException
            End Try
        Next
        For Each rowColor As userConfig.colorRow In ds.color.Rows
            If Not doneColor.ContainsKey(rowColor.colorID) Then
                rowColor.Delete()
            End If
        Next
        ds.color.AcceptChanges()
    End Sub

    Private Sub writeImages(ByVal dsImport As userConfig)
        For Each row As DataRow In dsImport.image.Rows
            Dim rowImage As userConfig.imageRow = CType(row, userConfig.imageRow)
            ' Only names that pass validHashedFilename are written into the image directory; other
            ' rows are dropped.
            If FileUtil.validHashedFilename(rowImage.filename) Then
                FileUtil.stringToFile(FileUtil.getImageDirectory + rowImage.filename, rowImage.data)
            End If
        Next
        ' The table is emptied afterwards, so the imported dataset keeps only the picture names in
        ' the buttons.
        dsImport.image.Clear()
        dsImport.image.AcceptChanges()
    End Sub

    Private Sub readImages(ByVal dsExport As userConfig)
        ' Names already embedded are skipped, so a picture used by several buttons is stored once.
        Dim fileList As New Hashtable
        For Each row As DataRow In dsExport.button141.Rows
            Dim rowConfig As userConfig.button141Row = CType(row, userConfig.button141Row)
            If Not rowConfig.Image Is Nothing And rowConfig.Image <> "" Then
                If Not fileList.ContainsKey(rowConfig.Image) And FileUtil.validHashedFilename(rowConfig.Image) Then
                    fileList.Add(rowConfig.Image, 1)
                    Try
                        Dim rowImage As userConfig.imageRow
                        rowImage = dsExport.image.NewimageRow
                        rowImage.filename = rowConfig.Image
                        rowImage.data = FileUtil.fileToString(FileUtil.getImageDirectory + rowConfig.Image)
                        dsExport.image.AddimageRow(rowImage)
                        rowImage.AcceptChanges()
                    Catch e As Exception
                        ' A name that failed to load is removed from the list, so a later button
                        ' with the same picture tries again.
                        If fileList.ContainsKey(rowConfig.Image) Then
                            fileList.Remove(rowConfig.Image)
                        End If
                    End Try
                End If
            End If
        Next
        dsExport.image.AcceptChanges()
    End Sub

    Private Sub clearButtonNonPage(ByVal ds As userConfig, ByVal pgName As String)
        ' Keeps only buttons whose page matches the exported page name as given.
        For Each rowConfig As userConfig.button141Row In ds.button141.Rows
            If rowConfig.page <> pgName Then
                rowConfig.Delete()
            End If
        Next
        ds.button141.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Each font and colour in the file is saved locally through clFont or clColor, and the tables
    ''' map file IDs to the IDs those objects report; a button with font 3 in the file gets 17 if
    ''' the saved font reports 17.
    ''' </summary>
    Private Sub importButton(ByVal ds As userConfig, ByVal pgName As String)
        Dim doneFont As New Hashtable
        For Each rowFont As userConfig.fontRow In ds.font.Rows
            Dim font As New clFont(util.deserializeFont(rowFont.font))
            font.saveChanges()
            doneFont.Add(rowFont.fontID, font.fontID)
        Next
        Dim doneColor As New Hashtable
        For Each rowColor As userConfig.colorRow In ds.color.Rows
            Dim color As New clColor(util.deserializeColor(rowColor.color))
            color.saveChanges()
            doneColor.Add(rowColor.colorID, color.colorID)
        Next
        For Each rowConfig As userConfig.button141Row In ds.button141
            Dim row As userConfig.button141Row = dsConfig.button141.Newbutton141Row
            Try
                row.allowResize = rowConfig.allowResize
            Catch e As StrongTypingException
                row.allowResize = "True"
            End Try
            Try
                ' A null backcolor throws StrongTypingException; the default control background is
                ' then saved as a colour and used.
                row.backcolor = CLng(doneColor.Item(rowConfig.backcolor))
            Catch ex As StrongTypingException
                Dim clr As New clColor(Control.DefaultBackColor)
                clr.saveChanges()
                row.backcolor = clr.colorID
            End Try
            Try
                row.Image = rowConfig.Image
            Catch e As StrongTypingException
                row.Image = ""
            End Try
            Try
                row.tooltip = rowConfig.tooltip
            Catch e As StrongTypingException
                row.tooltip = ""
            End Try
            Try
                row.navigation = rowConfig.navigation
            Catch e As StrongTypingException
                row.navigation = ""
            Catch ex As Exception
            End Try
            row.colnum = rowConfig.colnum
            ' An ID absent from the map gives Nothing, which CLng turns into 0.
            row.color = CLng(doneColor.Item(rowConfig.color))
            row.command = rowConfig.command
            row.font = CLng(doneFont.Item(rowConfig.font))
            ' Buttons are placed on the page name chosen at import, whatever page name the file
            ' used.
            row.page = pgName
            row.rownum = rowConfig.rownum
            row.speech = rowConfig.speech
            row._text = rowConfig._text
            dsConfig.button141.Addbutton141Row(row)
            row.AcceptChanges()
        Next
        dsConfig.button141.AcceptChanges()
    End Sub

    Private Sub clearPageNonPage(ByVal ds As userConfig, ByVal pgName As String)
        ' Page rows are matched on title; all others are deleted.
        For Each rowConfig As userConfig.pageRow In ds.page.Rows
            If rowConfig.title <> pgName Then
                rowConfig.Delete()
            End If
        Next
        ds.page.AcceptChanges()
    End Sub

    Private Sub importPage(ByVal ds As userConfig, ByVal pgName As String)
        ' Each page row in the file is copied with its grid size and renamed to the chosen page
        ' name.
        For Each rowConfig As userConfig.pageRow In ds.page
            Dim row As userConfig.pageRow
            row = dsConfig.page.NewpageRow
            row.columncount = rowConfig.columncount
            row.rowcount = rowConfig.rowcount
            row.title = pgName
            dsConfig.page.AddpageRow(row)
            row.AcceptChanges()
        Next
        dsConfig.page.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Leaves only DBVersion, so the exported file still carries the version importPage checks.
    ''' </summary>
    Private Sub clearConfigNonPage(ByVal ds As userConfig)
        For Each rowConfig As userConfig.configurationRow In ds.configuration.Rows
            If rowConfig.key <> "DBVersion" Then
                rowConfig.Delete()
            End If
        Next
        ds.configuration.AcceptChanges()
    End Sub

    Private Sub addConfigPageRow(ByVal ds As userConfig, ByVal pgName As String)
        Dim row As userConfig.configurationRow
        row = ds.configuration.NewconfigurationRow
        row.key = "exportpage"
        row.value = pgName
        ds.configuration.AddconfigurationRow(row)
        row.AcceptChanges()
        ds.configuration.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Returns the first DBVersion value, or an empty string when the file has none.
    ''' </summary>
    Private Function getConfigVersion(ByVal ds As userConfig) As String
        Dim rows() As DataRow
        rows = ds.configuration.Select("key='DBVersion'")
        If rows.Length = 0 Then
            Return ""
        End If
        Return CStr(rows(0)("value"))
    End Function

    ''' <summary>
    ''' True when the file has an exportpage row; an unreadable or invalid file gives False.
    ''' </summary>
    Public Function isPageType(ByVal filename As String) As Boolean
        Try
            Dim ds As New userConfig

            Dim settings As New System.Xml.XmlReaderSettings
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(filename, settings)
                ds.ReadXml(reader)
            End Using
            Dim rows() As DataRow
            rows = ds.configuration.Select("key='exportpage'")
            If rows.Length > 0 Then
                Return True
            End If

            Return False
        Catch e As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The opposite test: a readable file without an exportpage row counts as a full configuration,
    ''' and an unreadable one is neither kind.
    ''' </summary>
    Public Function isConfigType(ByVal filename As String) As Boolean
        Try
            Dim ds As New userConfig

            Dim settings As New System.Xml.XmlReaderSettings
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(filename, settings)
                ds.ReadXml(reader)
            End Using
            Dim rows() As DataRow
            rows = ds.configuration.Select("key='exportpage'")
            If rows.Length = 0 Then
                Return True
            End If

            Return False
        Catch e As Exception
            Return False
        End Try
    End Function

End Class
