''' <summary>
''' Builds the title-page data for the parent CRUP plan and keeps it in the parent's data set. The
''' constructor calls SetParamValues at once, so the parent's ParamMng, PlanDS and MyPlanRow must
''' already be usable. SetParamValues copies header texts from ParamMng and rebuilds the
''' ДолжностныеЛица table. The Select Case properties turn the parent's EduForm and OST codes into
''' captions. GetApprove, GetSigns and the ChangeXxx methods read and rework the ДолжЛица_Планы and
''' ПланыПрофСтандарты rows. The only field is the parent reference, and the getters of RUPText,
''' RUPMinistry and WhoRatif write a default from ParamMng into an empty stored field, so reading
''' them can change the data.
''' </summary>
Public Class CTitle
    'Титульный лист
    'Содержит параметры формирования рабочего учебного плана (рус)
    Private fParentRUP As CRUP
    Public Sub New(ByVal vParentRUP As CRUP)
        fParentRUP = vParentRUP
        ' This runs before any caller can assign RUP, so the plan passed in is the one
        ' SetParamValues reads and writes.
        SetParamValues()
    End Sub

    ''' <summary>What kind of plan the title belongs to (IsDPO: an additional professional education plan).</summary>
    Private ReadOnly Property Config As CTitle
        Get
            ' Returns this same instance, so Config.IsDPO is the same value as IsDPO.
            Return Me
        End Get
    End Property

    Private ReadOnly Property IsDPO As Boolean
        Get
            ' Read from the parent on every call and never cached, so a change to EduDPO is seen
            ' by the next SetParamValues.
            Return fParentRUP.EduDPO
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the header texts are written for every plan, DPO plans stop after that, and
    ''' the officials table is rebuilt only when it is empty or UpdateAllDolg is True.
    ''' </summary>
    Public Sub SetParamValues(Optional UpdateAllDolg As Boolean = False)
        'Заполняем таблицу с должностными лицами
        Dim PM As CParamMng = fParentRUP.ParamMng 'Для отчета о согласовании
        ' These assignments go through the property setters. RUPText uppercases its value and is
        ' stored only when PlanParamRow exists, and WhoRatif is stored only when MyPlanRow exists.
        RUPText = PM("sUPlanName").Value
        RUPMinistry = PM("sMinisterstvo").Value
        WhoRatif = PM("sUPlanUchSovet").Value

        If Config.IsDPO Then
            'Для онлайн выходим сразу
            Exit Sub
        End If
        ' If the organization code is null or no branch row matches, the exception is swallowed,
        ' so the officials rebuild below still runs.
        Try
            Dim iCode As Integer
            iCode = RUP.MyPlanRow.КодОрганизации
            RUP.PlanDS.Филиалы.FindByКод_филиала(iCode).Полное_название = PM("sOO").Value
        Catch ex As Exception
        End Try
        ' For example, a loaded plan with three link rows and UpdateAllDolg False exits here with
        ' nothing cleared. This point is passed without the flag only when both tables are empty.
        If (RUP.PlanDS.ДолжЛица_Планы.Rows.Count > 0 Or RUP.PlanDS.ДолжностныеЛица.Rows.Count > 0) And Not UpdateAllDolg Then Exit Sub
        ' Links are cleared only on a forced update. Without the flag both tables are already
        ' empty here, so the next Clear changes nothing.
        If UpdateAllDolg Then RUP.PlanDS.ДолжЛица_Планы.Clear()
        RUP.PlanDS.ДолжностныеЛица.Clear()
        ' Each official keeps the key of its position parameter as sParamName, so a row can be
        ' matched back to the parameter it came from.
        AddCreator(PM("sRector").Value, PM("sRectorDolgn").Value, "sRectorDolgn")              'Ректор                        (+)
        AddCreator(PM("sProrectorUMR").Value, PM("sProrectorUMRDolgn").Value, "sProrectorUMRDolgn")     'Проректор по учебной работе   (+)
        AddCreator(PM("sNachUMU").Value, PM("sNachUMUDolgn").Value, "sNachUMUDolgn")       'Начальник учебно-методического управления   (+)
        AddCreator(PM("sDekan").Value, PM("sDekanDolgn").Value, "sDekanDolgn")             'I этап. Декан структурного подразделения (директор филиала)
        AddCreator(PM("sZavKaf").Value, PM("sZavKafDolgn").Value, "sZavKafDolgn")          'II этап. Заведующий кафедрой
        ' Only EduForm 3 adds the two master's-programme officials, and only 7 adds the
        ' aspirantura head. Other forms add none here.
        If EduForm = 3 Then                                                                                           '(+)
            AddCreator(PM("sZavMag").Value, PM("sZavMagDolgn").Value, "sZavMagDolgn")      'III этап. Заведующий магистерской программой  (+)
            AddCreator(PM("sRukMagPr").Value, PM("sRukMagPrDolgn").Value, "sRukMagPrDolgn", "")          'Руководитель магистерской программы/факультета (+)
        ElseIf EduForm = 7 Then
            AddCreator(PM("sZavAsp").Value, PM("sZavAspDolgn").Value, "sZavAspDolgn")      'III этап. Заведующий аспирантурой  (+)
        End If
        For Each param As CParamItem In PM.ParamColl
            ' Any key that contains sOtherName yields a row, and its partner keys come from
            ' substitution. For example, sOtherName2 pairs with sOtherDolgn2 and sOtherZvan2.
            If param.Key.Contains("sOtherName") Then AddCreator(PM(param.Key).Value, PM(param.Key.Replace("sOtherName", "sOtherDolgn")).Value, param.Key.Replace("sOtherName", "sOtherDolgn"), PM(param.Key.Replace("sOtherName", "sOtherZvan")).Value)                        'Другое должностное лицо
        Next
        ' Numbered extras run from 1 to CountDD, reading sDopName1, sDopDolgn1 and so on. A
        ' CountDD of zero or less adds none.
        For i As Integer = 1 To PM.CountDD  'Еще 5 + CountDD
            AddCreator(PM("sDopName" & i).Value, PM("sDopDolgn" & i).Value, "sDopDolgn" & i, PM("sDopZvan" & i).Value)                        'Другое должностное лицо          (+)
        Next
        ' Only drops the local reference. The ParamMng object stays owned by the parent.
        PM = Nothing
    End Sub
    Private Sub AddCreator(ByVal FIO As String, ByVal Post As String, ByVal ParamName As String, Optional ByVal Zvan As String = "")
        ' A row needs only one of the two: a name alone or a position alone is still added.
        If Post = "" And FIO = "" Then Exit Sub
        ' Rows are appended at the end, so the order of the AddCreator calls is the order of the
        ' rows in the table.
        Dim nr As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = fParentRUP.PlanDS.ДолжностныеЛица.NewRow
        nr.Должность = Post
        nr.Звание = Zvan
        nr.ФИО = FIO
        nr("sParamName") = ParamName
        fParentRUP.PlanDS.ДолжностныеЛица.Rows.Add(nr)
    End Sub

    ''' <summary>
    ''' Replacing the parent does not run SetParamValues again, so the officials table of the new
    ''' plan is left as it is.
    ''' </summary>
    Public Property RUP() As CRUP
        Get
            Return fParentRUP
        End Get
        Set(ByVal Value As CRUP)
            fParentRUP = Value
        End Set
    End Property

    Public Property EduForm() As Integer
        Get
            Return fParentRUP.EduForm
        End Get
        Set(ByVal Value As Integer)
            fParentRUP.EduForm = Value
        End Set
    End Property

    ' Уровень образования для титула
    Public Function EduType(Optional ByVal Abbr As Boolean = False, Optional ByVal ToLower As Boolean = False) As String
        Dim result As String = ""
        Select Case EduForm
            Case 1 'Специалитет
                result = "СПЕЦИАЛИТЕТА"
            Case 2 'Бакалавриат
                result = "БАКАЛАВРИАТА"
            Case 3 'Магистратура
                result = "МАГИСТРАТУРЫ"
            Case 7 'Аспирантура
                result = RUP.Settings.EduType
            Case 12 'Ассистентура-стажировка
                result = "АССИСТЕНТУРЫ-СТАЖИРОВКИ"
            Case 11 'Интернатура   
                result = "ИНТЕРНАТУРЫ"
            Case 10 'Ординатура    
                result = "ОРДИНАТУРЫ"
            Case 13, 105
                result = "ДПО"
                ToLower = False
            Case 6 'СПО ППКРС
                If Abbr Then
                    result = If(RUP.OST >= 3.5, "ППКРС СПО", "ОПОП НПО")
                    ToLower = False
                Else
                    result = If(RUP.OST >= 3.5, "программы подготовки квалифицированных рабочих, служащих среднего профессионального образования", "основной профессиональной образовательной программы начального профессионального образования")
                End If
            Case 4 'СПО
                If Abbr Then
                    result = If(RUP.OST >= 3.5, "ППССЗ СПО", "ОПОП СПО")
                    ToLower = False
                Else
                    result = If(RUP.OST >= 3.5, "программы подготовки специалистов среднего звена среднего профессионального образования", "основной профессиональной образовательной программы среднего профессионального образования")
                End If
            Case 102
                result = "начального общего образования"
            Case 103
                result = "основного общего образования"
            Case 104
                result = "среднего общего образования"
            Case Else
                result = ""
        End Select
        If Not ToLower Then Return result
        Return result.ToLower
    End Function

    ' Выбор текста, титул - Исполнитель
    Default Public ReadOnly Property GetEduForm(ByVal edu As Integer) As String
        Get
            Dim strEduType As String = ""
            Select Case edu
                Case 1 'Специалитет
                    strEduType = "СПЕЦИАЛИСТ"
                Case 2 'Бакалавриат
                    strEduType = "БАКАЛАВР"
                Case 3 'Магистратура
                    strEduType = "МАГИСТР"
                Case 7 'Аспирантура
                    strEduType = "АСПИРАНТ"
                Case 12 'Ассистентура-стажировка
                    strEduType = "АССИСТЕНТ-СТАЖЕР"
                Case 11 'Интернатура                                                                                                                    
                    strEduType = "ИНТЕРНАТУРА"
                Case 10 'Ординатура
                    strEduType = "ОРДИНАТУРА"
                Case 6 'Среднее проф. образование
                    strEduType = If(RUP.OST >= 3.5, "СПО (по профессии)", "НПО")
                Case 4 'Среднее проф. образование
                    strEduType = If(RUP.OST >= 3.5, "СПО (по специальности)", "СПО")
                Case Else
                    strEduType = ""
            End Select
            Return strEduType
        End Get
    End Property

    Rem здесь по 3.5 ФГОС ВПО не выводить Уровень образования
    Public ReadOnly Property StrNeedUroven() As String
        Get
            ' Plans that are not SPO/NPO always get "На базе". For SPO with EduSPO and OST exactly
            ' 3.5, the " по ППССЗ" suffix is added; OST 4 drops the suffix; OST below 3.5 keeps
            ' "На базе".
            Dim _StrNeedUroven_ As String = "На базе"
            If RUP.EduSPO_NPO Then 'Среднее проф. образование
                _StrNeedUroven_ = If(RUP.OST >= 3.5, "Уровень образования при приеме на обучение" & If(RUP.OST = 3.5, " по " & If(RUP.EduSPO, "ППССЗ", "ППКРС"), ""), "На базе")
            End If
            Return _StrNeedUroven_
        End Get
    End Property

    Rem здесь по 3.5 форматировать - Срок получения СПО по ППССЗ
    Public ReadOnly Property StrSrok() As String
        Get
            Dim result As String
            If RUP.EduSPO_NPO Then 'Среднее проф. образование
                ' This branch uses an exact equality, so an SPO plan with OST 4 gets "Срок
                ' получения образования по ОП". SPO/NPO is checked before asAspFGT2022.
                result = If(RUP.OST = 3.5, "Срок получения СПО по " & If(RUP.EduSPO, "ППССЗ", "ППКРС"), "Срок получения образования по ОП")
            ElseIf RUP.asAspFGT2022 Then
                result = "Срок освоения"
            Else
                result = If(RUP.OST = 3, "Срок обучения", "Срок получения образования")
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' The getter reads КодФормыОбучения from MyPlanRow directly, while the setter goes through
    ''' CRUP.FormType. Reading back a set value depends on the parent writing it to that row.
    ''' </summary>
    Public Property FormType() As Integer
        Get
            Return fParentRUP.MyPlanRow.КодФормыОбучения
        End Get
        Set(ByVal Value As Integer)
            fParentRUP.FormType = Value
        End Set
    End Property

    'ВО, СПО, Общее
    Public ReadOnly Property EduLevel() As String
        Get
            Dim strEduLevel As String = ""
            Select Case EduForm 'Вид образования
                ' This groups the same codes that EduType maps one by one. Any code not listed
                ' gives "".
                Case 1, 2, 3, 7, 12, 10, 11 'Высшее
                    strEduLevel = "ВО"
                Case 4, 6 'СПО, НПО
                    strEduLevel = "СПО"
                Case 102, 103, 104 'Общее образование
                    strEduLevel = "ОО"
                Case 13, 105 'ДПО вместе с переподготовкой
                    strEduLevel = "ДПО"
                Case Else
                    strEduLevel = ""
            End Select
            Return strEduLevel
        End Get
    End Property

    Public ReadOnly Property OSTName() As String
        Get
            Dim strOST As String = ""
            ' Only OST 2 and 3 have a name. Any other value, 3.5 included, gives "".
            Select Case fParentRUP.OST
                Case 2
                    strOST = "ФГОС ВПО (II пок.)"
                Case 3
                    strOST = "ФГОС ВПО (III пок.)"
            End Select
            Return (strOST)
        End Get
    End Property

    Public Property RUPText() As String
        Get
            ' With no PlanParamRow the parameter is returned uppercased. With a row, an empty
            ' header is first filled from the parameter and then returned uppercased. The setter
            ' does nothing when there is no row.
            If RUP.PlanParamRow Is Nothing Then
                Return fParentRUP.ParamMng("sUPlanName").Value.ToUpper
            Else
                If RUP.PlanParamRow("RUPHeader").ToString = "" Then
                    RUP.PlanParamRow.RUPHeader = fParentRUP.ParamMng("sUPlanName").Value.ToUpper
                End If
                Return RUP.PlanParamRow("RUPHeader").ToUpper
            End If
        End Get
        Set(ByVal Value As String)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.RUPHeader = Value.ToUpper
        End Set
    End Property

    Public Property RUPMinistry() As String
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return fParentRUP.ParamMng("sMinisterstvo").Value.ToUpper
            Else
                ' Unlike RUPText, only the default is uppercased. A value set through the setter
                ' is stored and returned as given.
                If RUP.PlanParamRow("RUPMinistry").ToString() = "" Then
                    RUP.PlanParamRow.RUPMinistry = fParentRUP.ParamMng("sMinisterstvo").Value.ToUpper
                End If
                Return RUP.PlanParamRow("RUPMinistry")
            End If
        End Get
        Set(ByVal Value As String)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.RUPMinistry = Value
        End Set
    End Property

    Public ReadOnly Property OrgName As String
        Get
            ' The result is the organization's full name, a line break, then the subdivision's
            ' name. Each lookup fails on its own, so an organization with a null subdivision gives
            ' "Name" plus vbCrLf.
            Dim orgRow As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = If(RUP.MyPlanRow.IsКодОрганизацииNull, Nothing, RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow.КодОрганизации))
            Dim subdivRow As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = If(RUP.MyPlanRow.IsКодПодразделенияNull, Nothing, RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow.КодПодразделения))
            Dim strOrgName As String = ""
            Try
                If orgRow IsNot Nothing Then strOrgName = orgRow("Полное_название") & vbCrLf
            Catch ex As Exception
            End Try
            Try
                If subdivRow IsNot Nothing Then strOrgName &= subdivRow("Полное_название")
            Catch ex As Exception
            End Try
            Return strOrgName
        End Get
    End Property

    Public ReadOnly Property IDProfil As Integer
        Get
            Return GetValueIsDBNull(RUP.MyPlanRow?("КодАктивногоООП"))
        End Get
    End Property

    Public ReadOnly Property SpecCode As String
        Get
            Try
                ' A missing ООП row gives Nothing through the ?. operator, and any exception gives
                ' "". SpecName follows the same path for Название.
                Return RUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(RUP.MyPlanRow("КодООП")))?("Шифр")
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property SpecName As String
        Get
            Try
                Return RUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(RUP.MyPlanRow("КодООП")))?("Название")
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ' Суффикс кода специальности
    Public ReadOnly Property SpecCode2() As String
        Get
            ' The suffix is set only for codes 1, 2 and 3. Every other code gives "".
            Dim strSpecCode As String = ""
            Select Case EduForm
                Case 1
                    strSpecCode = ".65"
                Case 2
                    strSpecCode = ".62"
                Case 3
                    strSpecCode = ".68"
                Case Else
            End Select
            Return strSpecCode
        End Get
    End Property

    'Код специальности
    Public ReadOnly Property SpecCaption() As String
        Get
            Dim result As String
            Select Case EduForm
                Case 1, 4, 10, 11, 12, 7 'Специалитет
                    ' Aspirantura plans with OST exactly 3.5 in this group get the direction
                    ' caption. For example, EduForm 6 gives "Код профессии" and EduForm 2 gives
                    ' "Код направления".
                    If RUP.EduAsp And RUP.OST = 3.5 Then
                        result = "Код направления" ' 3n
                    Else
                        result = "Код специальности"
                    End If
                Case 13, 105 'ДПО
                    result = "Код программы"
                Case 6 'СПО ПКРС
                    result = "Код профессии"
                Case Else
                    result = "Код направления"
            End Select
            Return result
        End Get
    End Property

    'Код специальности для печати
    Public ReadOnly Property SpecCaptionPrint() As String
        Get
            Dim result As String
            Select Case EduForm
                Case 1, 4, 10, 11, 12, 7 'Специалитет
                    ' The same grouping as SpecCaption, with one added check: asAspFGT2022 is
                    ' tested only after the EduAsp-and-3.5 case has failed.
                    If RUP.EduAsp And RUP.OST = 3.5 Then
                        result = "Направление" ' 3n
                    ElseIf RUP.asAspFGT2022 Then
                        result = "Научная специальность" 'аспирантура 2022
                    Else
                        result = "Специальность"
                    End If
                Case 13, 105 'ДПО
                    result = "Программа подготовки"
                Case 6 'СПО ПКРС
                    result = "Профессия" ' 3n
                Case Else
                    result = "Направление"
            End Select
            Return result
        End Get
    End Property

    'Варианты подсчета срока, для ППССЗ 3.5 - isFullMELRADEX = True
    Public ReadOnly Property SrokO(Optional isFullMELRADEX As Boolean = False) As String
        Get
            If RUP.MyPlanRow Is Nothing Then Return ""
            ' Months present switch the year word back to the short form. 5 years alone with
            ' isFullMELRADEX gives "5 лет", but 5 years 6 months gives "5 л. 6 м.".
            If isFullMELRADEX AndAlso GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияМесяцев")) > 0 Then isFullMELRADEX = False
            Dim strCPeriod As String = ""
            ' For example, 3 years and 10 months give "3 г. 10 м.". Five years, 0 months and 2
            ' weeks with isFullMELRADEX True give "5 лет 2 нед.".
            Select Case GetValueIsDBNull(RUP.MyPlanRow("СрокОбучения"))
                Case 0
                    strCPeriod = ""
                ' Durations of 1 to 4 years always use "г.", whatever isFullMELRADEX is.
                Case 1, 2, 3, 4
                    strCPeriod = GetValueIsDBNull(RUP.MyPlanRow("СрокОбучения")) & " г."
                Case Else
                    strCPeriod = GetValueIsDBNull(RUP.MyPlanRow("СрокОбучения")) & If(Not isFullMELRADEX, " л.", " лет")
            End Select
            ' A space is added only when text comes before it, so 0 years and 6 months give "6 м."
            ' with no leading space.
            strCPeriod &= If(GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияМесяцев")) > 0, If(strCPeriod <> "", " ", "") & GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияМесяцев")) & " м.", "")
            strCPeriod &= If(GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияНедель")) > 0, If(strCPeriod <> "", " ", "") & GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияНедель")) & " нед.", "")
            strCPeriod &= If(GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияДней")) > 0, If(strCPeriod <> "", " ", "") & GetValueIsDBNull(RUP.MyPlanRow("СрокОбученияДней")) & " дн.", "")
            Return (strCPeriod)
        End Get
    End Property

    Public ReadOnly Property IsMultiSign As Boolean
        Get
            ' Without the Организация column this is always False.
            If Not RUP.PlanDS.ДолжЛица_Планы.Columns.Contains("Организация") Then Return False
            ' Deleted rows and null organizations are skipped before counting. For example,
            ' organizations 5, 5 and 7 give two distinct codes, so the result is True.
            Return RUP.PlanDS.ДолжЛица_Планы.Where(Function(it) it.RowState <> DataRowState.Deleted AndAlso Not it.IsNull("Организация")).Select(Function(it) CInt(it("Организация"))).ToList.Distinct.Count() > 1
        End Get
    End Property

    Public Function signQuery(type As Integer) As String
        ' This is a DataTable.Select filter for signers (Утвердил=false). IsNull(Тип,0) makes rows
        ' with no type count as type 0.
        Return "КодПлана=" & RUP.MyPlanRow.Код & " AND КодДолжЛица is not null AND Утвердил=false AND IsNull(Тип,0)=" & type & " AND " & RUP.DefFilterOOPCode("КодООП", 0)
    End Function
    Public Function utvQuery(type As Integer) As String
        ' The same filter as signQuery, but for approvers (Утвердил=true).
        Return "КодПлана=" & RUP.MyPlanRow.Код & " AND КодДолжЛица is not null AND Утвердил=true AND IsNull(Тип,0)=" & type & " AND " & RUP.DefFilterOOPCode("КодООП", 0)
    End Function
    Public Function GetApprove(type As Integer) As List(Of ApproveRow)
        Dim utvSrc As DataRow() = RUP.PlanDS.ДолжЛица_Планы.Select(utvQuery(type), "КодПлана ASC")
        ' When no row has the requested type, the type-0 rows are used instead. A type-0 request
        ' never falls back.
        If type <> 0 AndAlso utvSrc.Length = 0 Then utvSrc = RUP.PlanDS.ДолжЛица_Планы.Select(utvQuery(0), "КодПлана ASC")
        Dim utvDat As New List(Of ApproveRow)
        For Each upRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In utvSrc
            Dim dlRow As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = upRow.ДолжностныеЛицаRow
            ' An official whose position and name are both empty is left out.
            If GetStrValueIsDBNull(dlRow("Должность")) <> "" Or GetStrValueIsDBNull(dlRow("ФИО")) <> "" Then
                Dim apr As New ApproveRow(dlRow, upRow)
                ' Officials of the plan's own organization go to the front in reverse order. For
                ' example, A (own), B (other), C (own) give the list C, A, B.
                If Not RUP.MyPlanRow.IsКодОрганизацииNull AndAlso Not dlRow.IsКодОрганизацииNull AndAlso dlRow.КодОрганизации = RUP.MyPlanRow.КодОрганизации Then
                    utvDat.Insert(0, apr)
                Else
                    utvDat.Add(apr)
                End If
            End If
        Next
        Return utvDat
    End Function

    Public Function GetSigns(type As Integer) As Dictionary(Of Integer, List(Of SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow))
        Dim orgRow As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = If(RUP.MyPlanRow.IsКодОрганизацииNull, Nothing, RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow.КодОрганизации))
        Dim rslt As New Dictionary(Of Integer, List(Of SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow))
        ' The same type-0 fallback as GetApprove. The result groups officials by branch code.
        Dim dlSrc As DataRow() = RUP.PlanDS.ДолжЛица_Планы.Select(signQuery(type), "КодПлана ASC")
        If type <> 0 AndAlso dlSrc.Length = 0 Then dlSrc = RUP.PlanDS.ДолжЛица_Планы.Select(signQuery(0), "КодПлана ASC")
        For Each upRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In dlSrc
            If Not upRow.IsКодДолжЛицаNull Then
                Dim dlRow = RUP.PlanDS.ДолжностныеЛица.FindByКод(upRow.КодДолжЛица)
                If dlRow Is Nothing Then Continue For
                If GetStrValueIsDBNull(dlRow("Должность")) <> "" OrElse GetStrValueIsDBNull(dlRow("ФИО")) <> "" Then
                    Dim subDivRow As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = Nothing
                    ' An official with no organization code falls under the plan's organization.
                    ' When neither resolves to a branch row, the official is grouped under key 0.
                    If Not dlRow.IsКодОрганизацииNull Then
                        subDivRow = RUP.PlanDS.Филиалы.FindByКод_филиала(dlRow.КодОрганизации)
                    Else
                        subDivRow = orgRow
                    End If
                    Dim subDivCode As Integer = If(subDivRow Is Nothing, 0, subDivRow.Код_филиала)
                    If rslt.ContainsKey(subDivCode) Then
                        ' Guards against a key whose list is Nothing, so Add never runs on a null
                        ' list.
                        If rslt(subDivCode) Is Nothing Then rslt(subDivCode) = New List(Of SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow)
                        rslt(subDivCode).Add(dlRow)
                    Else
                        rslt.Add(subDivCode, New List(Of SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow))
                        rslt(subDivCode).Add(dlRow)
                    End If
                End If
            End If
        Next
        Return rslt
    End Function

    Public Property WhoRatif() As String
        Get
            If RUP.MyPlanRow Is Nothing Then Return fParentRUP.ParamMng("sUPlanUchSovet").Value
            If RUP.MyPlanRow("ПланОдобрен").ToString() = "" Then
                RUP.MyPlanRow.ПланОдобрен = fParentRUP.ParamMng("sUPlanUchSovet").Value
            End If
            Return RUP.MyPlanRow("ПланОдобрен")
        End Get
        Set(ByVal Value As String)
            If RUP.MyPlanRow IsNot Nothing Then RUP.MyPlanRow.ПланОдобрен = Value
        End Set
    End Property

    Rem Подключение профиля в титульники - Необходимо сделать, чтобы список подписывающих лиц менялся
    Public Sub ChangeSingsProfil()
        ' When IsEqualsPersons is set, links for other profiles are deleted and the rest are moved
        ' to the plan's КодООП. Otherwise every link is moved to the active profile.
        If RUP.PlanParamRow.IsEqualsPersons Then
            Dim dlReaded As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow()
            dlReaded = RUP.PlanDS.ДолжЛица_Планы.Select("КодООП<>" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
            For i As Integer = 0 To dlReaded.Length - 1
                dlReaded(i).Delete()
            Next
            For Each subRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In RUP.PlanDS.ДолжЛица_Планы.Rows
                ' Deleted rows are skipped because writing a field of a deleted DataRow throws.
                If subRow.RowState <> DataRowState.Deleted Then subRow("КодООП") = RUP.MyPlanRow("КодООП")
            Next
        Else
            For Each subRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In RUP.PlanDS.ДолжЛица_Планы.Rows
                If subRow.RowState <> DataRowState.Deleted Then subRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
            Next
        End If
    End Sub

    Rem Подключение профиля в титульники
    Public Sub ChangeProfStProfil()
        ' The same profile switch as ChangeSingsProfil, applied to the professional-standard links
        ' under the IsEqualsProfSt flag.
        If RUP.PlanParamRow.IsEqualsProfSt Then
            Dim dlReaded As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow()
            dlReaded = RUP.PlanDS.ПланыПрофСтандарты.Select("КодООП<>" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
            For i As Integer = 0 To dlReaded.Length - 1
                dlReaded(i).Delete()
            Next
            For Each subRow As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In RUP.PlanDS.ПланыПрофСтандарты.Rows
                If subRow.RowState <> DataRowState.Deleted Then subRow("КодООП") = RUP.MyPlanRow("КодООП")
            Next
        Else
            For Each subRow As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In RUP.PlanDS.ПланыПрофСтандарты.Rows
                If subRow.RowState <> DataRowState.Deleted Then subRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
            Next
        End If
    End Sub

    ''' <summary>
    ''' The values are appended to the strings passed in, so callers start with empty strings. If
    ''' RUP or MyPlanRow is Nothing, the strings come back unchanged and are not made into filters.
    ''' </summary>
    Public Sub GetInForPS(ByRef sINGr As String, ByRef sINPS As String)
        If RUP Is Nothing OrElse RUP.MyPlanRow Is Nothing Then Exit Sub
        Dim findPS As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow()
        findPS = RUP.PlanDS.ПланыПрофСтандарты.Select("КодПлана = " & RUP.MyPlanRow.Код & " AND " & RUP.DefFilterOOPCode("КодООП", 0))
        For i As Integer = 0 To findPS.Length - 1
            sINGr &= If(sINGr <> "", ",", "") & GetValueIsDBNull(findPS(i)("КодГруппыПС"))
            sINPS &= If(sINPS <> "", ",", "") & GetValueIsDBNull(findPS(i)("КодПС"))
        Next
        ' No matching rows gives "Код = 0". For example, group codes 4 and 4 give "Код IN (4,4)",
        ' since duplicates are kept.
        sINGr = If(sINGr <> "", "Код IN (" & sINGr & ")", "Код = 0")
        sINPS = If(sINPS <> "", "Код IN (" & sINPS & ")", "Код = 0")
    End Sub
End Class
