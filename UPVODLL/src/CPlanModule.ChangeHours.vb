' Recalculates and saves a plan row's hours after one hour cell is edited. ChangeHours parses the
' column name into a kind of hours and a combined period index. It clamps dependent columns so
' they never exceed the base value and saves each changed value through UpdateHours. It then
' refreshes derived totals, independent-work hours, week data and the parent row one level up. For
' elective rows it passes the edit to CopyHoursToSiblings, which re-enters ChangeHours for each
' sibling while the shared mInSiblingHoursCopy flag stops those nested calls from copying again.
Imports System.Data.SqlClient
Imports SOLBEFEN.Global
Imports FastReport
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.Data
Imports DevExpress.XtraSpreadsheet
Imports System.Windows.Forms

Partial Public Class CPlanModule

#Region "Поля класса"

    ' Set while an edited value is being copied to sibling electives.
    Private mInSiblingHoursCopy As Boolean = False

#End Region

#Region "Methods"


    ''' <summary>
    ''' vColumnName is a base hour column name (VZ name plus period number) with optional "_S",
    ''' "Inter", "Dist", "PrPreparing", "Pj", "ET" or "ВНед" parts. A row with an empty Name is left
    ''' untouched.
    ''' </summary>
    Public Sub ChangeHours(ByVal vColumnName As String, row As DataRow, vID_VZ As Integer, _
                            Optional ByVal vIsPj As Boolean = False)

        'Обновляем auto-Itog
        Dim iKurs, iScmstr As Integer

        Dim curVal As Decimal = 0
        Dim prevVal As Decimal = 0

        Dim curColumn As String
        Dim IsSessForm As Boolean = False
        Dim IsInter As Boolean = False
        Dim IsDist As Boolean = False
        Dim IsET As Boolean = False
        Dim IsPr = False
        ' Hour type 1 is the base column. Each later suffix check overrides it, so with several
        ' suffixes the last matching check decides the type.
        Dim curTypeHour As Integer = 1
        If row("Name").ToString <> "" Then

            curVal = Main.GetValueIsDBNull(row.Item(vColumnName))

            curColumn = vColumnName

            ' "_S" is stripped first so the rest of the name parses the same way for session and
            ' semester columns. InStr returns a position, and any nonzero position counts as True.
            If InStr(curColumn, "_S") Then
                IsSessForm = True
                curColumn = Replace(curColumn, "_S", "")
            End If

            If InStr(curColumn, "Inter") Then
                IsInter = True
                curTypeHour = 2
                curColumn = Replace(curColumn, "Inter", "")
            End If

            If InStr(curColumn, "Dist") Then
                IsDist = True
                curTypeHour = 4
                curColumn = Replace(curColumn, "Dist", "")
            End If

            If InStr(curColumn, "PrPreparing") Then
                IsPr = True
                curTypeHour = 5
                curColumn = Replace(curColumn, "PrPreparing", "")
            End If

            If vIsPj Then
                curColumn = Replace(curColumn, "Pj", "")
                curTypeHour = 3
            End If

            If InStr(curColumn, "ET") Then
                IsET = True
                curTypeHour = 6
                curColumn = Replace(curColumn, "ET", "")
            End If

            curColumn = Replace(curColumn, "ВНед", "")

            ' A dependent value may not exceed its base column. For example, with a base of 36 and
            ' Inter typed as 40, the cell is reset to 36. If the base is empty or 0, the cell is
            ' reset to 0.
            If (IsInter Or IsDist Or IsPr) Then

                If IsSessForm Then
                    ' For session columns the base name is rebuilt by putting "_S" back after the
                    ' VZ name, because curColumn no longer has it.
                    prevVal = Main.GetValueIsDBNull(row.Item(Replace(curColumn, ColumnsVZColl(vID_VZ).Name, ColumnsVZColl(vID_VZ).Name & "_S")))
                Else
                    prevVal = Main.GetValueIsDBNull(row.Item(curColumn))
                End If

                If curVal > prevVal Then
                    curVal = If(prevVal > 0, prevVal, 0)
                    row.Item(vColumnName) = Main.SetValueIsDBNull(curVal)
                End If
            End If

            ' After all suffixes and the VZ name are removed, only the combined period number must
            ' remain, or CInt throws.
            iKurs = CInt(Replace(curColumn, ColumnsVZColl(vID_VZ).Name, ""))

            If IsSessForm Then
                ' Splits the combined number into a group and a position inside it. For example,
                ' with CountS = 3 and column number 5: iScmstr = 4 \ 3 + 1 = 2 and iKurs = 5 - 3 =
                ' 2. Semester columns use CountI instead.
                iScmstr = (iKurs - 1) \ CountS + 1
                iKurs = iKurs - (iScmstr - 1) * CountS
                IsSessForm = True
            Else
                iScmstr = (iKurs - 1) \ CountI + 1
                iKurs = iKurs - (iScmstr - 1) * CountI
            End If
            ' ET hours are saved as type 6 and written back unchanged.
            If IsET Then
                UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, 6, IsSessForm, Nothing, False)
                row.Item(vColumnName) = Main.SetValueIsDBNull(curVal)
            End If

            'Значения часов на Все семестры (год)
            If InStr(vColumnName, "ВНед") > 0 Then
                ' Week and day counts come from the schedule for this period. A positive
                ' WeekTOFact replaces them with the fact week count and zero days.
                Dim nW_T As Integer = fRUP.GYP(iScmstr).Row(iKurs).nW_T
                Dim nD_T As Integer = fRUP.GYP(iScmstr).Row(iKurs).nD_T
                If fRUP.Plan.WeekTOFact(iScmstr, iKurs) > 0 Then
                    nW_T = CInt(fRUP.Plan.WeekTOFact(iScmstr, iKurs))
                    nD_T = 0
                End If

                ' The weekly value is saved as type 3 first. From here on curVal holds the
                ' converted total, and only its integer part goes into the base column.
                UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, 3, IsSessForm, Nothing, False)
                curVal = singleHInWToH(curVal, nW_T, nD_T)
                row.Item(curColumn) = Main.SetValueIsDBNull(Int(curVal))
            End If

            ' Saves the edited value, or the converted total for ВНед, under the finally chosen
            ' hour type.
            UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, curTypeHour, IsSessForm, Nothing, False)

            '====Расчет автоитога+====

            Dim isUpdated1 As Boolean = False
            Dim isUpdated2 As Boolean = False
            Dim isUpdated3 As Boolean = False

            If fRUP.Plan.CollVZ.Contains(vID_VZ.ToString) Then
                ' Only an edit of the base column narrows its dependent columns. Edits of the
                ' dependent columns themselves were clamped above.
                If Not (IsInter Or IsDist Or IsPr Or InStr(vColumnName, "ВНед") > 0 Or IsET) Then 'Результирующий вид занятий+
                    If fRUP.Plan.CollVZ.Item(vID_VZ.ToString).HasInter Then
                        curColumn = Replace(vColumnName, ColumnsVZColl(vID_VZ).Name, ColumnsVZColl(vID_VZ).Name & "Inter") 'Объем на факультет
                        ' Clamps only downward, so raising the base leaves dependents as they are.
                        ' The isUpdated flags mark which parent totals must be refilled at the
                        ' end.
                        If Main.GetValueIsDBNull(row.Item(curColumn)) > curVal Then
                            row.Item(curColumn) = Main.SetValueIsDBNull(curVal)
                            UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, 2, IsSessForm, Nothing, False)
                            isUpdated1 = True
                        End If
                    End If

                    If fRUP.Plan.CollVZ.Item(vID_VZ.ToString).HasDistH Then
                        curColumn = Replace(vColumnName, ColumnsVZColl(vID_VZ).Name, ColumnsVZColl(vID_VZ).Name & "Dist") 'Объем на кафедру
                        If Main.GetValueIsDBNull(row.Item(curColumn)) > curVal Then
                            row.Item(curColumn) = Main.SetValueIsDBNull(curVal)
                            UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, 4, IsSessForm, Nothing, False)
                            isUpdated2 = True
                        End If
                    End If

                    If fRUP.Plan.CollVZ.Item(vID_VZ.ToString).HasPrPreparing Then
                        curColumn = Replace(vColumnName, ColumnsVZColl(vID_VZ).Name, ColumnsVZColl(vID_VZ).Name & "PrPreparing") 'Подготовка пр. на кафедру
                        If Main.GetValueIsDBNull(row.Item(curColumn)) > curVal Then
                            row.Item(curColumn) = Main.SetValueIsDBNull(curVal)
                            UpdateHours(row.Item("ID"), vID_VZ, curVal, iScmstr, iKurs, 5, IsSessForm, Nothing, False)
                            isUpdated3 = True
                        End If

                    End If
                End If
            End If
            ' Refreshes this row's own total hours for the group when the ЧасовИтого column
            ' changes in a plan flagged asZaochF.
            If RUP.asZaochF And InStr(vColumnName, "ЧасовИтого") > 0 And Not row.Item("IsWithoutZET") Then
                FillImestrItogHours(row.Item("ID"), row.Item("LevelNum"), iScmstr, 1)
            End If

            ' Commits the row edit before the aggregate steps below read and compute over the
            ' tables.
            row.EndEdit()

            If vID_VZ = 1000 Then
                ' Runs only for session columns, or when the plan has no sessions at all.
                If IsSessForm OrElse RUP.CountS = 0 Then 'Если Сессионная форма, или годовой план, обновляем Сводные часы
                    If Not row.IsNull("TypeObject") Then
                        'Добавляем Часы без расписания практик в часы ПрПодг очной Формы
                        If row.Item("TypeObject") = TypeObject.Практика Then
                            If Not fRUP.PlanParamRow.IsFlagPractInPrHNull Then
                                If fRUP.PlanParamRow.FlagPractInPrH Then
                                    Dim oVZ As cVidZan = fRUP.Plan.GetVZ(103)
                                    If Not oVZ Is Nothing Then
                                        ' Derives the VZ 103 hours as the edited total minus the
                                        ' other type-1 hours of this object in the same group and
                                        ' period, with work types between 100 and 1000 and VZ 103
                                        ' excluded. For example, a total of 108 with 72 other
                                        ' hours gives 36.
                                        Dim newVal As Decimal = curVal - Main.GetValueIsDBNull((RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row.Item("ID") & " and КодТипаЧасов = 1 and " & _
                                                            "КодВидаРаботы > 100 AND КодВидаРаботы < 1000 AND " & _
                                                            " КодВидаРаботы <> 103 and IsNull(Курс,0)=" & iScmstr & " and " & _
                                                            If(RUP.CountS > 0, "IsNull(Сессия,0) = ", "IsNull(Семестр, 0) = ") & iKurs)))
                                        UpdateHours(row.Item("ID"), 103, newVal, iScmstr, iKurs, curTypeHour, IsSessForm, Nothing, False)


                                        Dim col As String = ""
                                        Dim colVZ As String = ""
                                        Dim isUpdatedInter As Boolean = False
                                        Dim isUpdatedDist As Boolean = False
                                        Dim isUpdatedPr As Boolean = False
                                        If fRUP.CountS = 0 Then
                                            ' Rebuilds the column number as the reverse of the
                                            ' split above, so group 2, position 2 with a count of
                                            ' 3 gives 5.
                                            col = oVZ.AttrH & CStr((iScmstr - 1) * fRUP.CountI + iKurs)
                                        Else
                                            col = oVZ.AttrH & "_S" & CStr((iScmstr - 1) * fRUP.CountS + iKurs)
                                        End If
                                        ' The VZ 103 column receives newVal as is, and its Inter,
                                        ' Dist and PrPreparing columns are then clamped the same
                                        ' way as for the edited VZ.
                                        row.Item(col) = newVal
                                        If oVZ.HasInter Then
                                            colVZ = Replace(col, oVZ.AttrH, oVZ.AttrH & "Inter") 'Объем на факультет
                                            If Main.GetValueIsDBNull(row.Item(colVZ)) > newVal Then
                                                row.Item(colVZ) = Main.SetValueIsDBNull(newVal)
                                                UpdateHours(row.Item("ID"), 103, newVal, iScmstr, iKurs, 2, IsSessForm, Nothing, False)
                                                isUpdatedInter = True
                                            End If
                                        End If

                                        If oVZ.HasDistH Then
                                            colVZ = Replace(col, oVZ.AttrH, oVZ.AttrH & "Dist") 'Объем на кафедру
                                            If Main.GetValueIsDBNull(row.Item(colVZ)) > newVal Then
                                                row.Item(colVZ) = Main.SetValueIsDBNull(newVal)
                                                UpdateHours(row.Item("ID"), 103, newVal, iScmstr, iKurs, 4, IsSessForm, Nothing, False)
                                                isUpdatedDist = True
                                            End If
                                        End If

                                        If oVZ.HasPrPreparing Then
                                            colVZ = Replace(col, oVZ.AttrH, oVZ.AttrH & "PrPreparing") 'Подготовка пр. на кафедру
                                            If Main.GetValueIsDBNull(row.Item(colVZ)) > newVal Then
                                                row.Item(colVZ) = Main.SetValueIsDBNull(newVal)
                                                UpdateHours(row.Item("ID"), 103, newVal, iScmstr, iKurs, 5, IsSessForm, Nothing, False)
                                                isUpdatedPr = True
                                            End If
                                        End If

                                        ' Propagates the VZ 103 change to the parent one level up,
                                        ' refilling the dependent types only where a clamp
                                        ' happened.
                                        If row.Item("LevelNum") > 1 And row.Item("VidObject") <> VidObject.Дисциплина Then
                                            FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, oVZ, iScmstr, iKurs, 1, False, IsSessForm)
                                            If isUpdatedInter Then
                                                FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, oVZ, iScmstr, iKurs, 2, False, IsSessForm)
                                            End If
                                            If isUpdatedDist Then
                                                FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, oVZ, iScmstr, iKurs, 4, False, IsSessForm)
                                            End If

                                            If isUpdatedPr Then
                                                FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, oVZ, iScmstr, iKurs, 5, False, IsSessForm)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If

            ' Recalculates the independent-work share for this period under the same session
            ' condition as above.
            If IsSessForm OrElse RUP.CountS = 0 Then
                'Обновляем % самостоятельного изучения
                UpdateAddonHoursSRS(row, iScmstr, iKurs, IsSessForm)
            End If


            ' Reads the ЧасовСР column for the same period after UpdateAddonHoursSRS has run, and
            ' saves it as VZ 107 with hour type 1.
            If IsSessForm Then
                UpdateHours(row.Item("ID"), 107, Main.GetValueIsDBNull(row.Item("ЧасовСР_S" & CStr((iScmstr - 1) * CountS + iKurs))), iScmstr, iKurs, 1, IsSessForm, Nothing, False)
            Else
                UpdateHours(row.Item("ID"), 107, Main.GetValueIsDBNull(row.Item("ЧасовСР" & CStr((iScmstr - 1) * CountI + iKurs))), iScmstr, iKurs, 1, IsSessForm, Nothing, False)
            End If

            ' Saves the row's overall plan total from HPlanItogo after all period changes above.
            UpdateHoursItogFact(row.Item("ID"), Main.GetValueIsDBNull(row.Item("HPlanItogo")))

            ' Week and day data are recalculated only for practices and disciplines, and only in
            ' plans flagged IsWithoutZE.
            If Me.RUP.IsWithoutZE AndAlso (row.Item("TypeObject") = TypeObject.Практика OrElse row.Item("TypeObject") = TypeObject.Дисциплина) Then

                ' Rows with a non-standard week are skipped unless the value was cleared to 0.
                If row.Item("IsNotStandartWeek") = False OrElse curVal = 0 Then
                    If IsSessForm Then
                        ' Session columns pass CountI as the third argument, while semester
                        ' columns pass the parsed position.
                        CalculateWD(row, iScmstr, CountI, True)
                    Else
                        CalculateWD(row, iScmstr, iKurs, True)
                    End If
                End If
            End If

            ' Electives are copied to their siblings only when the plan keeps VZ hours equal and
            ' the row is neither multiselect nor marked as unequal with PzType 0. The flag check
            ' stops the copies from copying again.
            If Not mInSiblingHoursCopy AndAlso row.Item("VidObject") = VidObject.ДисциплинаПоВыбору AndAlso Not fRUP.PlanParamRow.IsNotEqualsVZ AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso Main.GetValueIsDBNull(row.Item("PzType")) = 0 Then
                CopyHoursToSiblings(vColumnName, row, vID_VZ, vIsPj)
            End If

            ' A second copy rule covers ET columns in plans with flagUGU when IsNotEqualsOther is
            ' not set.
            If Not mInSiblingHoursCopy AndAlso RUP.flagUGU AndAlso IsET AndAlso row.Item("VidObject") = VidObject.ДисциплинаПоВыбору AndAlso Not Main.GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso Main.GetValueIsDBNull(row.Item("PzType")) = 0 Then
                CopyHoursToSiblings(vColumnName, row, vID_VZ, vIsPj)
            End If

            If row.Item("LevelNum") > 1 And row.Item("VidObject") <> VidObject.Дисциплина Then
                ' Skips parent refresh for practices in EduSPO3p or EduSPO3pp plans, unless
                ' YPrWithTO is set and the practice is Производственная.
                If Not ((RUP.EduSPO3p OrElse RUP.EduSPO3pp) AndAlso row.Item("TypeObject") = TypeObject.Практика AndAlso Not (fRUP.YPrWithTO AndAlso row.Item("TypePr") = CNs.Производственная)) Then
                    ' For VZ 1000 only the parent's session or semester totals are refilled, and
                    ' the method returns before the per-VZ refill.
                    If vID_VZ = 1000 Then
                        If IsSessForm Then
                            FillSessionItogHours(row.Item("IDParent"), row.Item("LevelNum") - 1, iScmstr, iKurs, False)
                        Else
                            FillImestrItogHours(row.Item("IDParent"), row.Item("LevelNum") - 1, iScmstr, iKurs)
                        End If
                        Exit Sub
                    End If
                    ' Refills the parent's hours for the edited type, plus types 2, 4 and 5 when
                    ' the base edit clamped them.
                    FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, ParentPlan.GetVZ(vID_VZ), iScmstr, iKurs, curTypeHour, False, IsSessForm)
                    If isUpdated1 Then
                        FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, ParentPlan.GetVZ(vID_VZ), iScmstr, iKurs, 2, False, IsSessForm)
                    End If
                    If isUpdated2 Then
                        FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, ParentPlan.GetVZ(vID_VZ), iScmstr, iKurs, 4, False, IsSessForm)
                    End If
                    If isUpdated3 Then
                        FillImestrHoursVZ(row.Item("IDParent"), row.Item("LevelNum") - 1, ParentPlan.GetVZ(vID_VZ), iScmstr, iKurs, 5, False, IsSessForm)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the edited value to every other non-empty sibling under the same parent and runs
    ''' ChangeHours on each; the copies themselves copy no further.
    ''' </summary>
    Private Sub CopyHoursToSiblings(ByVal vColumnName As String, row As DataRow, vID_VZ As Integer, ByVal vIsPj As Boolean)
        ' Set before any sibling is touched, so each nested ChangeHours sees it and skips its own
        ' sibling copy.
        mInSiblingHoursCopy = True
        Try
            ' Siblings are the other rows at the same level under the same parent with IsNotEmpty
            ' set, excluding TypeObject 1.
            For Each dr As DataRow In Me.Item(row.Item("LevelNum")).Select("ID<>" & row.Item("ID") & " and IDParent=" & row.Item("IDParent") & " and IsNotEmpty=true AND TypeObject <> 1")
                dr.Item(vColumnName) = row.Item(vColumnName)
                ' Each sibling goes through the full ChangeHours path, so its own clamps, saves
                ' and parent refresh run as well.
                ChangeHours(vColumnName, dr, vID_VZ, vIsPj)
            Next
        Finally
            ' Cleared in Finally so a failure in a sibling cannot leave copying disabled for later
            ' edits.
            mInSiblingHoursCopy = False
        End Try
    End Sub

#End Region

End Class
