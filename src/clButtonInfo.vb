' Gives read and write access to one button cell's row in the button141 table of
' clConfig.dsConfig, found by page, row and column and created with defaults on first access.
' Plain text columns pass straight through; a null tooltip or navigation reads as empty, and a
' null allowResize reads as true. Font, foreground color and background color are stored as IDs
' into lookup tables and registered through clFont and clColor when written. An image is copied
' into the image directory under a name made from the file's hash and extension, and the row keeps
' only that name. Nothing is written out until saveChanges runs.
Imports System.Data
Imports System.IO
Imports antelope.jtalk.userConfig

Public Class clButtonInfo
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
        ' The row is looked up or created once and cached, so every property works on the same
        ' row.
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
                ' "true" is True and any other text is False; a null column falls through to the
                ' catch and reads as True.
                If Me.datarow.allowResize = "true" Then Return True Else Return False
            Catch ex As StrongTypingException
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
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
            Try
                ' Rows can hold a null navigation column, which the typed row reports with
                ' StrongTypingException, so it reads as "".
                Return Me.datarow.navigation
            Catch ex As StrongTypingException
                Return ""
            End Try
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
            Dim c As clColor = New clColor(Value)
            c.saveChanges()
            Me.datarow.color = c.colorID
        End Set
    End Property

    Public Property backcolor() As Color
        Get
            Dim tmp As clColor
            ' If the backcolor column is null, the default control back color is registered in the
            ' color table and saved instead. The row itself stays null, so every later read
            ' repeats this.
            Try
                tmp = New clColor(Me.datarow.backcolor)
            Catch ex As StrongTypingException
                Dim d As New clColor(Control.DefaultBackColor)
                d.saveChanges()
                tmp = d
            End Try
            Return tmp.color
        End Get
        Set(ByVal Value As Color)
            Dim c As clColor = New clColor(Value)
            c.saveChanges()
            Me.datarow.backcolor = c.colorID
        End Set
    End Property
    Public Property image() As String
        Get
            ' The column holds only the file name, for example "<hash>.png", and the getter
            ' returns getImageDirectory followed by that name; an empty column means no image.
            If Me.datarow.Image <> "" Then
                Return FileUtil.getImageDirectory & Me.datarow.Image
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Setting an empty path clears the image without touching any file.
            If Value <> "" Then
                Dim hsh As String
                Dim ext As String = FileUtil.getFileExtension(Value)
                ' Because the stored name comes from the file's hash plus its extension, the same
                ' picture chosen from two places ends up as one file in the image directory.
                hsh = FileUtil.getFileHash(Value)
                ' If either the hash or the extension comes back Nothing, the user sees an error
                ' box and the cell's image is cleared.
                If hsh <> Nothing And ext <> Nothing Then
                    'put image in correct directory if it is not there already
                    If FileUtil.checkFileExist(FileUtil.getImageDirectory & hsh & "." & ext) = False Then
                        FileUtil.copyFile(Value, FileUtil.getImageDirectory & hsh & "." & ext)
                    Else
                        ' A file with that name already exists. It is replaced only when the
                        ' chosen path is a different file (compared case-insensitively). Picking
                        ' the stored copy itself skips the delete, which would otherwise remove
                        ' the source before it could be copied.
                        If Value.ToLower <> (FileUtil.getImageDirectory & hsh & "." & ext).ToLower Then 'overwrite with newly choosen file
                            File.Delete(FileUtil.getImageDirectory & hsh & "." & ext)
                            FileUtil.copyFile(Value, FileUtil.getImageDirectory & hsh & "." & ext)
                        End If
                    End If
                    ' Only the relative name is stored; the getter puts the directory back in
                    ' front.
                    Me.datarow.Image = hsh & "." & ext
                Else
                    MessageBox.Show("Could not save image", "File Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.datarow.Image = "" 'remove image
                End If
            Else
                Me.datarow.Image = ""
            End If
        End Set
    End Property


    '// save changes made to this button
    Public Sub saveChanges()
        config.save()
    End Sub

    Private Function getRow() As button141Row
        Dim rows As DataRow() = clConfig.dsConfig.button141.Select("page = '" & util.quoteString(Me.page) & "' AND rownum = " & CStr(Me.vrow) & " AND colnum = " & CStr(Me.vcol))
        If rows.Length = 0 Then
            Me.createRow()
            rows = clConfig.dsConfig.button141.Select("page = '" & util.quoteString(Me.page) & "' AND rownum = " & CStr(Me.vrow) & " AND colnum = " & CStr(Me.vcol))
        End If
        Dim row As button141Row = CType(rows(0), button141Row)
        If row.IsImageNull Then row.Image = "" '(set it to "" so that database is consistent, won't have a null string
        Return row
    End Function

    Private Sub createRow()
        ' Tooltip, allowResize and backcolor are left null here, so their getters return "", True
        ' and the default control back color.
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
        ' Marks the freshly added row Unchanged instead of Added.
        row.AcceptChanges()
    End Sub

End Class
