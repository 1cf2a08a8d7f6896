Imports SOLBEFEN
Imports SOLBEFEN.DB
''' <summary>
''' Класс, отвечающий за учебные нормативы и нормативы трудоемкости педагогической работы в Версии 4
''' (с ограничением по числу контрольных часов)
''' </summary>
''' <remarks></remarks>
Public Class CNormsManager

    ''' <summary>
    ''' Schedule cells in a week (the schedule's MaxCountD).
    ''' </summary>
    Public ReadOnly Property KCWUinW() As Integer
        Get
            Return fRUP.GYP.MaxCountD
        End Get
    End Property
    Private fRUP As CRUP
    ''' <summary>
    ''' Норматив проведения рецензирования
    ''' </summary>
    ''' <remarks></remarks>
    Public DiplomRecense As Single = 2
    ''' <summary>
    ''' Норматив проведения руководства
    ''' </summary>
    ''' <remarks></remarks>
    Public DiplomLeader As Single = 2
    ''' <summary>
    ''' Норматив проведения ГАК руководителем ГАК
    ''' </summary>
    ''' <remarks></remarks>
    Public DiplomGAKmain As Single = 1
    ''' <summary>
    ''' Норматив проведения ГАК членом ГАК
    ''' </summary>
    ''' <remarks></remarks>
    Public DiplomGAKitem As Single = 0.5
    ''' <summary>
    ''' ZetInW, ZETExc, StudentovInPGr and MaxCountIndicators live only in this object and are not
    ''' stored in PlanParamRow, so each new instance starts from these defaults.
    ''' </summary>
    Private fZETInW As Single = 1.5
    Private fZETExc As Single = 0.25
    ''' <summary>
    ''' Норматив числа учебных групп, за которые начисляется одна доплата руководства ПКК
    ''' </summary>
    ''' <remarks></remarks>
    Private fStInPGr As Integer = 15
    ''' <summary>
    ''' Максимально число показателей, по которым начисляется доплата за методическое руководство НИР
    ''' </summary>
    ''' <remarks></remarks>
    Private fMaxCountIndicators As Integer = 3

    ''' <summary>
    ''' Нормативное число часов на добавление к учебной нагрузке по экзамену
    ''' </summary>
    ''' <remarks></remarks>
    Private fHoursExNorm As Single = 0

    ''' <summary>
    ''' Every row-backed property below reads and writes fRUP.PlanParamRow or fRUP.PlanDS directly,
    ''' so changes land in the plan's shared dataset, not in this object.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP)
        fRUP = vRUP

        'Если значение норматива на проведение экзаменов не устанавливалось, то присвоить депо умолчанию
        If fRUP.flagForELNENO And Not fRUP.MyPlanRow Is Nothing Then
            Dim rr() As dsSOLBEFEN.ПланыНормативыRow
            rr = fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                                                   " and КодВидаРаботыКуда=" & _
                                                   108)

            ' fHoursExNorm stays 0 when the flag is off, MyPlanRow is Nothing or no row matches.
            ' When several rows match, only the first is read.
            If rr.Length > 0 Then
                fHoursExNorm = GetValueIsDBNull(rr(0)!Количество)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Возвращает ссылку на справочник норм трудоемкости, в котором и хранятся нормативные значения
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentRUP() As CRUP
        Get
            Return fRUP
        End Get
    End Property

    ''' <summary>
    ''' Число зеток в одной неделе
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ZetInW() As Single
        Get
            Return fZETInW
        End Get
        Set(ByVal Value As Single)
            fZETInW = Value
        End Set
    End Property

    ''' <summary>
    ''' Число часов в одной зетке
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HInZet() As Integer
        Get
            ' Reading has a side effect. When EqZET36 comes back as 0, the getter writes a default
            ' into PlanParamRow and returns it: 36 when TypeHours reads as 0, and 27 otherwise.
            If GetValueIsDBNull(fRUP.PlanParamRow!EqZET36) = 0 Then
                If GetValueIsDBNull(fRUP.PlanParamRow.TypeHours) = 0 Then
                    fRUP.PlanParamRow.EqZET36 = 36
                Else
                    fRUP.PlanParamRow.EqZET36 = 27
                End If

            End If
            Return GetValueIsDBNull(fRUP.PlanParamRow!EqZET36)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!EqZET36 = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the following limits map straight to PlanParamRow columns, and a set changes the
    ''' shared row at once.
    ''' </summary>
    Public Property HInWeek() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinW54)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinW54 = Value
        End Set
    End Property

    Public Property HInWeekEx() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinWEx54)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinWEx54 = Value
        End Set
    End Property

    ''' <summary>
    ''' Минимальное число часов для обязательного контрольного мероприятия в день
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MinKontAll() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinWAuditMin)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinWAuditMin = Value
        End Set
    End Property

    ''' <summary>
    ''' Максимальное число часов для обязательного контрольного мероприятия в день
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MaxKontAll() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinWAuditMax)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinWAuditMax = Value
        End Set
    End Property


    Public Property MinKontInWeek() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinWAuditSrMin)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinWAuditSrMin = Value
        End Set
    End Property

    Public Property MaxKontInWeek() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!HinWAuditSrMax)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!HinWAuditSrMax = Value
        End Set
    End Property

    Public Property MinAudAll() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!AudOldMin)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!AudOldMin = Value
        End Set
    End Property

    Public Property MaxAudAll() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!AudOldMax)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!AudOldMax = Value
        End Set
    End Property

    Public Property MinAudInWeek() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!AudOldInWeekMin)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!AudOldInWeekMin = Value
        End Set
    End Property

    Public Property MaxAudInWeek() As Integer
        Get
            Return GetValueIsDBNull(fRUP.PlanParamRow!AudOldInWeekMax)
        End Get
        Set(ByVal Value As Integer)
            fRUP.PlanParamRow!AudOldInWeekMax = Value
        End Set
    End Property

    Public Property ZETExc() As Single
        Get
            Return fZETExc
        End Get
        Set(ByVal Value As Single)
            fZETExc = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property. Reading a course that has no ЗаездыНормы row adds one to the dataset, so a
    ''' plain read can leave new rows to save. ind is clamped to 0..6 and stored as course ind + 1,
    ''' so any index above 6 maps to course 7.
    ''' </summary>
    Default Public Property DayOnCourse(ByVal ind As Integer) As Integer
        Get
            If ind < 0 Then ind = 0
            If ind > 6 Then ind = 6


            'если записи для этого курса уже есть
            Dim rr() As dsSOLBEFEN.ЗаездыНормыRow
            rr = fRUP.PlanDS.ЗаездыНормы.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                                                    " and Курс=" & (ind + 1))
            If rr.Length > 0 Then
                Return GetValueIsDBNull(rr(0)!Дней)
            End If

            'иначе, создаем запись
            Dim rNew As dsSOLBEFEN.ЗаездыНормыRow = fRUP.PlanDS.ЗаездыНормы.NewЗаездыНормыRow
            rNew.КодПлана = fRUP.MyPlanRow.Код
            rNew.Курс = ind + 1
            rNew.Дней = DefaultDays(ind)

            rNew.Дорога = 1
            fRUP.PlanDS.ЗаездыНормы.AddЗаездыНормыRow(rNew)
            Return rNew.Дней
        End Get
        Set(ByVal Value As Integer)
            If ind < 0 Then ind = 0
            If ind > 6 Then ind = 6


            'если записи для этого курса уже есть
            Dim rr() As dsSOLBEFEN.ЗаездыНормыRow
            rr = fRUP.PlanDS.ЗаездыНормы.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                                                    " and Курс=" & (ind + 1))
            If rr.Length > 0 Then
                rr(0).Дней = Value
                ' Only the first row for this plan and course is updated. Exit Property keeps the
                ' insert below from running.
                Exit Property
            End If

            'иначе, создаем запись
            Dim rNew As dsSOLBEFEN.ЗаездыНормыRow = fRUP.PlanDS.ЗаездыНормы.NewЗаездыНормыRow
            rNew.КодПлана = fRUP.MyPlanRow.Код
            rNew.Курс = ind + 1
            rNew.Дней = Value
            rNew.Дорога = 1
            fRUP.PlanDS.ЗаездыНормы.AddЗаездыНормыRow(rNew)

        End Set
    End Property

    ''' <summary>
    ''' Days of a new ЗаездыНормы row: with EduSPO_NPO set, courses 1 and 2 get 30 days and later
    ''' courses 40; otherwise 40 and 50. For example ind = 2 gives course 3 with 50 days.
    ''' </summary>
    Private Function DefaultDays(ByVal ind As Integer) As Integer
        If fRUP.EduSPO_NPO Then Return If(ind < 2, 30, 40)
        Return If(ind < 2, 40, 50)
    End Function
    ''' <summary>
    ''' Uses the same ЗаездыНормы row as DayOnCourse, with the same clamping and the same insert on
    ''' read. A row created here gets the same day defaults as DayOnCourse.
    ''' </summary>
    Public Property Doroga(ByVal ind As Integer) As Integer
        Get
            If ind < 0 Then ind = 0
            If ind > 6 Then ind = 6


            'если записи для этого курса уже есть
            Dim rr() As dsSOLBEFEN.ЗаездыНормыRow
            rr = fRUP.PlanDS.ЗаездыНормы.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                                                    " and Курс=" & (ind + 1))
            If rr.Length > 0 Then
                Return GetValueIsDBNull(rr(0)!Дорога)
            End If

            'иначе, создаем запись
            Dim rNew As dsSOLBEFEN.ЗаездыНормыRow = fRUP.PlanDS.ЗаездыНормы.NewЗаездыНормыRow
            rNew.КодПлана = fRUP.MyPlanRow.Код
            rNew.Курс = ind + 1
            rNew.Дней = DefaultDays(ind)
            rNew.Дорога = 1
            fRUP.PlanDS.ЗаездыНормы.AddЗаездыНормыRow(rNew)
            Return rNew.Дорога
        End Get
        Set(ByVal Value As Integer)
            If ind < 0 Then ind = 0
            If ind > 6 Then ind = 6


            'если записи для этого курса уже есть
            Dim rr() As dsSOLBEFEN.ЗаездыНормыRow
            ' A row is found by plan code and course number, so at most one is meant per course.
            ' If a second exists, it is ignored.
            rr = fRUP.PlanDS.ЗаездыНормы.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                                                    " and Курс=" & (ind + 1))
            If rr.Length > 0 Then
                rr(0).Дорога = Value
                Exit Property
            End If

            'иначе, создаем запись
            Dim rNew As dsSOLBEFEN.ЗаездыНормыRow = fRUP.PlanDS.ЗаездыНормы.NewЗаездыНормыRow
            rNew.КодПлана = fRUP.MyPlanRow.Код
            rNew.Курс = ind + 1
            rNew.Дней = DefaultDays(ind)
            rNew.Дорога = Value
            fRUP.PlanDS.ЗаездыНормы.AddЗаездыНормыRow(rNew)

        End Set
    End Property

    Public Property NormHoursInEx() As Single
        Get
            ' A null norm is written into the row as 9 on first read, so the getter also changes
            ' the dataset.
            If fRUP.PlanParamRow.IsNormHoursExNull Then fRUP.PlanParamRow.NormHoursEx = 9
            Return GetValueIsDBNull(fRUP.PlanParamRow!NormHoursEx)
        End Get
        Set(ByVal Value As Single)
            fRUP.PlanParamRow!NormHoursEx = Value
        End Set
    End Property

    Public Property NormHoursInZach() As Single
        Get
            ' Same write on read, with a default of 4.
            If fRUP.PlanParamRow.IsNormHoursZNull Then fRUP.PlanParamRow.NormHoursZ = 4
            Return GetValueIsDBNull(fRUP.PlanParamRow!NormHoursZ)
        End Get
        Set(ByVal Value As Single)
            fRUP.PlanParamRow.NormHoursZ = Value
        End Set
    End Property

    Public Property NormHoursInZachO() As Single
        Get
            ' Same write on read, with a default of 4.
            If fRUP.PlanParamRow.IsNormHoursZoNull Then fRUP.PlanParamRow.NormHoursZo = 4
            Return GetValueIsDBNull(fRUP.PlanParamRow!NormHoursZo)
        End Get
        Set(ByVal Value As Single)
            fRUP.PlanParamRow.NormHoursZo = Value
        End Set
    End Property

    ''' <summary>
    ''' Норматив числа учебных групп, за которые начисляется одна доплата руководства ПКК
    ''' </summary>
    ''' <remarks></remarks>
    Public Property StudentovInPGr() As Integer
        Get
            Return fStInPGr
        End Get
        Set(ByVal Value As Integer)
            fStInPGr = Value
        End Set
    End Property

    ''' <summary>
    ''' Число по умолчанию показателей по которым ведется доплата за методическое руководство НИР
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MaxCountIndicators() As Integer
        Get
            Return fMaxCountIndicators
        End Get
        Set(ByVal Value As Integer)
            fMaxCountIndicators = Value
        End Set
    End Property

    Public Property HoursExNorm() As Single
        Get
            Return fHoursExNorm
        End Get
        Set(ByVal Value As Single)
            fHoursExNorm = Value
        End Set
    End Property
End Class
