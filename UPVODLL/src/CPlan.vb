' Holds the working state of one curriculum plan on top of a CRUP object: the chosen kinds of
' study work (cVidZan), the chosen control elements (CControlType), physical-training and
' weekly-multiplicity arrays, and numeric limits that the plan build reads. The constructor fills
' the control collection from the work-kind reference table, then the work-kind collection through
' one of several FillCollVZ routes, and then sorts it. Last, it loads per-semester multiplicities
' from the КратностьЧасов table. AddSelectedVZ adds a code to the collection, its DataTable mirror
' and the plan's ВыбранныеВидыРабот rows together. Make runs the build through cDistributeZET,
' driving a progress form and modal parameter dialogs, and writes the results back to the dataset.
Imports UPVODLL.CRUP
Imports SOLBEFEN.GlobalConst
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Data.SqlClient
Imports SOLBEFEN
Imports System.Collections.ObjectModel

Public Class CPlan

    ''' <summary>
    ''' Keyed by the work-kind ID as a string. FillCollVZ and FillCollVZfromDS replace it with a new
    ''' Collection, and SortedCollectionVZ reorders it in place.
    ''' </summary>
    Private oVZcoll As Collection = Nothing 'коллекция объектов типа cVidZan, в кот. добавляются посленелвно объекты входящих в состав плана видов занятий
    ''' <summary>
    ''' Has primary key IdVZ, so the same code cannot be added to it twice. IsChange defaults to
    ''' False for each new row.
    ''' </summary>
    Private vTableVZ As DataTable ' таблица соответствия объекты в коллекции видов занятий
    ''' <summary>
    ''' Keyed by the control code as a string. It is filled by FillCollCtrl and searched linearly by
    ''' GetCtrl.
    ''' </summary>
    Private fControlsColl As Collection ' коллекция элементов управления изучаемых дисц.
    Private vTableCtrl As DataTable ' таблица соответствия объекты в коллекции элементов управления
    Public MaxCountKPItems As Integer = 9 ' максимальное количество элементов управления изучаемых дисц.
    Private fRUP As CRUP   ' ссылка на объект CRUP
    ''' <summary>
    ''' Set to 1.5 in the constructor; nothing else in this class reads or changes it.
    ''' </summary>
    Public IGA_ZETInWeek As Single   ' эквивалент месяца на ИГА в зетах в неделю 
    Public ManuallyControls As Boolean = True ' разрешена ручная установка разделов видов работ и форм итог. контроля, истина - да, ложна - нет
    Public HinWforCourses As Boolean = False  '**** при защите проставляет в последней неделе дипломной работы зет следующего года обучения
    Public bShowZETSes As Boolean = False   '****  показывать ли ЗЕТ при промежуточной аттестации 
    Public isSenderFocused As Boolean
    Public SaveParam As Boolean
    Public isReCalcFizk As Boolean
    Public MinHoursForEx As Integer
    Public MaxHoursForEx As Integer
    Public MaxHinWTO As Integer
    Public MaxHinWEx As Integer
    Public HoursForZach As Integer
    Public HoursForZachO As Integer
    Public FixHoursForEx As Boolean
    Public IntZETDisc As Boolean
    Public IntZETFizk As Boolean
    Public WithKSR As Boolean
    Public PersentKSR As Single
    Public isKSRfromSRS As Boolean
    Public isKSRfromAud As Boolean
    Public isKSRforKP_KR As Boolean
    Public HoursKSR As Integer
    Public isChetnosty As Boolean
    ''' <summary>
    ''' These arrays are sized in the constructor from CountC and CountI and used from index 1;
    ''' index 0 in each dimension is allocated but never set by the loops here.
    ''' </summary>
    Public isStudyFizkInCourse() As Boolean
    Public HoursFizkForImestr(,) As Integer
    Public ZETFizkForCourse() As Single
    Public ZETFizkForImestr(,) As Single
    ''' <summary>
    ''' Indexed by course and semester within the course. Holds multiplicities read from
    ''' КратностьЧасов, which become the build's WeekTOKrat values when weeks are distributed.
    ''' </summary>
    Public WeekTOFact(,) As Single
    Public HoursFizkPerezachteno As Integer
    Public ZETFizkPerezachteno As Single
    ''' <summary>
    ''' Overwritten with the distributor's isChangeVZCol at the end of any build that gets past the
    ''' parameter dialog.
    ''' </summary>
    Public isChangeVZ As Boolean
    Public isFillWeekTO As Boolean

    ''' <summary>
    ''' Order matters here. fRUP must be set first, because every later step reads it through RUP or
    ''' CountC. vTableCtrl must exist before FillCollCtrl adds rows to it, and vTableVZ before
    ''' FillCollVZ does.
    ''' </summary>
    Public Sub New(vRUP As CRUP)
        fRUP = vRUP
        IGA_ZETInWeek = 1.5
        fControlsColl = New Collection
        vTableCtrl = New DataTable
        RUP.AddColumn(vTableCtrl, "IdCtrl", Type.GetType("System.Int32"))
        RUP.AddColumn(vTableCtrl, "IsChange", Type.GetType("System.Boolean"))
        vTableCtrl.Columns("IsChange").DefaultValue = False
        vTableCtrl.PrimaryKey = New DataColumn() {vTableCtrl.Columns("IdCtrl")}
        FillCollCtrl()
        vTableVZ = New DataTable
        RUP.AddColumn(vTableVZ, "IdVZ", Type.GetType("System.Int32"))
        RUP.AddColumn(vTableVZ, "IsChange", Type.GetType("System.Boolean"))
        vTableVZ.Columns("IsChange").DefaultValue = False
        vTableVZ.PrimaryKey = New DataColumn() {vTableVZ.Columns("IdVZ")}
        ' collSelVZ is read here, before FillCollVZ sets it to Nothing on its collection-based
        ' route. SortedCollectionVZ then puts the result in display order.
        FillCollVZ(collSelVZ)
        SortedCollectionVZ()
        SaveParam = True
        isSenderFocused = False
        isReCalcFizk = True
        SaveParam = False
        ' Extramural plans, flagged by ZaochF or asZaochF, get a minimum of 9 exam hours; all
        ' others get 27.
        MinHoursForEx = If(vRUP.ZaochF OrElse vRUP.asZaochF, 9, 27)
        MaxHoursForEx = 36
        HoursForZach = 4
        HoursForZachO = 4
        MaxHinWTO = 54
        MaxHinWEx = 54
        FixHoursForEx = False
        IntZETDisc = True
        IntZETFizk = True
        WithKSR = False
        isChetnosty = True
        isChangeVZ = False
        isFillWeekTO = False

        ' ReDim leaves index 0 unused. The loops below clear indices 1 through CountC and 1
        ' through CountI, although ReDim already zeroes numeric arrays.
        ReDim isStudyFizkInCourse(CountC)
        ReDim HoursFizkForImestr(CountC, CountI)
        ReDim ZETFizkForCourse(CountC)
        ReDim ZETFizkForImestr(CountC, CountI)
        ReDim WeekTOFact(CountC, CountI)
        For k = 1 To CountC
            isStudyFizkInCourse(k) = False
            ZETFizkForCourse(k) = 0
            For i = 1 To CountI
                HoursFizkForImestr(k, i) = 0
                ZETFizkForImestr(k, i) = 0
                WeekTOFact(k, i) = 0
            Next
        Next
        ' Only the first three courses are marked as studying physical training, or every course
        ' if there are fewer than three: CountC = 5 marks courses 1–3, and CountC = 2 marks
        ' courses 1–2.
        For k = 1 To If(CountC > 3, 3, CountC)
            isStudyFizkInCourse(k) = True
        Next

        HoursFizkPerezachteno = 0
        ZETFizkPerezachteno = 0

        ' Multiplicities load only when the plan has a parameter row. isFillWeekTO records whether
        ' the plan had any КратностьЧасов rows at all, even rows that are skipped below for null
        ' fields.
        If Not RUP.PlanParamRow Is Nothing Then
            Dim RowsKrat() As dsSOLBEFEN.КратностьЧасовRow
            RowsKrat = CType(fRUP.PlanDS.КратностьЧасов.Select("КодПлана=" & fRUP.PlanParamRow.КодПлана), dsSOLBEFEN.КратностьЧасовRow())
            isFillWeekTO = RowsKrat.Length > 0
            If isFillWeekTO Then
                For Each row In RowsKrat
                    If Not row.IsСеместрNull And Not row.IsКратностьNull Then
                        ' The overall semester number is split into a 1-based course and a
                        ' semester within it: with CountI = 2, semester 5 gives k = 4 \ 2 + 1 = 3
                        ' and i = 5 − 2·2 = 1.
                        Dim k = (row.Семестр - 1) \ fRUP.CountI + 1
                        Dim i = row.Семестр - (k - 1) * fRUP.CountI
                        WeekTOFact(k, i) = row.Кратность
                    End If
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' Hands this plan to SelectingVZ and returns whatever Boolean it gives.
    ''' </summary>
    Public Function SetCollectionVZ() As Boolean
        Return SelectingVZ(Me)
    End Function
    ''' <summary>
    ''' CountC, CountI, CountS, GYP and OST pass straight through to the CRUP object, so they follow
    ''' whatever values it holds.
    ''' </summary>
    Public ReadOnly Property CountC As Integer
        Get
            Return fRUP.CountC
        End Get
    End Property
    Public ReadOnly Property CountI As Integer
        Get
            Return fRUP.CountI
        End Get
    End Property
    Public ReadOnly Property CountS As Integer
        Get
            Return fRUP.CountS
        End Get
    End Property
    Public ReadOnly Property GYP() As CGYP
        Get
            Return fRUP.GYP
        End Get
    End Property
    Public ReadOnly Property RUP() As CRUP
        Get
            Return fRUP
        End Get
    End Property
    Public ReadOnly Property OST() As Single
        Get
            Return fRUP.OST
        End Get
    End Property


    ''' <summary>
    ''' Коллекция выбранных элементов управления, каждый объект типа CControlType
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ControlsColl() As Collection
        Get
            Return fControlsColl
        End Get
    End Property


    ''' <summary>
    ''' Default property, so plan(code) works. It searches linearly by Code and returns Nothing when
    ''' no control has that code; Item, ControlType, ControlDic and GetControl all route here.
    ''' </summary>
    Default Public ReadOnly Property GetCtrl(ByVal CtrlCode As Integer) As CControlType
        Get
            Dim ctr As CControlType

            For Each ctr In fControlsColl
                If ctr.Code = CtrlCode Then
                    Return ctr
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Item(ByVal CtrlCode As Integer) As CControlType
        Get
            Return GetCtrl(CtrlCode)
        End Get
    End Property

    Public ReadOnly Property ControlType(ByVal CtrlCode As Integer) As CControlType
        Get
            Return GetCtrl(CtrlCode)
        End Get
    End Property

    Public ReadOnly Property ControlDic(ByVal CtrlCode As Integer) As CControlType
        Get
            Return GetCtrl(CtrlCode)
        End Get
    End Property

    Public Function GetControl(ByVal CtrlCode As Integer) As CControlType
        Return GetCtrl(CtrlCode)
    End Function
    ''' <summary>
    ''' Таблица соотвествия выбранных видов занятий и коллекции видов занятий
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TableVZ() As DataTable
        Get
            Return vTableVZ
        End Get
    End Property
    ''' <summary>
    ''' Таблица соотвествия выбранных элементов контроля  и коллекции элементов контроля
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TableCtrl() As DataTable
        Get
            Return vTableCtrl
        End Get
    End Property
    ''' <summary>
    ''' Заполнение коллекции элементов управления изучаемых дисц.
    ''' на основе списка используемых по стандарту ВПО
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillCollCtrl()
        Dim RowsTWork() As dsSOLBEFEN.СправочникВидыРаботRow
        Dim tRows() As dsSOLBEFEN.СправочникВидыРаботRow
        Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
        Dim ctr As CControlType
        Dim NumCourses As Integer = 1
        Dim isFirst As Boolean = False
        Dim tName As String
        Dim tShortName As String

        RowsTWork = CType(RUP.PlanDS.СправочникВидыРабот.Select("КодТипРабот=" & 7), dsSOLBEFEN.СправочникВидыРаботRow())
        tRows = RowsTWork
        For Each Rowrab In tRows
            ctr = Me.GetCtrl(Rowrab.Код)
            If Not ctr Is Nothing Then
                ctr.Name = Rowrab.Название
                ctr.InfName = Rowrab.Название
                ctr.ExtShortName = Rowrab.Аббревиатура
            Else
                tName = Rowrab.Название
                tShortName = Rowrab.Аббревиатура
                ' isFirst is reset for each new row and only the cases below change it. Codes 1–3
                ' end True, since none of them equals 8; codes 8, 6 and 7 stay False.
                isFirst = False
                ' Sets the count passed to CControlType. Codes 1–3 get 4 on extramural plans and 1
                ' otherwise; code 8 gets 2, codes 4–5 get 5, codes 6–7 get 50, and any other code
                ' gets 10. For example, code 10 on an EduAsp plan gets 10 with isFirst True.
                Select Case Rowrab.Код
                    Case 1 To 3 ' Курс., РГР, Реф.
                        NumCourses = If(RUP.ZaochF OrElse RUP.asZaochF, 4, 1)
                        isFirst = Not Rowrab.Код = 8
                    Case 8 ' Кон. раб.
                        NumCourses = 2
                    Case 4, 5 ' Практ. Лаб.
                        NumCourses = 5
                        isFirst = Not RUP.EduAsp
                    Case 6, 7 ' зачет дифф.
                        NumCourses = 50
                    Case Else
                        NumCourses = 10
                        isFirst = Rowrab.Код = 10 And RUP.EduAsp
                End Select
                ' The key is the code as a string, the same value that is written to IdCtrl just
                ' below.
                fControlsColl.Add(New CControlType(Me, tName, tName, tShortName, tShortName, Rowrab.Код, NumCourses, isFirst), CType(Rowrab.Код, String))
                Dim newr As DataRow = vTableCtrl.NewRow
                newr.Item("IdCtrl") = Rowrab.Код
                vTableCtrl.Rows.Add(newr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Заполнение коллекции выбранных видов занятий для дальнейшей работы на основе соответствующей таблицы из БД
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillCollVZ(arr_code_vz As Object())
        Dim id As Integer = 0
        Dim vzcoll As Collection
        Dim vz As cVidZan

        vzcoll = GetFullCollVZ(RUP, False)
        ' oVZcoll is emptied only when codes were given, so an empty array keeps the current items
        ' and goes straight to the fallback check below.
        If arr_code_vz.Length > 0 Then oVZcoll.Clear()
        vz = Nothing
        For i = 0 To arr_code_vz.Length - 1
            id = 0
            ' Parsing the string form accepts codes stored as text. id stays 0 on failure, and the
            ' id > 0 test rejects it.
            If Integer.TryParse(CStr(arr_code_vz(i)), id) AndAlso (id > 0 And vzcoll.Contains(id.ToString)) Then
                vz = CType(vzcoll(id.ToString), cVidZan)
                ' Code 108 takes its display name from the form of study, with " и зачеты"
                ' appended on extramural plans.
                If vz.ID = 108 Then
                    vz.Name = "Часы на экзамены" & If(RUP.ZaochF OrElse RUP.asZaochF, " и зачеты", "")
                End If
                oVZcoll.Add(vz, id.ToString)
            End If
        Next
        ' When nothing usable was collected, falls back to calling FillCollVZ again with
        ' collSelVZ.
        If oVZcoll.Count = 0 Then FillCollVZ(collSelVZ) ' CollVZ - пустая коллекция - подтаскиваем из справочника последнюю из сохраненных
    End Sub
  
    ''' <summary>
    ''' Заполнение коллекции выбранных видов занятий для дальнейшей работы на основе соответствующей таблицы из БД
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillCollVZ(Optional ByVal coll As Collection = Nothing)

        ' если каким то образом была произведена загрузка видов работ из Excel, то используем ее
        If Not ImportedWorks Is Nothing AndAlso ImportedWorks.UseIt Then
            ImportedWorks.ApplyTo(RUP)
            FillCollVZfromDS()
            Return
        End If

        ' collSelVZ is cleared only after its value was passed into coll, so a collection handed
        ' in from it is still available through coll.
        collSelVZ = Nothing
        oVZcoll = New Collection
        ' Or evaluates both sides, so RUP.EduDPO is read even when coll is already Nothing; DPO
        ' plans always start from the default collection.
        If coll Is Nothing Or RUP.EduDPO Then coll = GetDefCollVZ(RUP)
        ' выбираем при первоначальном открвытии в плане только модули
        If RUP.EduOO Then
            For Each VZ As cVidZan In coll
                Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
                Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(VZ.ID)
                If Not Rowrab Is Nothing And Not RUP.MyPlanRow Is Nothing Then
                    Dim rowwork As dsSOLBEFEN.ВыбранныеВидыРаботRow
                    Dim FindRowsModul() As DataRow
                    FindRowsModul = RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & Rowrab.Код)
                    If FindRowsModul.Length = 0 Then
                        rowwork = RUP.PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                        rowwork.КодВидаРабот = Rowrab.Код
                        rowwork.КодПлана = RUP.MyPlanRow.Код
                        RUP.PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(rowwork)
                        oVZcoll.Add(VZ, VZ.ID.ToString)
                        Dim newr As DataRow = vTableVZ.NewRow
                        newr.Item("IdVZ") = VZ.ID
                        vTableVZ.Rows.Add(newr)
                    End If
                End If
            Next
        ElseIf RUP.EduDPO And RUP.IsOnlyAud Then
            For Each VZ As cVidZan In coll
                Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
                Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(VZ.ID)
                If Not Rowrab Is Nothing And Not RUP.MyPlanRow Is Nothing Then
                    Dim FindRowsModul() As DataRow
                    FindRowsModul = RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & Rowrab.Код)
                    ' When RUP.IsOnlyAud is set on a DPO plan, only code 142, code 107 and kinds
                    ' of work type 6 are taken.
                    If FindRowsModul.Length = 0 And (Rowrab.Код = 142 Or Rowrab.Код = 107 Or Rowrab.КодТипРабот = 6) Then
                        AddSelectedVZ(VZ, Rowrab)
                    End If
                End If
            Next
        Else
            For Each VZ As cVidZan In coll
                If (VZ.ID = 108) Then
                    VZ.Name = "Часы на экзамены" & If(RUP.ZaochF OrElse RUP.asZaochF, " и зачеты", "")
                End If
              
                Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
                Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(VZ.ID)
                If Not Rowrab Is Nothing And Not RUP.MyPlanRow Is Nothing Then
                    Dim FindRowsModul() As DataRow
                    FindRowsModul = RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & Rowrab.Код)
                    If FindRowsModul.Length = 0 Then
                        ' On DPO plans code 102 is never added; on other plans every code passes
                        ' this test.
                        If If(RUP.EduDPO, Not Rowrab.Код = 102, True) Then ' 102 - аудиторная самостоятельная работа в ДПО была
                            ' A kind that is neither contact nor auditorium is kept only if it is
                            ' 107, 140 on SPO/NPO plans, or of work type 6. The same applies to
                            ' any kind once ВыбранныеВидыРабот holds the row limit: 2 for DPO, 3
                            ' otherwise. The count grows as kinds are added: with an empty table
                            ' on a non-DPO plan and four contact kinds of other types before 107,
                            ' the first three are added, the fourth is skipped, and 107 is added.
                            If Not (Rowrab.Контактный Or Rowrab.Аудиторный) OrElse _
                                If(RUP.EduDPO, RUP.PlanDS.ВыбранныеВидыРабот.Select.Length >= 2, RUP.PlanDS.ВыбранныеВидыРабот.Select.Length >= 3) Then
                                If Not If(RUP.EduSPO_NPO, Rowrab.Код = 107 OrElse Rowrab.Код = 140, Rowrab.Код = 107) AndAlso Not Rowrab.КодТипРабот = 6 Then Continue For 'загрузка преподавателя для СПО / НПО
                            End If
                            AddSelectedVZ(VZ, Rowrab)
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Keeps three lists in step for one code: a ВыбранныеВидыРабот row for the current plan, the
    ''' collection item keyed by ID, and a vTableVZ row. Requires RUP.MyPlanRow to be set, which
    ''' both callers check first.
    ''' </summary>
    Private Sub AddSelectedVZ(ByVal vz As cVidZan, ByVal row As dsSOLBEFEN.СправочникВидыРаботRow)
        Dim rowwork As dsSOLBEFEN.ВыбранныеВидыРаботRow
        rowwork = RUP.PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
        rowwork.КодВидаРабот = row.Код
        rowwork.КодПлана = RUP.MyPlanRow.Код
        RUP.PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(rowwork)
        oVZcoll.Add(vz, vz.ID.ToString)
        Dim newr As DataRow = vTableVZ.NewRow
        newr.Item("IdVZ") = vz.ID
        vTableVZ.Rows.Add(newr)
    End Sub
    ''' <summary>
    ''' Rebuilds the collection from the non-deleted ВыбранныеВидыРабот rows, creating fresh cVidZan
    ''' objects from the reference table. It then makes sure codes 107 and 108 exist in both the
    ''' dataset and the collection. vTableVZ is not updated here.
    ''' </summary>
    Public Sub FillCollVZfromDS()
        oVZcoll = New Collection

        For Each rw As dsSOLBEFEN.ВыбранныеВидыРаботRow In RUP.PlanDS.ВыбранныеВидыРабот.Rows
            If rw.RowState <> DataRowState.Deleted Then
                ' A code that is already collected is skipped, so duplicate dataset rows do not
                ' collide on the collection key.
                If GetVZ(rw.КодВидаРабот) Is Nothing Then
                    Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
                    Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(rw.КодВидаРабот)
                    If Not Rowrab Is Nothing Then
                        ' For code 108 the reference row itself is changed: it is marked neither
                        ' contact nor auditorium, and it is renamed when flagForELNENO is set.
                        ' Later readers of СправочникВидыРабот therefore see these values.
                        If Rowrab.Код = 108 Then
                            Rowrab.Контактный = False
                            Rowrab.Аудиторный = False
                            If RUP.flagForELNENO Then
                                Rowrab.Название = "Самостоятельная работа на подготовку к экзамену"
                                Rowrab.Аббревиатура = "СРэк"
                            End If

                        End If
                        Dim vz As cVidZan
                        vz = New cVidZan(Rowrab.Код, Rowrab.КодТипРабот, Rowrab.Название, _
                                         CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String), _
                                         Rowrab.Контактный, Rowrab.Аудиторный, _
                                         CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String), _
                                         Rowrab.HasInter, Rowrab.HasDistr, Rowrab.HasPrPreparing)
                        oVZcoll.Add(vz, vz.ID.ToString)
                    End If
                End If
            End If
        Next

        'Экзамен 107
        If RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & 107).Length = 0 Then
            Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
            Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(107)
            If Not Rowrab Is Nothing Then
                Dim vz As cVidZan
                vz = New cVidZan(Rowrab.Код, Rowrab.КодТипРабот, Rowrab.Название, CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String),
                                         Rowrab.Контактный, Rowrab.Аудиторный,
                                         CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String),
                                         Rowrab.HasInter, Rowrab.HasDistr, Rowrab.HasPrPreparing)
                oVZcoll.Add(vz, vz.ID.ToString)

                Dim row As dsSOLBEFEN.ВыбранныеВидыРаботRow
                row = RUP.PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                row.КодВидаРабот = Rowrab.Код
                row.КодПлана = RUP.MyPlanRow.Код
                RUP.PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(row)
            End If
        End If

        '108 Часы на экзамены 
        If RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & 108).Length = 0 Then
            Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow
            Rowrab = RUP.PlanDS.СправочникВидыРабот.FindByКод(108)
            If Not Rowrab Is Nothing Then
                Dim vz As cVidZan
                vz = New cVidZan(Rowrab.Код,
                                 Rowrab.КодТипРабот,
                                 Rowrab.Название,
                                 CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String),
                                 Rowrab.Контактный, Rowrab.Аудиторный,
                                 CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String),
                                 Rowrab.HasInter, Rowrab.HasDistr, Rowrab.HasPrPreparing)
                Dim row As dsSOLBEFEN.ВыбранныеВидыРаботRow
                row = RUP.PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                row.КодВидаРабот = Rowrab.Код
                row.КодПлана = RUP.MyPlanRow.Код
                RUP.PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(row)
                oVZcoll.Add(vz, vz.ID.ToString)
            End If
        End If
        ' Clears collSelVZ, as the collection-based route of FillCollVZ also does.
        Main.collSelVZ = Nothing

    End Sub

    ''' <summary>
    ''' Коллекция выбранных для плана видов занятий, для каждого элемента - объект cVidZan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CollVZ() As Collection
        Get
            ' Returns the live collection, so callers such as CheckContainVZ change oVZcoll
            ' directly.
            CollVZ = oVZcoll
        End Get
    End Property

    ''' <summary>
    ''' Получение объекта cVidZan с кодом видов работ = code_vz
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetVZ(ByVal VZtype As Integer) As cVidZan
        Get
            ' Linear search by ID; returns Nothing when the code is absent.
            For Each vz As cVidZan In oVZcoll
                If vz.ID = VZtype Then
                    Return vz
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Вспомогательная функция для функций доступа к коллекции видов занятий
    ''' </summary>
    ''' <param name="vz_coll"></param>
    ''' <param name="num_item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemVZColl(ByVal vz_coll As Collection, ByVal num_item As Integer) As cVidZan
        ' The index is clamped to the range 1..Count: with 5 items, 0 gives item 1 and 7 gives
        ' item 5.
        If num_item < 1 Then num_item = 1
        If num_item > vz_coll.Count Then num_item = vz_coll.Count
        Return vz_coll.Item(num_item)
    End Function

    ''' <summary>
    ''' Получение объекта cVidZan с номером num_item
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetVZitem(ByVal num_item As Integer) As cVidZan
        Get
            Return GetItemVZColl(CollVZ, num_item)
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds oVZcoll in display order: kinds of types other than 11 by ascending ID, then 107,
    ''' then type-11 kinds by ascending ID, then 108. For IDs 103 (type 1), 108, 205 (type 11), 101
    ''' and 107, the result is 101, 103, 107, 205, 108.
    ''' </summary>
    Public Sub SortedCollectionVZ()
        Dim sIntVZ As New SortedDictionary(Of Integer, cVidZan) ' интегрированные виды работ
        Dim sCatVZ As New SortedDictionary(Of Integer, cVidZan) ' категорированные по дисциплинам виды работ
        Dim vz As cVidZan

        ' SortedDictionary.Add rejects a repeated key; the collection is keyed by ID string, so
        ' each ID reaches this loop once.
        For Each vz In oVZcoll
            If (vz.ID <> 107 And vz.ID <> 108) Then
                If vz.TypeID = 11 Then
                    sCatVZ.Add(vz.ID, vz)
                Else
                    sIntVZ.Add(vz.ID, vz)
                End If
            End If
        Next

        Dim vzExam As cVidZan ' Экзаменационные часы
        Dim vzExamYP As cVidZan ' Часы на экзамены

        ' Codes 107 and 108 must be fetched before Clear, since GetVZ searches the collection that
        ' is about to be emptied.
        vzExam = GetVZ(107)
        vzExamYP = GetVZ(108)

        oVZcoll.Clear()
        For Each vz In sIntVZ.Values
            oVZcoll.Add(vz, vz.ID.ToString)
        Next

        If Not vzExam Is Nothing Then
            oVZcoll.Add(vzExam, vzExam.ID.ToString)
        End If

        For Each vz In sCatVZ.Values
            oVZcoll.Add(vz, vz.ID.ToString)
        Next

        If Not vzExamYP Is Nothing Then
            oVZcoll.Add(vzExamYP, vzExamYP.ID.ToString)
        End If

    End Sub
    ''' <summary>
    ''' Получение объекта cVidZan среди аудиторных видов работ с номером num_item
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetAudVZitem(ByVal num_item As Integer) As cVidZan
        Get
            ' CollAudVZ is rebuilt on every call, so each indexed access rescans oVZcoll.
            Return GetItemVZColl(CollAudVZ, num_item)
        End Get
    End Property

    ''' <summary>
    ''' Коллекция аудиторных видов работ, для каждого элемента - объект cVidZan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CollAudVZ() As Collection
        Get
            ' Builds a new collection of the auditorium kinds in oVZcoll order, keyed by ID.
            ' Adding items to it or removing them does not change oVZcoll.
            Dim coll As New Collection
            For Each vz As cVidZan In oVZcoll
                If vz.IsAud Then
                    coll.Add(vz, vz.ID.ToString)
                End If
            Next
            Return coll
        End Get
    End Property
    Public ReadOnly Property CollVZInSes() As cVidZan()
        Get
            ' Collects kinds of work type 11 or 6, in collection order, and returns them as an
            ' array.
            Dim lst As New List(Of cVidZan)
            For Each vz As cVidZan In oVZcoll
                If vz.TypeID = 11 OrElse vz.TypeID = 6 Then
                    lst.Add(vz)
                End If
            Next
            Return lst.ToArray()
        End Get
    End Property
    ''' <summary>
    ''' количество выбранных аудиторных видов работ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AudVZCount() As Integer
        Get
            ' Uses the same IsAud test as CollAudVZ, so the count equals that collection's Count.
            AudVZCount = 0
            For Each vz As cVidZan In oVZcoll
                If vz.IsAud Then
                    AudVZCount += 1
                End If
            Next
        End Get
    End Property
    ''' <summary>
    ''' Получение объекта cVidZan среди промежуточных видов работ с номером num_item
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetPjVZitem(ByVal num_item As Integer) As cVidZan
        Get
            Return GetItemVZColl(CollPjVZ, num_item)
        End Get
    End Property
    ''' <summary>
    ''' Коллекция промежуточных видов работ, для каждого элемента - объект cVidZan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CollPjVZ() As Collection
        Get
            ' Filters on InAudN; PjVZCount uses the same test.
            Dim coll As New Collection
            For Each vz As cVidZan In oVZcoll
                If vz.InAudN Then
                    coll.Add(vz, vz.ID.ToString)
                End If
            Next
            Return coll
        End Get
    End Property
    ''' <summary>
    ''' количество выбранных промежуточных видов работ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PjVZCount() As Integer
        Get
            PjVZCount = 0
            For Each vz As cVidZan In oVZcoll
                If vz.InAudN Then
                    PjVZCount += 1
                End If
            Next
        End Get
    End Property
    ''' <summary>
    ''' Проверка - нет ли в плане строк физкультуры, учитываемых в плане - истина - нет, ложна - есть
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsPhizEmpty() As Boolean
        Get
            ' The filter has no КодПлана condition, so rows of any plan in ПланыСтроки count.
            Return RUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true and СчитатьВПлане=true").Length = 0
        End Get
    End Property
    ''' <summary>
    ''' Проверка на элемента с кодом ID в коллекции выбранных видов занятий, если его нет, то добавление
    ''' </summary>
    ''' <param name="ID">код вида занятий</param>
    ''' <remarks></remarks>
    Public Sub CheckContainVZ(ByVal ID As Integer)
        ' Adds a missing kind from the reference table, and does nothing when the code is unknown
        ' there.
        If Not CollVZ.Contains(ID.ToString) Then
            Dim Rowrab As dsSOLBEFEN.СправочникВидыРаботRow = RUP.PlanDS.СправочникВидыРабот.FindByКод(ID)
            If Rowrab Is Nothing Then Exit Sub
            Dim vz As New cVidZan(Rowrab.Код, Rowrab.КодТипРабот, Rowrab.Название, _
                                  CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String), _
                                  Rowrab.Контактный, Rowrab.Аудиторный, _
                                  CType(GetStrValueIsDBNull(Rowrab("Аббревиатура")), String), _
                                  Rowrab.HasInter, Rowrab.HasDistr, Rowrab.HasPrPreparing)
            ' With more than one item, the new kind goes before position Count − 1, ahead of the
            ' last two. With 5 items it becomes item 4, and the old items 4 and 5 move to 5 and 6.
            ' With 0 or 1 items it is appended.
            CollVZ.Add(vz, ID.ToString, If(CollVZ.Count > 1, CObj(CollVZ.Count - 1), Nothing), Nothing)
        End If
    End Sub
    ''' <summary>
    '''Построение плана на основе справочной информации о тех. учебном плана  
    ''' </summary>
    ''' <param name="vNotHinWeek">-  не распределять по неделям, так как план построен. Просто выполняем проверку на непротиворечивость</param>
    ''' <remarks></remarks>
    Public Function Make(ByVal vNotHinWeek As Boolean) As Boolean

        ' Make's own return variable is passed ByRef, so the result is whatever isBuildPlan ends
        ' as. It stays False when the build stops early: no discipline rows, a failed import, or a
        ' cancelled dialog.
        DistributeZETAndHours(GYP, Make, vNotHinWeek)
    End Function

    ''' <summary>
    ''' Runs the build in order: discipline import, parameter dialog, distribution over weeks and
    ''' exam hours, then export back to the dataset. A progress form is updated throughout. A failed
    ''' check after the dialog leaves isBuildPlan False and opens frmRezultGlobalCheck after
    ''' WriteXMLError.
    ''' </summary>
    Private Sub DistributeZETAndHours(ByVal vGYP As CGYP, ByRef isBuildPlan As Boolean, ByVal vNotHinWeek As Boolean)
        Dim FormInd As New frmProcInd
        With FormInd
            .Label2.Text = "Проверка ..."
            .Label1.Text = ""
            .PrgrBarPlan.Properties.Minimum = 0
            .PrgrBarPlan.Properties.Maximum = 30
            .PrgrBar.Properties.Minimum = 0
            .PrgrBar.Properties.Maximum = 100
            .PrgrBarPlan.EditValue = 1
            .PrgrBar.EditValue = 0
        End With

        FormInd.Show()

        ' A plan without rows of ТипОбъекта 2 cannot be built; the user is told, and the result
        ' stays False.
        If RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " and ТипОбъекта=" & 2).Length = 0 Then
            MsgBox("Необходимо заполнить план информацией о дисциплинах!", MsgBoxStyle.Exclamation, "Студия Образец")
            FormInd.Close()
            Exit Sub
        End If
        Dim DstrZET As New cDistributeZET(GYP, RUP, True, vNotHinWeek)
        With DstrZET
            .ImportInformAboutDisc()
            FormInd.PrgrBarPlan.EditValue = 5
            ' If the import is already flagged bad, the errors are written and shown, and nothing
            ' further runs.
            If Not .isGoodBuild Then
                Dim FormErr As New frmRezultGlobalCheck(RUP, False, False, True, False)
                .WriteXMLError()
                FormInd.Close()
                FormErr.Show()
            Else
                FormInd.Visible = False
                ' asZaochF plans use FormZ and all others use Form; the chosen dialog supplies the
                ' KSR settings passed to DistributeForVidZan below.
                If RUP.asZaochF Then
                    .FormZ.ShowDialog()
                    If .FormZ.ActionCode = EnumAction.Cancel Then
                        FormInd.Close()
                        Exit Sub
                    End If
                Else
                    .Form.ShowDialog()
                    If .Form.ActionCode = EnumAction.Cancel Then
                        FormInd.Close()
                        Exit Sub
                    End If

                End If
                For k = 1 To CountC
                    For i = 1 To CountI
                        ' When only checking, every multiplicity is 1. Otherwise the stored
                        ' WeekTOFact values are used, converted by CInt, which rounds halves to
                        ' even (2.5 becomes 2).
                        .WeekTOKrat(k, i) = CInt(If(vNotHinWeek, 1, RUP.Plan.WeekTOFact(k, i)))
                    Next
                Next

                FormInd.Visible = True
                FormInd.PrgrBarPlan.EditValue = 10
                FormInd.Label2.Text = "Построение плана..."
                FormInd.Label1.Text = "Построение плана..."
                System.Windows.Forms.Application.DoEvents()
                ' Set True here and then ANDed with each later check, so a single failure keeps it
                ' False.
                isBuildPlan = True
                If Not vNotHinWeek Then
                    If RUP.asZaochF Then
                        .DistributeForVidZan(.FormZ.WithKSR, .FormZ.isKSRfromAud, .FormZ.PersentKSR, .FormZ.isKSRforKP_KR, .FormZ.HoursKSR)
                    Else
                        .DistributeForVidZan(.Form.WithKSR, .Form.isKSRfromAud, .Form.PersentKSR, .Form.isKSRforKP_KR, .Form.HoursKSR)
                    End If
                End If
                FormInd.PrgrBarPlan.EditValue = 25


                ' Exam hours are handled for every plan except ZaochF plans that have sessions.
                ' When both limits are zero, a separate check replaces the distribution.
                If Not RUP.ZaochF Or (RUP.ZaochF And CountS = 0) Then
                    If .MinHoursToEx = 0 And .MaxHoursToEx = 0 Then
                        isBuildPlan = isBuildPlan And .isBuildPlanForZeroExHours()
                    Else
                        .DistributHoursForEx()
                        isBuildPlan = isBuildPlan And .isGoodBuild
                        isBuildPlan = isBuildPlan And .isDistributeHoursGood()
                    End If

                End If

                FormInd.PrgrBarPlan.EditValue = 20
                FormInd.Label2.Text = "Обновление информации по дисциплинам..."
                System.Windows.Forms.Application.DoEvents()

                ' Export runs even when a check failed, so the dataset receives the results before
                ' the error form opens.
                .ExportInformAboutDisc()
                If Not .DPhizRow Is Nothing Then .ExportInformPhizDisc()

                ExportPrSokrData()
                RUP.ModulPlan.FillParentRows(True, True)
                FormInd.PrgrBarPlan.EditValue = 30
                FormInd.Close()

                If Not isBuildPlan Then
                    Dim FormErr As New frmRezultGlobalCheck(RUP, False, False, True, False)
                    .WriteXMLError()
                    FormErr.Show()
                End If
                isChangeVZ = .isChangeVZCol
            End If

        End With
    End Sub

    ''' <summary>
    ''' On plans with Settings.Sokr, sets hours studied for rows of ТипОбъекта 3 to ЗЕТизучено times
    ''' ЧасовВЗЕТ: 2 ZET at 36 hours each give 72.
    ''' </summary>
    Private Sub ExportPrSokrData()
        If RUP.Settings.Sokr Then
            Dim RowsLab() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & 3)
            Dim RowLab As ПланыСтрокиRow
            For Each RowLab In RowsLab
                RowLab.ЧасовИзучено = GetValueIsDBNull(RowLab("ЗЕТизучено")) * GetValueIsDBNull(RowLab("ЧасовВЗЕТ"))
            Next
        End If
    End Sub
   
End Class
