''' <summary>Класс, упрощающий работу с конфиг файлом</summary>
Public Class INI

    Private pr_Path As String
    ''' <summary>
    ''' The ANSI variants convert strings through the system code page, so characters outside it
    ''' do not survive a round trip.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal iniSection As String, ByVal iniKey As String, ByVal iniDefault As String, ByVal iniValue As String, ByVal iniBuffer As Integer, ByVal iniFilename As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal iniSection As String, ByVal iniKey As String, ByVal iniValue As String, ByVal iniFilename As String) As Integer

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
        ' The buffer holds 255 characters, so values longer than 254 are cut. The return count
        ' excludes the terminating null, so Substring drops the padding.
        Dim iniValue As String = Space(255)
        Dim iniRead As Integer
        iniRead = GetPrivateProfileString(iniSection, iniKey, iniDefault, iniValue, 255, pr_Path)
        Read = iniValue.Substring(0, iniRead)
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
