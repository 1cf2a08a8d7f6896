' Rebuilds the body of a FlexCell grid below its header rows from the plan DataSet tables
' ПланыЦиклы and ПланыСтроки. It adds rows in a fixed order: block headers with their per-course
' fill, the attestation row, practice rows per course, an optional Факультативы block, spacer and
' control rows, and the holiday row. In MINOTIX mode it also adds a summary block and one row per
' counted control type. The row positions are stored in shared fields such as RwIGAGr, RwFacul,
' RwControls, RwHoliGr, Rw3H54to and RwControlsMINOTIX, and the formatting routines read them
' back. CreateItogi and CreateItogiForMINOTIX label, merge, colour and show or hide the totals and
' weekly workload rows, repeating the work for each course's column block.
Imports System.Drawing

Partial Public Class CGDPlanCourse


#Region "ПЛАНЫ в новом 2022"
    ''' <summary>
    ''' Rebuilds the grid body below the header in this order: blocks, the attestation row, practice
    ''' rows per course, the faculty block, controls and the holiday row. For MINOTIX it also adds
    ''' the weekly summary and control rows. It then trims the grid and locks the totals area.
    ''' </summary>
    Public Sub FillDataAsp2022()
        Dim fGridL As FlexCell.Grid = fGrid

        'Отменяем обработчики , чтоб не срабатывали 
        Dim TempStr As String = RemoveHandler_Grid()
        ' Cutting Rows back to RwDiscPlan discards every body row from an earlier fill, so this
        ' method rebuilds the body rather than appending to it. Each later section takes its first
        ' row index from the current Rows count.
        fGridL.Rows = RwDiscPlan ' Столько строк в заголовке 
        fGridL.FrozenRows = 2 'по 05/04/2011 Было 4 но нужно менять модуль ГД

        Dim RwCurr As Integer
        RwCurr = fGridL.Rows

        Dim oDR As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow
        Dim i As Integer
        Dim LocBlockDR As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow()

        ' Selects only blocks of the current plan that have a parent, a ТипБлока of 1 or 4 and a
        ' ТипОбъекта other than 6, ordered by Номер. The ТипБлока 1 row with ТипОбъекта 6 is read
        ' separately below, only for the attestation caption.
        LocBlockDR = myPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя is not null AND КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and (ТипБлока=1 or ТипБлока=4)" & " and ТипОбъекта<>6", "Номер")

        For i = 0 To LocBlockDR.Length - 1 'Вставка самих строк с блоками.
            oDR = LocBlockDR(i)
            ' Rows is read again on each pass, so every header lands on the first row after
            ' whatever the grid holds when that block starts. The index of the new row equals the
            ' row count before the increment.
            RwCurr = fGridL.Rows 'Номер строки грида , в котором будут начинаться блоки(циклы)
            With fGridL
                .Rows += 1
                ' The two lists grow in step, so one index pairs a block's Код with the grid row
                ' of its header. The Факультативы block is appended to them the same way further
                ' down.
                lstIdBlocks.Add(oDR.Код)
                lstRwBlocks.Add(RwCurr)
                CreatHeaderAsp2022Row(RwCurr, oDR.Цикл)

                'Fill Block
                For j As Integer = 1 To CountC
                    FillBlockAsp2022(oDR, j)
                Next
            End With
        Next

        RwCurr = fGridL.Rows

        fGridL.Rows += 1

        ' RwIGAGr is the single row added just above. CreateMainPracticeRow then receives it
        ' together with the caption chosen below.
        RwIGAGr = RwCurr

        Dim stCaption As String

        stCaption = ""

        ' This query is not limited by КодПлана. A caption is taken only when exactly one row
        ' matches. With zero matches the loop never runs, and with two or more the caption is
        ' cleared, so in both cases the default Государственная итоговая аттестация text is used.
        LocBlockDR = myPlan.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=1 and ТипОбъекта=6")

        For i = 0 To LocBlockDR.Length - 1 'Вставка ОД. В структуре может быть только одна такая строка. Поэтому выхоим из цикла
            oDR = LocBlockDR(i)

            If myPlan.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=1 and ТипОбъекта=6").Length > 1 Then
                stCaption = ""
                Exit For
            Else
                ' If GetStrValueIsDBNull yields an empty string for Цикл, the default caption is
                ' used here as well.
                stCaption = GetStrValueIsDBNull(oDR("Цикл"))
                Exit For
            End If
        Next

        'Создаем строку  для послед.занятий
        CreateMainPracticeRow(RwIGAGr, IIf(stCaption = "", "Государственная итоговая аттестация", stCaption))

        Dim rows() As DataRow
        Dim drDiscipline As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        For nCourse As Integer = 1 To CountC 'цикл по количеству курсов

            ' The query does not depend on nCourse, so each matching row gets one
            ' CreateAndFillPrRow call per course, and only the course number differs. Through
            ' IsNull, a null КодООП compares as 0. Rows of ВидОбъекта 3 are excluded here and are
            ' reached only through a group row.
            rows = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and ТипОбъекта=6 and ВидОбъекта<>3" _
            & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) _
            & " or IsNull(КодООП,0)=" & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")

            For j As Integer = 0 To rows.Length - 1
                drDiscipline = rows(j)

                CreateAndFillPrRow(drDiscipline, nCourse)

                If drDiscipline.ВидОбъекта = 2 Then 'если строка ГРУППОВ дисциплин
                    ' The children are rows of ВидОбъекта 3 whose КодРодителя equals the group
                    ' row's own КодРодителя, with the same ООП and РассредПрактика filters, in
                    ' Порядок order. Each one is handled right after its group row for the same
                    ' course.
                    Dim locRows() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and КодРодителя=" & drDiscipline.КодРодителя & " and ВидОбъекта=3" _
                   & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) _
                   & " or IsNull(КодООП,0)=" & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")

                    For k As Integer = 0 To locRows.Length - 1
                        Dim drDiscStd As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = locRows(k)

                        CreateAndFillPrRow(drDiscStd, nCourse)
                    Next
                End If
            Next
        Next '/ цикл по количеству курсов

        stCaption = ""
        'фокупативные курсы
        RwCurr = fGridL.Rows

        fGridL.Rows += 1

        ' RwFacul first points at the single row just added. If a Факультативы block is found,
        ' RwFacul moves to the next row, and this row is left in front of the block. Example: with
        ' Rows at 40 here, RwFacul is 40 and then 41, and Rows reaches 42 before the block is
        ' filled.
        RwFacul = RwCurr

        ' oDR is reset so that the IsNothing test below shows whether this query found a block,
        ' instead of seeing a row left over from the earlier loops.
        oDR = Nothing
        ' Only the first block with ТипБлока 1 and a true Факультативы is used. Like the
        ' attestation query, this one is not limited by КодПлана.
        LocBlockDR = myPlan.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=1 and Факультативы")
        For i = 0 To LocBlockDR.Length - 1 'Вставка ОД. В структуре может быть только одна такая строка. Поэтому выхоим из цикла
            oDR = LocBlockDR(i)
            stCaption = GetStrValueIsDBNull(oDR("Цикл"))
            Exit For
        Next
        If IsNothing(oDR) = False Then
            RwCurr = fGridL.Rows 'Номер строки грида , в котором будут начинаться блоки(циклы)

            fGridL.Rows += 1

            RwFacul = RwCurr

            ' The block is registered in lstIdBlocks and lstRwBlocks just like the ordinary
            ' blocks, with its header at RwFacul.
            lstIdBlocks.Add(oDR.Код)
            lstRwBlocks.Add(RwFacul)

            CreatHeaderAsp2022Row(RwFacul, IIf(stCaption = "", "Факультативы", stCaption))

            'Fill Block
            For j As Integer = 1 To CountC
                FillBlockAsp2022(oDR, j)
            Next
        End If


        RwCurr = fGridL.Rows

        'Создание строки форм контроля
        If myPlan.RUP.flagForMINOTIX = False Then
            RwCurr = fGridL.Rows
            ' This adds two rows: a spacer at RwCurr, and RwControls at RwCurr + 1 just after it,
            ' followed by CreateRowControls.
            fGridL.Rows += 2
            RwControls = RwCurr + 1

            CreateNoneRow(RwControls - 1) 'строка отступа перед контролями
            CreateRowControls()
        Else
            ' In MINOTIX mode only the spacer is added. RwControls = RwCurr + 1 then equals Rows,
            ' which is the row the next spacer takes; the MINOTIX control rows are located through
            ' RwControlsMINOTIX instead.
            fGridL.Rows += 1
            RwControls = RwCurr + 1

            CreateNoneRow(RwControls - 1) 'строка отступа перед контролями
        End If


        RwCurr = fGridL.Rows

        fGridL.Rows += 1

        ' A further spacer row separates the controls from the holiday row.
        CreateNoneRow(RwCurr)

        RwCurr = fGridL.Rows

        fGridL.Rows += 1

        'ГД
        RwHoliGr = RwCurr
        ' RwHoliGr is assigned just before CreateHoliRow, which takes no row argument. Outside
        ' MINOTIX mode, this row is also the last one that the final trim keeps.
        CreateHoliRow()

        ' CountControls is declared outside the MINOTIX branch so that the trim below can read it.
        ' Outside MINOTIX mode it stays 0.
        Dim CountControls As Integer = 0
        'Контрол и дипломная работа
        If myPlan.RUP.flagForMINOTIX = True Then
            ' Six rows: a spacer at RwCurr, then five consecutive summary rows.
            ' CreateItogiForMINOTIX merges across Rw3H54to..Rw3H200Aud, so these must stay
            ' adjacent and in this order. Rw3H32N_TO is not placed in this layout.
            RwCurr = fGridL.Rows
            fGridL.Rows += 6
            Rw3H54to = RwCurr + 1
            Rw3H54ex = Rw3H54to + 1
            Rw3H32_TO = Rw3H54ex + 1
            Rw3H32PhysCult = Rw3H32_TO + 1
            Rw3H200Aud = Rw3H32PhysCult + 1

            CreateNoneRow(Rw3H54to - 1) 'строка отступа перед контролями
            ' CreateItogiForMINOTIX reads the five row fields assigned above, so they are set
            ' before this call.
            CreateItogiForMINOTIX()

            'Cчитаем количество контрольных работ
            RwCurr = fGridL.Rows
            ' Adds one row per control type with a non-zero count, plus a spacer row before them.
            ' Example: 3 such types add 4 rows, and RwControlsMINOTIX is the row after the
            ' spacer.
            For Each control As CControlType In myPlan.ControlsColl
                ' Control types come from myPlan.ControlsColl, but their counts come from
                ' myPlanMod.ControlsCount_FactC. CreateRowsControlsForMINOTIX receives only the
                ' total of types counted.
                If myPlanMod.ControlsCount_FactC(control.Code) > 0 Then
                    CountControls = CountControls + 1
                End If
            Next
            fGridL.Rows += CountControls + 1
            RwControlsMINOTIX = RwCurr + 1
            CreateNoneRow(RwControlsMINOTIX - 1) 'строка отступа а контролями


            CreateRowsControlsForMINOTIX(CountControls)
        End If

        '===================================================
        FillFooter()


        ' Trims the grid to the last row this layout owns, dropping any rows past it. Example:
        ' RwControlsMINOTIX = 50 and CountControls = 3 give 53 rows, with row 52 as the last
        ' control row. Without controls, Rw3H200Aud is the last row; outside MINOTIX, the holiday
        ' row is.
        If myPlan.RUP.flagForMINOTIX Then
            If CountControls = 0 Then
                fGridL.Rows = Rw3H200Aud + 1
            Else
                fGridL.Rows = RwControlsMINOTIX + CountControls
            End If
        Else
            fGridL.Rows = RwHoliGr + 1
        End If
        ' Rows - 1 and Cols - 1 are read after the trim, so the lock reaches the final
        ' bottom-right corner, starting from row RwItogo and column ClIndex. Cells unlocked
        ' earlier in that area, such as the MINOTIX weeks cells, are locked again if they fall
        ' inside it.
        fGridL.Range(RwItogo, ClIndex, fGridL.Rows - 1, fGridL.Cols - 1).Locked = True

        'ИТОГ таблицы.
        '*************************************************************

        'Включаем обработчики , после заполнения 
        AddHandler_Grid(TempStr)

        fGridL = Nothing

    End Sub

    ''' <summary>
    ''' Labels, merges, colours and shows or hides the totals rows RwItogo and RwItogoOOP and the
    ''' six workload rows from Rw3H54to to Rw3H200Aud, then repeats the merges and borders for each
    ''' course's column block. Every range from RwItogo to Rw3H200Aud covers all rows between the
    ''' two, whatever their order elsewhere.
    ''' </summary>
    Private Sub CreateItogi()
        Dim fGridL As FlexCell.Grid = fGrid

        ' asOldSPO affects two things below: the ' (в период ТО)' suffix on the first label, and
        ' whether Rw3H54ex is shown.
        Dim oldSPO As Boolean = myPlan.RUP.asOldSPO

        fGridL.Range(RwItogo, ClNum, RwItogo, ClBlock).Merge()
        fGridL.Cell(RwItogo, ClNum).Text = "ИТОГО (с факультативами)"

        fGridL.Range(RwItogoOOP, ClNum, RwItogoOOP, ClBlock).Merge()
        fGridL.Cell(RwItogoOOP, ClNum).Text = "ИТОГО по ОП (без факультативов)"

        If asZaoch = False Then
            ' When the plan is not asZaoch, the ClNum..ClIndex label column is merged from
            ' Rw3H54to down to Rw3H32PhysCult, and ClName..ClBlock holds each row's own text.
            fGridL.Range(Rw3H54to, ClNum, Rw3H32PhysCult, ClIndex).Merge()

            fGridL.Range(Rw3H54to, ClName, Rw3H54to, ClBlock).Merge()
            ' A TypeHours of 0 gives 'акад.' and any other value gives 'астр.', producing for
            ' example '(акад.час/нед)'.
            fGridL.Cell(Rw3H54to, ClNum).Text = "УЧЕБНАЯ НАГРУЗКА, (" & IIf(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/нед)"

            fGridL.Cell(Rw3H54to, ClName).Text = "ОП, факультативы" & IIf(oldSPO = False, " (в период ТО)", "")

        Else
            fGridL.Range(Rw3H54to, ClNum, Rw3H54to, ClBlock).Merge()
            fGridL.Cell(Rw3H54to, ClNum).Text = "УЧЕБНАЯ НАГРУЗКА, ОП, факультативы (" & IIf(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/нед)"
        End If
        fGridL.Cell(Rw3H54to, ClNum).WrapText = True


        fGridL.Range(Rw3H54ex, ClName, Rw3H54ex, ClBlock).Merge()
        fGridL.Cell(Rw3H54ex, ClName).Text = "ОП, факультативы (в период экз. сес.)"
        ' This row is shown only for a plan that is neither asZaoch nor asOldSPO.
        fGridL.Row(Rw3H54ex).Visible = (Not asZaoch) And (Not oldSPO)

        fGridL.Range(Rw3H32N_TO, ClName, Rw3H32N_TO, ClBlock).Merge()
        ' For EduBak or EduSpec the label is built inline. OchF with an OST of 3.5 or more gives
        ' 'Ауд. нагр. (ОП - элект. курсы по физ.к.)', OchF with a lower OST gives 'Ауд. нагр. (ОП
        ' - физ.к.)', and without OchF it is 'Ауд. нагр. (ОП )'. Other plans use LabelAudR(False,
        ' 0).
        fGridL.Cell(Rw3H32N_TO, ClName).Text = If(myPlan.RUP.EduBak Or myPlan.RUP.EduSpec, "Ауд. нагр. (ОП " + If(myPlan.RUP.OchF, If(myPlan.RUP.OST >= 3.5, "- элект. курсы по физ.к.)", "- физ.к.)"), ")"), myPlan.RUP.LabelAudR(False, 0))
        fGridL.Row(Rw3H32N_TO).Visible = Not asZaoch

        fGridL.Range(Rw3H32_TO, ClName, Rw3H32_TO, ClBlock).Merge()
        ' Uses the same choice as the row above, with 'Конт. раб.' and LabelContactR(False, 0)
        ' taking the place of the audience label and LabelAudR.
        fGridL.Cell(Rw3H32_TO, ClName).Text = If(myPlan.RUP.EduBak Or myPlan.RUP.EduSpec, "Конт. раб. (ОП " + If(myPlan.RUP.OchF, If(myPlan.RUP.OST >= 3.5, "- элект. курсы по физ.к.)", "- физ.к.)"), ")"), myPlan.RUP.LabelContactR(False, 0))
        fGridL.Row(Rw3H32_TO).Visible = Not asZaoch

        fGridL.Range(Rw3H32PhysCult, ClName, Rw3H32PhysCult, ClBlock).Merge()
        fGridL.Cell(Rw3H32PhysCult, ClName).Text = "Ауд. нагр. " + If(myPlan.RUP.OST >= 3.5, "(элект. курсы по физ.к.)", "(физ.к.)")
        ' Not binds tighter than And, so this row shows only when the plan is not asZaoch and is
        ' EduBak or EduSpec.
        fGridL.Row(Rw3H32PhysCult).Visible = Not asZaoch And (myPlan.RUP.EduBak Or myPlan.RUP.EduSpec)

        fGridL.Range(Rw3H200Aud, ClNum, Rw3H200Aud, ClBlock).Merge()
        fGridL.Cell(Rw3H200Aud, ClNum).Text = myPlan.RUP.LabelContactR(False, 1) & ", ОП (час/год)"
        fGridL.Cell(Rw3H200Aud, ClNum).WrapText = True
        ' This row is visible only for asZaoch, the opposite of most rows above it. MINOTIX mode
        ' hides it again at the end of the method.
        fGridL.Row(Rw3H200Aud).Visible = asZaoch

        fGridL.Range(RwItogo, ClNum, Rw3H200Aud, ClBlock).Alignment = FlexCell.AlignmentEnum.LeftCenter
        fGridL.Range(RwItogo, ClNum, Rw3H200Aud, ClBlock).BackColor = ColorDivName

        fGridL.Range(RwItogo, ClNum, Rw3H200Aud, ClBlock).FontSize = 10

        fGridL.Range(RwItogo, ClNum, Rw3H200Aud, ClBlock).FontBold = False

        ' From ClFI to the last column, inner horizontal lines are removed and vertical ones are
        ' kept thin, before the loop adds per-block borders.
        fGridL.Range(RwItogo, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.None
        fGridL.Range(RwItogo, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

        Dim ColFirstToImestR As Integer = 0 'начало блока столбцов дисциплины
        ' Part-time plans walk CountS session blocks and the others walk CountI blocks, plus one
        ' extra pass. The last pass always uses FirstColToImestr. Example: asZaoch with CountS = 3
        ' gives passes 1 to 3 on FirstColToSes and pass 4 on FirstColToImestr(4). With CountS = 0,
        ' only FirstColToImestr(1) is visited.
        Dim lastCourse As Integer = If(asZaoch, CountS, CountI) + 1

        For j As Integer = 1 To lastCourse 'для того чтобы вывести итоги

            If asZaoch And j < lastCourse Then
                ' Every column in the loop is ColFirstToImestR plus a ClI_ offset, so one set of
                ' offsets serves every course block.
                ColFirstToImestR = FirstColToSes(j)
                Dim ColLastToImestR As Integer = FirstColToSes(j)
            Else
                ColFirstToImestR = FirstColToImestr(j)
                Dim ColLastToImestR As Integer = LastColToImestr(j)
            End If

            '============================Недели в строке ТОГО=========================
            With fGridL.Range(RwItogo, ColFirstToImestR + ClI_nWeeks, RwItogoOOP, ColFirstToImestR + ClI_nWeeks)
                .Merge()
                .Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                .BackColor = ColorGr 'Цвет лекций в строке
            End With


            '============================Форма контроля=========================
            fGridL.Range(RwItogo, ColFirstToImestR + ClI_nControl, RwItogoOOP, ColFirstToImestR + ClI_nControl).Merge()

            '============================ауд. занятия===========================
            fGridL.Range(RwItogo, ColFirstToImestR + ClI_nHAud, RwItogoOOP, ColFirstToImestR + ClI_nHEx).Merge()

            'сливаем статтистику выше
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nControl, Rw3H200Aud, ColFirstToImestR + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nControl)).Merge()

            'слить строки статистики
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nWeeks, Rw3H200Aud, ColFirstToImestR + ClI_nWeeks).Merge()
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nWeeks, Rw3H200Aud, ColFirstToImestR + ClI_nWeeks).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

            ' In MINOTIX mode the statistics merges reach ClI_nZET and ClI_nHEx. Otherwise the
            ' control merge stays a single column and the hours merge reaches ClI_nET.
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nHAud, Rw3H200Aud, ColFirstToImestR + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, ClI_nET)).Merge()

            '============================В итогах по курсу было раньше===========================
            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro
            fGridL.Cell(RwItogo, ColFirstToImestR + ClI_nET).BackColor = Color.FromArgb(255, 209, 209, 209)

            '============================В итогах по ОП =========================
            fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            ' Only styles 1 and 2 recolour the three ОП totals cells. Any other UpVOColorStyle
            ' leaves their background unchanged.
            Select Case DRANOLOR.[Global].UpVOColorStyle
                Case 1 'сиреневый
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nHItog).BackColor = Color.FromArgb(255, 220, 204, 234)
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nZET).BackColor = Color.FromArgb(255, 220, 204, 234)
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nET).BackColor = Color.FromArgb(255, 220, 204, 234)
                Case 2 'бежевый
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nHItog).BackColor = Color.FromArgb(255, 222, 205, 182)
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nZET).BackColor = Color.FromArgb(255, 222, 205, 182)
                    fGridL.Cell(RwItogoOOP, ColFirstToImestR + ClI_nET).BackColor = Color.FromArgb(255, 222, 205, 182)
            End Select


            '============================Подсчет по нагрузки по курсам в периоды==========================
            fGridL.Cell(Rw3H54to, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H54to, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H54ex, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H54ex, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H32N_TO, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H32N_TO, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H32_TO, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H32_TO, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H32PhysCult, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H32PhysCult, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H200Aud, ColFirstToImestR + ClI_nHItog).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H200Aud, ColFirstToImestR + ClI_nHItog).BackColor = Color.Gainsboro

            fGridL.Range(RwItogo, ColFirstToImestR + ClI_nHItog, Rw3H200Aud, ColFirstToImestR + ClI_nET).FontBold = True

            ' In MINOTIX mode the thick top border goes on the Kaf columns; otherwise it goes on
            ' the weeks column, in both cases from RwItogo down.
            If myPlan.RUP.flagForMINOTIX = True Then
                With fGridL.Range(RwItogo, ColFirstToImestR + ClI_nKaf, RwItogoOOP, ColFirstToImestR + ClI_nKafName)
                    .Merge()
                    .Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                    .Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thick
                End With

                fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nKaf, Rw3H200Aud, ColFirstToImestR + ClI_nKafName).Merge()
                fGridL.Range(RwItogo, ColFirstToImestR + ClI_nKafName, Rw3H200Aud, ColFirstToImestR + ClI_nKafName).Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thick
            Else
                fGridL.Range(RwItogo, ColFirstToImestR + ClI_nWeeks, Rw3H200Aud, ColFirstToImestR + ClI_nWeeks).Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thick
            End If
        Next

        ' After the loop, the fixed ClKaf, ClKafName and ClSemIz columns are merged once over the
        ' totals pair and once over the workload rows.
        fGridL.Range(RwItogo, ClKaf, RwItogoOOP, ClKaf).Merge()
        fGridL.Range(RwItogo, ClKafName, RwItogoOOP, ClKafName).Merge()
        fGridL.Range(Rw3H54to, ClKaf, Rw3H200Aud, ClKaf).Merge()
        fGridL.Range(Rw3H54to, ClKafName, Rw3H200Aud, ClKafName).Merge()

        fGridL.Range(RwItogo, ClSemIz, RwItogoOOP, ClSemIz).Merge()
        fGridL.Range(Rw3H54to, ClSemIz, Rw3H200Aud, ClSemIz).Merge()
        ' In MINOTIX mode this overrides the visibility set above and hides every totals and
        ' workload row.
        If myPlan.RUP.flagForMINOTIX = True Then
            fGridL.Row(RwItogo).Visible = False
            fGridL.Row(RwItogoOOP).Visible = False

            fGridL.Row(Rw3H54to).Visible = False
            fGridL.Row(Rw3H54ex).Visible = False
            fGridL.Row(Rw3H32N_TO).Visible = False
            fGridL.Row(Rw3H32_TO).Visible = False
            fGridL.Row(Rw3H32PhysCult).Visible = False
            fGridL.Row(Rw3H200Aud).Visible = False
        End If

        fGridL = Nothing
    End Sub

    ''' <summary>
    ''' Formats the five MINOTIX summary rows Rw3H54to..Rw3H200Aud, which FillDataAsp2022 places
    ''' consecutively. Rw3H32N_TO is not touched.
    ''' </summary>
    Private Sub CreateItogiForMINOTIX()
        Dim fGridL As FlexCell.Grid = fGrid

        ' Inner borders are cleared over the whole block first. The vertical lines are restored as
        ' thin lines after labelling, and the outer edge is drawn thick after the loop.
        fGridL.Range(Rw3H54to, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.None

        If asZaoch = False Then
            ' In the layout built by FillDataAsp2022, this label column spans four rows, from
            ' Rw3H54to to Rw3H32PhysCult, while ClName..ClBlock carries each row's own text.
            fGridL.Range(Rw3H54to, ClNum, Rw3H32PhysCult, ClIndex).Merge()

            fGridL.Range(Rw3H54to, ClName, Rw3H54to, ClBlock).Merge()
            ' Unlike CreateItogi, the unit here is fixed as час/нед, with no TypeHours choice.
            fGridL.Cell(Rw3H54to, ClNum).Text = "УЧЕБНАЯ НАГРУЗКА, (час/нед)"
            '«Лекционные и практические (семинарские) занятия, всего, в т.ч.»  (ТО),
            '«Лекционные и практические (семинарские) занятия, всего, в т.ч.»  (ЭС),
            '«Контрольные и курсовые работы»  (ТО),
            '«Контрольные и курсовые работы по физкультуре»,
            '«Лекционные и практические (семинарские) занятия, всего, в т.ч.»  (Итог)
            fGridL.Cell(Rw3H54to, ClName).Text = "ОП, факультативы (в период ТО)"
        Else
            fGridL.Range(Rw3H54to, ClNum, Rw3H54to, ClBlock).Merge()
            fGridL.Cell(Rw3H54to, ClNum).Text = "УЧЕБНАЯ НАГРУЗКА, ОП, факультативы (час/нед)"
            '«Лекционные и практические (семинарские) занятия, всего, в т.ч.»  (Итог)
        End If
        fGridL.Cell(Rw3H54to, ClNum).WrapText = True


        fGridL.Range(Rw3H54ex, ClName, Rw3H54ex, ClBlock).Merge()
        fGridL.Cell(Rw3H54ex, ClName).Text = "ОП, факультативы (в период экз. сес.)"
        '«Лекционные и практические (семинарские) занятия, всего, в т.ч.» (ЭС)
        fGridL.Row(Rw3H54ex).Visible = asZaoch = False

        fGridL.Range(Rw3H32_TO, ClName, Rw3H32_TO, ClBlock).Merge()
        ' Unlike CreateItogi, this label does not check EduBak or EduSpec. OchF with an OST of 3.5
        ' or more gives 'Конт. раб. (ОП - элект. курсы по физ.к.)', OchF with a lower OST gives
        ' the '- физ.к.)' form, and without OchF it is 'Конт. раб. (ОП )'.
        fGridL.Cell(Rw3H32_TO, ClName).Text = "Конт. раб. (ОП " + If(myPlan.RUP.OchF, If(myPlan.RUP.OST >= 3.5, "- элект. курсы по физ.к.)", "- физ.к.)"), ")")
        '«Контрольные и курсовые работы»  (ТО),
        fGridL.Row(Rw3H32_TO).Visible = asZaoch = False

        fGridL.Range(Rw3H32PhysCult, ClName, Rw3H32PhysCult, ClBlock).Merge()
        fGridL.Cell(Rw3H32PhysCult, ClName).Text = "Конт. раб. " + If(myPlan.RUP.OST >= 3.5, "(элект. курсы по физ.к.)", "(физ.к.)")
        '«Контрольные и курсовые работы по физкультуре»
        fGridL.Row(Rw3H32PhysCult).Visible = asZaoch = False

        fGridL.Range(Rw3H200Aud, ClNum, Rw3H200Aud, ClBlock).Merge()
        fGridL.Cell(Rw3H200Aud, ClNum).Text = myPlan.RUP.LabelContactR(False, 1) & ", ОП (час/год)"
        fGridL.Cell(Rw3H200Aud, ClNum).WrapText = True
        ' This method shows Rw3H54ex, Rw3H32_TO and Rw3H32PhysCult only when the plan is not
        ' asZaoch, and Rw3H200Aud only when it is. The visibility of Rw3H54to is not changed here.
        fGridL.Row(Rw3H200Aud).Visible = asZaoch
        '«Контактная работа  с преподавателем (ач. час.)» (ОП, факультативы, в период ТО)
        fGridL.Range(Rw3H54to, ClNum, Rw3H200Aud, ClBlock).Alignment = FlexCell.AlignmentEnum.LeftCenter

        fGridL.Range(Rw3H54to, ClNum, Rw3H200Aud, ClBlock).BackColor = ColorDivName

        fGridL.Range(Rw3H54to, ClNum, Rw3H200Aud, ClBlock).FontSize = 10
        fGridL.Range(Rw3H54to, ClNum, Rw3H200Aud, ClBlock).FontBold = False

        fGridL.Range(Rw3H54to, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.None
        fGridL.Range(Rw3H54to, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

        Dim ColFirstToImestR As Integer = 0 'начало блока столбцов дисциплины
        ' A part-time plan with CountS = 0 falls back to CountI blocks. Example: asZaoch with
        ' CountS = 0 and CountI = 4 gives lastCourse 5, and every pass uses FirstColToImestr. With
        ' CountS = 2, passes 1 and 2 use FirstColToSes and pass 3 uses FirstColToImestr(3).
        Dim lastCourse As Integer = If(asZaoch AndAlso CountS > 0, CountS, CountI) + 1

        For j As Integer = 1 To lastCourse 'для того чтобы вывести итоги

            If asZaoch AndAlso CountS > 0 AndAlso j < lastCourse Then
                ColFirstToImestR = FirstColToSes(j)
                Dim ColLastToImestR As Integer = FirstColToSes(j)
            Else
                ColFirstToImestR = FirstColToImestr(j)
                Dim ColLastToImestR As Integer = LastColToImestr(j)
            End If

            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nControl, Rw3H200Aud, ColFirstToImestR + ClI_nControl).Merge()

            With fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nWeeks, Rw3H200Aud, ColFirstToImestR + ClI_nWeeks)
                .Merge()
                ' The merged weeks cell is unlocked here. The lock at the end of FillDataAsp2022
                ' runs later and locks it again if its range from RwItogo covers these rows.
                .Locked = False
                .BackColor = ColorGr
                .WrapText = True
                .Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            End With

            ' ZET through HEx is merged separately on each of the five rows. Each row gets one
            ' wide value cell, and its ZET anchor is bordered, shaded and bolded below.
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nZET, Rw3H54to, ColFirstToImestR + ClI_nHEx).Merge()
            fGridL.Range(Rw3H54ex, ColFirstToImestR + ClI_nZET, Rw3H54ex, ColFirstToImestR + ClI_nHEx).Merge()
            fGridL.Range(Rw3H32_TO, ColFirstToImestR + ClI_nZET, Rw3H32_TO, ColFirstToImestR + ClI_nHEx).Merge()
            fGridL.Range(Rw3H32PhysCult, ColFirstToImestR + ClI_nZET, Rw3H32PhysCult, ColFirstToImestR + ClI_nHEx).Merge()
            fGridL.Range(Rw3H200Aud, ColFirstToImestR + ClI_nZET, Rw3H200Aud, ColFirstToImestR + ClI_nHEx).Merge()

            '============================Подсчет по нагрузки по курсам в периоды==========================
            fGridL.Cell(Rw3H54to, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H54to, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H54ex, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H54ex, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H32_TO, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H32_TO, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H32PhysCult, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H32PhysCult, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro
            fGridL.Cell(Rw3H200Aud, ColFirstToImestR + ClI_nZET).Border(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            fGridL.Cell(Rw3H200Aud, ColFirstToImestR + ClI_nZET).BackColor = Color.Gainsboro

            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nZET, Rw3H200Aud, ColFirstToImestR + ClI_nHEx).FontBold = True


            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nKaf, Rw3H200Aud, ColFirstToImestR + ClI_nKafName).Merge()
            ' The Prep columns are merged over all five rows, and the thick top line is drawn on
            ' the LPrep column only.
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nFPrep, Rw3H200Aud, ColFirstToImestR + ClI_nLPrep).Merge()
            fGridL.Range(Rw3H54to, ColFirstToImestR + ClI_nLPrep, Rw3H200Aud, ColFirstToImestR + ClI_nLPrep).Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thick

            ' The thick bottom line goes under the last row this method shows: Rw3H200Aud for
            ' asZaoch, and otherwise Rw3H32PhysCult, because Rw3H200Aud is hidden in that case.
            If asZaoch Then
                fGridL.Range(Rw3H200Aud, ColFirstToImestR + ClI_nZET, Rw3H200Aud, ColFirstToImestR + ClI_nHEx).Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thick
            Else
                fGridL.Range(Rw3H32PhysCult, ColFirstToImestR + ClI_nZET, Rw3H32PhysCult, ColFirstToImestR + ClI_nHEx).Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thick
            End If
        Next

        ' This is drawn after the per-block borders, so the whole block from ClFI to the last
        ' column ends with a single thick outline.
        fGridL.Range(Rw3H54to, ClFI, Rw3H200Aud, fGridL.Cols - 1).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thick

        ' The fixed ClKaf, ClKafName and ClSemIz columns are merged once across all five summary
        ' rows.
        fGridL.Range(Rw3H54to, ClKaf, Rw3H200Aud, ClKaf).Merge()
        fGridL.Range(Rw3H54to, ClKafName, Rw3H200Aud, ClKafName).Merge()
        fGridL.Range(Rw3H54to, ClSemIz, Rw3H200Aud, ClSemIz).Merge()
        fGridL = Nothing
    End Sub
#End Region

End Class
