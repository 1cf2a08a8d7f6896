' Builds the column layout of a nested discipline grid so that it lines up under the main plan
' grid FMainGrid. The view is cleared first. Hidden key and sort columns come next, then visible
' columns whose widths are copied from the matching FMainGrid columns or bands, and last the
' per-course blocks of semester, session and course-total columns. The running counter wAll gives
' the columns that take a position consecutive numbers, so the order of the calls is the order on
' screen. Flags on fRUP and the collections on fModPlan decide which optional columns exist.
' Column creation sits between BeginInit and EndInit, and sorting and format conditions are
' applied only after every column is in place.
Imports DevExpress
Imports DevExpress.Utils
Imports SOLBEFEN.Global

Partial Public Class CGDPlanModule


    ''' <summary>
    ''' Rebuilds vGrid from scratch on every call. vMemo ends up as the editor of Name and Subject,
    ''' and vMemo2 as the editor of the control-type columns; both replace the memo and memo2
    ''' editors assigned earlier in this method. Many steps below read FMainGrid columns and bands
    ''' by name. FMainGrid must therefore already hold columns with the same field names (for
    ''' example HPlanAud, ZET5, ZETPereatt) and the bands grBlockBand, grSubjectBand, grLevelBand,
    ''' grControlBand and grCourseBand/grSesBand.
    ''' </summary>
    Sub RunDesignerChildGrid(ByRef vGrid As DevExpress.XtraGrid.Views.Grid.GridView, vMemo As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit, vMemo2 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit)
        ' The competence column is built by hand rather than through AddChildColumnInDiscGrid, so
        ' it can take the rich-text editor and auto height. It is added to the view only near the
        ' end, once its visibility is decided.
        Dim vCol0 As New DevExpress.XtraGrid.Columns.GridColumn
        ' S holds the caption being built for each generated column and is overwritten before
        ' every use.
        Dim S As String, fNoInSop As Boolean
        ' True only when none of EduAsp, EduInt and EduOrd is set; it is used only to decide
        ' whether the competence column is shown.
        fNoInSop = (Not fRUP.EduAsp And Not fRUP.EduInt And Not fRUP.EduOrd)

        ' Starting from an empty view matters because the width loop over the control columns
        ' addresses columns by absolute index. That mapping is only right when this method's
        ' columns are the only ones in the view.
        ClearGrid(vGrid)
        ' Paired with the EndInit after the format conditions, so all the column additions below
        ' reach the view as one batch.
        vGrid.BeginInit()
        With vGrid
            ' wAll is the running position counter: whenever a column should take the next place,
            ' wAll is bumped before the call that passes it. wName holds the Name width after the
            ' per-level reduction, and w is the index of the control-column width loop.
            Dim wAll As Integer = 0, wName As Integer = 0, w As Integer

            ' These five columns carry key and sort data only and get no position. IsVBlock,
            ' IsNotEmpty and the later Number column are the sort keys set at the end.
            AddChildColumnInDiscGrid(vGrid, "ID", "", FormatType.Numeric, , , , False)
            AddChildColumnInDiscGrid(vGrid, "IDProfil", "", FormatType.Numeric, , , , False)
            AddChildColumnInDiscGrid(vGrid, "VidObject", "", FormatType.Numeric, , , , False)
            AddChildColumnInDiscGrid(vGrid, "IsVBlock", "", , , , , False)
            AddChildColumnInDiscGrid(vGrid, "IsNotEmpty", "", , , , , False)
            ' Narrow image column: FixedWidth together with Width and MinWidth of 17 keeps it from
            ' stretching when the view lays out.
            AddChildColumnInDiscGrid(vGrid, "TypeImgAdaptOnline", "-", , True, , , , )
            vGrid.Columns("TypeImgAdaptOnline").MinWidth = 17
            vGrid.Columns("TypeImgAdaptOnline").Width = 17
            vGrid.Columns("TypeImgAdaptOnline").OptionsColumn.FixedWidth = True
            vGrid.Columns("TypeImgAdaptOnline").ColumnEdit = imageCombo
            ' The first three positions go to IsSelect, Index and Name, in that order.
            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "IsSelect", "Считать", , True, True, wAll, False)
            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "Index", "Индекс", , True, True, wAll, False)
            vGrid.Columns("Index").AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Near

            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "Name", "Наименование", , True, True, wAll, False)
            ' The block, level and subject columns get no position here; their widths come from
            ' FMainGrid bands further down.
            AddChildColumnInDiscGrid(vGrid, "IDPart", "Блок/часть", FormatType.Numeric, True, False, , False)
            AddChildColumnInDiscGrid(vGrid, "Level", "Уровень", FormatType.Numeric, True, False, , False)
            AddChildColumnInDiscGrid(vGrid, "Subject", "Предметная область", , True, False, , False)
            ' memo is replaced by vMemo further down, so only the appearance settings of this
            ' block last.
            vGrid.Columns("Subject").ColumnEdit = memo
            vGrid.Columns("Subject").AppearanceCell.Options.HighPriority = True
            vGrid.Columns("Subject").AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Near
            vGrid.Columns("Subject").AppearanceCell.Options.UseTextOptions = True
            vGrid.Columns("Subject").MinWidth = 130
            vGrid.Columns("Subject").Width = 130

            ' Adds one column per control type of the parent plan, named by ExtShortName and
            ' tagged with its Code. These columns follow Subject in collection order. The width
            ' loop further down relies on that order matching the columns of the grControlBand
            ' band in FMainGrid.
            For Each vControlType As CControlType In fModPlan.ParentPlan.ControlsColl
                ' wAll advances only for main types or when fFlagAllControls is set, yet every
                ' type is passed wAll. With the flag off and types [main A, non-main B, main C], A
                ' takes p+1, B is passed p+1 again together with False from IsMain, and C takes
                ' p+2.
                If vControlType.IsMain Or fFlagAllControls Then
                    wAll = wAll + 1
                End If
                AddChildColumnInDiscGrid(vGrid, vControlType.ExtShortName, vControlType.Name, , True, vControlType.IsMain, wAll, False)
                vGrid.Columns(vControlType.ExtShortName).Tag = vControlType.Code
                vGrid.Columns(vControlType.ExtShortName).ColumnEdit = memo2
                vGrid.Columns(vControlType.ExtShortName).AppearanceCell.TextOptions.WordWrap = 2
                vGrid.Columns(vControlType.ExtShortName).AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                vGrid.Columns(vControlType.ExtShortName).AppearanceCell.Options.UseTextOptions = True 'Основные 
            Next

            ' ZETExp must remain the first column after the control columns, because the width
            ' loop stops at ZETExp's absolute index minus one.
            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "ZETExp", "з.е. экспертное", FormatType.Custom, True, True, wAll, False)
            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "ZETFact", "з.е. факт", FormatType.Custom, True, True, wAll, False, False)

            wAll += 1

            AddChildColumnInDiscGrid(vGrid, "HinZET", "Часов в з.е.", FormatType.Numeric, True, True, wAll, False)
            ' ETFact exists only under flagJALNETIX. It takes the next position and has a grey
            ' background.
            If fRUP.flagJALNETIX Then
                wAll += 1
                AddChildColumnInDiscGrid(vGrid, "ETFact", "е.т.", FormatType.Numeric, True, True, wAll, False)
                vGrid.Columns("ETFact").AppearanceCell.BackColor = Color.FromArgb(209, 209, 209)
            End If
            ' The three credit-unit columns are hidden after they have already taken positions.
            ' The positions after them therefore do not shift when IsWithoutZE is set.
            If fRUP.IsWithoutZE Then
                vGrid.Columns("ZETExp").Visible = False
                vGrid.Columns("ZETFact").Visible = False
                vGrid.Columns("HinZET").Visible = False
            End If
            ' Under EduOO no position is used, and HoursItogo is passed -1 together with False;
            ' otherwise it takes the next position. Example: with wAll at 20 and EduOO off,
            ' HoursItogo gets 21; with EduOO on, wAll stays at 20.
            If Not fRUP.EduOO Then
                wAll += 1
            End If

            AddChildColumnInDiscGrid(vGrid, "HoursItogo", "Часов экспер тное", FormatType.Custom, True, Not fRUP.EduOO, If(fRUP.EduOO = True, -1, wAll), False, False)

            wAll += 1
            AddChildColumnInDiscGrid(vGrid, "HPlanItogo", "Часов по плану", FormatType.Custom, True, True, wAll, False, False)
            ' Exactly one of HPlanAud and HPlanAudN receives this single position. With IsOnlyAud,
            ' HPlanAudN takes it and HPlanAud is passed no position; otherwise the reverse.
            wAll += 1
            If fRUP.IsOnlyAud Then
                AddChildColumnInDiscGrid(vGrid, "HPlanAud", "Контактн. часы", FormatType.Custom, True, False, , False, False)
            Else
                AddChildColumnInDiscGrid(vGrid, "HPlanAud", "Контактн. часы", FormatType.Custom, True, True, wAll, False, False)
            End If
            AddChildColumnInDiscGrid(vGrid, "HPlanAudPercent", "Доля контактн. часов", FormatType.Numeric, True, False, , False)
            ' "p1" shows the value as a percentage with one decimal, so the stored value is a
            ' fraction: 0.25 displays as 25.0%.
            vGrid.Columns("HPlanAudPercent").DisplayFormat.FormatString = "p1"
            If fRUP.IsOnlyAud Then
                AddChildColumnInDiscGrid(vGrid, "HPlanAudN", "Ауд. часов", FormatType.Custom, True, True, wAll, False, False)
            Else
                AddChildColumnInDiscGrid(vGrid, "HPlanAudN", "Ауд. часов", FormatType.Custom, True, False, , False, False)
            End If

            ' Adds a summary hour column for each main workload column, named "HPlan" plus the
            ' column Name and tagged with its ID. Non-main columns and IDs 107 and 108 are skipped
            ' here. Each of these columns is read-only and copies the width of the FMainGrid
            ' column with the same name, so that column must exist there.
            For Each ColumnVZ As CColumn In fModPlan.ColumnsVZColl
                If (Not ColumnVZ.IsMain Or ColumnVZ.ID = 108 Or ColumnVZ.ID = 107) Then Continue For

                AddChildColumnInDiscGrid(vGrid, "HPlan" & ColumnVZ.Name, ColumnVZ.Abbr, FormatType.Numeric, True, False, , False)
                vGrid.Columns("HPlan" & ColumnVZ.Name).Tag = ColumnVZ.ID
                vGrid.Columns("HPlan" & ColumnVZ.Name).OptionsColumn.AllowEdit = False

                vGrid.Columns("HPlan" & ColumnVZ.Name).Width = FMainGrid.Columns("HPlan" & ColumnVZ.Name).Width

                ' ID 103 also gets a read-only share column HPlanPercent<Name> in "p1" format,
                ' sized from the matching FMainGrid column.
                If ColumnVZ.ID = 103 Then
                    AddChildColumnInDiscGrid(vGrid, "HPlanPercent" & ColumnVZ.Name, "Доля практ.", FormatType.Numeric, True, False)
                    vGrid.Columns("HPlanPercent" & ColumnVZ.Name).MinWidth = FMainGrid.Columns("HPlanPercent" & ColumnVZ.Name).Width
                    vGrid.Columns("HPlanPercent" & ColumnVZ.Name).Width = FMainGrid.Columns("HPlanPercent" & ColumnVZ.Name).Width
                    vGrid.Columns("HPlanPercent" & ColumnVZ.Name).OptionsColumn.AllowEdit = False
                    vGrid.Columns("HPlanPercent" & ColumnVZ.Name).DisplayFormat.FormatType = FormatType.Numeric
                    vGrid.Columns("HPlanPercent" & ColumnVZ.Name).DisplayFormat.FormatString = "p1"
                End If
            Next

            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "HPlanSRS", "Часов СР", FormatType.Numeric, True, True, wAll, False, False)
            ' Same pattern as HoursItogo: under EduOO, HPlanEx takes no position.
            If Not fRUP.EduOO Then
                wAll += 1
            End If

            AddChildColumnInDiscGrid(vGrid, "HPlanEx", "Контроль", FormatType.Numeric, True, Not fRUP.EduOO, If(fRUP.EduOO = True, -1, wAll), False, False)
            ' The interactive, electronic and practical-preparation totals are passed no position.
            ' They are locked with the other totals below.
            AddChildColumnInDiscGrid(vGrid, "HPlanInter", "Интерактивные", FormatType.Numeric, True, , , False, False)
            AddChildColumnInDiscGrid(vGrid, "HPlanDist", "Электронные", FormatType.Numeric, True, , , False, False)
            AddChildColumnInDiscGrid(vGrid, "HPlanPrPreparing", "Практическая подготовка", FormatType.Numeric, True, , , False, False)

            ' A second pass over the same control types adds one check-box column per type, with a
            ' "P" suffix and the type Code as tag. These columns come after ZETExp, so the
            ' control-width loop does not touch them.
            For Each vControlType As CControlType In fModPlan.ParentPlan.ControlsColl
                AddChildColumnInDiscGrid(vGrid, vControlType.ExtShortName & "P", vControlType.Name, , True, , , False)
                vGrid.Columns(vControlType.ExtShortName & "P").Tag = vControlType.Code
                vGrid.Columns(vControlType.ExtShortName & "P").ColumnEdit = chkCtrlPereatt
            Next

            AddChildColumnInDiscGrid(vGrid, "ZETPereatt", "з.е.", FormatType.Custom, True, , , False, False)
            AddChildColumnInDiscGrid(vGrid, "HoursPereatt", "Часов", FormatType.Custom, True, , , False, False)
            ' The audit-hours re-attestation and remaining-study columns exist only under
            ' EduSPO_NPO. Every later access to HoursAudNPereatt or HoursAudNOstIzuch is guarded
            ' by the same flag.
            If fRUP.EduSPO_NPO Then
                AddChildColumnInDiscGrid(vGrid, "HoursAudNPereatt", fRUP.LabelAudR(True, 0), FormatType.Custom, True, , , False, False)
            End If

            AddChildColumnInDiscGrid(vGrid, "ZETOstIzuch", "з.е.", FormatType.Custom, True, , , False, False)
            AddChildColumnInDiscGrid(vGrid, "HoursOstIzuch", "Часов", FormatType.Custom, True, , , , False)
            If fRUP.EduSPO_NPO Then
                AddChildColumnInDiscGrid(vGrid, "HoursAudNOstIzuch", fRUP.LabelAudR(True, 0), FormatType.Custom, True, , , False, False)
            End If

            ' These computed totals are locked here, whatever AddChildColumnInDiscGrid set for
            ' them.
            .Columns("HPlanItogo").OptionsColumn.AllowEdit = False
            .Columns("HPlanAud").OptionsColumn.AllowEdit = False
            .Columns("HPlanAudPercent").OptionsColumn.AllowEdit = False
            .Columns("HPlanAudN").OptionsColumn.AllowEdit = False
            .Columns("HPlanSRS").OptionsColumn.AllowEdit = False
            .Columns("HPlanEx").OptionsColumn.AllowEdit = False
            .Columns("HPlanInter").OptionsColumn.AllowEdit = False
            .Columns("HPlanDist").OptionsColumn.AllowEdit = False
            .Columns("HPlanPrPreparing").OptionsColumn.AllowEdit = False
            .Columns("ZETOstIzuch").OptionsColumn.AllowEdit = False
            .Columns("HoursOstIzuch").OptionsColumn.AllowEdit = False
            If fRUP.EduSPO_NPO Then
                .Columns("HoursAudNOstIzuch").OptionsColumn.AllowEdit = False
            End If

            ' IsSelect is the one column made wider than its FMainGrid counterpart, by
            ' Delta.standart.
            .Columns("IsSelect").Width = FMainGrid.Columns("IsSelect").Width + Delta.standart
            .Columns("Index").Width = FMainGrid.Columns("Index").Width


            ' Block, subject and level widths come from whole bands of FMainGrid rather than
            ' single columns, so each of these child columns spans its band there.
            .Columns("IDPart").MinWidth = FMainGrid.Bands("grBlockBand").Width
            .Columns("IDPart").Width = FMainGrid.Bands("grBlockBand").Width
            .Columns("IDPart").ColumnEdit = LookUpEditBlock


            .Columns("Subject").Width = FMainGrid.Bands("grSubjectBand").Width
            .Columns("Subject").ColumnEdit = vMemo
            .Columns("Subject").AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Near

            .Columns("Level").Width = FMainGrid.Bands("grLevelBand").Width

            .Columns("Level").ColumnEdit = LookUpEditLevelDisc

            ' Name shrinks with the nesting level stored in vGrid.Tag. Tag 2, 3 or 4 subtracts
            ' Delta.lev2, lev3 or lev4; any other Tag keeps the FMainGrid width. Example: a
            ' FMainGrid Name width of 300 with Tag 3 gives 300 minus Delta.lev3 for both MinWidth
            ' and Width.
            wName = FMainGrid.Columns("Name").Width
            If .Tag = 2 Then
                wName -= Delta.lev2
            ElseIf .Tag = 3 Then
                wName -= Delta.lev3
            ElseIf .Tag = 4 Then
                wName -= Delta.lev4
            End If

            .Columns("Name").MinWidth = wName
            .Columns("Name").Width = wName
            .Columns("Name").ColumnEdit = vMemo
            .Columns("Name").AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Near
            .Columns("IsSelect").ColumnEdit = chkSelect

            ' Copies widths one by one from grControlBand: child column w takes the width of band
            ' column w - ClContr_FirstD. ClContr_FirstD must be the absolute index of the first
            ' control-type column, and the band must hold at least as many columns as lie between
            ' it and ZETExp. Adding a column anywhere before ZETExp shifts this mapping. The
            ' vMemo2 editor set here replaces memo2 from the first control loop.
            For w = ClContr_FirstD To .Columns("ZETExp").AbsoluteIndex - 1

                .Columns(w).MinWidth = FMainGrid.Bands("grControlBand").Columns(w - ClContr_FirstD).Width
                .Columns(w).Width = FMainGrid.Bands("grControlBand").Columns(w - ClContr_FirstD).Width
                .Columns(w).ColumnEdit = vMemo2
            Next
            ' From here on, the fixed columns take both MinWidth and Width from the FMainGrid
            ' column with the same field name, so the child column cannot be narrower than the
            ' main grid's column.
            .Columns("HinZET").MinWidth = FMainGrid.Columns("HinZET").Width
            .Columns("HinZET").Width = FMainGrid.Columns("HinZET").Width

            .Columns("ZETExp").MinWidth = FMainGrid.Columns("ZETExp").Width
            .Columns("ZETExp").Width = FMainGrid.Columns("ZETExp").Width
            .Columns("ZETFact").MinWidth = FMainGrid.Columns("ZETFact").Width


            .Columns("ZETFact").Width = FMainGrid.Columns("ZETFact").Width
            .Columns("HoursItogo").MinWidth = FMainGrid.Columns("HoursItogo").Width
            .Columns("HoursItogo").Width = FMainGrid.Columns("HoursItogo").Width

            .Columns("HPlanItogo").MinWidth = FMainGrid.Columns("HPlanItogo").Width
            .Columns("HPlanItogo").Width = FMainGrid.Columns("HPlanItogo").Width
            .Columns("HPlanAud").MinWidth = FMainGrid.Columns("HPlanAud").Width
            .Columns("HPlanAud").Width = FMainGrid.Columns("HPlanAud").Width
            .Columns("HPlanAudPercent").MinWidth = FMainGrid.Columns("HPlanAudPercent").Width
            .Columns("HPlanAudPercent").Width = FMainGrid.Columns("HPlanAudPercent").Width
            .Columns("HPlanAudN").MinWidth = FMainGrid.Columns("HPlanAudN").Width
            .Columns("HPlanAudN").Width = FMainGrid.Columns("HPlanAudN").Width
            .Columns("HPlanSRS").MinWidth = FMainGrid.Columns("HPlanSRS").Width
            .Columns("HPlanSRS").Width = FMainGrid.Columns("HPlanSRS").Width
            .Columns("HPlanEx").MinWidth = FMainGrid.Columns("HPlanEx").Width
            .Columns("HPlanEx").Width = FMainGrid.Columns("HPlanEx").Width
            .Columns("HPlanInter").MinWidth = FMainGrid.Columns("HPlanInter").Width
            .Columns("HPlanInter").Width = FMainGrid.Columns("HPlanInter").Width
            .Columns("HPlanDist").MinWidth = FMainGrid.Columns("HPlanDist").Width
            .Columns("HPlanDist").Width = FMainGrid.Columns("HPlanDist").Width
            .Columns("HPlanPrPreparing").MinWidth = FMainGrid.Columns("HPlanPrPreparing").Width
            .Columns("HPlanPrPreparing").Width = FMainGrid.Columns("HPlanPrPreparing").Width
            .Columns("ZETPereatt").MinWidth = FMainGrid.Columns("ZETPereatt").Width
            .Columns("ZETPereatt").Width = FMainGrid.Columns("ZETPereatt").Width
            ' The re-attestation columns get a grey background.
            .Columns("ZETPereatt").AppearanceCell.BackColor = Color.Gainsboro
            .Columns("HoursPereatt").MinWidth = FMainGrid.Columns("HoursPereatt").Width
            .Columns("HoursPereatt").Width = FMainGrid.Columns("HoursPereatt").Width
            .Columns("HoursPereatt").AppearanceCell.BackColor = Color.Gainsboro

            If fRUP.EduSPO_NPO Then
                .Columns("HoursAudNPereatt").MinWidth = FMainGrid.Columns("HoursAudNPereatt").Width
                .Columns("HoursAudNPereatt").Width = FMainGrid.Columns("HoursAudNPereatt").Width
                .Columns("HoursAudNPereatt").AppearanceCell.BackColor = Color.Gainsboro
            End If

            .Columns("ZETOstIzuch").MinWidth = FMainGrid.Columns("ZETOstIzuch").Width
            .Columns("ZETOstIzuch").Width = FMainGrid.Columns("ZETOstIzuch").Width
            .Columns("HoursOstIzuch").MinWidth = FMainGrid.Columns("HoursOstIzuch").Width
            .Columns("HoursOstIzuch").Width = FMainGrid.Columns("HoursOstIzuch").Width
            If fRUP.EduSPO_NPO Then
                .Columns("HoursAudNOstIzuch").MinWidth = FMainGrid.Columns("HoursAudNOstIzuch").Width
                .Columns("HoursAudNOstIzuch").Width = FMainGrid.Columns("HoursAudNOstIzuch").Width

            End If


            Dim N As Integer

            ' ZETFact is locked separately from the earlier block of read-only totals.
            .Columns("ZETFact").OptionsColumn.AllowEdit = False

            ' The variable-part columns exist only under EduSPO_NPO. Base parts are read-only and
            ' variable parts editable; all four are added without a position and sized from
            ' FMainGrid.
            If fRUP.EduSPO_NPO Then

                AddChildColumnInDiscGrid(vGrid, "VarMaxBase", "Обяз.часть", FormatType.Custom, True, True, , False, False)
                .Columns("VarMaxBase").OptionsColumn.AllowEdit = False

                .Columns("VarMaxBase").Width = FMainGrid.Columns("VarMaxBase").Width


                AddChildColumnInDiscGrid(vGrid, "VarMaxVar", "Вар.часть", FormatType.Custom, True, True, , False, False)
                .Columns("VarMaxVar").OptionsColumn.AllowEdit = True


                .Columns("VarMaxVar").Width = FMainGrid.Columns("VarMaxVar").Width

                AddChildColumnInDiscGrid(vGrid, "VarAudBase", "Обяз.часть", FormatType.Custom, True, True, , False, False)
                .Columns("VarAudBase").OptionsColumn.AllowEdit = False


                .Columns("VarAudBase").Width = FMainGrid.Columns("VarAudBase").Width

                AddChildColumnInDiscGrid(vGrid, "VarAudVar", "Вар.часть", FormatType.Custom, True, True, , False, False)
                .Columns("VarAudVar").OptionsColumn.AllowEdit = True

                .Columns("VarAudVar").Width = FMainGrid.Columns("VarAudVar").Width
            End If
            Dim w1 As Integer
            Dim ss As String
            ' The outer loop runs once per course (CountC); each course adds its semester columns,
            ' then its session columns, then its course totals. The semester number is (N1 - 1) *
            ' CountI + N: with CountI 2, course 3 and the second semester it gives 6, so the
            ' columns are ZET6, ET6, <Name>6 and so on. Because & binds more loosely than the
            ' arithmetic, "ZET" & (N1 - 1) * CountI + N puts the whole number after the prefix.
            For N1 = 1 To fModPlan.CountC
                For N = 1 To fModPlan.CountI
                    S = "Сем. " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountI + N) + "  (з.е.)"
                    wAll = wAll + 1
                    AddChildColumnInDiscGrid(vGrid, "ZET" & (N1 - 1) * fModPlan.CountI + N, S, FormatType.Custom, , True, wAll, False)


                    If fRUP.IsWithoutZE Then
                        .Columns("ZET" & (N1 - 1) * fModPlan.CountI + N).Visible = False
                    End If
                    ' The semester's ZET width is read once and reused for the ET column of the
                    ' same semester.
                    w1 = FMainGrid.Columns("ZET" & (N1 - 1) * fModPlan.CountI + N).Width
                    .Columns("ZET" & (N1 - 1) * fModPlan.CountI + N).Width = w1
                    ' Semester columns are tagged as follows: ZET with ViewWorks.Global_Fact, ET
                    ' with a fixed number, and workload columns with their CColumn ID.
                    .Columns("ZET" & (N1 - 1) * fModPlan.CountI + N).Tag = ViewWorks.Global_Fact

                    If fRUP.flagJALNETIX Then
                        wAll = wAll + 1
                        AddChildColumnInDiscGrid(vGrid, "ET" & (N1 - 1) * fModPlan.CountI + N, S, FormatType.Custom, , True, wAll, False)
                        .Columns("ET" & (N1 - 1) * fModPlan.CountI + N).Width = w1
                        .Columns("ET" & (N1 - 1) * fModPlan.CountI + N).Tag = 90
                    End If

                    ' The first pass adds every workload column except IDs 107 and 108. Those two
                    ' are added by the second pass below, so within a semester their positions
                    ' come after all the other workload columns.
                    For Each Column As CColumn In fModPlan.ColumnsVZColl
                        If (Column.ID = 107 Or Column.ID = 108) Then Continue For
                        S = "Сем. " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountI + N) + "  (" + Column.Abbr + ")"
                        wAll = wAll + 1
                        AddChildColumnInDiscGrid(vGrid, Column.Name & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , True, wAll, False)
                        vGrid.Columns(Column.Name & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                        ' Only the total-hours column gets FMainGrid's width, and only when the
                        ' plan has no credit units and has sessions.
                        If Column.Name = "ЧасовИтого" AndAlso fRUP.IsWithoutZE AndAlso fRUP.CountS > 0 Then
                            vGrid.Columns("ЧасовИтого" & ((N1 - 1) * fModPlan.CountI) + N).Width = FMainGrid.Columns("ЧасовИтого" & ((N1 - 1) * fModPlan.CountI) + N).Width
                        End If


                        ' The per-week variant exists only for columns that are both classroom and
                        ' main, and it is added without a position.
                        If Column.IsAud And Column.IsMain Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "ВНед" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , , , False)
                            vGrid.Columns(Column.Name & "ВНед" & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                        End If

                        ' With flagJALNETIX, every main workload column also gets an ET variant
                        ' that takes the next position.
                        If fRUP.flagJALNETIX Then
                            If Column.IsMain Then
                                wAll = wAll + 1
                                AddChildColumnInDiscGrid(vGrid, Column.Name & "ET" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , True, wAll, False)
                                vGrid.Columns(Column.Name & "ET" & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID

                            End If
                        End If

                        ' The interactive, distance and practical-preparation variants depend on
                        ' the column's own flags. They take visibility from VisInterHours,
                        ' VisDistHours and VisPrPreparingHours and get no position.
                        If Column.HasInter Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "Inter" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisInterHours, , False)
                            vGrid.Columns(Column.Name & "Inter" & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                        End If
                        If Column.HasDistH Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "Dist" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisDistHours, , False)
                            vGrid.Columns(Column.Name & "Dist" & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                        End If
                        If Column.HasPrPreparing Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "PrPreparing" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisPrPreparingHours, , False)
                            vGrid.Columns(Column.Name & "PrPreparing" & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                        End If

                        vGrid.Columns(Column.Name & ((N1 - 1) * fModPlan.CountI + N)).Tag = Column.ID
                    Next
                    ' The second pass adds only IDs 107 and 108, each with a position. It then
                    ' adds the optional ET, interactive, distance and practical-preparation
                    ' variants, as in the first pass.
                    For Each ColumnVZ As CColumn In fModPlan.ColumnsVZColl
                        If ColumnVZ.ID = 107 Or ColumnVZ.ID = 108 Then
                            S = "Сем. " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountI + N) + "  (" + ColumnVZ.Abbr + ")"
                            wAll = wAll + 1
                            AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , True, wAll, False)
                            vGrid.Columns(ColumnVZ.Name & ((N1 - 1) * fModPlan.CountI + N)).Tag = ColumnVZ.ID

                            ' And binds tighter than Or. ID 107 is always made read-only and
                            ' centred; ID 108 only when flagForELNENO is set. The same holds in
                            ' the session loop.
                            If ColumnVZ.ID = 107 Or ColumnVZ.ID = 108 And fRUP.flagForELNENO = True Then
                                vGrid.Columns(ColumnVZ.Name & ((N1 - 1) * fModPlan.CountI + N)).OptionsColumn.AllowEdit = False
                                vGrid.Columns(ColumnVZ.Name & ((N1 - 1) * fModPlan.CountI + N)).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center
                            End If



                            ' The ET variant here is added without a position, unlike the ET
                            ' variant of main columns in the first pass.
                            If fRUP.flagJALNETIX Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "ET" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , True, )
                                vGrid.Columns(ColumnVZ.Name & "ET" & ((N1 - 1) * fModPlan.CountI + N)).Tag = ColumnVZ.ID
                            End If
                            If ColumnVZ.HasInter Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "Inter" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisInterHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "Inter" & ((N1 - 1) * fModPlan.CountI + N)).Tag = ColumnVZ.ID
                            End If
                            If ColumnVZ.HasDistH Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "Dist" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisDistHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "Dist" & ((N1 - 1) * fModPlan.CountI + N)).Tag = ColumnVZ.ID
                            End If
                            If ColumnVZ.HasPrPreparing Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "PrPreparing" & ((N1 - 1) * fModPlan.CountI + N), S, FormatType.Numeric, , VisPrPreparingHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "PrPreparing" & ((N1 - 1) * fModPlan.CountI + N)).Tag = ColumnVZ.ID
                            End If
                        End If
                    Next
                Next

                ' Session columns use their own numbering, (N1 - 1) * CountS + N, and an "_S"
                ' suffix: with CountS 3, course 2 and session 1 they become ZET_S4 and <Name>_S4.
                ' The ZET_S width comes from the nested band grCourseBand<N1>, grSesBand<N> of
                ' FMainGrid, so that band tree must match CountC and CountS.
                For N = 1 To fModPlan.CountS

                    S = "Сессия " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountS + N) + "  (з.е.)"

                    ' ZET_S is added without a position, unlike the semester ZET column.
                    AddChildColumnInDiscGrid(vGrid, "ZET_S" & (N1 - 1) * fModPlan.CountS + N, S, FormatType.Custom)
                    vGrid.Columns("ZET_S" & (N1 - 1) * fModPlan.CountS + N).Width = FMainGrid.Bands("grCourseBand" & N1.ToString).Children("grSesBand" & N.ToString).Columns("ZET_S" & (N1 - 1) * fModPlan.CountS + N).Width
                    vGrid.Columns("ZET_S" & (N1 - 1) * fModPlan.CountS + N).Tag = ViewWorks.Global_Fact

                    For Each Column As CColumn In fModPlan.ColumnsVZColl
                        If Column.ID = 107 Or Column.ID = 108 Then Continue For
                        S = "Сессия " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountS + N) + "  (" + Column.Abbr + ")"

                        wAll = wAll + 1
                        AddChildColumnInDiscGrid(vGrid, Column.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , True, wAll, False)
                        vGrid.Columns(Column.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = Column.ID

                        ' Workload column ID 1000 is shown light green in the session columns
                        ' only.
                        If Column.ID = 1000 Then
                            vGrid.Columns(Column.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).AppearanceCell.BackColor = Color.LightGreen
                        End If

                        If Column.HasInter Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "Inter_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisInterHours, , False)
                            vGrid.Columns(Column.Name & "Inter_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = Column.ID
                        End If
                        If Column.HasDistH Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "Dist_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisDistHours, , False)
                            vGrid.Columns(Column.Name & "Dist_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = Column.ID
                        End If
                        If Column.HasPrPreparing Then
                            AddChildColumnInDiscGrid(vGrid, Column.Name & "PrPreparing_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisPrPreparingHours, , False)
                            vGrid.Columns(Column.Name & "PrPreparing_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = Column.ID
                        End If

                        vGrid.Columns(Column.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = Column.ID
                    Next
                    ' As in the semester loop, IDs 107 and 108 are added after the other session
                    ' workload columns.
                    For Each ColumnVZ As CColumn In fModPlan.ColumnsVZColl
                        If ColumnVZ.ID = 107 Or ColumnVZ.ID = 108 Then
                            S = "Сессия " + Main.GetStrImestrNum((N1 - 1) * fModPlan.CountS + N) + "  (" + ColumnVZ.Abbr + ")"
                            wAll = wAll + 1
                            AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , True, wAll, False)
                            vGrid.Columns(ColumnVZ.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = ColumnVZ.ID

                            If ColumnVZ.ID = 107 Or ColumnVZ.ID = 108 And fRUP.flagForELNENO = True Then
                                vGrid.Columns(ColumnVZ.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).OptionsColumn.AllowEdit = False
                                vGrid.Columns(ColumnVZ.Name & "_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center
                            End If


                            If ColumnVZ.HasInter Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "Inter_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisInterHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "Inter_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = ColumnVZ.ID
                            End If
                            If ColumnVZ.HasDistH Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "Dist_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisDistHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "Dist_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = ColumnVZ.ID
                            End If
                            If ColumnVZ.HasPrPreparing Then
                                AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "PrPreparing_S" + ((N1 - 1) * fModPlan.CountS + N).ToString(), S, FormatType.Numeric, , VisPrPreparingHours, , False)
                                vGrid.Columns(ColumnVZ.Name & "PrPreparing_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()).Tag = ColumnVZ.ID
                            End If
                        End If
                    Next
                    ' Control_S<n> closes each session's block and takes the last position of that
                    ' session. Its field name doubles as its caption, and it shows the memo2
                    ' editor read-only.
                    wAll = wAll + 1
                    ss = "Control_S" + ((N1 - 1) * fModPlan.CountS + N).ToString()
                    AddChildColumnInDiscGrid(vGrid, ss, ss, , , True, wAll, False)
                    vGrid.Columns(ss).OptionsColumn.AllowEdit = False
                    vGrid.Columns(ss).ColumnEdit = memo2
                    vGrid.Columns(ss).AppearanceCell.TextOptions.WordWrap = 2
                    vGrid.Columns(ss).AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                    vGrid.Columns(ss).AppearanceCell.Options.UseTextOptions = True
                Next

                ' Course totals follow all the sessions of the course. They are read-only, centred
                ' and grey; the ET total exists only under flagJALNETIX.
                S = "Курс " & N1 & " з.е."
                AddChildColumnInDiscGrid(vGrid, "ZET_C" + N1.ToString(), S, FormatType.Custom)
                vGrid.Columns("ZET_C" + N1.ToString()).OptionsColumn.AllowEdit = False
                vGrid.Columns("ZET_C" + N1.ToString()).AppearanceCell.BackColor = Color.LightGray
                vGrid.Columns("ZET_C" + N1.ToString()).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center

                If fRUP.flagJALNETIX Then
                    S = "Курс " & N1 & " е.т."
                    AddChildColumnInDiscGrid(vGrid, "ET_C" + N1.ToString(), S, FormatType.Custom)
                    vGrid.Columns("ET_C" + N1.ToString()).OptionsColumn.AllowEdit = False
                    vGrid.Columns("ET_C" + N1.ToString()).AppearanceCell.BackColor = Color.LightGray
                    vGrid.Columns("ET_C" + N1.ToString()).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center
                End If

                ' Unlike the semester and session loops, this loop covers every workload column,
                ' including IDs 107 and 108. wAll advances once per column here even though the
                ' total columns are added without it, so the next course's positions start that
                ' many places further on.
                For Each ColumnVZ As CColumn In fModPlan.ColumnsVZColl
                    S = "Курс " & N1 & " (" + ColumnVZ.Abbr + ")"
                    wAll = wAll + 1


                    AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "_C" + N1.ToString(), S, FormatType.Numeric)
                    vGrid.Columns(ColumnVZ.Name & "_C" + N1.ToString()).Tag = ColumnVZ.ID
                    vGrid.Columns(ColumnVZ.Name & "_C" + N1.ToString()).OptionsColumn.AllowEdit = False
                    vGrid.Columns(ColumnVZ.Name & "_C" + N1.ToString()).AppearanceCell.BackColor = Color.WhiteSmoke
                    vGrid.Columns(ColumnVZ.Name & "_C" + N1.ToString()).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center
                    ' Practical-preparation totals per course are white and read-only, and their
                    ' caption is the column abbreviation plus a fixed suffix.
                    If ColumnVZ.HasPrPreparing Then
                        AddChildColumnInDiscGrid(vGrid, ColumnVZ.Name & "PrPreparing_C" + N1.ToString(), ColumnVZ.Abbr & " пр. подгот", FormatType.Numeric)
                        vGrid.Columns(ColumnVZ.Name & "PrPreparing_C" + N1.ToString()).Tag = ColumnVZ.ID
                        vGrid.Columns(ColumnVZ.Name & "PrPreparing_C" + N1.ToString()).OptionsColumn.AllowEdit = False
                        vGrid.Columns(ColumnVZ.Name & "PrPreparing_C" + N1.ToString()).AppearanceCell.BackColor = Color.White
                        vGrid.Columns(ColumnVZ.Name & "PrPreparing_C" + N1.ToString()).AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Center
                    End If

                Next


            Next
            ' The department code and name follow all the course blocks. The code column uses
            ' LookUpEditKafNum; the name column is read-only, wraps its text and shows values
            ' through LookUpEditKaf.
            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "Kaf", "Код", FormatType.Numeric, , True, wAll, False)
            vGrid.Columns("Kaf").ColumnEdit = LookUpEditKafNum

            wAll = wAll + 1
            AddChildColumnInDiscGrid(vGrid, "KafName", "Наименование", FormatType.Numeric, , True, wAll, False)
            vGrid.Columns("KafName").ColumnEdit = LookUpEditKaf
            vGrid.Columns("KafName").OptionsColumn.AllowEdit = False
            vGrid.Columns("KafName").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            vGrid.Columns("KafName").AppearanceCell.TextOptions.WordWrap = 2

            vCol0.Name = "Cmpt"
            vCol0.FieldName = "Cmpt"
            vCol0.Caption = "Компетенции"
            vCol0.OptionsColumn.AllowEdit = False
            vCol0.AppearanceCell.BackColor = Color.Gainsboro
            vCol0.AppearanceCell.TextOptions.HAlignment = Utils.HorzAlignment.Near
            vCol0.ColumnEdit = rtCmpt
            ' AutoHeight on the rich-text editor, together with RowAutoHeight below, lets
            ' competence cells grow to their content.
            vCol0.RealColumnEdit.AutoHeight = True
            vCol0.MinWidth = 400
            vCol0.Width = 400
            ' Inside the brackets the And is evaluated first, so the test is fNoInSop Or OST > 3,
            ' and the result is then combined with Not EduOO. Example: EduInt set makes fNoInSop
            ' False, so with OST 3 the column is hidden and with OST 4 it is shown; EduOO hides it
            ' in every case. When shown, the column takes the next position.
            If (fNoInSop Or Not fNoInSop And fRUP.OST > 3) And Not fRUP.EduOO Then
                vCol0.Visible = True
                wAll += 1
                vCol0.VisibleIndex = wAll
            Else
                vCol0.Visible = False
                vCol0.VisibleIndex = -1
            End If


            ' Cmpt enters the view only after all its properties, visibility and position are set.
            vGrid.Columns.Add(vCol0)
            ' Number and PNumber are passed -1 and False and carry data only; Number is the last
            ' sort key.
            AddChildColumnInDiscGrid(vGrid, "Number", "№", FormatType.Numeric, , False, -1, False, )
            AddChildColumnInDiscGrid(vGrid, "PNumber", "№ п/п", FormatType.Numeric, , False, -1, False, )


            ' Header text stays on one line, and rows grow to fit memo and rich-text cells. Column
            ' resizing is turned off, so the widths copied from FMainGrid cannot be changed in
            ' this view.
            .Appearance.HeaderPanel.TextOptions.WordWrap = Utils.WordWrap.NoWrap
            .Appearance.HeaderPanel.GradientMode = Drawing2D.LinearGradientMode.Vertical
            .OptionsView.RowAutoHeight = True
            .Appearance.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
            .OptionsCustomization.AllowColumnResizing = False
            ' The sort keys are set between BeginSort and EndSort, so the rows are sorted once.
            ' The order in which SortOrder is set gives their priority: IsVBlock (when enabled),
            ' then IsNotEmpty descending so that True rows come before False, then Number.
            .BeginSort()

            ' This is only a DBNull check: any stored value of FlagNotAutoSortIndex, including
            ' false or zero, turns on the IsVBlock sort.
            If Not Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagNotAutoSortIndex")) Then
                .Columns("IsVBlock").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            End If

            .Columns("IsNotEmpty").SortOrder = DevExpress.Data.ColumnSortOrder.Descending

            .Columns("Number").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

            .EndSort()
        End With

        ' Format conditions are added after the last column exists and before EndInit closes the
        ' batch opened by BeginInit.
        AddFormatConditionsInGrid(vGrid)
        vGrid.EndInit()
    End Sub


End Class
