''' <summary>
''' Upgrades the loaded configuration in place, one schema version at a time, keyed on the DBVersion
''' global option. Each step rewrites rows in clConfig.dsConfig, commits them, saves the file
''' through a private clConfig and only then records the new version. The 1.40 to 1.41 step moves
''' buttons into the button141 table and swaps their inline serialized font and colour for IDs into
''' shared font and colour tables, adding a table row only for values not already present. The 1.42
''' step moves button pictures into the image directory under content-hash names.
''' </summary>
Public Class clConfigConvert
    Private Shared [global] As New clGlobalOption
    Private Shared config As New clConfig

    Public Shared Sub convert()
        ' The checks are separate Ifs in ascending order, so data at 1.0 passes through every
        ' later step in one call, as each step sets the version the next check looks for.
        If [global].DBVersion = "1.0" Then
            convert1_0to1_40()
        End If
        If [global].DBVersion = "1.40" Then
            convert1_40to1_41()
        End If
        If [global].DBVersion = "1.41" Then
            convert1_41to1_42()
        End If
    End Sub

    Private Shared Sub convert1_0to1_40()
        'Marking default engine type in each abbreviation
        Dim r As userConfig.abbreviationRow
        For Each r In clConfig.dsConfig.abbreviation.Rows
            r.engineType = "Default"
            ' Each row is committed so the upgraded values are no longer pending changes when save
            ' runs.
            r.AcceptChanges()
        Next
        clConfig.dsConfig.abbreviation.AcceptChanges()
        clConfig.dsConfig.AcceptChanges()
        config.save()

        ' The version is raised only after the converted data has been saved.
        [global].DBVersion = "1.40"
        [global].saveChanges()
    End Sub

    Private Shared Sub convert1_40to1_41()
        Dim r41 As userConfig.button141Row
        For Each r40 As userConfig.buttonRow In clConfig.dsConfig.button.Rows
            r41 = clConfig.dsConfig.button141.NewRow
            r41.colnum = r40.colnum
            r41.command = r40.command
            r41.page = r40.page
            r41.rownum = r40.rownum
            r41.speech = r40.speech
            r41.navigation = r40.navigation

            ' Adds the font and colour to their tables only when no row already holds the same
            ' serialized text, so buttons sharing a font share one font row; the lookups below
            ' then find that row.
            addFont_1_41(util.deserializeFont(r40.font))
            addColor_1_41(util.deserializeColor(r40.color))

            ' IDs are looked up from the re-serialized value, not the stored string, matching how
            ' addFont_1_41 and addColor_1_41 wrote their rows.
            r41.font = getFontID_1_41(util.deserializeFont(r40.font))
            r41.color = getColorID_1_41(util.deserializeColor(r40.color))

            ' The typed getter throws StrongTypingException when the old column is null; the new
            ' row gets an empty string instead.
            Try
                r41.allowResize = r40.allowResize
            Catch ex As StrongTypingException
                r41.allowResize = ""
            End Try
            ' For the picture, any other error is swallowed as well, leaving the new column unset.
            Try
                r41.Image = r40.Image
            Catch ex As StrongTypingException
                r41.Image = ""
            Catch ex As Exception
            End Try
            Try
                r41.tooltip = r40.tooltip
            Catch ex As StrongTypingException
                r41.tooltip = ""
            End Try
            r41._text = r40._text

            clConfig.dsConfig.button141.Addbutton141Row(r41)
            r41.AcceptChanges()

        Next
        ' Old button rows are removed once copied, so from here on buttons live only in button141.
        clConfig.dsConfig.button.Clear()
        clConfig.dsConfig.button.AcceptChanges()
        clConfig.dsConfig.button141.AcceptChanges()
        clConfig.dsConfig.button.AcceptChanges()
        config.save()

        [global].DBVersion = "1.41"
        [global].saveChanges()
    End Sub

    Private Shared Function getLastFontID_1_41() As Long
        Dim rows() As DataRow

        ' An empty filter selects every row and the sort puts the highest ID first; an empty table
        ' gives 0, so the first ID handed out is 1. With IDs 1, 2 and 5 the next is 6.
        rows = clConfig.dsConfig.font.Select("", "fontID DESC")
        If rows.Length = 0 Then
            Return 0
        Else
            Return CType(rows(0), userConfig.fontRow).fontID
        End If
    End Function

    Private Shared Function getNextFontID_1_41() As Long
        Return getLastFontID_1_41() + 1
    End Function

    Private Shared Function getFontID_1_41(ByVal fnt As Font) As Long
        Dim rows() As DataRow

        ' Matches on the serialized text, quoted for the filter expression; -1 means no row holds
        ' this font, which addFont_1_41 takes as the cue to insert one.
        rows = clConfig.dsConfig.font.Select("font = '" + util.quoteString(util.serializeFont(fnt)) + "'")
        If rows.Length > 0 Then
            Return CType(rows(0), userConfig.fontRow).fontID
        Else
            Return -1
        End If
    End Function

    Private Shared Sub addFont_1_41(ByVal fnt As Font)
        Dim fID As Long
        fID = getFontID_1_41(fnt)

        If fID = -1 Then
            fID = getNextFontID_1_41()

            Dim row As userConfig.fontRow
            row = clConfig.dsConfig.font.NewRow
            row.fontID = fID
            row.font = util.serializeFont(fnt)
            clConfig.dsConfig.font.AddfontRow(row)
            row.AcceptChanges()
            clConfig.dsConfig.font.AcceptChanges()
        End If
    End Sub

    Private Shared Function getLastColorID_1_41() As Long
        Dim rows() As DataRow

        ' Same scheme as the font IDs: highest colorID first, 0 when the table is empty.
        rows = clConfig.dsConfig.color.Select("", "colorID DESC")
        If rows.Length = 0 Then
            Return 0
        Else
            Return CType(rows(0), userConfig.colorRow).colorID
        End If
    End Function

    Private Shared Function getNextColorID_1_41() As Long
        Return getLastColorID_1_41() + 1
    End Function

    Private Shared Function getColorID_1_41(ByVal clr As Color) As Long
        Dim rows() As DataRow

        ' Returns -1 when no colour row matches the serialized value.
        rows = clConfig.dsConfig.color.Select("color = '" + util.quoteString(util.serializeColor(clr)) + "'")
        If rows.Length > 0 Then
            Return CType(rows(0), userConfig.colorRow).colorID
        Else
            Return -1
        End If
    End Function

    Private Shared Sub addColor_1_41(ByVal clr As Color)
        Dim cID As Long
        cID = getColorID_1_41(clr)

        If cID = -1 Then
            cID = getNextColorID_1_41()

            Dim row As userConfig.colorRow
            row = clConfig.dsConfig.color.NewRow
            row.colorID = cID
            row.color = util.serializeColor(clr)
            clConfig.dsConfig.color.AddcolorRow(row)
            row.AcceptChanges()
            clConfig.dsConfig.color.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Replaces each picture path with a content-hash name copied into the image folder.
    ''' Any error, or a file whose hash or extension is missing, clears the picture.
    ''' </summary>
    Private Shared Sub convert1_41to1_42()
        For Each row As userConfig.button141Row In clConfig.dsConfig.button141.Rows
            Try
                If row.Image <> "" Then
                    row.Image = writeImage_1_42(row.Image)
                End If
            Catch ex As Exception
                row.Image = ""
            End Try
            row.AcceptChanges()
        Next
        clConfig.dsConfig.button141.AcceptChanges()
        clConfig.dsConfig.AcceptChanges()
        ' Saved before the version is raised, as in the other steps.
        config.save()

        [global].DBVersion = "1.42"
        [global].saveChanges()
    End Sub

    ''' <summary>
    ''' Copies the file to the image directory as hash.extension, skipping the copy when that name
    ''' already exists so identical pictures share one file, and returns only the bare name; a
    ''' picture cat.png whose hash is abc yields abc.png.
    ''' </summary>
    Private Shared Function writeImage_1_42(ByVal filename As String) As String
        Dim extname As String
        Dim hash As String

        extname = FileUtil.getFileExtension(filename)
        hash = FileUtil.getFileHash(filename)
        ' Comparing a String to Nothing with = is also true for an empty string, so an empty hash
        ' or extension counts as missing and gives the empty result.
        If Not (hash = Nothing) And Not (extname = Nothing) Then
            If Not FileUtil.checkFileExist(FileUtil.getImageDirectory + hash + "." + extname) Then
                FileUtil.copyFile(filename, FileUtil.getImageDirectory + hash + "." + extname)
            End If
            Return hash + "." + extname
        End If
        Return ""
    End Function

End Class
