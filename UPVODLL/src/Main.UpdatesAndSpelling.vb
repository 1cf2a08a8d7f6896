' Gathers application-wide helpers in one shared module: an update and news check that reads one
' XML feed, per-user settings kept as string values under one current-user Setup registry key,
' help-file launching, and spell checking around a shared RuHunspell instance. Each settings
' property opens the key on every access and falls back to a built-in default when the key or
' value is absent. Their setters write only when the key already exists, since OpenSubKey does not
' create it. Every spell-checking member tests NotOrpho first, so each returns an empty or
' negative result while RuHunspell is Nothing. DoCheck filters which split words reach Hunspell.
' Custom words go both to ru_cast.dic and to the live dictionary, and LoadAltDict replays that
' file into a fresh instance.
Imports System.Xml
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Partial Module Main
    ''' <summary>
    ''' Returns True only when the feed's version is newer than the running assembly. text and url
    ''' are written only in that case, while msg receives the exception text if loading or parsing
    ''' fails.
    ''' </summary>
    Public Function _checkForUpdates(ByRef text As String, ByRef url As String, Optional ByRef msg As String = "") As Boolean
        Dim nver As New _newVersionInfo
        Dim b As Boolean = False
        Try
            Dim linkURL = "https://www.update-server.example/up_version.xml"
            Dim xmlDoc = New XmlDocument()
            ' With no resolver, external resources such as DTDs referenced by the feed are not
            ' fetched.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(linkURL)
            Dim node As XmlNode
            ' Only direct children of the upvo element are read. Unknown child names are ignored,
            ' and a later duplicate element overwrites an earlier one.
            node = xmlDoc.SelectSingleNode("//document/upvo")
            If Not node Is Nothing Then
                For Each ln As XmlNode In node.ChildNodes
                    Select Case ln.Name
                        Case "version"
                            ' An unparseable version throws here, which ends the loop and puts the
                            ' exception text into msg.
                            nver.o_version = New Version(ln.InnerText)
                        Case "url"
                            nver.s_url = ln.InnerText
                        Case "message"
                            nver.s_message = ln.InnerText
                    End Select
                Next
            End If
        Catch ex As Exception
            msg = ex.Message
        End Try
        If (Not nver.o_version Is Nothing) Then
            If Reflection.Assembly.GetExecutingAssembly.GetName.Version.CompareTo(nver.o_version) < 0 Then
                ' An empty message element falls back to a built-in Russian notice.
                text = If(nver.s_message = "", "Доступна новая версия программы УП ВО", nver.s_message)
                url = nver.s_url
                b = True
            End If
        End If
        Return b
    End Function
    Public Property LastCheckTime As Date
        Get
            ' Date.MinValue is the result when the key or value is missing or the text does not
            ' parse.
            Dim res As Date = Date.MinValue
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If regkey IsNot Nothing Then
                    ' Parsed with the current culture, matching how the setter turned the date
                    ' into text.
                    Date.TryParse(CStr(regkey.GetValue("LastCheckTime", "")), res)
                    regkey.Close()
                End If
            Catch
            End Try
            Return res
        End Get
        Set(value As Date)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If regkey IsNot Nothing Then
                    ' Only the date part is stored, so the time of day is lost. The Date is
                    ' written as its string form.
                    regkey.SetValue("LastCheckTime", value.Date, Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads True when RabBit is anything but "0" or UpTheme is Dark. Both the getter and the
    ''' setter copy the value into block.
    ''' </summary>
    Public Property Ukeibkrf() As Boolean
        Get
            Dim bRes As Boolean = False
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    ' A missing RabBit defaults to "0" and a missing UpTheme to empty, which
                    ' together give False.
                    If regkey.GetValue("RabBit", "0") <> "0" OrElse regkey.GetValue("UpTheme", "") = "Dark" Then bRes = True
                    regkey.Close()
                End If
            Catch
            End Try
            block = bRes
            Return bRes
        End Get
        Set(value As Boolean)
            Try
                block = value
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    ' Both values are written together so the two conditions the getter checks
                    ' agree.
                    regkey.SetValue("RabBit", If(value = True, "1", "0"), Microsoft.Win32.RegistryValueKind.String)
                    regkey.SetValue("UpTheme", If(value = True, "Dark", "Blue"), Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch
            End Try
        End Set
    End Property
    Public Property _DisableNews As Boolean
        Get
            Dim bRes As Boolean = False
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    ' The value is stored as the string "1" or "0" and converted to Boolean on
                    ' assignment. A missing value gives 0, that is False.
                    bRes = regkey.GetValue("DisableNews", 0)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return bRes
        End Get
        Set(value As Boolean)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    ' Constants.DisableNews changes only when the key opens. A missing key
                    ' therefore changes neither the registry nor the in-memory flag, and no
                    ' message is shown.
                    Constants.DisableNews = value
                    regkey.SetValue("DisableNews", If(value = True, "1", "0"), Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось изменить параметры. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    Public Property _AOC As Boolean
        Get
            ' Spell checking defaults to on: True when the key is absent, and 1 when the value is
            ' absent.
            Dim bRes As Boolean = True
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    bRes = regkey.GetValue("OrphoCheck", 1)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return bRes
        End Get
        Set(value As Boolean)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    ' Constants.AOC, which both HasOrphoError overloads consult, changes only
                    ' together with the registry value.
                    Constants.AOC = value
                    regkey.SetValue("OrphoCheck", If(value = True, "1", "0"), Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось изменить параметры. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads every news element under document from the same feed as _checkForUpdates. It returns
    ''' those still current, keyed and ordered by ID.
    ''' </summary>
    Public Function _checkNews() As SortedList(Of String, cNews)
        Dim o_news As cNews = Nothing
        Dim res As New SortedList(Of String, cNews)
        Try
            Dim linkURL = "https://www.update-server.example/up_version.xml"
            Dim xmlDoc = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(linkURL)
            Dim node As XmlNode
            node = xmlDoc.SelectSingleNode("//document")
            If Not node Is Nothing Then
                For Each ln As XmlNode In node.ChildNodes
                    If ln.Name = "news" Then
                        o_news = New cNews
                        For Each nln As XmlNode In ln.ChildNodes
                            Select Case nln.Name
                                Case "date"
                                    ' An unparseable date becomes Date.MinValue, which the filter
                                    ' below then rejects.
                                    Date.TryParse(nln.InnerText, o_news.Data)
                                Case "id"
                                    o_news.ID = nln.InnerText
                                Case "url"
                                    o_news.URL = nln.InnerText
                                Case "title"
                                    o_news.Title = nln.InnerText
                                Case "message"
                                    o_news.Info = nln.InnerText
                            End Select
                        Next
                        ' Keeps only items dated after now that are not hidden. For example, an
                        ' item dated tomorrow survives and one dated yesterday is dropped.
                        If Date.Now < o_news.Data And Not o_news.IsHide Then
                            ' On duplicate IDs the first item in document order wins.
                            If Not res.ContainsKey(o_news.ID) Then res.Add(o_news.ID, o_news)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' Any failure returns the items collected before it, possibly none.
        Return res
    End Function
    ''' <summary>
    ''' instr picks a file from the Doc folder next to the executable: 0 is the CHM help, 1 to 7 are
    ''' PDF or slide files. On Windows any other value leaves FileName empty, so Start throws and
    ''' the error dialog is shown.
    ''' </summary>
    Public Sub RunHelp(Optional instr As Integer = 0)
        Try
            Dim p As New Process()
            Dim fin As String = Application.ExecutablePath
            Select Case instr
                Case 0
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\helpUpVpo.chm"
                Case 1
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\HelpUpVO.pdf"
                Case 2
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\МакетUpVO.ppsx"
                Case 3
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\HelpPlan.pdf"
                Case 4
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\HelpPereatt.pdf"
                Case 5
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\HelpNPD.pdf"
                Case 6
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\helpAspFGT2022.pdf"
                Case 7
                    p.StartInfo.FileName = IO.Path.GetDirectoryName(fin) & "\Doc\HelpPereattNew.pdf"
            End Select
            ' Mono's shell execute does not start xdg-open: on Unix the document is handed to it as a file path.
            If Environment.OSVersion.Platform = PlatformID.Unix Then p.StartInfo = New ProcessStartInfo("xdg-open", """" & p.StartInfo.FileName.Replace("\", "/") & """") With {.UseShellExecute = False}
            p.Start()
        Catch ex As Exception
            MessageBox.Show("Не удалось открыть справочное руководство." & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' These are the word separators for spell checking. The hyphen and apostrophe split compound
    ''' words into parts that are checked on their own. A new array is built on every read.
    ''' </summary>
    Private ReadOnly Property CharArr As Char()
        Get
            Return {" "c, ","c, ":"c, "."c, ";"c, "("c, ")"c, "-"c, "'"c, """"c, "/"c, "["c, "]"c}
        End Get
    End Property
    ''' <summary>
    ''' Each read constructs a new instance and returns Nothing if the constructor throws. Callers
    ''' should therefore test for Nothing and keep the result rather than reading the property
    ''' again.
    ''' </summary>
    Public ReadOnly Property PriroRa As SOLBEFEN.clsWorkSpace
        Get
            Dim ws As SOLBEFEN.clsWorkSpace
            Try
                ws = New SOLBEFEN.clsWorkSpace(True, 0, 0F, "", "", "", False, Nothing)
            Catch ex As Exception
                ws = Nothing
            End Try
            Return ws
        End Get
    End Property
    ''' <summary>
    ''' Builds a dictionary from s.aff and s.dic in DictPath. For example, s = "ru_RU" loads
    ''' ru_RU.aff and ru_RU.dic. Each read creates a new instance, or returns Nothing if the files
    ''' fail to load, so the caller keeps and disposes it.
    ''' </summary>
    ReadOnly Property Hunspell(s As String) As NHunspell.Hunspell
        Get
            Dim ws As NHunspell.Hunspell
            Try
                ws = New NHunspell.Hunspell(DictPath & s & ".aff", DictPath & s & ".dic")
            Catch ex As Exception
                ws = Nothing
            End Try
            Return ws
        End Get
    End Property
    ''' <summary>
    ''' Misspelled words come back in text order, and a word repeated in the text is listed each
    ''' time.
    ''' </summary>
    Public Function SpellCheck(s As String) As List(Of String)
        Dim res As New List(Of String)
        If NotOrpho Then Return res
        For Each word In s.Split(CharArr, StringSplitOptions.RemoveEmptyEntries)
            If (DoCheck(word) AndAlso Not RuHunspell.Spell(word)) Then res.Add(word)
        Next
        Return res
    End Function
    Public Function Suggest(s As String) As List(Of String)
        If NotOrpho Then Return New List(Of String)
        Dim resHu As List(Of String) = Nothing
        resHu = RuHunspell.Suggest(s)
        ' RuHunspell's suggestions are returned as they are when there are any.
        If resHu.Count > 0 Then Return resHu Else Return New List(Of String)
    End Function
    ''' <summary>
    ''' CHK forces the check even when Constants.AOC has turned automatic checking off. The first
    ''' flagged word appends the marker {O} to the editor's Tag and stops the check. A clean pass
    ''' removes every {O}, so a field checked twice with errors carries two markers until it is
    ''' clean again.
    ''' </summary>
    Public Function HasOrphoError(ByVal c As BaseEdit, ByVal CHK As Boolean) As Boolean
        If NotOrpho Then Return False
        If (Not CHK AndAlso Not Constants.AOC) Then Return False
        If (c Is Nothing) Then Return False
        For Each word In c.Text.Split(CharArr, StringSplitOptions.RemoveEmptyEntries)
            If (DoCheck(word) AndAlso Not RuHunspell.Spell(word)) Then
                ' When Tag is Nothing this yields just "{O}".
                c.Tag += "{O}"
                Return True
            End If
        Next
        If c.Tag IsNot Nothing Then c.Tag = c.Tag.Replace("{O}", "")
        Return False
    End Function
    Public Function HasOrphoError(ByVal s As String, Optional ByVal CHK As Boolean = False) As Boolean
        ' Follows the same rules as the editor overload without touching any Tag. An empty string
        ' counts as clean.
        If NotOrpho Or s = "" Then Return False
        If (Not CHK AndAlso Not Constants.AOC) Then Return False
        For Each word In s.Split(CharArr, StringSplitOptions.RemoveEmptyEntries)
            If (DoCheck(word) AndAlso Not RuHunspell.Spell(word)) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The word is saved lowercased, one per line, in ru_cast.dic, which LoadAltDict replays into
    ''' later instances. It is also added to RuHunspell so it is accepted at once.
    ''' </summary>
    Public Sub AddWordInDict(word As String)
        If NotOrpho Then Return
        Try
            If Not IO.File.Exists(DictPath & "ru_cast.dic") Then
                IO.File.Create(DictPath & "ru_cast.dic").Close()
            End If
            IO.File.AppendAllText(DictPath & "ru_cast.dic", word.ToLower & vbNewLine)
            RuHunspell.Add(word.ToLower)
        Catch
            MessageBox.Show("Невозможно добавить слово в словарь из-за отсутствия прав на запись в файл " & DictPath & "ru_cast.dic", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike AddWordInDict, the word goes only into the live dictionary, so it is accepted until
    ''' RuHunspell is recreated.
    ''' </summary>
    Public Sub SkipWord(word As String)
        If NotOrpho Then Return
        Try
            RuHunspell.Add(word.ToLower)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Adds each line of ru_cast.dic to h as a word. The guard tests RuHunspell rather than h, so
    ''' RuHunspell must already be set when this runs or nothing loads.
    ''' </summary>
    Public Sub LoadAltDict(h As NHunspell.Hunspell)
        Try
            If NotOrpho Then Return
            Dim stream As IO.FileStream = IO.File.Open(DictPath & "ru_cast.dic", IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Dim sr As New IO.StreamReader(stream)
            ' Peek returns -1 at the end of the stream, which ends the loop.
            While sr.Peek >= 0
                h.Add(sr.ReadLine)
            End While
            sr.Close()
            stream.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A failed or absent RuHunspell turns all spell checking off through this one test.
    ''' </summary>
    Public ReadOnly Property NotOrpho As Boolean
        Get
            Return RuHunspell Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Removes Latin letters, digits and underscores, and returns True if anything remains. "Plan2"
    ''' gives False, while "План" and "abc!" give True.
    ''' </summary>
    Public Function ItsRuWord(word As String) As Boolean
        Dim sr As New System.Text.RegularExpressions.Regex("[a-zA-Z_0-9]")
        If sr.Replace(word, "") = "" Then Return False Else Return True
    End Function
    Public Function DoCheck(word As String) As Boolean
        Dim res As Single = 0
        ' A word is checked only when all of these hold: it is longer than one character, it is
        ' not a number for Single.TryParse, it has a character ItsRuWord keeps, and it is not all
        ' capitals. For example, "ООП" is skipped as all upper case, while "Вуз" is checked.
        If word.Length > 1 And Not Single.TryParse(word, res) And ItsRuWord(word) And word.ToUpper <> word Then Return True Else Return False
    End Function
    Public ReadOnly Property AppPath() As String
        Get
            Return IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Get
    End Property
    Public ReadOnly Property DictPath() As String
        Get
            ' Ends in a backslash so dictionary file names can be appended directly.
            Return AppPath & "\Dat\Dict\"
        End Get
    End Property
    Public Property CopiesPath() As String
        Get
            ' A sCopiesPath registry value overrides this Documents-based default. The setter
            ' writes only when the key already exists and shows its dialog only when writing
            ' throws.
            Dim _path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\TelleZo\Copies"
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    _path = regkey.GetValue("sCopiesPath", _path)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return _path
        End Get
        Set(value As String)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    regkey.SetValue("sCopiesPath", value, Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось сохранить путь для сохранения Excel/PDF-копий планов. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Полный Путь в папку для сохранения матриц компетенций в папку TELLEZO в папке Документы текущего пользователя
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property PathForCALTANIX() As String
        Get
            ' Overridden by sPlanMatrixPath when set, in the same way CopiesPath is by
            ' sCopiesPath.
            Dim _path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\TelleZo\PlanMatrix"
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    _path = regkey.GetValue("sPlanMatrixPath", _path)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return _path
        End Get
        Set(value As String)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    regkey.SetValue("sPlanMatrixPath", value, Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось сохранить путь для сохранения матрицы компетенций планов. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Полный Путь в папку для сохранения этапов формирования компетенций в папку TELLEZO в папке Документы текущего пользователя
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property PathForMINOTIX() As String
        Get
            ' Overridden by sPlanCmptPath when set.
            Dim _path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\TelleZo\PlanCmpt"
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    _path = regkey.GetValue("sPlanCmptPath", _path)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return _path
        End Get
        Set(value As String)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    regkey.SetValue("sPlanCmptPath", value, Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось сохранить путь для сохранения этапов формирования компетенций. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    Public Property PathForMINOTIX_IUP() As String
        Get
            ' Follows the same pattern as PathForMINOTIX, with its own sReportIUPPath value and
            ' ReportIUP default folder.
            Dim _path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\TelleZo\ReportIUP"
            Try
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not (regkey Is Nothing) Then
                    _path = regkey.GetValue("sReportIUPPath", _path)
                    regkey.Close()
                End If
            Catch ex As Exception
            End Try
            Return _path
        End Get
        Set(value As String)
            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)
                If Not (regkey Is Nothing) Then
                    regkey.SetValue("sReportIUPPath", value, Microsoft.Win32.RegistryValueKind.String)
                    regkey.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Не удалось сохранить путь для сохранения этапов формирования компетенций. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Copies every public property of toObj by name from fromObj, but only when both objects have
    ''' the same full type name. Otherwise nothing happens.
    ''' </summary>
    Public Sub CopyPropObj(fromObj As Object, toObj As Object)
        If (fromObj.GetType.FullName <> toObj.GetType.FullName) Then Exit Sub

        For Each pi As System.Reflection.PropertyInfo In toObj.GetType.GetProperties
            Dim fi As System.Reflection.PropertyInfo = fromObj.GetType.GetProperty(pi.Name)
            If (Not fi Is Nothing) Then
                Dim o As Object = fi.GetValue(fromObj, Nothing)
                pi.SetValue(toObj, o, Nothing)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Strips every character that Path.GetInvalidFileNameChars lists, then trims the ends. On
    ''' Windows, "Plan: A/B " becomes "Plan AB".
    ''' </summary>
    Public Function CleanInvalidChars(ByVal text As String)
        For i As Integer = 0 To System.IO.Path.GetInvalidFileNameChars().Length - 1
            text = text.Replace(System.IO.Path.GetInvalidFileNameChars()(i), "")
        Next
        Return text.Trim()
    End Function
End Module
