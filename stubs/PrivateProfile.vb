' Stand-in for the Windows profile-string calls of kernel32 (GetPrivateProfileString and
' WritePrivateProfileString), a Windows DLL that Mono doesn't have: it reads and writes the INI
' file itself. Section and key names match whatever their case; the text comes back as the API
' hands it: the value, a NUL, then the rest of the caller's buffer.
Imports System.IO

Public Module PrivateProfile

    Private Function read_lines(file As String) As List(Of String)
        If IO.File.Exists(file) Then Return New List(Of String)(IO.File.ReadAllLines(file, New Text.UTF8Encoding(False)))
        Return New List(Of String)
    End Function

    Private Function is_section(line As String, name As String) As Boolean
        Dim t As String = line.Trim()
        Return t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso String.Equals(t.Substring(1, t.Length - 2).Trim(), name, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Finds the key in the section: gives the line of the key, or -1, and the line after the
    ''' section's last entry in section_end (-1 when the section is missing).
    ''' </summary>
    Private Function find_key(lines As List(Of String), section As String, key As String, ByRef section_end As Integer) As Integer
        section_end = -1
        Dim inside As Boolean = False
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") Then
                inside = is_section(t, section)
                If inside Then section_end = i + 1
                Continue For
            End If
            If Not inside Then Continue For
            If t <> "" Then section_end = i + 1
            Dim p As Integer = t.IndexOf("="c)
            If p > 0 AndAlso String.Equals(t.Substring(0, p).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String,
                                            ByVal lpKeyName As String,
                                            ByVal lpDefault As String,
                                            ByRef lpReturnedString As String,
                                            ByVal nSize As Integer,
                                            ByVal lpFileName As String) As Long
        If nSize <= 0 Then Return 0
        Dim lines As List(Of String) = read_lines(lpFileName)
        Dim section_end As Integer
        Dim i As Integer = find_key(lines, lpApplicationName, lpKeyName, section_end)
        Dim value As String = lpDefault
        If i >= 0 Then value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        If value Is Nothing Then value = ""
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        Dim rest As String = ""
        If lpReturnedString IsNot Nothing AndAlso lpReturnedString.Length > value.Length + 1 Then
            rest = lpReturnedString.Substring(value.Length + 1)
        End If
        lpReturnedString = value & vbNullChar & rest
        Return value.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String,
                                              ByVal lpKeyName As String,
                                              ByVal lpString As String,
                                              ByVal lpFileName As String) As Long
        Dim lines As List(Of String) = read_lines(lpFileName)
        Dim section_end As Integer
        Dim i As Integer = find_key(lines, lpApplicationName, lpKeyName, section_end)
        Dim line As String = lpKeyName & "=" & lpString
        If i >= 0 Then
            lines(i) = line
        ElseIf section_end >= 0 Then
            lines.Insert(section_end, line)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(line)
        End If
        Try
            IO.File.WriteAllLines(lpFileName, lines, New Text.UTF8Encoding(False))
        Catch ex As IOException
            Return 0
        End Try
        Return 1
    End Function
End Module
