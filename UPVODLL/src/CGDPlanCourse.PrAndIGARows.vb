' Lays out and fills rows of the course grid fGrid. The rows are one per discipline that has hours
' in a course, the ИГА/ГИА row, the holidays row and thin spacer rows, plus the footer sequence.
' Every row is split into blocks: one per term, or one per session when AsZaoch is set, plus a
' final total block at ClFC. Each block's cells sit at fixed offsets such as ClI_nHItog, ClI_nZET
' and ClI_nWeeks from its first column. The Create methods draw borders and colors, and the Fill
' methods write values for course numC from myPlanMod and MyPlan.GYP. FillFooter sets the order in
' which the summary rows are refreshed.
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR

Partial Public Class CGDPlanCourse


    '@@@ СОЗДАНИЕ СТРОКИ СПРАВОЧНЫЕ ДАННЫЕ +ЧАСЫ УЧЕБ ПРОЦЕССА НА ОСНОВАНИИ ФАКТА

    Private Sub CreateAndFillPrRow(ByVal myPr As ПланыСтрокиRow, ByVal C As Integer)
        'Данные из myPr

        With Me.fGrid

            ' A row is appended only when at least one hours record exists for this object and
            ' course C with КодТипаЧасов 1 and a positive amount. Otherwise the method does
            ' nothing. IsNull(...,0) makes a missing course or amount count as 0, so such records
            ' fail the test.
            If (Not MyPlan.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & myPr.Код & " and IsNull(Курс,0)=" & C & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & 1).Length = 0) Then   'Если по дисциплине есть факт

                ' The new row goes at the current row count, so intRow is always the last row:
                ' with 20 rows, intRow is 20 and the grid grows to 21.
                Dim intRow As Integer = .Rows
                .Rows = intRow + 1
                .Cell(intRow, Me.ClIndex).Text = myPr.ДисциплинаКод
                ' The code column only ever widens. The text is measured with the cell's own font,
                ' and the column takes that width only when it is wider than the current one.
                Dim sz As SizeF
                Using g As Graphics = .CreateGraphics
                    sz = g.MeasureString(.Cell(intRow, ClIndex).Text, .Cell(intRow, ClIndex).Font)
                End Using
                If sz.Width > .Column(Me.ClIndex).Width Then .Column(Me.ClIndex).Width = sz.Width

                '-----Наименование дисциплины--------
                .Cell(intRow, Me.ClName).Text = myPr.Дисциплина
                ' The name spans ClName to ClNameToo as one merged cell, so long names wrap inside
                ' it.
                .Range(intRow, Me.ClName, intRow, Me.ClNameToo).Merge()
                .Cell(intRow, Me.ClName).WrapText = True
                ' The course number is written into the row so each discipline row carries the
                ' course C it was built for.
                .Cell(intRow, ClsvCourse).Text = C
                .Row(intRow).Visible = True
                '------------------------------

                Dim colFI As Integer
                Dim rPlanRowD As ПланыСтрокиRow
                Dim flg_ReadOnlyItogi As Boolean = False

                ' flg_ReadOnlyItogi becomes True only for a nested row whose parent row's block
                ' has ТипБлока 4. Any exception in the lookup, such as a missing parent or block,
                ' is swallowed and leaves it False.
                If myPr.УровеньВложения > 1 Then
                    rPlanRowD = MyPlan.Rup.PlanDS.ПланыСтроки.FindByКод(myPr.КодРодителя)

                    Try
                        flg_ReadOnlyItogi = (MyPlan.Rup.PlanDS.ПланыЦиклы.FindByКод(rPlanRowD.КодБлока).ТипБлока = 4)
                    Catch ex As Exception
                    End Try

                End If


                ' Rows for which NotSelectObject is true get italic code and name and gray text.
                ' Other nested rows are also grayed unless ВидОбъекта is 2 or the parent block
                ' flag is set. Top-level rows keep their default colors.
                If Me.NotSelectObject(myPr) Then
                    .Range(intRow, ClIndex, intRow, ClName).FontItalic = True
                    .Range(intRow, Me.ClIndex, intRow, .Cols - 1).ForeColor = Color.DimGray
                ElseIf myPr.УровеньВложения > 1 And myPr.ВидОбъекта <> 2 And flg_ReadOnlyItogi = False Then
                    .Range(intRow, ClIndex, intRow, .Cols - 1).ForeColor = Color.DimGray
                End If


                ' Borders over the data part of the row start at ClFI; the inner vertical lines
                ' separate every data column.
                .Range(intRow, ClFI, intRow, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = FlexCell.LineStyleEnum.xlContinuous
                .Range(intRow, ClFI, intRow, .Cols - 1).Borders(FlexCell.EdgeEnum.xlInsideVert) = FlexCell.LineStyleEnum.xlContinuous

                Dim i As Integer = 1
                Dim ch As Integer
                ' ch is the number of term blocks (CountI), or of session blocks (CountS) when
                ' AsZaoch is set. The loop then runs once more for the total block.
                If AsZaoch Then
                    ch = Me.CountS
                Else
                    ch = Me.CountI
                End If

                For z As Integer = 1 To ch + 1

                    ' Session blocks take their start from FirstColToSes, and term blocks and the
                    ' total from FirstColToImestr. For z = ch + 1 that result is replaced by ClFC.
                    ' With ch = 2 the loop visits block 1, block 2, then the total.
                    If z < ch + 1 And AsZaoch Then
                        colFI = Me.FirstColToSes(z)
                    Else
                        colFI = Me.FirstColToImestr(z)
                        If z = ch + 1 Then colFI = Me.ClFC
                    End If

                    ' The medium left border on the control cell marks where each block begins.
                    .Cell(intRow, colFI + ClI_nControl).Border(FlexCell.EdgeEnum.xlLeft) = FlexCell.LineStyleEnum.xlMedium
                    .Cell(intRow, colFI + ClI_nControl).BackColor = Me.ColorPrItem

                    .Cell(intRow, colFI + ClI_nControl).Font = New Font("Arial", 8)
                    .Cell(intRow, colFI + ClI_nControl).WrapText = True

                    'Час Итоги
                    .Cell(intRow, colFI + ClI_nHItog).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                    'Час Аудиторные =0
                    .Cell(intRow, colFI + ClI_nHAud).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                    'Часы в пред родах
                    i = 0

                    ' i counts every type of work, while k counts only the auditory types that get
                    ' extra cells in MINOTIX mode.
                    Dim k As Integer = 0
                    Dim rZan As cVidZan
                    For Each rZan In MyPlan.CollVZ

                        ' Each type of work owns countHF adjacent hour cells after ClI_nHAud. Type
                        ' i, form hf sits at ClI_nHAud + i*countHF + hf; with countHF 4, i = 2 and
                        ' hf = 1 that is ClI_nHAud + 9.
                        For hf As Integer = 1 To countHF
                            .Cell(intRow, colFI + ClI_nHAud + i * countHF + hf).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                            .Cell(intRow, colFI + ClI_nHAud + i * countHF + hf).BackColor = Color.White
                        Next
                        i = i + 1

                        ' In MINOTIX mode each auditory type in a term or session block gets three
                        ' more cells, starting at ClI_nFPrep + k*3; k = 1 uses offsets 3 to 5. The
                        ' total block gets none of them.
                        If myPlan.RUP.flagForMINOTIX And rZan.IsAud And z < ch + 1 Then
                            .Cell(intRow, colFI + ClI_nFPrep + k * 3).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                            .Cell(intRow, colFI + ClI_nFPrep + k * 3 + 1).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                            .Cell(intRow, colFI + ClI_nFPrep + k * 3 + 2).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                            k += 1
                        End If

                    Next

                    .Cell(intRow, colFI + ClI_nZET).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                    .Cell(intRow, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous

                    ' In MINOTIX mode each term or session block has its own department cells.
                    ' The GoTo then skips the grid-wide department coloring, the ClSemIz coloring
                    ' and the medium right border. The total block (z = ch + 1) always takes the
                    ' path below.
                    If MyPlan.RUP.flagForMINOTIX = True And z < ch + 1 Then
                        .Cell(intRow, colFI + ClI_nKafName).Font = New Font("Arial", 8)
                        .Cell(intRow, colFI + ClI_nKafName).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                        ' Any UpVOColorStyle other than 1 or 2 leaves the block's department cells
                        ' uncolored.
                        Select Case UpVOColorStyle
                            Case 1
                                .Cell(intRow, colFI + ClI_nKaf).BackColor = Color.FromArgb(255, 243, 237, 248)
                                .Cell(intRow, colFI + ClI_nKafName).BackColor = Color.FromArgb(255, 243, 237, 248)
                            Case 2
                                .Cell(intRow, colFI + ClI_nKaf).BackColor = Color.FromArgb(255, 247, 234, 223)
                                .Cell(intRow, colFI + ClI_nKafName).BackColor = Color.FromArgb(255, 247, 234, 223)
                        End Select

                        GoTo gotoColorStyle

                    End If

                    ' For the total block, and in every block outside MINOTIX, the shared ClKaf,
                    ' ClKafName and ClSemIz cells are colored. Each pass of z sets the same values
                    ' again.
                    Select Case UpVOColorStyle
                        Case 1
                            .Cell(intRow, ClKaf).BackColor = Color.FromArgb(255, 243, 237, 248)
                            .Cell(intRow, ClKafName).BackColor = Color.FromArgb(255, 243, 237, 248)
                        Case 2
                            .Cell(intRow, ClKaf).BackColor = Color.FromArgb(255, 247, 234, 223)
                            .Cell(intRow, ClKafName).BackColor = Color.FromArgb(255, 247, 234, 223)
                    End Select
                    .Cell(intRow, ClSemIz).BackColor = Color.Cornsilk
                    .Cell(intRow, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlRight) = FlexCell.LineStyleEnum.xlMedium

' Both paths reach here, so every block gets gray total-hours and ZET cells and a ColorPrItem
' weeks cell.
gotoColorStyle:
                    .Cell(intRow, colFI + ClI_nHItog).BackColor = Color.Gainsboro
                    .Cell(intRow, colFI + ClI_nZET).BackColor = Color.Gainsboro
                    .Cell(intRow, colFI + ClI_nWeeks).BackColor = Me.ColorPrItem
                    .Cell(intRow, colFI).Border(FlexCell.EdgeEnum.xlLeft) = FlexCell.LineStyleEnum.xlMedium
                    .Cell(intRow, colFI).Border(FlexCell.EdgeEnum.xlLeft) = FlexCell.LineStyleEnum.xlMedium

                Next
                'СЕССИИ
                If MyPlan.countS = 0 Then
                    ' Per-term or per-session values are written by FillIMestrDataInRow or
                    ' FillSesDataInRow. MyPlan.countS picks which one is called, while the loop
                    ' bounds come from Me.CountI or Me.CountS.
                    For Ims As Integer = 1 To Me.CountI
                        FillIMestrDataInRow(intRow, myPr, C, Ims)
                    Next
                ElseIf MyPlan.countS > 0 Then

                    For ls As Integer = 1 To Me.CountS

                        FillSesDataInRow(intRow, myPr, C, ls)
                    Next
                End If

                'Итог
                colFI = Me.ClFC
                ' The total block passes 0 as the last two arguments. FillIGARow uses the same
                ' form for its total column and passes the term number in the third argument for
                ' per-term values.
                Me.SetDblValueInCell(.Cell(intRow, colFI + ClI_nHItog), myPlanMod.HoursItog(myPr.Код, C, 0, 0))
                Me.SetDblValueInCell(.Cell(intRow, colFI + ClI_nHAud), myPlanMod.HoursAud(myPr.Код, C, 0, 0))
                .Cell(intRow, colFI + ClI_nControl).Text = myPlanMod.ControlsStringObj_Fact(myPr.Код, C, 0, 0)
                'Часы в пред родах
                'Дисциплины ПО ВЫБОРУ нулевые всегда
                i = 0
                Dim rZanItog As cVidZan
                For Each rZanItog In MyPlan.CollVZ

                    For hf As Integer = 1 To countHF

                        ' The explicit = False matters: a VB local declared inside a loop without
                        ' an initializer keeps its value from the previous pass.
                        Dim flg As Boolean = False
                        Dim nhf As Integer
                        ' Form hf maps to hours kind nhf as follows: 1 to 1 always, 2 to 2 if
                        ' HasInter, 3 to 4 if HasDistH, 4 to 5 if HasPrPreparing. No form uses
                        ' kind 3, and for hf above 4 flg stays False and the cell stays empty.
                        Select Case hf
                            Case 1
                                flg = True
                                nhf = 1
                            Case 2
                                flg = rZanItog.HasInter
                                nhf = 2
                            Case 3
                                flg = rZanItog.HasDistH
                                nhf = 4
                            Case 4
                                flg = rZanItog.HasPrPreparing
                                nhf = 5
                        End Select
                        If flg Then
                            Me.SetDblValueInCell(.Cell(intRow, colFI + ClI_nHAud + i * countHF + hf), myPlanMod.HoursVZ(myPr.Код, rZanItog.ID, nhf, C, 0, 0))
                        End If
                    Next
                    i = i + 1
                Next
                '----------------------------

                'ЗЕТ
                Me.SetDblValueInCell(.Cell(intRow, colFI + ClI_nZET), myPlanMod.ZET(myPr.Код, C, 0, 0))
                ' Weeks text for the whole course comes from PlanLenS with term 0.
                .Cell(intRow, colFI + ClI_nWeeks).Text = myPlanMod.PlanLenS(myPr.Код, C, 0, False)

                'Кафедра
                .Cell(intRow, Me.ClKaf).Text = ""
                ' Both department cells are cleared first, so a row with no department code, or
                ' with a code not found in Кафедры, shows blanks.
                .Cell(intRow, Me.ClKafName).Text = ""
                If Not myPr.IsКодКафедрыNull Then
                    Dim dr As КафедрыRow = MyPlan.Rup.PlanDS.Кафедры.FindByКод(myPr.КодКафедры)
                    If Not dr Is Nothing Then
                        ' When the department has no Номер, its Код is shown in the number cell
                        ' instead.
                        If dr.IsNull("Номер") Then
                            Me.SetIntValueInCell(.Cell(intRow, Me.ClKaf), dr.Код)
                        Else
                            Me.SetIntValueInCell(.Cell(intRow, Me.ClKaf), dr.Номер)
                        End If
                        .Cell(intRow, Me.ClKafName).Text = dr.Название
                        ' Wrapping of the department name follows the plan parameter
                        ' FlagVisibleKafNameInCourses.
                        .Cell(intRow, Me.ClKafName).WrapText = MyPlan.RUP.PlanParamRow.FlagVisibleKafNameInCourses
                    End If
                End If


                ' The object's Код is stored in ClIDRowH, linking this grid row to myPr.
                Me.SetIntValueInCell(.Cell(intRow, ClIDRowH), myPr.Код)


                'семестры изучения
                Dim strs() As ПланыНовыеЧасыRow = MyPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & myPr.Код & " and КодВидаРаботы=" & 1000 & " and IsNull(Количество,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0")
                Dim strsM As String = ""
                For Each s As ПланыНовыеЧасыRow In strs
                    ' Course and term are turned into an absolute term number: with CountI = 2,
                    ' course 3 term 1 gives (3 - 1) * 2 + 1 = 5. The pieces are concatenated and
                    ' then ordered by SortTextASC.
                    strsM &= GetStrImestrNum((s.Курс - 1) * MyPlan.CountI + s.Семестр)
                Next
                .Cell(intRow, ClSemIz).Text = SortTextASC(strsM)

                'Автоподгон высоты строки
                .Row(intRow).AutoFit()

            End If

        End With

    End Sub

    ''' <summary>
    ''' Draws the ИГА/ГИА row RwIGAGr: a merged title, per-block borders and colors, and a medium
    ''' border over all data columns. It writes no hours; FillIGARow does that.
    ''' </summary>
    Private Sub CreateIGARow()

        With Me.fGrid

            '-----Наименование------------
            .Range(Me.RwIGAGr, Me.ClNum, Me.RwIGAGr, Me.ClNameToo).Merge()

            ' The title depends on OST: below 3.5 it reads ИГА, otherwise ГИА.
            .Cell(Me.RwIGAGr, Me.ClNum).Text = If(MyPlan.RUP.OST < 3.5, UCase("ИГА"), UCase("ГИА"))
            .Cell(Me.RwIGAGr, Me.ClNum).BackColor = Me.ColorDivName
            .Cell(Me.RwIGAGr, Me.ClNum).FontSize = 10
            .Cell(Me.RwIGAGr, Me.ClNum).FontBold = True
            .Cell(Me.RwIGAGr, Me.ClNum).Alignment = 6
            ' Inherited edges on the data columns are switched off first; the loop and the final
            ' range call draw them again.
            .Range(Me.RwIGAGr, ClFI, Me.RwIGAGr, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = FlexCell.LineStyleEnum.xlNone
            '---------------------------------
            Dim colFI As Integer
            Dim ch As Integer
            If AsZaoch Then
                ch = Me.CountS
            Else
                ch = Me.CountI
            End If

            ' Visits the same blocks as the discipline rows: each term or session, then the total
            ' at ClFC.
            For z As Integer = 1 To ch + 1

                If z < ch + 1 And AsZaoch Then
                    colFI = Me.FirstColToSes(z)
                Else
                    colFI = Me.FirstColToImestr(z)
                    If z = ch + 1 Then colFI = Me.ClFC
                End If


                .Cell(Me.RwIGAGr, colFI + ClI_nHItog).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous

                .Cell(Me.RwIGAGr, colFI + ClI_nZET).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                .Cell(Me.RwIGAGr, colFI + ClI_nET).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                .Cell(Me.RwIGAGr, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous

                ' In MINOTIX mode, term and session blocks get their own department cells and jump
                ' past the medium right border. The total block always receives that border.
                If MyPlan.RUP.flagForMINOTIX = True And z < ch + 1 Then

                    .Cell(Me.RwIGAGr, colFI + ClI_nKafName).Font = New Font("Arial", 8)
                    .Cell(Me.RwIGAGr, colFI + ClI_nKafName).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous

                    Select Case UpVOColorStyle
                        Case 1
                            .Cell(RwIGAGr, colFI + ClI_nKaf).BackColor = Color.FromArgb(255, 243, 237, 248)
                            .Cell(RwIGAGr, colFI + ClI_nKafName).BackColor = Color.FromArgb(255, 243, 237, 248)
                        Case 2
                            .Cell(Me.RwIGAGr, colFI + ClI_nKaf).BackColor = Color.FromArgb(255, 247, 234, 223)
                            .Cell(Me.RwIGAGr, colFI + ClI_nKafName).BackColor = Color.FromArgb(255, 247, 234, 223)
                    End Select
                    GoTo gotoColorStyle
                End If
                .Cell(Me.RwIGAGr, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlRight) = FlexCell.LineStyleEnum.xlMedium
gotoColorStyle:
                .Cell(Me.RwIGAGr, colFI + ClI_nHItog).BackColor = Color.Gainsboro
                .Cell(Me.RwIGAGr, colFI + ClI_nZET).BackColor = Color.Gainsboro
                .Cell(Me.RwIGAGr, colFI + ClI_nET).BackColor = Color.FromArgb(255, 209, 209, 209)
                .Cell(Me.RwIGAGr, colFI + ClI_nWeeks).BackColor = ColorGr
            Next
            ' Applied after the loop, this is the last border setting on every data column of the
            ' row.
            .Range(Me.RwIGAGr, Me.ClFI, Me.RwIGAGr, .Cols - 1).Borders(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlMedium

        End With

    End Sub

    ''' <summary>
    ''' Writes ИГА/ГИА values for the selected course numC. It sums over this plan's rows of object
    ''' type 6, excluding ВидОбъекта 3, that have a non-empty name and belong to either the active
    ''' ООП or the plan's ООП. A null КодООП is compared as 0.
    ''' </summary>
    Private Sub FillIGARow()

        Dim strs() As ПланыСтрокиRow = MyPlan.Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & MyPlan.Rup.MyPlanRow.Код & " and ТипОбъекта=" & 6 & " and ВидОбъекта<>" & 3 & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(MyPlan.Rup.MyplanRow.Item("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(MyPlan.Rup.MyplanRow.Item("КодООП")) & ") and Дисциплина<>''")
        Dim valueItogi As Single = 0
        Dim valueZet As Single = 0

        With Me.fGrid

            Dim i As Integer
            ' All data columns are cleared first. A call with numC out of range leaves the row
            ' blank, and a repeat call after numC changes leaves no stale values.
            For i = ClFI To .Cols - 1
                .Cell(RwIGAGr, i).Text = ""
            Next

            ' Per-term columns are filled only when there are no sessions. With sessions, only the
            ' total block is written.
            If numC > 0 And numC <= CountC Then

                Dim immm As Integer
                If CountS = 0 Then

                    For Imm As Integer = 1 To CountI
                        immm = Me.FirstColToImestr(Imm)
                        valueItogi = 0
                        For Each r As ПланыСтрокиRow In strs
                            ' Hours are summed across all selected rows for the term: two rows
                            ' with 36 and 72 hours give 108.
                            valueItogi += myPlanMod.HoursItog(r.Код, numC, Imm, 0)
                        Next
                        Me.SetDblValueInCell(.Cell(Me.RwIGAGr, immm + ClI_nHItog), valueItogi)

                        valueZet = 0
                        For Each r As ПланыСтрокиRow In strs
                            valueZet += myPlanMod.ZET(r.Код, numC, Imm, 0)
                        Next
                        Me.SetDblValueInCell(.Cell(Me.RwIGAGr, immm + ClI_nZET), valueZet)

                        'Заголовки ГИА
                        .Cell(Me.RwIGAGr, immm + ClI_nWeeks).Text = myPlan.GYP(numC)(Imm).SCountSymItems_IGA

                        'Кафедру
                        If MyPlan.RUP.FlagForMINOTIX And strs.Length > 0 And valueZet > 0 Then
                            ' The department comes from the first selected row only, and is shown
                            ' only when the term has positive ZET. If the lookup throws, for
                            ' example because no department has that code, the name cell is set to
                            ' empty text.
                            Try
                                Me.SetIntValueInCell(.Cell(Me.RwIGAGr, immm + ClI_nKaf), GetValueIsDBNull(MyPlan.Rup.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(strs(0).Item("КодКафедры"))).Номер))
                                .Cell(Me.RwIGAGr, immm + ClI_nKafName).WrapText = True
                                .Cell(Me.RwIGAGr, immm + ClI_nKafName).Text = GetStrValueIsDBNull(MyPlan.Rup.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(strs(0).Item("КодКафедры"))).Название)
                            Catch ex As Exception
                                .Cell(Me.RwIGAGr, immm + ClI_nKafName).Text = ""
                            End Try
                            .Row(Me.RwIGAGr).AutoFit()
                        End If
                    Next
                End If

                ' The total block repeats the sums with term 0 for the whole course and takes its
                ' weeks text from the course-level GYP(numC).
                immm = Me.ClFC
                valueItogi = 0
                For Each r As ПланыСтрокиRow In strs
                    valueItogi += myPlanMod.HoursItog(r.Код, numC, 0, 0)
                Next
                Me.SetDblValueInCell(.Cell(Me.RwIGAGr, immm + ClI_nHItog), valueItogi)

                valueZet = 0
                For Each r As ПланыСтрокиRow In strs
                    valueZet += myPlanMod.ZET(r.Код, numC, 0, 0)
                Next
                Me.SetDblValueInCell(.Cell(Me.RwIGAGr, immm + ClI_nZET), valueZet)

                'Заголовки ГИА
                .Cell(Me.RwIGAGr, immm + ClI_nWeeks).Text = myPlan.GYP(numC).SCountSymItems_IGA
            End If


        End With

    End Sub

    'СОЗДАНИЕ СТРОКИ КАНИКУЛЫ
    Private Sub CreateHoliRow()
        ' Builds the holidays row RwHoliGr; its title spans ClNum to ClBlock. In MINOTIX term and
        ' session blocks, the department cells and the ClI_nFPrep to ClI_nLPrep cells get borders,
        ' with a medium right edge on the latter. All other blocks put the medium right edge on
        ' the weeks cell.
        With Me.fGrid
            '-----Наименование------------
            .Range(Me.RwHoliGr, Me.ClNum, Me.RwHoliGr, Me.ClBlock).Merge()
            .Cell(Me.RwHoliGr, Me.ClNum).Text = UCase("Каникулы")
            .Cell(Me.RwHoliGr, Me.ClNum).BackColor = ColorDivName
            .Cell(Me.RwHoliGr, Me.ClNum).FontSize = 10
            .Cell(Me.RwHoliGr, Me.ClNum).FontBold = True
            .Cell(Me.RwHoliGr, Me.ClNum).Alignment = 6
            .Range(Me.RwHoliGr, ClFI, Me.RwHoliGr, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = FlexCell.LineStyleEnum.xlNone
            '---------------------------------

            Dim colFI As Integer
            Dim Ch As Integer


            If AsZaoch Then
                Ch = Me.CountS
            Else
                Ch = Me.CountI
            End If


            ' Uses the same block walk as the other rows, ending at the total block at ClFC.
            For z As Integer = 1 To ch + 1

                If z < ch + 1 And AsZaoch Then
                    colFI = Me.FirstColToSes(z)
                Else
                    colFI = Me.FirstColToImestr(z)
                    If z = ch + 1 Then colFI = Me.ClFC
                End If

                .Cell(Me.RwHoliGr, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous

                If MyPlan.RUP.flagForMINOTIX = True And z < ch + 1 Then
                    .Range(Me.RwHoliGr, colFI + ClI_nKaf, Me.RwHoliGr, colFI + ClI_nKafName).Borders(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                    .Range(Me.RwHoliGr, colFI + ClI_nFPrep, Me.RwHoliGr, colFI + ClI_nLPrep).Borders(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlContinuous
                    .Range(Me.RwHoliGr, colFI + ClI_nFPrep, Me.RwHoliGr, colFI + ClI_nLPrep).Borders(FlexCell.EdgeEnum.xlRight) = FlexCell.LineStyleEnum.xlMedium
                Else
                    .Cell(Me.RwHoliGr, colFI + ClI_nWeeks).Border(FlexCell.EdgeEnum.xlRight) = FlexCell.LineStyleEnum.xlMedium
                End If
                .Cell(Me.RwHoliGr, colFI + ClI_nWeeks).BackColor = ColorGr
            Next
            ' Drawn after the loop, the medium borders are the last border setting on the row's
            ' data columns.
            .Range(Me.RwHoliGr, Me.ClFI, Me.RwHoliGr, .Cols - 1).Borders(FlexCell.EdgeEnum.xlAllBorders) = FlexCell.LineStyleEnum.xlMedium

        End With
    End Sub

    ''' <summary>
    ''' Clears the row, then, for numC from 1 to CountC, writes holiday counts from
    ''' SCountSymItems(12). The same argument serves each term and the course total. Term cells are
    ''' written only when CountS is 0.
    ''' </summary>
    Private Sub FillHoliRow()

        With Me.fGrid
            .Range(RwHoliGr, ClFI, RwHoliGr, .Cols - 1).ClearText()
            If numC > 0 And numC <= CountC Then
                If CountS = 0 Then
                    Dim immm As Integer
                    For Imm As Integer = 1 To CountI
                        immm = Me.FirstColToImestr(Imm)
                        .Cell(RwHoliGr, immm + ClI_nWeeks).Text = myPlan.GYP(numC)(Imm).SCountSymItems(12)
                    Next
                End If
                .Cell(RwHoliGr, ClFC + ClI_nWeeks).Text = myPlan.GYP(numC).SCountSymItems(12)
            End If

        End With


    End Sub

    'СОЗДАНИЕ НЕВИДИМОЙ СТРОКИ
    Private Sub CreateNoneRow(ByVal R As Integer)
        ' Builds a thin spacer row at R. Each block's data cells, from ZET (MINOTIX) or total
        ' hours up to weeks, are merged into one cell.
        With Me.fGrid
            '-----Наименование------------
            .Range(R, Me.ClNum, R, Me.ClBlock).Merge()
            .Cell(R, ClNum).Text = ""
            .Row(R).Height = 7
            Dim colFI As Integer
            Dim Ch As Integer

            If AsZaoch Then
                Ch = Me.CountS
            Else
                Ch = Me.CountI
            End If
            ' Visits each term or session block and then the total at ClFC, as the other row
            ' builders do.
            For z As Integer = 1 To ch + 1
                If z < ch + 1 And AsZaoch Then
                    colFI = Me.FirstColToSes(z)
                Else
                    colFI = Me.FirstColToImestr(z)
                    If z = ch + 1 Then colFI = Me.ClFC
                End If

                .Range(R, colFI + If(MyPlan.Rup.flagForMINOTIX, ClI_nZET, ClI_nHItog), R, colFI + ClI_nWeeks).Merge()


            Next
        End With
    End Sub

    'ЗАПОЛНЕНИЕ ИТОГОВЫХ СТРОК
    Private Sub FillFooter()
        ' Totals are filled first, using the MINOTIX or the standard variant.
        If myPlan.RUP.flagForMINOTIX Then
            FillItogiForMINOTIX()
        Else
            FillItogi()
        End If

        ' Outside asAspFGT2022 this runs the discipline header, the control rows, then the
        ' RwPrPlan and IGA main rows. The asAspFGT2022 branch replaces the header and the RwPrPlan
        ' row with one main row per block.
        If Not myPlan.RUP.asAspFGT2022 Then
            FillDiscHeader()
            If myPlan.RUP.flagForMINOTIX Then
                FillRowsControlsForMINOTIX()
            Else
                FillRowControls()
            End If
            ' FillMainRow takes a grid row, an object type and a block code; 0 is passed for the
            ' block code here. Type 6 is the same object type FillIGARow selects.
            FillMainRow(RwPrPlan, 3, 0)
            FillMainRow(RwIGAGr, 6, 0)
        Else
            ' lstIdBlocks and lstRwBlocks are read by the same index, so they must be parallel and
            ' of equal length. Block ids not found in ПланыЦиклы are skipped.
            For i As Integer = 0 To lstIdBlocks.Count - 1
                Dim rBlock As ПланыЦиклыRow = myPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(lstIdBlocks(i))
                If rBlock IsNot Nothing Then
                    FillMainRow(lstRwBlocks(i), rBlock.ТипОбъекта, rBlock.Код)
                End If
            Next
            If myPlan.RUP.flagForMINOTIX Then
                FillRowsControlsForMINOTIX()
            Else
                FillRowControls()
            End If
            FillMainRow(RwIGAGr, 6, 0)
        End If

        ' The holidays row is refreshed last on both paths.
        FillHoliRow()
    End Sub

End Class
