' Builds the layout of the pivot grid fGridPivotTbl from the symbol collection of myGYP and its
' plan data, and stores the row and column index fields (RwPT_*, ClPT_*) that later code uses to
' locate each block. RunDesignerForPivotTable first derives the footer row positions from an upper
' bound of symbol rows. It then writes one row per symbol plus a hidden "в том числе ДО" row, and
' adds extra rows after codes 1, 3 and 12. Last, it lays out the column groups, one per course.
' Each course owns CountI period columns followed by one total column, found through
' FirstColToCourse and LasttColToCourse, and a single "Всего" column closes the grid. Grid event
' handlers stay detached for the whole rebuild, and RedrawHeaderPivotTlb only refreshes the period
' captions of a grid that is already built.
Partial Public Class CGDGyp
#Region "Общая"

#Region "Сводная таблица"

#Region "Параметры таблицы"

#End Region

#End Region

#End Region

#Region "Сводная"

    ''' <summary>
    ''' Перестроение сводной таблицы
    ''' </summary>
    ''' <remarks></remarks>
    Sub RunDesignerForPivotTable()
        With Me.fGridPivotTbl
            ' Handlers are detached first so the many cell writes below do not fire grid events.
            ' The returned value must be handed back to AddHandler_PTGrid at the end, so any exit
            ' placed between the two calls would leave the grid without its handlers.
            Dim oldEvents As String = RemoveHandler_PTGrid()

            '//Вставка заголовка
            If myGYP.RUP.IsNewGYP Then RwPT_First = RwPT_LastDate + 1
            ' Every symbol gets two rows: its own row and the hidden "в том числе ДО" row below
            ' it. Spare rows are added for the extra rows written after codes 1, 3 and 12.
            ' Reserved rows that stay unused, including those counted for skipped
            ' code 13 symbols, are hidden after the loop.
            RwPT_Edu = RwPT_First + myGYP.SymbolsColl.Count * 2 - 1 + PivotExtraRows() + If(myGYP.Symbol(12) Is Nothing, 0, 1) + 1
            ' The footer rows follow Edu in a fixed order: totals, duration, leap year, four
            ' student-count rows and the group row. All later formatting relies on these
            ' consecutive offsets.
            RwPT_Itogo = RwPT_Edu + 1
            RwPT_ItogoDays = RwPT_Itogo + 1
            RwPT_Visokos = RwPT_ItogoDays + 1

            RwPT_Stud1 = RwPT_Visokos + 1
            RwPT_Stud2 = RwPT_Visokos + 2
            RwPT_Stud3 = RwPT_Visokos + 3
            RwPT_Stud4 = RwPT_Visokos + 4
            RwPT_Group = RwPT_Visokos + 5

            ' Shrinking the grid to one row before growing it drops the rows of a previous build,
            ' so the rebuild does not inherit their content. The last index is RwPT_Group, hence
            ' the +1.
            .Rows = 1
            .Rows = RwPT_Group + 1

            ' For the new format the date rows stay outside the fixed area and only rows above
            ' RwPT_FirstDate are fixed; otherwise every row above the first symbol row is fixed.
            .FixedRows = If(myGYP.RUP.IsNewGYP, RwPT_FirstDate, RwPT_First)
            If myGYP.RUP.IsNewGYP Then
                .Range(RwPT_FirstDate, ClPT_Name, RwPT_FirstDate, ClPT_LongName).Merge()
                .Range(RwPT_LastDate, ClPT_Name, RwPT_LastDate, ClPT_LongName).Merge()

                ' The captions say "курса" when a course has a single period (CountI = 1) and
                ' "семестра" otherwise.
                .Cell(RwPT_FirstDate, ClPT_Name).Text = "Дата начала " + If(myGYP.CountI = 1, "курса ", "семестра ")
                .Cell(RwPT_LastDate, ClPT_Name).Text = "Дата окончания " + If(myGYP.CountI = 1, "курса ", "семестра ")
                .Cell(RwPT_FirstDate, ClPT_Name).Alignment = FlexCell.AlignmentEnum.GeneralAligned
                .Cell(RwPT_LastDate, ClPT_Name).Alignment = FlexCell.AlignmentEnum.GeneralAligned
                .Cell(RwPT_FirstDate, ClPT_Name).FontItalic = True
                .Cell(RwPT_LastDate, ClPT_Name).FontItalic = True
            End If

            ' g counts the rows written so far and every write targets RwPT_First + g, so each
            ' branch must increment g exactly once per row it writes.
            Dim g As Integer = 0
            Dim SpecName As String = ""
            For Each s As CSymbol In myGYP.SymbolsColl
                ' isBack records whether the symbol's rows were locked; the hidden "ДО" row
                ' written after them gets the same lock state.
                Dim isBack As Boolean = False

                ' Code 13 symbols get no rows at all, although the estimate for RwPT_Edu still
                ' reserves two rows for them.
                If s.Code <> 13 Then
                    ' A non-empty special name from GetSpecSymName replaces the symbol's own name
                    ' in the long-name column.
                    SpecName = myGYP.GetSpecSymName(s.Code)

                    .Cell(RwPT_First + g, ClPT_LongName).Text = If(SpecName = "", s.Name, SpecName)
                    If s.Code = 1 Then
                        ' The code 1 caption is composed from plan rows that are counted in the
                        ' plan and marked as distributed practice (РассредПрактика); the base
                        ' wording depends on asAspFGT2022.
                        Dim N_89_RText As String = If(myGYP.RUP.asAspFGT2022, "Дисциплины (модули)", "Теоретическое обучение")
                        If Not myGYP.RUP.EduAsp Then
                            ' Outside postgraduate plans, " и практики" is appended when OST is at
                            ' least 3 and some such row has credits or hours above zero. The SPO
                            ' pivot adds ", из них:" ahead of the sub-rows written below.
                            N_89_RText += If(myGYP.RUP.OST >= 3.0F _
                                             And myGYP.RUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true and СчитатьВПлане=true and (IsNull(ЗЕТфакт,0)>0 or IsNull(ЧасовПоПлану,0)>0)").Length > 0,
                                            " и практики" + If(IsPivotSPO, ", из них:", ""), "")
                        Else
                            ' For postgraduate plans, practice kind 8 is counted apart from all
                            ' other kinds. Other kinds add ", практики" and kind 8 adds a research
                            ' wording, and only rows with credits above zero count. At OST 3.75
                            ' there is no lower bound on OST.
                            If myGYP.RUP.OST = 3.75F Then
                                N_89_RText += If(myGYP.RUP.PlanDS.ПланыСтроки.Select("ВидПрактики<>" & 8 & " and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, ", практики", "") + If(myGYP.RUP.PlanDS.ПланыСтроки.Select("ВидПрактики=" & 8 & " and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и научный компонент", "")
                            Else
                                N_89_RText += If(myGYP.RUP.OST >= 3.0F And myGYP.RUP.PlanDS.ПланыСтроки.Select("ВидПрактики<>" & 8 & " and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, ", практики", "") + If(myGYP.RUP.OST >= 3.0F And myGYP.RUP.PlanDS.ПланыСтроки.Select("ВидПрактики=" & 8 & " and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и научные исследования", "")
                            End If
                        End If
                        ' Military settings replace the whole composed caption unless the plan is
                        ' SPO/NPO.
                        .Cell(RwPT_First + g, ClPT_LongName).Text = If(myGYP.RUP.Settings.Military AndAlso Not myGYP.RUP.EduSPO_NPO, "Занятия с преподавателем (до 36 часов в нед.)", N_89_RText)
                    End If
                    ' The name cell's Tag holds the symbol code. The code 1 sub-rows carry their
                    ' own tag values (24, 26, 25, 27, 44, 51) instead, and so does the code 3
                    ' holiday row (52).
                    .Cell(RwPT_First + g, ClPT_Name).Tag = s.Code
                    .Cell(RwPT_First + g, ClPT_Name).Text = s.Symbol
                    .Range(RwPT_First + g, 0, RwPT_First + g, ClPT_LongName).BackColor = .BackColorFixed

                    g += 1

                    If s.Code = 1 Then
                        ' RwPT_TFirst is the code 1 row itself. Sub-rows for symbols 4, 18, 5, 45
                        ' and 43 follow in that order, each only when its symbol exists, and the
                        ' block ends at RwPT_TLast.
                        RwPT_TFirst = RwPT_First + g - 1

                        If Not myGYP.Symbol(4) Is Nothing Then
                            ' Each sub-row gets fixed text in the name column and a tag that the
                            ' visibility pass below maps to a practice kind. Only the SPO pivot
                            ' gives it a readable italic caption.
                            .Cell(RwPT_First + g, ClPT_Name).Text = "tdpY---"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 24
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = GetSymName(4) + " (рассред.)"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If

                        If Not myGYP.Symbol(18) Is Nothing Then
                            .Cell(RwPT_First + g, ClPT_Name).Text = "tdp--N-"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 26
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = GetSymName(18) + " (рассред.)"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If
                        If Not myGYP.Symbol(5) Is Nothing Then
                            .Cell(RwPT_First + g, ClPT_Name).Text = "tdp-P--"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 25
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = GetSymName(5) + " (рассред.)"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If

                        If Not myGYP.Symbol(45) Is Nothing Then
                            .Cell(RwPT_First + g, ClPT_Name).Text = "tdp---R"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 27
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = GetSymName(45) + " (рассред.)"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If

                        If Not myGYP.Symbol(43) Is Nothing Then
                            .Cell(RwPT_First + g, ClPT_Name).Text = "tdp--S-"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 44
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = GetSymName(43) + " (рассред.)"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If

                        ' With SPO/NPO and symbol 15 present, a holiday row tagged 51 closes the
                        ' block. Its tag has no practice mapping, so the visibility pass leaves it
                        ' visible.
                        If myGYP.RUP.EduSPO_NPO AndAlso Not myGYP.Symbol(15) Is Nothing Then
                            .Cell(RwPT_First + g, ClPT_Name).Text = ""
                            .Cell(RwPT_First + g, ClPT_Name).Tag = 51
                            If IsPivotSPO Then
                                .Cell(RwPT_First + g, ClPT_LongName).Text = "включая нерабочие праздничные дни"
                                .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                .Row(RwPT_First + g).AutoFit()
                            End If
                            g += 1
                        End If
                        RwPT_TLast = RwPT_First + g - 1

                        ' Outside the SPO pivot the whole block shares one merged caption cell,
                        ' matching the per-period merges of the same rows done in the column loop.
                        If Not IsPivotSPO Then
                            .Range(RwPT_TFirst, ClPT_LongName, RwPT_TLast, ClPT_LongName).Merge()
                        End If
                        .Cell(RwPT_TFirst, ClPT_LongName).WrapText = True
                        ' DPO plans make the long-name column editable; otherwise the block is
                        ' locked, and its "ДО" row inherits the lock through isBack.
                        If myGYP.RUP.EduDPO Then
                            .Column(ClPT_LongName).CellType = FlexCell.CellTypeEnum.TextBox
                        Else
                            .Range(RwPT_TFirst, 0, RwPT_TLast, ClPT_LongName).CellType = FlexCell.CellTypeEnum.Undefined
                            .Range(RwPT_TFirst, 0, RwPT_TLast, ClPT_LongName).Locked = True
                            isBack = True
                        End If
                    Else
                        ' Rows of other codes wrap and fit their caption. For code 7 at OST 3.5
                        ' and above, the fitted height is then doubled.
                        .Cell(RwPT_First + g - 1, ClPT_LongName).WrapText = True
                        .Row(RwPT_First + g - 1).AutoFit()
                        If s.Code = 7 And myGYP.RUP.OST >= 3.5F Then
                            .Row(RwPT_First + g - 1).Height += .Row(RwPT_First + g - 1).Height
                            .Cell(RwPT_First + g - 1, ClPT_LongName).WrapText = True
                        End If

                        ' Codes matching this condition get an editable TextBox long-name column.
                        ' Codes 3, 8 and 50 always match, and codes 5 and 45 only for SPO/NPO.
                        ' Code 7 matches unless asAspFGT2022 is set. Code 11 matches for
                        ' ordinatura, for internship at OST 3.75, or when neither ordinatura nor
                        ' asAspFGT2022 applies. Every other code has its row locked.
                        If myGYP.RUP.EduSPO_NPO AndAlso (s.Code = 5 OrElse s.Code = 45) OrElse
                            (s.Code = 3 OrElse (s.Code = 7 AndAlso Not myGYP.RUP.asAspFGT2022) OrElse
                            (s.Code = 11 AndAlso ((myGYP.RUP.EduOrd AndAlso myGYP.RUP.OST = 3.5F) OrElse
                            (myGYP.RUP.EduOrd AndAlso myGYP.RUP.OST <> 3.5F) OrElse (myGYP.RUP.EduInt AndAlso myGYP.RUP.OST = 3.75F) OrElse (Not myGYP.RUP.EduOrd AndAlso Not myGYP.RUP.asAspFGT2022))) OrElse
                            s.Code = 50 OrElse s.Code = 8) Then
                            .Column(ClPT_LongName).CellType = FlexCell.CellTypeEnum.TextBox
                        Else
                            .Cell(RwPT_First + g - 1, ClPT_LongName).CellType = FlexCell.CellTypeEnum.Undefined
                            .Range(RwPT_First + g - 1, 0, RwPT_First + g - 1, ClPT_LongName).Locked = True
                            isBack = True
                        End If

                        ' Code 12 gets a second row for the holiday duration; RwPT_Kanik and
                        ' RwPT_KanikDays remember the pair of rows.
                        If s.Code = 12 Then
                            RwPT_Kanik = RwPT_First + g - 1
                            RwPT_KanikDays = RwPT_First + g

                            .Cell(RwPT_First + g, ClPT_LongName).Text = "Продолжительность каникул"
                            .Cell(RwPT_First + g, ClPT_Name).Tag = s.Code
                            .Cell(RwPT_First + g, ClPT_Name).Text = s.Symbol
                            .Range(RwPT_First + g, 0, RwPT_First + g, ClPT_LongName).BackColor = .BackColorFixed

                            g += 1
                        End If
                        ' Code 3 likewise gets a second row with the same caption, remembered as
                        ' RwPT_Ex and RwPT_ExDays. For SPO/NPO with symbol 15 present, a holiday
                        ' row tagged 52 is added after it.
                        If s.Code = 3 Then
                            RwPT_Ex = RwPT_First + g - 1
                            RwPT_ExDays = RwPT_First + g

                            .Cell(RwPT_First + g, ClPT_LongName).Text = If(SpecName = "", s.Name, SpecName)
                            .Cell(RwPT_First + g, ClPT_Name).Tag = s.Code
                            .Cell(RwPT_First + g, ClPT_Name).Text = s.Symbol
                            .Range(RwPT_First + g, 0, RwPT_First + g, ClPT_LongName).BackColor = .BackColorFixed

                            g += 1

                            If myGYP.RUP.EduSPO_NPO AndAlso Not myGYP.Symbol(15) Is Nothing Then
                                .Cell(RwPT_First + g, ClPT_Name).Text = ""
                                .Cell(RwPT_First + g, ClPT_Name).Tag = 52
                                If IsPivotSPO Then
                                    .Cell(RwPT_First + g, ClPT_LongName).Text = "включая нерабочие праздничные дни"
                                    .Cell(RwPT_First + g, ClPT_LongName).WrapText = True
                                    .Range(RwPT_First + g, ClPT_LongName, RwPT_First + g, ClPT_Itog).FontItalic = True
                                    .Row(RwPT_First + g).AutoFit()
                                End If
                                g += 1
                            End If
                        End If
                    End If

                    ' The "ДО" row follows the symbol's last written row. Its long-name Tag is "@"
                    ' followed by the code, and it is always hidden.
                    .Cell(RwPT_First + g, ClPT_Name).Text = ""
                    .Cell(RwPT_First + g, ClPT_LongName).Tag = "@" & s.Code
                    .Cell(RwPT_First + g, ClPT_LongName).Text = "в том числе ДО"
                    .Cell(RwPT_First + g, ClPT_LongName).FontItalic = True
                    .Range(RwPT_First + g, 0, RwPT_First + g, ClPT_LongName).BackColor = .BackColorFixed

                    ' The name cell is merged across the last written row and the "ДО" row, and
                    ' the range is unlocked for the merge and locked again afterwards. For code 1
                    ' that last row is the final sub-row; for code 3 it is the second row or the
                    ' holiday row.
                    .Range(RwPT_First + g - 1, ClPT_Name, RwPT_First + g, ClPT_Name).Locked = False
                    .Range(RwPT_First + g - 1, ClPT_Name, RwPT_First + g, ClPT_Name).Merge()
                    .Range(RwPT_First + g - 1, ClPT_Name, RwPT_First + g, ClPT_Name).Locked = True

                    .Range(RwPT_First + g, 0, RwPT_First + g, ClPT_LongName).Locked = isBack
                    .Row(RwPT_First + g).Visible = False

                    g += 1
                End If
            Next

            '//Скрываем строки без семестров
            Dim KolVisRazd_Semestr As Integer = 0
            ' A sub-row of the code 1 block stays visible only when the plan has a type 3 object
            ' of the mapped practice kind with distributed practice. Hidden sub-rows lose their
            ' name text, and visible ones are counted.
            For r As Integer = RwPT_TFirst + 1 To RwPT_TLast
                Dim tmpCodeR As Integer = 0
                Select Case .Cell(r, ClPT_Name).Tag
                    Case "24" : tmpCodeR = 6
                    Case "26" : tmpCodeR = 8
                    Case "25" : tmpCodeR = 7
                    Case "27" : tmpCodeR = 72
                    Case "44" : tmpCodeR = 22
                End Select

                If tmpCodeR <> 0 Then .Row(r).Visible = myGYP.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 3 & " and ВидПрактики=" & tmpCodeR & " and РассредПрактика=true").Length > 0
                If .Row(r).Visible Then
                    KolVisRazd_Semestr += 1
                Else
                    .Cell(r, ClPT_Name).Text = ""
                End If
            Next

            ' When no sub-row stays visible, the code 1 row alone carries the block, so its height
            ' is doubled to give the caption room.
            If KolVisRazd_Semestr = 0 Then .Row(RwPT_TFirst).Height += .Row(RwPT_TFirst).Height

            ' Rows that the upper-bound estimate reserved but that were never written are hidden;
            ' at this point g points just past the last written row.
            For r As Integer = RwPT_First + g To RwPT_Edu - 1
                .Row(r).Visible = False
            Next

            .Range(RwPT_Edu, ClPT_Name, RwPT_Edu, ClPT_LongName).Merge()
            ' The education-length row is hidden for SPO/NPO plans.
            .Row(RwPT_Edu).Visible = Not myGYP.RUP.EduSPO_NPO
            .Cell(RwPT_Edu, ClPT_Name).Text = "Продолжительность обучения " + vbCrLf + "(не включая нерабочие праздничные дни и каникулы)"
            .Cell(RwPT_Edu, ClPT_Name).WrapText = True
            .Cell(RwPT_Edu, ClPT_Name).FontBold = True

            .Range(RwPT_Itogo, ClPT_Name, RwPT_Itogo, ClPT_LongName).Merge()
            .Cell(RwPT_Itogo, ClPT_Name).Text = "Итого"
            .Cell(RwPT_Itogo, ClPT_Name).FontBold = True

            .Range(RwPT_ItogoDays, ClPT_Name, RwPT_ItogoDays, ClPT_LongName).Merge()
            .Cell(RwPT_ItogoDays, ClPT_Name).Text = "Продолжительность"
            .Cell(RwPT_ItogoDays, ClPT_Name).FontBold = True

            .Range(RwPT_Visokos, ClPT_Name, RwPT_Visokos, ClPT_LongName).Merge()
            .Cell(RwPT_Visokos, ClPT_Name).Text = "Високосный год"

            ' EduForm 7 shows all four student-count rows, each with its own caption. Every other
            ' form shows only RwPT_Stud1, captioned by education kind, and hides the other three.
            If myGYP.EduForm = 7 Then
                .Cell(RwPT_Stud1, ClPT_Name).Text = "Аспирантов"
                .Cell(RwPT_Stud2, ClPT_Name).Text = "Сдающих канд. экз."
                .Cell(RwPT_Stud3, ClPT_Name).Text = "Соискателей с руков."
                .Cell(RwPT_Stud4, ClPT_Name).Text = "Изучающих ФД"

                .Range(RwPT_Stud2, ClPT_Name, RwPT_Stud2, ClPT_LongName).Merge()
                .Range(RwPT_Stud3, ClPT_Name, RwPT_Stud3, ClPT_LongName).Merge()
                .Range(RwPT_Stud4, ClPT_Name, RwPT_Stud4, ClPT_LongName).Merge()
            Else
                If myGYP.EduForm = 11 Then
                    .Cell(RwPT_Stud1, ClPT_Name).Text = "Интернов"
                ElseIf myGYP.EduForm = 10 Then
                    .Cell(RwPT_Stud1, ClPT_Name).Text = "Ординаторов"
                ElseIf myGYP.RUP.EduAssist OrElse myGYP.RUP.EduDPO Then
                    ' For DPO, a non-empty NameStud from the plan parameters replaces the default
                    ' caption.
                    .Cell(RwPT_Stud1, ClPT_Name).Text = If(myGYP.RUP.EduDPO AndAlso GetStrValueIsDBNull(myGYP.RUP.PlanParamRow("NameStud")) <> "", myGYP.RUP.PlanParamRow.NameStud, "Обучающихся")

                ElseIf myGYP.RUP.EduOO Then
                    .Cell(RwPT_Stud1, ClPT_Name).Text = "Учеников"
                Else
                    .Cell(RwPT_Stud1, ClPT_Name).Text = "Студентов"
                End If

                .Row(RwPT_Stud2).Visible = False
                .Row(RwPT_Stud3).Visible = False
                .Row(RwPT_Stud4).Visible = False
            End If

            .Range(RwPT_Stud1, ClPT_Name, RwPT_Stud1, ClPT_LongName).Merge()

            .Cell(RwPT_Group, ClPT_Name).Text = If(myGYP.RUP.EduOO, "Классов", "Групп")
            .Range(RwPT_Group, ClPT_Name, RwPT_Group, ClPT_LongName).Merge()


            .Column(ClPT_Name).Width = 25
            .Column(ClPT_Name).Alignment = FlexCell.AlignmentEnum.Center

            ' The long-name column is wider when each course has a single period, and is always
            ' 505 for postgraduate plans.
            .Column(ClPT_LongName).Width = If(CountI = 1, 440, 250)
            If myGYP.RUP.EduAsp Then .Column(ClPT_LongName).Width = 505
            .Column(ClPT_LongName).Alignment = FlexCell.AlignmentEnum.Center

            ' Header rows RwPT_Course through RwPT_Imestr are merged over the label columns into
            ' one corner cell.
            .Range(RwPT_Course, ClPT_Name, RwPT_Imestr, ClPT_LongName).Merge()
            .FixedCols = ClPT_LongName - 1
            .Column(0).Visible = False

            ' Each course spans CountI + 1 columns, and the grand total column follows the last
            ' course as the grid's final column. Example: CountC = 4 and CountI = 2 give ClPT_Last
            ' = ClPT_First + 11, ClPT_Itog = ClPT_First + 12 and Cols = ClPT_First + 13.
            ClPT_Last = LasttColToCourse(CountC)
            ClPT_Itog = ClPT_Last + 1
            .Cols = ClPT_Last + 2

            .Column(ClPT_Itog).Width = 65
            .Range(RwPT_Course, ClPT_Itog, RwPT_Imestr, ClPT_Itog).Merge()
            .Cell(RwPT_Course, ClPT_Itog).Text = "Всего"

            .Range(RwPT_Course, ClPT_First, RwPT_Group, ClPT_Itog).Alignment = FlexCell.AlignmentEnum.MiddleCenter

            For C As Integer = 1 To CountC
                Dim sC As Integer = FirstColToCourse(C)
                Dim fC As Integer = LasttColToCourse(C)

                ' School plans number classes with an offset chosen by EduForm: 103 starts at 5
                ' and 104 starts at 10, so C = 1 under 104 is labelled "Класс 10".
                Dim nC As Integer = C
                If myGYP.RUP.EduOO Then
                    Select Case myGYP.EduForm
                        Case 102 : nC = C
                        Case 103 : nC = C + 4
                        Case 104 : nC = C + 9
                    End Select
                End If
                .Cell(RwPT_Course, sC).Text = If(myGYP.RUP.EduOO, "Класс ", "Курс ") + CStr(nC)

                ' With several periods per course, the course caption spans all of the course's
                ' columns and each period column gets its own caption. The course's last column
                ' holds its "Всего".
                If CountI > 1 Then
                    .Range(RwPT_Course, sC, RwPT_Course, fC).Merge()

                    .Cell(RwPT_Imestr, sC).Text = "Всего"
                    .Column(sC).Width = 75

                    For i As Integer = 1 To CountI
                        .Column(sC + i - 1).Width = If(myGYP.RUP.IsNewGYP, 75, If(myGYP.RUP.EduOO, 55, 52))
                        Dim PeriodTxt As String = myGYP.RUP.Settings.PeriodAbbr + " "
                        If myGYP.RUP.EduOO Then PeriodTxt = If(CountI = 2, "п/годие ", "четв. ")
                        ' School plans number periods within the class, and other plans use a
                        ' running number across courses. Example: CountI = 2, C = 2, i = 1 gives
                        ' GetStrImestrNum(3).
                        .Cell(RwPT_Imestr, sC + i - 1).Text = PeriodTxt & If(myGYP.RUP.EduOO, i, GetStrImestrNum((C - 1) * CountI + i))
                        If myGYP.RUP.IsNewGYP Then
                            .Cell(RwPT_FirstDate, sC + i - 1).CellType = FlexCell.CellTypeEnum.EntryField
                            .Cell(RwPT_LastDate, sC + i - 1).CellType = FlexCell.CellTypeEnum.EntryField
                            .Cell(RwPT_FirstDate, sC + i - 1).Locked = True
                            .Cell(RwPT_LastDate, sC + i - 1).Locked = True
                        End If
                        ' Outside the SPO pivot, each period column merges the code 1 block into
                        ' one value cell, matching the merged caption.
                        If Not IsPivotSPO Then .Range(RwPT_TFirst, sC + i - 1, RwPT_TLast, sC + i - 1).Merge()
                    Next
                    .Cell(RwPT_Imestr, fC).Text = "Всего"
                    .Range(RwPT_Imestr, sC, RwPT_Imestr, fC).FontSize = 8
                    If myGYP.RUP.IsNewGYP Then
                        .Range(RwPT_FirstDate, fC, RwPT_LastDate, fC).Merge()
                    End If
                Else
                    ' With one period per course only the total column is shown, because the
                    ' period column is hidden below. The total column is therefore widened, and
                    ' its header is merged over both header rows.
                    .Column(fC).Width = 80
                    .Range(RwPT_Course, sC, RwPT_Imestr, fC).Merge()

                    If myGYP.RUP.IsNewGYP Then
                        .Range(RwPT_FirstDate, sC, RwPT_FirstDate, fC).Merge()
                        .Range(RwPT_LastDate, sC, RwPT_LastDate, fC).Merge()
                        .Cell(RwPT_FirstDate, sC).CellType = FlexCell.CellTypeEnum.EntryField
                        .Cell(RwPT_LastDate, sC).CellType = FlexCell.CellTypeEnum.EntryField
                        .Cell(RwPT_FirstDate, sC).Locked = True
                        .Cell(RwPT_LastDate, sC).Locked = True
                    End If
                End If

                ' Course totals are bold down to the duration row, and the education-length row is
                ' merged across the course.
                .Range(RwPT_First, fC, RwPT_ItogoDays, fC).FontBold = True
                If Not IsPivotSPO Then .Range(RwPT_TFirst, fC, RwPT_TLast, fC).Merge()
                .Range(RwPT_Edu, sC, RwPT_Edu, fC).Merge()
                .Cell(RwPT_Edu, sC).WrapText = True

                .Range(RwPT_Visokos, sC, RwPT_Visokos, fC).Merge()
                ' The leap-year row becomes one checkbox per course.
                .Cell(RwPT_Visokos, sC).CellType = FlexCell.CellTypeEnum.CheckBox
                .Cell(RwPT_Visokos, sC).BackColor = Constants.cPaleGreen

                ' Student and group counts are entered once per course: the cells across the
                ' course are merged and accept positive integers only.
                For r As Integer = RwPT_Stud1 To RwPT_Group
                    With .Range(r, sC, r, fC)
                        .BackColor = Constants.cPaleGreen
                        .Merge()
                        .Mask = FlexCell.MaskEnum.PositiveInteger
                    End With
                Next

                ' Period columns are visible only when a course has more than one period; the
                ' total column fC is always shown.
                For cc As Integer = sC To fC - 1
                    .Column(cc).Visible = CountI > 1
                Next
            Next

            ' In the grand total column, the student and group rows form one merged block.
            With .Range(RwPT_Stud1, ClPT_Itog, RwPT_Group, ClPT_Itog)
                .BackColor = Color.WhiteSmoke
                .Merge()
            End With
            If Not IsPivotSPO Then .Range(RwPT_TFirst, ClPT_Itog, RwPT_TLast, ClPT_Itog).Merge()
            If myGYP.RUP.IsNewGYP Then
                .Range(RwPT_FirstDate, ClPT_Itog, RwPT_LastDate, ClPT_Itog).Merge()
            End If

            ' Data cells from the first symbol row through the Итого row are locked against direct
            ' editing, and the grand total column is highlighted.
            For r As Integer = RwPT_First To RwPT_Itogo
                .Range(r, ClPT_First, r, .Cols - 1).Locked = True
                .Cell(r, ClPT_Itog).BackColor = Color.Plum
                .Cell(r, ClPT_Itog).FontBold = True
            Next

            ' The label columns of all footer rows get the fixed background and are locked.
            .Range(RwPT_Edu, 0, .Rows - 1, ClPT_LongName).BackColor = .BackColorFixed
            .Range(RwPT_Edu, 0, .Rows - 1, ClPT_LongName).Locked = True

            ' Reattaches the handlers detached at the start, using the value RemoveHandler_PTGrid
            ' returned.
            AddHandler_PTGrid(oldEvents)
        End With

        MaxView()
    End Sub
    ''' <summary>
    ''' Rewrites only the period captions of a grid that is already built, using the same wording as
    ''' RunDesignerForPivotTable; with one period per course it writes nothing. CountC, CountI and
    ''' the column layout must match the last build, or the captions land in the wrong columns.
    ''' </summary>
    Sub RedrawHeaderPivotTlb()
        For C As Integer = 1 To CountC
            Dim sC As Integer = FirstColToCourse(C)

            If CountI > 1 Then
                For i As Integer = 1 To CountI
                    Dim PeriodTxt As String = myGYP.RUP.Settings.PeriodAbbr + " "
                    If myGYP.RUP.EduOO Then PeriodTxt = If(CountI = 2, "п/годие ", "четв. ")
                    fGridPivotTbl.Cell(RwPT_Imestr, sC + i - 1).Text = PeriodTxt & If(myGYP.RUP.EduOO, i, GetStrImestrNum((C - 1) * CountI + i))
                Next
            End If
        Next
    End Sub

    Private Function FirstColToCourse(ByVal C As Integer) As Integer
        ' Gives the first column of course C; courses run left to right from ClPT_First, each
        ' CountI + 1 columns wide. Example: CountI = 2 and C = 2 give ClPT_First + 3.
        Return ClPT_First + (C - 1) * (CountI + 1)
    End Function
    ''' <summary>
    ''' Upper bound of the rows written after codes 1 and 3 besides their own and "ДО" rows.
    ''' </summary>
    Private Function PivotExtraRows() As Integer
        ' Starts at 1 for the second code 3 row, adds one for each existing symbol 4, 18, 5, 45 or
        ' 43, and adds two for the SPO/NPO holiday rows after codes 1 and 3. Example: symbols 4
        ' and 5 with SPO/NPO and symbol 15 give 1 + 2 + 2 = 5.
        Dim n As Integer = 1
        For Each code As Integer In New Integer() {4, 18, 5, 45, 43}
            If Not myGYP.Symbol(code) Is Nothing Then n += 1
        Next
        If myGYP.RUP.EduSPO_NPO AndAlso Not myGYP.Symbol(15) Is Nothing Then n += 2
        Return n
    End Function
    Private Function LasttColToCourse(ByVal C As Integer) As Integer
        ' Gives the last column of course C, which holds that course's total. Example: CountI = 2
        ' and C = 1 give ClPT_First + 2, just before course 2 starts.
        Return ClPT_First + C * (CountI + 1) - 1
    End Function


#End Region

End Class
