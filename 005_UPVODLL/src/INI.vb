''' <summary>Класс, упрощающий работу с конфиг файлом</summary>
Public Class INI

    Private pr_Path As String
    ''' <summary>
    ''' In place of kernel32's profile calls, which exist only on Windows: the file is read and
    ''' written as lines in the ANSI code page 1251; a Nothing value removes the key, a Nothing
    ''' key the whole section, and a missing file or section is made on write.
    ''' </summary>
    Public Shared Function WritePrivateProfileString(ByVal iniSection As String, ByVal iniKey As String, ByVal iniValue As String, ByVal iniFilename As String) As Integer
        Dim lines As List(Of String) = ReadLines(iniFilename)
        Dim sec As Integer, at As Integer = Find(lines, iniSection, iniKey, sec)
        If iniKey Is Nothing Then
            If sec < 0 Then Return 1
            Dim e As Integer = sec + 1
            While e < lines.Count AndAlso Not lines(e).Trim().StartsWith("[")
                e += 1
            End While
            lines.RemoveRange(sec, e - sec)
        ElseIf iniValue Is Nothing Then
            If at >= 0 Then lines.RemoveAt(at)
        ElseIf at >= 0 Then
            lines(at) = iniKey & "=" & iniValue
        ElseIf sec >= 0 Then
            lines.Insert(sec + 1, iniKey & "=" & iniValue)
        Else
            lines.Add("[" & iniSection & "]")
            lines.Add(iniKey & "=" & iniValue)
        End If
        IO.File.WriteAllLines(iniFilename, lines, Text.Encoding.GetEncoding(1251))
        Return 1
    End Function

    Private Shared Function ReadLines(ByVal iniFilename As String) As List(Of String)
        If Not IO.File.Exists(iniFilename) Then Return New List(Of String)
        Return IO.File.ReadAllLines(iniFilename, Text.Encoding.GetEncoding(1251)).ToList()
    End Function

    ''' <summary>Line of iniKey in iniSection (-1: none); sec - line of the section's header (-1: none).</summary>
    Private Shared Function Find(ByVal lines As List(Of String), ByVal iniSection As String, ByVal iniKey As String, ByRef sec As Integer) As Integer
        sec = -1
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then
                If sec >= 0 Then Exit For
                If String.Equals(s, "[" & iniSection & "]", StringComparison.OrdinalIgnoreCase) Then sec = i
            ElseIf sec >= 0 AndAlso iniKey IsNot Nothing AndAlso s.IndexOf("="c) > 0 AndAlso String.Equals(s.Substring(0, s.IndexOf("="c)).Trim(), iniKey, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Sub New(ByVal p_Path As String)
        Path = p_Path
    End Sub

    Public Property Path() As String
        Get
            Path = pr_Path
        End Get
        Set(ByVal value As String)
            pr_Path = value
        End Set
    End Property

    Public Function Read(ByVal iniSection As String, ByVal iniKey As String, ByVal iniDefault As String) As String
        ' Values longer than 254 characters are cut, as by the profile call's buffer of 255.
        Dim lines As List(Of String) = ReadLines(pr_Path)
        Dim sec As Integer, at As Integer = Find(lines, iniSection, iniKey, sec)
        Read = If(at < 0, iniDefault, lines(at).Substring(lines(at).IndexOf("="c) + 1).Trim())
        If Read.Length > 254 Then Read = Read.Substring(0, 254)
    End Function

    Public Sub Write(ByVal iniSection As String, ByVal iniKey As String, ByVal iniValue As String)
        WritePrivateProfileString(iniSection, iniKey, iniValue, pr_Path)
    End Sub

    Public Sub DeleteValue(ByVal iniSection As String, ByVal iniKey As String)
        ' Passing Nothing as the value removes the key from the section.
        WritePrivateProfileString(iniSection, iniKey, Nothing, pr_Path)
    End Sub

    Public Sub DeleteSection(ByVal iniSection As String)
        ' Passing Nothing as the key removes the whole section.
        WritePrivateProfileString(iniSection, Nothing, Nothing, pr_Path)
    End Sub
End Class
