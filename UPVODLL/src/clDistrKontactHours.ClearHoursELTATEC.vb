' Clears contact-hour entries that belong to control work types in a curriculum plan, driven by an
' options table of work-type mappings. For each option row the code picks plan rows of the
' matching object type, finds their control hour rows, resolves the contact work-type code, then
' zeroes the matching contact hours in ds.ПланыНовыеЧасы and blanks the corresponding per-term
' column in the fRUP.ModulPlan row. For nested rows the parent level is then passed to
' FillImestrHoursVZ. The options table is built on the first call only, so later calls reuse it.
' GIA runs similar selections of certification and practice rows.
Option Strict Off
Imports System.Math
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports SOLBEFEN
Imports FastReport.Utils
Imports System


Partial Public Class clDistrKontactHours

    Public Sub ClearKontactHoursELTATEC()
        ' The options table is filled only when it is empty; the initializer is chosen by whether
        ' the current plan has work type 153 among its selected work types.
        If dtOptionsTable.Rows.Count = 0 Then
            If fRUP.PlanDS.ВыбранныеВидыРабот.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and КодВидаРабот=153").Length = 0 Then
                InitDataTableForELTATEC()
            Else
                InitDataTableForELTATECNew()
            End If
        End If
        For Each rRow As DataRow In dtOptionsTable.Rows
            Dim sSortTypeObject As String = " and ВидПрактики=" & rRow("TypePr")
            ' Practice rows are narrowed to the option's ВидПрактики only when TypePr is nonzero,
            ' and certification rows only when DetailGiA is set; otherwise every row of the type
            ' with a nonempty name is taken.
            Dim rDiscPlanRows() As dsSOLBEFEN.ПланыСтрокиRow = ds.ПланыСтроки.Select("ТипОбъекта = " & Main.GetValueIsDBNull(rRow("IDTypeObject")) & " and Дисциплина<>''" & IIf(Main.GetValueIsDBNull(rRow("IDTypeObject")) = SOLBEFEN.Global.TypeObject.Практики And Main.GetValueIsDBNull(rRow("TypePr")) <> 0, sSortTypeObject, "") & IIf(Main.GetValueIsDBNull(rRow("IDTypeObject")) = SOLBEFEN.Global.TypeObject.ГИА And fRUP.DetailGiA, " and ВидПрактики=" & rRow("TypePr"), ""))

            For Each rDiscRow In rDiscPlanRows
                ' The module row is looked up by the plan row's Код in the ModulPlan table for
                ' that row's nesting level; its hour columns are the ones cleared below.
                Dim rModulRows() As DataRow = fRUP.ModulPlan(rDiscRow.УровеньВложения).Select("ID =" & rDiscRow.Код)
                ' Without DetailGiA, an exam option skips certification rows not named as a state
                ' exam. A thesis option always skips certification rows whose name has neither
                ' "квалиф" nor "работ".
                If (fRUP.DetailGiA Or Not (Main.GetValueIsDBNull(rRow("TypePr")) = SOLBEFEN.Global.CNs.ГИАЭкз And rDiscRow.ТипОбъекта = SOLBEFEN.Global.TypeObject.ГИА And Not (InStr(rDiscRow.Дисциплина, "госуд", CompareMethod.Text) > 0 And InStr(rDiscRow.Дисциплина, "экзам", CompareMethod.Text) > 0))) _
                    And Not ((Main.GetValueIsDBNull(rRow("TypePr")) = SOLBEFEN.Global.CNs.ГИАРабота And rDiscRow.ТипОбъекта = SOLBEFEN.Global.TypeObject.ГИА) And InStr(rDiscRow.Дисциплина, "квалиф", CompareMethod.Text) = 0 And InStr(rDiscRow.Дисциплина, "работ", CompareMethod.Text) = 0) Then
                    ' Control hour rows are those of the option's IDCtrl work type with a positive
                    ' amount and the contact hour type; when ZaochF is set and CountS is positive,
                    ' only rows without a semester qualify.
                    Dim rHourRows() As dsSOLBEFEN.ПланыНовыеЧасыRow = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rDiscRow.Код & " and КодВидаРаботы=" & GetValueIsDBNull(rRow("IDCtrl")) & " and IsNull(Количество,0)>0" & IIf(fRUP.ZaochF And fRUP.CountS > 0, " and IsNull(Семестр,0)=0", "") & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Контактные)
                    If rHourRows.Length = 0 Then Continue For
                    Dim rWorkTypeRows() As dsSOLBEFEN.СправочникВидыРаботRow = ds.СправочникВидыРабот.Select("Аббревиатура='" & rRow("AbbrKontHours") & "'")
                    Dim iKod As Integer
                    ' A nonzero IDKontHours takes precedence over the abbreviation lookup; when
                    ' neither yields a code, the discipline is skipped.
                    If GetValueIsDBNull(rRow("IDKontHours")) <> 0 Then
                        iKod = rRow("IDKontHours")
                    ElseIf rWorkTypeRows.Length > 0 Then
                        iKod = rWorkTypeRows(0).Код
                    Else
                        Continue For
                    End If
                    For Each rHourRow In rHourRows
                        ' Contact rows to clear must share the control row's course, semester and
                        ' session, with nulls compared as 0, and must still have a positive
                        ' amount.
                        Dim ImestrHours() As dsSOLBEFEN.ПланыНовыеЧасыRow = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rDiscRow.Код & " and КодВидаРаботы=" & iKod & " and IsNull(Курс,0)=" & GetValueIsDBNull(rHourRow("Курс")) & " and IsNull(Семестр,0)=" & GetValueIsDBNull(rHourRow("Семестр")) & " and IsNull(Сессия,0)=" & GetValueIsDBNull(rHourRow("Сессия")) & " and IsNull(Количество,0)>0")
                        For Each rImestrHour In ImestrHours
                            rImestrHour.Количество = 0
                            ' The amount is already zeroed before the Try, so a failure while
                            ' clearing the module column still leaves the hours at 0.
                            Try
                                If fRUP.ZaochF And fRUP.CountS > 0 Then
                                    If GetValueIsDBNull(rImestrHour("Сессия")) > 0 Then
                                        ' The session column index is (course-1)*CountS+session;
                                        ' for example, course 3 and session 2 with CountS=3 give
                                        ' suffix _S8. Rows with session 0 are zeroed, but no
                                        ' column is cleared.
                                        rModulRows(0)("" & fRUP.Plan.GetVZ(iKod).AttrH & "_S" & ((GetValueIsDBNull(rImestrHour("Курс")) - 1) * fRUP.CountS + GetValueIsDBNull(rImestrHour("Сессия")))) = DBNull.Value
                                        ' The parent one level up is passed to FillImestrHoursVZ
                                        ' for the same course and session, with the last flag True
                                        ' to mark the session variant.
                                        If rDiscRow.УровеньВложения > 1 Then fRUP.ModulPlan.FillImestrHoursVZ(rDiscRow.КодРодителя, rDiscRow.УровеньВложения - 1, fRUP.Plan.GetVZ(iKod), GetValueIsDBNull(rImestrHour("Курс")), GetValueIsDBNull(rImestrHour("Сессия")), 1, True, True)
                                    End If
                                Else
                                    ' The semester column index is (course-1)*CountI+semester; for
                                    ' example, course 2 and semester 1 with CountI=2 give the
                                    ' column AttrH followed by 3.
                                    rModulRows(0)("" & fRUP.Plan.GetVZ(iKod).AttrH & ((GetValueIsDBNull(rImestrHour("Курс")) - 1) * fRUP.CountI + GetValueIsDBNull(rImestrHour("Семестр")))) = DBNull.Value
                                    If rDiscRow.УровеньВложения > 1 Then fRUP.ModulPlan.FillImestrHoursVZ(rDiscRow.КодРодителя, rDiscRow.УровеньВложения - 1, fRUP.Plan.GetVZ(iKod), GetValueIsDBNull(rImestrHour("Курс")), GetValueIsDBNull(rImestrHour("Семестр")), 1, True, False)
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                End If
            Next
        Next

    End Sub

    Private Sub GIA()
        ' With DetailGiA, certification rows are split by ВидПрактики into thesis and exam kinds;
        ' without it, every certification row is taken and the name tests tell them apart.
        Dim rDiscPlanRows() As dsSOLBEFEN.ПланыСтрокиRow = ds.ПланыСтроки.Select("ТипОбъекта = " & SOLBEFEN.Global.TypeObject.ГИА & " and Дисциплина<>''" & If(fRUP.DetailGiA, " and ВидПрактики=" & SOLBEFEN.Global.CNs.ГИАРабота, ""))
        For Each rDiscRow In rDiscPlanRows
            If Not fRUP.DetailGiA Then
                If InStr(rDiscRow.Дисциплина, "госуд", CompareMethod.Text) > 0 And InStr(rDiscRow.Дисциплина, "экзам", CompareMethod.Text) > 0 Then
                End If
            End If
        Next
        rDiscPlanRows = ds.ПланыСтроки.Select("ТипОбъекта = " & SOLBEFEN.Global.TypeObject.ГИА & " and Дисциплина<>''" & If(fRUP.DetailGiA, " and ВидПрактики=" & SOLBEFEN.Global.CNs.ГИАЭкз, ""))
        For Each rDiscRow In rDiscPlanRows
            If Not fRUP.DetailGiA Then
                If InStr(rDiscRow.Дисциплина, "квалиф", CompareMethod.Text) = 0 And InStr(rDiscRow.Дисциплина, "работ", CompareMethod.Text) = 0 Then
                End If
            End If
        Next
        ' A practice row counts as pre-diploma by either its ВидПрактики or a name containing
        ' "преддип"; an educational one must not have that word in its name.
        rDiscPlanRows = ds.ПланыСтроки.Select("ТипОбъекта = " & SOLBEFEN.Global.TypeObject.Практики & " and Дисциплина<>''")
        For Each rDiscRow In rDiscPlanRows
            If (Main.GetValueIsDBNull(rDiscRow("ВидПрактики")) = SOLBEFEN.Global.CNs.Преддипл Or InStr(rDiscRow.Дисциплина, "преддип", CompareMethod.Text) > 0) Then

            End If
            If (Main.GetValueIsDBNull(rDiscRow("ВидПрактики")) = SOLBEFEN.Global.CNs.Учебн And InStr(rDiscRow.Дисциплина, "преддип", CompareMethod.Text) = 0) Then

            End If

        Next

    End Sub


End Class
