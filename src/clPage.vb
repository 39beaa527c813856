Public Class clPage

    Private page As String

    Private buttons(,) As clButtonInfo = New clButtonInfo(0, 0) {}
    Private Shared config As New clConfig

    Public Sub New(ByVal pg As String)
        page = pg

        Dim r As Integer
        Dim c As Integer
        Dim rowPage As userConfig.pageRow
        rowPage = getRow()
        ReDim buttons(CInt(rowPage.rowcount) - 1, CInt(rowPage.columncount) - 1)
        For r = 0 To CInt(rowPage.rowcount) - 1
            For c = 0 To CInt(rowPage.columncount) - 1
                buttons(r, c) = New clButtonInfo(page, r, c)
            Next
        Next
    End Sub

    Public Property rows() As Integer
        Get
            Return CInt(getRow.rowcount)
        End Get
        Set(ByVal Value As Integer)
            Dim row As userConfig.pageRow

            row = getRow()
            row.rowcount = Value
        End Set
    End Property
    Public Property columns() As Integer
        Get
            Return CInt(getRow.columncount)
        End Get
        Set(ByVal Value As Integer)
            Dim row As userConfig.pageRow

            row = getRow()
            row.columncount = Value
        End Set
    End Property

    Public ReadOnly Property name() As String
        Get
            Return getRow.title
        End Get
    End Property

    Public Property requireLogin() As Boolean
        Get
            Try
                Dim row As userConfig.pageRow
                row = getRow()
                Return row.requireLogin

            Catch ex As Exception
                Return False
            End Try

        End Get
        Set(ByVal Value As Boolean)
            Dim row As userConfig.pageRow

            row = getRow()
            row.requireLogin = Value
        End Set
    End Property

    Default Public ReadOnly Property button(ByVal r As Integer, ByVal c As Integer) As clButtonInfo
        Get
            Return buttons(r, c)
        End Get
    End Property

    Public Sub saveChanges()
        getRow().AcceptChanges()
        config.save()
    End Sub

    Public Shared Function getPages() As String()
        Dim arPages As New ArrayList
        Dim rowPage As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("", "title")

        For Each rowPage In rows
            If CType(rowPage, userConfig.pageRow).title <> "FUNCTION CONFIGURATION HOME - DO NOT EDIT" And CType(rowPage, userConfig.pageRow).title.Trim() <> "" Then
                arPages.Add(CType(rowPage, userConfig.pageRow).title)
            End If
        Next

        Return CType(arPages.ToArray(GetType(String)), String())
    End Function

    Public Shared Function pageExists(ByVal pg As String) As Boolean
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("title = '" & util.quoteString(pg) & "'")
        If rows.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Sub createPage(ByVal pg As String)
        Dim p As New clPage(pg)
        p = Nothing
    End Sub

    Public Shared Sub deletePage(ByVal pg As String)
        Dim row As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.button141.Select("page='" & util.quoteString(pg) & "'")
        For Each row In rows
            clConfig.dsConfig.button141.Removebutton141Row(CType(row, userConfig.button141Row))
        Next

        rows = clConfig.dsConfig.page.Select("title='" & util.quoteString(pg) & "'")
        For Each row In rows
            clConfig.dsConfig.page.RemovepageRow(CType(row, userConfig.pageRow))
        Next

        clConfig.dsConfig.button141.AcceptChanges()
        clConfig.dsConfig.page.AcceptChanges()
    End Sub

    Private Function getRow() As userConfig.pageRow
        'get the only row.  If no rows exist, create one.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("title = '" & util.quoteString(page) & "'")
        If rows.Length = 0 Then
            createRow()
            rows = clConfig.dsConfig.page.Select("title = '" & util.quoteString(page) & "'")
        End If

        'return the row
        Dim row As userConfig.pageRow
        row = CType(rows(0), userConfig.pageRow)

        'populate desired values on the row
        If row.rowcount = 0 Then
            row.rowcount = 4
        End If

        If row.columncount = 0 Then
            row.columncount = 4
        End If

        Return row
    End Function
    Private Sub createRow()
        Dim row As userConfig.pageRow
        row = CType(clConfig.dsConfig.page.NewRow, userConfig.pageRow)
        row.title = page
        row.rowcount = 4
        row.columncount = 4
        row.requireLogin = False
        clConfig.dsConfig.page.Rows.Add(row)
        row.AcceptChanges()
    End Sub

End Class
