' Moves plan hours between the plan's hour table (ПланыНовыеЧасы) and this module's per-level
' working tables, whose per-period columns are named with an "_S" suffix plus a number built from
' course and session. ImportInfoFromPlanInTables runs the full import with dataset constraint
' checking switched off. It calls ImportInfoInMyTables and then FillParentRows, which calls
' FillRowInfo for each discipline row, deepest levels first. ImportInfoSessionInTable fills
' session-based columns for one row, also writing corrected quantities back into the hour table.
' ExportInfoInDataSet walks the modified working rows and hands each to ExportRowInfoInDS.
Imports System.Data.SqlClient
Imports FastReport
Imports DevExpress.XtraSplashScreen
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Partial Public Class CPlanModule
#Region "Методы импорта/экспорта данных плана"

#Region "Методы импорта данных (в промежуточные таблицы)"

    ''' <summary>
    ''' Does nothing when row is Nothing; inside the With block, every !Код refers to OrigRow, so
    ''' OrigRow must be given whenever row is. The session column index is (course - 1) * CountS +
    ''' session: with CountS = 2, course 3, session 1 gives suffix _S5.
    ''' </summary>
    Public Sub ImportInfoSessionInTable(ByVal row As DataRow, ByVal OrigRow As DataRow, Optional ByVal IsNotUpdateHours As Boolean = False)
        If Not row Is Nothing Then
            With OrigRow
                For Each CVZ As CColumn In ColumnsVZColl
                    ' Work types with IDs 1002 and 107 are skipped for both the session fill and
                    ' the course-total check.
                    If CVZ.ID <> 1002 AndAlso CVZ.ID <> 107 Then
                        'Заполнение интерактивных часов на сессию по количеству
                        For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & CVZ.ID & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Сессия,0)>0 ", "Курс ASC, Сессия ASC")
                            Dim kurs As Integer = CInt(rowV("Курс")), sem As Integer = CInt(rowV("Сессия"))
                            row(CVZ.Name & "_S" & (kurs - 1) * CountS + sem) = SetValueIsDBNull(rowV("Количество"))
                            ' When a course has session hours but no semester-only row without a
                            ' session, AddHours is called with the session quantity so a
                            ' course-level row exists.
                            If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & CVZ.ID & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Курс,0)=" & kurs & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC").Length = 0 Then
                                AddHours(!Код, kurs, 1, 0, CVZ.ID, 1, GetValueIsDBNull(rowV("Количество")), 0, False, Nothing)
                            End If
                        Next

                        'Заполнение интерактивных часов по количеству, без привязки к сессии
                        For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & CVZ.ID & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Сессия,0)=0 ", "Курс ASC, Семестр ASC")
                            Dim kurs As Integer = GetValueIsDBNull(rowV!Курс)
                            ' Keeps each course-level row without a session equal to the sum of
                            ' that course's session rows, so sessions of 4 and 6 hours set it to
                            ' 10.
                            Dim KolCalc As Decimal = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & !Код & " and КодВидаРаботы=" & CVZ.ID & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Курс,0)=" & kurs & " and IsNull(Сессия,0)>0"))
                            If KolCalc <> GetValueIsDBNull(rowV("Количество")) Then
                                rowV!Количество = KolCalc
                            End If
                        Next


                    End If

                Next

                'Заполнение практики
                For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & CInt(HoursType.UchPrakt) & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Сессия,0)>0 and IsNull(Количество,0)>0", "Курс ASC, Сессия ASC")
                    Dim kurs As Integer = CInt(rowV("Курс")), sem As Integer = CInt(rowV("Сессия"))
                    If Not IsNotUpdateHours Then
                        ' For each practice row with positive session hours, the row's ЧасовСР
                        ' value for that period is pushed back through UpdateHours as SRS hours,
                        ' unless the caller set IsNotUpdateHours.
                        UpdateHours(row!ID, CInt(HoursType.SRS), GetValueIsDBNull(row("ЧасовСР_S" & (kurs - 1) * CountS + sem)), kurs, sem, 1, True, Nothing, False)
                    End If

                Next
                'Интерактивные часы по видам практик
                For Each rowP As cVidZan In ParentPlan.CollVZ
                    ' SRS columns carry the "Часов" prefix, other work types use AttrH alone, so
                    ' the column names differ, e.g. "Часов" & AttrH & "Inter_S3".
                    Dim KolName As String
                    If rowP.ID = HoursType.SRS Then
                        KolName = "Часов"
                    Else
                        KolName = ""
                    End If

                    If rowP.HasInter Then   'есть график
                        For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & rowP.ID & " and КодТипаЧасов=" & CInt(HoursForm.Inter) & " and IsNull(Сессия,0)>0", "Курс ASC, Сессия ASC")
                            Dim kurs As Integer = CInt(rowV("Курс")), sem As Integer = CInt(rowV("Сессия"))
                            If rowP.ID <> HoursType.SRS Then
                                ' Caps interactive hours at the base hours of the same period and
                                ' writes the cap back into the hour table. Base 10 with 12
                                ' interactive stores 10; SRS is never capped.
                                If GetValueIsDBNull(row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)) < GetValueIsDBNull(rowV("Количество")) Then
                                    rowV("Количество") = row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)
                                End If
                            End If
                            row(KolName & rowP.AttrH & "Inter_S" & (kurs - 1) * RUP.CountS + sem) = SetValueIsDBNull(rowV("Количество"))
                        Next
                    End If

                    If rowP.HasDistH Then    'есть распределение часов
                        For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & rowP.ID & " and КодТипаЧасов=" & CInt(HoursForm.Calc) & " and IsNull(Сессия,0)>0", "Курс ASC, Сессия ASC")
                            Dim kurs As Integer = CInt(rowV("Курс")), sem As Integer = CInt(rowV("Сессия"))
                            If rowP.ID <> HoursType.SRS Then
                                ' Same cap as for interactive hours, applied to the distributed
                                ' (Calc) hours before they are copied into the Dist column.
                                If GetValueIsDBNull(row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)) < GetValueIsDBNull(rowV("Количество")) Then
                                    rowV("Количество") = row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)
                                End If
                            End If
                            row(KolName & rowP.AttrH & "Dist_S" & (kurs - 1) * RUP.CountS + sem) = SetValueIsDBNull(rowV("Количество"))
                        Next
                    End If

                    If rowP.HasPrPreparing Then
                        For Each rowV As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & rowP.ID & " and КодТипаЧасов=" & CInt(HoursForm.WorkProgram) & " and IsNull(Сессия,0)>0", "Курс ASC, Сессия ASC")
                            Dim kurs As Integer = CInt(rowV("Курс")), sem As Integer = CInt(rowV("Сессия"))
                            If rowP.ID <> HoursType.SRS Then
                                ' Same cap again, for the WorkProgram-typed hours copied into the
                                ' PrPreparing column.
                                If GetValueIsDBNull(row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)) < GetValueIsDBNull(rowV("Количество")) Then
                                    rowV("Количество") = row(KolName & rowP.AttrH & "_S" & (kurs - 1) * RUP.CountS + sem)
                                End If
                            End If
                            row(KolName & rowP.AttrH & "PrPreparing_S" & (kurs - 1) * RUP.CountS + sem) = SetValueIsDBNull(rowV("Количество"))
                        Next
                    End If

                Next
                'по проектной деятельности
                For Each rowV As cVidZan In ParentPlan.CollVZ
                    If rowV.InAudN Then
                        ' Only work types marked InAudN get Pj columns; rows without a session are
                        ' excluded by the filter.
                        For Each row_H As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & rowV.ID & " and КодТипаЧасов=" & CInt(HoursForm.Pj) & " and IsNull(Сессия,0)>0", "Курс ASC, Семестр ASC")
                            Dim kurs As Integer = CInt(row_H("Курс")), sem As Integer = CInt(row_H("Сессия"))
                            row(rowV.AttrH & "Pj_S" & (kurs - 1) * RUP.CountS + sem) = SetValueIsDBNull(row_H("Количество"))
                        Next
                    End If
                Next
                'Заполняем итого недельных часов по сессиям(итого в модуле)
                For kurs As Integer = 1 To RUP.CountC
                    For i As Integer = 1 To RUP.CountS
                        ' A total is recomputed only when the stored total is zero or empty, so an
                        ' already positive total is kept as is.
                        If Not GetValueIsDBNull(row("ЧасовИтого_S" & (kurs - 1) * CountS + i)) > 0 Then
                            Dim Kol As Decimal = 0
                            For Each CVZ As cVidZan In ParentPlan.CollVZ
                                ' Practice types and SRS are left out of the column sum; SRS is
                                ' added from its Content-typed rows in the hour table instead.
                                If CVZ.ID <> HoursType.UchPrakt AndAlso CVZ.ID <> HoursType.Stud_Pr_Opredel AndAlso CVZ.ID <> HoursType.SRS Then
                                    Kol += GetValueIsDBNull(row(CVZ.AttrH & "_S" & (kurs - 1) * CountS + i))
                                End If
                                If CVZ.ID = HoursType.SRS Then
                                    For Each rowInt As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & CVZ.ID & " and КодТипаЧасов=" & CInt(HoursForm.Content) & " and IsNull(Курс,0)=" & kurs & " and IsNull(Сессия,0)=" & i)
                                        Kol += GetValueIsDBNull(rowInt("Количество"))
                                    Next
                                End If
                            Next
                            row("ЧасовИтого_S" & (kurs - 1) * CountS + i) = SetValueIsDBNull(Kol)
                            'Если нужно нарастить на предыдущий уровень
                            If row("LevelNum") > 1 Then
                                ' Rows below level 1 push the new period total up to their parent
                                ' row one level higher.
                                FillSessionItogHours(row("IDParent"), row("LevelNum") - 1, kurs, i, True)
                            End If
                        End If
                    Next

                    'Заполняем контроль
                    For c As Integer = 1 To RUP.CountS
                        ' The control string is built by concatenation over the control types: a
                        ' summed count of 1 adds the symbol alone, 2 or more adds the count before
                        ' it (2 with symbol X gives "2X"), and 0 adds nothing.
                        Dim strControls As String = ""
                        Dim K As Integer = 0
                        For Each itm As CControlType In fRUP.Plan.ControlsColl
                            RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & !Код & " and КодВидаРаботы=" & itm.Code & " and Курс=" & kurs & " and IsNull(Сессия,0)=" & c, "Курс ASC, Семестр ASC")
                            K = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & !Код & " and КодВидаРаботы=" & itm.Code & " and Курс=" & kurs & " and IsNull(Сессия,0)=" & c))
                            If K > 1 Then
                                strControls = strControls & K.ToString() & itm.ControlSymbol
                            End If
                            If K = 1 Then
                                strControls = strControls & itm.ControlSymbol
                            End If
                        Next
                        ' The string is written even when empty, which clears any earlier control
                        ' text for that period.
                        row("Control_S" & (kurs - 1) * fRUP.CountS + c) = strControls
                    Next
                Next

            End With

        End If

    End Sub

    ''' <summary>
    ''' Walks from level CountLevel - 1 down to level 1, so deeper levels are processed before
    ''' shallower ones and level CountLevel itself is not visited. Only rows with TypeObject 5 or 1
    ''' are filled.
    ''' </summary>
    Public Sub FillParentRows(Optional ByVal isNoFillParent As Boolean = False, Optional ByVal isUpdate As Boolean = False)
        'Дисциплины блока
        'дисциплины внутри комплексныx дисциплин
        'Определение часов
        For Level As Integer = RUP.CountLevel - 1 To 1 Step -1
            Dim r() = Me.Item(Level).Select("TypeObject=" & 5 & " or TypeObject=" & 1)
            For Each rowD As DataRow In r
                FillRowInfo(rowD.Item("ID"), Level, isNoFillParent) 'заполняем таблицу из импорта
                ' UpdateInformAboutDisc runs only when the caller asks for it, after FillRowInfo
                ' has filled that row.
                If isUpdate Then
                    UpdateInformAboutDisc(rowD, False)
                End If
            Next
        Next
    End Sub
    Public Sub FillComplexModRows(Optional ByVal isNoFillParent As Boolean = False, Optional ByVal isUpdate As Boolean = False)
        ' Only the first block of type ComplexSt is used; with no such block the method returns at
        ' once.
        Dim RowPlBlock() As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & PlanBlockType.ComplexSt)
        If RowPlBlock.Length = 0 Then Exit Sub
        Dim r() As ПланыСтрокиRow = RowPlBlock(0).GetПланыСтрокиRows
        For Each rowLine As ПланыСтрокиRow In r
            If Not rowLine.IsТипОбъектаNull Then
                If rowLine.ТипОбъекта = 5 OrElse rowLine.ТипОбъекта = 1 Then 'Дисциплина
                    ' A plan line is filled only when its Код is found in the working table of its
                    ' nesting level; other lines are skipped.
                    Dim rowD As DataRow = Me.Item(rowLine.УровеньВложения).Rows.Find(rowLine.Код)
                    If Not rowD Is Nothing Then
                        FillRowInfo(rowLine.Код, rowLine.УровеньВложения, isNoFillParent) 'заполняем таблицу из импорта
                        If isUpdate Then
                            UpdateInformAboutDisc(rowD, False)
                        End If
                    End If
                End If
            End If
        Next

    End Sub

