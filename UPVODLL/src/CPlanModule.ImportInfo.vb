' Builds one display row of a plan table from a source plan row (OrigRow) and the plan dataset
' RUP.PlanDS, and writes normalised flags and totals back into OrigRow. It first resolves block,
' part and profile IDs from the item's block and its parent, then copies attributes and fixes
' defaults such as hours per credit, index and the physical-culture flag. For rows that are not
' new, it reads the ПланыНовыеЧасы records into per-semester columns whose suffix is (course - 1)
' * CountI + semester. It then fills semester and overall totals and, unless IsNotUpdateHours is
' set, stores them back through UpdateHours and the Update* methods. Levels 2 and 3 look up their
' parent in the previous level's table, so a parent must be imported, and the target row's
' IDParent set, before its children.
Imports UPVODLL.Constants
Imports SOLBEFEN
Imports SOLBEFEN.[Global]

Imports FastReport
Imports FastReport.Utils
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraRichEdit

Partial Public Class CPlanModule
    ''' <summary>
    ''' Fills row from OrigRow for level vLevelNum; only levels 1, 2 and 3 get IDBlock and IDPart.
    ''' OrigRow is read and also modified. IsNewRow skips all hour and credit loading,
    ''' isUpdateParent is passed negated to the Fill* methods, and IsNotUpdateHours suppresses every
    ''' write back into hour records. A Nothing row exits before OrigRow is touched.
    ''' </summary>
    Public Sub ImportInfoInTable(ByVal row As DataRow, ByVal vLevelNum As Integer _
      , ByVal OrigRow As DataRow, Optional ByVal IsNewRow As Boolean = False _
      , Optional ByVal isUpdateParent As Boolean = False _
      , Optional ByVal IsNotUpdateHours As Boolean = False)
        ' kurs and semestr are shared by every hours loop below and also serve as the
        ' course/semester loop counters later on.
        Dim kurs As Integer
        Dim semestr As Integer
        ' Set only in the level 1 branch or in the research-practice branch for levels 2 and 3; it
        ' later decides whether semester totals come from stored records or from
        ' FillImestrItogHours.
        Dim IsFizkultPart As Boolean = False
        ' True when the parent row's block has type ПрактикаНаучИссл; for levels 2 and 3 this
        ' makes the item take its IDs from its own block instead of from the parent row.
        Dim IsPractExp As Boolean = False
        If row Is Nothing Then Exit Sub
        With OrigRow
            row("ID") = .Item("Код")
            Dim Block As dsSOLBEFEN.ПланыЦиклыRow
            If Not IsDBNull(.Item("КодРодителя")) Then
                ' Takes the parent row from ПланыСтроки, reads its КодБлока and finds that block;
                ' a missing block leaves IsPractExp False.
                Block = RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.FindByКод(CInt(.Item("КодРодителя")))("КодБлока")))
                If Not Block Is Nothing Then
                    IsPractExp = (Block.ТипБлока = Global.SOLBEFEN.Global.TypeBlock.ПрактикаНаучИссл)
                End If
            End If
            ' Block now refers to the item's own block. If Rows.Find returns Nothing, the
            ' Block(...) reads below throw and the Catch blocks set IDBlock and IDPart to DBNull.
            Block = RUP.PlanDS.ПланыЦиклы.Rows.Find(GetValueIsDBNull(.Item("КодБлока")))
            Select Case vLevelNum
                Case 1
                    Try
                        ' Blocks of type Разделения or ПрактикаНаучИссл are their own IDBlock; any
                        ' other block reports its parent, so a part under a division still maps to
                        ' that division's ID.
                        row("IDBlock") = If(Block("ТипБлока") = Global.SOLBEFEN.Global.TypeBlock.Разделения _
                          Or Block("ТипБлока") = Global.SOLBEFEN.Global.TypeBlock.ПрактикаНаучИссл _
                          , .Item("КодБлока"), Block("КодРодителя"))
                        row("IDPart") = .Item("КодБлока")
                        ' A DBNull ЧасовВЗЕТ is treated as 0, so only the block's Физкультура flag
                        ' or a stored value of exactly 200 makes this True.
                        IsFizkultPart = GetValueIsDBNull(Block("Физкультура")) _
                          Or If(IsDBNull(.Item("ЧасовВЗЕТ")), 0, .Item("ЧасовВЗЕТ")) = 200
                        ' The flag is written back only when OrigRow already holds a non-null
                        ' value, so a null flag stays null here.
                        If Not IsDBNull(.Item("ПризнакФизкультуры")) Then
                            .Item("ПризнакФизкультуры") = IsFizkultPart
                        End If
                        row("IDProfil") = .Item("КодООП")
                    Catch ex As Exception
                        row("IDBlock") = System.DBNull.Value
                        row("IDPart") = System.DBNull.Value
                    End Try
                    ' Top-level items that are not modules are always reset to Обычный and counted
                    ' in the plan.
                    If .Item("ТипОбъекта") <> TypeObject.Модуль Then
                        .Item("ВидОбъекта") = VidObject.Обычный
                        .Item("СчитатьВПлане") = True
                    End If
                ' Children normally copy IDBlock and IDPart from their parent row in table
                ' Me(vLevelNum - 1), located by row("IDParent"). Under a research-practice parent
                ' they are computed from their own block, exactly as at level 1.
                Case 2, 3
                    Try
                        If Not IsPractExp Then
                            row("IDBlock") = Me(vLevelNum - 1).Rows.Find(row("IDParent"))("IDBlock")
                            row("IDPart") = Me(vLevelNum - 1).Rows.Find(row("IDParent"))("IDPart")
                        Else
                            row("IDBlock") = If(Block("ТипБлока") = Global.SOLBEFEN.Global.TypeBlock.Разделения _
                                 Or Block("ТипБлока") = Global.SOLBEFEN.Global.TypeBlock.ПрактикаНаучИссл _
                                 , .Item("КодБлока"), Block("КодРодителя"))
                            row("IDPart") = .Item("КодБлока")
                            IsFizkultPart = GetValueIsDBNull(Block("Физкультура")) _
                              Or If(IsDBNull(.Item("ЧасовВЗЕТ")), 0, .Item("ЧасовВЗЕТ")) = 200
                            If Not IsDBNull(.Item("ПризнакФизкультуры")) Then
                                .Item("ПризнакФизкультуры") = IsFizkultPart
                            End If
                        End If
                        row("IDProfil") = .Item("КодООП")
                    Catch ex As Exception
                        row("IDBlock") = System.DBNull.Value
                        row("IDPart") = System.DBNull.Value
                    End Try
            End Select
            row("LevelNum") = vLevelNum
            row("TypeObject") = .Item("ТипОбъекта")
            row("Multiselect") = .Item("Multiselect")
            row("DVnotEquals") = .Item("DVnotEquals")
            row("Number") = .Item("Номер")
            row("PNumber") = .Item("Порядок")
            row("Subject") = .Item("ПредметнаяОбласть")
            row("Level") = .Item("Уровень")
            row("NotCalcInSumKont") = .Item("NotCalcInSumKont")
            row("Elective") = .Item("Факультатив")
            ' A null Факультатив becomes False, so later code can treat Elective as a plain
            ' Boolean.
            If row.IsNull("Elective") Then row("Elective") = False
            row("NotCalcInNagr") = .Item("NotCalcInNagr")
            row("HideInTabPract") = .Item("HideInTabPract")
            If vLevelNum > 1 Then
                ' A nested non-module item whose parent is not a module is forced back to Обычный
                ' and counted in the plan. Operator precedence evaluates (parent test And type
                ' test) first, then AndAlso the ВидОбъекта test.
                If (Not RUP.PlanDS.ПланыСтроки.FindByКод(CInt(GetValueIsDBNull(.Item("КодРодителя")))).ТипОбъекта = TypeObject.Модуль) _
                   And .Item("ТипОбъекта") <> TypeObject.Модуль _
                   AndAlso .Item("ВидОбъекта") <> VidObject.Обычный Then
                    .Item("ВидОбъекта") = VidObject.Обычный
                    .Item("СчитатьВПлане") = True
                End If

                ' An item that is not ПП and is not counted inherits СчитатьВПлане from its parent
                ' row; any lookup failure is swallowed, and the current value is kept.
                If (.Item("ВидОбъекта") <> VidObject.ПП) AndAlso (Not .Item("СчитатьВПлане")) Then
                    Try
                        .Item("СчитатьВПлане") = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(GetValueIsDBNull(.Item("КодРодителя")))).Item("СчитатьВПлане")
                    Catch ex As Exception

                    End Try
                End If
            End If
            row("VidObject") = .Item("ВидОбъекта")
            row("TypePr") = .Item("ВидПрактики")

            ' IsNotEmpty only reflects whether Дисциплина has text, and the same empty-name test
            ' decides whether an index is generated.
            row("IsNotEmpty") = Not (GetStrValueIsDBNull(.Item("Дисциплина")) = "")
            ' Outside the Redact view, or when no code is stored, the index is regenerated by
            ' NewIndex; an empty name gets an empty index. Only in Redact view with an existing
            ' ДисциплинаКод is the stored code kept as is.
            If GetValueIsDBNull(RUP.PlanParamRow("TypeViewIndex")) <> TypeViewIndex.Redact OrElse GetStrValueIsDBNull(OrigRow("ДисциплинаКод")) = "" Then
                row("Index") = If(GetStrValueIsDBNull(.Item("Дисциплина")) = "", "", NewIndex(row("ID"), vLevelNum, True))
                ' The new index is written back to OrigRow only when it differs from the stored
                ' code.
                If Not .Item("ДисциплинаКод").Equals(row("Index")) Then
                    .Item("ДисциплинаКод") = row("Index")
                End If
            Else
                row("Index") = .Item("ДисциплинаКод")
            End If
            row("Name") = .Item("Дисциплина")
            ' The match ignores case and all spaces, so "История  России" and "историяроссии" both
            ' set IsRusHistory. Other names leave the column untouched rather than setting it
            ' False.
            If LCase(Replace(GetStrValueIsDBNull(.Item("Дисциплина")), " ", "")) = "историяроссии" Then
                row("IsRusHistory") = True
            End If
            row("IsOrphoError") = HasOrphoError(row("Name").ToString, False)

            row("HinZET") = SetValueIsDBNull(.Item("ЧасовВЗЕТ"))
            ' A zero or null hours-per-credit value on a credit-based item is replaced by
            ' RUP.Norms.HInZet in both rows. Items flagged СчитатьБезЗЕТ keep the zero.
            If GetValueIsDBNull(row("HinZET")) = 0 _
               AndAlso Not (If(IsDBNull(.Item("СчитатьБезЗЕТ")), False, .Item("СчитатьБезЗЕТ"))) Then
                .Item("ЧасовВЗЕТ") = RUP.Norms.HInZet
                row("HinZET") = RUP.Norms.HInZet
            End If
            ' Null physical-culture and without-credit flags are read as False for the display
            ' row.
            row("IsPhizk") = If(IsDBNull(.Item("ПризнакФизкультуры")), False, .Item("ПризнакФизкультуры"))
            row("IsWithoutZET") = If(IsDBNull(.Item("СчитатьБезЗЕТ")), False, .Item("СчитатьБезЗЕТ"))
            row("IsCollapse") = .Item("Свернуть")
            row("Kaf") = .Item("КодКафедры")
            ' Everything from here to the end of this If applies only to rows that already exist
            ' in the plan.
            If Not IsNewRow Then
                row("IsDiff") = If(IsDBNull(.Item("РассредПрактика")), False, .Item("РассредПрактика"))
                row("IsNotStandartWeek") = If(IsDBNull(.Item("НестандартНедПрактики")), False, .Item("НестандартНедПрактики"))

                ' For bachelor or specialist plans with RUP.OST of 3.5 or higher, a without-credit
                ' item is also marked as physical culture, in both the display row and OrigRow.
                If RUP.OST >= 3.5 AndAlso (RUP.EduBak OrElse RUP.EduSpec) AndAlso row("IsWithoutZET") AndAlso Not row("IsPhizk") Then
                    ' ЕСЛИ БЕЗ ЗЕТ в бакалавриате и специалитете перевели на 3,5, то добавляем признак ФК
                    row("IsPhizk") = True
                    .Item("ПризнакФизкультуры") = True
                End If

                '19.11.2014
                row("ZETExp") = SetValueIsDBNull(.Item("ТрудоемкостьКредитов"))

                ' Three exclusive cases: ordinary credit items, items without credits, and
                ' physical-culture items, which keep both hours and credits as stored.
                If Not row("IsWithoutZET") AndAlso Not row("IsPhizk") Then

                    ' Re-attested credits are ЧасовИзучено divided by ЧасовВЗЕТ, using 36 when
                    ' that is not positive, then passed through GetSngValueWithExc with
                    ' RUP.Norms.ZETExc; for example, 72 hours at 36 per credit gives 2.
                    row("ZETPereatt") = SetValueIsDBNull(GetSngValueWithExc(GetValueIsDBNull(.Item("ЧасовИзучено")) / If(GetValueIsDBNull(.Item("ЧасовВЗЕТ")) > 0, .Item("ЧасовВЗЕТ"), 36), RUP.Norms.ZETExc))
                    ' When no studied hours are stored, the stored ЗЕТизучено is used instead and
                    ' the hours are rebuilt from it; for example, 1.5 credits at 36 hours per
                    ' credit writes 54 into ЧасовИзучено.
                    If GetValueIsDBNull(.Item("ЧасовИзучено")) = 0 Then
                        row("ZETPereatt") = SetValueIsDBNull(.Item("ЗЕТизучено"))
                        .Item("ЧасовИзучено") = GetValueIsDBNull(.Item("ЗЕТизучено")) * GetValueIsDBNull(.Item("ЧасовВЗЕТ"))
                    End If
                    row("ZETPereattPj") = SetValueIsDBNull(.Item("ЗЕТизучено"))
                ElseIf row("IsWithoutZET") Then
                    ' Without-credit items work in hours, so hours-per-credit is cleared in both
                    ' the display row and OrigRow.
                    row("HoursItogo") = SetValueIsDBNull(.Item("ЧасовПоЗЕТ"))
                    row("HoursPereatt") = SetValueIsDBNull(.Item("ЧасовИзучено"))
                    row("HinZET") = System.DBNull.Value
                    .Item("ЧасовВЗЕТ") = System.DBNull.Value

                    '23.09.2016
                    If GetValueIsDBNull(row("HoursItogo")) = 0 AndAlso row("VidObject") = VidObject.ПП _
                      AndAlso Not GetValueIsDBNull(RUP.PlanParamRow("IsNotEqualsOther")) Then
                        ' The filter is built by string concatenation, so КодРодителя and the enum
                        ' value go straight into the Select expression.
                        Dim rowsPP As dsSOLBEFEN.ПланыСтрокиRow() = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & .Item("КодРодителя") & " and ВидОбъекта=" & VidObject.Основной)
                        If rowsPP.Length > 0 Then
                            row("HoursItogo") = SetValueIsDBNull(rowsPP(0)("ЧасовПоЗЕТ"))
                        End If
                    End If

                    row("HoursPereatt") = SetValueIsDBNull(.Item("ЧасовИзучено"))

                    row("ZETPereatt") = SetValueIsDBNull(.Item("ЗЕТизучено"))
                ElseIf row("IsPhizk") Then
                    row("HoursPereatt") = SetValueIsDBNull(.Item("ЧасовИзучено"))
                    row("ZETPereatt") = SetValueIsDBNull(.Item("ЗЕТизучено"))
                End If


            End If

            ' These variative and audience re-credit values are copied for new rows as well.
            row("HoursAudNPereatt") = SetValueIsDBNull(.Item("ПерезачтеноЧасовАуд"))
            row("VarMaxVar") = SetValueIsDBNull(.Item("ЧасыВарМакс"))
            row("VarAudVar") = SetValueIsDBNull(.Item("ЧасыВарАуд"))
            row("Adaptation") = .Item("Адаптационная")
            row("UseOnlineCourse") = .Item("Дистанционная")
            ' Both flags give AdaptOnline, Адаптационная alone gives Adapt, Дистанционная alone
            ' gives Online, and neither leaves None.
            row("TypeImgAdaptOnline") = TypeImgAdaptOnline.None
            If .Item("Адаптационная") Then
                row("TypeImgAdaptOnline") = If(.Item("Дистанционная"), TypeImgAdaptOnline.AdaptOnline, TypeImgAdaptOnline.Adapt)
            ElseIf .Item("Дистанционная") Then
                row("TypeImgAdaptOnline") = TypeImgAdaptOnline.Online
            End If
            ' Module names are regenerated by NewName unless the plan is flagged as a new plan
            ' with modules.
            If Not RUP.flagNewPlanWithMod AndAlso row("TypeObject") = TypeObject.Модуль Then
                row("Name") = NewName(row("ID"), vLevelNum, False)
            End If

            If Not IsNewRow Then
                ' For each control type, builds a string with one GetStrImestrNum entry per unit
                ' of Количество. With CountI = 2, records (course 1, sem 2, qty 1) and (course 2,
                ' sem 1, qty 2) yield the entries for 2, 3, 3, in course/semester order because of
                ' the sort.
                For Each VZ As cControlType In ParentPlan.ControlsColl
                    Dim rows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & VZ.Code _
                                                            & " and Количество>0 and IsNull(Сессия,0)=0 and Переаттестовано=false", "Курс ASC, Семестр ASC")
                    Dim strStarsField = ""
                    For Each rowH As DataRow In rows
                        kurs = rowH("Курс") : semestr = rowH("Семестр")
                        Dim nId = (kurs - 1) * RUP.CountI + semestr
                        For i As Integer = 1 To GetValueIsDBNull(rowH("Количество"))
                            strStarsField = strStarsField & GetStrImestrNum(nId)
                        Next
                    Next
                    row(VZ.ExtShortName) = strStarsField
                    ' The "P" column turns True if any re-attested record of this control type
                    ' exists, whatever its quantity or session.
                    row(VZ.ExtShortName & "P") = False
                    If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & VZ.Code _
                                                            & " and Переаттестовано=true").Length > 0 Then
                        row(VZ.ExtShortName & "P") = True
                    End If
                Next

                ' Exam-form planned hours go into ZETPj columns. Records for a course beyond
                ' RUP.CountC are deleted from the dataset rather than just skipped.
                Dim rowsEks As DataRow() = Nothing
                rowsEks = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & CType(ViewWorks.ЧасыКатегорииВсеЧасыЗаЭкз, Integer) _
                                                        & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз & " and Переаттестовано=false", "Курс ASC, Семестр ASC")

                For Each rowH As DataRow In rowsEks
                    kurs = rowH("Курс") : semestr = rowH("Семестр")
                    If kurs > RUP.CountC Then
                        rowH.Delete()
                    Else
                        row("ZETPj" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowH("Количество"))
                    End If
                Next

                rowsEks = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & CType(ViewWorks.ЧасыКатегорииВсеЧасыЗаЭкз, Integer) _
                                                        & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз & " and Переаттестовано=true", "Курс ASC, Семестр ASC")
                ' Only the first re-attested exam-form record, the earliest course and semester,
                ' sets ZETPereattPj.
                If rowsEks.Length > 0 Then
                    row("ZETPereattPj") = SetValueIsDBNull(rowsEks(0)("Количество"))
                End If

                ' Plan hours go into ZET columns. For ПП and Практика they are also copied into
                ' ZETPj, overwriting what the exam-form loop wrote for the same semester.
                rowsEks = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & CType(ViewWorks.ЧасыКатегорииВсеЧасыЗаЭкз, Integer) _
                                                        & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланиру & " and Переаттестовано=false", "Курс ASC, Семестр ASC")

                For Each rowH As DataRow In rowsEks
                    kurs = rowH("Курс") : semestr = rowH("Семестр")
                    row("ZET" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowH("Количество"))
                    If row("TypeObject") = TypeObject.ПП Or row("TypeObject") = TypeObject.Практика Then
                        row("ZETPj" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowH("Количество"))
                    End If
                Next

                Dim rowsPet() As DataRow

                ' Under flagUGU, work type 90 hours go into ET columns, with the same deletion of
                ' records beyond RUP.CountC.
                If RUP.flagUGU Then
                    rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=90" _
                                                           & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланиру & " and Переаттестовано=false", "Курс ASC, Семестр ASC")
                    For Each rowTmp As DataRow In rowsPet
                        kurs = rowTmp("Курс") : semestr = rowTmp("Семестр")
                        If kurs > RUP.CountC Then
                            rowTmp.Delete()
                        Else
                            row("ET" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowTmp("Количество"))
                        End If
                    Next
                End If

                ' With CountS = 0, hours are loaded here per work type from semester records
                ' without a session; otherwise ImportInfoSessionInTable handles them.
                If CountS = 0 Then
                    For Each vz As cVidZan In ParentPlan.CollVZ
                        ' The same three IDs are also skipped when semester totals are summed
                        ' further down.
                        If vz.ID = 1000 OrElse vz.ID = 1002 OrElse vz.ID = 107 Then Continue For
                        rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                               & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланиру & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                        For Each rowItg As DataRow In rowsPet
                            kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                            row(vz.AttrH & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowItg("Количество"))
                        Next
                    Next


                    For Each vz As cVidZan In ParentPlan.CollVZ

                        ' Only ID 107 gets the "Часов" prefix, and only on the Inter, Dist,
                        ' PrPreparing and ET columns, not on the Pj column.
                        Dim str As String = If(vz.ID = 107, "Часов", "")

                        ' Each capability flag of the work type selects one hours type and a
                        ' column suffix: Pj, Inter, Dist, PrPreparing, and ET under flagUGU.
                        If vz.InAudN Then
                            rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                                   & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            For Each rowItg As DataRow In rowsPet
                                kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                                row(vz.AttrH & "Pj" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowItg("Количество"))
                            Next
                        End If
                        If vz.HasInter Then
                            rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                                   & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз3 & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            For Each rowItg As DataRow In rowsPet
                                kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                                row(str & vz.AttrH & "Inter" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowItg("Количество"))
                            Next
                        End If
                        If vz.HasDistH Then
                            rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                                   & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируДист & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            For Each rowItg As DataRow In rowsPet
                                kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                                row(str & vz.AttrH & "Dist" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowItg("Количество"))
                            Next
                        End If
                        If vz.HasPrPreparing Then
                            rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                                       & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируПодготовка & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            For Each rowItg As DataRow In rowsPet
                                kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                                row(str & vz.AttrH & "PrPreparing" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowItg("Количество"))
                            Next
                        End If


                        If RUP.flagUGU Then
                            rowsPet = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & vz.ID _
                                                               & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз_Реализация _
                                                                & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            For Each rowItg As DataRow In rowsPet
                                kurs = rowItg("Курс") : semestr = rowItg("Семестр")
                                row(str & vz.AttrH & "ET" & CStr((kurs - 1) * CountI + semestr)) = rowItg("Количество")
                            Next
                        End If

                    Next
                Else
                    ImportInfoSessionInTable(row, OrigRow, IsNotUpdateHours)
                End If

                ' Runs over every course up to RUP.CountC and every semester up to CountI, whether
                ' or not any hours exist for that slot.
                For kurs = 1 To RUP.CountC
                    For semestr = 1 To CountI
                        ' Physical-culture and without-credit items take their semester total from
                        ' stored records or from a summation; all other items use
                        ' FillImestrItogHours and FillImestrItogHoursPj.
                        If IsFizkultPart Or row("IsPhizk") Or row("IsWithoutZET") Then
                            ' Nothing for a Decimal is 0, so the sum starts from zero.
                            Dim sum As Decimal = Nothing
                            Dim rows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & VID_RAB_ITOG_HOURS _
                                                                        & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланиру & " and Курс=" & kurs _
                                                                        & " and Семестр=" & semestr & " and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            ' A stored total record wins. Otherwise the per-type columns are
                            ' summed, with the three skipped IDs left out, and then VID_RAB_STUD
                            ' records are added; for example, 18 + 18 + 36 = 72. A positive sum is
                            ' also stored as a total record unless IsNotUpdateHours is set.
                            If rows.Length > 0 Then
                                row("ЧасовИтого" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rows(0).Item("Количество"))
                            Else
                                For Each vz As cVidZan In ParentPlan.CollVZ
                                    If vz.ID = 1000 OrElse vz.ID = 1002 OrElse vz.ID = 107 Then Continue For
                                    sum = sum + GetValueIsDBNull(row(vz.AttrH & CStr((kurs - 1) * CountI + semestr)))
                                Next
                                rows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") _
                                                                        & " and Курс=" & kurs _
                                                                        & " and Семестр=" & semestr _
                                                                        & " and IsNull(Сессия,0)=0 and КодВидаРаботы=" & VID_RAB_STUD)
                                For Each rowRows In rows
                                    sum = sum + GetValueIsDBNull(rowRows("Количество"))
                                Next
                                row("ЧасовИтого" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(sum)
                                If sum > 0 AndAlso Not IsNotUpdateHours Then
                                    UpdateHours(.Item("Код"), VID_RAB_ITOG_HOURS, sum, kurs, semestr, 1, False, Nothing, False)
                                End If
                            End If
                            ' The Pj total is set only when an exam-form total record exists;
                            ' otherwise the column keeps its value.
                            rows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & VID_RAB_ITOG_HOURS _
                                                                    & " and КодТипаЧасов=" & HoursForm.ЧасыПоПланируЭкз & " and Курс=" & kurs _
                                                                    & " and Семестр=" & semestr & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC")
                            If rows.Length > 0 Then
                                row("ЧасовИтогоPj" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rows(0).Item("Количество"))
                            End If


                        Else
                            FillImestrItogHours(row, row("LevelNum"), kurs, semestr, Not isUpdateParent)
                            FillImestrItogHoursPj(row, row("LevelNum"), kurs, semestr, Not isUpdateParent)
                        End If
                        ' Runs in both branches after the semester total is formed, storing the
                        ' row's ЧасовСР value for that semester as VID_RAB_STUD hours.
                        If Not IsNotUpdateHours Then
                            UpdateHours(row("ID"), VID_RAB_STUD, GetValueIsDBNull(row("ЧасовСР" & CStr((kurs - 1) * CountI + semestr))), kurs, semestr, 1, False, Nothing, False)
                        End If
                    Next
                Next
                '27.03.2012
                Dim rowsWeeks As DataRow() = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & .Item("Код") & " and КодВидаРаботы=" & CType(ViewWorks.Недели, Integer), "Курс ASC, Семестр ASC")
                ' Copies weeks and days per semester, then calls CalculateTrud for every
                ' ПланыРазбиения child of each weeks record.
                For Each rowS As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsWeeks
                    kurs = rowS("Курс") : semestr = rowS("Семестр")
                    row("Weeks" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowS("Недель"))
                    row("Days" & CStr((kurs - 1) * CountI + semestr)) = SetValueIsDBNull(rowS("Дней"))
                    For Each rowT As dsSOLBEFEN.ПланыРазбиенияRow In rowS.GetПланыРазбиенияRows()
                        CalculateTrud(rowT.Код)
                    Next
                Next

                ' When no week records exist, weeks are derived for every semester that has
                ' hours. This applies to practices not dispersed and to research practice at
                ' SPO/NPO level. For items without credits, total hours count instead of
                ' credits.
                If rowsWeeks.Length = 0 _
                   AndAlso ((.Item("ТипОбъекта") = TypeObject.ПП AndAlso Not GetValueIsDBNull(.Item("РассредПрактика"))) _
                   OrElse (.Item("ТипОбъекта") = TypeObject.Практика AndAlso (GetValueIsDBNull(.Item("ВидПрактики")) = CNs.НИР) AndAlso RUP.EduSPO_NPO)) Then
                    For kurs = 1 To RUP.CountC
                        For semestr = 1 To RUP.CountI
                            ' A semester qualifies if it has credits, or, for a without-credit
                            ' item, a positive semester total; only those semesters get
                            ' CalculateWD.
                            If GetValueIsDBNull(row("ZET" & CStr((kurs - 1) * CountI + semestr))) > 0 _
                              OrElse (row("IsWithoutZET") AndAlso GetValueIsDBNull(row("ЧасовИтого" & CStr((kurs - 1) * CountI + semestr))) > 0) Then
                                CalculateWD(row, kurs, semestr, True)
                            End If
                        Next
                    Next
                End If

                ' Overall totals and the competence list are filled only after all per-semester
                ' columns above have been set.
                FillItogHours(row, row("LevelNum"), Not isUpdateParent)
                FillItogHoursPereatt(row, row("LevelNum"), Not isUpdateParent)
                FillCmptList(row, vLevelNum, isUpdateParent)
                ' The totals in the display row are pushed back into OrigRow's hours and credit
                ' fields, unless IsNotUpdateHours is set.
                If Not IsNotUpdateHours Then
                    UpdateHoursItogFact(OrigRow, GetValueIsDBNull(row("HPlanItogo")))
                    UpdateHoursPoZET(OrigRow, GetValueIsDBNull(row("HoursItogo")))
                    UpdateHoursIzucheno(OrigRow, GetValueIsDBNull(row("HoursPereatt")))
                    UpdateZETFact(OrigRow, GetValueIsDBNull(row("ZETFact")))
                    UpdateZETIzucheno(OrigRow, GetValueIsDBNull(row("ZETPereatt")))
                End If
                ' IsNotVisible is cleared for each imported existing row, together with copying
                ' the re-credit type and grade.
                row("PzType") = .Item("ТипПерезачета")
                row("PzOcenka") = .Item("Оценка")
                row("IsNotVisible") = False
            End If
        End With
    End Sub


End Class
