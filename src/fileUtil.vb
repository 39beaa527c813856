Option Explicit On 
Option Strict On

Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography

Public Class FileUtil

    Public Shared Function getFileExtension(ByVal filename As String) As String
        ' Takes the text after the last period: "a.b.png" gives "png", "name." gives an empty
        ' string, and a name with no period gives Nothing.
        Dim iPosition As Integer = filename.LastIndexOf("."c)
        If iPosition < 0 Then Return Nothing
        Return filename.Substring(iPosition +1)
    End Function

    Public Shared Function getFileHash(ByVal filename As String) As String
        Try
            ' The MD5 digest of the file's bytes becomes a name through byteToFilename; any
            ' failure, such as a missing file, returns Nothing.
            Dim hashAlgo As New MD5CryptoServiceProvider()
            Dim fs As New System.IO.FileStream(filename, System.IO.FileMode.Open)
            Dim hash() As Byte = hashAlgo.ComputeHash(fs)
            fs.Close()
            Return FileUtil.byteToFilename(hash)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function checkFileExist(ByVal filename As String) As Boolean
        Try
            ' Opening for read is the test, so a file that exists but cannot be opened also counts
            ' as missing.
            Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
            fs.Close()
            Return True
        Catch e As Exception
            Return False
        End Try
    End Function

    Public Shared Sub copyFile(ByVal src As String, ByVal dst As String)
        Try
            ' File.Copy is called without overwrite, so an existing dst also ends in the error
            ' message.
            File.Copy(src, dst)
        Catch ex As Exception
            MessageBox.Show("Could not copy file to " & dst, "File Copy Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True only for a name that has a period and whose file can be opened and hashed.
    ''' </summary>
    Public Shared Function validFileWithExt(ByVal filename As String) As Boolean
        Try
            If getFileExtension(filename) Is Nothing Then Return False
            If getFileHash(filename) Is Nothing Then Return False
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Shared Function byteToFilename(ByVal b() As Byte) As String
        ' Base64 with the '=' padding dropped and '/' turned into '_' leaves only letters, digits,
        ' '+' and '_', the characters validHashedFilename accepts around its one period.
        Dim sSerialize As String = Convert.ToBase64String(b)
        sSerialize = sSerialize.Replace("=", "")
        sSerialize = sSerialize.Replace("/", "_")
        Return sSerialize
    End Function

    Public Shared Function getDataDirectory() As String
        ' The folder is created on first use; if that fails, sRes becomes Nothing and only "\" is
        ' returned.
        Dim sRes As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\JTalk"
        Try
            If Not (Directory.Exists(sRes)) Then
                Directory.CreateDirectory(sRes)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not create data directory", "Directory Creation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sRes = Nothing
        End Try
        Return sRes & "\"
    End Function

    Public Shared Function getImageDirectory() As String
        ' Built on getDataDirectory, whose result already ends with a separator.
        Dim sRes As String = getDataDirectory() & "Images"
        Try
            If Not (Directory.Exists(sRes)) Then
                Directory.CreateDirectory(sRes)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not create image directory", "Directory Creation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sRes = Nothing
        End Try
        Return sRes & "\"
    End Function

    Public Shared Function validHashedFilename(ByVal filename As String) As Boolean
        Dim bPeriodFound As Boolean = False
        Dim c As Char
        ' Allows letters, digits, '_', '+' and exactly one period: "ab+c_d.png" passes, while
        ' "abc" and "a.b.c" fail.
        For Each c In filename.ToCharArray
            If Not (Char.IsLetterOrDigit(c) Or c = "_"c Or c = "+"c Or c = "."c) _
            Then Return False
            If c.ToString = "." Then
                If Not (bPeriodFound) Then 
                    bPeriodFound = True
                Else
                    Return False
                End If
            
            End If
        Next
        Return bPeriodFound
    End Function

    Public Shared Function fileToString(ByVal filename As String) As String
        Dim bytes() As Byte
        Dim fs As FileStream

        Try
            fs = New FileStream(filename, FileMode.Open)
            ' The whole file goes into one buffer sized from its length, so the size must fit in
            ' an Integer; the bytes come back as Base64 for stringToFile to reverse.
            ReDim bytes(CInt(fs.Length) - 1)
            fs.Read(bytes, 0, bytes.Length)
            fs.Close()
            Return Convert.ToBase64String(bytes)
        Catch e As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Sub stringToFile(ByVal filename As String, ByVal str As String)
        Dim fs As FileStream
        Try
            Dim bytes As Byte() = Convert.FromBase64String(str)
            ' FileMode.Create replaces any existing file with the decoded bytes.
            fs = New FileStream(filename, FileMode.Create)
            fs.Write(bytes, 0, bytes.Length)
            fs.Close()
        Catch ex As Exception
            MessageBox.Show("Could not write out image file" & filename, "File Creation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
