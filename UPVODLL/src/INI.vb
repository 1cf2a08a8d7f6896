''' <summary>Класс, упрощающий работу с конфиг файлом</summary>
Public Class INI

    ''' <summary>
    ''' The file path is used by every read and write; it is only stored here and never checked for
    ''' existence.
    ''' </summary>
    Private pr_Path As String
    ''' <summary>
    ''' Keeps the ByRef string form of the profile API: a StringBuilder with iniBuffer capacity is
    ''' filled, then copied into iniValue, and the call's count is returned.
    ''' </summary>
    Public Shared Function GetPrivateProfileString(ByVal iniSection As String, ByVal iniKey As String, ByVal iniDefault As String, ByRef iniValue As String, ByVal iniBuffer As Integer, ByVal iniFilename As String) As Integer
        ' kernel32's function, which Mono lacks, done on the file by DRANOLOR's frmPath.INI; iniValue
        ' gets the value read, as the buffer the declared function filled.
        Dim buffer As New System.Text.StringBuilder(iniBuffer)
        GetPrivateProfileString = DRANOLOR.frmPath.INI.GetPrivateProfileStringA(iniSection, iniKey, iniDefault, buffer, CUInt(iniBuffer), iniFilename)
        iniValue = buffer.ToString()
    End Function
    Public Shared Function WritePrivateProfileString(ByVal iniSection As String, ByVal iniKey As String, ByVal iniValue As String, ByVal iniFilename As String) As Integer
        Return DRANOLOR.frmPath.INI.WritePrivateProfileStringA(iniSection, iniKey, iniValue, iniFilename)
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
        ' Read uses a 255-character buffer and keeps as many characters as the call reports. The
        ' default string is passed through to the call, which is how CParamMng's "Nothing"
        ' sentinel comes back for absent keys.
        Dim iniValue As String = Space(255)
        Dim iniRead As Integer
        iniRead = GetPrivateProfileString(iniSection, iniKey, iniDefault, iniValue, 255, pr_Path)
        Read = iniValue.Substring(0, iniRead)
    End Function

    Public Sub Write(ByVal iniSection As String, ByVal iniKey As String, ByVal iniValue As String)
        WritePrivateProfileString(iniSection, iniKey, iniValue, pr_Path)
    End Sub

    Public Sub DeleteValue(ByVal iniSection As String, ByVal iniKey As String)
        ' Passing Nothing as the value removes the key, by the profile-string convention; the next
        ' Read of that key then returns its default.
        WritePrivateProfileString(iniSection, iniKey, Nothing, pr_Path)
    End Sub

    Public Sub DeleteSection(ByVal iniSection As String)
        ' Passing Nothing as both key and value removes the whole section, by the same convention.
        WritePrivateProfileString(iniSection, Nothing, Nothing, pr_Path)
    End Sub
End Class
