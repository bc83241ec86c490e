' Stand-in for the kernel32 profile (ini file) functions that ModuleIniFile declared with
' `Declare … Lib "kernel32"`; Mono has no kernel32. The ini file is read and written for real:
' [section] lines, key=value lines, section and key names matched without regard to case, text in
' the system default encoding (the ANSI entry points' code page).
Imports System.IO
Imports System.Text

Public Module kernel32

    ' Copies the key's value (or lpDefault when the section or key is missing) into
    ' lpReturnedString, cut to nSize - 1 characters and followed by a null character; returns the
    ' number of characters copied.
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
        Dim value As String = If(lpDefault, "")
        If File.Exists(lpFileName) Then
            Dim lines() As String = File.ReadAllLines(lpFileName, Encoding.Default)
            Dim i As Integer = FindKey(lines, FindSection(lines, lpApplicationName), lpKeyName)
            If i >= 0 Then
                value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
                If value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""") Then value = value.Substring(1, value.Length - 2)
            End If
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = value & vbNullChar
        Return value.Length
    End Function

    ' Sets the key in the section, adding the section, the key or the file where missing; returns
    ' nonzero on success and 0 when the file can't be written.
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32
        Try
            Dim lines As New List(Of String)
            If File.Exists(lpFileName) Then lines.AddRange(File.ReadAllLines(lpFileName, Encoding.Default))
            Dim section As Integer = FindSection(lines.ToArray(), lpApplicationName)
            Dim entry As String = lpKeyName & "=" & lpString
            If section < 0 Then
                lines.Add("[" & lpApplicationName & "]")
                lines.Add(entry)
            Else
                Dim i As Integer = FindKey(lines.ToArray(), section, lpKeyName)
                If i >= 0 Then
                    lines(i) = entry
                Else
                    ' After the section's last key line.
                    Dim last As Integer = section
                    For j As Integer = section + 1 To lines.Count - 1
                        If lines(j).TrimStart().StartsWith("[") Then Exit For
                        If lines(j).Trim() <> "" Then last = j
                    Next
                    lines.Insert(last + 1, entry)
                End If
            End If
            File.WriteAllLines(lpFileName, lines.ToArray(), Encoding.Default)
            Return 1
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function

    ' Index of the [section] line, or -1.
    Private Function FindSection(ByVal lines() As String, ByVal section As String) As Integer
        For i As Integer = 0 To lines.Length - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso String.Equals(s.Substring(1, s.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ' Index of the key's line within the section that starts at line section, or -1.
    Private Function FindKey(ByVal lines() As String, ByVal section As Integer, ByVal key As String) As Integer
        If section < 0 Then Return -1
        For i As Integer = section + 1 To lines.Length - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then Exit For
            Dim eq As Integer = s.IndexOf("="c)
            If eq > 0 AndAlso String.Equals(s.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Module
