' Copies re-attestation results from an input DataTable into this plan's per-level row tables and
' into the matching ПланыСтроки rows of RUP.PlanDS. ImportInfoFromReduse walks the input rows and
' skips any row that ReduceRowChanged reports as unchanged. For changed rows it copies the type,
' grade and amounts, then clears or adjusts dependent hour, ZET and control data and refreshes the
' parent row. ReduceDetailRowChanged compares a row against its ПереаттестацияДетали records and
' deletes records whose type became Незачтена. Before each such delete, RestoreRowValue writes the
' recorded former amounts back into the plan row.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.[Global]

Partial Public Class CPlanModule

    ''' <summary>
    ''' The t argument is not read in this body; Progress, if set, is called with stage 1 at the
    ''' start, percentages while looping and stage 2 at the end.
    ''' </summary>
    Public Sub ImportInfoFromReduse(ByVal vTable As DataTable, ByRef t As String)
        ' Rows of the two base object types and rows whose IsNotEmpty is false never reach the
        ' loop below.
        Dim rows As DataRow() = vTable.Select("TypeObject <> " & VidObject.vnrBaseSup & " AND TypeObject <> " & VidObject.vnrBaseGIA & " AND IsNotEmpty = true")
        If Not (Progress Is Nothing) Then
            Progress(1, "", 1)
        End If
        Dim j As Integer = 0
        For Each rowRed As DataRow In rows
            j += 1
            If Not (Progress Is Nothing) Then
                ' Percent of rows handled so far; for example, row 3 of 12 reports 25.
                Progress(CInt(j * 100 / rows.Length), "", 1)
            End If
            ' Me(level) is the row table for one nesting level, searched by primary key; input
            ' rows with no plan row are skipped silently.
            Dim rowPlan As DataRow = Me(CInt(rowRed("LevelNum"))).Rows.Find(rowRed("ID"))
            If Not (rowPlan Is Nothing) Then
                ' rowPlan_DS may be Nothing; it is checked before every write below.
                Dim rowPlan_DS As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(rowPlan("ID")))
                'Проверяем были ли изменения
                If ReduceRowChanged(rowRed, rowPlan, rowPlan_DS) Then
                    'Дальнейшие действия только если были изменения
                    rowPlan("PzType") = GetValueIsDBNull(rowRed("PzType"))
                    ' PzType is copied before the branches below because they all test
                    ' rowPlan("PzType"), not the input value.
                    rowPlan("PzOcenka") = GetValueIsDBNull(rowRed("PzOcenka"))
                    If Not (rowPlan_DS Is Nothing) Then
                        rowPlan_DS("ТипПерезачета") = rowPlan("PzType")
                        rowPlan_DS("Оценка") = rowPlan("PzOcenka")
                    End If
                    rowPlan("ZETPereatt") = rowRed("ZETPereatt")
                    rowPlan("HoursPereatt") = rowRed("HoursPereatt")
                    ' A true IsWithoutZET value takes the hours path; otherwise the ZET path is
                    ' used.
                    If GetValueIsDBNull(rowRed("IsWithoutZET")) Then
                        'Вызываем метод расчета нагрузки в других строках
                        UpdateHoursIzucheno(rowRed("ID"), GetValueIsDBNull(rowRed("HoursPereatt")))
                        ' Re-attested hours equal to total hours with a fully credited type clear
                        ' the VZ and WD data; control data is cleared too, except when the type is
                        ' Зачтена.
                        If GetValueIsDBNull(rowRed("HoursPereatt")) = GetValueIsDBNull(rowRed("HoursItogo")) And (rowPlan("PzType") = PzType.Изучена Or rowPlan("PzType") = PzType.Предмет_Считается_Изученным Or rowPlan("PzType") = PzType.Зачтена) Then
                            ClearVZInfo(rowPlan)
                            ClearWDInfo(rowPlan)
                            If rowPlan("PzType") = PzType.Изучена Or rowPlan("PzType") = PzType.Предмет_Считается_Изученным Then ClearCtrlInfo(rowPlan)
                        ElseIf GetValueIsDBNull(rowRed("HoursPereatt")) > 0 And (rowPlan("PzType") = PzType.Отменена Or rowPlan("PzType") = PzType.Изучена_часть_дисциплины Or rowPlan("PzType") = PzType.Зачтена) And GetValueIsDBNull(rowPlan("HPlanItogo")) > GetValueIsDBNull(rowPlan("HoursItogo")) Then
                            ' Reached for a partial credit, where hours are above zero and
                            ' HPlanItogo is still larger than HoursItogo.
                            ClearHoursPereatt(rowPlan, rowRed)
                        End If
                        If RUP.EduSPO_NPO Then
                            'Вызываем метод расчета нагрузки в других строках
                            UpdateHoursIzuchenoAud(rowRed("ID"), GetValueIsDBNull(rowRed("HoursAudNPereatt")))
                        End If
                    Else
                        ' ZETPereatt was copied above, so the recalculation runs before the
                        ' comparisons that follow.
                        ChangeZETPereatt(rowPlan)
                        If GetValueIsDBNull(rowRed("ZETPereatt")) = GetValueIsDBNull(rowRed("ZETExp")) And (rowPlan("PzType") = PzType.Изучена Or rowPlan("PzType") = PzType.Предмет_Считается_Изученным Or rowPlan("PzType") = PzType.Зачтена) Then
                            ClearZETInfo(rowPlan)
                            ClearWDInfo(rowPlan)
                            ClearVZInfo(rowPlan)
                            If rowPlan("PzType") = PzType.Изучена Or rowPlan("PzType") = PzType.Предмет_Считается_Изученным Then ClearCtrlInfo(rowPlan)
                        ElseIf (GetValueIsDBNull(rowRed("ZETPereatt")) > 0) Then
                            If (rowPlan("PzType") = PzType.Отменена OrElse rowPlan("PzType") = PzType.Изучена_часть_дисциплины OrElse rowPlan("PzType") = PzType.Зачтена) Then
                                ' ClearZETPereatt runs only while ZETFact exceeds ZETExp.
                                If GetValueIsDBNull(rowPlan("ZETFact")) > GetValueIsDBNull(rowPlan("ZETExp")) Then
                                    ClearZETPereatt(rowPlan, rowRed)
                                End If
                            End If
                        End If
                        If RUP.EduSPO_NPO Then
                            'Вызываем метод расчета нагрузки в других строках
                            UpdateHoursIzuchenoAud(rowRed("ID"), GetValueIsDBNull(rowRed("HoursAudNPereatt")))
                        End If
                    End If
                    For Each ctrl As CControlType In fRUP.Plan.ControlsColl
                        ' Each control type has its own re-attestation flag column, named by its
                        ' ExtShortName plus "P".
                        rowPlan(ctrl.ExtShortName & "P") = rowRed(ctrl.ExtShortName & "P")
                        ChangeControlsPereatt(ctrl, rowPlan)
                    Next
                    ' Applies only to a vnrComboDifGr row whose parent, one level up, has
                    ' Multiselect 0 or null.
                    If rowPlan("VidObject") = VidObject.vnrComboDifGr AndAlso GetValueIsDBNull(Me(rowPlan("LevelNum") - 1).Rows.Find(rowPlan("IDParent"))("Multiselect")) = 0 Then
                        ' IsNull counts a null PzType as 0 in the filter, so the swap below
                        ' happens only when no sibling discipline is credited in any way.
                        If Me(rowRed("LevelNum")).Select("IDParent=" & rowPlan("IDParent") & " and VidObject=" & VidObject.vnrDisc & " and IsNull(PzType,0)<>" & PzType.Незачтена).Length = 0 Then
                            Dim rowsVid2() As DataRow = Me(rowRed("LevelNum")).Select("IDParent=" & rowPlan("IDParent") & " and VidObject=" & VidObject.vnrDisc)
                            If rowsVid2.Length > 0 Then
                                ' Swaps kinds: the first sibling discipline becomes the group row,
                                ' and the current row becomes a plain discipline.
                                rowsVid2(0)("VidObject") = VidObject.vnrComboDifGr
                                ' Any exception here, including a missing ПланыСтроки row, is
                                ' ignored, so the level-table change stays in place either way.
                                Try
                                    RUP.PlanDS.ПланыСтроки.FindByКод(rowsVid2(0)("ID")).ВидОбъекта = rowsVid2(0)("VidObject")
                                    RUP.PlanDS.ПланыСтроки.FindByКод(rowsVid2(0)("ID")).СчитатьВПлане = rowsVid2(0)("IsSelect")
                                Catch ex As Exception
                                End Try

                                rowPlan("VidObject") = VidObject.vnrDisc
                                Try
                                    RUP.PlanDS.ПланыСтроки.FindByКод(rowPlan("ID")).ВидОбъекта = rowPlan("VidObject")
                                    RUP.PlanDS.ПланыСтроки.FindByКод(rowPlan("ID")).СчитатьВПлане = rowPlan("IsSelect")
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                    If rowRed("LevelNum") > 1 Then

                        ' Runs after every change to a nested row, so the parent always sees the
                        ' updated child values.
                        FillRowInfo(rowRed("IDParent"), rowRed("LevelNum") - 1, False)

                    End If
                End If
            End If
        Next
        If Not (Progress Is Nothing) Then
            Progress(99, "", 2)
        End If
    End Sub

    ''' <summary>
    ''' Sets chngzet for the amount record and chngctrl for the control record, and returns True if
    ''' either is set; it may also restore and delete records as a side effect.
    ''' </summary>
    Private Function ReduceDetailRowChanged(ByVal row As DataRow, ByRef chngzet As Boolean, ByRef chngctrl As Boolean) As Boolean
        ' The amount record is keyed by line, work kind, course and semester, with a null course
        ' or semester read as 0; the work kind is HoursType.Work for rows without ZET and
        ' ViewWorks.Зет otherwise.
        Dim rowZetDet As ПереаттестацияДеталиRow() = RUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & row.Item("IDDisc") & " and КодВидаРабот=" & If(CBool(row.Item("isWithoutZET")), HoursType.Work, ViewWorks.Зет) & " and IsNull(Курс,0)=" & row.Item("Course") & " and IsNull(Семестр,0)=" & row.Item("Im"))
        ' The control record is found by its own Код, taken from IDPereatt, rather than by line.
        Dim rowCtrlDet As ПереаттестацияДеталиRow() = RUP.PlanDS.ПереаттестацияДетали.Select("Код=" & GetValueIsDBNull(row.Item("IDPereatt")) & " and КодВидаРабот=" & GetValueIsDBNull(row.Item("ControlType")) & " and IsNull(Курс,0)=" & row.Item("Course") & " and IsNull(Семестр,0)=" & row.Item("Im"))
        chngzet = False
        chngctrl = False
        ' Only the row with Number 1 is compared for amounts.
        If GetValueIsDBNull(row.Item("Number")) = 1 Then
            If rowZetDet.Length = 0 Then
                ' With no record yet, any type other than Незачтена counts as a change.
                chngzet = GetValueIsDBNull(row.Item("PzType")) <> PzType.Незачтена
            ElseIf GetValueIsDBNull(row.Item("PzType")) = PzType.Незачтена Then
                ' Restore must come first, because RestoreRowValue reads the record's fields and a
                ' deleted DataRow throws on field access.
                RestoreRowValue(rowZetDet(0))
                rowZetDet(0).Delete()
            Else
                ' A record differs when its type, or its studied amount compared with hours or ZET
                ' as the row's kind requires, does not match.
                chngzet = GetValueIsDBNull(rowZetDet(0).Item("ТипЗачета")) <> GetValueIsDBNull(row.Item("PzType")) Or GetValueIsDBNull(rowZetDet(0).Item("КоличествоИзучено")) <> If(CBool(row.Item("isWithoutZET")), GetValueIsDBNull(row.Item("HoursPereatt")), GetValueIsDBNull(row.Item("ZETPereatt")))
            End If
        End If
        If Not IsDBNull(row.Item("ControlType")) Then
            If rowCtrlDet.Length = 0 Then
                chngctrl = GetValueIsDBNull(row.Item("PzTypeControl")) <> PzType.Незачтена
            ElseIf GetValueIsDBNull(row.Item("PzTypeControl")) = PzType.Незачтена Then
                RestoreRowValue(rowCtrlDet(0))
                rowCtrlDet(0).Delete()
            Else
                ' Control records are compared on type and on grade (Оценка against PzOcenka).
                chngctrl = GetValueIsDBNull(rowCtrlDet(0).Item("ТипЗачета")) <> GetValueIsDBNull(row.Item("PzTypeControl")) Or GetValueIsDBNull(rowCtrlDet(0).Item("Оценка")) <> GetValueIsDBNull(row.Item("PzOcenka"))
            End If
        End If
        If chngzet = False AndAlso chngctrl = False Then
            ReduceDetailRowChanged = False
        Else
            ReduceDetailRowChanged = True
        End If

    End Function

    ''' <summary>
    ''' Undoes one detail record's effect on its plan row, using the amounts stored in that record.
    ''' </summary>
    Private Sub RestoreRowValue(ByVal vRedRow As ПереаттестацияДеталиRow)
        Dim rowPlan_DS As ПланыСтрокиRow = vRedRow.ПланыСтрокиRow
        ' The plan row is looked up at the nesting level stored in ПланыСтроки; if either row is
        ' missing, nothing is changed.
        Dim rowPlan As DataRow = If(rowPlan_DS Is Nothing, Nothing, Me(rowPlan_DS.УровеньВложения).Rows.Find(vRedRow.КодСтроки))
        If Not (rowPlan Is Nothing) Then
            ' A record whose work kind matches the row's amount kind restores hours or ZET; any
            ' other kind is treated as a control type.
            If vRedRow.КодВидаРабот = If(rowPlan_DS.СчитатьБезЗЕТ, HoursType.Work, ViewWorks.Зет) Then

                If rowPlan_DS.СчитатьБезЗЕТ Then
                    ' The column suffix is (course − 1) × CountI + semester; for example, course
                    ' 2, semester 1 and CountI 2 give ЧасовИтого3.
                    rowPlan.Item("ЧасовИтого" & (vRedRow.Курс - 1) * CountI + vRedRow.Семестр) = SetValueIsDBNull(vRedRow("КоличествоБыло"))
                    ChangeHours("ЧасовИтого" & (vRedRow.Курс - 1) * CountI + vRedRow.Семестр, rowPlan, vRedRow.КодВидаРабот, False)
                    ' Subtracts the studied amount with a floor of zero: 10 less 4 gives 6, and 3
                    ' less 4 gives 0.
                    rowPlan("HoursPereatt") = SetValueIsDBNull(If(GetValueIsDBNull(rowPlan("HoursPereatt")) >= vRedRow.КоличествоИзучено, GetValueIsDBNull(rowPlan("HoursPereatt")) - vRedRow.КоличествоИзучено, 0))
                    ChangeHoursPereatt(rowPlan)
                Else
                    rowPlan.Item("ZET" & (vRedRow.Курс - 1) * CountI + vRedRow.Семестр) = SetValueIsDBNull(vRedRow("КоличествоБыло"))
                    ChangeZET("ZET" & (vRedRow.Курс - 1) * CountI + vRedRow.Семестр, rowPlan, False)
                    rowPlan("ZETPereatt") = If(GetValueIsDBNull(rowPlan("ZETPereatt")) >= vRedRow.КоличествоИзучено, GetValueIsDBNull(rowPlan("ZETPereatt")) - vRedRow.КоличествоИзучено, 0)
                    ChangeZETPereatt(rowPlan)
                End If
            Else
                ' The semester code is appended once per unit of КоличествоБыло, so a value of 0
                ' adds nothing.
                Dim strHours As String = ""
                Dim vCtrl As CControlType = RUP.Plan(vRedRow.КодВидаРабот)
                For i As Integer = 1 To vRedRow.КоличествоБыло
                    strHours = strHours & GetStrImestrNum((vRedRow.Курс - 1) * CountI + vRedRow.Семестр)
                Next
                rowPlan(vCtrl.ExtShortName) = GetStrValueIsDBNull(rowPlan(vCtrl.ExtShortName)) & strHours
                ChangeControls(vCtrl, rowPlan)
                ' The "P" flag is cleared only if all other records for the same line and work
                ' kind, excluding this one by Код, sum to zero.
                If GetValueIsDBNull(RUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "Код<>" & vRedRow.Код & " and КодСтроки=" & vRedRow.КодСтроки & " and КодВидаРабот=" & vRedRow.КодВидаРабот)) = 0 Then
                    rowPlan(vCtrl.ExtShortName & "P") = False
                    ChangeControlsPereatt(vCtrl, rowPlan)
                End If
            End If
        End If

    End Sub

End Class
