' Wraps one row of the button141 table in the shared clConfig.dsConfig dataset, found by page, row
' number and column number. The constructor looks the row up once, adding a row with default
' values when none matches, and every property then reads or writes that cached row directly. Font
' and color are stored as IDs: setters register the value through clFont or clColor and store the
' resulting ID, and getters rebuild the value from the ID. Edits stay in the in-memory row until
' saveChanges is called.
Imports System.Data
Imports antelope.jtalk.userConfig

'old version of data table
''' <summary>
''' This uses the same button141 table as clButtonInfo, so both classes read and write the same
''' row for a cell.
''' </summary>
Public Class buttonInfo
    Dim config As New clConfig
    Dim globalOptions As New clGlobalOption
    Dim vpage As String
    Dim vrow As Integer
    Dim vcol As Integer
    Dim datarow As button141Row
    Shared button_default As New System.Windows.Forms.Button

    Friend Sub New(ByVal pg As String, ByVal r As Integer, ByVal c As Integer)
        Me.vpage = pg
        Me.vrow = r
        Me.vcol = c
        ' The row is fetched once here, so later property reads and writes all act on this same
        ' row object.
        Me.datarow = getRow()
    End Sub

    Public ReadOnly Property page() As String
        Get
            Return Me.vpage
        End Get
    End Property

    Public ReadOnly Property colnum() As Integer
        Get
            Return Me.vcol
        End Get
    End Property

    Public ReadOnly Property rownum() As Integer
        Get
            Return Me.vrow
        End Get
    End Property

    Public Property text() As String
        Get
            Return Me.datarow._text
        End Get
        Set(ByVal Value As String)
            datarow._text = Value
        End Set
    End Property


    Public Property tooltip() As String
        Get
            ' A null tooltip column makes the typed row throw StrongTypingException, so a missing
            ' tooltip reads as an empty string.
            Try
                Return Me.datarow.tooltip
            Catch ex As StrongTypingException
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            datarow.tooltip = Value
        End Set
    End Property

    Public Property allowResize() As Boolean
        Get
            Try
                ' The column holds text: "true" reads as True, any other text as False, and a null
                ' column as True.
                If Me.datarow.allowResize = "true" Then Return True Else Return False
            Catch ex As StrongTypingException
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            ' Writes the same lowercase text that the getter compares against.
            If Value Then Me.datarow.allowResize = "true" Else Me.datarow.allowResize = "false"
        End Set
    End Property

    Public Property command() As String
        Get
            Return Me.datarow.command
        End Get
        Set(ByVal Value As String)
            Me.datarow.command = Value
        End Set
    End Property

    Public Property navigation() As String
        Get
            Return Me.datarow.navigation
        End Get
        Set(ByVal Value As String)
            Me.datarow.navigation = Value
        End Set
    End Property

    Public Property speech() As String
        Get
            Return Me.datarow.speech
        End Get
        Set(ByVal Value As String)
            Me.datarow.speech = Value
        End Set
    End Property


    Public Property font() As Font
        Get
            ' The row stores only a font ID, and clFont turns it back into a Font.
            Dim f As clFont = New clFont(Me.datarow.font)
            Return f.font
        End Get
        Set(ByVal Value As Font)
            Dim f As clFont = New clFont(Value)
            f.saveChanges()
            Me.datarow.font = f.fontID
        End Set
    End Property

    Public Property color() As Color
        Get
            Dim c As clColor = New clColor(Me.datarow.color)
            Return c.color
        End Get
        Set(ByVal Value As Color)
            ' clColor's constructor finds or adds a color table row for this value, so colorID is
            ' an existing ID before it is stored here.
            Dim c As clColor = New clColor(Value)
            c.saveChanges()
            Me.datarow.color = c.colorID
        End Set
    End Property

    Public Property image() As String
        Get
            Return Me.datarow.Image
        End Get
        Set(ByVal Value As String)
            Me.datarow.Image = Value
        End Set
    End Property


    '// save changes made to this button
    Public Sub saveChanges()
        ' This is the only method in the class that calls config.save; the setters only change the
        ' in-memory row.
        config.save()
    End Sub

    Private Function getRow() As button141Row
        ' The filter reads, for row 2 and column 3, as page = '<quoted page>' AND rownum = 2 AND
        ' colnum = 3.
        Dim rows As DataRow() = clConfig.dsConfig.button141.Select("page = '" & util.quoteString(Me.page) & "' AND rownum = " & CStr(Me.vrow) & " AND colnum = " & CStr(Me.vcol))
        If rows.Length = 0 Then
            Me.createRow()
            ' Runs the same query again to pick up the row createRow has just added; when several
            ' rows match, the first one is used.
            rows = clConfig.dsConfig.button141.Select("page = '" & util.quoteString(Me.page) & "' AND rownum = " & CStr(Me.vrow) & " AND colnum = " & CStr(Me.vcol))
        End If
        Dim row As button141Row = CType(rows(0), button141Row)
        If row.IsImageNull Then row.Image = "" '(set it to "" so that database is consistent, won't have a null string
        Return row
    End Function

    Private Sub createRow()
        ' A new cell defaults to the "Speak" command, empty text, speech, navigation and image,
        ' and the global default font and color, which are registered so that their IDs can be
        ' stored.
        Dim row As button141Row = CType(clConfig.dsConfig.button141.NewRow, button141Row)
        row.page = Me.page
        row.rownum = Me.vrow
        row.colnum = Me.vcol
        row._text = ""
        row.command = "Speak"
        row.speech = ""
        row.navigation = ""

        Dim f As clFont
        Dim c As clColor
        f = New clFont(Me.globalOptions.Font)
        c = New clColor(Me.globalOptions.Color)
        f.saveChanges()
        c.saveChanges()
        row.font = f.fontID
        row.color = c.colorID
        row.Image = ""
        clConfig.dsConfig.button141.Rows.Add(row)
        ' AcceptChanges marks the new row Unchanged instead of Added.
        row.AcceptChanges()
    End Sub

End Class
