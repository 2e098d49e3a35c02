''' <summary>
''' Stand-in for the kernel32 INI functions that BSAPI declares, compiled only off Windows, where
''' kernel32 is not there. It reads and writes the INI file itself: [section] lines hold key=value
''' lines; section and key names match without regard to case.
''' </summary>
Module Kernel32

    Private Function ReadLines(ByVal fileName As String) As List(Of String)
        If Not IO.File.Exists(fileName) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(fileName))
    End Function

    ''' <summary>
    ''' Returns the index of the section's key=value line, or -1. sectionEnd is the index after the
    ''' section's last non-blank line, or -1 when the section is missing.
    ''' </summary>
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection AndAlso line.Length > 0 Then
                sectionEnd = i + 1
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The key's value, or Nothing when the file, the section or the key is missing.
    ''' </summary>
    Private Function ReadValue(ByVal section As String, ByVal key As String, ByVal fileName As String) As String
        Dim lines As List(Of String) = ReadLines(fileName)
        Dim i As Integer = FindKey(lines, section, key, 0)
        If i < 0 Then Return Nothing
        Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' Puts the value (or lpDefault) into the buffer, cut to nSize - 1 characters and followed by
    ''' Chr(0), and returns its length.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Integer
        Dim value As String = If(ReadValue(lpApplicationName, lpKeyName, lpFileName), lpDefault)
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value & Chr(0)
        Return value.Length
    End Function

    ''' <summary>
    ''' The leading whole number of the value, 0 when it has none, or nDefault when the key is missing.
    ''' </summary>
    Public Function GetPrivateProfileInt(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If value Is Nothing Then Return nDefault
        Dim digits As String = Text.RegularExpressions.Regex.Match(value, "^-?\d+").Value
        Return If(digits.Length = 0, 0, CInt(digits))
    End Function

    ''' <summary>
    ''' Replaces or adds key=value, adding the section and the file as needed. Returns 1, or 0 when the
    ''' file cannot be written.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lplFilename As String) As Integer
        Dim lines As List(Of String) = ReadLines(lplFilename)
        Dim sectionEnd As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionEnd)
        Dim entry As String = lpKeyName & "=" & lpString
        If i >= 0 Then
            lines(i) = entry
        ElseIf sectionEnd >= 0 Then
            lines.Insert(sectionEnd, entry)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(entry)
        End If
        Try
            IO.File.WriteAllLines(lplFilename, lines)
        Catch ex As IO.IOException
            Return 0
        End Try
        Return 1
    End Function
End Module