#End Region

#Region "Методы экспорта данных (из моих таблиц в таблицы импорта - учебного плана)"

    ''' <summary>
    ''' Only rows in ModifiedCurrent state are exported, so added, deleted and unchanged working
    ''' rows are not passed on.
    ''' </summary>
    Public Sub ExportInfoInDataSet()
        For Level As Integer = 1 To RUP.CountLevel ' modified 4.0 29.08.2023

            Dim r As DataRow() = Me.Item(Level).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
            For Each rowD As DataRow In r
                ExportRowInfoInDS(rowD)
            Next
        Next
    End Sub

    Public Sub ExportRowInfoInDS(ByVal vRow As DataRow)
        ' Looks up the plan line by the working row's ID; when none exists a new row is created
        ' from the table's schema.
        Dim rowImport As DataRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vRow("ID"))  ' Global_0921_2022 17.03.2023
        If rowImport Is Nothing Then
            rowImport = RUP.PlanDS.ПланыСтроки.NewRow()
        End If


    End Sub

#End Region
	Public Sub ImportInfoFromPlanInTables(Optional ByVal isUpdateParent As Boolean = False, Optional ByVal isNewDS As Boolean = False, Optional ByVal isNotUpdateHours As Boolean = False)
		'Заполнение всех таблиц
		Dim EnfoureConstraint As Boolean = RUP.myPlanDS.EnforceConstraints
		' Constraint checking is turned off while tables are refilled and restored to its saved
		' value at the end.
		RUP.myPlanDS.EnforceConstraints = False
		ImportInfoInMyTables(False, isNewDS, isNotUpdateHours) 'заполняем таблицу из импорта
		' Parents are filled with isNoFillParent set to True and without UpdateInformAboutDisc
		' calls.
		FillParentRows(True, False) 'заполняем таблицу из импорта
		' The UpdateCxcFK pass runs only when the MarkingCxcFK setting is on.
		If RUP.Settings.MarkingCxcFK Then
			UpdateCxcFK()
		End If

		' InitEmptyData runs after all filling and before constraint checking is restored.
		InitEmptyData()
		RUP.myPlanDS.EnforceConstraints = EnfoureConstraint ' 4.0 18.07.2023
	End Sub

#End Region

End Class
