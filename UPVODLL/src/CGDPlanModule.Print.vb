' Prepares the plan grids for a single print run, builds the printable document, sends it to
' preview, the default printer, an Excel file or a PDF, and then returns the grids to their screen
' layout. Print reads its options from fRUP.Settings.Print and its data from fRUP.PlanDS. It hides
' hour columns and bands that have no values, widens or narrows columns according to each view's
' nesting level (its Tag), and sets the Constants print flags, which stay on while the document is
' built. The restore pass in the Finally block undoes the preparation loop using the same
' conditions, so any width delta added in one place must be subtracted in the other. The zoom
' combo of the plan form is saved at the start and put back at the very end.
Partial Public Class CGDPlanModule

    ''' <summary>
    ''' CopyT chooses the output: 1 exports to Excel, 2 exports to PDF, and any other value prints
    ''' or previews. flagPreview is read only in that last case. fileSheetName is the export path
    ''' and goes through Main.CorPath. IsEduPart turns on the extra header/footer handlers and
    ''' builds the document twice.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "", Optional ByVal IsEduPart As Boolean = False)
        'prepares the document for the preview/printout
        Dim PCL As DevExpress.XtraPrinting.PrintableComponentLink = Main.GetPrintableComponentLink()
        ' The complex-form marking is on only when the setting is enabled and at least one row of
        ' Строки_КомплексныеФК has both КодСтроки and Курс filled in.
        Dim flagForMarkingCxcFK As Boolean = fRUP.Settings.MarkingCxcFK AndAlso fRUP.PlanDS.Строки_КомплексныеФК.Select("КодСтроки is not null AND Курс is not null").Length > 0
        ' True when at least one ПланыСтроки row is marked Дистанционная and also matches the
        ' КодООП filter built by DefFilterOOPCode with argument 0.
        Dim isExistDistOnline As Boolean = fRUP.PlanDS.ПланыСтроки.Select("Дистанционная and " & fRUP.DefFilterOOPCode("КодООП", 0)).Length > 0

        If IsEduPart Then
            ' The header and footer area events are hooked only for the education-part printout.
            ' Their counters start at zero here so the counting at CreateDocument time begins
            ' fresh.
            AddHandler CType(PCL, DevExpress.XtraPrinting.LinkBase).CreateReportHeaderArea, AddressOf PCL_CreateReportHeaderArea
            AddHandler CType(PCL, DevExpress.XtraPrinting.LinkBase).CreateReportFooterArea, AddressOf PCL_CreateReportFooterArea
            CreateReportHeaderAreaCnt = 0
            CreateReportFooterAreaCnt = 0
        End If

        Dim RUPInfoForPrint As String = "План " + Me.fRUP.RUPInfoForPrint(True, False)
        Dim rdatetimestr As String = "Дата и время: [Дата печати] [Время печати]"
        Dim PageHeaderFooter1 As DevExpress.XtraPrinting.PageHeaderFooter = TryCast((CType(PCL, DevExpress.XtraPrinting.LinkBase)).PageHeaderFooter, DevExpress.XtraPrinting.PageHeaderFooter)
        ' The last argument is the footer note. The asterisk note wins when complex-form marking
        ' is on. The "@" online-course note is used only when marking is off and a distance-online
        ' row exists. If neither holds, both parts are empty and no note is passed.
        Main.FillPageHeaderFooter(PageHeaderFooter1, fRUP, CopyT, RUPInfoForPrint, rdatetimestr, If(flagForMarkingCxcFK, "* формы промежуточной аттестации, используемые в комплексных", "") & If(Not flagForMarkingCxcFK AndAlso isExistDistOnline <> False, "@ - дисциплина реализуется с использованием онлайн-курса", ""))
        'сохраняем текущее значение zoom в плане
        Dim tmpSelInd As Integer = PDes.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex
        'установливаем значение zoom для печати
        PDes.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex = Constants.defSelIndexZoom

        ' This clears the header and footer content that FillPageHeaderFooter has just filled. The
        ' clearing happens when headers are hidden globally, or when this is an education-part
        ' print whose settings turn off the running titles.
        If fRUP.Settings.Print.HideHeaderFooter OrElse (IsEduPart AndAlso Not fRUP.Settings.Print.EduPart_HeaderSettings.PrintColontitle) Then
            PageHeaderFooter1.Header.Content.Clear()
            PageHeaderFooter1.Footer.Content.Clear()
        End If

        ' These shared flags stay True while the document is generated and are reset to False in
        ' the Finally block.
        Constants.bPrintPlan = True
        Constants.bPrintEduPart = IsEduPart

        ' The four print back colors of GridColl(1) are saved before the Excel export whitens
        ' them. They are written back from this array after ExportToXlsx, in the inner Finally.
        Dim m As System.Drawing.Color() = {CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.BandPanel.BackColor, CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.HeaderPanel.BackColor, CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupRow.BackColor, CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupFooter.BackColor}
        ' Excel output sets bToExcel and prints the band, header, group row and group footer
        ' panels on a white background.
        If CopyT = 1 Then
            Constants.bToExcel = True
            CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White
            CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
            CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
            CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White
        End If

        If Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
            Dim g As DevExpress.XtraGrid.Views.Grid.GridView
            For Each g In Me.GridColl
                g.LevelIndent = 0
            Next
            For Each g In Me.GridColl
                CType(g, DevExpress.XtraGrid.Views.Grid.GridView).LevelIndent = 9
            Next
        End If

        ' BeginDataUpdate here pairs with EndDataUpdate near the end of the Finally block, so the
        ' footer grid refreshes only once after printing.
        MainGridFooter.BeginDataUpdate()
        SetWeeksInHeader()


        ' True when any plan row is either adapted or distance. This one flag decides whether the
        ' TypeImgAdaptOnline column is shown and which width-adjustment branch runs for every
        ' view.
        Dim isExistDist As Boolean = (Me.fRUP.PlanDS.ПланыСтроки.Select("Адаптационная=true").Length > 0 OrElse Me.fRUP.PlanDS.ПланыСтроки.Select("Дистанционная=true").Length > 0)
        Dim IsGridPrintColumns(GridColl.Count - 1) As Boolean
        Dim colW As DevExpress.XtraGrid.Columns.GridColumn
        'loop for all bandedgrids 
        Dim gi As DevExpress.XtraGrid.Views.Grid.GridView
        ' Everything from here to the end is wrapped so that the Finally block always restores
        ' columns, widths, bands, flags and zoom, even when document creation or export throws.
        Try
        ' Each view in GridColl is one nesting level of the plan. Tag is 1 for the top level and 2
        ' to 4 for the nested levels, and most width rules below branch on it.
        For Each gi In GridColl
            gi.BeginUpdate()

            'remove all conditionformattings and appearances
            gi.FormatConditions.Clear()

            gi.OptionsPrint.ExpandAllDetails = Me.fRUP.Settings.Print.Plan_ExpandAllDetails

            If Me.fRUP.Settings.Print.Plan_HideColIsSelect Then
                'added 26-12-2007 because column IsSelect in first level grid is bound to column in second level data table
                'and when we set visibility of column IsSelect to false then if second level grid is visible error raise
                If gi.Tag = 1 Then
                    CType(gi, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grCheckBand").Visible = False
                End If
                gi.Columns("IsSelect").Visible = False
            End If


            ' When adapted or distance rows exist, the image column is shown as the first visible
            ' column, and on the top-level view its band is shown too. The restore loop hides both
            ' again whether or not they were shown here.
            If isExistDist Then
                If gi.Tag = 1 Then
                    CType(gi, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grAdaptBand").Visible = True
                End If
                gi.Columns("TypeImgAdaptOnline").Visible = True
                gi.Columns("TypeImgAdaptOnline").VisibleIndex = 0
            End If

            If Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
                gi.LevelIndent = 0
            End If

            If gi.Tag > 1 AndAlso Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
                colW = gi.Columns("IsSelect")
                colW.Width -= Delta.standart
                If Not isExistDist Then
                    colW = gi.Columns("IsSelect")
                    colW.Width += Delta.print
                End If
                If Me.fRUP.Settings.Print.Plan_HideColIsSelect And Not isExistDist Then
                    colW = gi.Columns("Index")
                    colW.Width += Delta.print
                End If
                If Me.fRUP.Settings.Print.Plan_HideColIsSelect And Not isExistDist And Not gi.Columns("Index").Visible Then
                    colW = gi.Columns("Name")
                    colW.Width += Delta.print
                End If
                Select Case gi.Tag
                    Case 2
                        colW = gi.Columns("Name")
                        colW.Width += Delta.lev2
                    Case 3
                        colW = gi.Columns("Name")
                        colW.Width += Delta.lev3
                    Case 4
                        colW = gi.Columns("Name")
                        colW.Width += Delta.lev4
                        colW = gi.Columns("TypeImgAdaptOnline")
                        colW.Width += Delta.print
                End Select
            ElseIf gi.Tag > 1 AndAlso Not Me.fRUP.Settings.Print.Plan_RowAlignLeft AndAlso Me.fRUP.Settings.Print.Plan_HideColIsSelect AndAlso Not isExistDist Then
                colW = gi.Columns("Index")
                colW.Width += Delta.standart
                If Not gi.Columns("Index").Visible Then
                    colW = gi.Columns("Name")
                    colW.Width += Delta.standart
                End If
            ElseIf Not Me.fRUP.Settings.Print.Plan_RowAlignLeft And isExistDist Then
                If gi.Tag > 1 Then
                    colW = gi.Columns("IsSelect")
                    colW.Width -= Delta.standart
                End If

                If gi.Tag = 1 Then
                    If Me.fRUP.PlanDS.ПланыСтроки.Select("УровеньВложения>1").Length > 0 Then
                        gi.Columns("TypeImgAdaptOnline").Width = 75
                        colW = gi.Columns("Name")
                        colW.Width += Delta.print_adapt
                    End If
                ElseIf gi.Tag = 2 Then
                    gi.Columns("TypeImgAdaptOnline").Width = 48
                    colW = gi.Columns("Name")
                    colW.Width += Delta.lev2_adapt
                ElseIf gi.Tag = 3 Then
                    gi.Columns("TypeImgAdaptOnline").Width = 39
                    colW = gi.Columns("Name")
                    colW.Width += Delta.lev3_adapt
                ElseIf gi.Tag = 4 Then
                    gi.Columns("TypeImgAdaptOnline").Width = 30
                    colW = gi.Columns("Name")
                    colW.Width += Delta.lev4_adapt
                End If
            End If


            ' The column-hiding block runs when empty-column hiding is on or when any of the
            ' Inter, Dist or PrPreparing hour columns are visible. The Inter, Dist and PrPreparing
            ' checks further down do not require the hiding setting. The same four-way condition
            ' guards ChangeVisibleColumnsInGrid in the restore part.
            If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours OrElse Me.VisInterHours OrElse Me.VisDistHours OrElse Me.VisPrPreparingHours Then
                If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours Then
                    Dim vz As cVidZan
                    For Each vz In Me.fRUP.Plan.CollVZ
                        ' Activity kinds 107 and 108 are skipped in this plan-total pass.
                        ' Otherwise a kind's column is hidden when ClIsEmpty finds no values under
                        ' "HPlan" plus its AttrH.
                        If vz.ID <> 107 AndAlso vz.ID <> 108 AndAlso ClIsEmpty("HPlan" & vz.AttrH) Then
                            gi.Columns("HPlan" & Me.fRUP.ModulPlan.ColumnsVZColl(vz.ID).Name).Visible = False
                        End If
                    Next
                    If ClIsEmpty("HPlanSRS") Then
                        gi.Columns("HPlanSRS").Visible = False
                    End If
                    If ClIsEmpty("HPlanEx") Then
                        gi.Columns("HPlanEx").Visible = False
                    End If

                    'Практика, для СПО и НПО
                    If Me.fRUP.EduSPO_NPO Then
                        If ClIsEmpty("VarMaxBase") Then
                            gi.Columns("VarMaxBase").Visible = False
                        End If
                        If ClIsEmpty("VarMaxVar") Then
                            gi.Columns("VarMaxVar").Visible = False
                        End If

                        If gi.Equals(Me.MainGrid) Then
                            If Not gi.Columns("VarMaxBase").Visible AndAlso Not gi.Columns("VarMaxVar").Visible Then
                                Me.MainGrid.Bands("VarMaxBand").Visible = False
                            End If
                        End If
                        'Доп. практика, для СПО и НПО
                        If ClIsEmpty("VarAudBase") Then
                            gi.Columns("VarAudBase").Visible = False
                        End If
                        If ClIsEmpty("VarAudVar") Then
                            gi.Columns("VarAudVar").Visible = False
                        End If

                        If gi.Equals(Me.MainGrid) Then
                            If Not gi.Columns("VarAudBase").Visible AndAlso Not gi.Columns("VarAudVar").Visible Then
                                Me.MainGrid.Bands("VarAudBand").Visible = False
                            End If
                        End If
                    End If

                End If

                Dim c, i As Integer
                ' Course loop: c runs from 1 to CountC and covers every course column group of the
                ' view.
                For c = 1 To Me.fRUP.CountC
                    ' In per-course mode the columns are named with a "_C" suffix plus the course
                    ' number, and a kind with ID 107 gets the "Часов" prefix. For example, course
                    ' 2 checks AttrH & "_C2". Continue For then skips the interval and session
                    ' loops for that course.
                    If Me.VisInfoOnCourses Then
                        Dim vz As cVidZan
                        Dim strH As String
                        For Each vz In Me.fRUP.Plan.CollVZ
                            strH = ""
                            If vz.ID = 107 Then
                                strH = "Часов"
                            End If
                            If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty(strH & vz.AttrH & "_C" & c) Then
                                gi.Columns(strH & vz.AttrH & "_C" & c).Visible = False
                            End If
                            If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso vz.HasPrPreparing AndAlso VisPrPreparingHours AndAlso ClIsEmpty(strH & vz.AttrH & "PrPreparing" & "_C" & c) Then
                                gi.Columns(strH & vz.AttrH & "PrPreparing" & "_C" & c).Visible = False
                            End If

                        Next
                        Continue For
                    End If
                    ' Interval columns are numbered across all courses as (c − 1) × CountI + i.
                    ' With CountI = 2, course 2 interval 1 gives number 3, so the columns checked
                    ' are ZET3, ET3, ЧасовИтого3 and so on.
                    For i = 1 To Me.fRUP.CountI
                        Dim cntHidenCol As Integer = 0

                        ' The ZET and ЧасовИтого/ЧасовАуд/ЧасовАудN columns are never hidden when
                        ' flagForELNENO is set. In that case cntHidenCol can only count an ET
                        ' column, so the band check below cannot reach its target.
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ZET" & CStr(((c - 1) * Me.fRUP.CountI) + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ZET" & CStr(((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            cntHidenCol += 1
                        End If

                        ' Some views have no ET column for an interval, so the column is looked up
                        ' first and skipped when it is Nothing.
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso gi.Columns("ET" & CStr(((c - 1) * Me.fRUP.CountI) + i)) IsNot Nothing AndAlso ClIsEmpty("ET" & CStr(((c - 1) * Me.fRUP.CountI) + i)) Then
                            gi.Columns("ET" & CStr(((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            cntHidenCol += 1
                        End If

                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовИтого" & ((c - 1) * Me.fRUP.CountI + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовИтого" & ((c - 1) * Me.fRUP.CountI + i)).Visible = False
                            cntHidenCol += 1
                        End If
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовАуд" & ((c - 1) * Me.fRUP.CountI + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовАуд" & ((c - 1) * Me.fRUP.CountI + i)).Visible = False
                            cntHidenCol += 1
                        End If
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовАудN" & ((c - 1) * Me.fRUP.CountI + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовАудN" & ((c - 1) * Me.fRUP.CountI + i)).Visible = False
                            cntHidenCol += 1
                        End If

                        ' The interval band of the first-level view is hidden only when every
                        ' counted column in it was hidden. Five checks above can count: ZET, ET,
                        ' ЧасовИтого, ЧасовАуд and ЧасовАудN. The band needs 5 hidden columns when
                        ' flagJALNETIX is set and 4 otherwise.
                        If gi.Tag = 1 Then
                            Dim cntCol As Integer = If(fRUP.flagJALNETIX, 5, 4)
                            If cntHidenCol = cntCol Then
                                CType(gi, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grCourseBand" & c).Children("grImBand" & i).Visible = False
                            End If
                        End If

                        Dim vzI As cVidZan
                        Dim strHI As String
                        ' Per-kind interval columns use the same running number as the totals
                        ' above. The Inter, Dist and PrPreparing variants are hidden only when the
                        ' kind has that feature, the matching Vis flag is on and the column is
                        ' empty.
                        For Each vzI In Me.fRUP.Plan.CollVZ
                            strHI = ""
                            If vzI.ID = 107 Then
                                strHI = "Часов"
                            End If

                            If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty(strHI & vzI.AttrH & (((c - 1) * Me.fRUP.CountI) + i)) Then
                                gi.Columns(strHI & vzI.AttrH & (((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            End If
                            If vzI.HasInter AndAlso VisInterHours AndAlso ClIsEmpty(strHI & vzI.AttrH & "Inter" & (((c - 1) * Me.fRUP.CountI) + i)) Then
                                gi.Columns(strHI & vzI.AttrH & "Inter" & (((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            End If
                            If vzI.HasDistH AndAlso VisDistHours AndAlso ClIsEmpty(strHI & vzI.AttrH & "Dist" & (((c - 1) * Me.fRUP.CountI) + i)) Then
                                gi.Columns(strHI & vzI.AttrH & "Dist" & (((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            End If

                            If vzI.HasPrPreparing AndAlso VisPrPreparingHours AndAlso ClIsEmpty(strHI & vzI.AttrH & "PrPreparing" & (((c - 1) * Me.fRUP.CountI) + i)) Then
                                gi.Columns(strHI & vzI.AttrH & "PrPreparing" & (((c - 1) * Me.fRUP.CountI) + i)).Visible = False
                            End If

                        Next
                    Next
                    ' Session columns follow the same scheme with an "_S" suffix and numbering (c
                    ' − 1) × CountS + i. For example, CountS = 2, course 3, session 2 gives "_S6".
                    For i = 1 To Me.fRUP.CountS
                        Dim cntHidenCol As Integer = 0

                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовИтого_S" & ((c - 1) * Me.fRUP.CountS + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовИтого_S" & ((c - 1) * Me.fRUP.CountS + i)).Visible = False
                            cntHidenCol += 1
                        End If
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовАуд_S" & ((c - 1) * Me.fRUP.CountS + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовАуд_S" & ((c - 1) * Me.fRUP.CountS + i)).Visible = False
                            cntHidenCol += 1
                        End If
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty("ЧасовАудN_S" & ((c - 1) * Me.fRUP.CountS + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("ЧасовАудN_S" & ((c - 1) * Me.fRUP.CountS + i)).Visible = False
                            cntHidenCol += 1
                        End If

                        ' Control_S holds text rather than hours, so it is tested with
                        ' ClIsEmptyStringCol instead of ClIsEmpty.
                        If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmptyStringCol("Control_S" & ((c - 1) * Me.fRUP.CountS + i)) AndAlso Not fRUP.flagForELNENO Then
                            gi.Columns("Control_S" & ((c - 1) * Me.fRUP.CountS + i)).Visible = False
                            cntHidenCol += 1
                        End If

                        ' The session band on the top-level view is hidden only when all four
                        ' counted session columns were hidden. When flagForELNENO is set, none of
                        ' them can be counted, so the band stays visible.
                        If gi.Tag = 1 AndAlso cntHidenCol = 4 Then
                            CType(gi, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grCourseBand" & c).Children("grSesBand" & i).Visible = False
                        End If

                        Dim vzS As cVidZan
                        Dim strHS As String
                        For Each vzS In Me.fRUP.Plan.CollVZ
                            strHS = ""
                            If vzS.ID = 107 Then
                                strHS = "Часов"
                            End If

                            If Me.fRUP.Settings.Print.Plan_HideVZWithoutHours AndAlso ClIsEmpty(strHS & vzS.AttrH & "_S" & (((c - 1) * Me.fRUP.CountS) + i)) Then
                                gi.Columns(strHS & vzS.AttrH & "_S" & (((c - 1) * Me.fRUP.CountS) + i)).Visible = False
                            End If
                            If vzS.HasInter AndAlso VisInterHours AndAlso ClIsEmpty(strHS & vzS.AttrH & "Inter_S" & (((c - 1) * Me.fRUP.CountS) + i)) Then
                                gi.Columns(strHS & vzS.AttrH & "Inter_S" & (((c - 1) * Me.fRUP.CountS) + i)).Visible = False
                            End If
                            If vzS.HasDistH AndAlso VisDistHours AndAlso ClIsEmpty(strHS & vzS.AttrH & "Dist_S" & (((c - 1) * Me.fRUP.CountS) + i)) Then
                                gi.Columns(strHS & vzS.AttrH & "Dist_S" & (((c - 1) * Me.fRUP.CountS) + i)).Visible = False
                            End If
                            If vzS.HasPrPreparing AndAlso VisPrPreparingHours AndAlso ClIsEmpty(strHS & vzS.AttrH & "PrPreparing_S" & (((c - 1) * Me.fRUP.CountS) + i)) Then
                                gi.Columns(strHS & vzS.AttrH & "PrPreparing_S" & (((c - 1) * Me.fRUP.CountS) + i)).Visible = False
                            End If
                        Next
                    Next
                Next
            End If

            If Me.fRUP.Settings.Print.Plan_HideColCmpt Then
                gi.Columns("Cmpt").Visible = False
            End If
            If Me.fRUP.Settings.Print.Plan_HideColKafName Then
                gi.Columns("KafName").Visible = False
            End If

            If gi.Tag > 1 And Not Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
                colW = gi.Columns("Name")
                colW.Width += gi.Tag - 1
            End If

            gi.OptionsPrint.UsePrintStyles = True
            gi.EndUpdate()
        Next

        ' The footer is printed or omitted according to the plan print setting, taken from
        ' FMainGrid's print options.
        FMainGrid.OptionsPrint.PrintFooter = fRUP.Settings.Print.Plan_PrintFooter

        Dim gt As DevExpress.XtraPrinting.PrintableComponentLink = PCL
        ' The link prints the whole plan grid control, so all nested views are laid out in
        ' landscape.
        gt.Component = TabPlan.GridControlPlan
        gt.Landscape = True

        ' Percent scaling adds temporary unbound columns before the document is built, except for
        ' Excel export. DeleteUnboundColumns in the Finally block removes them under the same
        ' condition.
        If Me.fRUP.Settings.Print.Plan_ViewTypePercent AndAlso CopyT <> 1 Then
            SetUnboundColumns(1060, Me.fRUP.Settings.Print.Plan_ViewTypeValue, Me.fRUP.Settings.Print.Plan_RepeatCl.ToArray)
        End If

        ' The education-part document is built twice. After the first pass, the number of footer
        ' areas it produced is stored in CreateReportFooterAreaTestCnt. Both counters are then
        ' zeroed, so the second build counts from zero with the first pass's total already
        ' available.
        If Constants.bPrintEduPart Then
            CreateReportFooterAreaTestCnt = 0
            gt.CreateDocument()
            CreateReportFooterAreaTestCnt = CreateReportFooterAreaCnt
            CreateReportHeaderAreaCnt = 0
            CreateReportFooterAreaCnt = 0
            gt.CreateDocument()
        Else
            gt.CreateDocument()
        End If
        gt = Nothing

        ' In percent mode the setting is a percentage, so a value of 80 gives a scale factor of
        ' 0.8. Otherwise the same value is the number of pages wide to fit. Excel export always
        ' uses a scale of 1.
        If CopyT <> 1 Then
            If Me.fRUP.Settings.Print.Plan_ViewTypePercent Then
                PCL.PrintingSystem.Document.ScaleFactor = Me.fRUP.Settings.Print.Plan_ViewTypeValue / 100
            Else
                PCL.PrintingSystem.Document.AutoFitToPagesWidth = Me.fRUP.Settings.Print.Plan_ViewTypeValue
            End If
        Else
            PCL.PrintingSystem.Document.ScaleFactor = 1
        End If

        ' Excel export writes a single xlsx file with cell text exported as text, and each cell
        ' passes through op_CustomizeCell. The saved panel colors are put back whether or not the
        ' export succeeds.
        If CopyT = 1 Then
            Dim options As New DevExpress.XtraPrinting.XlsxExportOptionsEx()
            options.ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFile
            options.TextExportMode = DevExpress.XtraPrinting.TextExportMode.Text
            AddHandler options.CustomizeCell, AddressOf op_CustomizeCell
            Try
                PCL.ExportToXlsx(Main.CorPath(fileSheetName), options)
            Finally
                CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.BandPanel.BackColor = m(0)
                CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.HeaderPanel.BackColor = m(1)
                CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupRow.BackColor = m(2)
                CType(Me.GridColl(1), DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).AppearancePrint.GroupFooter.BackColor = m(3)
            End Try

        ElseIf CopyT = 2 Then
            ' PDF export writes to the path returned by Main.CorPath. flagPreview is not read on
            ' this path.
            PCL.ExportToPdf(Main.CorPath(fileSheetName))
        ElseIf flagPreview Then
            Dim tool As DevExpress.XtraPrinting.PrintTool = New DevExpress.XtraPrinting.PrintTool(PCL.PrintingSystem)
            ' When repeat columns are configured, the preview is locked down: toolbar
            ' customization and the main menu are turned off, two toolbar items are hidden, and
            ' page margins are not shown.
            If fRUP.Settings.Print.Plan_RepeatCl.Count > 0 Then
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintBarManager.AllowCustomization = False
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintBarManager.AllowQuickCustomization = False
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintBarManager.MainMenu.Visible = False
                'No text edit
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintBarManager.Bars(0).ItemLinks(10).Visible = False

                'no save to file
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintBarManager.Bars(0).ItemLinks(12).Visible = False

                'turn off left - right margins
                CType(tool.PreviewForm, DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase).PrintControl.ShowPageMargins = False

            End If
            ' The preview dialog is modal and owned by the plan form. Restoration in the Finally
            ' block runs only after it is closed.
            tool.ShowPreviewDialog(PDes.Form, DevExpress.LookAndFeel.UserLookAndFeel.Default)

        Else
            ' Prints to the default printer. Any exception is shown to the user, so the restore
            ' steps below still run.
            Try
                Dim prsetting As New System.Drawing.Printing.PrinterSettings
                PCL.Print(prsetting.PrinterName)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If

        Finally
        If fRUP.Settings.Print.Plan_ViewTypePercent AndAlso CopyT <> 1 Then
            ''Deleting some unbound columns and resize other columns
            DeleteUnboundColumns()
        End If

        'приведение грида к первоначальному виду
        If fRUP.Settings.Print.Plan_HideVZWithoutHours OrElse VisInterHours OrElse VisDistHours OrElse VisPrPreparingHours Then
            ' ChangeVisibleColumnsInGrid with an empty first argument and True brings back the
            ' columns hidden by the hiding block, under the same four-way condition.
            ChangeVisibleColumnsInGrid("", True)
        End If

        Dim grd As DevExpress.XtraGrid.Views.Grid.GridView
        For Each grd In GridColl
            grd.BeginUpdate()

            If fRUP.Settings.Print.Plan_HideColIsSelect Then
                If grd.Tag = 1 Then
                    CType(grd, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grCheckBand").Visible = True
                End If
                grd.Columns("IsSelect").Visible = True
                grd.Columns("IsSelect").VisibleIndex = 0
            End If

            If grd.Tag = 1 Then
                CType(grd, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).Bands("grAdaptBand").Visible = False
            End If

            grd.Columns("TypeImgAdaptOnline").Visible = False
            ' The restore conditions mirror the preparation branches, so every delta added before
            ' printing is subtracted here. Changing one side without the other leaves columns
            ' wider or narrower after each print.
            If grd.Tag > 1 And Not Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
                colW = grd.Columns("Name")
                colW.Width -= (grd.Tag - 1)
            End If

            If grd.Tag > 1 And Me.fRUP.Settings.Print.Plan_RowAlignLeft Then
                colW = grd.Columns("IsSelect")
                colW.Width += Delta.standart
                If Not isExistDist Then
                    colW = grd.Columns("IsSelect")
                    colW.Width -= Delta.print
                End If

                If Me.fRUP.Settings.Print.Plan_HideColIsSelect And Not isExistDist Then
                    colW = grd.Columns("Index")
                    colW.Width -= Delta.print
                End If

                If Me.fRUP.Settings.Print.Plan_HideColIsSelect And Not isExistDist And Not grd.Columns("Index").Visible Then
                    colW = grd.Columns("Name")
                    colW.Width -= Delta.print
                End If

                Select Case grd.Tag
                    Case 2
                        colW = grd.Columns("Name")
                        colW.Width -= Delta.lev2
                    Case 3
                        colW = grd.Columns("Name")
                        colW.Width -= Delta.lev3
                    Case 4
                        colW = grd.Columns("Name")
                        colW.Width -= Delta.lev4

                        colW = grd.Columns("TypeImgAdaptOnline")
                        colW.Width -= Delta.print
                End Select
            ElseIf grd.Tag > 1 AndAlso Not Me.fRUP.Settings.Print.Plan_RowAlignLeft AndAlso Me.fRUP.Settings.Print.Plan_HideColIsSelect AndAlso Not isExistDist Then
                colW = grd.Columns("Index")
                colW.Width -= Delta.standart

                If Not grd.Columns("Index").Visible Then
                    colW = grd.Columns("Name")
                    colW.Width -= Delta.standart
                End If

            ElseIf Not Me.fRUP.Settings.Print.Plan_RowAlignLeft And isExistDist Then

                ' Here the image column is set back to a fixed 17 rather than to a saved width,
                ' whatever width it had before printing.
                grd.Columns("TypeImgAdaptOnline").Width = 17
                If grd.Tag > 1 Then
                    colW = grd.Columns("IsSelect")
                    colW.Width += Delta.standart
                End If
                If grd.Tag = 1 Then
                    If Me.fRUP.PlanDS.ПланыСтроки.Select("УровеньВложения>1").Length > 0 Then
                        colW = grd.Columns("Name")
                        colW.Width -= Delta.print_adapt
                    End If
                ElseIf grd.Tag = 2 Then
                    colW = grd.Columns("Name")
                    colW.Width -= Delta.lev2_adapt
                ElseIf grd.Tag = 3 Then
                    colW = grd.Columns("Name")
                    colW.Width -= Delta.lev3_adapt
                ElseIf grd.Tag = 4 Then
                    colW = grd.Columns("Name")
                    colW.Width -= Delta.lev4_adapt
                End If
            End If

            ' The indent is set to 9 for every view, whatever its value was before printing.
            grd.LevelIndent = 9

            AddFormatConditionsInGrid(grd)
            ' DetailHeight is set to Int32.MaxValue on every view after printing.
            grd.DetailHeight = Int32.MaxValue
            grd.EndUpdate()

        Next

        ' Clearing the shared flags here keeps later screen drawing from taking the print,
        ' education-part or Excel paths.
        Constants.bPrintPlan = False
        Constants.bPrintEduPart = False
        Constants.bToExcel = False
        ' This ends the data update opened before the preparation loop. The group summaries of the
        ' main grid are then recalculated with the restored columns.
        MainGridFooter.EndDataUpdate()
        MainGrid.UpdateGroupSummary()

        'восстанавливаем значение комбо выбора масштабирования в плане
        PDes.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex = tmpSelInd
        End Try

    End Sub


End Class
