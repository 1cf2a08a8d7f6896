' Builds the consolidated plan printout from the plan grid and can export it to a file.
' PrintPlanSvod fills the page header and footer, then changes every view in GridColl for
' printing: column visibility, column order, widths, indents and format conditions. It then
' creates the print document from TabPlan.GridControlPlan and, depending on CopyT, exports it to
' XLSX or PDF. A Finally block puts the screen layout back, resets the shared Constants flags and
' ends the data-update brackets opened on MainGrid and MainGridFooter. Changes and restores come
' in pairs, so each adjustment made before printing must have its inverse in that Finally block.
Imports System.Data.SqlClient
Imports DevExpress.Spreadsheet
Imports SOLBEFEN.DB
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraPrinting
Imports ELTARIO_UPVO.Functions
Imports DRANOLOR
Imports DevExpress.Office.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Frames
Imports DevExpress.Office.Drawing


Partial Public Class CGDPlanModule

    ''' <summary>
    ''' CopyT picks the output: 1 exports XLSX, 2 exports PDF, and any other value only builds the
    ''' document with no file written here. fileSheetName is passed through Main.CorPath to form the
    ''' target path.
    ''' </summary>
    Public Sub PrintPlanSvod(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")


        With fRUP


            ' The printable link comes from Main and is filled in below; its header and footer are
            ' set before any grid changes.
            Dim pcomp = Main.GetPrintableComponentLink()

            Dim RupInfo As String = "ПланСвод " & fRUP.RUPInfoForPrint(True, False)
            Dim DataAndTimePrint As String = "Дата и время: [Дата печати] [Время печати]"

            With CType(pcomp.PageHeaderFooter, PageHeaderFooter)
                ' Header and footer are always filled first and then emptied only when
                ' HideHeaderFooter is set, so that setting wins over whatever FillPageHeaderFooter
                ' added.
                Main.FillPageHeaderFooter(CType(pcomp.PageHeaderFooter, PageHeaderFooter), fRUP, CopyT, RupInfo, DataAndTimePrint, "")
                If fRUP.Settings.Print.HideHeaderFooter Then
                    .Header.Content.Clear()
                    .Footer.Content.Clear()

                End If
            End With

            ' bPrintPlan stays True for the whole print and is reset only in the outer Finally, so
            ' other code can tell that a print layout is active.
            Constants.bPrintPlan = True

            Dim MainBandPanelColor As Color
            Dim SubBandPanelColor As Color
            Dim MainGroupRowStyleAppearanceColor As Color
            Dim MainGroupFooterStyleAppearanceColor As Color

            ' For XLSX export the first view's print colours are saved and then set to white, so
            ' the spreadsheet gets plain cells; the inner Finally around the export puts them
            ' back.
            If CopyT = 1 Then
                Constants.bToExcel = True
                MainBandPanelColor = CType(GridColl(1), BandedGridView).AppearancePrint.BandPanel.BackColor
                SubBandPanelColor = CType(GridColl(1), GridView).AppearancePrint.HeaderPanel.BackColor
                MainGroupRowStyleAppearanceColor = CType(GridColl(1), GridView).AppearancePrint.GroupRow.BackColor
                MainGroupFooterStyleAppearanceColor = CType(GridColl(1), GridView).AppearancePrint.GroupFooter.BackColor

                CType(GridColl(1), BandedGridView).AppearancePrint.BandPanel.BackColor = Color.White
                CType(GridColl(1), BandedGridView).AppearancePrint.HeaderPanel.BackColor = Color.White
                CType(GridColl(1), BandedGridView).AppearancePrint.GroupRow.BackColor = Color.White
                CType(GridColl(1), BandedGridView).AppearancePrint.GroupFooter.BackColor = Color.White

            End If


            ' These data-update brackets stay open during all the layout work and are closed at
            ' the end of the outer Finally, after the views are restored.
            MainGridFooter.BeginDataUpdate()
            MainGrid.BeginDataUpdate()


            'Обновляем шапку таблицы
            SetWeeksInHeader()

            Dim flagAdapt As Boolean
            ' Adaptation columns are shown in print if at least one plan row has Адаптационная
            ' true; the same flag later decides how the IsSelect width is reverted.
            If (.PlanDS.ПланыСтроки.Select("Адаптационная=true").Length > 0) Then
                flagAdapt = True
            Else
                flagAdapt = False
            End If


            For Each grv As GridView In GridColl

                grv.OptionsPrint.ExpandAllDetails = fRUP.Settings.Print.Plan_ExpandAllDetails
                grv.BeginUpdate()

                ' Format conditions are dropped for printing and rebuilt by
                ' AddFormatConditionsInGrid during restoration.
                grv.FormatConditions.Clear()


                If flagAdapt Then
                    ' Tag 1 marks the top banded view, the only one cast to BandedGridView; the
                    ' other views use Tag 2 to 4 as their nesting level.
                    If grv.Tag = 1 Then
                        CType(grv, BandedGridView).Bands("grAdaptBand").Visible = True
                    End If
                    grv.Columns("TypeImgAdaptOnline").Visible = True
                    grv.Columns("TypeImgAdaptOnline").VisibleIndex = 0
                End If

                ' Indent is removed for print and set back to 9 afterwards.
                grv.LevelIndent = 0


                'Делаем столбец Name  увеличеной ширины - в зависимости от уровня
                If grv.Tag > 1 Then
                    ' Width changes here must be mirrored exactly in the Finally block, or widths
                    ' drift with each print. For example, a level-3 view without adaptation gets
                    ' IsSelect minus standart plus print and Name plus lev3.
                    grv.Columns("IsSelect").Width -= Delta.standart
                    If Not flagAdapt Then
                        grv.Columns("IsSelect").Width += Delta.print
                    End If

                    Select Case grv.Tag
                        Case 2
                            grv.Columns("Name").Width += Delta.lev2
                        Case 3
                            grv.Columns("Name").Width += Delta.lev3
                        Case 4
                            grv.Columns("Name").Width += Delta.lev4
                            grv.Columns("TypeImgAdaptOnline").Width += Delta.print
                    End Select



                End If


                ' VIdx is a cursor for the next visible position. It starts at Name's index and
                ' then takes the index of each visible control-type column in collection order.
                ' Each placed column takes VIdx and then moves it on by one.
                Dim VIdx As Integer = grv.Columns("Name").VisibleIndex
                For Each ctrlType As CControlType In .Plan.ControlsColl
                    If grv.Columns(ctrlType.ExtShortName).Visible Then
                        VIdx = grv.Columns(ctrlType.ExtShortName).VisibleIndex
                    End If
                Next
                grv.Columns("HinZET").Visible = False

                ' Worked example: Name at 2 with no control columns visible gives VIdx 3. With ZE
                ' and without flagUGU that yields ZETExp 3, ZETFact 4, HoursItogo 5, HPlanItogo 6,
                ' HPlanAud 7, HPlanAudN 8 and HPlanSRS 9.
                VIdx += 1


                If Not fRUP.IsWithoutZE Then
                    grv.Columns("ZETExp").Visible = True
                    grv.Columns("ZETExp").VisibleIndex = VIdx
                    VIdx += 1
                    grv.Columns("ZETFact").Visible = True
                    grv.Columns("ZETFact").VisibleIndex = VIdx
                    VIdx += 1
                End If

                If fRUP.flagUGU Then
                    grv.Columns("ETFact").Visible = True
                    grv.Columns("ETFact").VisibleIndex = VIdx
                    VIdx += 1
                End If

                grv.Columns("HoursItogo").Visible = True
                grv.Columns("HoursItogo").VisibleIndex = VIdx


                VIdx += 1
                grv.Columns("HPlanItogo").Visible = True
                grv.Columns("HPlanItogo").VisibleIndex = VIdx

                VIdx += 1
                grv.Columns("HPlanAud").Visible = True
                grv.Columns("HPlanAud").VisibleIndex = VIdx

                grv.Columns("HPlanAudPercent").Visible = False
                VIdx += 1
                grv.Columns("HPlanAudN").Visible = True
                grv.Columns("HPlanAudN").VisibleIndex = VIdx

                For Each col As CColumn In fModPlan.ColumnsVZColl
                    ' Main columns are hidden except IDs 107 and 108, which keep their current
                    ' visibility; ID 103 also hides its matching percent column.
                    If col.IsMain And (col.ID <> 108) And (col.ID <> 107) Then
                        grv.Columns("HPlan" & col.Name).Visible = False
                        If col.ID = 103 Then grv.Columns("HPlanPercent" & col.Name).Visible = False
                    End If
                Next

                VIdx += 1
                grv.Columns("HPlanSRS").Visible = True
                grv.Columns("HPlanSRS").VisibleIndex = VIdx



                VIdx += 1


                ' HPlanEx takes a slot only when AllowPAtt is set; otherwise HPlanPrPreparing
                ' takes the same index. Continuing the example, that is 10 with AllowPAtt and 10
                ' without it, VIdx being 11 or 10 at that point.
                If fModPlan.RUP.Settings.AllowPAtt Then
                    grv.Columns("HPlanEx").Visible = True
                    grv.Columns("HPlanEx").VisibleIndex = VIdx

                    VIdx += 1
                End If

                'updated 27.05.2010
                grv.Columns("HPlanInter").Visible = False
                grv.Columns("HPlanDist").Visible = False

                ' HPlanPrPreparing does not advance VIdx; the checks that follow may move the
                ' cursor instead.
                grv.Columns("HPlanPrPreparing").Visible = True
                grv.Columns("HPlanPrPreparing").VisibleIndex = VIdx

                ' Each of these checks moves VIdx to an already-visible column's index, so the
                ' course and semester columns added next follow the last column matched, in this
                ' check order.
                For Each ctrlType As CControlType In fRUP.Plan.ControlsColl
                    If grv.Columns.Item(ctrlType.ExtShortName & "P").Visible Then
                        VIdx = grv.Columns.Item(ctrlType.ExtShortName & "P").VisibleIndex
                    End If
                Next

                If Not fRUP.IsWithoutZE Then
                    If grv.Columns("ZETPereatt").Visible Then
                        VIdx = grv.Columns("ZETPereatt").VisibleIndex
                    End If
                End If


                If grv.Columns("HoursPereatt").Visible Then
                    VIdx = grv.Columns("HoursPereatt").VisibleIndex
                End If

                If fRUP.EduSPO_NPO Then
                    If grv.Columns("HoursAudNPereatt").Visible Then
                        VIdx = grv.Columns("HoursAudNPereatt").VisibleIndex
                    End If
                End If

                If Not fRUP.IsWithoutZE Then
                    If grv.Columns("ZETOstIzuch").Visible Then
                        VIdx = grv.Columns("ZETOstIzuch").VisibleIndex
                    End If
                End If

                If grv.Columns("HoursOstIzuch").Visible Then
                    VIdx = grv.Columns("HoursOstIzuch").VisibleIndex
                End If

                If fRUP.EduSPO_NPO Then
                    If grv.Columns("HoursAudNOstIzuch").Visible Then
                        VIdx = grv.Columns("HoursAudNOstIzuch").VisibleIndex
                    End If
                End If


                If fRUP.EduSPO_NPO Then
                    If grv.Columns("VarMaxBase").Visible Then
                        VIdx = grv.Columns("VarMaxBase").VisibleIndex
                    End If

                    If grv.Columns("VarMaxVar").Visible Then
                        VIdx = grv.Columns("VarMaxVar").VisibleIndex
                    End If

                    If grv.Columns("VarAudBase").Visible Then
                        VIdx = grv.Columns("VarAudBase").VisibleIndex
                    End If

                    If grv.Columns("VarAudVar").Visible Then
                        VIdx = grv.Columns("VarAudVar").VisibleIndex
                    End If
                End If


                ' Course and semester columns are laid out per course jj from 1 to CountC, and
                ' HideCourse(jj) sets the starting visibility.
                Dim flagV As Boolean = True
                For jj = 1 To fRUP.CountC
                    flagV = Not (fRUP.Settings.HideCourse(jj))
                    ' When VisInfoOnCourses is set, one total column per course is shown, ZET_C or
                    ' ЧасовИтого_C depending on IsWithoutZE, plus ET_C under flagUGU. The
                    ' per-semester totals below are then hidden by the And Not VisInfoOnCourses
                    ' terms.
                    If VisInfoOnCourses Then
                        If fRUP.IsWithoutZE Then
                            grv.Columns("ЧасовИтого_C" & jj).Visible = flagV
                            If flagV Then
                                VIdx += 1
                                grv.Columns("ЧасовИтого_C" & jj).VisibleIndex = VIdx
                            End If

                        Else
                            grv.Columns("ZET_C" & jj).Visible = flagV
                            If flagV Then
                                VIdx += 1
                                grv.Columns("ZET_C" & jj).VisibleIndex = VIdx
                            End If

                        End If


                        If fRUP.flagUGU Then
                            grv.Columns("ET_C" & jj).Visible = flagV
                            If flagV Then
                                VIdx += 1
                                grv.Columns("ET_C" & jj).VisibleIndex = VIdx
                            End If

                        End If

                        ' Detailed per-course hour columns never appear in the summary print.
                        For Each col As CColumn In fRUP.ModulPlan.ColumnsVZColl
                            grv.Columns(col.Name & "_C" & jj).Visible = False
                        Next
                    End If


                    For semN = 1 To fRUP.CountI
                        ' flagV is reset from HideCourse for each semester, so a hidden period
                        ' from the previous iteration does not carry over.
                        flagV = Not (fRUP.Settings.HideCourse(jj))
                        ' With SaveParam on, a semester is also hidden when СкрытьПериод has a row
                        ' of Тип 1 for this plan and this period number. For example, CountI 2,
                        ' course 3 and semester 2 give number 6.
                        If (fRUP.Settings.SaveParam And .PlanDS.СкрытьПериод.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and Номер=" & ((jj - 1) * fModPlan.CountI + semN) & " and Тип=" & 1).Length > 0) Then
                            flagV = False
                        End If


                        If fRUP.IsWithoutZE Then
                            ' Column suffixes use the running semester number (jj - 1) * CountI +
                            ' semN. With CountI 2, course 2 semester 1 gives ЧасовИтого3.
                            grv.Columns("ЧасовИтого" & ((jj - 1) * fRUP.CountI + semN)).Visible = flagV And Not VisInfoOnCourses
                            If flagV And Not VisInfoOnCourses Then
                                VIdx += 1
                                grv.Columns("ЧасовИтого" & ((jj - 1) * fRUP.CountI + semN)).VisibleIndex = VIdx
                            End If

                        Else
                            grv.Columns("ZET" & ((jj - 1) * fRUP.CountI + semN)).Visible = flagV And Not VisInfoOnCourses
                            If flagV And Not VisInfoOnCourses Then
                                VIdx += 1
                                grv.Columns("ZET" & ((jj - 1) * fRUP.CountI + semN)).VisibleIndex = VIdx
                            End If
                        End If

                        If fRUP.flagUGU Then
                            grv.Columns("ET" & ((jj - 1) * fRUP.CountI + semN)).Visible = flagV And Not VisInfoOnCourses
                            If flagV And Not VisInfoOnCourses Then
                                VIdx += 1
                                grv.Columns("ET" & ((jj - 1) * fRUP.CountI + semN)).VisibleIndex = VIdx
                            End If

                        End If


                        For Each col As CColumn In fRUP.ModulPlan.ColumnsVZColl
                            ' When IsWithoutZE is set, the column with ID 1000 is skipped, so its
                            ' per-semester columns keep their current visibility.
                            If Not (fRUP.IsWithoutZE = True And col.ID = 1000) Then

                                grv.Columns(col.Name & ((jj - 1) * fRUP.CountI + semN)).Visible = False

                                If col.HasInter Then
                                    grv.Columns(col.Name & "Inter" & ((jj - 1) * fRUP.CountI + semN)).Visible = False
                                End If

                                If col.HasDistH Then
                                    grv.Columns(col.Name & "Dist" & ((jj - 1) * fRUP.CountI + semN)).Visible = False
                                End If

                                If col.HasPrPreparing Then
                                    grv.Columns(col.Name & "PrPreparing" & ((jj - 1) * fRUP.CountI + semN)).Visible = False
                                End If

                            End If

                        Next

                        ' The _S columns use their own numbering, (jj - 1) * CountS + semA, and
                        ' are all hidden together with their Inter, Dist, PrPreparing and Control
                        ' variants.
                        For semA = 1 To fRUP.CountS
                            For Each col As CColumn In fRUP.ModulPlan.ColumnsVZColl
                                grv.Columns(col.Name & "_S" & ((jj - 1) * fRUP.CountS + semA)).Visible = False

                                If col.HasInter Then
                                    grv.Columns(col.Name & "Inter_S" & ((jj - 1) * fRUP.CountS + semA)).Visible = False
                                End If

                                If col.HasDistH Then
                                    grv.Columns(col.Name & "Dist_S" & ((jj - 1) * fRUP.CountS + semA)).Visible = False
                                End If

                                If col.HasPrPreparing Then
                                    grv.Columns(col.Name & "PrPreparing_S" & ((jj - 1) * fRUP.CountS + semA)).Visible = False
                                End If

                            Next
                            grv.Columns("Control_S" & ((jj - 1) * fRUP.CountS + semA)).Visible = False
                        Next

                    Next

                Next jj

                ' Department columns go at the very end of the visible order unless
                ' PlanSvod_HideKaf is set.
                If Not fRUP.Settings.Print.PlanSvod_HideKaf Then
                    VIdx += 1
                    grv.Columns("Kaf").Visible = True
                    grv.Columns("Kaf").VisibleIndex = VIdx
                    VIdx += 1
                    grv.Columns("KafName").Visible = True
                    grv.Columns("KafName").VisibleIndex = VIdx
                Else
                    grv.Columns("Kaf").Visible = False
                    grv.Columns("KafName").Visible = False
                End If

                grv.Columns("Cmpt").Visible = False

                ' Bands are processed after all column visibility is final, so ChangeVisibleBand
                ' sees the print set of columns.
                If grv.Tag = 1 Then
                    For Each Bnd As GridBand In CType(grv, BandedGridView).Bands
                        ChangeVisibleBand(Bnd)
                    Next
                End If

                grv.OptionsPrint.UsePrintStyles = True

                grv.EndUpdate()

            Next

            FMainGrid.OptionsPrint.PrintFooter = fRUP.Settings.Print.Plan_PrintFooter

            ' CreateDocument runs only after every view has been changed, so the document captures
            ' the print layout.
            pcomp.Component = TabPlan.GridControlPlan
            pcomp.Landscape = True
            pcomp.CreateDocument()

            ' Printed output is scaled to 0.7; the XLSX export keeps scale 1.
            If CopyT <> 1 Then
                pcomp.PrintingSystem.Document.ScaleFactor = 0.7
            Else
                pcomp.PrintingSystem.Document.ScaleFactor = 1
            End If

            Try
            If CopyT = 1 Then
                Dim xlsxOptions As XlsxExportOptions = New DevExpress.XtraPrinting.XlsxExportOptions()
                ' The whole grid goes to one XLSX file, with cells exported as text.
                xlsxOptions.ExportMode = XlsxExportMode.SingleFile
                xlsxOptions.TextExportMode = TextExportMode.Text
                Try
                pcomp.ExportToXlsx(Main.CorPath(fileSheetName), xlsxOptions)

                Finally
                ' These colours are restored even if the XLSX export throws, using the values
                ' saved before the whites were applied.
                CType(GridColl(1), BandedGridView).AppearancePrint.BandPanel.BackColor = MainBandPanelColor
                CType(GridColl(1), BandedGridView).AppearancePrint.HeaderPanel.BackColor = SubBandPanelColor
                CType(GridColl(1), BandedGridView).AppearancePrint.GroupRow.BackColor = MainGroupRowStyleAppearanceColor
                CType(GridColl(1), BandedGridView).AppearancePrint.GroupFooter.BackColor = MainGroupFooterStyleAppearanceColor
                End Try
            ElseIf CopyT = 2 Then
                pcomp.ExportToPdf(Main.CorPath(fileSheetName))

            End If

            Finally
            ' The outer Finally returns the grid to its screen state on every path, including a
            ' failed export. ChangeVisibleColumnsInGrid is called before the per-view reversal
            ' below.
            ChangeVisibleColumnsInGrid("", True)

            For Each grv As GridView In GridColl
                grv.BeginUpdate()

                If grv.Tag = 1 Then
                    CType(grv, BandedGridView).Bands("grAdaptBand").Visible = False
                End If

                grv.Columns("TypeImgAdaptOnline").Visible = False
                ' The adaptation column goes back to a fixed width of 17 rather than being
                ' reversed, which also undoes the level-4 widening by Delta.print.
                grv.Columns("TypeImgAdaptOnline").Width = 17

                If grv.Tag > 1 Then
                    ' This is the exact inverse of the print-time IsSelect adjustment and depends
                    ' on the same flagAdapt value.
                    grv.Columns("IsSelect").Width += Delta.standart
                    If Not flagAdapt Then
                        grv.Columns("IsSelect").Width -= Delta.print
                    End If


                    Select Case grv.Tag
                        Case 2
                            grv.Columns("Name").Width -= Delta.lev2
                        Case 3
                            grv.Columns("Name").Width -= Delta.lev3
                        Case 4
                            grv.Columns("Name").Width -= Delta.lev4
                    End Select



                End If


                ' Indent and format conditions are restored in this order for every view.
                grv.LevelIndent = 9
                AddFormatConditionsInGrid(grv)


                grv.DetailHeight = Integer.MaxValue
                grv.EndUpdate()
            Next grv


            ' Both flags are cleared together, including bToExcel, which is set only for XLSX
            ' export.
            Constants.bPrintPlan = False
            Constants.bToExcel = False

            ' The data updates end in reverse order of how they began, and the group summaries are
            ' refreshed once the restored layout is active.
            MainGrid.EndDataUpdate()
            MainGridFooter.EndDataUpdate()

            MainGrid.UpdateGroupSummary()
            End Try


        End With


    End Sub

End Class
