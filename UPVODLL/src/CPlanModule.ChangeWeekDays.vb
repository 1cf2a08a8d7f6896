' Keeps a plan's per-level grid tables and the plan dataset in step for per-semester values. It
' caps the three additional self-study hour kinds, writes the weeks and days of intermediate work
' into ПланыНовыеЧасы and its ПланыРазбиения splits, and refreshes departments on every level. A
' grid row is linked to its plan line in ПланыСтроки through its ID, and semester columns are
' addressed by the index (C - 1) * CountI + I, or by CountS for session columns. ChangeWeekDays
' may call itself for sibling rows, and the bInWeeksMultiCopy field limits that to one level of
' copying.
Imports SOLBEFEN.Global
Imports DevExpress.XtraGrid.Columns
Imports System.Data.SqlClient
Imports DevExpress.XtraTreeList

Partial Public Class CPlanModule

    ''' <summary>
    ''' Caps each enabled additional self-study column (Inter, Dist, PrPreparing) of one semester or
    ''' session so it never exceeds that period's total self-study hours, and pushes any capped
    ''' value on through UpdateHours.
    ''' </summary>
    Private Sub UpdateAddonHoursSRS(ByVal row As DataRow, ByVal C As Integer, ByVal I As Integer, ByVal flagSes As Boolean)
        ' The plan line is used here only to learn whether the row sits in an
        ' educational-programme block, which adds the profile filter to the child sums.
        Dim rowS As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row.Item("ID")), dsSOLBEFEN.ПланыСтрокиRow)

        Dim OOP As Boolean = False
        If rowS.ПланыЦиклыRow IsNot Nothing Then
            OOP = rowS.ПланыЦиклыRow.ТипБлока = CType(SOLBEFEN.Global.DisciplineType.ОбразовательнаяПрограмма, Byte)
        End If

        ' Each pass pairs a column infix with the kind of work that UpdateHours later receives for
        ' that column.
        For y As Integer = 1 To 3
            Dim FullSRSStr As String = ""
            Dim VidZan As SOLBEFEN.Global.ViewWorks
            Dim flagUpdate As Boolean = False
            Dim valueNPr As Decimal = 0
            ' All three switches come from the settings of kind 107, whose ЧасовСР columns these are, not from VidZan.
            Dim VZ As cVidZan = RUP.Plan.GetVZ(CInt(SOLBEFEN.Global.ViewWorks.Аудиторная))

            Select Case y
                Case 1
                    VidZan = SOLBEFEN.Global.ViewWorks.Установочная
                    FullSRSStr = "Inter"
                    flagUpdate = VZ.HasInter
                Case 2
                    VidZan = SOLBEFEN.Global.ViewWorks.НИР
                    FullSRSStr = "Dist"
                    flagUpdate = VZ.HasDistH
                Case 3
                    VidZan = SOLBEFEN.Global.ViewWorks.ПрПодготовка
                    FullSRSStr = "PrPreparing"
                    flagUpdate = VZ.HasPrPreparing
            End Select
            ' A kind that is switched off in the settings keeps its stored value unchanged.
            If flagUpdate Then
                If flagSes Then
                    'for UpdateHours
                    If row.Item("TypeObject") = CType(SOLBEFEN.Global.TypeObject.GIA, SOLBEFEN.Global.TypeObject) OrElse _
                        row.Item("TypeObject") = CType(SOLBEFEN.Global.TypeObject.DV, SOLBEFEN.Global.TypeObject) Then
                        If row.Item("LevelNum") < fRUP.CountLevel Then
                            ' GIA and DV rows above the deepest level take these hours as the sum
                            ' over their next-level children. Alternatives not chosen are left out, and in
                            ' an OOP block only rows matching the profile filter count.
                            valueNPr = CType(GetValueIsDBNull(Me(row.Item("LevelNum") + 1).Compute("Sum(ЧасовСР" & FullSRSStr & "_S" & (C - 1) * CountS + I & ")", "IDParent=" & row.Item("ID") & " and VidObject<>" & SOLBEFEN.Global.VidObject.ObjectVidWork & GetSPO3pFilter(False, False) & If(OOP, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))), Decimal)
                            row.Item("ЧасовСР" & FullSRSStr & "_S" & (C - 1) * CountS + I) = SetValueIsDBNull(valueNPr)
                        End If
                    End If

                    ' This re-reads the value, which the child sum above may just have replaced,
                    ' before comparing it with the total self-study hours of the same period.
                    valueNPr = CType(GetValueIsDBNull(row.Item("ЧасовСР" & FullSRSStr & "_S" & (C - 1) * CountS + I)), Decimal)
                    ' For example, an add-on of 10 against a total of 7.5 is cut to 7. Against a
                    ' total of 0 or below, it is cut to 0. Values not above the total are left as
                    ' they are.
                    If valueNPr > GetValueIsDBNull(row.Item("ЧасовСР_S" & (C - 1) * CountS + I)) Then
                        'Зануляем не целочисленные значения. Обсуждалось
                        valueNPr = CType(If(GetValueIsDBNull(row.Item("ЧасовСР_S" & (C - 1) * CountS + I)) > 0, Int(GetValueIsDBNull(row.Item("ЧасовСР_S" & (C - 1) * CountS + I))), 0), Decimal)
                        row.Item("ЧасовСР" & FullSRSStr & "_S" & (C - 1) * CountS + I) = SetValueIsDBNull(valueNPr)
                        ' UpdateHours runs only when a cap was applied, so unchanged values
                        ' trigger no further recalculation.
                        UpdateHours(row.Item("ID"), SOLBEFEN.Global.ViewWorks.Аудиторная, CType(GetValueIsDBNull(row.Item("ЧасовСР" & FullSRSStr & "_S" & (C - 1) * CountS + I)), Decimal), C, I, VidZan, flagSes, Nothing, False)
                    End If
                Else
                    'for UpdateHours
                    If row.Item("TypeObject") = CType(SOLBEFEN.Global.TypeObject.GIA, SOLBEFEN.Global.TypeObject) OrElse _
                        row.Item("TypeObject") = CType(SOLBEFEN.Global.TypeObject.DV, SOLBEFEN.Global.TypeObject) Then
                        If row.Item("LevelNum") < fRUP.CountLevel Then
                            ' This is the same child sum as in the session branch, taken over the
                            ' semester columns.
                            valueNPr = CType(GetValueIsDBNull(Me(row.Item("LevelNum") + 1).Compute("Sum(ЧасовСР" & FullSRSStr & (C - 1) * CountI + I & ")", "IDParent=" & row.Item("ID") & " and VidObject<>" & SOLBEFEN.Global.VidObject.ObjectVidWork & GetSPO3pFilter(False, False) & If(OOP, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))), Decimal)
                            row.Item("ЧасовСР" & FullSRSStr & (C - 1) * CountI + I) = SetValueIsDBNull(valueNPr)
                        End If
                    End If

                    valueNPr = CType(GetValueIsDBNull(row.Item("ЧасовСР" & FullSRSStr & (C - 1) * CountI + I)), Decimal)
                    If valueNPr > GetValueIsDBNull(row.Item("ЧасовСР" & (C - 1) * CountI + I)) Then
                        'Зануляем не целочисленные значения. Обсуждалось
                        valueNPr = CType(If(GetValueIsDBNull(row.Item("ЧасовСР" & (C - 1) * CountI + I)) > 0, Int(GetValueIsDBNull(row.Item("ЧасовСР" & (C - 1) * CountI + I))), 0), Decimal)
                        row.Item("ЧасовСР" & FullSRSStr & (C - 1) * CountI + I) = SetValueIsDBNull(valueNPr)
                        UpdateHours(row.Item("ID"), SOLBEFEN.Global.ViewWorks.Аудиторная, CType(GetValueIsDBNull(row.Item("ЧасовСР" & FullSRSStr & (C - 1) * CountI + I)), Decimal), C, I, VidZan, flagSes, Nothing, False)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Set only while ChangeWeekDays is copying weeks to sibling rows, so the recursive calls it
    ''' makes do not start copying again.
    ''' </summary>
    Private bInWeeksMultiCopy As Boolean = False

    ''' <summary>
    ''' Writes the weeks and days of one semester from a grid row into the intermediate-work
    ''' auditory record of the row's plan line, creating that record when needed. For study objects
    ''' it also creates or updates the record's splits, then may copy the weeks to sibling rows.
    ''' </summary>
    Public Sub ChangeWeekDays(ByVal row As DataRow, ByVal C As Integer, ByVal I As Integer, Optional ByVal ChangeDistr As Boolean = True)
        Dim rowS As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row.Item("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If Not rowS Is Nothing Then
            ' The record is keyed by object, intermediate work, auditory hour type, course and
            ' semester, and only the first match is used.
            Dim arrRows() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowS.Item("Код") & " and КодВидаРаботы=" & SOLBEFEN.Global.ViewWorks.Промежуточная & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Auditory & " and Курс=" & C & " and Семестр=" & I)
            ' A new record is created only when the row has nonzero weeks or nonzero days for this
            ' semester.
            If arrRows.Length = 0 And (GetValueIsDBNull(row.Item("Weeks" & (C - 1) * CountI + I)) <> 0 Or GetValueIsDBNull(row.Item("Days" & (C - 1) * CountI + I))) Then
                Dim rowN As DataRow = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                rowN.Item("КодОбъекта") = rowS.Item("Код")
                rowN.Item("КодВидаРаботы") = SOLBEFEN.Global.ViewWorks.Промежуточная
                rowN.Item("КодТипаЧасов") = SOLBEFEN.Global.HoursForm.Auditory
                rowN.Item("Курс") = SetValueIsDBNull(C)
                rowN.Item("Семестр") = SetValueIsDBNull(I)
                ' Session is fixed at 0 for these records.
                rowN.Item("Сессия") = 0
                rowN.Item("Недель") = row.Item("Weeks" & (C - 1) * CountI + I)
                rowN.Item("Дней") = row.Item("Days" & (C - 1) * CountI + I)
                rowN.Item("Переаттестовано") = False
                RUP.PlanDS.ПланыНовыеЧасы.Rows.Add(rowN)
                ' For objects other than StudyVZ, this exit also skips the sibling copy at the end
                ' of the method.
                If rowS.ТипОбъекта <> CType(SOLBEFEN.Global.TypeObject.StudyVZ, Byte) Then Exit Sub
                ' With ChangeDistr and a department code of, say, 5, two splits are added: one for
                ' department 5 and one with department 0. With code 0, only one split is added,
                ' for department 0. Without ChangeDistr, only the department-0 split is added.
                If ChangeDistr Then
                    ' The new record's Код is read after the row has been added to the table.
                    AddDistr(CType(rowN.Item("Код"), Integer), CType(GetValueIsDBNull(rowS.Item("КодКафедры")), Integer), 0, CType(GetValueIsDBNull(rowN.Item("Недель")), Integer), CType(GetValueIsDBNull(rowN.Item("Дней")), Integer), 0, 0, 0, 0, GetValueIsDBNull(rowS.Item("КодКафедры")) <> 0, String.Empty, 0, False)
                End If
                If GetValueIsDBNull(rowS.Item("КодКафедры")) <> 0 Or Not ChangeDistr Then
                    AddDistr(CType(rowN.Item("Код"), Integer), 0, 0, CType(GetValueIsDBNull(rowN.Item("Недель")), Integer), CType(GetValueIsDBNull(rowN.Item("Дней")), Integer), 0, 0, 0, 0, False, String.Empty, 0, False)
                End If
            ElseIf arrRows.Length > 0 Then
                ' An existing record always takes the row's current values, including zero weeks
                ' and days.
                arrRows(0).Item("Недель") = row.Item("Weeks" & (C - 1) * CountI + I)
                arrRows(0).Item("Дней") = row.Item("Days" & (C - 1) * CountI + I)
                If rowS.ТипОбъекта <> CType(SOLBEFEN.Global.TypeObject.StudyVZ, Byte) Then Exit Sub
                Dim arrRowsD() As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & arrRows(0).Item("Код"))
                ' The splits are created only when the record has none yet, using the same
                ' department rules as for a new record.
                If arrRowsD.Length = 0 Then
                    If ChangeDistr Then
                        AddDistr(CType(arrRows(0).Item("Код"), Integer), CType(GetValueIsDBNull(rowS.Item("КодКафедры")), Integer), 0, CType(GetValueIsDBNull(arrRows(0).Item("Недель")), Integer), CType(GetValueIsDBNull(arrRows(0).Item("Дней")), Integer), 0, 0, 0, 0, GetValueIsDBNull(rowS.Item("КодКафедры")) <> 0, String.Empty, 0, False)
                    End If
                    If GetValueIsDBNull(rowS.Item("КодКафедры")) <> 0 Or Not ChangeDistr Then
                        AddDistr(CType(arrRows(0).Item("Код"), Integer), 0, 0, CType(GetValueIsDBNull(arrRows(0).Item("Недель")), Integer), CType(GetValueIsDBNull(arrRows(0).Item("Дней")), Integer), 0, 0, 0, 0, False, String.Empty, 0, False)
                    End If
                Else
                    ' When ChangeDistr is False, the existing splits keep their old weeks and
                    ' days.
                    If ChangeDistr Then
                        For Each rowD As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow In arrRowsD
                            rowD.Недель = CType(GetValueIsDBNull(arrRows(0).Item("Недель")), Integer)
                            rowD.Дней = CType(GetValueIsDBNull(arrRows(0).Item("Дней")), Integer)
                        Next
                    End If
                End If
            End If

            'Auto copy to ForMulti Rows
            If row.Item("VidObject") = SOLBEFEN.Global.VidObject.ObjectVidWorkOverSixth AndAlso _
                Not GetValueIsDBNull(fRUP.PlanParamRow.Item("IsNotEqualsOther")) AndAlso _
                Not IsMultiselect(row) AndAlso _
                Not IsDVnotEquals(row) AndAlso _
                Not bInWeeksMultiCopy AndAlso _
                GetValueIsDBNull(row.Item("PzType")) = SOLBEFEN.Global.PzType.Continious Then

                ' Siblings are non-empty, non-GIA rows of the same level that have the same
                ' parent, excluding this row itself.
                Dim arrRowsMulti() As DataRow = Me(CType(row.Item("LevelNum"), Integer)).Select("ID<>" & row.Item("ID") & " and IDParent=" & row.Item("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & SOLBEFEN.Global.TypeObject.GIA)
                bInWeeksMultiCopy = True
                Try
                    For Each Rowi As DataRow In arrRowsMulti
                        ' Only Weeks is copied, and each sibling keeps its own Days. The recursive
                        ' call uses the default ChangeDistr = True.
                        Rowi.Item("Weeks" & (C - 1) * CountI + I) = row.Item("Weeks" & (C - 1) * CountI + I)
                        ChangeWeekDays(Rowi, C, I)
                    Next
                Finally
                    ' The flag is cleared in Finally, so an exception in a sibling update cannot
                    ' leave later copies blocked.
                    bInWeeksMultiCopy = False
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every level table from 1 to RUP.CountLevel, refreshing each row's Kaf from its plan
    ''' line's department code before calling ChangeKafedra.
    ''' </summary>
    Public Sub UpdateAllKafedraFromPLDS()
        Dim row As dsSOLBEFEN.ПланыСтрокиRow = Nothing
        Dim i As Integer = 1, n As Integer = RUP.CountLevel
        While i <= n
            For Each Rowi As DataRow In Me(i).Rows
                row = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(Rowi.Item("ID")), dsSOLBEFEN.ПланыСтрокиRow)
                If Not row Is Nothing Then
                    Rowi.Item("Kaf") = row.Item("КодКафедры")
                End If
                ' ChangeKafedra runs for every row, including rows with no plan line, whose Kaf
                ' then stays as it was.
                ChangeKafedra(Rowi)
            Next
            i += 1
        End While
    End Sub
End Class
