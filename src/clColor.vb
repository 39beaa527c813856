' Maps a Color to a numeric ID in the color table of clConfig.dsConfig and back again, so that
' other tables can refer to colors by ID. Built from a Color, it looks for a row with the same
' serialized text and adds one with the next ID when none exists. Built from an ID, it
' deserializes the stored text. The new row is added and accepted in memory only; saveChanges
' writes the configuration.
Imports System.Data
Imports antelope.jtalk.userConfig

'// stores color information
'//NOTE that the color table is referenced by button141 and menu14 tables.
Public Class clColor
    Private Shared config As New clConfig
    Dim _colorID As Long
    Dim _colorValue As Color


    Public ReadOnly Property colorID() As Long
        Get
            Return _colorID
        End Get
    End Property
    Public ReadOnly Property color() As Color
        Get
            Return _colorValue
        End Get
    End Property

    Public Sub New(ByVal clr As Color)
        ' getColorID runs twice: once to test whether the color is present, and again after addRow
        ' to read the ID the new row received.
        If Me.getColorID(clr) = -1 Then
            'If the color value is not found, create it
            Me.addRow(clr)
        End If
        Me._colorValue = clr
        Me._colorID = Me.getColorID(clr)
    End Sub

    Public Sub New(ByVal colorID As Long)
        Me._colorValue = Me.getColorByID(colorID)
        Me._colorID = colorID
    End Sub

    Public Sub saveChanges()
        config.save()
    End Sub

    Private Function getLastColorID() As Long
        ' Sorting by colorID descending puts the highest ID first. For IDs 1, 2 and 5 the next ID
        ' is 6; an empty table returns 0, so the first color gets ID 1.
        Dim rows As DataRow() = clConfig.dsConfig.color.Select("", "colorID DESC")
        If rows.Length = 0 Then Return 0
        Dim row As colorRow = CType(rows(0), colorRow)
        Return row.colorID
    End Function

    Private Function getNextColorID() As Long
        Return getLastColorID() + 1
    End Function

    Private Sub addRow(ByVal clr As Color)
        Dim row As colorRow = CType(clConfig.dsConfig.color.NewRow, colorRow)
        row.color = util.serializeColor(clr)
        row.colorID = getNextColorID()
        clConfig.dsConfig.color.Rows.Add(row)
        row.AcceptChanges()
    End Sub

    Private Function getColorByID(ByVal colorID As Long) As Color
        Dim rows As DataRow() = clConfig.dsConfig.color.Select("colorID = '" & CStr(colorID) & "'")
        If rows.Length > 0 Then
            Dim row As colorRow = CType(rows(0), colorRow)
            Return util.deserializeColor(row.color)
        Else
            Dim c As Color
            ' An ID with no row gives the default Color value (Color.Empty).
            Return c
        End If
    End Function

    Private Function getColorID(ByVal clr As Color) As Long
        ' Colors are matched by their serialized text, so two colors whose text is the same share
        ' one row and one ID.
        Dim rows As DataRow() = clConfig.dsConfig.color.Select("color = '" & util.quoteString(util.serializeColor(clr)) & "'")
        If rows.Length > 0 Then
            Dim row As colorRow = CType(rows(0), colorRow)
            Return row.colorID
        Else
            Return -1
        End If
    End Function

End Class
