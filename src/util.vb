Option Explicit On 
Option Strict On

Imports System.Net

Public Class util

    '***********************************************************************************************
    'Need Windows metric calls for Tablet Detection
    Declare Auto Function GetSystemMetrics Lib "user32.dll" ( _
       ByVal nIndex As Integer) As Integer

    'I like this setup better
    Public Shared Function quoteString(ByVal s As String) As String
        ' Doubles each single quote, so it's becomes it''s, for use inside a single-quoted string
        ' literal.
        Return s.Replace("'", "''")
    End Function

    'Verifies if the number is between the min and max range.
    Public Shared Function numberBetween(ByVal s As String, ByVal min As Integer, ByVal max As Integer) As Boolean
        ' Both bounds are inclusive: "5" with 1 to 5 gives True, and text that is not an integer
        ' gives False.
        Dim i As Integer
        Try
            i = Integer.Parse(s)
        Catch ex As Exception
            Return False
        End Try
        If i > max Or i < min Then
            Return False
        End If
        Return True
    End Function

    Public Shared Function serializeFont(ByVal f As Font) As String
        ' Fonts, colors and messages travel as BinaryFormatter output; fonts and colors are then
        ' wrapped in Base64 text, while messages stay as bytes.
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim ms As New System.IO.MemoryStream()

        bf.Serialize(ms, f)
        ms.Position = 0
        Dim bytes(CInt(ms.Length)) As Byte
        ms.Read(bytes, 0, CType(ms.Length, Integer))
        ms.Close()
        Return Convert.ToBase64String(bytes)
    End Function
    Public Shared Function deserializeFont(ByVal s As String) As Font
        Dim f As Font
        Try
            Dim ms As New System.IO.MemoryStream()
            Dim bytes() As Byte = Convert.FromBase64String(s)
            ms.Write(bytes, 0, bytes.Length)
            ms.Position = 0
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ' Any failure, including bad Base64, yields Nothing instead of an exception.
            f = CType(bf.Deserialize(ms), Font)
            ms.Close()
        Catch
            f = Nothing
        End Try
        Return f
    End Function

    Public Shared Function serializeColor(ByVal c As Color) As String
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim ms As New System.IO.MemoryStream()

        bf.Serialize(ms, c)
        ms.Position = 0
        Dim bytes(CInt(ms.Length)) As Byte
        ms.Read(bytes, 0, CType(ms.Length, Integer))
        ms.Close()
        Return Convert.ToBase64String(bytes)
    End Function

    Public Shared Function deserializeColor(ByVal s As String) As Color
        Dim ms As New System.IO.MemoryStream()
        Dim bytes() As Byte = Convert.FromBase64String(s)
        ms.Write(bytes, 0, bytes.Length)
        ms.Position = 0
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        ' Unlike deserializeFont, bad input here throws to the caller.
        Dim c As Color = CType(bf.Deserialize(ms), Color)
        ms.Close()
        Return c
    End Function

    Public Shared Function serializeMessage(ByVal m As RemoteDisplayMessage) As Byte()
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim ms As New System.IO.MemoryStream()

        bf.Serialize(ms, m)
        ms.Position = 0
        Dim bytes(CInt(ms.Length)) As Byte
        ms.Read(bytes, 0, CType(ms.Length, Integer))
        ms.Close()
        Return bytes
    End Function

    Public Shared Function deserializeMessage(ByVal ba As Byte()) As RemoteDisplayMessage
        Dim ms As New System.IO.MemoryStream()
        ms.Write(ba, 0, ba.Length)
        ms.Position = 0
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim m As RemoteDisplayMessage = CType(bf.Deserialize(ms), RemoteDisplayMessage)
        ms.Close()
        Return m
    End Function

    Public Shared Function IsTabletPC() As Boolean
        Try
            ' Returns True only when the system metric is nonzero and all three Ink controls can
            ' be created; any exception counts as no tablet.
            If GetSystemMetrics(86) = 0 Then return False
            'Need Ink Picture and Ink Edit check to even look at tablet pc
            Dim p As New Microsoft.Ink.PenInputPanel()
            p.Dispose()
            Dim ie As New Microsoft.Ink.InkEdit()
            ie.Dispose
            Dim ip As New Microsoft.Ink.InkPicture()
            ip.Dispose
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    '***********************************************************************************************

    Public Shared Function ResizeImage(ByVal i As Image, ByVal w As Integer, ByVal h as Integer) As Image
        If i Is Nothing Then Return Nothing

        ' wratio is the height scale and hratio the width scale; the smaller one sets both sides
        ' so the picture keeps its shape. Example: 200x100 into 50x50 gives 0.5 and 0.25, so h
        ' becomes 25 and the result is 50x25.
        Dim wratio As Double = h / i.Height
        Dim hratio As Double = w / i.Width

        If wratio < hratio Then
            w = CInt(i.Width * wratio)
        Else
            h = CInt(i.Height * hratio)
        End If

        ' A thumbnail needs at least one pixel each way; a button too small for now gets its
        ' picture again at the next resize.
        Return i.GetThumbnailImage(Math.Max(w, 1), Math.Max(h, 1), Nothing, Nothing)
    End Function

    Public Shared Function isValidAddress(ByVal s As String) As Boolean
        Dim go As New clGlobalOption()
        ' A bare host gets the port from the global options appended, so "server" is checked as
        ' "server" followed by that port.
        If s.IndexOf(" ") < 0 Then 
            s = s & " " & go.NetPort.ToString
        End If

        ' A leading space (empty host) or a trailing space (empty port) is rejected. Example:
        ' "server 5000" splits into host "server" and port "5000".
        If s.IndexOf(" ") < 1 Then Return False
        If s.IndexOf(" ") =  s.Length - 1 Then Return False

        Dim sHost As String = s.Substring(0, s.IndexOf(" "))
        Dim sPort As String = s.Substring(s.IndexOf(" ") + 1)
        Dim iPort As Integer
        Dim sEndPoint As IPEndPoint
        Try
            iPort = Integer.Parse(sPort)
            ' The port must be 1 to 65535, and resolving the endpoint here makes an unknown host
            ' invalid too.
            If iPort < 1 Or iPort > IPEndPoint.MaxPort Then Return False
            sEndPoint = getEndpointFromString(s)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Shared Function getEndpointFromString(ByVal s As String) As IPEndPoint
        ' Uses the same defaulting of a bare host to the configured port as isValidAddress.
        Dim go As New clGlobalOption()
        If s.IndexOf(" ") < 0 Then 
            s = s & " " & go.NetPort.ToString
        End If

        Dim sHost As String = s.Substring(0, s.IndexOf(" "))
        Dim sPort As String = s.Substring(s.IndexOf(" ") + 1)
        Dim iPort As Integer = Integer.Parse(sPort)
        ' The host is resolved through DNS and the first address returned is used; a bad port or
        ' an unknown host throws.
        Dim iphe As IPHostEntry = Dns.GetHostByName(sHost)
        Dim sEndPoint As New IPEndPoint(iphe.AddressList(0), iPort)
        Return sEndPoint
    End Function

    Public Shared Function byte2string(ByVal ba As Byte()) As String
        Dim sb As New System.Text.StringBuilder()
        Dim b As Byte
        For Each b In ba
            ' Each byte becomes one character through Chr, with no multi-byte text decoding.
            sb.Append(Chr(b))
        Next
        Return sb.ToString()
    End Function

    Public Shared Function invertColor(ByVal c As Color) As Color
        ' Each channel is subtracted from 255 and the result is fully opaque: (10, 20, 30) becomes
        ' (245, 235, 225).
        Return Color.FromArgb(255 - c.R, 255 - c.G, 255 - c.B)
    End Function

End Class
