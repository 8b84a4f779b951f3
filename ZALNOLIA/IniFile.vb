''' <summary>
''' Reads and writes one INI file of [section] headers and key=value lines. Section and key names
''' match without regard to case; a "\" in the path is taken as the folder separator.
''' </summary>
Public Class IniFile
    Private fileName As String

    Public Sub New(ByVal path As String)
        fileName = path.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>
    ''' The value of key in section, trimmed; defaultValue when the file, section or key is missing.
    ''' </summary>
    Public Function GetString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim index As Integer = FindKey(lines, section, key)

        If index < 0 Then Return defaultValue
        Return lines(index).Substring(lines(index).IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' Replaces the key's line, or adds the key at the end of its section, adding the section at
    ''' the end of the file when it is missing.
    ''' </summary>
    Public Sub WriteString(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As List(Of String) = ReadLines()
        Dim index As Integer = FindKey(lines, section, key)

        If index >= 0 Then
            lines(index) = key & "=" & value
        Else
            index = FindSection(lines, section)
            If index < 0 Then
                lines.Add("[" & section & "]")
                lines.Add(key & "=" & value)
            Else
                ' After the section's last non-blank line, before the next section.
                Dim last As Integer = index
                For i As Integer = index + 1 To lines.Count - 1
                    If IsSection(lines(i)) Then Exit For
                    If lines(i).Trim() <> "" Then last = i
                Next
                lines.Insert(last + 1, key & "=" & value)
            End If
        End If

        System.IO.File.WriteAllLines(fileName, lines.ToArray(), New System.Text.UTF8Encoding(False))
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not System.IO.File.Exists(fileName) Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(fileName))
    End Function

    Private Shared Function IsSection(ByVal line As String) As Boolean
        Return line.Trim().StartsWith("[") AndAlso line.Trim().EndsWith("]")
    End Function

    Private Shared Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If IsSection(lines(i)) AndAlso String.Equals(lines(i).Trim().Trim("["c, "]"c).Trim(), section, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Shared Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
        Dim start As Integer = FindSection(lines, section)

        If start < 0 Then Return -1
        For i As Integer = start + 1 To lines.Count - 1
            If IsSection(lines(i)) Then Exit For
            If lines(i).Contains("=") AndAlso String.Equals(lines(i).Substring(0, lines(i).IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Class
