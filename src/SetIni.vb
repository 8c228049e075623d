''' <summary>
''' The key=value lines of set.ini, the settings file next to the executable.
''' </summary>
Module SetIni

    Function ini_path() As String
        Return IO.Path.Combine(Application.StartupPath, "set.ini")
    End Function

    Private Function ini_lines() As List(Of String)
        Dim lines As New List(Of String)
        If IO.File.Exists(ini_path()) Then lines.AddRange(IO.File.ReadAllLines(ini_path()))
        Return lines
    End Function

    ''' <summary>
    ''' The index of the line key=..., keys compared case-insensitively; -1 when there is none.
    ''' </summary>
    Private Function key_index(ByVal lines As List(Of String), ByVal key As String) As Integer
        Return lines.FindIndex(Function(line) line.Contains("=") AndAlso LCase(Trim(line.Substring(0, line.IndexOf("="c)))) = LCase(key))
    End Function

    ''' <summary>
    ''' The value of key, or "" when set.ini or the line is missing.
    ''' </summary>
    Function ReadSetting(ByVal key As String) As String
        Dim lines As List(Of String) = ini_lines()
        Dim index As Integer = key_index(lines, key)
        If index < 0 Then Return ""
        Return Trim(lines(index).Substring(lines(index).IndexOf("="c) + 1))
    End Function

    ''' <summary>
    ''' Sets key=value in set.ini, keeping its other lines.
    ''' </summary>
    Sub WriteSetting(ByVal key As String, ByVal value As String)
        Dim lines As List(Of String) = ini_lines()
        Dim index As Integer = key_index(lines, key)
        If index < 0 Then
            lines.Add(key & "=" & value)
        Else
            lines(index) = key & "=" & value
        End If
        IO.File.WriteAllLines(ini_path(), lines)
    End Sub

End Module
