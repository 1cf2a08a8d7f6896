' Keeps the program's settings as a keyed Collection of CParamItem objects, fills it with defaults
' in the constructor and then loads saved values from INI files and from the shared path
' variables. LoadParam and ApplyParam each take an array of type numbers and touch only items
' whose iType is in it, so callers can reload or save one group of settings. Loading merges the
' Dat\Param.ini found through CorPath (section Local) with the one under NetPath (section Common).
' Saving writes only to the CorPath file, and puts the four resource paths into the shared
' variables and the registry. Extra signatory positions are kept as numbered triples of items
' whose local count is held in CountDD, which LoadParam sets and ApplyParam uses to remove stale
' file entries.
Imports Microsoft.Win32
Imports System.IO

''' <summary>Класс для управления параметрами настроек программы.</summary>
''' <remarks>Позволяет добавлять, удалять, загружать в ДС и сохранять на диск параметры программы.
''' Параметры программы хранятся в конфигурационных файлах, пути к ресурсам сохраняются также в реестре.
''' </remarks> 
Public Class CParamMng
    ''' <summary>Указатель на Документ.</summary>
    Private myRUP As CRUP
    Private fFDComplete As Boolean
    ''' <summary>Коллекция объектов CParamItem, составляющая основную массу параметров.</summary>
    Private fParamColl As Collection
    Private fileLocal As String

    ''' <summary>Количество дополнительных должностей</summary>
    Private iCountDD As Integer = 0
    ''' <summary>
    ''' Number of local extra positions (sDopDolgn1..N) found by the last LoadParam run that
    ''' included type 2; ApplyParam deletes file entries numbered above it.
    ''' </summary>
    Public Property CountDD() As Integer
        Get
            Return iCountDD
        End Get
        Set(ByVal value As Integer)
            iCountDD = value
        End Set
    End Property

    ''' <summary>Конструктор, пополняет внутреннюю коллекцию параметров по умолчанию начальными значениями.</summary>
    Sub New(ByVal vRUP As CRUP)
        'Проставляем указатель на Документ
        myRUP = vRUP
        ' The collection is keyed by each item's Key, and adding a duplicate key raises, so every
        ' key added below must be unique.
        fParamColl = New Collection
        'Здесь добавляем все параметры программы
        'Типы параметров программы: 
        '   1 - пути к каталогам (UOPath, NetPath, RezPostPath, UpdatePath)
        '   2 - должностные лица
        '   3 - титульный лист
        '   4 - прочие
        AddNewItem("sUOPath", "Ресурс учебного отдела", "", True, False, 1)
        AddNewItem("sNetPath", "Ресурс основного сервера", "", True, False, 1)
        AddNewItem("sRezPostPath", "Ресурс резервных копий", "", True, False, 1)
        AddNewItem("sUpdatePath", "Ресурс автоматического обновления приложений", "", True, False, 1)
        ' The SQL server name is locked, so ApplyParam never writes it, but LoadParam still reads
        ' it from the Common section because it is global and has no path case.
        AddNewItem("sSQLServerName", "Имя SQL-сервера", "", True, True, 1)

        ' The display name spans two lines via vbNewLine; the item's default value is the agency
        ' name given here.
        AddNewItem("sMinisterstvo", "Наименование министерства (организации учредителя)" & vbNewLine & "(Если нужен многострочный текст, то в качестве разделителя строк используйте символ | )", "Федеральное агентство по образованию", True, False, 3)
        AddNewItem("sOO", "Полное наименование образовательной организации", "", True, False, 3)
        AddNewItem("sOOShort", "Сокращенное наименование образовательной организации", "", True, False, 3)
        AddNewItem("sUPlanName", "Наименование учебного плана как документа", "Учебный план", True, False, 3)
        AddNewItem("sUPlanUchSovet", "Атрибут ""Одобрен"" (Ученым советом, факультетом и т.п.)", "План одобрен Ученым советом вуза", True, False, 3)
        AddNewItem("sRectorDolgn", "Должность руководителя ОУ", "Ректор", True, False, 2)
        AddNewItem("sProrectorUMRDolgn", "Должность проректора по учебой работе", "Проректор по УМР", True, False, 2)
        AddNewItem("sNachUMUDolgn", "Должность начальника учебного отдела", "Начальник УМУ", True, False, 2)
        AddNewItem("sDekanDolgn", "Должность декана", "Декан", True, False, 2)
        AddNewItem("sZavKafDolgn", "Должность лица, отвечающего за разработку учебного плана", "Зав. кафедрой", True, False, 2)
        AddNewItem("sZavMagDolgn", "Должность лица, заведующего магистратурой", "Зав. магистратурой", True, False, 2)
        AddNewItem("sRukMagPrDolgn", "Должность лица, отвечающего за магистерскую программу", "Руководитель магистерской программой", True, False, 2)
        AddNewItem("sZavAspDolgn", "Должность лица, отвечающего за подготовку аспирантов", "Зав. аспирантурой", True, False, 2)
        AddNewItem("sRector", "ФИО руководителя ОУ", "", True, False, 2)
        AddNewItem("sProrectorUMR", "ФИО проректора по учебой работе", "", True, False, 2)
        AddNewItem("sNachUMU", "ФИО начальника учебного отдела", "", True, False, 2)
        AddNewItem("sZavMag", "ФИО лица, заведующего магистратурой", "", True, False, 2)
        AddNewItem("sZavAsp", "ФИО лица, отвечающего за подготовку аспирантов", "", True, False, 2)
        ' These three names are local (vGlobal False), so they are read from and written to the
        ' Local section of the file instead of Common.
        AddNewItem("sDekan", "ФИО декана", "", False, False, 2)
        AddNewItem("sZavKaf", "ФИО лица, отвечающего за разработку учебного плана", "", False, False, 2)
        AddNewItem("sRukMagPr", "ФИО лица, отвечающего за магистерскую программу", "", False, False, 2)

        AddNewItem("sColorStyle", "Цветовая гамма", CStr(1), False, False, 4)

        ' Tab flags are local type 4 items that default to "1".
        AddNewItem("tpTitle", "Вкладка Титул", "1", False, False, 4)
        AddNewItem("tpGYP", "Вкладка График", "1", False, False, 4)
        AddNewItem("tpNewPlan", "Вкладка План", "1", False, False, 4)
        AddNewItem("tpPerezachteno", "Вкладка Переаттестация", "1", False, False, 4)
        AddNewItem("tpPerezachet", "Вкладка Переаттестация", "1", False, False, 4)
        AddNewItem("tpCompetence", "Вкладка Компетенции", "1", False, False, 4)
        AddNewItem("tpCourse", "Вкладка Курсы", "1", False, False, 4)
        AddNewItem("tpPivotTbl", "Вкладка Свод", "1", False, False, 4)
        AddNewItem("tpDC", "Вкладка Диаграмма", "1", False, False, 4)
        AddNewItem("tpNorms", "Вкладка Нормы", "1", False, False, 4)
        AddNewItem("tpKaf", "Вкладка Кафедры", "1", False, False, 4)
        AddNewItem("tpKP", "Вкладка Курсовые", "1", False, False, 4)
        AddNewItem("tpPractices", "Вкладка Практики", "1", False, False, 4)
        AddNewItem("tpIGA", "Вкладка ГИА", "1", False, False, 4)
        AddNewItem("tpSpec", "Вкладка Спец", "1", False, False, 4)
        AddNewItem("tpNote", "Вкладка Примечания", "1", False, False, 4)

        'Загрузка параметров из конфиг файлов.
        LoadParam(New Integer() {3, 1, 2, 4})
    End Sub

    'Процедура устанавливает пути к ресурсам по значениям глобальных переменных.
    Private Sub SetNetPath()
        ' Used when neither INI file exists, so that the path items still show the current global
        ' paths; every other item is left unchanged.
        Dim CPrItem As CParamItem
        For Each CPrItem In fParamColl
            Select Case CPrItem.Key
                Case "sUOPath"
                    CPrItem.Value = UOPath
                Case "sNetPath"
                    CPrItem.Value = NetPath
                Case "sUpdatePath"
                    CPrItem.Value = UpdatePath
                Case "sRezPostPath"
                    CPrItem.Value = PostPath
                Case Else
            End Select
        Next
    End Sub

    ''' <summary>Свойство, возвращает объект CParamItem по ключу vKey</summary>
    Default Public ReadOnly Property Param(ByVal vKey As String) As CParamItem
        Get
            Try
                ' The Collection indexer raises on an unknown key, and the catch turns that into
                ' Nothing, so a caller that chains .Value onto a missing key gets a
                ' NullReferenceException.
                Param = CType(fParamColl(vKey), CParamItem)
            Catch ex As Exception
                Param = Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property Item(ByVal vKey As String) As CParamItem
        Get
            ' Same lookup as the default property, for callers that prefer a named accessor.
            Return Param(vKey)
        End Get
    End Property
    ''' <summary>Свойство, возвращает внутреннюю коллекцию параметров</summary>
    Public ReadOnly Property ParamColl() As Collection
        Get
            ' Returns the live collection itself, so adding or removing through it changes the
            ' manager.
            ParamColl = fParamColl
        End Get
    End Property

    ''' <summary>Добавляет во внутреннюю коллекцию параметров объект CParamItem.</summary>
    ''' <param name="vKey">Ключ параметра</param>
    ''' <param name="vName">Наименование параметра</param>
    ''' <param name="vDefValue">Значение по умолчанию, в случае его отсутствия</param>
    ''' <param name="vGlobal">Применяется ли параметр ко всем пользователям?</param>
    ''' <param name="vLock">Параметр заблокирован к изменению пользователем?</param>
    ''' <param name="iType">Тип параметра: 1 - pаботает как глобальный, располагается в реестре и в конфиг файле в разделе   [Common] (пути к каталогам (UOPath, NetPath, RezPostPath, UpdatePath)); 
    '''                                    2 - должностные лица; 
    '''                                    3 - титульный лист; 
    '''                                    4 - прочие параметры</param>
    Public Function AddNewItem(ByVal vKey As String, ByVal vName As String, ByVal vDefValue As String, ByVal vGlobal As Boolean, ByVal vLock As Boolean, ByVal iType As Integer) As CParamItem
        Dim newParamItem As CParamItem
        newParamItem = New CParamItem(vKey, vName, vDefValue, vGlobal, vLock, iType)
        ' Collection.Add raises an ArgumentException on an existing key; LoadParam avoids this for
        ' global extra positions by checking Contains first.
        fParamColl.Add(Item:=newParamItem, Key:=newParamItem.Key)
        AddNewItem = newParamItem
    End Function
    ''' <summary>Удаляет объект CParamItem из коллекции ParamColl по ключу vKey.</summary>
    Public Sub DeleteItem(ByVal vKey As String)
        ' The Contains guard makes deleting a missing key a no-op.
        If fParamColl.Contains(vKey) Then
            fParamColl.Remove(vKey)
        End If
    End Sub

    ''' <summary>Метод, загружающий параметры с конфиг. файлов в колллекцию ParamColl.</summary>
    ''' <param name="reset">Выставлять ли перед загрузкой всем параметрам значение по умолчанию (True)?</param>
    Public Sub LoadParam(ByVal T() As Integer, Optional ByVal reset As Boolean = True)
        Dim MyParam As CParamItem
        Dim fileParam, prNet As String
        Dim prParam, prFileParam As Boolean
        Dim iniParam, iniFileParam As INI

        ' The reset applies to every item, whatever T holds, before any value is read.
        If reset Then
            For Each MyParam In fParamColl
                MyParam.Value = MyParam.DefValue
            Next
        End If
        Try
            'Путь к конфиг. файлу по умолчанию.
            fileParam = ""
            prNet = ""
            prParam = False
            prFileParam = False

            ' Each existence check is wrapped in its own Try, so a failing CorPath call or an
            ' unusable NetPath leaves that flag False and does not abort loading.
            Try
                fileParam = CorPath("Dat\Param.ini")
                prParam = System.IO.File.Exists(fileParam)
            Catch ex As Exception
            End Try

            'Проверяем наличие сетевого конфиг файла.
            Try
                prNet = Path.Combine(NetPath, "Dat\Param.ini")
                prFileParam = System.IO.File.Exists(prNet)
            Catch ex As Exception
            End Try


            ' With no file at all, only the path items are refreshed; the rest keep their
            ' defaults, or their earlier values when reset is False.
            If Not prParam And Not prFileParam Then
                SetNetPath()
                Return
            End If

            ' If only the network file exists, both readers use it, so Local keys also come from
            ' its Local section. If only the local file exists, both use it, so Common keys come
            ' from the local file. If both exist, each reader keeps its own file.
            If Not prParam And prFileParam Then
                fileParam = prNet
            Else
                If prParam And Not prFileParam Then
                    prNet = fileParam
                Else

                End If
            End If


            iniParam = Nothing
            'Открытие рабочего конфиг файла.
            Try
                ' If the working file cannot be opened, a message is shown and loading stops; any
                ' values already reset stay at their defaults.
                iniParam = New INI(fileParam)
            Catch ex As Exception
                MsgBox("Произошла ошибка чтения файла " + fileParam + ". Данные не были загружены.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Ошибка")
                Exit Sub
            End Try
            'Открытие сетевого конфиг файла.

            iniFileParam = Nothing

            Try
                iniFileParam = New INI(prNet)
                iniParam = New INI(fileParam)
            Catch
                MsgBox("Произошла ошибка чтения файла " + fileParam + ". Данные не были загружены.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Ошибка")
                Exit Sub
            End Try

            'Считывание параметров сохраненых в секциях [Common] и [Local] ini файлов,
            'обновление значением при необходимости свойства Value объекта MyParam из коллекции ParamColl
            Dim pi As Integer = 1, fPr As Boolean = True, sDolgN As String = "", sFIO As String = "", sZvan As String = ""

            'Добавление дополнительных должностей
            If HasInArr(T, 2) Then
                While fPr
                    sDolgN = iniFileParam.Read("Common", "sOtherDolgn" & pi.ToString, "Nothing")
                    If sDolgN <> "Nothing" Then
                        sZvan = iniFileParam.Read("Common", "sOtherZvan" & pi.ToString, "Nothing")
                        If sZvan = "Nothing" Then sZvan = ""

                        sFIO = iniFileParam.Read("Common", "sOtherName" & pi.ToString, "Nothing")

                        If sFIO = "Nothing" Then sFIO = ""

                        ' An item left by an earlier load is only updated. This assumes its rank
                        ' and name siblings exist, which holds because AddNewDopDolgn always
                        ' creates all three together.
                        If fParamColl.Contains("sOtherDolgn" & pi.ToString) Then
                            Me("sOtherDolgn" & pi.ToString).Value = sDolgN
                            Me("sOtherZvan" & pi.ToString).Value = sZvan
                            Me("sOtherName" & pi.ToString).Value = sFIO
                        Else
                            AddNewDopDolgn(pi, sDolgN, sFIO, sZvan, True, False)
                        End If

                        pi = pi + 1
                    Else
                        fPr = False
                    End If
                End While
            End If
            pi = 1

            For Each MyParam In fParamColl
                If HasInArr(T, MyParam.iType) Then

                    ' Path items come from the global variables even when the files exist, so the
                    ' INI contents never override them.
                    Select Case MyParam.Key
                        Case "sUOPath"
                            MyParam.Value = UOPath
                        Case "sNetPath"
                            MyParam.Value = NetPath
                        Case "sUpdatePath"
                            MyParam.Value = UpdatePath
                        Case "sRezPostPath"
                            MyParam.Value = PostPath
                        Case Else
                            ' A failed read for one item falls back to its default and does not
                            ' stop the loop.
                            Try
                                If MyParam.IsGlobal Then
                                    MyParam.Value = iniFileParam.Read("Common", MyParam.Key, MyParam.DefValue)
                                Else
                                    MyParam.Value = iniParam.Read("Local", MyParam.Key, MyParam.DefValue)
                                End If
                            Catch ex As Exception
                                MyParam.Value = MyParam.DefValue
                            End Try
                    End Select

                End If
            Next

            'Добавление локальных доп. должностей
            If HasInArr(T, 2) Then
                ' Local numbering continues from CountDD. Example: on a first load CountDD is 0; a
                ' file holding sDopDolgn1 and sDopDolgn2 adds two triples, pi stops at 3, and
                ' CountDD becomes 2.
                pi = CountDD + 1
                fPr = True
                sDolgN = ""
                sFIO = ""
                sZvan = ""
                While fPr
                    sDolgN = iniParam.Read("Local", "sDopDolgn" & pi.ToString, "Nothing")
                    If sDolgN <> "Nothing" Then
                        sZvan = iniParam.Read("Local", "sDopZvan" & pi.ToString, "Nothing")
                        If sZvan = "Nothing" Then sZvan = ""
                        sFIO = iniParam.Read("Local", "sDopName" & pi.ToString, "Nothing")
                        If sFIO = "Nothing" Then sFIO = ""

                        AddNewDopDolgn(pi, sDolgN, sFIO, sZvan, False, False)

                        pi = pi + 1
                    Else
                        fPr = False
                    End If
                End While
                ' Only local extra positions are counted here; the global sOther triples do not
                ' change CountDD.
                CountDD = pi - 1
            End If
        Catch
            ' Any other error shows a partial-load message, and the items already filled keep
            ' their new values.
            MsgBox("Произошла ошибка чтения параметров. Данные загружены не полностью.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Creates three type 2 items that share the number num, using the sOther prefix (Common
    ''' section) when Glob is True and sDop (Local) when it is False. Example: num=2 with Glob False
    ''' gives sDopDolgn2, sDopZvan2 and sDopName2. Each item's text becomes both its default and its
    ''' value, so a later reset keeps it. The arguments come as position, name, rank, while the
    ''' items are created in the order position, rank, name.
    ''' </summary>
    Public Sub AddNewDopDolgn(ByVal num As Integer, ByVal pValD As String, ByVal pValN As String, ByVal pValZ As String, ByVal Glob As Boolean, ByVal Lock As Boolean)
        Dim cAdd As CParamItem
        cAdd = Me.AddNewItem((If(Glob, "sOtherDolgn", "sDopDolgn") & num.ToString), "Должность лица, согласовывающего учебный план (доп." & num.ToString & ")", pValD, Glob, Lock, 2)
        cAdd.Value = pValD
        cAdd = Me.AddNewItem((If(Glob, "sOtherZvan", "sDopZvan") & num.ToString), "Звание лица, согласовывающего учебный план (доп." & num.ToString & ")", pValZ, Glob, Lock, 2)
        cAdd.Value = pValZ
        cAdd = Me.AddNewItem((If(Glob, "sOtherName", "sDopName") & num.ToString), "ФИО лица, согласовывающего учебный план (доп." & num.ToString & ")", pValN, Glob, Lock, 2)
        cAdd.Value = pValN
    End Sub

    ''' <summary>Метод записывает параметры из ParamColl в конфиг. файл и в реестр.</summary>
    '''<param name="T">тип параметров, который необходимо сохранить (1 - пути к каталогам, 
    '''  2 - должностные лица, 
    '''  3 - титульный лист, 
    '''  4 - прочие)</param>
    Public Sub ApplyParam(ByVal T() As Integer, Optional ByVal isNotSetParam As Boolean = False)
        Dim fileParam As String
        Dim fp As Boolean

        fileParam = CorPath("Dat\Param.ini")

        fp = File.Exists(fileParam)

        Try
            If Not fp Then
                ' A missing file is created empty first. If that fails (for example, for lack of
                ' access rights), the outer catch shows the warning and nothing is saved.
                File.Open(fileParam, FileMode.CreateNew, FileAccess.ReadWrite).Close()
            End If
            Dim IniParam As New INI(fileParam)

            Dim ldmk As RegistryKey
            Dim ldmkCommon As RegistryKey

            ldmk = Nothing
            ldmkCommon = Nothing

            Try
                ' The key is created under HKEY_LOCAL_MACHINE. Errors are swallowed and leave the
                ' keys Nothing, in which case the paths are updated only in the global variables.
                ldmk = Registry.LocalMachine.CreateSubKey("Software\\DORVONOR Laboratory\\Setup")

                If ldmk IsNot Nothing Then ldmkCommon = ldmk.CreateSubKey("Common")
            Catch
            End Try

            'Сохраняем пути к ресурсам в реестр.
            'Сохраняем глобальные параметры в конфиг файл в секцию Common.
            'Сохраняем локальные параметры в конфиг файл в секцию [Local].

            Dim MyParam As CParamItem

            For Each MyParam In fParamColl
                If HasInArr(T, MyParam.iType) Then
                    If Not MyParam.Locked Then
                        Select Case MyParam.Key
                            Case "sUOPath"
                                ' The shared variable is assigned before the registry write, so
                                ' the in-memory path changes even if the registry write fails.
                                UOPath = MyParam.Value
                                Try
                                    If ldmkCommon IsNot Nothing Then ldmkCommon.SetValue("UOPath", UOPath)
                                Catch
                                End Try
                            Case "sNetPath"
                                NetPath = MyParam.Value
                                Try
                                    If ldmkCommon IsNot Nothing Then ldmkCommon.SetValue("NetPath", NetPath)
                                Catch
                                End Try
                            Case "sUpdatePath"
                                UpdatePath = MyParam.Value
                                Try
                                    If ldmkCommon IsNot Nothing Then ldmkCommon.SetValue("UpdatePath", UpdatePath)
                                Catch
                                End Try
                            Case "sRezPostPath"
                                PostPath = MyParam.Value
                                Try
                                    ' The backup path is stored under the registry value name
                                    ' "NetMail", not under a name matching its key.
                                    If ldmkCommon IsNot Nothing Then ldmkCommon.SetValue("NetMail", PostPath)
                                Catch
                                End Try
                            Case Else
                                Try
                                    ' The remaining items go to Common or Local according to
                                    ' IsGlobal; a failed write reports the key and the loop moves
                                    ' on to the next item.
                                    If MyParam.IsGlobal Then
                                        IniParam.Write("Common", MyParam.Key, MyParam.Value)
                                    Else
                                        IniParam.Write("Local", MyParam.Key, MyParam.Value)
                                    End If
                                Catch
                                    MsgBox("Произошла ошибка записи параметра """ & MyParam.Key & """ в файл " & fileParam, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Ошибка")
                                End Try
                        End Select
                    End If
                End If
            Next

            ' The registry keys are closed before the INI cleanup, which does not need them.
            If ldmkCommon IsNot Nothing Then ldmkCommon.Close()
            If ldmk IsNot Nothing Then ldmk.Close()

            Dim fPr As Boolean = True
            ' Removes Local extra-position triples numbered above CountDD until the first gap.
            ' Example: CountDD=1 and a file holding sDopDolgn1..3 loses entries 2 and 3 along with
            ' their name and rank keys. Global sOther entries are never removed here.
            Dim pi As Integer = CountDD + 1
            Dim sDopDolgN As String = ""

            While fPr
                sDopDolgN = IniParam.Read("Local", "sDopDolgn" & pi.ToString, "Nothing")

                If sDopDolgN <> "Nothing" Then
                    IniParam.DeleteValue("Local", "sDopDolgn" & pi.ToString)
                    Dim sf = IniParam.Read("Local", "sDopName" & pi.ToString, "Nothing")
                    Dim sg = IniParam.Read("Local", "sDopZvan" & pi.ToString, "Nothing")

                    If sDopDolgN <> "Nothing" Then
                        IniParam.DeleteValue("Local", "sDopName" & pi.ToString)
                    End If
                    If sDopDolgN <> "Nothing" Then
                        IniParam.DeleteValue("Local", "sDopZvan" & pi.ToString)
                    End If

                    pi = pi + 1
                Else
                    fPr = False
                End If
            End While

            ' Unless the caller sets isNotSetParam, the method finishes by calling
            ' myRUP.Title.SetParamValues(False).
            If Not isNotSetParam Then
                myRUP.Title.SetParamValues(False)
            End If
        Catch
            MessageBox.Show("Возникла ошибка при сохранении параметров в файл " & fileParam & "." & vbNewLine & "Возможно файл отсутствует, попытка его создания завершилась неудачей, вероятно из-за того, что:" & vbNewLine & "- Ваша учетная запись не обладает необходимыми п'равами.;" & vbNewLine & "- у Вас включен контроль учетных записей (для Windows Vista или 7). Отключите его или запустите программу от имени администратора.", "Параметры не сохранены!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' A linear scan over the array's bounds. Example: arr={3,1,2,4} with val=2 gives True; an
    ''' empty array always gives False, so LoadParam and ApplyParam called with an empty T touch no
    ''' items.
    ''' </summary>
    Private Function HasInArr(ByVal arr() As Integer, ByVal val As Integer) As Boolean
        For i As Integer = arr.GetLowerBound(0) To arr.GetUpperBound(0)
            If arr(i) = val Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>Заполнение данных в DS (таблица Филиалы) на основе полученных параметров </summary>
    Public Sub ImportParamInDS()
        Dim NewRow As DataRow
        NewRow = Nothing
        Dim len As Integer

        ' A head-institution row is created only when none exists, so repeated calls do not add
        ' duplicates.
        If myRUP.PlanDS.Филиалы.Select("Головное_учреждение=true").Length = 0 Then
            NewRow = myRUP.PlanDS.Филиалы.NewRow
            NewRow("Полное_название") = Me("sOO").Value
            ' The short name is cut to the column's MaxLength. Example: a 60-character name with
            ' MaxLength 50 keeps only its first 50 characters.
            len = Me("sOOShort").Value.Length
            If len > myRUP.PlanDS.Филиалы.Краткое_НазваниеColumn.MaxLength Then
                NewRow("Краткое_Название") = Left(Me("sOOShort").Value, myRUP.PlanDS.Филиалы.Краткое_НазваниеColumn.MaxLength)
            Else
                NewRow("Краткое_Название") = Me("sOOShort").Value
            End If
            NewRow("Головное_учреждение") = True
            myRUP.PlanDS.Филиалы.Rows.Add(NewRow)
            ' After the row is added, its Код_филиала value is copied into the sOO item's ID.
            Me("sOO").ID = NewRow("Код_филиала")
        End If

    End Sub

End Class
