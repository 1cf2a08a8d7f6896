' Writes per-discipline load figures from the module's export tables back into the plan dataset
' held by a CRUP object. ExportInformAboutDisc picks summary rows from a caller-supplied table.
' For each one it finds the matching export row in the module's level-indexed table and the
' matching ПланыСтроки row in vRUP.PlanDS, copies totals, then walks every course by semester and
' by session. For each key of object, hours type, work type, course and semester or session, it
' either updates Количество on an existing ПланыНовыеЧасы row or asks vRUP.ModulPlan to add one.
' Export column names are built from a prefix plus a running index, so the export table's columns
' must agree with the CountI and CountS values.
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports ELTARIO
Imports ELTARIO.DB
Imports MMISCPL.CM
Imports MMISCPL.RUPHANDLER
Imports SOLBEFEN
Imports SOLBEFEN.Handlers
Imports System.Data.SqlClient
Imports UPVODLL.Utils
Partial Public Class CPlanModule
    ''' <summary>
    ''' vTable must supply ZETExp, ZETPereatt, Number, PNumber, LevelNum and IDDisc columns. Each
    ''' selected row is matched by IDDisc both to an export row and to a ПланыСтроки row by Код. All
    ''' changes happen in memory on vRUP.PlanDS or through vRUP.ModulPlan; nothing is saved here.
    ''' </summary>
    Public Sub ExportInformAboutDisc(ByVal vRUP As CRUP, ByVal vTable As DataTable)
        ' Nulls count as 0 in the comparison, so ZETExp 4 with ZETPereatt null passes, while both
        ' null gives 0 > 0 and is skipped. Sorting by PNumber fixes the order in which plan rows
        ' are touched.
        Dim RowsSelect() As DataRow = vTable.Select("IsNull(ZETExp,0) > IsNull(ZETPereatt,0) AND Number=1", "PNumber ASC")
        For Each DiscRow As DataRow In RowsSelect
            Dim DiscRowInDB As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing
            Dim DiscRowExp As DataRow = Nothing
            ' LevelNum chooses which of the module's tables to search through the default indexer.
            ' Rows.Find needs a primary key on that table matching IDDisc, and returns Nothing
            ' when no row has that key.
            DiscRowExp = Me(DiscRow.Item("LevelNum")).Rows.Find(DiscRow.Item("IDDisc"))
            DiscRowInDB = vRUP.PlanDS.ПланыСтроки.FindByКод(DiscRow.Item("IDDisc"))
            ' A discipline present in only one of the two sources is skipped rather than created.
            If DiscRowInDB Is Nothing OrElse DiscRowExp Is Nothing Then Continue For
            Dim DiscInd As String = DiscRowExp.Item("Index")
            Dim DiscName As String = DiscRowExp.Item("Name")
            ' Ends any pending edit on the export row so its proposed values are committed before
            ' they are copied into the plan.
            DiscRowExp.EndEdit()

            ' The four totals are assigned as they stand, DBNull included; a plan column that
            ' disallows nulls would reject a DBNull here.
            DiscRowInDB("ЧасовПоЗЕТ") = DiscRowExp.Item("HoursItogo")
            DiscRowInDB("ЧасовПоПлану") = DiscRowExp.Item("HPlanItogo")
            DiscRowInDB("ЗЕТизучено") = DiscRowExp.Item("ZETPereatt")
            ' This value can be replaced after the course loop, when ЗЕТизучено is positive.
            DiscRowInDB("ЧасовИзучено") = DiscRowExp.Item("HoursPereatt")
            'Нагрузка по семестрам
            For NumCourse As Integer = 1 To CountC
                For NumSemestr As Integer = 1 To CountI
                    ' Each block below follows one pattern: select ПланыНовыеЧасы rows for the
                    ' key, add one through ModulPlan if none exist and the export cell is not
                    ' DBNull, or overwrite Количество on the first row if any exist. With no row
                    ' and a DBNull cell, nothing happens.
                    Dim DiscRowInDBNewHours() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 50 & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                    'Зет по семестрам
                    If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item("ZET" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))) Then
                        ' The arguments follow the Select keys: Код, course, semester, then 0 in
                        ' the slot where the session pass puts the session number, then work type
                        ' 50 and hours type 1.
                        vRUP.ModulPlan.AddZET(DiscRowInDB.Код, NumCourse, NumSemestr, 0, 50, 1, GetValueIsDBNull(DiscRowExp.Item("ZET" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), False, Nothing)
                    ElseIf DiscRowInDBNewHours.Length > 0 Then
                        ' An existing row is updated even when the cell is DBNull, taking whatever
                        ' GetValueIsDBNull returns for it.
                        DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item("ZET" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                    End If
                    'Суммарная учебная нагрузка
                    If RUP.EduSPO_NPO Then
                        ' This block runs only when EduSPO_NPO is set on RUP rather than vRUP, and
                        ' writes work type 1000 through AddZET. The same key and the same
                        ' ЧасовИтого column are handled again further down through AddHours for
                        ' every plan.
                        DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                        If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))) Then
                            vRUP.ModulPlan.AddZET(DiscRowInDB.Код, NumCourse, NumSemestr, 0, 1000, 1, GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), False, Nothing)
                        ElseIf DiscRowInDBNewHours.Length > 0 Then
                            DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                        End If
                    End If
                    'Недели и дни
                    DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 51 & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                    ' Weeks and days share one row of work type 51. It is added when either cell
                    ' holds a value, and on update both Недель and Дней are overwritten, even if
                    ' one of the cells is DBNull.
                    If DiscRowInDBNewHours.Length = 0 And (Not IsDBNull(DiscRowExp.Item("Weeks" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))) Or Not IsDBNull(DiscRowExp.Item("Days" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))) Then
                        vRUP.ModulPlan.AddWeekDays(DiscRowInDB.Код, NumCourse, NumSemestr, 51, 1, GetValueIsDBNull(DiscRowExp.Item("Weeks" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), GetValueIsDBNull(DiscRowExp.Item("Days" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), False)
                    ElseIf DiscRowInDBNewHours.Length > 0 Then
                        With DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow)
                            .Недель = GetValueIsDBNull(DiscRowExp.Item("Weeks" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                            .Дней = GetValueIsDBNull(DiscRowExp.Item("Days" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                        End With
                    End If
                    'Виды занятий
                    For Each curVidZanHour As cVidZan In vRUP.Plan.CollVZ
                        ' Work type 107 keeps its hours in columns prefixed with Часов, so its
                        ' names become Часов, then AttrH, then the index; every other kind of work
                        ' uses AttrH alone.
                        Dim StrEndHours As String = If(curVidZanHour.ID = 107, "Часов", "")
                        'Аудиторная нагрузка
                        DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                        ' Hours type 1 for this kind of work reads AttrH plus the index. The three
                        ' blocks after it insert Inter, Dist or PrPreparing into the same name and
                        ' use hours types 2, 4 and 5, each only when the matching flag on the kind
                        ' of work is set.
                        If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & ((NumCourse - 1) * vRUP.CountI + NumSemestr))) Then
                            vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, NumSemestr, 0, curVidZanHour.ID, 1, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), 0, False, Nothing)
                        ElseIf DiscRowInDBNewHours.Length > 0 Then
                            DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                        End If
                        'Из аудиторной нагрузки ич
                        If curVidZanHour.HasInter Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 2 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                            ' The existence test builds its index with this module's CountI, while
                            ' the add and update use vRUP.CountI; the two must be equal for the
                            ' tested cell to be the one copied.
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter" & ((NumCourse - 1) * CountI + NumSemestr))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, NumSemestr, 0, curVidZanHour.ID, 2, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                            End If
                        End If
                        'ДО для заочной 
                        If curVidZanHour.HasDistH Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 4 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist" & ((NumCourse - 1) * CountI + NumSemestr))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, NumSemestr, 0, curVidZanHour.ID, 4, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                            End If
                        End If
                        'из аудиторной для очной и заочной форм
                        If curVidZanHour.HasPrPreparing Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 5 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing" & ((NumCourse - 1) * CountI + NumSemestr))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, NumSemestr, 0, curVidZanHour.ID, 5, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                            End If
                        End If
                    Next
                    'Суммарная учебная нагрузка для очной 
                    DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                    ' Work type 1000 is handled here for every plan, through AddHours, reading the
                    ' same ЧасовИтого column as the EduSPO_NPO block above.
                    If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * CountI + NumSemestr))) Then
                        vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, NumSemestr, 0, 1000, 1, GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), 0, False, Nothing)
                    ElseIf DiscRowInDBNewHours.Length > 0 Then
                        DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                    End If
                    'Экзамены
                    Dim Row() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 3 & " and КодВидаРаботы=" & 50 & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                    ' Hours type 3 with work type 50 is filled from the ZETPj column through
                    ' AddZET, so it stays on its own row, separate from the type 1 row of work
                    ' type 50.
                    If Row.Length = 0 And Not IsDBNull(DiscRowExp.Item("ZETPj" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))) Then
                        vRUP.ModulPlan.AddZET(DiscRowInDB.Код, NumCourse, NumSemestr, 0, 50, 3, GetValueIsDBNull(DiscRowExp.Item("ZETPj" & ((NumCourse - 1) * vRUP.CountI + NumSemestr))), False, Nothing)
                    ElseIf Row.Length > 0 Then
                        Row(0).Количество = GetValueIsDBNull(DiscRowExp.Item("ZETPj" & ((NumCourse - 1) * vRUP.CountI + NumSemestr)))
                    End If
                    'Контрольные работы по семестрам
                    For Each curControlHour As CControlType In vRUP.Plan.ControlsColl
                        Dim Row1 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & curControlHour.Code & " and Курс=" & NumCourse & " and Семестр=" & NumSemestr)
                        ' A control type is added for a semester only when its ControlSymbol is
                        ' not empty and the text in its ExtShortName column contains the string
                        ' that GetStrImestrNum gives for the semester index. The amount comes from
                        ' CountSymbolInRow.
                        If Row1.Length = 0 And curControlHour.ControlSymbol <> "" And InStr(GetStrValueIsDBNull(DiscRowExp.Item(curControlHour.ExtShortName)), GetStrImestrNum(((NumCourse - 1) * vRUP.CountI + NumSemestr))) > 0 Then
                            vRUP.ModulPlan.AddContrl(DiscRowInDB.Код, NumCourse, NumSemestr, 0, curControlHour.Code, CountSymbolInRow(DiscRowExp, GetStrImestrNum(((NumCourse - 1) * CountI + NumSemestr)), curControlHour.Code), False)
                        ElseIf Row1.Length > 0 Then
                            ' An existing control row is recounted without the symbol and
                            ' containment checks. CountSymbolInRow receives the whole export row
                            ' and the control Code, whereas the session pass counts ControlSymbol
                            ' in a single column.
                            Row1(0).Количество = CountSymbolInRow(DiscRowExp, GetStrImestrNum(((NumCourse - 1) * CountI + NumSemestr)), curControlHour.Code)
                        End If
                    Next
                Next
                ' Sessions run inside each course, from 1 to vRUP.CountS. Their columns carry the
                ' _S suffix, with index (NumCourse - 1) * vRUP.CountS + NumSession, so with three
                ' sessions per course, course 2 session 1 reads index 4.
                For NumSession As Integer = 1 To vRUP.CountS
                    Dim DiscRowInDBNewHours() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                    ' These are the same kinds of work as in the semester pass, read from the _S,
                    ' Inter_S, Dist_S and PrPreparing_S column families.
                    For Each curVidZanHour As cVidZan In vRUP.Plan.CollVZ
                        Dim StrEndHours As String = If(curVidZanHour.ID = 107, "Часов", "")
                        'Нагрузка не из Аудиторной
                        DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                        ' Session rows are keyed on Сессия instead of Семестр, and AddHours gets 0
                        ' for the semester and the session number in the following argument.
                        If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))) Then
                            vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, 0, NumSession, curVidZanHour.ID, 1, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), 0, False, Nothing)
                        ElseIf DiscRowInDBNewHours.Length > 0 Then
                            DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "_S" & ((NumCourse - 1) * vRUP.CountS + NumSession)))
                        End If
                        'Из аудиторной ич
                        If curVidZanHour.HasInter Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 2 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, 0, NumSession, curVidZanHour.ID, 2, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Inter_S" & ((NumCourse - 1) * vRUP.CountS + NumSession)))
                            End If
                        End If
                        'ДО для заочной 
                        If curVidZanHour.HasDistH Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 4 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, 0, NumSession, curVidZanHour.ID, 4, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "Dist_S" & ((NumCourse - 1) * vRUP.CountS + NumSession)))
                            End If
                        End If
                        'из аудиторной для очной и заочной форм
                        If curVidZanHour.HasPrPreparing Then
                            DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 5 & " and КодВидаРаботы=" & curVidZanHour.ID & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                            If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))) Then
                                vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, 0, NumSession, curVidZanHour.ID, 5, GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), 0, False, Nothing)
                            ElseIf DiscRowInDBNewHours.Length > 0 Then
                                DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item(StrEndHours & curVidZanHour.AttrH & "PrPreparing_S" & ((NumCourse - 1) * vRUP.CountS + NumSession)))
                            End If
                        End If
                    Next curVidZanHour
                    'Суммарная учебная нагрузка
                    DiscRowInDBNewHours = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                    ' The session total uses work type 1000 through AddHours, whatever EduSPO_NPO
                    ' is set to.
                    If DiscRowInDBNewHours.Length = 0 And Not IsDBNull(DiscRowExp.Item("ЧасовИтого_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))) Then
                        vRUP.ModulPlan.AddHours(DiscRowInDB.Код, NumCourse, 0, NumSession, 1000, 1, GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), 0, False, Nothing)
                    ElseIf DiscRowInDBNewHours.Length > 0 Then
                        DirectCast(DiscRowInDBNewHours(0), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow).Количество = GetValueIsDBNull(DiscRowExp.Item("ЧасовИтого_S" & ((NumCourse - 1) * vRUP.CountS + NumSession)))
                    End If
                    'Контрольные работы
                    For Each curControlHour As CControlType In vRUP.Plan.ControlsColl
                        Dim Row1 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = vRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & DiscRowInDB.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & curControlHour.Code & " and Курс=" & NumCourse & " and Сессия=" & NumSession)
                        ' All session controls come from one Control_S cell. A control type is
                        ' added only when its ControlSymbol is not empty and CountSymbol finds it
                        ' in that cell, and that same count becomes Количество, both on add and on
                        ' update.
                        If Row1.Length = 0 And curControlHour.ControlSymbol <> "" And CountSymbol(GetStrValueIsDBNull(DiscRowExp.Item("Control_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), curControlHour.ControlSymbol) > 0 Then 'Только итог
                            vRUP.ModulPlan.AddContrl(DiscRowInDB.Код, NumCourse, 0, NumSession, curControlHour.Code, CountSymbol(GetStrValueIsDBNull(DiscRowExp.Item("Control_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), curControlHour.ControlSymbol), False)
                        ElseIf Row1.Length > 0 Then
                            Row1(0).Количество = CountSymbol(GetStrValueIsDBNull(DiscRowExp.Item("Control_S" & ((NumCourse - 1) * vRUP.CountS + NumSession))), curControlHour.ControlSymbol)
                        End If
                    Next curControlHour
                Next NumSession
            Next NumCourse
            'Пересчет Очной формы
            If GetValueIsDBNull(DiscRowInDB("ЗЕТизучено")) > 0 Then
                ' This runs after all courses and replaces the ЧасовИзучено copied from
                ' HoursPereatt with ЗЕТизучено times ЧасовВЗЕТ; for example, 2 units at 30 hours
                ' each give 60. When ЗЕТизучено is zero or missing, the copied value stays.
                DiscRowInDB.ЧасовИзучено = DiscRowInDB.ЗЕТизучено * DiscRowInDB.ЧасовВЗЕТ
            End If
        Next DiscRow
    End Sub
End Class
