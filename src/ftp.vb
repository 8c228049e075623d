''' <summary>
''' The software update check against the update server that set.ini names (server=, with user=
''' and password= where the server needs them; anonymous otherwise). The server holds firmware as
''' &lt;model&gt;_&lt;version&gt;.hex and grain scales as &lt;model&gt;_&lt;version&gt;.bin.
''' </summary>
Module ftp

    ''' <summary>
    ''' Deletes a local update file. An empty name or a file that is not there is passed over.
    ''' </summary>
    Public Sub Delete_Update(ByVal fileName As String)
        If fileName <> "" AndAlso IO.File.Exists(fileName) Then
            IO.File.Delete(fileName)
        End If
    End Sub

    Private Function ftp_request(ByVal fileName As String, ByVal method As String) As Net.FtpWebRequest
        Dim request As Net.FtpWebRequest = CType(Net.WebRequest.Create(New Uri(New Uri(ReadSetting("server")), fileName)), Net.FtpWebRequest)
        request.Method = method
        ' Short waits: the caller gives the whole check 14 ticks of a one-second timer.
        request.Timeout = 3000
        request.ReadWriteTimeout = 3000
        If ReadSetting("user") <> "" Then
            request.Credentials = New Net.NetworkCredential(ReadSetting("user"), ReadSetting("password"))
        End If
        Return request
    End Function

    ''' <summary>
    ''' The highest version among the files named model_version.extension, or -1 when there is none.
    ''' </summary>
    Private Function newest_version(ByVal files As List(Of String), ByVal model As String, ByVal extension As String) As Integer
        Dim newest As Integer = -1
        Dim version As Integer
        For Each fileName As String In files
            If fileName.StartsWith(model & "_") AndAlso fileName.EndsWith(extension) AndAlso
               Integer.TryParse(fileName.Substring(model.Length + 1, fileName.Length - model.Length - 1 - extension.Length), version) Then
                newest = Math.Max(newest, version)
            End If
        Next
        Return newest
    End Function

    ''' <summary>
    ''' Returns 1 when the server has newer firmware for the connected meter's model, downloaded to
    ''' software_update_filename in the program's folder; 0 when the meter has the newest; 3 when
    ''' the server has no firmware for the model; 2 when set.ini or the server can't be read.
    ''' </summary>
    Public Function ftp_software_check() As Integer
        Try
            If ReadSetting("server") = "" Then Return 2

            Dim files As New List(Of String)
            Using response As Net.WebResponse = ftp_request("", Net.WebRequestMethods.Ftp.ListDirectory).GetResponse()
                Using reader As New IO.StreamReader(response.GetResponseStream())
                    For Each line As String In reader.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        files.Add(IO.Path.GetFileName(Trim(line)))
                    Next
                End Using
            End Using

            Dim grain_version As Integer = newest_version(files, current_grain_model, ".bin")
            If grain_version >= 0 Then
                Main.TextBox_grain_latest.Text = current_grain_model & "." & grain_version
            End If
            Dim software_version As Integer = newest_version(files, current_software_model, ".hex")
            If software_version < 0 Then Return 3
            Main.TextBox_Software_Latest.Text = current_software_model & "." & software_version
            If software_version <= CInt(current_software_version) Then Return 0

            Dim fileName As String = current_software_model & "_" & software_version & ".hex"
            Dim localFile As String = IO.Path.Combine(Application.StartupPath, fileName)
            Using response As Net.WebResponse = ftp_request(fileName, Net.WebRequestMethods.Ftp.DownloadFile).GetResponse()
                Using file As IO.FileStream = IO.File.Create(localFile)
                    response.GetResponseStream().CopyTo(file)
                End Using
            End Using
            software_update_filename = localFile
            Return 1
        Catch ex As Exception
            Return 2
        End Try
    End Function

End Module
