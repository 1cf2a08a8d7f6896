' Builds or refreshes one block-level row of the pivot grid fGrid at index rFirst. The row is
' either a cycle taken from a DataRow or, when MyRow is Nothing, a summary row chosen by
' vTypeBlock. The routine runs in stages: it lays out and colors the row, writes ZET and hour
' totals pulled from myRUP.ModulPlan with per-course and per-term values, and then runs min/max
' checks that leave markers such as "{<>}" and "{>60ZET}" in cell tags. onlyFill skips the layout
' stage and reuses an existing row, while onlyZETNormFill skips the hour columns, percentages and
' autofit. rFirst is ByRef and is advanced by one at the end, so successive calls fill consecutive
' rows.
Imports System.Data.OleDb
Imports System.IO.StringReader
Imports Microsoft.Win32
Imports SOLBEFEN.[Global]


Partial Public Class CGDPivotTbl

#Region "Обобщенная процедура: Созадения и заполнения одной строки блока. Нужна для оптимизации."
    ''' <summary>
    ''' Any vTypeBlock other than TotalComponent, VBR, 1000 and 1001 reaches the Case Else branches
    ''' that read CLng(MyRow("Код")), so such calls must pass a DataRow. Those four summary types
    ''' are the ones that can run with MyRow = Nothing, and 1000 and 1001 get their own totals and
    ''' percentage columns.
    ''' </summary>
    Private Sub CreateAndFill_MainBlockRow(ByRef rFirst As Integer, ByVal MyRow As DataRow, ByVal vTypeBlock As Integer, _
                         Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)
        With fGrid
            Dim vFirstC As Integer, vLastC As Integer
            ' Both colors are looked up by block type. cBold goes to read-only computed cells,
            ' while cL goes to cell 1 of summary rows, column 14 and the per-term cells of summary
            ' rows.
            Dim cBold As System.Drawing.Color = ColorD(vTypeBlock)
            Dim cL As System.Drawing.Color = ColorL(vTypeBlock)
            Dim bRampM As Boolean = False 'Является ли строка факультативной

            If Not MyRow Is Nothing Then
                ' bRampM is True when ТипБлока is 2 or 3. It matters only in the OST >= 3.75
                ' branch, where it keeps column 7 locked and bold.
                bRampM = ((MyRow.Item("ТипБлока") = 2) Or (MyRow.Item("ТипБлока") = 3))
                Dim bFakul As Boolean = CBool(MyRow("Факультативы"))
            End If

            If Not onlyFill Then
                ' Setting the row count to rFirst + 1 makes row rFirst the last row of the grid,
                ' so this stage expects rows to be created in ascending order.
                .Rows = rFirst + 1
                .Range(rFirst, 1, rFirst, .Cols - 1).Borders(15) = 1
                'Формы контроля
                '#RBC - дистанционка
                .Range(rFirst, 4, rFirst, 6).Borders(15) = 1
                ' Control-form columns 4 to 6 get a highlight only for selected rows. Under OST 3
                ' these are data rows whose СтарыйКод is one of the three CNs codes, or the 1000
                ' summary row. Under OST 3.5 and above they are rows where Факультативы reads
                ' False and that are not Form4Tab (unless EduAsp, EduAssist or EduOrd_Int is set),
                ' or the 1001 summary row.
                If myRUP.OST = 3 Then
                    If Not MyRow Is Nothing Then
                        Dim oldCode As Object = GetValueIsDBNull(MyRow.Item("СтарыйКод"))
                        If CBool(oldCode = CNs.Экзамен) OrElse
                                CBool(oldCode = CNs.Дифференцированный_зачет) _
                                OrElse CBool(oldCode = CNs.Контрольная_работа_Зачет) Then
                            .Range(rFirst, 4, rFirst, 6).BackColor = cBold
                            .Range(rFirst, 4, rFirst, 6).Borders(192) = 1
                        End If
                    Else
                        If vTypeBlock = 1000 Then
                            .Range(rFirst, 4, rFirst, 6).BackColor = cBold
                            .Range(rFirst, 4, rFirst, 6).Borders(192) = 1
                        End If
                    End If
                ElseIf myRUP.OST >= 3.5 Then
                    If Not MyRow Is Nothing Then
                        If Not GetValueIsDBNull(MyRow.Item("Факультативы")) _
                            And (MyRow.Item("ТипОбъекта") <> TypeObject.Form4Tab Or (MyRow.Item("ТипОбъекта") = TypeObject.Form4Tab _
                                                And (myRUP.EduAsp Or myRUP.EduAssist Or myRUP.EduOrd_Int))) Then
                            .Range(rFirst, 4, rFirst, 6).BackColor = cBold
                            .Range(rFirst, 4, rFirst, 6).Borders(192) = 1
                        End If
                    Else
                        If vTypeBlock = 1001 Then
                            .Range(rFirst, 4, rFirst, 6).BackColor = cBold
                            .Range(rFirst, 4, rFirst, 6).Borders(192) = 1
                        End If
                    End If

                End If
                'Конец Формы контроля
                .Range(rFirst, 1, rFirst, .Cols - 1).Locked = True
                ' The row is locked as a whole just above; the branches below unlock only the
                ' input cells that each OST level allows the user to edit.
                .Cell(rFirst, 0).BackColor = cBold
                .Cell(rFirst, 1).BackColor = cL
                .Cell(rFirst, 1).WrapText = True
                If Not MyRow Is Nothing Then
                    ' Cell 1 keeps the cycle code in its Tag, while column 2 receives the same
                    ' code as visible text at the end of the routine.
                    .Cell(rFirst, 0).Text = MyRow("Идентификатор")
                    .Cell(rFirst, 1).Text = MyRow("Цикл")
                    .Cell(rFirst, 1).Tag = MyRow("Код")
                    .Cell(rFirst, 1).BackColor = cBold
                    ' Input cells are pale green and unlocked. Under OST 3, column 8 is always
                    ' editable and column 7 only when Факультативы reads False. Under OST 3.5,
                    ' columns 7, 8 and 15 are all editable.
                    If myRUP.OST = 3 Then
                        If Not GetValueIsDBNull(MyRow.Item("Факультативы")) Then
                            .Cell(rFirst, 7).BackColor = cPaleGreen
                            .Cell(rFirst, 7).Locked = False
                            .Cell(rFirst, 7).Border(15) = 1
                        End If
                        .Cell(rFirst, 8).BackColor = cPaleGreen
                        .Cell(rFirst, 8).Locked = False
                        .Cell(rFirst, 8).Border(15) = 1
                    ElseIf myRUP.OST = 3.5 Then
                        .Cell(rFirst, 7).BackColor = cPaleGreen
                        .Cell(rFirst, 7).Locked = False
                        .Cell(rFirst, 7).Border(15) = 1
                        .Cell(rFirst, 8).BackColor = cPaleGreen
                        .Cell(rFirst, 8).Locked = False
                        .Cell(rFirst, 8).Border(15) = 1
                        .Cell(rFirst, 15).BackColor = cPaleGreen
                        .Cell(rFirst, 15).Locked = False
                        .Cell(rFirst, 15).Border(15) = 1
                    ElseIf myRUP.OST >= 3.75 Then
                        .Cell(rFirst, 7).BackColor = cPaleGreen
                        .Cell(rFirst, 7).Locked = False
                        .Cell(rFirst, 7).Border(15) = 1
                        .Cell(rFirst, 8).BackColor = cPaleGreen
                        .Cell(rFirst, 8).Locked = False
                        .Cell(rFirst, 8).Border(15) = 1
                        ' With TypeViewSvod = 1, the maximum column 8 is locked and bold unless
                        ' the row is a Form4Tab with FlagVisibleMaxGIA or a facultative row with
                        ' FlagVisibleMaxFacul. Column 7 stays editable unless bRampM is set.
                        If myRUP.PlanParamRow.TypeViewSvod = 1 And _
                               Not ((MyRow.Item("ТипОбъекта") = TypeObject.Form4Tab _
                                                    And myRUP.PlanParamRow.FlagVisibleMaxGIA) _
                                                        Or (MyRow("Факультативы") And myRUP.PlanParamRow.FlagVisibleMaxFacul)) Then
                            If bRampM Then .Cell(rFirst, 7).BackColor = cBold
                            .Cell(rFirst, 7).Locked = bRampM
                            .Cell(rFirst, 8).BackColor = cBold
                            .Cell(rFirst, 8).Locked = True
                        End If
                        ' Column 15 holds the classroom-hours minimum, which is only used when
                        ' EduSPO_NPO is set, so it becomes editable only then.
                        If myPlan.RUP.EduSPO_NPO Then
                            .Cell(rFirst, 15).BackColor = cPaleGreen
                            .Cell(rFirst, 15).Locked = False
                            .Cell(rFirst, 15).Border(15) = 1
                        End If
                    End If

                Else
                    ' Тут цикл не выводится, тек.строка - это только заголовки блоков
                    .Cell(rFirst, 1).Text = If(myPlan.RUP.EduSPO3pp, "Итого по обязательной и вариативной частям", myPlan.RUP.MyWS.BlockByDefault(vTypeBlock, myPlan.RUP.MyPlanRow, myPlan.RUP.Settings.MagM3))
                    ' nFTD is True when any plan row or cycle is marked facultative. It decides
                    ' whether the caption is qualified as with or without facultatives.
                    Dim nFTD As Boolean = myRUP.PlanDS.ПланыСтроки.Select("Факультатив = 1").Length > 0 OrElse myRUP.PlanDS.ПланыЦиклы.Select("Факультативы = 1").Length > 0
                    If myRUP.EduSPO3pp AndAlso vTypeBlock = TypeBlock.TotalComponent Then
                        ' The Contains check keeps the suffix from being added when the caption
                        ' already mentions facultatives. An example is a BlockByDefault text that
                        ' already carries that word.
                        If nFTD AndAlso fGrid.Cell(rFirst, 1).Text.Contains("факультатив") = False Then
                            .Cell(rFirst, 1).Text += " (с факультативами)"
                        End If
                    End If
                    If myRUP.EduSPO_NPO AndAlso vTypeBlock = TypeBlock.VBR Then
                        If nFTD AndAlso fGrid.Cell(rFirst, 1).Text.Contains("факультатив") = False Then
                            .Cell(rFirst, 1).Text += " (без факультативов)"
                        End If
                    End If

                    ' Summary rows never take user input, so columns 7, 8 and 15 are painted as
                    ' computed cells rather than left pale green.
                    .Cell(rFirst, 1).BackColor = cBold
                    .Cell(rFirst, 7).BackColor = cBold
                    .Cell(rFirst, 8).BackColor = cBold
                    .Cell(rFirst, 7).Border(15) = 1
                    .Cell(rFirst, 8).Border(15) = 1
                    .Cell(rFirst, 15).BackColor = cBold
                    .Cell(rFirst, 15).Border(15) = 1
                End If
                ' Totals, SPO hour variants and UGU columns 9 to 21 are computed for every row.
                ' They are painted bold except column 14, which uses cL.
                .Cell(rFirst, 9).BackColor = cBold
                .Cell(rFirst, 9).Border(15) = 1
                .Cell(rFirst, 10).BackColor = cBold
                .Cell(rFirst, 10).Border(15) = 1
                .Cell(rFirst, 16).BackColor = cBold
                .Cell(rFirst, 16).Border(15) = 1
                .Cell(rFirst, 17).BackColor = cBold
                .Cell(rFirst, 17).Border(15) = 1
                .Cell(rFirst, 12).BackColor = cBold
                .Cell(rFirst, 12).Border(15) = 1
                .Cell(rFirst, 11).BackColor = cBold
                .Cell(rFirst, 11).Border(15) = 1
                .Cell(rFirst, 13).BackColor = cBold
                .Cell(rFirst, 13).Border(15) = 1
                .Cell(rFirst, 19).BackColor = cBold
                .Cell(rFirst, 19).Border(15) = 1
                .Cell(rFirst, 18).BackColor = cBold
                .Cell(rFirst, 18).Border(15) = 1
                .Cell(rFirst, 20).BackColor = cBold
                .Cell(rFirst, 20).Border(15) = 1
                .Cell(rFirst, 14).BackColor = cL
                .Cell(rFirst, 14).Border(15) = 1
                .Cell(rFirst, 21).BackColor = cBold
                .Cell(rFirst, 21).Border(15) = 1
                ' Each course occupies the column span from FirstCColToC3 to LastCColToC3. Only
                ' the first two cells after the span start are painted bold; the per-term cells
                ' get their colors later in the fill stage.
                For vC = 1 To myPlan.CountC
                    ' Задание цвета для 2-х строк (Проект, Проверить)
                    vFirstC = FirstCColToC3(vC)
                    vLastC = LastCColToC3(vC)
                    .Cell(rFirst, vFirstC + 1).BackColor = cBold
                    .Cell(rFirst, vFirstC + 2).BackColor = cBold
                    .Range(rFirst, vFirstC + 1, rFirst, vLastC).Borders(15) = 1
                    .Range(rFirst, vFirstC + 1, rFirst, vLastC).Borders(192) = 1
                Next

            End If

            '***  Часть для добавления данных  ***'
            Dim AudForItog As Single = 0
            Dim zetForItog As Single = 0
            ' zetForItog is the block total used only by the min/max checks further down. It is
            ' computed even when onlyZETNormFill skips writing the totals into the grid.
            Select Case vTypeBlock
                Case TypeBlock.TotalComponent
                    zetForItog = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(0, 0, False, False))
                Case TypeBlock.VBR
                    zetForItog = CSng(myRUP.ModulPlan.ZETFullItog(0, 0, False, False))
                Case 1000
                    zetForItog = CSng(myRUP.ModulPlan.ZETItogC123(0, 0, False))
                Case 1001
                    zetForItog = CSng(myRUP.ModulPlan.ZETItogC23(0, 0, False))
                Case Else
                    zetForItog = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), 0, 0, False, False))
            End Select
            ' Data rows take the block classroom hours by code. Summary rows take the full total,
            ' which includes facultatives only for TotalComponent.
            If myRUP.EduSPO3p3pp Then
                If Not MyRow Is Nothing Then
                    AudForItog = CSng(myRUP.ModulPlan.HoursBlockAud(CLng(MyRow("Код")), 0, 0, 0, False))
                Else
                    AudForItog = CSng(myRUP.ModulPlan.HoursAudFullItogWithFTD(0, 0, 0, vTypeBlock = TypeBlock.TotalComponent))
                End If
            End If

            ' Min and max texts are cleared so that a refresh with onlyFill never leaves stale
            ' limits when the check stage below writes nothing, for example column 8 under
            ' TypeViewSvod = 1.
            .Cell(rFirst, 8).Text = ""
            .Cell(rFirst, 7).Text = ""

            If Not MyRow Is Nothing Then
                ' Rows whose own code is one of the three control-form CNs codes, and the 1000
                ' summary row, are tagged "MainRow%"; other data rows get "MainRow". Other summary
                ' rows keep whatever tag cell 0 already had.
                Select Case MyRow("Код")
                    Case CNs.Экзамен, CNs.Дифференцированный_зачет, CNs.Контрольная_работа_Зачет
                        .Cell(rFirst, 0).Tag = "MainRow%"
                    Case Else
                        .Cell(rFirst, 0).Tag = "MainRow"
                End Select
            Else
                If vTypeBlock = 1000 Then
                    .Cell(rFirst, 0).Tag = "MainRow%"
                End If
            End If

            ' Дальше - все, что относится к типам часов (в т.ч. ЗЕТ)
            If Not onlyZETNormFill Then
                ' All value columns from 11 onward are blanked first. Cells that a branch below
                ' does not set, such as the UGU column for 1000 and 1001, therefore end up empty
                ' rather than stale.
                For vC = 11 To .Cols - 1
                    .Cell(rFirst, vC).Text = ""
                Next

                Dim sngZet As Single = 0
                Dim sngZetNat As Single = 0
                Dim sngZET_UGU As Single = 0

                ' For each block type, the third argument True selects the ZET part written to
                ' column 13, and the fourth argument True selects the UGU figure. UGU is queried
                ' only when flagUGU is set and never for 1000 or 1001.
                Select Case vTypeBlock
                    Case TypeBlock.TotalComponent
                        sngZet = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(0, 0, False, False))
                        sngZetNat = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(0, 0, True, False))
                        If myRUP.flagUGU Then
                            sngZET_UGU = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(0, 0, False, True))
                        End If
                    Case TypeBlock.VBR
                        sngZet = CSng(myRUP.ModulPlan.ZETFullItog(0, 0, False, False))
                        sngZetNat = CSng(myRUP.ModulPlan.ZETFullItog(0, 0, True, False))
                        If myRUP.flagUGU Then
                            sngZET_UGU = CSng(myRUP.ModulPlan.ZETFullItog(0, 0, False, True))
                        End If
                    Case 1000
                        sngZet = CSng(myRUP.ModulPlan.ZETItogC123(0, 0, False))
                        sngZetNat = CSng(myRUP.ModulPlan.ZETItogC123(0, 0, True))
                    Case 1001
                        sngZet = CSng(myRUP.ModulPlan.ZETItogC23(0, 0, False))
                        sngZetNat = CSng(myRUP.ModulPlan.ZETItogC23(0, 0, True))
                    Case Else
                        sngZet = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), 0, 0, False, False))
                        sngZetNat = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), 0, 0, True, False))
                        If myRUP.flagUGU Then
                            sngZET_UGU = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), 0, 0, False, True))
                        End If
                End Select

                SetSngValueInCell(.Cell(rFirst, 11), sngZet)
                ' Column 12 is the remainder of the total after the part in column 13. For
                ' example, a total of 240 with 180 in column 13 gives 60.
                SetSngValueInCell(.Cell(rFirst, 12), sngZet - sngZetNat)
                SetSngValueInCell(.Cell(rFirst, 13), sngZetNat)

                SetSngValueInCell(.Cell(rFirst, 21), sngZET_UGU)
                If myRUP.EduSPO3p3pp Then
                    Dim audOneFTD As Single = 0
                    ' Facultative hours are included in the SPO totals only for the TotalComponent
                    ' summary row.
                    Dim FTD As Boolean = vTypeBlock = TypeBlock.TotalComponent
                    If Not MyRow Is Nothing Then

                        ' GetVarSPO is read for indexes 1 to 4, which map in order to columns 9,
                        ' 10, 16 and 17.
                        SetSngValueInCell(.Cell(rFirst, 9), myRUP.ModulPlan.GetVarSPO(MyRow("Код"), 1))
                        SetSngValueInCell(.Cell(rFirst, 10), myRUP.ModulPlan.GetVarSPO(MyRow("Код"), 2))
                        SetSngValueInCell(.Cell(rFirst, 16), myRUP.ModulPlan.GetVarSPO(MyRow("Код"), 3)) ' ПрЗаоч
                        SetSngValueInCell(.Cell(rFirst, 17), myRUP.ModulPlan.GetVarSPO(MyRow("Код"), 4))
                        AudForItog = CSng(myRUP.ModulPlan.HoursBlockAud(CLng(MyRow("Код")), 0, 0, 0, False))
                        audOneFTD = CSng(myRUP.ModulPlan.HoursBlockAudPereatt(MyRow("Код")))
                    Else

                        ' The second argument, Not myRUP.EduSPO3p3pp, is always False inside this
                        ' If.
                        SetSngValueInCell(.Cell(rFirst, 9), myRUP.ModulPlan.GetTotalItogVarSPO(1, Not myRUP.EduSPO3p3pp, FTD))
                        SetSngValueInCell(.Cell(rFirst, 10), myRUP.ModulPlan.GetTotalItogVarSPO(2, Not myRUP.EduSPO3p3pp, FTD))
                        SetSngValueInCell(.Cell(rFirst, 16), myRUP.ModulPlan.GetTotalItogVarSPO(3, Not myRUP.EduSPO3p3pp, FTD))
                        SetSngValueInCell(.Cell(rFirst, 17), myRUP.ModulPlan.GetTotalItogVarSPO(4, Not myRUP.EduSPO3p3pp, FTD))
                        AudForItog = CSng(myRUP.ModulPlan.HoursAudFullItogWithFTD(0, 0, 0, FTD))
                        audOneFTD = CSng(myRUP.ModulPlan.HoursAudPereattFullItogWithFTD(True))
                    End If
                    SetSngValueInCell(.Cell(rFirst, 18), AudForItog)
                    ' Column 19 is the classroom total minus the part in column 20. For example,
                    ' 1000 and 120 give 880. AudForItog is set only under EduSPO3p3pp, so outside
                    ' it stays 0 for the classroom-minimum check below.
                    SetSngValueInCell(.Cell(rFirst, 19), AudForItog - audOneFTD)
                    SetSngValueInCell(.Cell(rFirst, 20), audOneFTD)
                End If
                ' Per-course pass: each course gets its total in the first cell after its span
                ' start, then each term gets its own value.
                For vC = 1 To myPlan.CountC
                    '##VC - чтобы была возможность пересчитать таблицы

                    vFirstC = FirstCColToC3(vC)
                    vLastC = LastCColToC3(vC)

                    Dim sngTag As Single = 0
                    Select Case vTypeBlock
                        Case TypeBlock.TotalComponent
                            sngTag = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(vC, 0, False, False))
                        Case TypeBlock.VBR
                            sngTag = CSng(myRUP.ModulPlan.ZETFullItog(vC, 0, False, False))
                        Case 1000
                            sngTag = CSng(myRUP.ModulPlan.ZETItogC123(vC, 0, False))
                        Case 1001
                            sngTag = CSng(myRUP.ModulPlan.ZETItogC23(vC, 0, False))
                        Case Else
                            sngTag = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), vC, 0, False, False))
                    End Select
                    SetSngValueInCell(.Cell(rFirst, vFirstC + 1), sngTag)

                    ' The "{>60ZET}" tag marks a nonzero course total that differs from 60, but
                    ' only for vTypeBlock 0 rows when Title.FormType is 1. For example, 58 is
                    ' tagged while 0 and 60 are not.
                    .Cell(rFirst, vFirstC + 1).Tag = If(sngTag > 0 And sngTag <> 60 And vTypeBlock = 0 And myRUP.Title.FormType = 1, "{>60ZET}", "")

                    For i_CE = 1 To myPlan.CountI
                        Dim vFirstI As Integer = FirstIColToC3(vC, i_CE)
                        Dim vLastI As Integer = LastIColToC3(vC, i_CE)

                        sngTag = 0
                        ' With myRUP.CountI above 1, each term column gets its own value.
                        ' Otherwise every term column repeats the course total, fetched with term
                        ' index 0.
                        If (myRUP.CountI > 1) Then
                            Select Case vTypeBlock
                                Case TypeBlock.TotalComponent
                                    sngTag = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(vC, i_CE, False, False))
                                Case TypeBlock.VBR
                                    sngTag = CSng(myRUP.ModulPlan.ZETFullItog(vC, i_CE, False, False))
                                Case 1000
                                    sngTag = CSng(myRUP.ModulPlan.ZETItogC123(vC, i_CE, False))
                                Case 1001
                                    sngTag = CSng(myRUP.ModulPlan.ZETItogC23(vC, i_CE, False))
                                Case Else
                                    sngTag = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), vC, i_CE, False, False))
                            End Select
                        Else
                            Select Case vTypeBlock
                                Case TypeBlock.TotalComponent

                                    sngTag = CSng(myRUP.ModulPlan.ZETFullItogWithFTD(vC, 0, False, False))
                                Case TypeBlock.VBR

                                    sngTag = CSng(myRUP.ModulPlan.ZETFullItog(vC, 0, False, False))
                                Case 1000
                                    sngTag = CSng(myRUP.ModulPlan.ZETItogC123(vC, 0, False))
                                Case 1001
                                    sngTag = CSng(myRUP.ModulPlan.ZETItogC23(vC, 0, False))
                                Case Else
                                    sngTag = CSng(myRUP.ModulPlan.ZETBlockItog(CLng(MyRow("Код")), vC, 0, False, False))
                            End Select
                        End If
                        SetSngValueInCell(.Cell(rFirst, vFirstI + 0), sngTag)
                        ' Only the VBR, TotalComponent and 1000 summary rows color the term cells
                        ' with cL. Data rows and 1001 keep their existing background.
                        Select Case vTypeBlock
                            Case TypeBlock.VBR, TypeBlock.TotalComponent, 1000
                                .Cell(rFirst, vFirstI + 0).BackColor = cL
                                .Cell(rFirst, vFirstI + 1).BackColor = cL
                        End Select
                    Next
                Next

            End If
            '***  Часть для проверки  ***' ... мин/макс/...
            If Not MyRow Is Nothing Then
                'zet.Min
                SetSngValueInCell(.Cell(rFirst, 7), CSng(Main.GetValueIsDBNull(MyRow("ЗЕТмин"))))
                ' The maximum is shown and enforced when TypeViewSvod is 0, for Form4Tab rows with
                ' FlagVisibleMaxGIA, or for facultative rows with FlagVisibleMaxFacul. Otherwise
                ' only falling below ЗЕТмин marks column 11.
                If myRUP.PlanParamRow.TypeViewSvod = 0 Or _
                                    (MyRow.Item("ТипОбъекта") = TypeObject.Form4Tab And myRUP.PlanParamRow.FlagVisibleMaxGIA) Or _
                                    (MyRow("Факультативы") And myRUP.PlanParamRow.FlagVisibleMaxFacul) Then
                    'zet.Max
                    SetSngValueInCell(.Cell(rFirst, 8), CSng(Main.GetValueIsDBNull(MyRow("ЗЕТмакс"))))
                    ' Example: with ЗЕТмин 10 and ЗЕТмакс 20, a total of 25 or 8 sets "{<>}",
                    ' while 15 clears the tag.
                    .Cell(rFirst, 11).Tag = If(CBool(zetForItog > Main.GetValueIsDBNull(MyRow("ЗЕТмакс")) Or
                                                     zetForItog < Main.GetValueIsDBNull(MyRow("ЗЕТмин"))), "{<>}", "")

                Else
                    .Cell(rFirst, 11).Tag = If(CBool(zetForItog < Main.GetValueIsDBNull(MyRow("ЗЕТмин"))), "{<>}", "")

                End If
                'aud.min
                If myRUP.EduSPO_NPO Then
                    ' Under EduSPO_NPO the column 11 tag is rewritten with a minimum-only test,
                    ' replacing any range test just made. Column 18 is flagged when classroom
                    ' hours fall below АудМин.
                    SetSngValueInCell(.Cell(rFirst, 15), CSng(Main.GetValueIsDBNull(MyRow("АудМин"))))
                    .Cell(rFirst, 11).Tag = If(CBool(zetForItog < Main.GetValueIsDBNull(MyRow("ЗЕТмин"))), "{<>}", "")
                    .Cell(rFirst, 18).Tag = If(CBool(AudForItog < Main.GetValueIsDBNull(MyRow("АудМин"))), "{<>}", "")

                End If

            Else
                ' Проверки для блока
                Dim zetMin As Single = CSng(myRUP.ModulPlan.ZET_MIN(vTypeBlock))
                Dim zetMax As Single = CSng(myRUP.ModulPlan.ZET_MAX(vTypeBlock))
                ' Summary rows take their limits from ZET_MIN and ZET_MAX by block type. The
                ' minimum is always written, and the maximum only when TypeViewSvod is 0.
                If myRUP.PlanParamRow.TypeViewSvod = 0 Then
                    SetSngValueInCell(.Cell(rFirst, 8), zetMax)
                End If

                SetSngValueInCell(.Cell(rFirst, 7), zetMin)
                If myRUP.EduSPO_NPO Then
                    Dim audMin As Single = CSng(myRUP.ModulPlan.AUD_MIN(vTypeBlock))
                    SetSngValueInCell(.Cell(rFirst, 15), audMin)
                    .Cell(rFirst, 11).Tag = If(zetForItog < zetMin, "{<>}", "")
                    .Cell(rFirst, 18).Tag = If(AudForItog < audMin, "{<>}", "")

                ElseIf myRUP.PlanParamRow.TypeViewSvod = 0 Then
                    ' Under asAspFGT2022 the TotalComponent row is not range-checked. There, and
                    ' whenever TypeViewSvod is not 0 outside EduSPO_NPO, the column 11 tag is left
                    ' as it was.
                    If Not myRUP.asAspFGT2022 OrElse vTypeBlock <> TypeBlock.TotalComponent Then
                        .Cell(rFirst, 11).Tag = If(zetForItog > zetMax Or zetForItog < zetMin, "{<>}", "")
                    End If
                End If
            End If

            If Not onlyZETNormFill Then
                ' This font is set even when layout was skipped, so percentage texts written below
                ' share one look.
                .Range(rFirst, 4, rFirst, 6).Font = New System.Drawing.Font("Arial", 9)
                ' Percentages in columns 4 to 6 are filled only for vTypeBlock 1 data rows that
                ' pass the same facultative and Form4Tab filter used for highlighting. The row
                ' also needs Физкультура to read False and, under OST 3, СтарыйКод other than 5.
                If (vTypeBlock = 1) And Not (MyRow Is Nothing) Then
                    If Not GetValueIsDBNull(MyRow.Item("Факультативы")) And (MyRow.Item("ТипОбъекта") <> TypeObject.Form4Tab Or (MyRow.Item("ТипОбъекта") = TypeObject.Form4Tab _
                                                And (myRUP.EduAsp Or myRUP.EduAssist Or myRUP.EduOrd_Int))) _
                        And Not GetValueIsDBNull(MyRow.Item("Физкультура")) And ((myRUP.OST = 3 And GetValueIsDBNull(MyRow.Item("СтарыйКод")) <> 5) Or myRUP.OST > 3) Then
                        .Cell(rFirst, 4).Text = CStr(myRUP.ModulPlan.PercentByBorV(MyRow("Код"), 2)) & "%"

                        .Cell(rFirst, 5).Text = CStr(myRUP.ModulPlan.PercentByBorV(MyRow("Код"), 3)) & "%"
                        .Cell(rFirst, 6).Text = CStr(myRUP.ModulPlan.PercentByDV(MyRow("Код"))) & "%"
                    End If
                End If

                ' The 1000 and 1001 summary rows pass their block type in place of a cycle code to
                ' get aggregate percentages.
                If (vTypeBlock = 1000) Then
                    .Cell(rFirst, 4).Text = CStr(myRUP.ModulPlan.PercentByBorV(1000, 2)) & "%"

                    .Cell(rFirst, 5).Text = CStr(myRUP.ModulPlan.PercentByBorV(1000, 3)) & "%"
                    .Cell(rFirst, 6).Text = CStr(myRUP.ModulPlan.PercentByDV(1000)) & "%"
                End If
                If (vTypeBlock = 1001) Then
                    .Cell(rFirst, 4).Text = CStr(myRUP.ModulPlan.PercentByBorV(1001, 2)) & "%"

                    .Cell(rFirst, 5).Text = CStr(myRUP.ModulPlan.PercentByBorV(1001, 3)) & "%"
                    .Cell(rFirst, 6).Text = CStr(myRUP.ModulPlan.PercentByDV(1001)) & "%"
                End If

                ' Column 2 carries the cycle code for data rows and the block type number for
                ' summary rows.
                If Not MyRow Is Nothing Then
                    .Cell(rFirst, 2).Text = MyRow("Код")
                Else
                    .Cell(rFirst, 2).Text = vTypeBlock
                End If
                ' Autofit runs after all texts are written, including a possibly wrapped cycle
                ' name in cell 1.
                .Row(rFirst).AutoFit()
            End If

            ' Advancing the ByRef counter lets the caller place the next block row directly below
            ' this one.
            rFirst += 1
        End With 'FlexCell.Grid

    End Sub
#End Region

End Class
