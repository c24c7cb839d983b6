''' <summary>
''' A settings file in the plain INI form: "[Section]" lines, each followed by its "key=value"
''' lines. The file itself is read on every call and rewritten on every write, so a value is on disk
''' when WriteInteger returns. A missing file, section or key reads as the given default.
''' </summary>
Public Class IniFile
    Private ReadOnly FilePath As String

    Public Sub New(ByVal fileName As String)
        FilePath = fileName
    End Sub

    Public Function GetInteger(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
        Dim lines = ReadLines()
        Dim i = FindKey(lines, section, key)
        Dim value As Integer
        If i >= 0 AndAlso Integer.TryParse(lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim(), value) Then Return value
        Return defaultValue
    End Function

    Public Sub WriteInteger(ByVal section As String, ByVal key As String, ByVal value As Integer)
        Dim lines = ReadLines()
        Dim i = FindKey(lines, section, key)
        Dim entry = key & "=" & value.ToString()
        If i >= 0 Then
            lines(i) = entry
        Else
            Dim head = lines.FindIndex(Function(l) IsHeader(l, section))
            If head < 0 Then
                lines.Add("[" & section & "]")
                lines.Add(entry)
            Else
                ' A new key goes at the end of its section, before the next header.
                Dim e = head + 1
                While e < lines.Count AndAlso Not lines(e).Trim().StartsWith("[")
                    e += 1
                End While
                lines.Insert(e, entry)
            End If
        End If
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(FilePath)))
        IO.File.WriteAllLines(FilePath, lines)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not IO.File.Exists(FilePath) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(FilePath))
    End Function

    Private Shared Function IsHeader(ByVal line As String, ByVal section As String) As Boolean
        Return String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The index of the key's line inside the section, or -1.
    ''' </summary>
    Private Shared Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
        Dim inSection = False
        For i = 0 To lines.Count - 1
            Dim line = lines(i).Trim()
            If line.StartsWith("[") Then
                inSection = IsHeader(line, section)
            ElseIf inSection AndAlso line.Contains("="c) AndAlso String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Class
