' Adds hours of a target work kind to plan objects according to the rule rows of dtOptionsTable,
' and can take the same amount away from a source kind. For each rule, DistributeKontactHours
' selects matching rows of ds.ПланыСтроки and narrows them by discipline lists, department lists
' and name tests. It then treats each in-person hour row of the rule's trigger kind as one period.
' For that period it computes a multiplier SumHours, scales it by the rule's Hours and writes the
' result to the target kind, either creating the row through fRUP.ModulPlan.AddHours or adding to
' the existing one. The new total is passed on to the parent object and deducted from the source
' kind through fRUP.ModulPlan.UpdateHours. Most branches depend on NumberUniversity and on flags
' of fRUP, so one rule can act quite differently between settings.
Imports UPVODLL.Main
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN


Partial Public Class clDistrKontactHours
    ''' <summary>
    ''' Takes no arguments and works only on class state: it reads NumberUniversity, plan_row,
    ''' dtOptionsTable, ds, fRUP and iTypeFO, and adds or changes rows of ds.ПланыНовыеЧасы in
    ''' place. When a target row already exists, its amount is added to rather than replaced, except
    ''' where NumberUniversity is 4530, so rules that reach the same object and period accumulate.
    ''' </summary>
    Public Sub DistributeKontactHours()
        Dim flagFirstObject As Boolean = False

        ' flagFirstObject is set only here and later enables the IsUpdateHoursBeltaRen chain.
        If NumberUniversity = "2960" And Not plan_row Is Nothing Then
            ' This test stays a nested If because VB's And evaluates both operands, so folding it
            ' into the line above would read plan_row even when it is Nothing. Each
            ' GetValueIsDBNull call reads the same column, and only the values 2016, 2017 and 2018
            ' set the flag.
            If GetValueIsDBNull(plan_row!ГодНачалаПодготовки) = 2016 Or GetValueIsDBNull(plan_row!ГодНачалаПодготовки) = 2017 Or GetValueIsDBNull(plan_row!ГодНачалаПодготовки) = 2018 Then
                flagFirstObject = True
            End If
        End If
        ' The rule table is built on the first call while it is empty and is reused on later
        ' calls; when NumberUniversity is 2985, InitDataTable is called on every call instead.
        If dtOptionsTable.Rows.Count = 0 Or (NumberUniversity = "2985") Then
            InitDataTable()  'Готовим таблицу с настройками распределения контактных часов
        End If
        ' Each row is one distribution rule. Rules run in table order and all read and write the
        ' same ds.ПланыНовыеЧасы rows, so a later rule sees hours already added or deducted by an
        ' earlier one, and reordering the rows can change the results.
        For Each drOptionTable As DataRow In dtOptionsTable.Rows
            ' Built for every rule, but appended to the object filter only when the rule is for
            ' Практика objects and has a nonzero TypePr.
            Dim PredicatePZ As String = " and ВидПрактики=" & drOptionTable("TypePr")
            ' Nothing means the list column was empty, and that filter is then off. A column
            ' holding only commas, such as ",,", splits into a zero-length array, which is not
            ' Nothing. An include list of that kind matches no object and skips them all, while an
            ' exclude list of that kind excludes nothing.
            Dim arrDisc() As String = Nothing
            Dim arrNotDisc() As String = Nothing
            Dim arrKaf() As String = Nothing
            Dim arrNotKaf() As String = Nothing
            ' For these two values of NumberUniversity, a CNs.ПреддипПрактика rule also selects
            ' practices whose ВидПрактики is CNs.Т. The AddDiscipline checks further down then
            ' decide which of those objects the rule actually keeps.
            If (NumberUniversity = "0000" Or NumberUniversity = "5005") And (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.ПреддипПрактика) Then
                PredicatePZ = " and (ВидПрактики=" & drOptionTable("TypePr") & " Or ВидПрактики=" & CNs.Т & ")"
            End If


            ' The four list columns hold comma-separated entries, and RemoveEmptyEntries drops the
            ' blanks, so "a,,b" gives two entries. Entries are not trimmed here; discipline
            ' entries are trimmed later, when they are compared.
            If GetStrValueIsDBNull(drOptionTable("ListDisc")) <> "" Then
                arrDisc = GetStrValueIsDBNull(drOptionTable("ListDisc")).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            End If

            If GetStrValueIsDBNull(drOptionTable("ListNotDisc")) <> "" Then
                arrNotDisc = GetStrValueIsDBNull(drOptionTable("ListNotDisc")).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            End If

            If GetStrValueIsDBNull(drOptionTable("ListKaf")) <> "" Then
                arrKaf = GetStrValueIsDBNull(drOptionTable("ListKaf")).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            End If

            If GetStrValueIsDBNull(drOptionTable("ListNotKaf")) <> "" Then
                arrNotKaf = GetStrValueIsDBNull(drOptionTable("ListNotKaf")).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            End If


            ' Selects the objects a rule applies to: those with a matching ТипОбъекта and a
            ' non-empty Дисциплина. When MaxZET is above 0, ЗЕТфакт must satisfy MinZET < ЗЕТфакт
            ' <= MaxZET, with a null counting as 0; for example, MinZET 3 and MaxZET 6 keep 4, 5
            ' and 6 but not 3. Практика rules with a nonzero TypePr add PredicatePZ, and ИГА rules
            ' add the ВидПрактики test only while fRUP.DetailGiA is set.
            Dim PlanObjects As dsSOLBEFEN.ПланыСтрокиRow() = ds.ПланыСтроки.Select("ТипОбъекта = " & GetValueIsDBNull(drOptionTable("IDTypeObject")) &
                                                                                     " and Дисциплина<>''" &
                                                                                     If(drOptionTable("MaxZET") > 0, " and IsNull(ЗЕТфакт,0)>" & drOptionTable("MinZET") & " and IsNull(ЗЕТфакт,0)<=" & drOptionTable("MaxZET"), "") &
                                                                                     If((GetValueIsDBNull(drOptionTable("IDTypeObject")) = TypeObject.Практика And GetValueIsDBNull(drOptionTable("TypePr")) <> 0), PredicatePZ, "") &
                                                                                     If((GetValueIsDBNull(drOptionTable("IDTypeObject")) = TypeObject.ИГА And fRUP.DetailGiA), " and ВидПрактики=" & drOptionTable("TypePr"), ""))

            For Each PlanObject As dsSOLBEFEN.ПланыСтрокиRow In PlanObjects

                ' An entry in fRUP.PlanDS.ПланыСтрокиЗапрет with КодЗапрета 1 for this object
                ' excludes it from every rule, before any list is checked.
                If fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" + PlanObject.Код.ToString + " and КодЗапрета=" + (1).ToString).Length > 0 Then Continue For

                ' Include list: the object stays only if its Дисциплина equals one entry after
                ' both sides are trimmed and lowercased, so " Physics " matches "physics". The
                ' match is on the whole name, not on a substring.
                If Not (arrDisc Is Nothing) Then
                    Dim bFindDisc As Boolean = False
                    For i As Integer = 0 To arrDisc.Length - 1
                        If LCase(arrDisc(i)).Trim = LCase(PlanObject.Дисциплина).Trim Then
                            bFindDisc = True
                            Exit For
                        End If
                    Next
                    If bFindDisc = False Then Continue For
                End If

                ' Exclude list, compared the same way: an exact case-insensitive match drops the
                ' object.
                If Not (arrNotDisc Is Nothing) Then
                    Dim bFindDisc As Boolean = False
                    For i As Integer = 0 To arrNotDisc.Length - 1
                        If LCase(arrNotDisc(i)).Trim = LCase(PlanObject.Дисциплина).Trim Then
                            bFindDisc = True
                            Exit For
                        End If
                    Next
                    If bFindDisc = True Then Continue For
                End If

                ' Department include list: objects with no КодКафедры are dropped outright. A
                ' КодКафедры that is missing from ds.Кафедры yields KafN 0, so such an object
                ' stays only if the list contains the entry 0.
                If Not (arrKaf Is Nothing) Then
                    Dim KafN As Integer = 0
                    Dim bFindKaf As Boolean = False
                    If PlanObject.IsКодКафедрыNull Then
                        Continue For
                    Else
                        If ds.Кафедры.FindByКод(PlanObject.КодКафедры) Is Nothing Then
                            KafN = 0
                        Else
                            KafN = ds.Кафедры.FindByКод(PlanObject.КодКафедры).Номер
                        End If
                        For Each sKafN As String In arrKaf
                            If sKafN = KafN Then
                                bFindKaf = True
                                Exit For
                            End If
                        Next
                        If bFindKaf = False Then Continue For
                    End If
                End If

                ' Department exclude list: objects with no КодКафедры, with an unknown one, or
                ' with a department Номер of 0 never reach the list check, so this list never
                ' excludes them.
                If Not (arrNotKaf Is Nothing) Then
                    Dim KafN As Integer = 0
                    Dim bFindKaf As Boolean = False
                    If Not PlanObject.IsКодКафедрыNull Then
                        If ds.Кафедры.FindByКод(PlanObject.КодКафедры) Is Nothing Then
                            KafN = 0
                        Else
                            KafN = ds.Кафедры.FindByКод(PlanObject.КодКафедры).Номер
                        End If
                        If KafN > 0 Then

                            For Each sKafN As String In arrNotKaf
                                If sKafN = KafN Then
                                    bFindKaf = True
                                    Exit For
                                End If
                            Next
                            If bFindKaf = True Then Continue For
                        End If
                    End If
                End If

                ' Name tests for ИГА objects, applied only while fRUP.DetailGiA is False; when it
                ' is True, the selection above already narrows ИГА objects by ВидПрактики. InStr
                ' with CompareMethod.Text is a case-insensitive substring search, so each test
                ' also matches parts of words.
                If fRUP.DetailGiA = False Then
                    If fRUP.flagForMINOTIX = True Then
                        ' For CNs.Р rules, a name containing both "госуд" and "экзам" is dropped
                        ' in every case. Names containing "подготовка" or "выполнение" are dropped
                        ' when IDCtrl is ControlsType.Экзамен, and names containing "процедура" or
                        ' "защита" are dropped when IDCtrl is HoursType.ПроцедураЗащиты. For
                        ' example, "Государственный экзамен" never takes hours from a Р rule.
                        If GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Р And PlanObject.ТипОбъекта = TypeObject.ИГА Then ' "Предгоск. подготовка и сдача ГИА"
                            If (InStr(PlanObject.Дисциплина, "госуд", CompareMethod.Text) > 0 And InStr(PlanObject.Дисциплина, "экзам", CompareMethod.Text) > 0) Or
                                (GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.Экзамен And (InStr(PlanObject.Дисциплина, "подготовка", CompareMethod.Text) > 0 Or InStr(PlanObject.Дисциплина, "выполнение", CompareMethod.Text) > 0)) Or
                                (GetValueIsDBNull(drOptionTable("IDCtrl")) = HoursType.ПроцедураЗащиты And (InStr(PlanObject.Дисциплина, "процедура", CompareMethod.Text) > 0 Or InStr(PlanObject.Дисциплина, "защита", CompareMethod.Text) > 0)) Then
                                Continue For
                            End If
                        End If
                        ' For CNs.Д rules, only names containing both "госуд" and "экзам" survive.
                        ' Of those, a name with "подготовка" is dropped under an Экзамен rule, and
                        ' one with "сдача" is dropped under a ПроцедураЗащиты rule. So "Подготовка
                        ' к сдаче и сдача государственного экзамена" is dropped under either rule.
                        If GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Д And PlanObject.ТипОбъекта = TypeObject.ИГА Then ' "Преддипломная подготовка и сдача ГИА"
                            If Not (InStr(PlanObject.Дисциплина, "госуд", CompareMethod.Text) > 0 And InStr(PlanObject.Дисциплина, "экзам", CompareMethod.Text) > 0) Then
                                Continue For
                            ElseIf (InStr(PlanObject.Дисциплина, "подготовка", CompareMethod.Text) > 0 And GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.Экзамен) Or
                                        (InStr(PlanObject.Дисциплина, "сдача", CompareMethod.Text) > 0 And GetValueIsDBNull(drOptionTable("IDCtrl")) = HoursType.ПроцедураЗащиты) Then
                                Continue For
                            End If
                        End If
                    Else
                        ' Without flagForMINOTIX, kind Д keeps only state-exam names and kind Р
                        ' keeps only names containing "квалиф" or "работ".
                        If (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Д And PlanObject.ТипОбъекта = TypeObject.ИГА And Not (InStr(PlanObject.Дисциплина, "госуд", CompareMethod.Text) > 0 And InStr(PlanObject.Дисциплина, "экзам", CompareMethod.Text) > 0)) Or
                                (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Р And PlanObject.ТипОбъекта = TypeObject.ИГА And InStr(PlanObject.Дисциплина, "квалиф", CompareMethod.Text) = 0 And InStr(PlanObject.Дисциплина, "работ", CompareMethod.Text) = 0) Then
                            Continue For
                        End If
                    End If
                End If

                ' Starts True. Each of the three university branches below tests a different
                ' NumberUniversity, so at most one of them can assign the flag, and rules for any
                ' other university keep every object that passed the filters above.
                Dim AddDiscipline As Boolean = True
                ' An exception anywhere in this block is swallowed, for instance when no module
                ' row has this ID and ModulRows(0) fails. An assignment whose expression throws
                ' does not take place, so AddDiscipline stays True and the object is still
                ' processed.
                Try
                    ' The module table is chosen by the object's УровеньВложения and searched for
                    ' ID = Код; the tests below use only the first hit.
                    Dim ModulRows As DataRow() = fRUP.ModulPlan.Item(PlanObject.УровеньВложения).Select("ID =" & PlanObject.Код)
                    If NumberUniversity = "4530" Then
                        ' Keeps the object when "HPlanAudN is 0" agrees with WithoutAud. For
                        ' example, HPlanAudN 0 with WithoutAud True is kept, HPlanAudN 32 with
                        ' WithoutAud False is kept, and HPlanAudN 32 with WithoutAud True is
                        ' dropped.
                        AddDiscipline = ((GetValueIsDBNull(ModulRows(0)("HPlanAudN")) = 0) = drOptionTable("WithoutAud"))   'для объекта с атрибутом "По учебному плану" выбираем виды объектов по учебному плану
                    End If

                    If NumberUniversity = "0000" Then
                        ' Non-practice objects are kept unless the name contains both "физич" and
                        ' "культ" or the module row has IsWithoutZET set. Practices are kept under
                        ' a TypePr 0 or CNs.П rule, under a CNs.Т rule when the name lacks
                        ' "преддип", and under a CNs.ПреддипПрактика rule when the module TypePr
                        ' matches it or the name contains "преддип". A CNs.Т practice whose name
                        ' contains "преддип" is therefore counted by the ПреддипПрактика rule, not
                        ' by the Т rule.
                        AddDiscipline = ((PlanObject("ТипОбъекта") <> TypeObject.Практика And
                                            Not (InStr(PlanObject.Дисциплина, "физич", CompareMethod.Text) > 0 And InStr(PlanObject.Дисциплина, "культ", CompareMethod.Text) > 0) And (Not ModulRows(0)("IsWithoutZET"))) Or
                                            (PlanObject("ТипОбъекта") = TypeObject.Практика And
                                             (GetValueIsDBNull(drOptionTable("TypePr")) = 0 Or GetValueIsDBNull(drOptionTable("TypePr")) = CNs.П Or (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Т And InStr(PlanObject.Дисциплина, "преддип", CompareMethod.Text) = 0) Or
                                              (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.ПреддипПрактика And (GetValueIsDBNull(ModulRows(0)("TypePr")) = CNs.ПреддипПрактика Or (InStr(PlanObject.Дисциплина, "преддип", CompareMethod.Text) > 0)))))
                                         )
                    End If

                    ' Applies only to CNs.ПреддипПрактика and CNs.Т rules; other rules leave the
                    ' value True. Unlike the 0000 branch, a CNs.Т rule here also requires the
                    ' module row's TypePr to be CNs.Т.
                    If (NumberUniversity = "5005") And ((GetValueIsDBNull(drOptionTable("TypePr")) = CNs.ПреддипПрактика Or GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Т)) Then
                        AddDiscipline = ((GetValueIsDBNull(drOptionTable("TypePr")) = CNs.ПреддипПрактика And (GetValueIsDBNull(ModulRows(0)("TypePr")) = CNs.ПреддипПрактика Or (InStr(PlanObject.Дисциплина, "преддип", CompareMethod.Text) > 0))) Or
                                         (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Т And GetValueIsDBNull(ModulRows(0)("TypePr")) = CNs.Т And InStr(PlanObject.Дисциплина, "преддип", CompareMethod.Text) = 0))
                    End If

                Catch ex As Exception
                End Try

                If AddDiscipline Then

                    ' Trigger rows are in-person hours of the rule's IDCtrl kind, or of
                    ' HoursType.ПроцедураЗащиты for ИГА rules, with positive Количество and Курс.
                    ' For fRUP.ZaochF plans with CountS above 0, only rows whose Семестр is null
                    ' or 0 qualify. Each row found becomes one period in the loop below.
                    Dim PlanHours As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                " and КодВидаРаботы=" & If(GetValueIsDBNull(drOptionTable("IDTypeObject")) = TypeObject.ИГА, HoursType.ПроцедураЗащиты, GetValueIsDBNull(drOptionTable("IDCtrl"))) &
                                                                                                " and IsNull(Количество,0)>0 and IsNull(Курс,0)>0" &
                                                                                                If(fRUP.ZaochF And fRUP.CountS > 0, " and IsNull(Семестр,0)=0", "") &
                                                                                                " and КодТипаЧасов=" & HoursForm.Очн)
                    ' An object with no trigger hours gets nothing from this rule.
                    If PlanHours.Length <> 0 Then
                        ' The target kind is the rule's IDKontHours when it is nonzero. Otherwise
                        ' it is the kind with the highest Код among those whose Аббревиатура
                        ' equals AbbrKontHours, because the rows are sorted Код DESC. If neither
                        ' exists, the Continue For leaves the object, since this point lies
                        ' outside the period loop.
                        Dim PlanRows() As dsSOLBEFEN.СправочникВидыРаботRow = ds.СправочникВидыРабот.Select("Аббревиатура='" & drOptionTable("AbbrKontHours") & "'", "Код DESC")
                        Dim IDKontHours As Integer
                        If (GetValueIsDBNull(drOptionTable("IDKontHours")) <> 0) Then
                            IDKontHours = drOptionTable("IDKontHours")
                        Else
                            If (PlanRows.Length > 0) Then
                                IDKontHours = PlanRows(0).Код
                            Else
                                Continue For
                            End If
                        End If
                        ' Declared outside the period loop but reset at the start of each period.
                        ' FirstCourse and CountAllSem are set only in the 2711 else-route and are
                        ' read only by the 2711 CNs.Н remainder step; in any other period they
                        ' stay 0.
                        Dim SumHours As Single
                        Dim FirstCourse As Integer
                        Dim CountAllSem As Integer

                        ' Each trigger row is one period, identified by Курс, Семестр and Сессия.
                        ' Most lookups below match these values, with a null counting as 0.
                        For Each Plan As dsSOLBEFEN.ПланыНовыеЧасыRow In PlanHours
                            ' Existing target rows for the same period. No Количество test is
                            ' applied, so a target row holding 0 still counts as existing and is
                            ' added to rather than duplicated.
                            Dim NewHours As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                             " and КодВидаРаботы=" & IDKontHours &
                                                                             " and КодТипаЧасов=" & HoursForm.Очн &
                                                                             " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                             " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                             " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")))

                            ' For 3577 with trigger kind 3, the period is kept only when the
                            ' rule's source fits. A rule taking from Консультации needs in-person
                            ' Консультации hours in the same period, while a rule taking from
                            ' ВнеАудиторная_работа needs there to be none, so two such rules split
                            ' the periods between them. This Continue For skips only the period.
                            If (NumberUniversity = "3577") And (Plan.КодВидаРаботы = 3) Then
                                Dim firstCPract As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                                 " and КодВидаРаботы=" & HoursType.Консультации &
                                                                 " and IsNull(Количество,0)>0  and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                 " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                 " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")) &
                                                                 " and КодТипаЧасов=" & HoursForm.Очн)
                                If ((GetValueIsDBNull(drOptionTable("FromID_VZ")) = HoursType.Консультации And firstCPract.Length = 0) Or
                                            (GetValueIsDBNull(drOptionTable("FromID_VZ")) = HoursType.ВнеАудиторная_работа And firstCPract.Length > 0)) Then
                                    'ПРОПУСКАЕМ НЕ ИЗВЕСТНО КУДА ЦЕПЛЯЮТСЯ ковыли

                                    Continue For
                                End If
                            End If

                            ' Every period starts from zero. A branch that assigns nothing, such
                            ' as one that finds no kind-51 row, leaves SumHours at 0, so the
                            ' period adds 0 hours.
                            SumHours = 0
                            FirstCourse = 0
                            CountAllSem = 0
                            ' Chooses the multiplier by the rule's object type. ИГА rules get 1,
                            ' Практика rules with IDCtrl HoursType.ПроцедураЗащиты get a
                            ' per-university value, and all other rules get the trigger row's
                            ' Количество. The multiplier is then scaled by the rule's Hours.
                            Select Case GetValueIsDBNull(drOptionTable("IDTypeObject")) 'распределение по обьектам планов
                                Case TypeObject.ИГА
                                    ' One unit per period regardless of the trigger amount, so
                                    ' SumHoursPer equals the rule's Hours.
                                    SumHours = 1
                                Case TypeObject.Практика
                                    If GetValueIsDBNull(drOptionTable("IDCtrl")) = HoursType.ПроцедураЗащиты Then
                                        Select Case NumberUniversity
                                            Case "0000"
                                                ' CNs.П or CNs.Т rules on fRUP.ZaochF plans get 1.
                                                ' Otherwise the trigger amount is divided by 54, so
                                                ' Количество 108 gives 2.
                                                If (GetValueIsDBNull(drOptionTable("TypePr")) = CNs.П Or GetValueIsDBNull(drOptionTable("TypePr")) = CNs.Т) And fRUP.ZaochF Then
                                                    SumHours = 1   'Консультации заочники
                                                Else
                                                    SumHours = GetValueIsDBNull(Plan("Количество")) / 54   'руководство различные виды практик очники
                                                End If
                                            Case "3080"
                                                ' Applies under fRUP.OchF or for CNs.Н rules. With
                                                ' РассредПрактика set, the value is Количество / 9;
                                                ' otherwise it is Недель × 6 + Дней from the kind-51
                                                ' row of the same period, so 4 and 2 give 26. CNs.Н
                                                ' rules then divide by 6 and round to one decimal,
                                                ' so 26 gives 4.3. Any other case gets 1.
                                                If fRUP.OchF Or drOptionTable("TypePr") = CNs.Н Then
                                                    If PlanObject.РассредПрактика Then
                                                        SumHours = GetValueIsDBNull(Plan("Количество")) / 9
                                                    Else
                                                        Dim WeekRows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                     " and КодВидаРаботы=" & 51 &
                                                                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                                                     " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")))
                                                        If WeekRows.Length > 0 Then
                                                            SumHours = GetValueIsDBNull(WeekRows(0)("Недель")) * 6 + GetValueIsDBNull(WeekRows(0)("Дней"))
                                                        End If
                                                    End If
                                                    If drOptionTable("TypePr") = CNs.Н Then
                                                        SumHours = Math.Round(SumHours / 6, 1)
                                                    End If
                                                Else
                                                    SumHours = 1
                                                End If
                                            Case "2711"
                                                ' Sets fRUP.flagIXDEVO each time this branch runs;
                                                ' nothing here clears it.
                                                fRUP.flagIXDEVO = True
                                                ' Plans with fRUP.EduMag or fRUP.EduAsp take the
                                                ' first route for every TypePr except CNs.Н, and all
                                                ' other plans take it for every TypePr. CNs.Н rules
                                                ' on EduMag or EduAsp plans go to the Else route.
                                                If ((fRUP.EduAsp Or fRUP.EduMag) And drOptionTable("TypePr") <> CNs.Н) Or (Not fRUP.EduMag And Not fRUP.EduAsp) Then
                                                    ' With РассредПрактика set or CountS above 0, the
                                                    ' value is Количество / 9. Otherwise it is Недель ×
                                                    ' 6 + Дней from the kind-51 row, matched here
                                                    ' without Сессия. Either result is divided by 6
                                                    ' below, so Количество 54 gives 6 and then 1.
                                                    If PlanObject.РассредПрактика Or fRUP.CountS > 0 Then
                                                        SumHours = GetValueIsDBNull(Plan("Количество")) / 9
                                                    Else
                                                        Dim WeekRows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                     " and КодВидаРаботы=" & 51 &
                                                                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")))
                                                        If WeekRows.Length > 0 Then
                                                            SumHours = GetValueIsDBNull(WeekRows(0)("Недель")) * 6 + GetValueIsDBNull(WeekRows(0)("Дней"))
                                                        End If
                                                    End If
                                                    SumHours /= 6
                                                    ' Rounds to one decimal only for non-ПреддипПрактика
                                                    ' rules on EduMag plans and for CNs.Н rules. Other
                                                    ' values keep full precision until SumHoursPer is
                                                    ' rounded to two places.
                                                    If (fRUP.EduMag And drOptionTable("TypePr") <> CNs.ПреддипПрактика) Or drOptionTable("TypePr") = CNs.Н Then
                                                        SumHours = Math.Round(SumHours, 1)
                                                    End If
                                                Else
                                                    ' Counts into FirstCourse the periods 1 to CountS,
                                                    ' matched on Сессия, or 1 to CountI when CountS is
                                                    ' 0, matched on Семестр, that hold positive
                                                    ' in-person ПроцедураЗащиты hours in this course.
                                                    For iSem As Integer = 1 To If(fRUP.CountS = 0, fRUP.CountI, fRUP.CountS)
                                                        If GetValueIsDBNull(ds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & PlanObject.Код &
                                                                                                        " and КодВидаРаботы=" & HoursType.ПроцедураЗащиты &
                                                                                                        " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                        If(fRUP.CountS > 0, "and IsNull(Сессия,0)=" & iSem, " and IsNull(Семестр,0)=" & iSem) &
                                                                                                        " and КодТипаЧасов=" & HoursForm.Очн)) > 0 Then
                                                            FirstCourse += 1
                                                        End If
                                                    Next
                                                    ' Sum of three per-course counts from fRUP for this
                                                    ' course, converted with CInt.
                                                    CountAllSem = CInt(fRUP.CountNedEduCourse(GetValueIsDBNull(Plan("Курс"))) + fRUP.CountNedKanikCourse(GetValueIsDBNull(Plan("Курс"))) + fRUP.CountNedPzdCourse(GetValueIsDBNull(Plan("Курс"))))
                                                    ' Each counted period gets an equal part of
                                                    ' CountAllSem / 52, or of 1 when CountAllSem is 49
                                                    ' or more. Example: CountAllSem 39 and FirstCourse 2
                                                    ' give 39 / 104 = 0.375 per period.
                                                    SumHours = If(CountAllSem < 49, CountAllSem / (52 * FirstCourse), 1 / FirstCourse)
                                                End If
                                            Case "2985"
                                                ' Uses the trigger amount unchanged. The three
                                                ' values in the next case get 1, and 2498 uses the
                                                ' amount divided by 54.
                                                SumHours = GetValueIsDBNull(Plan("Количество"))
                                            Case "4419", "3471", "3465"
                                                SumHours = 1
                                            Case "2498"
                                                SumHours = (GetValueIsDBNull(Plan("Количество")) / 54)
                                            Case "3003"
                                                ' For CNs.П rules whose target is
                                                ' HoursType.Консультации_в_период_сессии, the amount
                                                ' is divided by 9 into an Integer, which rounds, and
                                                ' then one unit of every full six is dropped.
                                                If GetValueIsDBNull(drOptionTable("TypePr")) = CNs.П And drOptionTable("IDKontHours") = HoursType.Консультации_в_период_сессии Then

                                                    Dim aKolvo As Integer = (GetValueIsDBNull(Plan("Количество")) / 9)
                                                    ' This expression simplifies to a - Int(a / 6).
                                                    ' Example: Количество 108 gives aKolvo 12 and Int(2)
                                                    ' = 2, so 10 + 12 - 12 = 10. Количество 100 gives
                                                    ' 11.1, which rounds to 11, and 11 - 1 = 10.
                                                    SumHours = CInt(Int((aKolvo / 6))) * 5 + (aKolvo) - (Int((aKolvo / 6)) * 6)
                                                Else
                                                    ' A CNs.П practice on an fRUP.OchF plan gets 0 when
                                                    ' the target is 150, so the period adds nothing;
                                                    ' every other case gets 1.
                                                    If GetValueIsDBNull(PlanObject("ВидПрактики")) = CNs.П And fRUP.OchF And drOptionTable("IDKontHours") = 150 Then
                                                        'различные  виды ПЗ но в 1 семестре
                                                        SumHours = 0
                                                    Else
                                                        SumHours = 1
                                                    End If
                                                End If
                                            Case "2681"
                                                ' With РассредПрактика set, fRUP.GYP indexed by
                                                ' course and semester gives nW_T + nD_T / 6, where
                                                ' only the second term is divided, so 2 and 3 give
                                                ' 2.5. Otherwise the kind-51 row gives Недель + Дней
                                                ' / 6, so 4 and 3 give 4.5, not the 27 that the 3080
                                                ' branch would compute.
                                                If PlanObject.РассредПрактика Then
                                                    SumHours = (fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nW_T + fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nD_T / 6)
                                                Else
                                                    Dim WeekRows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                 " and КодВидаРаботы=" & 51 &
                                                                                                 " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                 " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")))
                                                    If WeekRows.Length > 0 Then
                                                        SumHours = GetValueIsDBNull(WeekRows(0)("Недель")) + GetValueIsDBNull(WeekRows(0)("Дней")) / 6
                                                    End If
                                                End If
                                            Case "5005"
                                                ' Uses the same formula as the 2681 branch, but only
                                                ' when the target is 150; other targets get 1.
                                                If drOptionTable("IDKontHours") = 150 Then
                                                    If PlanObject.РассредПрактика Then
                                                        SumHours = (fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nW_T + fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nD_T / 6)
                                                    Else
                                                        Dim WeekRows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                     " and КодВидаРаботы=" & 51 &
                                                                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")))
                                                        If WeekRows.Length > 0 Then
                                                            SumHours = GetValueIsDBNull(WeekRows(0)("Недель")) + GetValueIsDBNull(WeekRows(0)("Дней")) / 6
                                                        End If
                                                    End If
                                                Else
                                                    SumHours = 1
                                                End If
                                        End Select

                                        ' flagForMINOTIX overrides whatever the university branch
                                        ' above computed: target 150 gets 1, and any other target
                                        ' gets the practice length in weeks.
                                        If fRUP.flagForMINOTIX Then
                                            If drOptionTable("IDKontHours") = 150 Then
                                                SumHours = 1
                                            Else
                                                ' With РассредПрактика set, the value is Количество
                                                ' / 9; otherwise it is Недель × 6 + Дней from the
                                                ' kind-51 row, matched without Сессия. Both results
                                                ' are then divided by 6, so 4 and 3 give 27 and then
                                                ' 4.5.
                                                If PlanObject.РассредПрактика Then
                                                    SumHours = GetValueIsDBNull(Plan("Количество")) / 9
                                                Else
                                                    Dim WeekRows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanObject.Код &
                                                                                                 " and КодВидаРаботы=" & 51 &
                                                                                                 " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                 " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")))
                                                    If WeekRows.Length > 0 Then
                                                        SumHours = GetValueIsDBNull(WeekRows(0)("Недель")) * 6 + GetValueIsDBNull(WeekRows(0)("Дней"))
                                                    End If
                                                End If
                                                SumHours /= 6
                                            End If
                                        End If
                                    Else
                                        ' Практика rules with any other IDCtrl copy the trigger
                                        ' amount.
                                        SumHours = GetValueIsDBNull(Plan("Количество"))
                                    End If
                                Case Else
                                    ' Default for Дисциплина and other object types: the trigger
                                    ' amount itself, so Количество 36 with a rule Hours of 0.5
                                    ' gives 18.
                                    SumHours = GetValueIsDBNull(Plan("Количество"))
                                    ' For 3577 ПроцедураЗащиты rules, the amount is replaced by a
                                    ' sum over the kinds in fRUP.Plan.CollVZ that have InAudN set:
                                    ' the object's in-person hours of each such kind in the same
                                    ' period.
                                    If NumberUniversity = "3577" And GetValueIsDBNull(drOptionTable("IDCtrl")) = HoursType.ПроцедураЗащиты Then

                                        SumHours = 0
                                        For Each vzan As cVidZan In fRUP.Plan.CollVZ
                                            If vzan.InAudN Then
                                                SumHours += GetValueIsDBNull(ds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & PlanObject.Код &
                                                                                                                         " and КодВидаРаботы=" & vzan.ID &
                                                                                                                         " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                                         " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                                                                         " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")) &
                                                                                                                        " and КодТипаЧасов=" & HoursForm.Очн))
                                            End If
                                        Next

                                    End If

                                    ' For 2681 with IDCtrl консультация_ЦПИ, the amount is
                                    ' replaced by the fRUP.GYP value of the period, nW_T + nD_T /
                                    ' 6.
                                    If NumberUniversity = "2681" And GetValueIsDBNull(drOptionTable("IDCtrl")) = ViewWorks.консультация_ЦПИ Then
                                        SumHours = (fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nW_T + fRUP.GYP(GetValueIsDBNull(Plan("Курс")))(GetValueIsDBNull(Plan("Семестр"))).nD_T / 6)
                                    End If
                            End Select

                            ' The amount to add is the multiplier times the rule's Hours, for
                            ' example 0.375 × 20 = 7.5.
                            Dim SumHoursPer As Single = SumHours * drOptionTable("Hours")

                            ' For 2711 CNs.Н rules, the Hours rate can be overridden for two
                            ' disciplines, recognised by their lowercased names with all spaces
                            ' removed. The result is truncated with Int, so 0.375 × 20 = 7.5
                            ' becomes 7.
                            If NumberUniversity = "2711" And drOptionTable("TypePr") = CNs.Н Then
                                Dim Hours As Single = drOptionTable("Hours")
                                If LCase(Replace(Trim(PlanObject.Дисциплина), " ", "")) = "научно-исследовательскаядеятельность" Then Hours = 20
                                If LCase(Replace(Trim(PlanObject.Дисциплина), " ", "")) = "подготовканаучно-квалификационнойработы(диссертации)насоисканиеученойстепеникандидатанаук" Then Hours = 30
                                SumHoursPer = Int((SumHours * Hours))
                                Dim summingca As Boolean = False
                                ' summingca is True for the last period of the course that holds
                                ' positive ПроцедураЗащиты hours: the highest Сессия when CountS
                                ' is above 0, and the highest Семестр otherwise.
                                If fRUP.CountS > 0 Then
                                    summingca = (GetValueIsDBNull(Plan("Сессия")) = GetValueIsDBNull(ds.ПланыНовыеЧасы.Compute("Max(Сессия)", "КодОбъекта=" & PlanObject.Код &
                                                                                                                " and КодВидаРаботы=" & HoursType.ПроцедураЗащиты &
                                                                                                                " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                                " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Очн)))
                                Else
                                    summingca = (GetValueIsDBNull(Plan("Семестр")) = GetValueIsDBNull(ds.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодОбъекта=" & PlanObject.Код &
                                                                                                                " and КодВидаРаботы=" & HoursType.ПроцедураЗащиты &
                                                                                                                " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                                                                " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Очн)))
                                End If
                                If summingca Then
                                    ' The last period takes the remainder, so the periods add up
                                    ' to CInt(Hours × CountAllSem / 52). Example: with Hours 20,
                                    ' CountAllSem 39 and FirstCourse 2, the earlier period gets 7
                                    ' and the last gets CInt(15) - 7 = 8, for a total of 15. When
                                    ' the first route ran instead, both counters are 0 and this
                                    ' yields SumHoursPer again.
                                    SumHoursPer = CInt(Hours * CountAllSem / 52) - SumHoursPer * (FirstCourse - 1)
                                End If
                            End If

                            ' Two decimals from here on; this is the value that is added to the
                            ' target and deducted from the sources.
                            SumHoursPer = Math.Round(SumHoursPer, 2)

                            Dim NewHoursObj As dsSOLBEFEN.ПланыНовыеЧасыRow()
                            Dim Hrs As Decimal = 0

                            ' The source kind is replaced by FromID_VZ: for 3471 or flagForELNENO
                            ' on credit or graded-credit options, and for flagForZALVEREN when the
                            ' source is Консультации_в_период_сессии. The period is skipped unless
                            ' the source row holds more than SumHoursPer. The deduction is made
                            ' before the checks below and stays even if they then add nothing.
                            If ((NumberUniversity = "3471" Or fRUP.flagForELNENO) AndAlso (GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.Зачет Or GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.ЗачетСОценкой)) Or
                                    (fRUP.flagForZALVEREN And GetValueIsDBNull(drOptionTable("FromID_VZ")) = HoursType.Консультации_в_период_сессии) Then ' переопределяем вид-источник контактной работы
                                NewHoursObj = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                     " and КодВидаРаботы=" & GetValueIsDBNull(drOptionTable("FromID_VZ")) &
                                                     " and КодТипаЧасов=" & HoursForm.Очн &
                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                     " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")) &
                                                     " and IsNull(Количество,0)>" & SumHoursPer)
                                If (NewHoursObj.Length = 0) Then
                                    Continue For
                                End If
                                ' The remaining source amount, which never goes below 0: 12 - 3.5
                                ' gives 8.5. The period passed on is Сессия when it is positive
                                ' and Семестр otherwise, together with whether Сессия is positive.
                                Hrs = GetValueIsDBNull(NewHoursObj(0).Количество) - Math.Min(GetValueIsDBNull(NewHoursObj(0).Количество), SumHoursPer)
                                Hrs = Math.Round(Hrs, 2)
                                fRUP.ModulPlan.UpdateHours(Plan.КодОбъекта, GetValueIsDBNull(drOptionTable("FromID_VZ")), Hrs, GetValueIsDBNull(Plan("Курс")), If(GetValueIsDBNull(Plan("Сессия")) > 0, GetValueIsDBNull(Plan("Сессия")), GetValueIsDBNull(Plan("Семестр"))), HoursForm.Очн, GetValueIsDBNull(Plan("Сессия")) > 0, ds, True)
                            End If
                            ' First guard, only for 5005 Экзамен rules that target
                            ' Проверка__контрольных_работ: hours are added only when a
                            ' Проверка__контрольных_работ row of this period already holds more
                            ' than SumHoursPer. Every other rule passes, and OrElse keeps the
                            ' lookup from running for them.
                            If Not (NumberUniversity = "5005" And GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.Экзамен And GetValueIsDBNull(drOptionTable("IDKontHours")) = HoursType.Проверка__контрольных_работ) OrElse
                                    ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                                 " and КодВидаРаботы=" & HoursType.Проверка__контрольных_работ &
                                                                 " and КодТипаЧасов=" & HoursForm.Очн &
                                                                 " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                 " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                 " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")) &
                                                                 " and IsNull(Количество,0)>" & SumHoursPer).Length <> 0 Then

                                ' Second guard, for 5005 Экзамен rules whose Rule is "3": hours
                                ' are added only when no Проверка__контрольных_работ row of this
                                ' period holds more than SumHoursPer. Other rules pass without the
                                ' lookup.
                                If Not (NumberUniversity = "5005" And GetValueIsDBNull(drOptionTable("IDCtrl")) = ControlsType.Экзамен And GetStrValueIsDBNull(drOptionTable("Rule")) = "3") OrElse
                                        ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                                     " and КодВидаРаботы=" & HoursType.Проверка__контрольных_работ &
                                                                     " and КодТипаЧасов=" & HoursForm.Очн &
                                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                     " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")) &
                                                                     " and IsNull(Количество,0)>" & SumHoursPer).Length <= 0 Then
                                    ' With no target row yet, fRUP.ModulPlan.AddHours is asked for
                                    ' one in this period with SumHoursPer, and Hrs records that
                                    ' value for the parent update.
                                    If NewHours.Length = 0 Then

                                        fRUP.ModulPlan.AddHours(PlanObject.Код, GetValueIsDBNull(Plan("Курс")), GetValueIsDBNull(Plan("Семестр")), GetValueIsDBNull(Plan("Сессия")), IDKontHours, HoursForm.Очн, SumHoursPer, 0, False, ds)
                                        Hrs = SumHoursPer
                                    Else
                                        ' With an existing row, SumHoursPer is added to its
                                        ' Количество, so several rules that reach the same period
                                        ' accumulate; for 4530 the previous amount is dropped and
                                        ' replaced. Hrs takes the row's new total.
                                        NewHours(0).Количество = If(NumberUniversity = "4530", 0, GetValueIsDBNull(NewHours(0)("Количество"))) + SumHoursPer
                                        Hrs = GetValueIsDBNull(NewHours(0)("Количество"))
                                    End If
                                    ' Objects with a КодРодителя pass Hrs, the child's new total
                                    ' for this period and target kind, to UpdateHours for the
                                    ' parent.
                                    If GetValueIsDBNull(PlanObject("КодРодителя")) <> 0 Then
                                        fRUP.ModulPlan.UpdateHours(PlanObject.КодРодителя, IDKontHours, Hrs, GetValueIsDBNull(Plan("Курс")), If(GetValueIsDBNull(Plan("Сессия")) > 0, GetValueIsDBNull(Plan("Сессия")), GetValueIsDBNull(Plan("Семестр"))), HoursForm.Очн, GetValueIsDBNull(Plan("Сессия")) > 0, ds, True)
                                    End If

                                    ' Deducts from Консультации unless flagForELNENO is set, or
                                    ' from kind 151 for 2985. Unlike the override above, this
                                    ' lookup does not filter by hours type.
                                    If ((GetValueIsDBNull(drOptionTable("FromID_VZ")) = HoursType.Консультации) And (Not fRUP.flagForELNENO)) Or
                                            ((GetValueIsDBNull(drOptionTable("FromID_VZ")) = 151) And (NumberUniversity = "2985")) Then 'у этих ВУЗов вид- источник не очные часы
                                        ' The deduction keeps the remainder at zero or above: a
                                        ' source of 2 with SumHoursPer 3.5 becomes 0. A period
                                        ' with no source row is left alone.
                                        NewHoursObj = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                                        " and КодВидаРаботы=" & GetValueIsDBNull(drOptionTable("FromID_VZ")) &
                                                                        " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                        " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                        " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")))
                                        If (NewHoursObj.Length > 0) Then
                                            Hrs = GetValueIsDBNull(NewHoursObj(0).Количество) - Math.Min(GetValueIsDBNull(NewHoursObj(0).Количество), SumHoursPer)
                                            Hrs = Math.Round(Hrs, 2)
                                            fRUP.ModulPlan.UpdateHours(Plan.КодОбъекта, GetValueIsDBNull(drOptionTable("FromID_VZ")), Hrs, GetValueIsDBNull(Plan("Курс")), If(GetValueIsDBNull(Plan("Сессия")) > 0, GetValueIsDBNull(Plan("Сессия")), GetValueIsDBNull(Plan("Семестр"))), HoursForm.Очн, GetValueIsDBNull(Plan("Сессия")) > 0, ds, True)
                                        End If
                                    End If


                                    ' Rules taking from ВнеАудиторная_работа deduct from that
                                    ' kind, with the same clamp at zero. For 2960 objects with
                                    ' ПризнакФизкультуры set and iTypeFO 1, they deduct from
                                    ' Консультации_в_период_сессии instead.
                                    If GetValueIsDBNull(drOptionTable("FromID_VZ")) = HoursType.ВнеАудиторная_работа Then
                                        Dim FromHours As Integer = HoursType.ВнеАудиторная_работа

                                        If NumberUniversity = "2960" And PlanObject.ПризнакФизкультуры And iTypeFO = 1 Then
                                            FromHours = HoursType.Консультации_в_период_сессии
                                        End If
                                        NewHoursObj = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & Plan.КодОбъекта &
                                                                            " and КодВидаРаботы=" & FromHours &
                                                                            " and IsNull(Курс,0)=" & GetValueIsDBNull(Plan("Курс")) &
                                                                            " and IsNull(Семестр,0)=" & GetValueIsDBNull(Plan("Семестр")) &
                                                                            " and IsNull(Сессия,0)=" & GetValueIsDBNull(Plan("Сессия")))
                                        If (NewHoursObj.Length > 0) Then
                                            Hrs = GetValueIsDBNull(NewHoursObj(0).Количество) - Math.Min(GetValueIsDBNull(NewHoursObj(0).Количество), SumHoursPer)
                                            Hrs = Math.Round(Hrs, 2)
                                            fRUP.ModulPlan.UpdateHours(Plan.КодОбъекта, FromHours, Hrs, GetValueIsDBNull(Plan("Курс")), If(GetValueIsDBNull(Plan("Сессия")) > 0, GetValueIsDBNull(Plan("Сессия")), GetValueIsDBNull(Plan("Семестр"))), HoursForm.Очн, GetValueIsDBNull(Plan("Сессия")) > 0, ds, True)
                                        End If
                                    End If

                                    ' Only for 2960 plans with start year 2016 to 2018, on
                                    ' disciplines other than physical culture. Each kind is tried
                                    ' in turn until IsUpdateHoursBeltaRen returns True.
                                    If flagFirstObject And GetValueIsDBNull(drOptionTable("IDTypeObject")) = TypeObject.Дисциплина And Not PlanObject.ПризнакФизкультуры Then
                                        ' Hrs is reset to the added amount before the chain,
                                        ' because the deductions above reuse the variable for
                                        ' remainders.
                                        Hrs = SumHoursPer
                                        If Not IsUpdateHoursBeltaRen(Plan, HoursType.Консультации_в_период_сессии, Hrs) Then
                                            If Not IsUpdateHoursBeltaRen(Plan, HoursType.Подготовка_к_сдаче_экзамена_кандидатского_минимума_бак_или_спец_экзамена, Hrs) Then
                                                If Not IsUpdateHoursBeltaRen(Plan, HoursType.Подготовка_реферата_работа_литературными_источниками, Hrs) Then
                                                    ' The result of this last attempt is not checked.
                                                    IsUpdateHoursBeltaRen(Plan, HoursType.Защита_контрольной_работы, Hrs)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Next
                    End If
                End If
            Next
        Next
    End Sub
End Class
