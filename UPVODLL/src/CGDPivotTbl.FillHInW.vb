Imports SOLBEFEN.ВидыНагрузок
Imports SOLBEFEN.dsSOLBEFEN
Imports FlexCell
Imports FlexCell.Grid
Imports FlexCell.Range
Imports FlexCell.Column
Imports FlexCell.Row
Imports System.Drawing
Imports SOLBEFEN.ЗначенияПР
Imports SOLBEFEN

Partial Public Class CGDPivotTbl

    ''' <summary>
    ''' With onlyFill False the rows are appended at the current end of the grid and then filled.
    ''' With onlyFill True the row indices stored by an earlier build are reused, so that build must
    ''' already have run on this grid. rowQuery must also return the same blocks in the same order,
    ''' or iVVs lands on the wrong rows.
    ''' </summary>
    Sub CreateAndFillHInW(Optional ByVal onlyFill As Boolean = False)

        Dim fg As FlexCell.Grid = Me.fGrid
        Dim iCol, iCourse, i, j As Integer
        Dim colorRotateColor, colorRotateColor2 As Color
        ' Selects the blocks of the current plan sorted by Номер: ТипБлока 1 only, or 1 and 4 when
        ' EduSPO_NPO. For plan Код 17 with EduSPO_NPO the filter reads КодПлана=17 and (ТипБлока=1
        ' or ТипБлока=4). The same array drives the build, label, visibility and fill loops below.
        Dim rowQuery() As dsSOLBEFEN.ПланыЦиклыRow = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & CStr(myRUP.MyPlanRow.Код) & If(myRUP.EduSPO_NPO, " and (ТипБлока=" & CStr(1) & " or ТипБлока=" & CStr(4) & ")", " and ТипБлока=" & CStr(1)), "Номер ASC")
        Dim iVVs As Integer = 0
        Dim OldSpoNPO As Boolean = myRUP.asOldSPO
        Dim bZaoch As Boolean = myRUP.asZaochF
        ' Style 1 gives the blue pair and style 2 the green pair; any other value leaves both
        ' colors at their default Color value. colorRotateColor marks top-level blocks, totals and
        ' the contact and aud rows. colorRotateColor2 marks the three period rows, child blocks
        ' and the Б1 phys-cult row.
        Select Case DRANOLOR.Global.UpVOColorStyle
            Case 1
                colorRotateColor = Color.FromArgb(255, 155, 223, 225) 'голубой темный для заголовков
                colorRotateColor2 = Color.FromArgb(255, 203, 238, 239) '#CBEEEF голубой светлый для заголовков
            Case 2
                colorRotateColor = Color.FromArgb(255, 184, 199, 146) 'зеленый для заголовков B8C792
                colorRotateColor2 = Color.FromArgb(255, 213, 222, 183) 'зеленый светлый для заголовков D5DEB7
        End Select
        If Not onlyFill Then
            ' r1 is read after this call, so the column 15–20 merge loop at the end covers only
            ' rows appended below this point.
            Create_NoneRow(fg.Rows)
            Dim r1 As Integer = fg.Rows
            ' Every new row follows one pattern. Its index is the current row count, and the count
            ' grows by one to append it. Columns 1 through the last are unlocked, whitened and
            ' given thin borders. The index is kept in a class field so that later onlyFill calls
            ' can find the row.
            Rw3H54to = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H54to, 1, Rw3H54to, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H54to, 2, Rw3H54to, 10).Merge()
            ' Example: EduSPO_NPO with OldSpoNPO False gives Период ТО. A non-DPO plan that is
            ' neither zaoch nor old SPO gives ОП, факультативы (в период ТО). Zaoch or old SPO
            ' plans drop the bracketed suffix.
            fg.Cell(Rw3H54to, 2).Text = If(myRUP.EduSPO_NPO AndAlso Not OldSpoNPO, "Период ТО", If(myRUP.EduDPO, "ОП", "ОП, факультативы") & If(bZaoch OrElse OldSpoNPO, "", " (в период ТО)"))
            fg.Range(Rw3H54to, 11, Rw3H54to, 14).Merge()
            fg.Cell(Rw3H54to, 11).BackColor = colorRotateColor2

            Rw3H54ex = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H54ex, 1, Rw3H54ex, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H54ex, 2, Rw3H54ex, 10).Merge()
            fg.Cell(Rw3H54ex, 2).Text = If(myRUP.EduSPO_NPO, "Период атт.", "ОП, факультативы (в период экз. сессий)")
            fg.Range(Rw3H54ex, 11, Rw3H54ex, 14).Merge()
            fg.Cell(Rw3H54ex, 11).BackColor = colorRotateColor2

            Rw3H54gosex = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H54gosex, 1, Rw3H54gosex, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H54gosex, 2, Rw3H54gosex, 10).Merge()
            fg.Cell(Rw3H54gosex, 2).Text = If(myRUP.EduSPO_NPO, "Период гос.эк.", If(Not myRUP.EduDPO, "в период гос. экзаменов", "в период итоговой атт."))
            ' In the compact view (TypeViewSvod 1 with neither max flag set) the exam and
            ' state-exam labels wrap. Their rows get double height to hold two lines.
            If myRUP.PlanParamRow.TypeViewSvod = 1 And Not myRUP.PlanParamRow.FlagVisibleMaxGIA And Not myRUP.PlanParamRow.FlagVisibleMaxFacul Then
                fg.Cell(Rw3H54ex, 2).WrapText = True
                fg.Cell(Rw3H54gosex, 2).WrapText = True
                fg.Row(Rw3H54ex).Height = fg.Row(Rw3H54ex).Height * 2
                fg.Row(Rw3H54gosex).Height = fg.Row(Rw3H54gosex).Height * 2
            End If
            fg.Range(Rw3H54gosex, 11, Rw3H54gosex, 14).Merge()
            fg.Cell(Rw3H54gosex, 11).BackColor = colorRotateColor2

            ' Column 1 of the three period rows becomes one merged label, and column 0 is merged
            ' the same way. The unit reads акад. when GetValueIsDBNull of TypeHours returns 0 and
            ' астр. otherwise.
            fg.Range(Rw3H54to, 1, Rw3H54gosex, 1).Merge()
            fg.Cell(Rw3H54to, 1).Text = "Учебная нагрузка (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/нед)"
            ' These fields keep the row and column of the merged label cell.
            iNumberUchNag = Rw3H54to : jNumberUchNag = 1
            fg.Range(Rw3H54to, 0, Rw3H54gosex, 0).Merge()

            Create_NoneRow(fg.Rows)
            Rw3H32_TO = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32_TO, 1, Rw3H32_TO, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H32_TO, 2, Rw3H32_TO, 10).Merge()
            fg.Range(Rw3H32_TO, 11, Rw3H32_TO, 14).Merge()
            fg.Cell(Rw3H32_TO, 11).BackColor = colorRotateColor

            Rw3H32PhysCult = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32PhysCult, 1, Rw3H32PhysCult, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H32PhysCult, 2, Rw3H32PhysCult, 10).Merge()
            fg.Cell(Rw3H32PhysCult, 2).Text = If(myRUP.OST >= 3.5, "элективные дисциплины по физ.к.", "физическая культура")
            fg.Range(Rw3H32PhysCult, 11, Rw3H32PhysCult, 14).Merge()
            fg.Cell(Rw3H32PhysCult, 11).BackColor = colorRotateColor

            ' The zaoch form reports this label per year, all others per week.
            fg.Cell(Rw3H32_TO, 1).Text = myPlan.RUP.LabelContactR(False, 0) & " в период ТО (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & If(bZaoch, "час/год)", "час/нед)")
            fg.Cell(Rw3H32_TO, 1).WrapText = True
            fg.Row(Rw3H32_TO).AutoFit()
            fg.Range(Rw3H32_TO, 1, Rw3H32PhysCult, 1).Merge()
            ' iNumberKontNag is reassigned again below: to Rw3H200Kont for zaoch, then to
            ' Rw3H32_Blocks, then to Rw3H32N_TO. After a build it therefore points at Rw3H32N_TO.
            iNumberKontNag = Rw3H32_TO : jNumberKontNag = 1
            fg.Range(Rw3H32_TO, 0, Rw3H32PhysCult, 0).Merge()


            ' Appends two rows: Rw3H200Kont holds the обязательная part and Rw3H200Kont + 1 the
            ' необязательная part. The second row has no field of its own, so every later
            ' reference uses the +1 offset.
            Rw3H200Kont = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H200Kont, 1, Rw3H200Kont, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Rows += 1 : With fg.Range(Rw3H200Kont + 1, 1, Rw3H200Kont + 1, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H200Kont, 0, Rw3H200Kont + 1, 0).Merge()
            fg.Range(Rw3H200Kont, 1, Rw3H200Kont + 1, 1).Merge()
            fg.Cell(Rw3H200Kont, 1).Text = myPlan.RUP.LabelContactR(False, 0) & " (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/год)"
            If bZaoch Then iNumberKontNag = Rw3H200Kont
            jNumberKontNag = 1
            fg.Range(Rw3H200Kont, 2, Rw3H200Kont, 10).Merge()
            fg.Range(Rw3H200Kont + 1, 2, Rw3H200Kont + 1, 10).Merge()
            fg.Cell(Rw3H200Kont, 2).Text = If(myRUP.EduSPO_NPO, "ОП", "обязательная")
            ' In a single-line If both statements after Then are conditional, so the label wraps
            ' and its row auto-fits only for EduSPO_NPO.
            If myRUP.EduSPO_NPO Then fg.Cell(Rw3H200Kont, 1).WrapText = True : fg.Row(Rw3H200Kont).AutoFit()
            fg.Cell(Rw3H200Kont + 1, 2).Text = "необязательная"
            ' Same compact-view test as above, plus OST >= 3.5. Both part rows get double height
            ' so their wrapped labels fit.
            If myRUP.OST >= 3.5 And myRUP.PlanParamRow.TypeViewSvod = 1 And Not myRUP.PlanParamRow.FlagVisibleMaxGIA And Not myRUP.PlanParamRow.FlagVisibleMaxFacul Then
                fg.Cell(Rw3H200Kont, 2).WrapText = True
                fg.Row(Rw3H200Kont).Height = fg.Row(Rw3H200Kont).Height * 2
                fg.Cell(Rw3H200Kont + 1, 2).WrapText = True
                fg.Row(Rw3H200Kont + 1).Height = fg.Row(Rw3H200Kont + 1).Height * 2
            End If
            fg.Range(Rw3H200Kont, 11, Rw3H200Kont, 14).Merge()
            fg.Cell(Rw3H200Kont, 11).BackColor = colorRotateColor
            fg.Range(Rw3H200Kont + 1, 11, Rw3H200Kont + 1, 14).Merge()
            fg.Cell(Rw3H200Kont + 1, 11).BackColor = colorRotateColor

            ' Rw3H32_Blocks is the first block row. The loop appends one row per block and, right
            ' after a Б1 block, one more row stored in Rw3H32_BlockPhysCult. Example: with blocks
            ' Б1, Б2, Б3 starting at row 30, Б1 is row 30, phys-cult 31, Б2 32, Б3 33, and the
            ' total lands at 34.
            Rw3H32_Blocks = fg.Rows
            For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                iVVs = fg.Rows : fg.Rows += 1 : With fg.Range(iVVs, 1, iVVs, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
                fg.Range(iVVs, 2, iVVs, 10).Merge()
                fg.Range(iVVs, 11, iVVs, 14).Merge()
                ' A block with no КодРодителя gets the darker color and a child block the lighter
                ' one.
                fg.Cell(iVVs, 11).BackColor = If(row.IsКодРодителяNull, colorRotateColor, colorRotateColor2) 'Цвет Б1.В Б2.В
                ' Like with a pattern that has no wildcard matches Б1 itself but not longer
                ' identifiers such as Б1.В, so only that block gets the extra row.
                If row.Идентификатор Like "Б1" Then
                    Rw3H32_BlockPhysCult = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32_BlockPhysCult, 1, Rw3H32_BlockPhysCult, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
                    fg.Range(Rw3H32_BlockPhysCult, 2, Rw3H32_BlockPhysCult, 10).Merge()
                    fg.Range(Rw3H32_BlockPhysCult, 11, Rw3H32_BlockPhysCult, 14).Merge()
                    fg.Cell(Rw3H32_BlockPhysCult, 11).BackColor = colorRotateColor2
                End If
            Next
            Rw3H32_BlocksItogo = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32_BlocksItogo, 1, Rw3H32_BlocksItogo, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H32_BlocksItogo, 2, Rw3H32_BlocksItogo, 10).Merge()
            fg.Range(Rw3H32_BlocksItogo, 11, Rw3H32_BlocksItogo, 14).Merge()
            fg.Cell(Rw3H32_BlocksItogo, 11).BackColor = colorRotateColor

            ' Column 1, from the first block row to the total row, is one merged label. Its text
            ' starts with Суммарно for EduSPO_NPO and Суммарная otherwise.
            fg.Range(Rw3H32_Blocks, 1, Rw3H32_BlocksItogo, 1).Merge()
            fg.Cell(Rw3H32_Blocks, 1).Text = If(myPlan.RUP.EduSPO_NPO, "Суммарно ", "Суммарная ") & myPlan.RUP.LabelContactR(False, -1) & " (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад. час)", "астр. час)")
            fg.Cell(Rw3H32_Blocks, 1).WrapText = True
            fg.Row(Rw3H32_Blocks).AutoFit()
            iNumberKontNag = Rw3H32_Blocks : jNumberKontNag = 1
            fg.Range(Rw3H32_Blocks, 0, Rw3H32_BlocksItogo, 0).Merge()

            Create_NoneRow(fg.Rows)
            Rw3H32N_TO = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32N_TO, 1, Rw3H32N_TO, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Cell(Rw3H32N_TO, 1).Text = myRUP.LabelAudR(False, 0) & " (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & If(bZaoch, "час/год)", "час/нед)")
            fg.Range(Rw3H32N_TO, 2, Rw3H32N_TO, 10).Merge()
            fg.Range(Rw3H32N_TO, 11, Rw3H32N_TO, 14).Merge()
            fg.Cell(Rw3H32N_TO, 11).BackColor = colorRotateColor
            Rw3H32NPhysCult = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H32NPhysCult, 1, Rw3H32NPhysCult, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Range(Rw3H32NPhysCult, 2, Rw3H32NPhysCult, 10).Merge()
            fg.Cell(Rw3H32NPhysCult, 2).Text = If(myRUP.OST >= 3.5, "элективные дисциплины по физ.к.", "физическая культура")
            fg.Range(Rw3H32NPhysCult, 11, Rw3H32NPhysCult, 14).Merge()
            fg.Cell(Rw3H32NPhysCult, 11).BackColor = colorRotateColor

            ' The aud pair mirrors the contact pair above: Rw3H32N_TO and its phys-cult row share
            ' one merged label in column 1 and one merged column 0.
            fg.Range(Rw3H32N_TO, 1, Rw3H32NPhysCult, 1).Merge()
            fg.Cell(Rw3H32N_TO, 1).Text = myRUP.LabelAudR(False, 0) & " (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & If(bZaoch, "час/год)", "час/нед)")
            iNumberKontNag = Rw3H32N_TO : jNumberKontNag = 1
            fg.Range(Rw3H32N_TO, 0, Rw3H32NPhysCult, 0).Merge()

            Rw3H200AudN = fg.Rows : fg.Rows += 1 : With fg.Range(Rw3H200AudN, 1, Rw3H200AudN, fg.Cols - 1) : .Locked = False : .BackColor = Color.White : .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin : .Borders(15) = LineStyleEnum.Thin : End With
            fg.Cell(Rw3H200AudN, 1).Text = myRUP.LabelAudR(False, 0) & " (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/год)"
            fg.Range(Rw3H200AudN, 2, Rw3H200AudN, 10).Merge()
            ' EduBak or EduSpec plans label this row обязательная, all others ОП.
            fg.Cell(Rw3H200AudN, 2).Text = If(myRUP.EduBak Or myRUP.EduSpec, "обязательная", "ОП")
            fg.Range(Rw3H200AudN, 11, Rw3H200AudN, 14).Merge()
            fg.Cell(Rw3H200AudN, 11).BackColor = colorRotateColor

            For iCourse = 1 To myPlan.CountC
                'Строки с контролем итоговым по курсам
                iCol = FirstCColToC3(iCourse)
                LastCColToC3(iCourse)
                fg.Range(Rw3H54to, iCol + 1, Rw3H54to, iCol + 2).Merge()
                fg.Range(Rw3H54ex, iCol + 1, Rw3H54ex, iCol + 2).Merge()
                fg.Range(Rw3H54gosex, iCol + 1, Rw3H54gosex, iCol + 2).Merge()
                fg.Range(Rw3H32_TO, iCol + 1, Rw3H32_TO, iCol + 2).Merge()
                ' The block rows are walked from Rw3H32_Blocks, stepping one extra row after Б1
                ' exactly as the build loop did. Every later block loop repeats this stepping, so
                ' changing the layout means changing all of them.
                iVVs = Rw3H32_Blocks
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                    fg.Range(iVVs, iCol + 1, iVVs, iCol + 2).Merge()
                    iVVs += 1
                    If row.Идентификатор Like "Б1" Then
                        fg.Range(Rw3H32_BlockPhysCult, iCol + 1, Rw3H32_BlockPhysCult, iCol + 2).Merge()
                        iVVs += 1
                    End If
                Next
                fg.Range(Rw3H32_BlocksItogo, iCol + 1, Rw3H32_BlocksItogo, iCol + 2).Merge()
                fg.Range(Rw3H32N_TO, iCol + 1, Rw3H32N_TO, iCol + 2).Merge()
                fg.Range(Rw3H32PhysCult, iCol + 1, Rw3H32PhysCult, iCol + 2).Merge()
                fg.Range(Rw3H32NPhysCult, iCol + 1, Rw3H32NPhysCult, iCol + 2).Merge()
                'строки с контролем итоговым по семестрам
                fg.Range(Rw3H200Kont, iCol + 1, Rw3H200Kont, iCol + 2).Merge()
                fg.Range(Rw3H200Kont + 1, iCol + 1, Rw3H200Kont + 1, iCol + 2).Merge()
                fg.Range(Rw3H200AudN, iCol + 1, Rw3H200AudN, iCol + 2).Merge()

                fg.Cell(Rw3H54to, iCol + 1).Text = "-"
                fg.Cell(Rw3H54ex, iCol + 1).Text = "-"
                fg.Cell(Rw3H54gosex, iCol + 1).Text = "-"
                fg.Cell(Rw3H32_TO, iCol + 1).Text = "-"
                iVVs = Rw3H32_Blocks
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                    fg.Cell(iVVs, iCol + 1).Text = "-"
                    iVVs += 1
                    If row.Идентификатор Like "Б1" Then
                        fg.Cell(Rw3H32_BlockPhysCult, iCol + 1).Text = "-"
                        iVVs += 1
                    End If
                Next
                fg.Cell(Rw3H32_BlocksItogo, iCol + 1).Text = "-"
                fg.Cell(Rw3H32N_TO, iCol + 1).Text = "-"
                fg.Cell(Rw3H32PhysCult, iCol + 1).Text = "-"
                fg.Cell(Rw3H32NPhysCult, iCol + 1).Text = "-"
                fg.Cell(Rw3H200Kont, iCol + 1).Text = "-"
                fg.Cell(Rw3H200Kont + 1, iCol + 1).Text = "-"
                fg.Cell(Rw3H200AudN, iCol + 1).Text = "-"

                ' FirstIColToC3 and LastIColToC3 give the column span of this I. That span is
                ' merged into one cell in each load row.
                For jCol = 1 To myPlan.CountI
                    'Строки
                    i = FirstIColToC3(iCourse, jCol)
                    j = LastIColToC3(iCourse, jCol)

                    fg.Range(Rw3H54to, i, Rw3H54to, j).Merge()
                    fg.Cell(Rw3H54to, i).BackColor = colorRotateColor2

                    fg.Range(Rw3H54ex, i, Rw3H54ex, j).Merge()
                    fg.Cell(Rw3H54ex, i).BackColor = colorRotateColor2

                    fg.Range(Rw3H54gosex, i, Rw3H54gosex, j).Merge()
                    fg.Cell(Rw3H54gosex, i).BackColor = colorRotateColor2

                    fg.Range(Rw3H32_TO, i, Rw3H32_TO, j).Merge()
                    fg.Cell(Rw3H32_TO, i).BackColor = colorRotateColor

                    iVVs = Rw3H32_Blocks
                    For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                        fg.Range(iVVs, i, iVVs, j).Merge()
                        fg.Cell(iVVs, i).BackColor = If(row.IsКодРодителяNull, colorRotateColor, colorRotateColor2) 'Цвет Б1.В Б2.В
                        iVVs += 1
                        If row.Идентификатор Like "Б1" Then
                            fg.Range(Rw3H32_BlockPhysCult, i, Rw3H32_BlockPhysCult, j).Merge()
                            fg.Cell(Rw3H32_BlockPhysCult, i).BackColor = colorRotateColor2
                            iVVs += 1
                        End If
                    Next
                    fg.Range(Rw3H32_BlocksItogo, i, Rw3H32_BlocksItogo, j).Merge()
                    fg.Cell(Rw3H32_BlocksItogo, i).BackColor = colorRotateColor

                    fg.Range(Rw3H32N_TO, i, Rw3H32N_TO, j).Merge()
                    fg.Cell(Rw3H32N_TO, i).BackColor = colorRotateColor
                    fg.Range(Rw3H32PhysCult, i, Rw3H32PhysCult, j).Merge()
                    fg.Cell(Rw3H32PhysCult, i).BackColor = colorRotateColor
                    fg.Range(Rw3H32NPhysCult, i, Rw3H32NPhysCult, j).Merge()
                    fg.Cell(Rw3H32NPhysCult, i).BackColor = colorRotateColor


                Next
                i = FirstIColToC3(iCourse, 1)
                j = LastIColToC3(iCourse, myPlan.CountI)

                If bZaoch Then
                    fg.Range(Rw3H32_TO, i, Rw3H32_TO, j).Merge()
                    fg.Cell(Rw3H32_TO, i).BackColor = colorRotateColor

                    iVVs = Rw3H32_Blocks
                    For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                        fg.Range(iVVs, i, iVVs, j).Merge()
                        fg.Cell(iVVs, i).BackColor = If(row.IsКодРодителяNull, colorRotateColor, colorRotateColor2) 'Цвет Б1.В Б2.В
                        iVVs += 1
                        If row.Идентификатор Like "Б1" Then
                            fg.Range(Rw3H32_BlockPhysCult, i, Rw3H32_BlockPhysCult, j).Merge()
                            fg.Cell(Rw3H32_BlockPhysCult, i).BackColor = colorRotateColor2
                            iVVs += 1
                        End If
                    Next
                    fg.Range(Rw3H32_BlocksItogo, i, Rw3H32_BlocksItogo, j).Merge()
                    fg.Cell(Rw3H32_BlocksItogo, i).BackColor = colorRotateColor
                End If

                fg.Range(Rw3H200Kont, i, Rw3H200Kont, j).Merge()
                fg.Cell(Rw3H200Kont, i).BackColor = colorRotateColor
                fg.Range(Rw3H200Kont + 1, i, Rw3H200Kont + 1, j).Merge()
                fg.Cell(Rw3H200Kont + 1, i).BackColor = colorRotateColor

                fg.Range(Rw3H200AudN, i, Rw3H200AudN, j).Merge()
                fg.Cell(Rw3H200AudN, i).BackColor = colorRotateColor

            Next
            ' Locks everything from the first period row to the last aud row against editing.
            fg.Range(Rw3H54to, 0, Rw3H200AudN, fg.Cols - 1).Locked = True

            ' Merges columns 15–20 in each appended row. Locked is cleared around the merge and
            ' set again, so the range ends locked as the line above left it.
            For ii As Integer = r1 To fg.Rows - 1
                fg.Range(ii, 15, ii, 20).Locked = False
                fg.Range(ii, 15, ii, 20).MergeCells = True
                fg.Range(ii, 15, ii, 20).Locked = True
            Next
        End If

        ' Runs on every call, so the labels are rewritten even with onlyFill. When any of EduAsp,
        ' EduOrd_Int, EduAssist or EduMag is set, the contact and aud rows read plain ОП. Both
        ' branches name each block row Блок plus its Идентификатор.
        If myRUP.EduAsp Or myRUP.EduOrd_Int Or myRUP.EduAssist Or myRUP.EduMag Then
            fg.Cell(Rw3H32_TO, 2).Text = "ОП"
            iVVs = Rw3H32_Blocks
            For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                fg.Cell(iVVs, 2).Text = "Блок " & row("Идентификатор")
                iVVs += 1
                If row.Идентификатор Like "Б1" Then
                    fg.Cell(Rw3H32_BlockPhysCult, 2).Text = "в том числе по элект. дисц. по ф.к."
                    iVVs += 1
                End If
            Next
            fg.Cell(Rw3H32_BlocksItogo, 2).Text = If(myRUP.EduSPO_NPO, "Итого", "Итого по всем блокам")
            fg.Cell(Rw3H32N_TO, 2).Text = "ОП"
        Else
            'Блоки+ЭДФК
            fg.Cell(Rw3H32_TO, 2).Text = "ОП " & If(myRUP.OchF AndAlso Not myRUP.EduSPO_NPO, If(myRUP.OST >= 3.5, "без элект. дисциплин по физ.к.", "- физ.к."), "")
            iVVs = Rw3H32_Blocks
            For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                fg.Cell(iVVs, 2).Text = "Блок " & row("Идентификатор")
                iVVs += 1
                If row.Идентификатор Like "Б1" Then
                    fg.Cell(Rw3H32_BlockPhysCult, 2).Text = "в том числе по элект. дисц. по ф.к."
                    iVVs += 1
                End If
            Next
            fg.Cell(Rw3H32_BlocksItogo, 2).Text = If(myRUP.EduSPO_NPO, "Итого", "Итого по всем блокам")
            ' The ОП label gets a suffix only for OchF plans outside EduSPO_NPO. It reads без
            ' элект. дисциплин по физ.к. when OST >= 3.5 and - физ.к. below that, so OST 3.0 gives
            ' ОП - физ.к.
            fg.Cell(Rw3H32N_TO, 2).Text = "ОП " & If(myRUP.OchF AndAlso Not myRUP.EduSPO_NPO, If(myRUP.OST >= 3.5, "без элект. дисциплин по физ.к.", "- физ.к."), "")
            If myRUP.OST >= 3.5 And myRUP.PlanParamRow.TypeViewSvod = 1 And Not myRUP.PlanParamRow.FlagVisibleMaxGIA And Not myRUP.PlanParamRow.FlagVisibleMaxFacul Then
                fg.Cell(Rw3H32_TO, 2).WrapText = True
                ' Height is doubled only while building, so repeated onlyFill calls do not keep
                ' doubling the row.
                If Not onlyFill Then fg.Row(Rw3H32_TO).Height = fg.Row(Rw3H32_TO).Height * 2
            End If
        End If


        'НАстраиваем строокию распечатки
        fg.Row(Rw3H54ex).Visible = Not bZaoch AndAlso Not OldSpoNPO
        ' This is a first pass over visibility; several rows are overwritten once the values are
        ' known. They are Rw3H54ex for DPO, each block row, the phys-cult rows and Rw3H200Kont +
        ' 1.
        fg.Row(Rw3H54gosex).Visible = myRUP.DetailGiA
        ' The row just above Rw3H32_TO shows when GetValueIsDBNull is false for
        ' FlagHideKontRInSvod or for FlagHideKontRSumInSvod.
        fg.Row(Rw3H32_TO - 1).Visible = (Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))) Or (Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod")))
        fg.Row(Rw3H32_TO).Visible = Not bZaoch AndAlso Not myRUP.EduDPO AndAlso Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))
        iVVs = Rw3H32_Blocks
        For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
            fg.Row(iVVs).Visible = Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod"))
            iVVs += 1
            If row.Идентификатор Like "Б1" Then
                ' After the increment iVVs is the Б1 phys-cult row, so that row follows the same
                ' flag as the blocks.
                fg.Row(iVVs).Visible = Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod"))
                iVVs += 1
            End If
        Next
        fg.Row(Rw3H32_BlocksItogo).Visible = Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod"))
        ' The row above Rw3H32N_TO and the weekly aud row show only for non-zaoch plans when
        ' GetValueIsDBNull of FlagVisibleAudN is true. The annual aud row uses the same test, but
        ' for zaoch.
        fg.Row(Rw3H32N_TO - 1).Visible = Not bZaoch And GetValueIsDBNull(myPlan.RUP.PlanParamRow("FlagVisibleAudN"))
        fg.Row(Rw3H32N_TO).Visible = Not bZaoch And GetValueIsDBNull(myPlan.RUP.PlanParamRow("FlagVisibleAudN"))
        fg.Row(Rw3H32PhysCult).Visible = Not bZaoch And (myRUP.EduBak Or myRUP.EduSpec) And Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))
        fg.Row(Rw3H32NPhysCult).Visible = Not bZaoch And (myRUP.EduBak Or myRUP.EduSpec) And GetValueIsDBNull(myRUP.PlanParamRow("FlagVisibleAudN"))
        ' The annual contact rows stand in for the weekly Rw3H32_TO, which is hidden for zaoch.
        fg.Row(Rw3H200Kont).Visible = bZaoch AndAlso Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))
        fg.Row(Rw3H200Kont + 1).Visible = bZaoch AndAlso Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))  'и для заочных тоже
        fg.Row(Rw3H200AudN).Visible = bZaoch And GetValueIsDBNull(myPlan.RUP.PlanParamRow("FlagVisibleAudN"))

        Dim flagВыводитьЭкзСессию As Boolean = False

        'Заполняем данными
        For iCol = 1 To myPlan.CountC
            For jCol = 1 To myPlan.CountI
                ' hideIm comes from the per-course setting when CountS is positive and from the
                ' per-I setting otherwise. A hidden column, or a ZaochF plan, gets no norm tag on
                ' the weekly rows.
                Dim hideIm As Boolean = If(myRUP.CountS > 0, myRUP.Settings.HideCourse(iCol), myRUP.Settings.HideImestr(iCol, jCol))
                i = FirstIColToC3(iCol, jCol)
                Dim numberV As Decimal
                numberV = myRUP.ModulPlan.AudHInW32_TO_I(iCol, jCol, True, 0)
                SetSngValueInCell(fg.Cell(Rw3H32_TO, i), numberV)
                ' {>54} marks a weekly contact value outside MinKontInWeek..MaxKontInWeek. With
                ' limits 18 and 36, values 40 and 10 are tagged and 30 is not; the aud row below
                ' uses its own aud limits.
                fg.Cell(Rw3H32_TO, i).Tag = If(hideIm OrElse myRUP.ZaochF, "", If(numberV > myRUP.Norms.MaxKontInWeek OrElse numberV < myRUP.Norms.MinKontInWeek, "{>54}", ""))
                numberV = myRUP.ModulPlan.AudHInW32_TO_I(iCol, jCol, False, 0)
                SetSngValueInCell(fg.Cell(Rw3H32N_TO, i), numberV)
                fg.Cell(Rw3H32N_TO, i).Tag = If(hideIm OrElse myRUP.ZaochF, "", If(numberV > myRUP.Norms.MaxAudInWeek OrElse numberV < myRUP.Norms.MinAudInWeek, "{>54}", ""))
                numberV = myRUP.ModulPlan.AudHInWForPhysCult_I(iCol, jCol, True, 0)
                SetSngValueInCell(fg.Cell(Rw3H32PhysCult, i), numberV)
                numberV = myRUP.ModulPlan.AudHInWForPhysCult_I(iCol, jCol, False, 0)
                SetSngValueInCell(fg.Cell(Rw3H32NPhysCult, i), numberV)

                iVVs = Rw3H32_Blocks
                Dim summKont As Single = 0.0
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                    Dim iValue As Single
                    ' Zaoch plans take the per-course block total KontRItog_C, all others the
                    ' per-I KontRItog_I. The Б1 phys-cult row takes the matching _C or _I value.
                    iValue = If(bZaoch, myRUP.ModulPlan.KontRItog_C(iCol, row.Код, 0, ""), myRUP.ModulPlan.KontRItog_I(iCol, jCol, row.Код, 0))
                    SetSngValueInCell(fg.Cell(iVVs, i), iValue)
                    iVVs += 1
                    If row.Идентификатор Like "Б1" Then
                        summKont = If(bZaoch, myRUP.ModulPlan.KontRForPhysCult_C(iCol, 0), myRUP.ModulPlan.KontRForPhysCult_I(iCol, jCol, 0))
                        SetSngValueInCell(fg.Cell(Rw3H32_BlockPhysCult, i), summKont)
                        iVVs += 1
                    End If
                Next
                ' The total row uses the same methods with 0 in place of row.Код.
                SetSngValueInCell(fg.Cell(Rw3H32_BlocksItogo, i), If(bZaoch, myRUP.ModulPlan.KontRItog_C(iCol, 0, 0, ""), myRUP.ModulPlan.KontRItog_I(iCol, jCol, 0, 0)))
                Dim summ As Single
                summ = myRUP.ModulPlan.HInW54_I(iCol, jCol, 0)
                ' Negative sums show as 0. The tag is reset, set to {>54} above Norms.HInWeek,
                ' then replaced by {<0} when the sum is exactly -1. So -1 shows 0 tagged {<0},
                ' while -2.5 shows 0 with an empty tag.
                SetSngValueInCell(fg.Cell(Rw3H54to, i), If(summ < 0, 0, summ))
                fg.Cell(Rw3H54to, i).Tag = "" : fg.Cell(Rw3H54to, i).Tag = If(summ > myRUP.Norms.HInWeek, "{>54}", fg.Cell(Rw3H54to, i).Tag) : fg.Cell(Rw3H54to, i).Tag = If(summ = -1, "{<0}", fg.Cell(Rw3H54to, i).Tag)

                summ = myRUP.ModulPlan.HInW54ex_I(iCol, jCol, 0)
                ' Any nonzero exam-session value, negative ones included, marks the exam row as
                ' needed for DPO plans at the end.
                If summ <> 0 Then flagВыводитьЭкзСессию = True
                SetSngValueInCell(fg.Cell(Rw3H54ex, i), If(summ < 0, 0, summ))
                ' Tagged like the theory row, but against Norms.HInWeekEx; the state-exam row
                ' below is tested against Norms.HInWeek.
                fg.Cell(Rw3H54ex, i).Tag = "" : fg.Cell(Rw3H54ex, i).Tag = If(summ > myRUP.Norms.HInWeekEx, "{>54}", fg.Cell(Rw3H54ex, i).Tag) : fg.Cell(Rw3H54ex, i).Tag = If(summ = -1, "{<0}", fg.Cell(Rw3H54ex, i).Tag)

                summ = myRUP.ModulPlan.HInW54gosex(iCol, jCol, 0)
                SetSngValueInCell(fg.Cell(Rw3H54gosex, i), If(summ < 0, 0, summ))
                fg.Cell(Rw3H54gosex, i).Tag = "" : fg.Cell(Rw3H54gosex, i).Tag = If(summ > myRUP.Norms.HInWeek, "{>54}", fg.Cell(Rw3H54gosex, i).Tag) : fg.Cell(Rw3H54gosex, i).Tag = If(summ = -1, "{<0}", fg.Cell(Rw3H54gosex, i).Tag)

                summ = myRUP.ModulPlan.AudHItog_C(iCol, True, 0, " and NOT NotCalcInSumKont")
                SetSngValueInCell(fg.Cell(Rw3H200Kont, i), summ)
                ' Annual tags ignore ZaochF and depend only on hideIm and the
                ' MinKontAll..MaxKontAll range; the aud row uses MinAudAll..MaxAudAll.
                fg.Cell(Rw3H200Kont, i).Tag = If(hideIm, "", If(summ > myRUP.Norms.MaxKontAll OrElse summ < myRUP.Norms.MinKontAll, "{>54}", ""))
                summ = myRUP.ModulPlan.AudHItog_C(iCol, True, 0, " and NotCalcInSumKont")
                SetSngValueInCell(fg.Cell(Rw3H200Kont + 1, i), summ)
                summ = myRUP.ModulPlan.AudHItog_C(iCol, False, 0, " and NOT NotCalcInSumKont")
                SetSngValueInCell(fg.Cell(Rw3H200AudN, i), summ)
                fg.Cell(Rw3H200AudN, i).Tag = If(hideIm, "", If(summ > myRUP.Norms.MaxAudAll OrElse summ < myRUP.Norms.MinAudAll, "{>54}", ""))

            Next
            ' EduSPO_NPO plans also get per-course block totals in the column after FirstCColToC3.
            ' That column is the merged course pair the build filled with -.
            If myRUP.EduSPO_NPO Then
                Dim i3 As Integer = FirstCColToC3(iCol) + 1
                iVVs = Rw3H32_Blocks
                Dim numberV2 As Single = 0.0
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
                    Dim numberV3 As Single
                    numberV3 = myRUP.ModulPlan.KontRItog_C(iCol, row.Код, 0, "")
                    SetSngValueInCell(fg.Cell(iVVs, i3), numberV3)
                    iVVs += 1
                    If row.Идентификатор Like "Б1" Then
                        numberV2 = myRUP.ModulPlan.KontRForPhysCult_C(iCol, 0)
                        SetSngValueInCell(fg.Cell(Rw3H32_BlockPhysCult, i3), numberV2)
                        iVVs += 1
                    End If
                Next
                SetSngValueInCell(fg.Cell(Rw3H32_BlocksItogo, i3), myRUP.ModulPlan.KontRItog_C(iCol, 0, 0, ""))
            End If
        Next

        If myRUP.EduDPO Then fg.Row(Rw3H54ex).Visible = flagВыводитьЭкзСессию

        ' Column 11 holds plan-wide totals. For zaoch the contact row shows the annual AudHItog
        ' total instead of the weekly AudHInW32_TO.
        If Not bZaoch Then
            SetSngValueInCell(fg.Cell(Rw3H32_TO, 11), myRUP.ModulPlan.AudHInW32_TO(True, 0))
        Else
            SetSngValueInCell(fg.Cell(Rw3H32_TO, 11), myRUP.ModulPlan.AudHItog(True, 0, " and NOT NotCalcInSumKont"))
        End If

        iVVs = Rw3H32_Blocks
        For Each row As dsSOLBEFEN.ПланыЦиклыRow In rowQuery
            Dim hour_block As Decimal = myRUP.ModulPlan.HoursBlockItog(row.Код, 0, 0, 0)
            SetSngValueInCell(fg.Cell(iVVs, 11), myRUP.ModulPlan.KontRItog(row.Код, 0, ""))
            ' Block rows now show only when the flag allows it and the block has hours, which
            ' replaces the first-pass visibility.
            fg.Row(iVVs).Visible = Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod")) AndAlso hour_block > 0
            iVVs += 1
            If row.Идентификатор Like "Б1" Then
                SetSngValueInCell(fg.Cell(Rw3H32_BlockPhysCult, 11), myRUP.ModulPlan.KontRForPhysCult(0))
                iVVs += 1
            End If
        Next
        SetSngValueInCell(fg.Cell(Rw3H32_BlocksItogo, 11), myRUP.ModulPlan.KontRItog(0, 0, ""))

        SetSngValueInCell(fg.Cell(Rw3H32N_TO, 11), myRUP.ModulPlan.AudHInW32_TO(False, 0))
        Dim summPhysCult As Single = myRUP.ModulPlan.AudHInWForPhysCult(True, 0)
        SetSngValueInCell(fg.Cell(Rw3H32PhysCult, 11), summPhysCult)
        ' The phys-cult rows are re-evaluated with the plan-wide sum, and a sum of 0 hides them
        ' whatever the flags say.
        fg.Row(Rw3H32PhysCult).Visible = summPhysCult > 0 And Not bZaoch And (myRUP.EduBak Or myRUP.EduSpec) And Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))
        ' The guard skips a non-positive index, since the field is set only when a Б1 block was
        ' built.
        If Rw3H32_BlockPhysCult > 0 Then fg.Row(Rw3H32_BlockPhysCult).Visible = summPhysCult > 0 And (myRUP.EduBak Or myRUP.EduSpec) And Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRSumInSvod"))
        fg.Row(Rw3H32NPhysCult).Visible = summPhysCult > 0 And Not bZaoch And (myRUP.EduBak Or myRUP.EduSpec) And GetValueIsDBNull(myRUP.PlanParamRow("FlagVisibleAudN"))

        SetSngValueInCell(fg.Cell(Rw3H54to, 11), myRUP.ModulPlan.HInW54(0))
        SetSngValueInCell(fg.Cell(Rw3H54ex, 11), myRUP.ModulPlan.HInW54ex(0))
        SetSngValueInCell(fg.Cell(Rw3H200Kont, 11), myRUP.ModulPlan.AudHItog(True, 0, " and NOT NotCalcInSumKont"))
        Dim iTempHItog As Single = myRUP.ModulPlan.AudHItog(True, 0, " and NotCalcInSumKont")
        SetSngValueInCell(fg.Cell(Rw3H200Kont + 1, 11), iTempHItog)
        ' The необязательная row stays hidden when its total is 0.
        fg.Row(Rw3H200Kont + 1).Visible = iTempHItog > 0 AndAlso bZaoch AndAlso Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideKontRInSvod"))
        SetSngValueInCell(fg.Cell(Rw3H200AudN, 11), myRUP.ModulPlan.AudHItog(False, 0, " and NOT NotCalcInSumKont"))

        ' Clears only the local reference; fGrid itself keeps the grid.
        fg = Nothing

    End Sub

End Class
