' Sets the look of every cell in the main plan grid and its three child grids while they paint:
' font, alignment, fore color and background. The style depends on the row's kind (TypeObject,
' VidObject, level), on the column's field name, Tag and position relative to anchor columns such
' as Name, Subject, ZETExp, ZET1, HinZET and Kaf, and on print mode (bPrintPlan). It also reads
' shared state: the plan dataset PlanDS, its lock table ПланыСтрокиЗапрет, PlanParamRow, the
' per-level tables in fModPlan and the multi-row selection fSelectedRows. Many branches end with
' Exit Sub, so a later rule only applies when no earlier rule returned; otherwise the last
' BackColor assigned wins.
Imports DevExpress.XtraBars
Imports DevExpress.BarManager
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports SOLBEFEN.dsSOLBEFEN
Imports MMIS
Imports MMIS.Global
Imports FCSharp8
Imports DevExpress.XtraEditors.Repository
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports FlexCell

Partial Public Class CGDPlanModule

    ''' <summary>
    ''' A single handler serves all four views; each view's Tag holds its nesting level, which is
    ''' compared with a row's LevelNum further down.
    ''' </summary>
    Private Sub FMainGrid_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles FMainGrid.RowCellStyle, FGridChild1.RowCellStyle, FGridChild2.RowCellStyle, FGridChild3.RowCellStyle

        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim PPlanRow As DataRow
        Dim cBGPartName As Color

        ' GetDataRow returns Nothing for handles that have no data row behind them, such as group
        ' rows, and those cells are left unstyled.
        PPlanRow = View.GetDataRow(e.RowHandle)
        ' Part-name colour alternates by level: a view tagged 2 gives 2 Mod 2 = 0 and so
        ' cPale2Green, while levels 1 and 3 get cPaleGreen. Nested grids therefore differ from
        ' their parents.
        cBGPartName = If(View.Tag Mod 2 = 0, cPale2Green, cPaleGreen)
        If PPlanRow Is Nothing Then
            Exit Sub
        End If

        Dim rBL As dsSOLBEFEN.ПланыЦиклыRow
        Dim rPart As DataRow
        Dim bIsFiz As Boolean = False
        Dim bIsBlockEdit As Boolean = False
        Dim cBGClearPart As Color = Color.Gainsboro

        ' Looks up the row's block in ПланыЦиклы by IdBlock; rBL stays Nothing when there is no
        ' match, and the VarMaxVar rule below checks for that.
        rBL = PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(PPlanRow.Item("IdBlock")))
        If PPlanRow.Item("LevelNum") > 1 And PPlanRow.Item("VidObject") <> 1 Then
            If PPlanRow.Item("VidObject") = 3 Then
                ' For a VidObject 3 row below level 1, the rule is set when the same level table
                ' holds a sibling with the same IDParent, VidObject 2 and a non-zero PzType. For
                ' example, the filter becomes "IDParent=15 and VidObject=2 and
                ' IsNull(PzType,0)<>0". The result is used by the editable-load branch further
                ' down.
                bIsBlockEdit = fModPlan(PPlanRow.Item("LevelNum")).Select("IDParent=" & PPlanRow.Item("IDParent") & " and VidObject=" & 2 & " and IsNull(PzType,0)<>" & 0).Length > 0
            End If
        End If
        ' In print mode both tint colours become white, so printed output keeps only the few
        ' explicit colours set below.
        If bPrintPlan Then
            cBGClearPart = Color.White
            cBGPartName = Color.White
        End If
        ' Every cell is first given ModFont's family and style at its current size; later branches
        ' may replace this with MainModFont, ControlFont or Tahoma.
        e.Appearance.Font = New Font(ModFont.Name, e.Appearance.Font.Size, ModFont.Style)
        e.Appearance.TextOptions.VAlignment = VertAlignment.Center

        If Not PPlanRow Is Nothing Then
            ' Text columns KafName, Name and Subject keep their default alignment; all other
            ' columns are centered.
            If Not e.Column.FieldName = "KafName" AndAlso Not e.Column.FieldName = "Name" AndAlso Not e.Column.FieldName = "Subject" Then
                e.Appearance.TextOptions.HAlignment = HorzAlignment.Center
            End If
            If e.Column.FieldName = "Index" Then
                e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
                e.Appearance.BackColor = cBGPartName
                ' The Index column keeps the part colour only when the plan's TypeViewIndex is
                ' Redact; otherwise it takes the cleared colour.
                If GetValueIsDBNull(PlanParamRow.Item("TypeViewIndex")) <> Constants.TypeViewIndex.Redact Then
                    e.Appearance.BackColor = cBGClearPart
                End If
                ' In print mode, with the Plan_SetColorDiffPr setting on, rows flagged IsDiff get
                ' a sky-blue Index cell.
                If bPrintPlan AndAlso GetValueIsDBNull(PPlanRow.Item("IsDiff")) AndAlso Settings.Print.Plan_SetColorDiffPr Then e.Appearance.BackColor = Color.LightSkyBlue
            ElseIf e.Column.FieldName = "VarAudBase" OrElse e.Column.FieldName = "VarMaxBase" Then
                ' VarAudBase and VarMaxBase keep only the font and alignment set above.
                Exit Sub
            Else
                ' A VarMaxVar cell is painted and left when printing, when a parent block exists,
                ' and when that parent's СтарыйКод differs from CNs.ПЗаПр.
                If e.Column.FieldName = "VarMaxVar" AndAlso bPrintPlan AndAlso Not rBL Is Nothing AndAlso Not rBL.ПланыЦиклыRowParent Is Nothing AndAlso GetValueIsDBNull(rBL.ПланыЦиклыRowParent.Item("СтарыйКод")) <> CNs.ПЗаПр Then
                    If bPrintPlan Then
                        e.Appearance.BackColor = cBGPartName
                    Else
                        e.Appearance.BackColor = Color.FromArgb(255, 218, 238, 243)
                    End If
                    Exit Sub
                End If
                ' While OST is below 3.75, the VarAudVar and VarMaxVar cells of Нагрузка rows are
                ' painted and left. When YPrWithTO is set, this applies only to rows whose TypePr
                ' is not vonline.
                If (e.Column.FieldName = "VarAudVar" Or e.Column.FieldName = "VarMaxVar") AndAlso OST < 3.75 Then
                    If (Not YPrWithTO AndAlso PPlanRow.Item("TypeObject") = TypeObject.Нагрузка) OrElse (YPrWithTO AndAlso PPlanRow.Item("TypeObject") = TypeObject.Нагрузка AndAlso GetValueIsDBNull(PPlanRow.Item("TypePr")) <> TypePr.vonline) Then
                        If bPrintPlan Then
                            e.Appearance.BackColor = cBGPartName
                        Else
                            e.Appearance.BackColor = cBGClearPart
                        End If
                        Exit Sub
                    End If
                End If

                ' Marks HPlanAud in Tomato for IsRusHistory rows when the plan flag
                ' FlagDiscRusHistory is set, HoursPereatt is zero and HPlanAudPercent is below the
                ' threshold. The threshold is 0.8 when OchF is set and 0.4 otherwise, so a value
                ' of 0.5 is flagged only in the first case.
                If e.Column.FieldName = "HPlanAud" AndAlso PPlanRow.Item("IsRusHistory") AndAlso Not PlanParamRow Is Nothing AndAlso GetValueIsDBNull(PlanParamRow.Item("FlagDiscRusHistory")) AndAlso GetValueIsDBNull(PPlanRow.Item("HoursPereatt")) = 0 AndAlso GetValueIsDBNull(PPlanRow.Item("HPlanAudPercent")) < If(OchF = True, 0.8, 0.4) Then
                    e.Appearance.BackColor = Color.Tomato
                    Exit Sub
                End If
            End If

            If e.Column.FieldName <> "Index" AndAlso e.Column.FieldName <> "KafName" Then
                ' First group: hour and fact columns, any name containing HPlan or _C, and columns
                ' tagged дистОст. Every other column falls to the Else branch further down.
                If e.Column.FieldName = "ZETFact" OrElse e.Column.FieldName = "ETFact" OrElse InStr(e.Column.FieldName, "HPlan") > 0 OrElse e.Column.FieldName = "ZETOstIzuch" OrElse e.Column.FieldName = "HoursOstIzuch" OrElse e.Column.FieldName = "HoursAudNOstIzuch" OrElse e.Column.Tag = HoursType.дистОст OrElse InStr(e.Column.FieldName, "_C") > 0 Then
                    ' VB's non-short-circuit And binds tighter than AndAlso and Or here. The
                    ' condition reads as the HPlanItogo column being cleared only when EduOO is
                    ' set, while all other listed exclusions stay uncleared.
                    If bPrintPlan And InStr(e.Column.FieldName, "_C") > 0 Then e.Appearance.BackColor = cBGPartName
                    If InStr(e.Column.FieldName, "_C") = 0 AndAlso e.Column.FieldName <> "ZETFact" AndAlso (e.Column.FieldName <> "HPlanItogo" Or e.Column.FieldName = "HPlanItogo" And EduOO) AndAlso e.Column.Tag <> HoursType.дистОст And e.Column.FieldName <> "HPlanSRS" AndAlso e.Column.FieldName <> "ETFact" Then e.Appearance.BackColor = cBGClearPart
                    ' Period rows (ДатыПериоды, ПериодАттестации) use the main font, and their _C
                    ' cells are cleared.
                    If PPlanRow.Item("TypeObject") = TypeObject.ДатыПериоды Or PPlanRow.Item("TypeObject") = TypeObject.ПериодАттестации Then
                        e.Appearance.Font = New Font(MainModFont.Name, e.Appearance.Font.Size, MainModFont.Style)
                        If InStr(e.Column.FieldName, "_C") > 0 Then e.Appearance.BackColor = cBGClearPart
                    End If
                    ' Columns whose names contain Inter, Dist or PrPreparing are drawn as
                    ' underlined links: blue on screen, black in print, and bold as well on period
                    ' rows.
                    If InStr(e.Column.FieldName, "Inter") > 0 Or InStr(e.Column.FieldName, "Dist") > 0 Or InStr(e.Column.FieldName, "PrPreparing") > 0 Then
                        e.Appearance.ForeColor = If(bPrintPlan, Color.Black, Color.Blue)
                        If PPlanRow.Item("TypeObject") = TypeObject.ДатыПериоды Or PPlanRow.Item("TypeObject") = TypeObject.ПериодАттестации Then
                            e.Appearance.Font = New Font("Tahoma", e.Appearance.Font.Size, System.Drawing.FontStyle.Underline Or System.Drawing.FontStyle.Bold)
                        Else
                            e.Appearance.Font = New Font("Tahoma", e.Appearance.Font.Size, System.Drawing.FontStyle.Underline)
                        End If
                    End If
                    Dim bIsDist As Boolean
                    ' bIsDist starts True for дистОст columns and is reset only when the base
                    ' value exists. The base column is the field name with the suffix removed, so
                    ' H1Inter looks up H1. If the base value is DBNull, or the row is a period
                    ' row, the cell stays cleared. For other rows, only a Нагрузка row that is not
                    ' multiselect, under a plan without IsNotEqualsVZ, can stay cleared, and then
                    ' only when IsDVnotEquals is false.
                    If e.Column.Tag = HoursType.дистОст Then
                        bIsDist = True
                        If InStr(e.Column.FieldName, "PrPreparing") <= 0 OrElse Not IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "PrPreparing", ""))) Then
                            If InStr(e.Column.FieldName, "Inter") <= 0 OrElse Not IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Inter", ""))) Then
                                If InStr(e.Column.FieldName, "Dist") <= 0 OrElse Not IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Dist", ""))) Then
                                    If PPlanRow.Item("TypeObject") <> TypeObject.ДатыПериоды AndAlso PPlanRow.Item("TypeObject") <> TypeObject.ПериодАттестации Then
                                        If PPlanRow.Item("VidObject") = VidObject.Нагрузка AndAlso Not ModulPlan.IsMultiselect(PPlanRow) AndAlso Not PlanParamRow.IsNotEqualsVZ Then
                                            bIsDist = Not ModulPlan.IsDVnotEquals(PPlanRow)
                                        Else
                                            bIsDist = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        bIsDist = False
                    End If

                    If bIsDist Then e.Appearance.BackColor = cBGClearPart
                    ' ET_C columns other than ZET ones, and ETFact, get a gray background; in
                    ' print mode styling stops here.
                    If (InStr(e.Column.FieldName, "ET_C") > 0 AndAlso InStr(e.Column.FieldName, "ZET") = 0) OrElse e.Column.FieldName = "ETFact" Then
                        e.Appearance.BackColor = If(bPrintPlan, Color.WhiteSmoke, Color.FromArgb(255, 209, 209, 209))
                        If bPrintPlan Then Exit Sub
                    End If
                    ' Columns tagged дистОст whose name contains ET get a green background; in
                    ' print mode styling stops here.
                    If e.Column.Tag = HoursType.дистОст AndAlso InStr(e.Column.FieldName, "ET") > 0 Then
                        e.Appearance.BackColor = If(bPrintPlan, Color.WhiteSmoke, Color.FromArgb(255, 180, 230, 180))
                        If bPrintPlan Then Exit Sub
                    End If
                Else
                    ' Second group: columns outside the hour group start from the part colour, and
                    ' the rules below overwrite it.
                    e.Appearance.BackColor = cBGPartName
                    ' ZET columns and ЧасовИтого_S, plus all ЧасовИтого and HoursItogo columns
                    ' when IsWithoutZE is set, are shaded green. In print they are white for inZET
                    ' columns or for Excel export, and WhiteSmoke otherwise.
                    If InStr(e.Column.FieldName, "ZET") > 0 OrElse InStr(e.Column.FieldName, "ЧасовИтого_S") > 0 OrElse (IsWithoutZE And (InStr(e.Column.FieldName, "ЧасовИтого") > 0 Or InStr(e.Column.FieldName, "HoursItogo") > 0)) Then
                        e.Appearance.BackColor = If(bPrintPlan, If(InStr(e.Column.FieldName, "inZET") Or bToExcel, Color.White, Color.WhiteSmoke), Color.FromArgb(255, 148, 223, 148))
                        If bPrintPlan Then Exit Sub
                    End If
                    If InStr(e.Column.FieldName, "ET") > 0 AndAlso InStr(e.Column.FieldName, "ZET") = 0 Then
                        e.Appearance.BackColor = If(bPrintPlan, Color.WhiteSmoke, Color.FromArgb(255, 180, 230, 180))
                        ' On screen, a column whose name starts with ET is compared with its fact
                        ' twin, for example ET3 with ETFact3. A difference turns the cell Tomato.
                        If InStr(e.Column.FieldName, "ET") = 1 AndAlso Not bPrintPlan AndAlso GetValueIsDBNull(PPlanRow.Item(e.Column.FieldName)) <> GetValueIsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "ET", "ETFact"))) Then e.Appearance.BackColor = Color.Tomato
                        If bPrintPlan Then Exit Sub
                    End If

                    ' Selection highlight applies only when more than one row is selected. Deleted
                    ' or detached rows are skipped, because reading their items would throw, and
                    ' rows from other levels are skipped by comparing the view's Tag with
                    ' LevelNum.
                    If Not fSelectedRows Is Nothing AndAlso fSelectedRows.Length > 1 Then
                        For Each drr1 As DataRow In fSelectedRows
                            If drr1.RowState = DataRowState.Deleted Or drr1.RowState = DataRowState.Detached Then Continue For
                            If View.Tag <> drr1.Item("LevelNum") Then Continue For
                            ' The row's index in its level table is turned into a row handle, and
                            ' the result is compared with the cell's handle. A match on a row
                            ' marked IsNotEmpty paints it light blue and ends styling.
                            Dim fvrh As Integer = fModPlan(drr1.Item("LevelNum")).Rows.IndexOf(drr1)
                            If View.GetRowHandle(fvrh) = e.RowHandle And drr1.Item("IsNotEmpty") Then
                                e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.LightBlue)
                                Exit Sub
                            End If
                        Next
                    End If
                    Select Case PPlanRow.Item("TypeObject")
                        Case TypeObject.ДатыПериоды
                            e.Appearance.Font = New Font(MainModFont.Name, e.Appearance.Font.Size, MainModFont.Style)
                            e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.LightGreen)
                        Case TypeObject.ПериодАттестации
                            e.Appearance.Font = New Font(MainModFont.Name, e.Appearance.Font.Size, MainModFont.Style)
                            e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.MediumSpringGreen)
                        Case TypeObject.Подстановка
                            e.Appearance.Font = New Font(ControlFont.Name, e.Appearance.Font.Size, ControlFont.Style)
                    End Select

                    Select Case e.Column.FieldName
                        Case "IsSelect"
                            If PPlanRow.Item("VidObject") <> VidObject.Нагрузка AndAlso Not ModulPlan.IsMultiselect(PPlanRow) AndAlso Not ModulPlan.IsDVnotEquals(PPlanRow) Then
                                e.Appearance.BackColor = cBGClearPart
                            End If

                            ' In plans with profiles where КодООП differs from КодАктивногоООП,
                            ' rows whose IDProfil equals КодАктивногоООП get a Thistle second
                            ' (gradient) colour on the IsSelect cell.
                            If PlanDS.ПланыПрофили.Count > 0 AndAlso GetValueIsDBNull(MyPlanRow.Item("КодООП")) <> GetValueIsDBNull(MyPlanRow.Item("КодАктивногоООП")) AndAlso GetValueIsDBNull(PPlanRow.Item("IDProfil")) = GetValueIsDBNull(MyPlanRow.Item("КодАктивногоООП")) Then
                                e.Appearance.BackColor2 = Color.Thistle
                            End If

                        Case "Name"
                            e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
                            If PPlanRow.Item("IsPhizk") Then e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.FromArgb(255, 180, 234, 180))
                            ' A lock record with КодЗапрета 0 for this row clears the Name cell,
                            ' overriding the IsPhizk tint set just before.
                            If PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & 0).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                            Exit Sub
                        Case "IDPart"
                            If bPrintPlan Then
                                e.Appearance.BackColor = Color.White
                                Exit Sub
                            End If
                            Dim rDBlock As DataRow
                            ' Nested rows take their block from the parent row, found by IDParent
                            ' in the previous level's table through its primary key. Level 1 rows
                            ' use their own IDBlock.
                            If PPlanRow.Item("LevelNum") > 1 Then
                                With fModPlan(PPlanRow.Item("LevelNum") - 1).Rows.Find(PPlanRow.Item("IDParent"))
                                    rDBlock = PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(.Item("IDBlock")))
                                End With
                            Else
                                rDBlock = PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(PPlanRow.Item("IDBlock")))
                            End If

                            ' IDPart is cleared when the block type is not НИРС, or when the row
                            ' sits on level 1.
                            If (Not rDBlock Is Nothing) AndAlso (rDBlock.Item("ТипБлока") <> TypeBlock.НИРС Or (PPlanRow.Item("LevelNum") = 1 And rDBlock.Item("ТипБлока") = TypeBlock.НИРС)) Then
                                e.Appearance.BackColor = cBGClearPart
                            End If
                            Exit Sub
                        Case "Level", "Subject"
                            If PPlanRow.Item("TypeObject") = TypeObject.ДатыПериоды OrElse PPlanRow.Item("TypeObject") = TypeObject.ПериодАттестации Then e.Appearance.BackColor = cBGClearPart
                        Case "Cmpt"
                            e.Appearance.BackColor = cBGClearPart
                            e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
                            Exit Sub
                    End Select
                    ' IsPhizk rows tint every non-ZET column except IsSelect. СРС columns use a
                    ' stronger green when the row is IsWithoutZET or its block is CNs.ПЗаЭ.
                    If PPlanRow.Item("IsPhizk") And InStr(e.Column.FieldName, "ZET") = 0 And e.Column.FieldName <> "IsSelect" Then
                        e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.FromArgb(255, 180, 234, 180))
                        If (PPlanRow.Item("IsWithoutZET") Or GetValueIsDBNull(PPlanRow.Item("IDBlock")) = CNs.ПЗаЭ) And e.Column.Tag = HoursType.СРС Then
                            e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.FromArgb(255, 148, 223, 148))
                        End If
                        rPart = PlanDS.ПланыЦиклы.Rows.Find(PPlanRow.Item("IDPart"))
                        ' bIsFiz is only ever set here, from the part's Физкультура flag or HinZET
                        ' equal to 200. For rows without IsPhizk it stays False when the later
                        ' rules read it.
                        If Not rPart Is Nothing Then bIsFiz = GetValueIsDBNull(rPart.Item("Физкультура")) Or GetValueIsDBNull(PPlanRow.Item("HinZET")) = 200
                    End If
                    ' For EduDPO plans, СРС columns of IsWithoutZET rows get the stronger green as
                    ' well.
                    If EduDPO And PPlanRow.Item("IsWithoutZET") And e.Column.Tag = HoursType.СРС Then
                        e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.FromArgb(255, 148, 223, 148))
                    End If

                    ' Rows with an empty Name have every column right of Name painted white. Any
                    ' exception in this lookup, for example a view without a Name column, ends
                    ' styling with what has been set so far.
                    Try
                        If GetStrValueIsDBNull(PPlanRow.Item("Name")) = "" And e.Column.AbsoluteIndex > View.Columns("Name").AbsoluteIndex Then
                            e.Appearance.BackColor = Color.White
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Exit Sub
                    End Try
                    ' Editable-load branch: Нагрузка rows not in block edit, not multiselect,
                    ' without IsDVnotEquals and not ДатыПериоды, in plans whose IsNotEqualsOther
                    ' flag is unset. The Kaf column is excluded. Every other row goes to the Else
                    ' branch.
                    If PPlanRow.Item("VidObject") = VidObject.Нагрузка AndAlso Not bIsBlockEdit AndAlso Not ModulPlan.IsMultiselect(PPlanRow) AndAlso Not ModulPlan.IsDVnotEquals(PPlanRow) AndAlso PPlanRow.Item("TypeObject") <> TypeObject.ДатыПериоды AndAlso Not PlanParamRow Is Nothing AndAlso e.Column.FieldName <> "Kaf" AndAlso Not GetValueIsDBNull(PlanParamRow.Item("IsNotEqualsOther")) Then
                        ' With IsEqualsDV, every column right of Name is cleared, and Inter, Dist
                        ' and PrPreparing columns keep their link look.
                        If PlanParamRow.IsEqualsDV And e.Column.AbsoluteIndex > View.Columns("Name").AbsoluteIndex Then
                            e.Appearance.BackColor = cBGClearPart
                            If InStr(e.Column.FieldName, "Inter") > 0 Or InStr(e.Column.FieldName, "Dist") > 0 Or InStr(e.Column.FieldName, "PrPreparing") > 0 Then
                                e.Appearance.ForeColor = If(bPrintPlan, Color.Black, Color.Blue)
                                e.Appearance.Font = New Font(e.Appearance.Font.Name, e.Appearance.Font.Size, System.Drawing.FontStyle.Underline)
                            End If
                        Else
                            ' And binds tighter than Or here. The rule clears columns from ZETExp
                            ' through ZET1, and past ZET1 it clears every ZET column. It also
                            ' clears Часов columns without _S, but only for rows where
                            ' IsWithoutZET is unset.
                            If e.Column.AbsoluteIndex >= View.Columns("ZETExp").AbsoluteIndex And e.Column.AbsoluteIndex <= View.Columns("ZET1").AbsoluteIndex Or (e.Column.AbsoluteIndex >= View.Columns("ZET1").AbsoluteIndex And (InStr(e.Column.FieldName, "ZET") > 0 Or (InStr(e.Column.FieldName, "Часов") > 0 And InStr(e.Column.FieldName, "_S") = 0) And Not GetValueIsDBNull(PPlanRow.Item("IsWithoutZET")))) Then
                                e.Appearance.BackColor = cBGClearPart
                            End If
                            ' Unless the plan sets IsNotEqualsCtrl, control columns are cleared.
                            ' These are the columns between Subject and ZETExp, plus those from
                            ' ZETExp onward whose name holds the control attribute or Control_S.
                            If Not PlanParamRow.IsNotEqualsCtrl And (e.Column.AbsoluteIndex > View.Columns("Subject").AbsoluteIndex And e.Column.AbsoluteIndex < View.Columns("ZETExp").AbsoluteIndex Or e.Column.AbsoluteIndex >= View.Columns("ZETExp").AbsoluteIndex And (InStr(e.Column.FieldName, Plan.GetVZ(ItemsVZ.Контроль).AttrH) > 0 Or InStr(e.Column.FieldName, "Control_S") > 0)) Then
                                e.Appearance.BackColor = cBGClearPart
                            End If
                            ' The remaining non-control columns from ZETExp onward are cleared,
                            ' and styling stops. This happens when the plan lacks IsNotEqualsVZ,
                            ' or when it has it and the row is either an IsDiff Нагрузка row or an
                            ' АудиторныеЧасы row.
                            If (Not PlanParamRow.IsNotEqualsVZ Or (PlanParamRow.IsNotEqualsVZ And ((PPlanRow.Item("TypeObject") = TypeObject.Нагрузка And Not GetValueIsDBNull(PPlanRow.Item("IsDiff"))) Or PPlanRow.Item("TypeObject") = TypeObject.АудиторныеЧасы))) And e.Column.AbsoluteIndex >= View.Columns("ZETExp").AbsoluteIndex And InStr(e.Column.FieldName, Plan.GetVZ(ItemsVZ.Контроль).AttrH) = 0 And InStr(e.Column.FieldName, "Control_S") = 0 Then
                                e.Appearance.BackColor = cBGClearPart
                                Exit Sub
                            End If
                        End If
                    Else
                        rPart = PlanDS.ПланыЦиклы.Rows.Find(PPlanRow.Item("IDPart"))
                        Dim bIsClinik As Boolean = False
                        ' bIsClinik marks parts whose СтарыйКод equals CNs.Клинциклы; it only
                        ' affects the Подстановка column right after Subject.
                        If Not rPart Is Nothing Then bIsClinik = GetValueIsDBNull(rPart.Item("СтарыйКод")) = CNs.Клинциклы
                        ' Rows of type ЗагрузкаПодразделений and Подстановка qualify here, and so
                        ' do Нагрузка cells outside _C columns.
                        If PPlanRow.Item("TypeObject") = TypeObject.ЗагрузкаПодразделений Or PPlanRow.Item("TypeObject") = TypeObject.Подстановка Or (PPlanRow.Item("TypeObject") = TypeObject.Нагрузка And InStr(e.Column.FieldName, "_C") = 0) Then
                            ' The cleared cells are correction-tagged columns and HoursItogo,
                            ' HoursPereatt and СРС cells of rows that have ZET. For bIsFiz rows,
                            ' HoursPereatt and СРС are excluded as well. The rule also clears
                            ' HinZET when IsDiffHinZET is off and OST is at least 3.5, and ZET
                            ' cells of IsWithoutZET rows. For Подстановка rows, it clears the
                            ' columns between Subject and ZETExp, where the first of them is
                            ' cleared only outside clinic parts.
                            If e.Column.Tag = HoursType.КорректЗЕ Or e.Column.Tag = HoursType.КорректЧас Or (e.Column.FieldName = "HoursItogo" And Not PPlanRow.Item("IsWithoutZET")) Or ((e.Column.FieldName = "HoursPereatt" OrElse e.Column.FieldName = "HoursAudNPereatt") And Not bIsFiz And Not PPlanRow.Item("IsWithoutZET")) Or (e.Column.Tag = HoursType.СРС And Not PPlanRow.Item("IsWithoutZET") And Not bIsFiz And InStr(e.Column.FieldName, "ЧасовИтого_S") = 0) Or (e.Column.FieldName = "HinZET" And Not IsDiffHinZET And OST >= 3.5) Or (InStr(e.Column.FieldName, "ZET") > 0 And PPlanRow.Item("IsWithoutZET")) Or (PPlanRow.Item("TypeObject") = TypeObject.Подстановка And e.Column.AbsoluteIndex > View.Columns("Subject").AbsoluteIndex + 1 And e.Column.AbsoluteIndex < View.Columns("ZETExp").AbsoluteIndex) Or (PPlanRow.Item("TypeObject") = TypeObject.Подстановка And e.Column.AbsoluteIndex = View.Columns("Subject").AbsoluteIndex + 1 And Not bIsClinik) Then
                                e.Appearance.BackColor = cBGClearPart
                                ' ZET columns right of HinZET use dark gray instead, or white in
                                ' print.
                                If e.Column.AbsoluteIndex > View.Columns("HinZET").AbsoluteIndex AndAlso InStr(e.Column.FieldName, "ZET") > 0 Then
                                    e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.DarkGray)
                                End If
                            ElseIf InStr(e.Column.FieldName, "Inter") > 0 Or InStr(e.Column.FieldName, "Dist") > 0 Or InStr(e.Column.FieldName, "PrPreparing") > 0 Then
                                e.Appearance.ForeColor = If(bPrintPlan, Color.Black, Color.Blue)
                                e.Appearance.Font = New Font("Tahoma", e.Appearance.Font.Size, System.Drawing.FontStyle.Underline)
                                ' A link column whose base value, named without the suffix, is
                                ' DBNull is cleared.
                                If InStr(e.Column.FieldName, "Inter") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Inter", ""))) Or InStr(e.Column.FieldName, "Dist") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Dist", ""))) Or InStr(e.Column.FieldName, "PrPreparing") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "PrPreparing", ""))) Then e.Appearance.BackColor = cBGClearPart
                            End If
                        ElseIf PPlanRow.Item("TypeObject") = TypeObject.АудиторныеЧасы Then
                            ' АудиторныеЧасы rows clear every column after ZETExp except Kaf.
                            ' ZETExp and the ZET columns right of HinZET are then shown light
                            ' green.
                            If e.Column.FieldName <> "Kaf" And e.Column.AbsoluteIndex > View.Columns("ZETExp").AbsoluteIndex Then
                                e.Appearance.BackColor = cBGClearPart
                            End If

                            If e.Column.FieldName = "ZETExp" Or (e.Column.AbsoluteIndex > View.Columns("HinZET").AbsoluteIndex And InStr(e.Column.FieldName, "ZET") > 0) Then e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.LightGreen)
                        Else
                            ' Any other row type clears HinZET and every column from just after
                            ' Subject onward, except Kaf and KafName, using the main font. Its ZET
                            ' columns right of HinZET turn light gray.
                            If e.Column.FieldName = "HinZET" Or (e.Column.AbsoluteIndex >= (View.Columns("Subject").AbsoluteIndex + 1) AndAlso e.Column.FieldName <> "Kaf" AndAlso e.Column.FieldName <> "KafName") Then
                                e.Appearance.Font = New Font(MainModFont.Name, e.Appearance.Font.Size, MainModFont.Style)
                                e.Appearance.BackColor = cBGClearPart
                                If e.Column.AbsoluteIndex > View.Columns("HinZET").AbsoluteIndex And InStr(e.Column.FieldName, "ZET") > 0 Then e.Appearance.BackColor = If(bPrintPlan, Color.White, Color.LightGray)
                            End If
                            If InStr(e.Column.FieldName, "Inter") > 0 Or InStr(e.Column.FieldName, "Dist") > 0 Or InStr(e.Column.FieldName, "PrPreparing") > 0 Then
                                e.Appearance.ForeColor = If(bPrintPlan, Color.Black, Color.Blue)
                                e.Appearance.Font = New Font("Tahoma", e.Appearance.Font.Size, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
                                If InStr(e.Column.FieldName, "Inter") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Inter", ""))) Or InStr(e.Column.FieldName, "Dist") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "Dist", ""))) Or InStr(e.Column.FieldName, "PrPreparing") > 0 And IsDBNull(PPlanRow.Item(Replace(e.Column.FieldName, "PrPreparing", ""))) Then e.Appearance.BackColor = cBGClearPart
                            End If
                        End If

                        ' Lock records in ПланыСтрокиЗапрет for this row ID clear further cells on
                        ' non-period rows. Each КодЗапрета value governs its own range of columns.
                        If PPlanRow.Item("TypeObject") <> TypeObject.ПериодАттестации And PPlanRow.Item("TypeObject") <> TypeObject.ДатыПериоды Then
                            ' Lock 0 clears ZETExp on rows with ZET that are not bIsFiz, and
                            ' HoursItogo on the rest.
                            If (If(Not PPlanRow.Item("IsWithoutZET") And Not bIsFiz, e.Column.FieldName = "ZETExp", e.Column.FieldName = "HoursItogo")) And PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & 0).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                            ' Lock 1 clears columns from ZET1 up to Kaf, but not columns tagged
                            ' 90. On rows with ZET that are not bIsFiz it spares СРС columns; on
                            ' the rest it spares ZET columns.
                            If e.Column.AbsoluteIndex >= View.Columns("ZET1").AbsoluteIndex And e.Column.AbsoluteIndex < View.Columns("Kaf").AbsoluteIndex And If(Not PPlanRow.Item("IsWithoutZET") And Not bIsFiz, e.Column.Tag <> HoursType.СРС, InStr(e.Column.FieldName, "ZET") = 0) AndAlso e.Column.Tag <> 90 AndAlso PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & 1).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                            ' The remaining lock types cover three ranges: ЧасовНенорм clears the
                            ' columns between Subject and ZETExp, Подразделения clears Kaf, and
                            ' ПоВидам clears the columns tagged 90.
                            If e.Column.AbsoluteIndex > View.Columns("Subject").AbsoluteIndex And e.Column.AbsoluteIndex < View.Columns("ZETExp").AbsoluteIndex And PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & LockType.ЧасовНенорм).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                            If e.Column.FieldName = "Kaf" And PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & LockType.Подразделения).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                            If e.Column.Tag = 90 And PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & PPlanRow.Item("ID") & " and КодЗапрета=" & LockType.ПоВидам).Length > 0 Then e.Appearance.BackColor = cBGClearPart
                        End If
                    End If
                End If
            End If
        End If

    End Sub

End Class
