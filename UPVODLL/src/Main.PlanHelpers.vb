' Helpers for study plans, shared through the module. SelectingVZ lets the user pick which work
' types a plan uses, checks the choice, refills the plan's collection and rebuilds the grid's
' column sets; GetCollVZ and the column builders turn reference rows and plan collections into
' keyed Collection objects. Further down are converters between DBNull and plain values,
' week-of-academic-year calculations where each year starts on 1 September, print-link and page
' header setup, registry reads and a stopwatch kept in module state.
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.VidRab

Partial Module Main
#Region "Методы, обслуживающие планы"
#Region "Методы, обслуживающие виды работ"
    ''' <summary>
    ''' Shows the selection dialog and returns True only when a new set of work types has been
    ''' applied to the plan. Each time the choice is rejected, or the user picks No, it clears
    ''' plan.RUP.DTableChange and calls itself again to reopen the dialog. Returns False for a
    ''' Nothing plan, for a cancelled dialog or for Cancel in the data-loss question.
    ''' </summary>
    Public Function SelectingVZ(Optional plan As CPlan = Nothing) As Boolean
        Dim dialog As frmAddNewVZ = Nothing


        If plan IsNot Nothing Then
            dialog = New frmAddNewVZ(plan.RUP.PlanDS, plan.RUP)

            Dim CollVZ_ As Collection = Nothing
            Dim collVZ_Plan As Collection = Nothing

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CollVZ_ = dialog.CollVZ
                ' The dialog is disposed once its CollVZ has been read; the collection is still
                ' used after this.
                dialog.Dispose()


                'если в плане отключена детализация часов промежуточной аттестации, то добавление работ с типом "часы на аттестацию" невозможно
                For Each vz As cVidZan In CollVZ_
                    ' A chosen type is rejected only when all three conditions hold: type 11,
                    ' EduSPO3pp set, and SPOPAttMode equal to 1.
                    If vz.TypeID = 11 AndAlso plan.RUP.EduSPO3pp AndAlso plan.RUP.Settings.SPOPAttMode = 1 Then
                        MessageBox.Show("В плане отключена детализация часов промежуточной аттестации, Вы не можете добавлять виды работ с типом 'часы на аттестацию (в период ПА или экз.сессий)'.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        plan.RUP.DTableChange.Clear()
                        Return SelectingVZ(plan)
                    End If
                Next

                Dim MessText As String = ""
                If plan IsNot Nothing Then
                    collVZ_Plan = plan.CollVZ
                    If collVZ_Plan Is Nothing Then collVZ_Plan = New Collection()
                    For Each item As cVidZan In collVZ_Plan
                        ' A type already in the plan counts as being removed when the dialog's
                        ' collection has no item under its ID-string key. It matters only if its
                        ' column still holds data, so types with empty columns drop out without
                        ' any warning.
                        If Not CollVZ_.Contains(item.ID.ToString) AndAlso Not plan.RUP.ModulPlan.IsEmptyColumn(item.ID) Then
                            Dim textIDObject As String = ""
                            ' Builds a comma-separated list of the row codes that carry
                            ' restriction code 1, for use in an IN (...) filter. For example, rows
                            ' 4 and 9 give "4, 9".
                            For Each rSLZ As ПланыСтрокиЗапретRow In plan.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодЗапрета=" & 1)
                                textIDObject &= (If(textIDObject = "", "", ", ")) & rSLZ.КодСтроки
                            Next
                            ' Removal is blocked if any locked row holds hours of type 1 for this
                            ' work type with a positive course, a semester or session set, and a
                            ' positive quantity. IsNull(...,0) makes missing values fail these
                            ' tests rather than match them.
                            If textIDObject <> "" AndAlso plan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта IN (" & textIDObject & ") and КодВидаРаботы=" & item.ID & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and (IsNull(Семестр,0)>0 or IsNull(Сессия,0)>0) and IsNull(Количество,0)>0").Length > 0 Then
                                MessageBox.Show("Невозможно исключить из плана вид занятий/работ: " & item.Name & " , так как по нему указаны часы в плане и наложен запрет на их редактирование.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                plan.RUP.DTableChange.Clear()
                                Return SelectingVZ(plan)
                            End If
                            ' Collects the names of types that will lose data, one per line, for
                            ' the confirmation message below.
                            MessText &= vbNewLine & "- " & item.Name
                        End If
                    Next
                Else
                    collSelVZ = New Collection()
                    collVZ_Plan = collSelVZ
                End If

                If MessText <> "" Then
                    ' The answer is compared with DialogResult values: Yes falls through and
                    ' applies the choice, No reopens the selection, Cancel aborts.
                    Dim qu As Integer = MessageBox.Show("Следующие виды занятий/работ отсутствуют в выборе, но по ним указаны часы в плане:" & MessText & vbNewLine & "Если продолжить операцию, то данные по этим видам занятий/работ будут потеряны. Хотите продолжить?" & vbNewLine & "Да - продолжить операцию" & vbNewLine & "Нет - выбрать виды занятий/работ заново" & vbNewLine & "Отмена - отменить операцию", "Внимание!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If qu = Windows.Forms.DialogResult.No Then
                        'Вызвать форму выбора видов занятий/работ снова
                        plan.RUP.DTableChange.Clear()
                        Return SelectingVZ(plan)

                    ElseIf qu = Windows.Forms.DialogResult.Cancel Then
                        'Отменить операцию
                        plan.RUP.DTableChange.Clear()
                        Return False
                    End If
                End If

                ' The plan's collection is cleared and refilled in place, keyed by the ID string,
                ' so later Contains and key lookups by ID keep working.
                collVZ_Plan.Clear()
                For Each vz As cVidZan In CollVZ_
                    ' Collection.Add throws on a duplicate key, so the dialog must not return two
                    ' types with the same ID.
                    collVZ_Plan.Add(vz, vz.ID.ToString)
                Next

                'сортировка объектов коллекции по порядку отображения
                plan.SortedCollectionVZ()


                'Получение коллекция колонок
                plan.RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(plan)

                ' Publishes the new selection through the module-level collSelVZ.
                collSelVZ = collVZ_Plan

                'Заполнение коллекции контролей
                plan.FillCollCtrl()

                'Получение коллекция колонок контролей
                plan.RUP.ModulPlan.ColumnsCntrColl = GetColumnCntrColl(plan)
                ' The order of the steps above matters. Sorting comes first because
                ' GetColumnVZColl walks plan.CollVZ in its current order. FillCollCtrl must run
                ' before GetColumnCntrColl, which reads plan.ControlsColl.
                Return True
            Else
                dialog.Dispose()
            End If

        End If
        Return False
    End Function
    Public Function GetDefCollVZ(rup As CRUP) As Collection
        Return GetCollVZ(rup, False)
    End Function
    Public Function GetFullCollVZ(rup As CRUP, Optional isMil As Boolean = False) As Collection
        Return GetCollVZ(rup, True, isMil)
    End Function
    ''' <summary>
    ''' Builds a collection of cVidZan keyed by ID string from reference rows that are contact or
    ''' classroom work, or that have work-type code 5 or 6. Both public wrappers above come through
    ''' here.
    ''' </summary>
    Private Function GetCollVZ(rup As CRUP, full As Boolean, Optional isMil As Boolean = False) As Collection
        Dim collVZ As New Collection()
        Dim arVZ As СправочникВидыРаботRow() = Nothing
        If rup IsNot Nothing Then
            arVZ = rup.PlanDS.СправочникВидыРабот.Select("Контактный=true or Аудиторный=true or КодТипРабот=" & 5 & " or КодТипРабот=" & 6)
        End If

        For Each Row As СправочникВидыРаботRow In arVZ
            ' Row 108 is changed in the dataset itself, not in a copy, so it is always recorded as
            ' neither contact nor classroom work. When flagForELNENO is set, its name and
            ' abbreviation are overwritten too, and other readers of the table see these changes.
            If Row.Код = 108 Then
                Row.Контактный = False
                Row.Аудиторный = False
                If rup.flagForELNENO Then
                    Row.Название = "Самостоятельная работа на подготовку к экзамену"
                    Row.Аббревиатура = "СРэк"
                End If
            End If
            ' Nullable columns go through the DBNull helpers below, so a missing abbreviation
            ' becomes "" and missing flags become 0.
            collVZ.Add(New cVidZan(Row.Код, Row.КодТипРабот, Row.Название, GetStrValueIsDBNull(Row("Аббревиатура")), Row.Контактный, Row.Аудиторный, GetStrValueIsDBNull(Row("Аббревиатура")), GetValueIsDBNull(Row("HasInter")), GetValueIsDBNull(Row("HasDistr")), GetValueIsDBNull(Row("HasPrPreparing"))), Row.Код.ToString)
        Next
        Return collVZ

    End Function
    Public ReadOnly Property PerezachtenoVZ() As cVidZan
        Get
            Return PerezVZ
        End Get
    End Property
    ''' <summary>
    ''' Returns the grid columns for a plan: three fixed total and summary columns keyed 1000, 1002
    ''' and 1003, then one column per work type in plan.CollVZ order. Collection keys must be
    ''' unique, so a work-type ID equal to one of the fixed keys would make Add throw.
    ''' </summary>
    Public Function GetColumnVZColl(plan As CPlan) As Collection
        Dim collColumn As New Collection
        collColumn.Add(New CColumn(1000, "Итоговые часы", "ЧасовИтого", "Итого", False, True, False, False, False, False), 1000)
        ' Both labels come from plan.RUP.LabelContactR; the Boolean argument picks between the
        ' full caption and the short one.
        collColumn.Add(New CColumn(1002, plan.RUP.LabelContactR(False, 0), "ЧасовАуд", plan.RUP.LabelContactR(True, 0), False, True, True, False, False, False), 1002)
        collColumn.Add(New CColumn(1003, plan.RUP.LabelAudR(False, 0), "ЧасовАудN", plan.RUP.LabelAudR(True, 0), False, False, True, False, False, False), 1003)

        For Each item As cVidZan In plan.CollVZ
            ' Only type 107 gets "Часов" put in front of its AttrH to form the column's field
            ' name; every other type uses AttrH as it is.
            collColumn.Add(New CColumn(item.ID, item.Name, If(item.ID = 107, "Часов", "") & item.AttrH, item.Abbr, True, True, item.InAudN, item.HasInter, item.HasDistH, item.HasPrPreparing), item.ID.ToString)
        Next

        Return collColumn
    End Function
    ''' <summary>
    ''' Returns one column per control type, keyed by code, or an empty collection when the plan has
    ''' no ControlsColl.
    ''' </summary>
    Public Function GetColumnCntrColl(plan As CPlan) As Collection
        Dim collColumn As New Collection
        If plan.ControlsColl IsNot Nothing Then
            For Each item As CControlType In plan.ControlsColl
                ' IsMain is passed for two different column flags, so main controls get both set.
                collColumn.Add(New CColumn(item.Code, item.Name, item.ExtShortName, item.Abbr, item.IsMain, item.IsMain, False, False, False, False), item.Code.ToString)
            Next
        End If

        Return collColumn
    End Function
    ''' <summary>
    ''' Returns the work-type code for a work type, or 0 when the dataset is Nothing, the row is
    ''' missing or its type is null.
    ''' </summary>
    Public Function GetIDTypeVZ(IDVZ As Integer, ds As SOLBEFEN.dsSOLBEFEN) As Integer
        If ds Is Nothing Then Return 0
        Dim findRow As СправочникВидыРаботRow = ds.СправочникВидыРабот.FindByКод(IDVZ)
        If findRow Is Nothing Then Return 0
        If findRow.IsКодТипРаботNull Then Return 0
        Return findRow.КодТипРабот
    End Function
    ''' <summary>
    ''' isKontact picks which flag to read, contact or classroom. A null flag or a missing row
    ''' counts as False.
    ''' </summary>
    Public Function GetVZKontactByID(IDVZ As Integer, ds As SOLBEFEN.dsSOLBEFEN, isKontact As Boolean) As Boolean
        If ds Is Nothing Then Return False
        Dim findRow As СправочникВидыРаботRow = ds.СправочникВидыРабот.FindByКод(IDVZ)
        If findRow Is Nothing Then Return False
        If isKontact Then
            Return Not findRow.IsКонтактныйNull AndAlso findRow.Контактный
        Else
            Return Not findRow.IsАудиторныйNull AndAlso findRow.Аудиторный
        End If
    End Function
#End Region

#End Region
#Region "Методы возврата значений"
    ''' <summary>
    ''' Converts DBNull to "" and any other value to its string form.
    ''' </summary>
    Public Function GetStrValueIsDBNull(Value As Object) As Object
        If Not IsDBNull(Value) Then Return Value.ToString
        Return ""
    End Function
    Public Function GetValueIsDBNull(Value As Object) As Object
        'получение значения ячейки в БД, заменяя null на ноль
        If Not IsDBNull(Value) Then Return Value
        Return 0
    End Function
    Public Function GetDateValueIsDBNull(Value As Object) As Object
        'получение значения ячейки в БД, заменяя null на пустую дату
        If Not IsDBNull(Value) Then Return Value
        Return New Date()
    End Function
    Public Function SetStrValueIsDBNull(Value As Object) As Object
        'задание значения ячейки в БД, записывая вместо пустой строки null
        If IsDBNull(Value) Then Return DBNull.Value
        ' Late-bound comparison, so Nothing also equals "" here and becomes DBNull.
        If Value = "" Then Return DBNull.Value
        Return Value.ToString
    End Function
    ''' <summary>
    ''' Writes DBNull for DBNull or zero and a Single for anything else. For example, 0 gives DBNull
    ''' and 2.5 gives 2.5.
    ''' </summary>
    Public Function SetValueIsDBNull(Value As Object) As Object
        'задание значения ячейки в БД, записывая вместо нуля null
        If IsDBNull(Value) Then Return DBNull.Value
        If Value = 0 Then Return DBNull.Value
        Return CSng(Value)
    End Function
    ''' <summary>
    ''' Unlike SetValueIsDBNull, this keeps zero and turns DBNull into 0.
    ''' </summary>
    Private Function SetValueSng(Value As Object) As Object
        'задание значения ячейки в БД, записывая вместо null ноль
        If IsDBNull(Value) Then Return 0
        Return CSng(Value)
    End Function
    Private Function SetValueInt(Value As Object) As Object
        'задание значения ячейки в БД, записывая вместо null ноль
        If IsDBNull(Value) Then Return 0
        Return CInt(Value)
    End Function
    ''' <summary>
    ''' Rounds val down to a multiple of the step exc; a step of zero or less returns val unchanged.
    ''' Steps below 1 work in thousandths: val 2.7 with exc 0.5 gives 2700 \ 500 = 5, and 5 * 0.5 =
    ''' 2.5. For whole steps, val 7.2 with exc 2 gives 7 \ 2 = 3, and 3 * 2 = 6.
    ''' </summary>
    Public Function GetSngValueWithExc(val As Single, exc As Single) As Single
        GetSngValueWithExc = val
        'приведение значения в соответствии с шагом
        If exc > 0 Then
            If exc < 1 Then
                GetSngValueWithExc = (CLng(val * 1000) \ CLng(exc * 1000)) * exc
            Else
                GetSngValueWithExc = (CLng(val) \ CLng(exc)) * exc
            End If
        End If
    End Function
    ''' <summary>
    ''' Looks up the plan row that the hours row points to and returns its КодООП. It returns 0 when
    ''' rh is Nothing, when the row is missing or when the column holds DBNull. No return type is
    ''' declared, so the result is an Object.
    ''' </summary>
    Public Function GetProfID(plds As SOLBEFEN.dsSOLBEFEN, rh As ПланыНовыеЧасыRow)
        Dim ProfID As Integer = 0
        If rh IsNot Nothing Then
            Dim rLoadRows As ПланыСтрокиRow = plds.ПланыСтроки.FindByКод(rh.КодОбъекта)
            If rLoadRows IsNot Nothing Then
                ProfID = GetValueIsDBNull(rLoadRows("КодООП"))
            End If
        End If
        Return ProfID
    End Function
    ''' <summary>
    ''' Функция возвращает порядковый номер недели учебного года начала сессии для истории версии плана
    ''' </summary>
    ''' <param name="begin_date">Дата начала</param>
    ''' <param name="elem">Порядковый номер дня в неделе</param>
    ''' <returns>Порядковый номер недели учебного года или код ошибки</returns>
    ''' <remarks></remarks>
    Public Function WeekBeginSession(begin_date As Date, ByRef elem As Integer, Optional opt As Integer = 0) As Integer
        Dim begin_work As Date = New Date()
        Dim end_work As Date = New Date()

        ' 333 stays as the result when the date is MinValue or MaxValue, or when no week matches.
        ' elem is 0 in those cases.
        WeekBeginSession = 333
        elem = 0

        If begin_date <> Date.MinValue And begin_date <> Date.MaxValue Then
            ' With opt 1 the date is moved to a fixed year, and 29 February is replaced by 28
            ' February so it cannot become a date that does not exist. After this the week is
            ' counted against that year's academic calendar.
            If opt = 1 Then 'опция не переносить 29 февраля на 1 марта
                If begin_date.Day.ToString & "." & begin_date.Month.ToString = "29.2" Or begin_date.Day.ToString & "." & begin_date.Month.ToString = "29.02" Then
                    begin_date = "28.02.2002"
                Else
                    begin_date = begin_date.Day.ToString & "." & begin_date.Month.ToString & ".2002"
                End If
            End If
            For i As Integer = 1 To 53
                ' Months 1 to 8 belong to the academic year that began on 1 September of the
                ' previous calendar year.
                If begin_date.Month <= 8 Then
                    begin_work = DateAdd("ww", i - 1, CDate("1.09." & begin_date.Year - 1))
                Else
                    begin_work = DateAdd("ww", i - 1, CDate("1.09." & begin_date.Year))
                End If
                If begin_date.Month <= 8 Then
                    end_work = DateAdd("ww", i, CDate("1.09." & begin_date.Year - 1))
                Else
                    end_work = DateAdd("ww", i, CDate("1.09." & begin_date.Year))
                End If
                ' Week i covers the half-open range from 1 September plus 7*(i-1) days up to 1
                ' September plus 7*i days. Week 53 is reported as 52. elem is the day within that
                ' week, from 1 to 7. For example, a date 10 days after 1 September falls in week 2
                ' (days 7 to 13), and elem = 10 - 7 + 1 = 4.
                If begin_date >= begin_work And begin_date < end_work Then
                    WeekBeginSession = If(i = 53, 52, i)
                    elem = Math.Abs(DateDiff(DateInterval.Day, begin_work, begin_date, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) + 1
                    Exit For
                End If
            Next i
        End If
    End Function
    ''' <summary>
    ''' Свойство возвращает дату окончания сессии по дате начала и продолжительности
    ''' </summary>
    ''' <param name="begin_date">Дата начала</param>
    ''' <param name="day_on_s">Продолжительность в днях</param>
    ''' <returns>Дата окончания</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EndSession(begin_date As Date, day_on_s As Integer) As Date
        Get
            ' Returns a default Date for MinValue or MaxValue. Otherwise the end is inclusive: a
            ' start plus 5 days gives the start plus 4, and a duration of 0 or 1 gives the start
            ' itself.
            EndSession = New Date()
            If begin_date <> Date.MinValue And begin_date <> Date.MaxValue Then
                EndSession = DateAdd("d", If(day_on_s = 0, 0, day_on_s - 1), begin_date)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Функция возвращает порядковый номер недели учебного года окончания сессии для истории версии плана
    ''' </summary>
    ''' <param name="begin_date">Дата начала</param>
    ''' <param name="day_on_s">Продолжительность в днях</param>
    ''' <param name="opt">Опция</param>
    ''' <returns>Порядковый номер недели учебного года или код ошибки</returns>
    ''' <remarks></remarks>
    Public Function WeekEndSession(begin_date As Date, day_on_s As Integer, ByRef elem As Integer, Optional opt As Integer = 0) As Integer
        Dim begin_work As Date = New Date()
        Dim end_work As Date = New Date()

        ' The same week search as WeekBeginSession, but applied to the inclusive end date from
        ' EndSession. 333 means no week was found.
        WeekEndSession = 333
        elem = 0
        Dim end_date As Date = EndSession(begin_date, day_on_s)
        If end_date <> Date.MinValue And end_date <> Date.MaxValue Then
            If opt = 1 Then 'не переносить 29 февраля на 1 марта
                ' As in WeekBeginSession, opt 1 maps the date onto the fixed year and turns 29
                ' February into 28 February.
                If end_date.Day = 29 And end_date.Month = 2 Then
                    end_date = "28." & end_date.Month.ToString & ".2002"
                Else
                    end_date = end_date.Day.ToString & "." & end_date.Month.ToString & ".2002"
                End If
            End If
            For i As Integer = 1 To 53
                If end_date.Month <= 8 Then
                    begin_work = DateAdd("ww", i - 1, CDate("1.09." & end_date.Year - 1))
                Else
                    begin_work = DateAdd("ww", i - 1, CDate("1.09." & end_date.Year))
                End If
                If end_date.Month <= 8 Then
                    end_work = DateAdd("ww", i, CDate("1.09." & end_date.Year - 1))
                Else
                    end_work = DateAdd("ww", i, CDate("1.09." & end_date.Year))
                End If
                If end_date >= begin_work And end_date < end_work Then
                    WeekEndSession = If(i = 53, 52, i)
                    ' The arguments to DateDiff are reversed here compared with the start-date
                    ' version. Math.Abs makes elem the same 1-based day within the week.
                    elem = Math.Abs(DateDiff(DateInterval.Day, end_date, begin_work, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) + 1
                    Exit For
                End If
            Next i
        End If
    End Function

#End Region

    ''' <summary>
    ''' Reads the Online value from a per-user registry key and returns it as a Boolean. The result
    ''' is False if the key is missing, and "0" is the default when the key has no such value.
    ''' </summary>
    Public Function IsRegDB() As Boolean
        Dim registryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Service")
        Dim flag As Boolean = False
        If registryKey IsNot Nothing Then
            flag = CBool(registryKey.GetValue("Online", "0"))
            registryKey.Close()
        End If
        IsRegDB = flag
    End Function

    Public ReadOnly Property FilterOpenFile As String
        Get
            ' An OpenFileDialog filter made of description|pattern pairs. The first pair joins all
            ' the plan extensions, and the last pair allows any file.
            Return "Планы (все форматы)|*.PLX;*.PLM.XML;*.PLI.XML;*.PLZ.XML;*.PLA.XML;*.PLAX;*.PLOX;*.PLEX;*.PLM;*.PLI;*.PLA;*.PLZ;*.PLUX;*.OSF;*.ONF;*.ZSF|" &
                "Планы PLX (*.PLX)|*.PLX|" &
                "Планы СПО по профессии (.ONF)|*.ONF|" &
                "Планы СПО по специальности (.OSF, .ZSF)|*.OSF;*.ZSF|" &
                "Планы ВПО (.PLM.XML, .PLI.XML, .PLZ.XML, .PLM, .PLI, .PLZ)|*.PLM.XML;*.PLI.XML;*.PLZ.XML;*.PLM;*.PLI;*.PLZ|" &
                "Планы аспирантов, ординаторов, интернов (.PLA.XML, .PLA, .PLAX, .PLOX, *.PLEX)|*.PLA.XML;*.PLA;*.PLAX;*.PLOX;*.PLEX|" &
                "Планы военных (*.PLUX)|*.PLUX" & "|Планы (xml) (.PLM.XML, .PLI.XML, .PLZ.XML, .PLAX, .PLOX, .PLEX)|*.PLM.XML;*.PLI.XML;*.PLZ.XML;*.PLAX;*.PLOX;*.PLEX" &
                "|Все файлы|*.*"
        End Get
    End Property

    ''' <summary>
    ''' заполнениие списка военных званий
    ''' </summary>
    ''' <returns></returns>
    Public Function MilitaryZvan() As List(Of String)
        ' A new list is built on every call, so callers may change it without affecting anyone
        ' else.
        Return New List(Of String) From {"младший лейтенант", "лейтенант", "старший лейтенант", "капитан", "капитан-лейтенант",
        "майор", "капитан 3 ранга", "подполковник", "капитан 2 ранга", "полковник", "капитан 1 ранга",
        "генерал-майор", "контр-адмирал", "генерал-лейтенант", "вице-адмирал",
        "генерал-полковник", "адмирал", "генерал армии", "адмирал флота", "маршал Российской Федерации"}
    End Function

    ''' <summary>
    ''' Cuts the string to its first iCount characters; shorter strings are returned unchanged.
    ''' iCount must not be negative when the string is longer than it.
    ''' </summary>
    Public Function Obrezanie(ByVal vLongStr As String, ByVal iCount As Integer) As String
        'Обрезание чрезмерно длинных строк
        If vLongStr.Length > iCount Then
            Obrezanie = vLongStr.Substring(0, iCount)
        Else
            Obrezanie = vLongStr
        End If
    End Function
    ''' <summary>
    ''' Creates a printing system holding two links: the one that is returned and a composite link
    ''' that can only be reached through ps.Links. Both are landscape with the same margins and
    ''' header and footer text. Each link is bound to ps through both PrintingSystem and
    ''' PrintingSystemBase.
    ''' </summary>
    Public Function PCLink() As DevExpress.XtraPrinting.PrintableComponentLink
        Dim ps As DevExpress.XtraPrinting.PrintingSystem = New DevExpress.XtraPrinting.PrintingSystem()

        Dim CL As DevExpress.XtraPrinting.PrintableComponentLink = New DevExpress.XtraPrinting.PrintableComponentLink()
        Dim Cl2 As DevExpress.XtraPrintingLinks.CompositeLink = New DevExpress.XtraPrintingLinks.CompositeLink()

        ' Grid lines are turned on for both XLS and XLSX exports of this printing system.
        ps.ExportOptions.Xls.ShowGridLines = True
        ps.ExportOptions.Xlsx.ShowGridLines = True

        ps.Links.AddRange(New Object() {CL, Cl2})

        CL.Landscape = True

        CL.Margins = New System.Drawing.Printing.Margins(35, 29, 35, 35)

        CL.PageHeaderFooter = New DevExpress.XtraPrinting.PageHeaderFooter(New DevExpress.XtraPrinting.PageHeaderArea(New String() {"План", "", ""}, New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType((204), Byte)), DevExpress.XtraPrinting.BrickAlignment.Far), New DevExpress.XtraPrinting.PageFooterArea(New String() {"", "[Страница # из # страниц]", "Пользователь [Имя пользователя]"}, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType((204), Byte)), DevExpress.XtraPrinting.BrickAlignment.Near))
        CL.PaperKind = System.Drawing.Printing.PaperKind.A4

        CL.PrintingSystem = ps
        CL.PrintingSystemBase = ps

        Cl2.Landscape = True

        Cl2.Margins = New System.Drawing.Printing.Margins(35, 29, 35, 35)
        Cl2.PageHeaderFooter = New DevExpress.XtraPrinting.PageHeaderFooter(New DevExpress.XtraPrinting.PageHeaderArea(New String() {"План", "", ""}, New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType((204), Byte)), DevExpress.XtraPrinting.BrickAlignment.Near), New DevExpress.XtraPrinting.PageFooterArea(New String() {"", "[Страница # из # страниц]", "Пользователь [Имя пользователя]"}, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType((204), Byte)), DevExpress.XtraPrinting.BrickAlignment.Near))

        Cl2.PrintingSystem = ps
        Cl2.PrintingSystemBase = ps

        Return CL
    End Function

    ''' <summary>
    ''' Clears the header and footer, then fills them according to CopyT. Mode 0 sets a full header
    ''' and footer, where plan print settings can hide the right-hand header text or the user name.
    ''' Mode 2 sets only the left header cell. Any other value leaves both empty with Arial 9
    ''' applied.
    ''' </summary>
    Public Sub FillPageHeaderFooter(phf As DevExpress.XtraPrinting.PageHeaderFooter, r As CRUP, CopyT As Integer, leftColumn As String, Optional rightColumn As String = "", Optional leftFooterColumn As String = "")
        phf.Header.Content.Clear()
        phf.Footer.Content.Clear()
        phf.Header.Font = New Font("Arial", 9)
        phf.Footer.Font = New Font("Arial", 9)
        Select Case CopyT
            Case 0
                phf.Header.Content.AddRange(New String() {leftColumn, "", If(r.Settings.Print.Plan_HideDateTime, "", rightColumn)})
                phf.Footer.Content.AddRange(New String() {leftFooterColumn, "[Страница # из # страниц]", If(r.Settings.Print.Plan_HideUserName, "", "Пользователь [Имя пользователя]")})
                phf.Header.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Far
            Case 2
                phf.Header.Content.AddRange(New String() {leftColumn, "", ""})
                phf.Header.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Far
        End Select
    End Sub
    ''' <summary>
    ''' Reads IndividualKontact from a machine-wide registry key, under its Common subkey. Any
    ''' exception is swallowed, so an empty string means the value is missing or could not be read.
    ''' </summary>
    Public Function GetIndividualNumber() As String
        Dim ind As String = ""
        Try
            Dim peregRegkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
            If peregRegkey IsNot Nothing Then
                Dim strSetPath As Microsoft.Win32.RegistryKey = peregRegkey.OpenSubKey("Common")
                If strSetPath IsNot Nothing Then
                    ind = CStr(strSetPath.GetValue("IndividualKontact"))
                    strSetPath.Close()
                End If
                peregRegkey.Close()
            End If
        Catch ex As Exception
        End Try
        Return ind
    End Function

    ''' <summary>
    ''' The stopwatch lives in the module field stwch and is created on first use. With cont False
    ''' it is reset first. With cont True timing resumes and adds to the time already recorded.
    ''' </summary>
    Public Sub StartWatch(Optional cont As Boolean = False)
        If stwch Is Nothing Then stwch = New Stopwatch()
        If Not cont Then
            stwch.Reset()
        End If
        stwch.Start()
    End Sub
    ''' <summary>
    ''' Stops the shared stopwatch and shows the total elapsed milliseconds in a message box. It
    ''' does nothing if StartWatch was never called.
    ''' </summary>
    Public Sub StopWatch()
        If stwch IsNot Nothing Then
            stwch.Stop()
            MsgBox("Затраченное время: " & stwch.ElapsedMilliseconds & " мс")
        End If
    End Sub
End Module
