''' <summary>
''' Maps Font objects to numeric IDs held in the font table of the shared clConfig.dsConfig dataset,
''' so that a font can be referred to by a Long. Building from a Font looks up its serialized text
''' and adds a row with the next free ID when no row matches. Building from an ID deserializes the
''' stored font. saveChanges persists the dataset through a clConfig instance shared by every
''' clFont.
''' </summary>
Public Class clFont
    Private _fontID As Long
    Private _fontValue As Font

    Public ReadOnly Property fontID() As Long
        Get
            Return _fontID
        End Get
    End Property
    Public ReadOnly Property font() As Font
        Get
            Return _fontValue
        End Get
    End Property

    Private Shared config As New clConfig

    Public Sub New(ByVal fnt As Font)
        If getFontID(fnt) = -1 Then
            addRow(fnt)
        End If

        _fontValue = fnt
        ' The lookup runs again after addRow because addRow does not return the ID it assigned.
        _fontID = getFontID(fnt)
    End Sub
    Public Sub New(ByVal fontID As Long)
        ' An unknown ID leaves font as Nothing, while fontID still keeps the requested value.
        _fontValue = getFontByID(fontID)
        _fontID = fontID
    End Sub
    Public Sub saveChanges()
        config.save()
    End Sub

    Private Function getLastFontID() As Long
        ' Sorting by fontID descending puts the highest ID first. An empty table gives 0, so the
        ' first font added gets ID 1.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.font.Select("", "fontID DESC")
        Dim row As userConfig.fontRow

        If rows.Length = 0 Then
            Return 0
        Else
            row = CType(rows(0), userConfig.fontRow)
            Return row.fontID
        End If
    End Function
    Private Function getNextFontID() As Long
        ' IDs are the current maximum plus one. For example, with stored IDs 1 and 3 the next ID
        ' is 4, and gaps are never reused.
        Return getLastFontID() + 1
    End Function
    Private Sub addRow(ByVal fnt As Font)
        Dim row As userConfig.fontRow
        row = CType(clConfig.dsConfig.font.NewRow, userConfig.fontRow)

        row.font = util.serializeFont(fnt)
        row.fontID = getNextFontID()

        clConfig.dsConfig.font.Rows.Add(row)
        ' AcceptChanges marks the new row as Unchanged, so it no longer counts as a pending
        ' addition.
        row.AcceptChanges()
    End Sub
    Private Function getFontByID(ByVal fontID As Long) As Font
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.font.Select("fontID = '" & fontID & "'")
        If rows.Length > 0 Then
            Return util.deserializeFont(CType(rows(0), userConfig.fontRow).font)
        Else
            Return Nothing
        End If
    End Function
    Private Function getFontID(ByVal fnt As Font) As Long
        ' Matching compares the whole serialized string, so two fonts that differ in any
        ' serialized detail get separate rows.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.font.Select("font = '" & util.quoteString(util.serializeFont(fnt)) & "'")
        If rows.Length > 0 Then
            Return CType(rows(0), userConfig.fontRow).fontID
        Else
            Return -1
        End If
    End Function
End Class
