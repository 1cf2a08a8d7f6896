' Recomputes a plan row's derived values when its credit units (ZET), total hours or re-certified
' hours change, then pushes them to parent rows, the plan stores and, under the mixed-type rule,
' to sibling rows. ChangeZET parses the edited column into a course and term and then refreshes
' parent totals, weeks and days for practice rows, and the ZET, fact, hours and SRS stores. The
' CalculateWD overloads turn hours or ZET into weeks and days on a six-day week, both for grid
' rows and for ПланыНовыеЧасы rows. Two busy flags stop a sibling copy from starting another copy
' from inside itself.
Imports SOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' Set while ChangeZET copies a value to siblings, so each nested ChangeZET still does its own
    ''' updates but skips copying again.
    ''' </summary>
    Private mZETSiblingsBusy As Boolean = False
    ''' <summary>
    ''' Same guard for ChangeHoursItogo; while it is set, the nested call on each sibling returns at
    ''' once.
    ''' </summary>
    Private mHoursItogoSiblingsBusy As Boolean = False

#Region "Расчет Недель и Дней"

    Public Sub ChangeZET(ByVal vColumnName As String, ByVal row As System.Data.DataRow, Optional ByVal vIsPj As Boolean = False)

        Dim vC As Integer
        Dim vI As Integer
        Dim vS As Integer
        Dim vZET As Decimal = 0
        Dim IsSemestr As Boolean = False
        Dim vColNameZET As String = vColumnName

        If row("Name").ToString <> "" Then

            row(vColumnName) = SetValueIsDBNull(row(vColumnName))

            vZET = GetValueIsDBNull(row(vColumnName))

            ' Column names may carry "_S" (session grid) and, when vIsPj, "Pj" around ZETn; both
            ' are stripped so that only the flat index n is left for CInt.
            If InStr(vColumnName, "_S") Then
                IsSemestr = True
                vColumnName = Replace(vColumnName, "_S", "")
            End If

            If vIsPj Then
                vColumnName = Replace(vColumnName, "Pj", "")
            End If

            vI = CInt(Replace(vColumnName, "ZET", ""))

            ' Flat index to course and term: with CountI = 2, ZET5 gives vC = 4 \ 2 + 1 = 3 and vS
            ' = 5 - 4 = 1; session columns divide by CountS instead.
            If IsSemestr Then
                vC = (vI - 1) \ CountS + 1
                vS = vI - (vC - 1) * CountS
            Else
                vC = (vI - 1) \ CountI + 1
                vS = vI - (vC - 1) * CountI
            End If

            ' Rows whose IsWithoutZET is true skip the term-total refresh; session totals are only
            ' refilled below the top level.
            If Not GetValueIsDBNull(row.Item("IsWithoutZET")) Then
                If IsSemestr Then
                    If row("LevelNum") > 1 Then
                        FillSessionItogHours(row("ID"), row("LevelNum"), vC, vS, False)
                    End If
                Else
                    If vIsPj Then
                        FillImestrItogHoursPj(row("ID"), row("LevelNum"), vC, vS)
                    Else
                        FillImestrItogHours(row("ID"), row("LevelNum"), vC, vS)
                    End If
                End If
            End If

            ' Practice and internship rows get weeks and days recomputed unless they use
            ' non-standard weeks with a non-zero ZET; for a session column the course's last term,
            ' CountI, is passed as the term.
            If (row.Item("TypeObject") = TypeObject.Практика Or row.Item("TypeObject") = TypeObject.Стажировка) And (Not row.Item("IsNotStandartWeek") Or vZET = 0) Then
                If IsSemestr Then
                    CalculateWD(row, vC, CountI, True)
                Else
                    CalculateWD(row, vC, vS, True)
                End If
            End If

            ' Child rows refill their parent's ZET; session edits reach the parent only when a
            ' course has a single term.
            If row.Item("LevelNum") > 1 Then
                If IsSemestr Then
                    If CountI = 1 Then
                        FillZETImestr(row.Item("IDParent"), row.Item("LevelNum") - 1, vC, CountI, False)
                    End If
                Else
                    FillZETImestr(row.Item("IDParent"), row.Item("LevelNum") - 1, vC, vS, False)
                End If
            End If

            UpdateZET(row.Item("ID"), vZET, vC, vS, vIsPj, Nothing, False)

            UpdateZETFact(row.Item("ID"), GetValueIsDBNull(row.Item("ZETFact")))
            ' Ends the row edit before the hours updates read its ЧасовСР columns.
            row.EndEdit()

            ' ((vC - 1) * CountI) + vS, or CountS for a session, turns the course and term back into the flat column suffix.
            UpdateHours(row("ID"), ViewWorks.Итого, CDec(GetValueIsDBNull(row.Item(If(IsSemestr, "ЧасовСР_S" & CStr(((vC - 1) * CountS) + vS), "ЧасовСР" & CStr(((vC - 1) * CountI) + vS))))), vC, vS, 1, IsSemestr, Nothing, False)

            ' The SRS add-on step runs when the column name lacks "ZET" or the plan has no
            ' sessions (RUP.CountS = 0).
            If Not vColumnName.Contains("ZET") OrElse RUP.CountS = 0 Then
                UpdateAddonHoursSRS(row, vC, vS, IsSemestr)
            End If

            UpdateHoursItogFact(row.Item("ID"), GetValueIsDBNull(row.Item("HPlanItogo")))

            ' For a component part of a mixed-type block, with IsNotEqualsOther false and a row
            ' that is neither multiselect nor DV-unequal, the edited value is copied to every
            ' non-empty, non-attestation sibling under the same parent and recalculated there.
            If Not mZETSiblingsBusy AndAlso row.Item("VidObject") = VidObject.Часть_составляющая AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row("PzType")) = PzType.Смешанные Then
                Dim selectstring As String = "ID<>" & row("ID") & " and IDParent=" & row("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Аттестация
                Dim rowsChild() As System.Data.DataRow = Me.Item(row("LevelNum")).Select(selectstring)

                Dim rowChild As DataRow
                ' Set before recursing so that each sibling's ChangeZET skips this block; Finally
                ' clears it even if a sibling update throws.
                mZETSiblingsBusy = True
                Try
                    For Each rowChild In rowsChild
                        rowChild.Item(vColNameZET) = row.Item(vColNameZET)
                        ChangeZET(vColNameZET, rowChild, vIsPj)
                    Next
                Finally
                    mZETSiblingsBusy = False
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Recomputes weeks and days for every course and term slot of the row.
    ''' </summary>
    Public Sub CalculateWD(ByRef vRow As System.Data.DataRow)
        For vC As Integer = 1 To CountC
            For vI As Integer = 1 To CountI
                CalculateWD(vRow, vC, vI)
            Next
        Next
    End Sub

    Public Sub CalculateWD(ByRef vrow As System.Data.DataRow, ByVal C As Integer, ByVal I As Integer, Optional ByVal ChangeDistr As Boolean = True)
        Dim vW As Integer = 0 'Недель
        Dim vD As Integer = 0 'Дней

        ' Only practice, or internship that is not final-qualification-work preparation (any
        ' internship under EduSPO_NPO), gets a duration; other rows get 0 weeks and 0 days
        ' written.
        If vrow.Item("TypeObject") = TypeObject.Практика OrElse (vrow.Item("TypeObject") = TypeObject.Стажировка AndAlso (GetValueIsDBNull(vrow.Item("TypePr")) <> CNs.ПодготовкаКВыпускнойКвалификационнойРаботе OrElse RUP.EduSPO_NPO)) Then 'ПДП

            If RUP.IsWithoutZE OrElse vrow.Item("IsWithoutZET") Then
                ' In hours mode a week is 36 hours for SPO/NPO, else 54; weeks are truncated by
                ' Int and the remainder becomes days of a six-day week, rounded on assignment: 100
                ' hours at 54 gives 1 week and 46 * 6 / 54 ≈ 5.1, so 5 days.
                Dim SemW As Integer = If(RUP.EduSPO_NPO, 36, 54)
                vW = Int(GetValueIsDBNull(vrow.Item("ЧасовИтого" & CStr(((C - 1) * CountI) + I))) / SemW)
                vD = ((GetValueIsDBNull(vrow.Item("ЧасовИтого" & CStr((((C - 1) * CountI) + I)))) - (vW * SemW)) * 6) / SemW
            Else
                ' ZET mode uses ZetInW units per week; the guard avoids dividing by zero and
                ' leaves 0 weeks and 0 days.
                If RUP.Norms.ZetInW > 0 Then
                    vW = Int(GetValueIsDBNull(vrow.Item("ZET" & CStr((((C - 1) * CountI) + I)))) / RUP.Norms.ZetInW)
                    vD = ((GetValueIsDBNull(vrow.Item("ZET" & CStr((((C - 1) * CountI) + I)))) - (vW * RUP.Norms.ZetInW)) * 6) / RUP.Norms.ZetInW
                End If
            End If
        End If

        vrow.Item("Weeks" & CStr((((C - 1) * CountI) + I))) = SetValueIsDBNull(vW)
        vrow.Item("Days" & CStr((((C - 1) * CountI) + I))) = SetValueIsDBNull(vD)

        ChangeWeekDays(vrow, C, I, ChangeDistr)
    End Sub

    Public Sub CalculateWDforDiffPr()
        ' Only dispersed practice rows that also exist in this module's table for their level are
        ' handled, once per ПДП hours entry with positive quantity, course and term that is not
        ' re-certified; the work kind is HoursType.ПДП in hours mode, else ViewWorks.ПДП.
        For Each rowRUPStr As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Практика & " and РассредПрактика=true")
            Dim rowUPStr() As System.Data.DataRow = Me.Item(rowRUPStr.УровеньВложения).Select("ID =" & rowRUPStr.Код)
            If rowUPStr.Length > 0 Then
                For Each NewHours As dsSOLBEFEN.ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUPStr.Код & " and КодВидаРаботы=" & CStr(IIf(RUP.IsWithoutZE, HoursType.ПДП, ViewWorks.ПДП)) & " and IsNull(Количество,0)>0 and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and Переаттестовано=false")
                    CalculateWD(rowUPStr(0), NewHours.Курс, NewHours.Семестр)
                Next
            End If
        Next
    End Sub

    'Расчет часов отдельным блоком (из табл. Сводная)
    Public Sub CalculateWD(ByVal vWDRow As dsSOLBEFEN.ПланыНовыеЧасыRow, Optional ByVal ChangeDistr As Boolean = True)
        Dim vW As Integer = 0 'Недель
        Dim vD As Integer = 0 'Дней

        Dim vrowRUPStr As dsSOLBEFEN.ПланыСтрокиRow = vWDRow.ПланыСтрокиRow
        ' AndAlso binds tighter than OrElse, so any practice qualifies, while internship also
        ' needs the final-qualification-work condition.
        Dim IsPr As Boolean = vrowRUPStr.ТипОбъекта = TypeObject.Практика OrElse vrowRUPStr.ТипОбъекта = TypeObject.Стажировка AndAlso (GetValueIsDBNull(vrowRUPStr("ВидПрактики")) <> CNs.ПодготовкаКВыпускнойКвалификационнойРаботе OrElse RUP.EduSPO_NPO) 'ПДП

        ' Finds the ПДП entry with the same object, hours type, course and term; only the first
        ' match's Количество is used, and with no match 0 weeks and 0 days are written to vWDRow
        ' itself.
        Dim vrow() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vWDRow.КодОбъекта & " and КодВидаРаботы=" & If(RUP.IsWithoutZE OrElse vrowRUPStr.СчитатьБезЗЕТ, HoursType.ПДП, ViewWorks.ПДП) & " and КодТипаЧасов=" & vWDRow.КодТипаЧасов & " and Курс=" & vWDRow.Курс & " and Семестр=" & vWDRow.Семестр)

        If IsPr AndAlso vrow.Length > 0 Then
            If RUP.IsWithoutZE OrElse vrowRUPStr.СчитатьБезЗЕТ Then 'СПО ÷ НПО
                Dim SemW As Integer = If(RUP.EduSPO_NPO, 36, 54)       '' Длительность в неделях если расчет в часах (для СПО и НПО)
                vW = Int(GetValueIsDBNull(vrow(0).Количество) / SemW)
                vD = ((GetValueIsDBNull(vrow(0).Количество) - (vW * SemW)) * 6) / SemW
            Else
                If RUP.Norms.ZetInW > 0 Then
                    vW = Int(GetValueIsDBNull(vrow(0).Количество) / RUP.Norms.ZetInW)                               '' Длительность в неделях если расчет в ЗЕ
                    vD = ((GetValueIsDBNull(vrow(0).Количество) - (vW * RUP.Norms.ZetInW)) * 6) / RUP.Norms.ZetInW
                End If
            End If
        End If

        With vWDRow
            .Item("Недель") = SetValueIsDBNull(vW)
            .Item("Дней") = SetValueIsDBNull(vD)
        End With

    End Sub

#End Region


    Public Sub ChangeHoursItogo(ByVal vColumnName As String, ByVal row As System.Data.DataRow)
        ' Applies ChangeZET's sibling rule to a total-hours column: each eligible sibling gets the
        ' value and its ZET-based hours updated.
        If Not mHoursItogoSiblingsBusy AndAlso row("VidObject") = VidObject.Часть_составляющая AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row("PzType")) = PzType.Смешанные Then
            Dim selectstring As String = "ID<>" & row("ID") & " and IDParent=" & row("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Аттестация
            Dim rowsChild() As System.Data.DataRow = Me.Item(row("LevelNum")).Select(selectstring)

            Dim rowChild As DataRow
            mHoursItogoSiblingsBusy = True
            Try
                For Each rowChild In rowsChild
                    rowChild.Item(vColumnName) = row.Item(vColumnName)
                    UpdateHoursPoZET(rowChild("ID"), GetValueIsDBNull(row.Item(vColumnName)))
                    ChangeHoursItogo(vColumnName, rowChild)
                Next
            Finally
                mHoursItogoSiblingsBusy = False
            End Try
        End If

    End Sub

    Public Sub ChangeHoursPereatt(ByVal row As System.Data.DataRow)

        ' Re-certified hours become the row's studied hours, and then the parent's re-certified
        ' total is refilled.
        UpdateHoursIzucheno(row.Item("ID"), GetValueIsDBNull(row.Item("HoursPereatt")))

        If row("LevelNum") > 1 Then
            FillItogHoursPereattParent(row("IDParent"), row("LevelNum") - 1, False)
        End If

        ' Same sibling rule, but with no busy flag, because siblings are updated directly rather
        ' than recursed into; they get only the copied value and studied hours.
        If row("VidObject") = VidObject.Часть_составляющая AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row("PzType")) = PzType.Смешанные Then
            Dim selectstring As String = "ID<>" & row("ID") & " and IDParent=" & row("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Аттестация
            Dim rowsChild() As System.Data.DataRow = Me.Item(row("LevelNum")).Select(selectstring)

            Dim rowChild As DataRow
            For Each rowChild In rowsChild
                rowChild.Item("HoursPereatt") = row.Item("HoursPereatt")
                UpdateHoursIzucheno(rowChild.Item("ID"), GetValueIsDBNull(row.Item("HoursPereatt")))
            Next
        End If

        ' Auditorium re-certified hours may not exceed total re-certified hours; when they do,
        ' they are capped to it and ChangeHoursPereattAud passes the change on.
        If GetValueIsDBNull(row.Item("HoursAudNPereatt")) > GetValueIsDBNull(row.Item("HoursPereatt")) Then
            row.Item("HoursAudNPereatt") = row.Item("HoursPereatt")
            ChangeHoursPereattAud(row)
        End If

    End Sub

End Class
