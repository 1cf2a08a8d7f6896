' Module-wide state and helpers for the plan application. It checks the license against fixed key
' strings, starts an external updater, and reads the installed user from the registry. It also
' builds data and per-user folder paths and converts text for semester codes, week fractions,
' dates and decimal hours. The public fields are global state shared with other code: zoom
' factors, the last active plan row, hour counters and the spell checker. IsLegal and NotLegalMsg
' form a pair: the first decides validity, and the second shows the demo-mode warning and records
' it in showedUnLeg. UdtAppFolder sets NeedClose to signal that the running copy should close.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports ELTARIOSearch
Imports SOLBEFEN
Imports ELTARIOLab.SetupTools.netcf

Partial Module Main

    Public file_name As String = ""
    ''' <summary>Путь к папке Post</summary>
    Public PostPath As String = ""
    ''' <summary>
    ''' Network folder searched first when looking for protocol report files. An empty value makes
    ''' Path.Combine yield a path relative to the current directory.
    ''' </summary>
    Public NetPath As String = ""
    Public DisableUpdate As String = ""
    ''' <summary>
    ''' Root under which UdtAppFolder expects an Updates\VPO folder. Left empty, it disables the
    ''' update check entirely.
    ''' </summary>
    Public UpdatePath As String = ""
    ''' <summary>
    ''' Second folder searched for protocol report files, after NetPath and before the application
    ''' folder.
    ''' </summary>
    Public UOPath As String = ""
    ''' <summary>
    ''' Set to True only by UdtAppFolder, once the user has been warned and no blocking process is
    ''' running.
    ''' </summary>
    Public NeedClose As Boolean = False 'признак того, что нужно закрыть приложение
    Public CountForms As Integer = 0
    'поля расчета часов для бакалавриата - счетчики
    'до включения теории в трудоемкость
    Public countB1_DV As Integer = 0 ' - дисциплины по выбору (1 блок)
    Public countB2_DV As Integer = 0 ' - дисциплины по выбору (2 блок)
    'после включения теории в трудоемкость
    Public countB3_base As Integer = 0 ' - базовая часть
    Public countB3_var As Integer = 0 ' - вариативная часть
    Public countB3_DV As Integer = 0 ' - дисциплины по выбору
    Public countB4plus_DV As Integer = 0 ' - Дисциплины по выбору 4-его блока + нулевого курса

    'поля расчета часов для специалистов - счетчики
    Public countB3plus_base As Integer = 0 ' - базовая часть
    Public countB3plus_var As Integer = 0 ' - вариативная часть СЕ
    Public countB3plus_DV As Integer = 0 ' - дисциплины по выбору
    'объекты проверки текстов на орфографию
    Public RuHunspell As NHunspell.Hunspell = Nothing

    Private PerezVZ As New cVidZan(1004, 9, "Перезачтенные часы", "Перезачтено", False, False, "", False, False, False)

    'коллекция выбранных видов занятий при вводе видов и объемов фактической нагрузки 
    Public collSelVZ As Collection = Nothing

    Public ImportedWorks As WorksInfo = Nothing

    'Последняя активная строка плана
    Public iRowIndex As Integer = -1
    Public iRowLevel As Integer = -1

    'Величина масштаба
    'признак того, что размерность строк дисциплин, по которым произведены расчеты 
    'нужно пересчитать
    Public isUpdateSize As Boolean = True
    Public sngFixedWidth As Single = 0


    Public sngZoomKoeff As Single = 1.25          '125%
    Public sngZoomKoeffHF As Single = 1.5         '150%
    Public sngClContrWidth As Single = 40   'толщина контрола при масштабировании

    'коэффициент увеличения размерности строк
    Public sngKoeffRowHeigth As Single = 1
    'текущий и новый шрифт при масштабировании
    Public curFontSize As Single = 1
    Public newFontSize As Single = 0

    '''' <summary>Блокировка работы подсистемы</summary>
    Public block As Boolean = False

    '''' <summary>признак того, что пользователя предупредили о необходимости регистрации программы</summary>
    Public showedUnLeg As Boolean = False

    ''' <summary>
    ''' Blank placeholder for a hand-written date.
    ''' </summary>
    Public DateTemplate As String = "_______________ 20___ г."

    'таймер для контроля активации меню при активном текстовом редакторе 
    Private stwch As System.Diagnostics.Stopwatch = Nothing


    ''' <summary>
    ''' Returns False at once when block is set. Otherwise it tries the first key set, then the SPO
    ''' key set, but only while ValidatePro still reports invalid. Once either validation succeeds,
    ''' later calls skip Validate and reuse ValidatePro's state.
    ''' </summary>
    Public Function IsLegal() As Boolean
        If block Then Return False
        If Not ValidatePro.IsValid Then
            ValidatePro.Validate(ItemBegin() + ItemMid() + ItemEnd())
        End If
        If Not ValidatePro.IsValid Then
            ValidatePro.Validate(ItemBeginSPO() + ItemMidSPO())
        End If
        Return ValidatePro.IsValid
    End Function

    ''' <summary>
    ''' A positive LegalID means licensed and returns False, so nothing is shown. Zero or negative
    ''' shows the demo warning and returns True, boxed because the return type is Object. The text
    ''' depends on the case: block wins, then LegalID &lt; 0 means no key, and LegalID = 0 means no
    ''' license for this plan type. The closing line differs for block or 0 versus a negative ID.
    ''' </summary>
    Public Function NotLegalMsg(ByVal LegalID As Integer, Optional addstr As String = "") As Object
        If LegalID > 0 Then
            Return False
        Else
            showedUnLeg = True
            MessageBox.Show((If(addstr = "", "", addstr + " ")) + _
                            If((block), "Работа программы заблокирована из-за подозрений о нелицензионном использовании!", _
                            If((LegalID < 0), "Отсутствует регистрационный ключ!", _
                            "Нет лицензии на работу с данным видом планов!")) + vbCrLf + _
                            "Программа работает в демонстрационном режиме. Вы не сможете сохранить, распечатать или проверить планы на соответствие стандарту! " + vbCrLf + _
                            If((block OrElse LegalID = 0), "По поводу получения лицензии на ПО обратитесь к разработчикам - www.vendor.example", _
                            "Зарегистрируйте программу!"), "ВНИМАНИЕ!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End If
    End Function

    ''' <summary>
    ''' True when characters 2-3 of MyApplicationName are "Vo" and characters 7-10 are "Insp". The
    ''' name must be at least 11 characters. The non-short-circuit And evaluates both Substring
    ''' calls, so a shorter name throws and the catch returns False.
    ''' </summary>
    Public Function ForGInsp() As Boolean
        Try
            Return (MyApplicationName.Substring(2, 2) = "Vo" And MyApplicationName.Substring(7, 4) = "Insp")
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Update flow: it exits quietly without UpdatePath, the Updates\VPO folder, or the updater
    ''' executable under Dat\Bin. It then compares last-write times of the exe, its .config and the
    ''' SOLBEFEN.dll data library between the update folder and the running folder. When any is
    ''' newer, it warns the user and refuses to continue if a process named "Service" or "RPDWF" is
    ''' running. When the updater exists and no blocking process stopped it, the updater is started,
    ''' whether or not an update was detected.
    ''' </summary>
    Public Sub UdtAppFolder()
        'проверка  Папки Обновления 
        'Собираем путь
        If UpdatePath = "" Then Exit Sub
        Dim FilePath As String = Application.ExecutablePath
        'если файл лежит в папке Бин
        Dim systemPath As String = Path.GetDirectoryName(FilePath)
        Dim ApplCurName As String = Path.GetFileName(FilePath)
        NeedClose = False
        ' The update folder name is fixed. A different layout under UpdatePath is never found.
        Dim myPath As String = Path.Combine(UpdatePath, "Updates\\VPO")
        'Проверяем наличие папки Updates прошивки 
        If Not Directory.Exists(myPath) Then Exit Sub
        Dim myUpdatePath As String = Path.Combine(systemPath, "Dat\\Bin\\ELTARIOUpdater.exe")
        'Проверяем наличие файла обновления
        If (File.Exists(myUpdatePath)) Then
            Dim strNewVers As String = Path.Combine(myPath, ApplCurName)
            ' The updater receives the source folder and the target folder as slash-prefixed
            ' arguments.
            Dim strCmdLine As String = "/udtapp /" + myPath + " /" + systemPath
            'Если новая версия построена позже чем  текущая
            'Проверяем наличие необходимости обновления
            Dim fiNewVers = New IO.FileInfo(strNewVers)
            Dim fiCurrentVers = New IO.FileInfo(FilePath)
            Dim isNeededUpdate As Boolean = False
            Dim isNeededBaseUpdate As Boolean = False

            'проверяем не изменилась ли база данных
            Try
                Dim newBase As String = Path.Combine(myPath, "Dat\\Bin\\SOLBEFEN.dll")
                Dim oldBase As String = Path.Combine(systemPath, "Dat\\Bin\\SOLBEFEN.dll")
                If (File.Exists(newBase) AndAlso File.Exists(oldBase)) Then
                    Dim newBaseDate As DateTime = New FileInfo(newBase).LastWriteTime
                    Dim oldBaseDate As DateTime = New FileInfo(oldBase).LastWriteTime
                    If (newBaseDate > oldBaseDate) Then
                        isNeededBaseUpdate = True
                    Else
                        isNeededBaseUpdate = False
                    End If
                End If
            Catch
            End Try

            ' No config-driven update when the new config is absent. It is also skipped when the
            ' current config exists and the new one is not newer. A new config with no current
            ' config does trigger one.
            If Not File.Exists(strNewVers + ".config") Or File.Exists(FilePath + ".config") And File.GetLastWriteTime(strNewVers + ".config") <= File.GetLastWriteTime(FilePath + ".config") Then
                isNeededUpdate = False
            Else
                isNeededUpdate = True
            End If
            'задаём новую версию
            If fiNewVers.LastWriteTime > fiCurrentVers.LastWriteTime _
            Or (isNeededUpdate Or isNeededBaseUpdate) Then
                MessageBox.Show("Обнаружена новая версия программы." + vbCrLf + _
                            "Сейчас произойдет автоматическое обновление, это может занять несколько минут." + vbCrLf + _
                            "Перед нажатием ОК убедитесь, что все приложения пакета Планы закрыты (например, АС Нагрузка)!" + vbCrLf + _
                            "После обновления программа будет запущена, если этого не произойдет, обратитесь к администратору системы." _
                            , "Служба обновления", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                'проверка запущенных программ
                If Process.GetProcessesByName("Service").Length > 0 Then
                    MessageBox.Show("Запущена АС Нагрузка! Обновление прервано!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf Process.GetProcessesByName("RPDWF").Length > 0 Then
                    MessageBox.Show("Запущена 'Рабочие программы дисциплин'! Обновление прервано!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    NeedClose = True
                    ' Appends the current command line so the updater can relaunch the application
                    ' with the same arguments. This happens only on this path.
                    strCmdLine += " /appCmdLine" + Environment.CommandLine
                End If
            End If
            Dim startInfo As New ProcessStartInfo(myUpdatePath, strCmdLine)
            startInfo.CreateNoWindow = True
            startInfo.UseShellExecute = False
            Process.Start(startInfo)
        End If
    End Sub

    ''' <summary>
    ''' Reads the installed user number from HKLM. It is 0 when the key is missing or the value
    ''' cannot be converted to Integer.
    ''' </summary>
    Public ReadOnly Property UserNum() As Integer
        Get
            Dim num As Integer = 0
            Dim keyStp As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\MM&IS Laboratory\Setup\User")
            If keyStp IsNot Nothing Then
                Try
                    num = CInt(keyStp.GetValue("UserNumber", 0))
                Catch ex As Exception
                End Try
                keyStp.Close()
            End If
            Return num
        End Get
    End Property

    ''' <summary>
    ''' Empty when UserNum is 0 or less. Otherwise it reads PackType from the per-user subkey named
    ''' by that number, and is empty if that subkey is missing.
    ''' </summary>
    Public ReadOnly Property PackType() As String
        Get
            Dim nUser As Integer = UserNum
            If nUser <= 0 Then
                Return ""
            Else
                Dim ret As String = ""
                Dim keyStp As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\MM&IS Laboratory\Setup\Users\" + nUser.ToString())
                If keyStp IsNot Nothing Then
                    ret = keyStp.GetValue("PackType", "").ToString()
                    keyStp.Close()
                End If
                Return ret
            End If
        End Get
    End Property

    ''' <summary>
    ''' Получить доменного пользователя в формате "Домен \ Юзер"
    ''' </summary>
    Public ReadOnly Property UserName() As String
        Get
            ' A name set in SOLBEFEN.Global takes priority over the Windows account.
            If SOLBEFEN.Global.userName = "" Then
                Return Environment.UserDomainName + "\" + Environment.UserName
            Else
                Return SOLBEFEN.Global.userName
            End If
        End Get
    End Property


    ''' <summary>
    ''' Получить ФИО пользователя из реестра
    ''' </summary>
    Public ReadOnly Property RegUserName() As String
        Get
            Dim s As String = ""
            Dim keyStp As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\MM&IS Laboratory\Setup\User")
            If keyStp IsNot Nothing Then
                Try
                    s = keyStp.GetValue("UserName", "").ToString()
                Catch ex As Exception
                End Try
                keyStp.Close()
            End If
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Resolves a path relative to AppPath, for example CorPath("Dat") gives AppPath\Dat.
    ''' </summary>
    Public Function CorPath(part2 As String) As String
        Return Path.Combine(AppPath, part2)
    End Function

    Public Function PathForGlCheck() As String
        Return Path.Combine(CorPath("Dat"), "GlCheck")
    End Function

    ''' <summary>
    ''' Builds a folder under My Documents and tries to create it. checkDir swallows errors, so the
    ''' returned path may not exist.
    ''' </summary>
    Public Function PathForGlCheckResults() As String
        PathForGlCheckResults = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), _
            "ELTARIOLab"), "CheckResults")
        checkDir(PathForGlCheckResults)
    End Function

    Public Function PathForTemplates() As String
        PathForTemplates = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), _
            "ELTARIOLab"), "Templates")
        checkDir(PathForTemplates)
    End Function

    Public Function isFileExistsNORROVAN() As Boolean
        ' Search order is NetPath\Dat, then UOPath\Dat, then the application's Dat folder. The
        ' first hit returns True.
        If (File.Exists(Path.Combine(NetPath, "Dat\ProtokolReport_NORROVAN.frx")) OrElse File.Exists(Path.Combine(UOPath, "Dat\ProtokolReport_NORROVAN.frx")) OrElse File.Exists(CorPath("Dat\ProtokolReport_NORROVAN.frx"))) Then Return True
        Return False
    End Function

    Public Function isFileExistsDorreVan() As Boolean
        ' Only the application's own Dat folder is checked for this report.
        If (File.Exists(CorPath("Dat\ProtokolReport_DorreVan.frx"))) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Same three-folder search as isFileExistsNORROVAN, for any file name.
    ''' </summary>
    Public Function isFileExistsProtokol(fileName As String) As Boolean
        If (File.Exists(Path.Combine(NetPath, "Dat\" + fileName)) OrElse File.Exists(Path.Combine(UOPath, "Dat\" + fileName)) OrElse File.Exists(CorPath("Dat\" + fileName))) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Creation failures are ignored, so callers must not assume the folder exists afterwards.
    ''' </summary>
    Public Sub checkDir(dir As String)
        Try
            If Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Collapses runs of spaces to one and trims the ends. For example "  a   b " splits into
    ''' pieces with empties, keeps "a" and "b", and returns "a b". A piece that is exactly one NUL
    ''' character is dropped too.
    ''' </summary>
    Public Function STrim(str As String) As String
        Dim ret As String = ""
        Dim mas() As String = Split(str, " ")
        For i = 0 To mas.Length - 1
            If mas(i) <> "" And mas(i) <> vbNullChar Then ret += mas(i) & " "
        Next
        Return ret.Trim
    End Function

    ''' <summary>
    ''' Compares after normalising both strings. Ё/ё become Е/е first, because the ranges А-Я and
    ''' а-я do not contain Ё and ё, which would otherwise be stripped. Then every character except
    ''' Latin and basic Cyrillic letters, digits, comma and period is removed. So "Ёлка 1" equals
    ''' "Елка1", but case still matters.
    ''' </summary>
    Function EqualStr(ByVal string_one As String, ByVal string_two As String) As Boolean
        string_one = string_one.Replace("Ё", "Е").Replace("ё", "е")
        string_two = string_two.Replace("Ё", "Е").Replace("ё", "е")
        string_one = Regex.Replace(string_one, "[^A-Za-zА-Яа-я0-9,.]", "")
        string_two = Regex.Replace(string_two, "[^A-Za-zА-Яа-я0-9,.]", "")
        If string_one = string_two Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Returns the characters sorted by their Char ordering, for example "cab" becomes "abc".
    ''' </summary>
    Public Function SortTextASC(ByVal text As String) As String
        Dim sort_array() As Char = CType(text, Char())
        Array.Sort(sort_array)
        Return New String(sort_array)
    End Function

#Region "lic"
    Private Function ItemBegin() As String
        Return "MAINPLS"
    End Function

    Private Function ItemMid() As String
        Return "/lТИТУЛПЛАНСПЕЦ."
    End Function

    Private Function ItemEnd() As String
        Return "НОРМЫРАБОЧИЙ"
    End Function

    'Ключ для СПО

    ''' <summary>
    ''' Получить строку ключа
    ''' </summary>
    Private Function ItemBeginSPO() As String
        Return "SPSCHOOL"
    End Function

    Private Function ItemMidSPO() As String
        Return "/lТИТУЛПЛАНКОМПЛЕКСНЫЕПРАКТИКААТТЕСТАЦИЯКАБИНЕТЫПОЯСНЕНИЯНОРМЫСПЕЦПРАКТСПЕЦРАБРАБОЧИЙ"
    End Function

#End Region
    'функция преобразования номера семестра в строку
    Public Function GetStrImestrNum(ByVal numI As Integer) As String
        GetStrImestrNum = ""
        Select Case numI
            Case Is < 10
                GetStrImestrNum = numI.ToString()
            Case 10
                GetStrImestrNum = "A"
            Case 11
                GetStrImestrNum = "B"
            Case 12
                GetStrImestrNum = "C"
            Case 13
                GetStrImestrNum = "D"
            Case 14
                GetStrImestrNum = "E"
            Case 15
                GetStrImestrNum = "F"
            Case 16
                GetStrImestrNum = "G"
            Case 17
                GetStrImestrNum = "H"
            Case 18
                GetStrImestrNum = "I"
            Case 19
                GetStrImestrNum = "J"
            Case 20
                GetStrImestrNum = "K"
            Case 21
                GetStrImestrNum = "L"
            Case 22
                GetStrImestrNum = "M"
            Case 23
                GetStrImestrNum = "N"
            Case 24
                GetStrImestrNum = "O"
            Case 25
                GetStrImestrNum = "P"
            Case 26
                GetStrImestrNum = "Q"
            Case 27
                GetStrImestrNum = "R"
            Case 28
                GetStrImestrNum = "S"
            Case 29
                GetStrImestrNum = "T"
            Case 30
                GetStrImestrNum = "U"
            Case 31
                GetStrImestrNum = "V"
            Case 32
                GetStrImestrNum = "W"
            Case 33
                GetStrImestrNum = "X"
            Case 34
                GetStrImestrNum = "Y"
            Case 35
                GetStrImestrNum = "Z"
            Case Is > 35
                GetStrImestrNum = numI.ToString()
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetStrImestrNum for upper-case letters A-Z (A=10 … Z=35). Anything else goes
    ''' through Val, which reads a leading number, so "7" gives 7 and a lower-case letter or empty
    ''' string gives 0.
    ''' </summary>
    Public Function GetNumImestrStr(ByVal numI As String) As Integer
        GetNumImestrStr = 0
        Select Case numI
            Case "A"
                GetNumImestrStr = 10
            Case "B"
                GetNumImestrStr = 11
            Case "C"
                GetNumImestrStr = 12
            Case "D"
                GetNumImestrStr = 13
            Case "E"
                GetNumImestrStr = 14
            Case "F"
                GetNumImestrStr = 15
            Case "G"
                GetNumImestrStr = 16
            Case "H"
                GetNumImestrStr = 17
            Case "I"
                GetNumImestrStr = 18
            Case "J"
                GetNumImestrStr = 19
            Case "K"
                GetNumImestrStr = 20
            Case "L"
                GetNumImestrStr = 21
            Case "M"
                GetNumImestrStr = 22
            Case "N"
                GetNumImestrStr = 23
            Case "O"
                GetNumImestrStr = 24
            Case "P"
                GetNumImestrStr = 25
            Case "Q"
                GetNumImestrStr = 26
            Case "R"
                GetNumImestrStr = 27
            Case "S"
                GetNumImestrStr = 28
            Case "T"
                GetNumImestrStr = 29
            Case "U"
                GetNumImestrStr = 30
            Case "V"
                GetNumImestrStr = 31
            Case "W"
                GetNumImestrStr = 32
            Case "X"
                GetNumImestrStr = 33
            Case "Y"
                GetNumImestrStr = 34
            Case "Z"
                GetNumImestrStr = 35
            Case Else
                Try
                    GetNumImestrStr = CInt(Val(numI.ToString))
                Catch ex As Exception
                End Try


        End Select
    End Function

    'функция преобразования строки в остаток недели
    Public Function GetWeeksOst(ByVal days As Integer) As String
        GetWeeksOst = ""

        Select Case days
            Case 1
                GetWeeksOst = "1/6"
            Case 2
                GetWeeksOst = "1/3"
            Case 3
                GetWeeksOst = "1/2"
            Case 4
                GetWeeksOst = "2/3"
            Case 5
                GetWeeksOst = "5/6"
        End Select
    End Function

    'функция извлечения даты из текстового представления
    Public Function GetDateFromText(ByVal value) As Date
        Dim str As String = ""
        Dim numpts As Integer = 0
        'извлекаем только даты и разделители типа . /\,
        For i = 1 To value.Length
            Select Case value.Chars(i - 1)
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"
                    str = str & value.Chars(i - 1)
                Case ",", ".", "/", "\", ";", ":"
                    numpts = numpts + 1
                    If numpts <= 2 Then str = str & "."
            End Select
        Next
        'итак число цифр не больше 10 nn.nn.nnnn
        GetDateFromText = #12:00:00 AM#
        If str <> "" Then
            Try
                str = Mid(str, 1, 10)
            Catch ex As Exception
            End Try
            Try
                GetDateFromText = str
            Catch ex As Exception
            End Try
        End If
    End Function

    'функция получения короткой строки типа nn.nn.nnnn 
    Public Function GetShortDate(ByVal obj As Object) As String
        If IsDBNull(obj) Then Return ""
        If TypeOf (obj) Is Date Then
            Return Convert.ToDateTime(obj).ToShortDateString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Parses a number with any of , . / : ; \ as the decimal separator. Digits before the first
    ''' separator form the integer part, and later separators are ignored. A minus sign is skipped,
    ''' so the result is never negative. Fractional digits are read until a third one has been
    ''' added, then the loop stops. For example "3,5" gives 3 + 5/10 = 3.5, and "1:30" gives 1 +
    ''' 30/100 = 1.3.
    ''' </summary>
    Public Function GetSingleValueFromText(ByVal value As String) As Single
        GetSingleValueFromText = 0
        Dim numd As String = ""
        Dim numf As String = ""
        Dim numpts As Integer = 0
        Dim koef As Integer = 1
        For i = 1 To value.Length
            Select Case value.Chars(i - 1)
                Case "-"
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"
                    If numpts < 1 Then
                        numd = numd & value.Chars(i - 1)
                    Else
                        numf = numf & value.Chars(i - 1)
                        koef = koef * 10
                        If numf.Length > 2 Then Exit For
                    End If
                Case ",", ".", "/", ":", ";", "\"
                    If numpts < 1 Then
                        numpts = 1
                    Else

                    End If
            End Select
        Next


        Try

            ' An empty integer part makes CInt throw. The catch keeps 0, so ",5" still yields 0.5.
            GetSingleValueFromText = CInt(numd)

        Catch
        End Try
        Try
            ' koef is 10 to the number of fractional digits, so the division restores their place
            ' value. Without fractional digits CInt("") throws and the integer part stands.
            GetSingleValueFromText = GetSingleValueFromText + CInt(numf) / koef
        Catch

        End Try

        ' Rounds to two decimals, which trims the third fractional digit the loop may have
        ' accepted.
        GetSingleValueFromText = Math.Round(GetSingleValueFromText, 2)
    End Function

End Module
