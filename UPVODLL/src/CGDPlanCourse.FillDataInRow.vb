' Fills cells of a FlexCell grid for a plan view. Object rows get hour, ZET, control and
' department values for each period band, and the teacher block gets student, group and teacher
' values from split records. Header rows list control forms. Every column is a period's first
' column (FirstColToSes when asZaoch, otherwise FirstColToImestr) plus a ClI_ offset, and period
' loops run to one past CountS or CountI so the last band holds totals. CreateRowControls and
' CreateRowsControlsForMINOTIX build merged cells that FillRowControls and
' FillRowsControlsForMINOTIX later write into, so the layout must exist first and both MINOTIX
' methods must walk the same control types in ControlsColl order.
Imports System.Drawing
Imports FlexCell

Partial Public Class CGDPlanCourse

    ' план
    ' раздел 
    'описание РУП
    ' номер курса
    ' цвет зеленого столбца
    ' цвет столбца для дисциплин по выбору
    ' количество столбцов в поле аудиторных часов ( часов, аттестации)
    ' Столбец №
    ' Столбец Индекс
    ' Столбец название
    ' Столбец название, вынесенный перед блоком часов
    'Столбец - блок
    ' Столбец Ф.И.О.
    ' НАЧАЛО Фактические контроли
    'Столбец кафедры для сгеу
    '----------------------------
    ' Столбец семестр изучения
    ' Строка набора контролей( план )
    ' Строка набора контролей (СГЕУ)


    ''' <summary>
    ''' Сессия
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="MyRow"></param>
    ''' <param name="C"></param>
    ''' <param name="S"></param>
    ''' <remarks></remarks>
    Private Sub FillSesDataInRow(ByVal r As Integer, ByVal MyRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, _
                                 ByVal C As Integer, ByVal S As Integer)

        ' Fills one object row for the band of period S, passing 0 in the semester slot of every
        ' myPlanMod query so the figures come from S alone; cli is the band's first column and
        ' every write below is an offset from it.
        With Me.fGrid
            ' столбец 
            Dim cli As Integer = FirstColToSes(S)
            ' Всего ч.
            Dim SumH As Single = Convert.ToSingle(myPlanMod.HoursItog(MyRow.Код, C, 0, S))
            ' Total and auditorium hours are written unscaled here, unlike FillIMestrDataInRow,
            ' which can divide auditorium hours by Kg.
            SetDblValueInCell(.Cell(r, cli + ClI_nHItog), SumH)
            ' Авд.
            Dim SumHA As Single = Convert.ToSingle(myPlanMod.HoursAud(MyRow.Код, C, 0, S))
            SetDblValueInCell(.Cell(r, cli + ClI_nHAud), SumHA)
            '*****************
            Dim cc As Integer = 0
            ' Each entry of CollVZ owns countHF consecutive columns after ClI_nHAud, at cli +
            ' ClI_nHAud + cc * countHF + h. With countHF 4, the third entry (cc 2) at h 3 lands at
            ' offset ClI_nHAud + 11. cc must advance once per entry, or later entries would
            ' overwrite earlier ones.
            For Each rVZ As cVidZan In myPlan.CollVZ
                For h As Integer = 1 To Me.countHF
                    Dim flag As Boolean = False
                    Dim idTB As Integer
                    ' h picks the hour type code passed to HoursVZ. h 1 is written for every entry
                    ' with code 1, while h 2, 3 and 4 use codes 2, 4 and 5 only when the entry's
                    ' HasInter, HasDistH or HasPrPreparing flag is set; any h above 4 leaves flag
                    ' False and writes nothing.
                    Select Case h
                        Case 1
                            flag = True
                            idTB = 1
                        Case 2
                            flag = rVZ.HasInter
                            idTB = 2
                        Case 3
                            flag = rVZ.HasDistH
                            idTB = 4
                        Case 4
                            flag = rVZ.HasPrPreparing
                            idTB = 5
                    End Select
                    If flag Then
                        SetDblValueInCell(.Cell(r, cli + ClI_nHAud + cc * countHF + h), Convert.ToSingle(myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, idTB, C, 0, S)))
                    End If
                    ' FV
                    If h > 1 Then
                        ' Columns after the first of each entry are styled blue and underlined
                        ' whether or not a value was written, so the styling marks the column, not
                        ' the data.
                        .Cell(r, cli + ClI_nHAud + cc * countHF + h).ForeColor = Color.Blue
                        .Cell(r, cli + ClI_nHAud + cc * countHF + h).FontUnderline = True
                    End If

                Next h
                cc = cc + 1
            Next
            '*******************
            ' Зет
            ' если часы в зет = 0 по каким-то причинам, то и на всем курсе не покажем зет
            If (Not MyRow.IsЧасовВЗЕТNull AndAlso MyRow.ЧасовВЗЕТ <> 0) Then
                ' ZET is total hours over ЧасовВЗЕТ rounded up to two decimals: 100 hours at 36
                ' gives 2.777…, times 100 is 277.78, Ceiling gives 278, shown as 2.78. The guard
                ' above skips both a null and a zero divisor and leaves the cell untouched.
                SetDblValueInCell(.Cell(r, cli + ClI_nZET), CSng(Math.Ceiling((SumH / MyRow.ЧасовВЗЕТ * 100)) / 100))
            End If
            ' Контроли
            .Cell(r, cli + ClI_nControl).Text = myPlanMod.ControlsStringObj_Fact(MyRow.Код, C, 0, S)

            ' Department cells are filled only when flagForMINOTIX is set and the object has hours
            ' in this band. Any failure in the lookup by КодКафедры or in the conversion, such as
            ' no matching department, blanks both cells instead of stopping the fill.
            If myPlan.RUP.flagForMINOTIX And myPlanMod.HoursItog(MyRow.Код, C, 0, S) > 0 Then
                Try
                    SetIntValueInCell(.Cell(r, cli + ClI_nKaf), GetValueIsDBNull(myPlan.RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(MyRow("КодКафедры"))).Номер))
                    .Cell(r, cli + ClI_nKafName).WrapText = True
                    .Cell(r, cli + ClI_nKafName).Text = GetStrValueIsDBNull(myPlan.RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(MyRow("КодКафедры"))).Название)
                Catch ex As Exception
                    .Cell(r, cli + ClI_nKaf).Text = ""
                    .Cell(r, cli + ClI_nKafName).Text = ""
                End Try
                ' The teacher block FPrep..LPrep is painted pale green whenever the condition
                ' holds, including after a failed department lookup.
                .Range(r, cli + ClI_nFPrep, r, cli + ClI_nLPrep).BackColor = cPaleGreen
            End If

        End With

    End Sub

    ''' <summary>
    ''' Заполнение строки объекта плана ДАННЫМИ итогами по всей дисциплине
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="MyRow"></param>
    ''' <param name="C"></param>
    ''' <remarks></remarks>
    '''
    Private Sub FillIMestrDataInRow(ByVal r As Integer, ByVal MyRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, _
                                    ByVal C As Integer, ByVal I As Integer)

        With Me.fGrid
            Dim SumH As Single
            Dim SumHA As Single
            ' столбец 
            Dim cli As Integer = FirstColToImestr(I)
            ' всего ч.
            ' учитываем коли-во подгрупп = коли-во недель, если флаг активен
            Dim Kg As Integer = 1
            ' Kg divides auditorium hours. With HinWforCourses set it is GYP(C)(I).nW_T, otherwise
            ' 1, and the clamp below turns zero or negative values into 1 so the divisions never
            ' divide by zero. For example, 72 auditorium hours with nW_T 18 display as 4.
            If myPlan.HinWforCourses Then
                Kg = myPlan.GYP(C)(I).nW_T
            End If
            If Kg <= 0 Then Kg = 1

            ' Total hours stay unscaled; only the auditorium total and the h 1 hours of auditorium
            ' kinds are divided by Kg.
            SumH = Convert.ToSingle(myPlanMod.HoursItog(MyRow.Код, C, I, 0))

            SetDblValueInCell(.Cell(r, cli + ClI_nHItog), SumH)
            ' Авд
            SumHA = Convert.ToSingle(myPlanMod.HoursAud(MyRow.Код, C, I, 0) / Kg)
            SetDblValueInCell(.Cell(r, cli + ClI_nHAud), SumHA)
            '*****************
            Dim cc As Integer = 0
            For Each rVZ As cVidZan In myPlan.CollVZ
                For h As Integer = 1 To Me.countHF
                    Dim flag As Boolean = False
                    Dim idTB As Integer
                    Select Case h
                        Case 1
                            ' For h 1 the value is always written, divided by Kg only when the
                            ' kind IsAud, so non-auditorium kinds keep their full hours; flag
                            ' stays False here, so the shared write below is skipped.
                            If rVZ.IsAud Then
                                SetDblValueInCell(.Cell(r, cli + ClI_nHAud + cc * countHF + h), _
                                    Convert.ToSingle(myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, 1, C, I, 0) / Kg))
                            Else
                                SetDblValueInCell(.Cell(r, cli + ClI_nHAud + cc * countHF + h), _
                                Convert.ToSingle(myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, 1, C, I, 0)))
                            End If
                        Case 2
                            flag = rVZ.HasInter
                            idTB = 2
                        Case 3
                            flag = rVZ.HasDistH
                            idTB = 4
                        Case 4
                            flag = rVZ.HasPrPreparing
                            idTB = 5
                    End Select
                    If flag Then
                        SetDblValueInCell(.Cell(r, cli + ClI_nHAud + cc * countHF + h), Convert.ToSingle(myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, idTB, C, I, 0)))
                    End If
                    ' FV
                    If h > 1 Then
                        .Cell(r, cli + ClI_nHAud + cc * countHF + h).ForeColor = Color.Blue
                        .Cell(r, cli + ClI_nHAud + cc * countHF + h).FontUnderline = True
                    End If

                Next h
                cc = cc + 1
            Next
            '*******************
            ' Зет
            SetDblValueInCell(.Cell(r, cli + ClI_nZET), Convert.ToSingle(myPlanMod.ZET(MyRow.Код, C, I, 0)))
            ' Ет
            If myPlanMod.RUP.flagJALNETIX Then
                ' The ET cell is written only when RUP.flagJALNETIX is set; otherwise it is left
                ' as it was.
                SetDblValueInCell(.Cell(r, cli + ClI_nET), Convert.ToSingle(myPlanMod.ET(MyRow.Код, C, I)))
            End If

            ' A null РассредПрактика is written back into the data row as False, so the test below
            ' and any later reader of this row see False instead of hitting the null.
            If MyRow.IsРассредПрактикаNull Then
                MyRow.РассредПрактика = False
            End If

            ' Weeks text from PlanLenS is shown only for object types 3 and 6, and only when
            ' РассредПрактика is False.
            If (MyRow.ТипОбъекта = 3 Or MyRow.ТипОбъекта = 6) And Not MyRow.РассредПрактика Then
                .Cell(r, cli + ClI_nWeeks).Text = myPlanMod.PlanLenS(MyRow.Код, C, I, False)
            End If
            ' Контроли
            .Cell(r, cli + ClI_nControl).Text = myPlanMod.ControlsStringObj_Fact(MyRow.Код, C, I, 0)

            If myPlan.RUP.flagForMINOTIX And myPlanMod.HoursItog(MyRow.Код, C, I, 0) > 0 Then
                Try
                    SetIntValueInCell(.Cell(r, cli + ClI_nKaf), GetValueIsDBNull(myPlan.RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(MyRow("КодКафедры"))).Номер))
                    .Cell(r, cli + ClI_nKafName).WrapText = True
                    .Cell(r, cli + ClI_nKafName).Text = GetStrValueIsDBNull(myPlan.RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(MyRow("КодКафедры"))).Название)
                Catch ex As Exception
                    .Cell(r, cli + ClI_nKaf).Text = ""
                    .Cell(r, cli + ClI_nKafName).Text = ""
                End Try
                .Range(r, cli + ClI_nFPrep, r, cli + ClI_nLPrep).BackColor = cPaleGreen
            End If

        End With

    End Sub

    ''' <summary>
    ''' Расчет значения greencell на основании меньших частей
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="Cli">часть</param>
    ''' <param name="Clparent">несжатая поля</param>
    ''' <remarks></remarks>
    Private Sub CourseDataPlusInRow(ByVal r As Integer, ByVal Cli As Integer, ByVal Clparent As Integer)
        ' Adds a part column into its parent: parent = part / divisor + parent, where divisor is
        ' CountI when HinWforCourses is set, otherwise 1. For example, part 8, CountI 2 and parent
        ' 3 give 7. The parent is read back on each call, so repeated calls accumulate, and the
        ' parent must start empty or at zero for the sum to cover only the parts.
        With Me.fGrid
            SetDblValueInCell(.Cell(r, Clparent), .Cell(r, Cli).SingleValue / _
                If(myPlan.HinWforCourses, myPlan.CountI, 1) + .Cell(r, Clparent).SingleValue)
        End With
    End Sub

    ''' <summary>
    ''' Заполнение преподавателем
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="MyRow"></param>
    ''' <param name="C"></param>
    ''' <remarks></remarks>
    Private Sub FillGrAndPrep(ByVal r As Integer, ByVal MyRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, _
                              ByVal C As Integer)
        ' столбец 


        With Me.fGrid
            ' Both branches lay out a three-column group per auditorium kind in CollAudVZ after
            ' ClI_nFPrep: student count at offset cc * 3, group count at +1, teacher at +2.
            ' asZaoch walks sessions 1..CountS, otherwise semesters 1..CountI; no totals band is
            ' filled here.
            If asZaoch Then
                For S As Integer = 1 To CountS
                    Dim cc As Integer = 0
                    For Each rVZ As cVidZan In myPlan.CollAudVZ

                        ' Tags of all three cells are cleared first, so a cell keeps no split code
                        ' from an earlier fill when no split is found now.
                        For h As Integer = 0 To 2
                            .Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3 + h).Tag = ""
                        Next
                        ' Splits are looked up only when HoursVZ for hour type 1 is positive in
                        ' this period.
                        If myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, 1, C, 0, S) > 0 Then

                            ' The filter string is built from numeric codes. IsNull(...,0) lets
                            ' rows with an empty Курс or Сессия match a 0 argument, and rows
                            ' without a positive Количество are skipped.
                            Dim UVs As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = _
                                myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & MyRow.Код & _
                                        " and КодВидаРаботы=" & rVZ.ID & " and КодТипаЧасов=" & _
                                        1 & " and IsNull(Курс,0)=" & C & " and IsNull(Сессия,0)=" & _
                                        S & " and IsNull(Количество,0)>0")
                            ' Only the first matching hours row that has split rows is used, and
                            ' of its splits only razb(0); Exit For stops there, so further splits
                            ' are not shown.
                            For Each uv As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In UVs
                                If uv.GetПланыРазбиенияRows.Length > 0 Then
                                    Dim razb As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow() = uv.GetПланыРазбиенияRows
                                    SetIntValueInCell(.Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3), CInt(GetValueIsDBNull(razb(0)("КоличествоСтудентов"))))
                                    SetIntValueInCell(.Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3 + 1), CInt(GetValueIsDBNull(razb(0)("КоличествоГрупп"))))
                                    .Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3 + 2).Text = If(GetStrValueIsDBNull(razb(0)("Преподаватель")) = "", "", GetStrValueIsDBNull(razb(0)("Преподаватель")))
                                    ' The split's Код goes into the student-count cell's Tag,
                                    ' tying the cell to its ПланыРазбиения row; the Tag stays
                                    ' empty when no split was found.
                                    .Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3).Tag = razb(0).Код
                                    Exit For
                                End If
                            Next
                        End If
                        ' Group and teacher cells are tagged with the kind's ID in every case,
                        ' even when the kind has no hours.
                        For h As Integer = 1 To 2
                            .Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3 + h).Tag = rVZ.ID
                        Next
                        .Cell(r, FirstColToSes(S) + ClI_nFPrep + cc * 3 + 2).WrapText = True
                        cc = cc + 1
                    Next
                Next
            Else
                For I As Integer = 1 To CountI
                    Dim cc As Integer = 0
                    For Each rVZ As cVidZan In myPlan.CollAudVZ

                        For h As Integer = 0 To 2
                            .Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3 + h).Tag = ""
                        Next

                        If myPlanMod.HoursVZ(MyRow.Код, rVZ.ID, 1, C, I, 0) > 0 Then

                            Dim UVs As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = _
                                myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & MyRow.Код & _
                                        " and КодВидаРаботы=" & rVZ.ID & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & C & _
                                        " and IsNull(Семестр,0)=" & I & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")

                            For Each uv As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In UVs
                                If uv.GetПланыРазбиенияRows.Length > 0 Then
                                    Dim razb As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow() = uv.GetПланыРазбиенияRows
                                    SetIntValueInCell(.Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3), CInt(GetValueIsDBNull(razb(0)("КоличествоСтудентов"))))
                                    SetIntValueInCell(.Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3 + 1), CInt(GetValueIsDBNull(razb(0)("КоличествоГрупп"))))
                                    .Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3 + 2).Text = If(GetStrValueIsDBNull(razb(0)("Преподаватель")) = "", "", GetStrValueIsDBNull(razb(0)("Преподаватель")))
                                    .Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3).Tag = razb(0).Код
                                    Exit For
                                End If
                            Next
                        End If
                        For h As Integer = 1 To 2
                            .Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3 + h).Tag = rVZ.ID
                        Next
                        .Cell(r, FirstColToImestr(I) + ClI_nFPrep + cc * 3 + 2).WrapText = True
                        cc = cc + 1
                    Next
                Next
            End If
            ' Row height is fitted after the teacher cells were set to wrap, so wrapped names get
            ' their height.
            .Row(r).AutoFit()
        End With
    End Sub


    ''' <summary>
    ''' Создание вспомогательной строки с номерами столбцов
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateRowControls()
        ' Builds the control-forms header row RwControls. The ClsvCourse cell gets the text -2,
        ' and each period band plus a final band is merged into one gray cell with a thick left
        ' edge. FillRowControls later writes at each band's first column, the merged cell's
        ' anchor.
        With Me.fGrid
            ' Создание строк 2 заголовочных строк
            Dim r As Integer = RwControls
            .Cell(r, ClsvCourse).Text = CStr(-2)
            .Row(r).Visible = True
            Dim fc As Integer
            Dim lc As Integer
            ' nx is one past the period count; h equal to nx is the final band, which always spans
            ' ClFC to the last column whatever the layout.
            Dim nx As Integer = If(asZaoch, CountS, CountI) + 1
            For h As Integer = 1 To nx
                If (h < nx) AndAlso asZaoch Then
                    fc = FirstColToSes(h)
                    lc = LastColToSes(h)
                Else
                    fc = FirstColToImestr(h)
                    lc = LastColToImestr(h)
                    If h = nx Then
                        fc = ClFC
                        lc = .Cols - 1
                    End If
                End If
                .Range(r, fc, r, lc).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(r, fc).Border(EdgeEnum.Left) = LineStyleEnum.Thick
                .Range(r, fc, r, lc).Merge()
                .Range(r, fc, r, lc).BackColor = Color.Gainsboro
            Next

            ' The label cell spans ClNum through ClBlock, and its wording depends on EduSPO_NPO.
            .Range(r, ClNum, r, ClBlock).Merge()
            .Cell(r, ClNum).Text = If(PDes.RUP.EduSPO_NPO, "ОБЯЗАТЕЛЬНЫЕ ФОРМЫ ПРОМЕЖУТОЧНОЙ АТТЕСТАЦИИ", "ФОРМЫ ПРОМЕЖУТОЧНОЙ АТТЕСТАЦИИ")
            .Cell(r, ClNum).BackColor = ColorDivName
            .Cell(r, ClNum).FontSize = 10
            .Cell(r, ClNum).FontBold = True
            .Cell(r, ClNum).Alignment = AlignmentEnum.CenterCenter

        End With
    End Sub

    ''' <summary>
    ''' Lays out vCtrlCount rows from RwControlsMINOTIX, one per control type whose fact count is
    ''' nonzero. The caller's count must match that filter, or the N-indexed rows run past the
    ''' merged area.
    ''' </summary>
    Private Sub CreateRowsControlsForMINOTIX(ByVal vCtrlCount As Integer)
        ' линии для сгеу
        If (vCtrlCount = 0) Then Return

        With Me.fGrid
            Dim c As Integer
            ' Inner borders over the whole block are dropped first; inner vertical lines are set
            ' again further down, after the label merges.
            .Range(RwControlsMINOTIX, ClFI, RwControlsMINOTIX + vCtrlCount - 1, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.None

            .Range(RwControlsMINOTIX, ClNum, RwControlsMINOTIX + vCtrlCount - 1, ClIndex).Merge()
            .Cell(RwControlsMINOTIX, ClNum).Text = "Обязательные формы промежуточной аттестации"
            .Cell(RwControlsMINOTIX, ClNum).WrapText = True
            Dim N As Integer = 0
            For Each ct As CControlType In myPlan.ControlsColl

                ' N advances only for control types with a nonzero fact count, so row
                ' RwControlsMINOTIX + N holds the N-th such type in ControlsColl order.
                If myPlanMod.ControlsCount_FactC(ct.Code) <> 0 Then
                    .Range(RwControlsMINOTIX + N, ClName, RwControlsMINOTIX + N, ClNameToo).Merge()
                    .Cell(RwControlsMINOTIX + N, ClName).Text = "  " & UCase(ct.Name) & " (" & ct.ExtShortName & ")"
                    .Cell(RwControlsMINOTIX + N, ClName).WrapText = True
                    N = N + 1
                End If
            Next
            .Range(RwControlsMINOTIX, ClNum, RwControlsMINOTIX + vCtrlCount - 1, ClNameToo).Alignment = AlignmentEnum.CenterCenter
            ' цвет
            .Range(RwControlsMINOTIX, ClNum, RwControlsMINOTIX + vCtrlCount - 1, ClNameToo).BackColor = Me.ColorDivName
            .Range(RwControlsMINOTIX, ClNum, RwControlsMINOTIX + vCtrlCount - 1, ClNameToo).FontSize = 10
            .Range(RwControlsMINOTIX, ClNum, RwControlsMINOTIX + vCtrlCount - 1, ClNameToo).FontBold = False

            .Range(RwControlsMINOTIX, ClFI, RwControlsMINOTIX + vCtrlCount - 1, .Cols - 1).Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.None
            .Range(RwControlsMINOTIX, ClFI, RwControlsMINOTIX + vCtrlCount - 1, .Cols - 1).Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin

            Dim cia As Integer = 0
            Dim nx As Integer = If(asZaoch, CountS, CountI) + 1
            ' The loop covers each period band plus one extra band. That extra band, like every
            ' band when asZaoch is False, is located with FirstColToImestr.
            For h As Integer = 1 To nx

                If asZaoch AndAlso h < nx Then
                    c = FirstColToSes(h) : cia = FirstColToSes(h)
                Else
                    c = FirstColToImestr(h) : cia = LastColToImestr(h)
                End If

                ' Control and weeks columns are merged down all control-type rows so each band has
                ' one cell for each. The weeks cell is unlocked so it can be edited.
                .Range(RwControlsMINOTIX, c + ClI_nControl, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nControl).Merge()
                With .Range(RwControlsMINOTIX, c + ClI_nWeeks, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nWeeks)
                    .Locked = False
                    .Merge()
                    .BackColor = ColorGr
                    .WrapText = True
                    .Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                End With
                N = 0
                For Each ct As CControlType In myPlan.ControlsColl
                    If myPlanMod.ControlsCount_FactC(ct.Code) <> 0 Then
                        ' Each control type row gets its own merged ZET..HEx cell per period.
                        ' FillRowsControlsForMINOTIX writes the count at c + ClI_nZET.
                        .Range(RwControlsMINOTIX + N, c + ClI_nZET, RwControlsMINOTIX + N, c + ClI_nHEx).Merge()
                        .Cell(RwControlsMINOTIX + N, c + ClI_nZET).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                        .Cell(RwControlsMINOTIX + N, c + ClI_nZET).BackColor = Color.Gainsboro
                        N = N + 1
                    End If
                Next

                .Range(RwControlsMINOTIX, c + ClI_nZET, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nHEx).FontBold = True
                ' Department and teacher blocks are likewise merged down the block's full height.
                .Range(RwControlsMINOTIX, c + ClI_nKaf, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nKafName).Merge()

                .Range(RwControlsMINOTIX, c + ClI_nFPrep, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nLPrep).Merge()
                .Range(RwControlsMINOTIX, c + ClI_nLPrep, RwControlsMINOTIX + vCtrlCount - 1, c + ClI_nLPrep).Borders(EdgeEnum.Top) = LineStyleEnum.Thick
            Next
            ' A thick outline closes the block, and ClKaf and ClSemIz are merged down its rows as
            ' well.
            .Range(RwControlsMINOTIX, ClFI, RwControlsMINOTIX + vCtrlCount - 1, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
            .Range(RwControlsMINOTIX, ClKaf, RwControlsMINOTIX + vCtrlCount - 1, ClKaf).Merge()
            .Range(RwControlsMINOTIX, ClSemIz, RwControlsMINOTIX + vCtrlCount - 1, ClSemIz).Merge()
        End With
    End Sub


    ''' <summary>
    ''' Заполнение строки контролей
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Private Sub FillRowControls()
        ' Clears text from ClFI to the last column, then writes control strings only when numC
        ' lies in 1..CountC; otherwise the row stays empty but is still outlined and fitted.
        With Me.fGrid
            .Range(RwControls, ClFI, RwControls, .Cols - 1).ClearText()
            Dim nx As Integer = If(asZaoch, CountS, CountI) + 1
            If Me.numC > 0 And Me.numC <= CountC Then
                For h As Integer = 1 To nx
                    Dim tx As String = ""
                    Dim cl As Integer = 0
                    ' For a period, the ControlsString_Fact query passes h in the session slot
                    ' when asZaoch, otherwise in the semester slot. The extra band h = nx passes 0
                    ' for both and writes at ClFC.
                    If (h < nx) Then
                        If asZaoch Then
                            tx = myPlanMod.ControlsString_Fact(Me.numC, 0, h)
                            cl = FirstColToSes(h)
                        Else
                            tx = myPlanMod.ControlsString_Fact(Me.numC, h, 0)
                            cl = FirstColToImestr(h)
                        End If
                    Else
                        tx = myPlanMod.ControlsString_Fact(Me.numC, 0, 0)
                        cl = Me.ClFC
                    End If
                    .Cell(RwControls, cl).Text = tx
                    .Cell(RwControls, cl).WrapText = True
                Next
            End If
            .Range(RwControls, ClFI, RwControls, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
            .Row(RwControls).AutoFit()
        End With

    End Sub

    ''' <summary>
    ''' Fills the merged block laid out by CreateRowsControlsForMINOTIX with per-period counts of
    ''' each control type, and hides rows of types that occur in no period for numC.
    ''' </summary>
    Private Sub FillRowsControlsForMINOTIX()
        ' количество реальных контролей
        Dim vCount As Integer = 0
        ' vCount counts types with a positive fact count and sizes the block to clear; with none,
        ' there is nothing to clear or fill.
        For Each ct As CControlType In myPlan.ControlsColl
            If myPlanMod.ControlsCount_FactC(ct.Code) > 0 Then
                vCount = vCount + 1
            End If
        Next

        If (vCount = 0) Then Return
        With Me.fGrid
            .Range(RwControlsMINOTIX, ClFI, RwControlsMINOTIX + vCount - 1, .Cols - 1).ClearText()
            ' Counts are written only for numC in 1..CountC; otherwise the block is just cleared
            ' and row visibility is left as it was.
            If Me.numC > 0 And Me.numC <= CountC Then
                ' Перебираем курс, по всем семестрам
                Dim c As Integer = 0


                Dim NXI As Integer = If(asZaoch, CountS + 1, CountI + 1)
                Dim nn As Integer = 0
                For Each ct As CControlType In myPlan.ControlsColl
                    If myPlanMod.ControlsCount_FactC(ct.Code) <> 0 Then
                        ' Each type row starts hidden and is shown once any period count is
                        ' positive. The total band (h = NXI) writes its count but never changes
                        ' visibility.
                        .Row(RwControlsMINOTIX + nn).Visible = False
                        For h As Integer = 1 To NXI
                            ' The last band is found with FirstColToImestr even in the part-time
                            ' layout, matching the column used when the block was merged.
                            c = If(asZaoch AndAlso h < NXI, FirstColToSes(h), FirstColToImestr(h))
                            If (h = NXI) Then
                                Dim cn As Integer = myPlanMod.ControlsCount_FactC(ct.Code, numC, 0, 0)
                                ' A zero count shows as an empty cell rather than 0.
                                .Cell(RwControlsMINOTIX + nn, c + ClI_nZET).Text = If((cn > 0), cn, "")
                                .Row(RwControlsMINOTIX + nn).AutoFit()
                            Else
                                ' In the part-time layout h is a session, otherwise a semester.
                                Dim cn As Integer = If(asZaoch, myPlanMod.ControlsCount_FactC(ct.Code, numC, 0, 0, h), myPlanMod.ControlsCount_FactC(ct.Code, numC, h, 0))
                                .Cell(RwControlsMINOTIX + nn, c + ClI_nZET).Text = If(cn > 0, cn, "")
                                .Row(RwControlsMINOTIX + nn).AutoFit()
                                ' Visibility is OR-ed across periods, so one positive period keeps
                                ' the row shown.
                                .Row(RwControlsMINOTIX + nn).Visible = .Row(RwControlsMINOTIX + nn).Visible Or cn > 0
                            End If
                        Next
                        nn = nn + 1
                    End If
                Next
            End If
        End With
    End Sub
End Class
