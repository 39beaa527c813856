''' <summary>
''' Keeps the program's configuration dataset in a shared field and moves it between memory and
''' JTalk.xml in the data directory. read builds a fresh dataset, falls back to the bundled
''' jtalk-base.xml when the user file is missing, and finishes on every path by running
''' clConfigConvert.convert to upgrade older data. save commits pending edits and writes the file,
''' creating the directory first when needed. Failures are shown in message boxes instead of being
''' thrown to the caller.
''' </summary>
Public Class clConfig
    Public Shared dsConfig As New userConfig
    Public Sub New()
        ' Applies to whichever dataset the shared field holds when this object is constructed.
        dsConfig.abbreviation.CaseSensitive = True
    End Sub

    Public Sub read()
        ' Replaces the shared instance, so anything that copied the old reference keeps pointing
        ' at the old dataset.
        dsConfig = New userConfig
        Dim cfgDir As String = FileUtil.getDataDirectory
        Try
            ' The path is plain concatenation, so the directory string must end with a separator
            ' for the file to land inside it.
            Dim cfgFile As String = cfgDir + "JTalk.xml"
            dsConfig.ReadXml(cfgFile)
        Catch ex As System.IO.DirectoryNotFoundException
            ' directory no longer exists?
            Try
                ' The dataset stays empty for this run; the directory is only created so a later
                ' save can write into it.
                System.IO.Directory.CreateDirectory(cfgDir)
            Catch e As Exception
                MsgBox(e.ToString, MsgBoxStyle.Critical, "Error creating configuration directory")
            End Try
        Catch ex As System.IO.FileNotFoundException
            Try
                dsConfig.ReadXml(Application.StartupPath + "\Data\jtalk-base.xml")
            Catch e As Exception
                MsgBox(e.ToString, MsgBoxStyle.Critical, "Error loading default configuration")
            End Try
        End Try
        ' Runs on every path, including the empty-dataset and base-file cases.
        clConfigConvert.convert()
    End Sub

    Public Sub save()
        Dim cfgDir As String = FileUtil.getDataDirectory
        Dim cfgFile As String = Nothing
        Try
            cfgFile = cfgDir + "JTalk.xml"
            If Not (System.IO.Directory.Exists(cfgDir)) Then
                System.IO.Directory.CreateDirectory(cfgDir)
            End If
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error creating configuration directory")
        End Try
        Try
            ' Commits edits and drops deleted rows so the written XML holds only current data.
            dsConfig.AcceptChanges()
            dsConfig.WriteXml(cfgFile)
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error saving configuration")
        End Try
    End Sub

    Public Sub reload()
        ' Empties the existing instance before read replaces it, so a holder of the old reference
        ' sees no rows afterwards.
        dsConfig.Clear()
        Try
            read()
        Catch e As Exception
            MsgBox(e.ToString, MsgBoxStyle.Critical, "Error loading configuration")
        End Try
    End Sub

End Class
