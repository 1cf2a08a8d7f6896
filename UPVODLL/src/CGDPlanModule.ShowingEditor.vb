' Decides, each time one of the plan grids is about to open a cell editor, whether the focused
' cell may be edited, by setting the cancel flag of the ShowingEditor event. The handler reads the
' focused data row from the main grid control, the column from the sending view, and plan-wide
' settings from fRUP. It then applies a cascade of rules keyed on the column's field name, Tag and
' position between marker columns (Subject, ZETExp, ZET1, Kaf), and on the row's TypeObject,
' VidObject and level. Several early rules cancel and return at once, and most later rules only
' add cancellations, though a few branches explicitly allow editing again. Line locks stored in
' ПланыСтрокиЗапрет are checked last in the general branch, so they override any allow decided
' above them.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraCharts
Partial Public Class CGDPlanModule

#Region "Поля и композиция"

    ''' <summary>
    ''' One handler serves the main grid and the three child grids. Setting e.Cancel = True keeps
    ''' the cell read-only, and leaving it untouched keeps whatever value the grid passed in.
    ''' </summary>
    Private Sub FModGrid_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FMainGrid.ShowingEditor, FGridChild1.ShowingEditor, FGridChild2.ShowingEditor, FGridChild3.ShowingEditor

        Dim ViewG As GridView = TryCast(sender, GridView)
        ' The row comes from whichever view currently has focus in the shared grid control, while
        ' the column comes from the sender, so both are taken to describe the same focused cell.
        Dim dr As DataRow = CType(FMainGrid.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow

        If dr Is Nothing Then Exit Sub

        Dim IsFllkltr As Boolean = False
        Dim TstVZEq As Boolean = False
        Dim drParent As DataRow = Nothing

        ' The Index column opens only in the Redact viewing mode, and only while the row's
        ' IsNotEmpty flag is unset. In every other mode it is locked.
        If ViewG.FocusedColumn.FieldName = "Index" AndAlso _
            (Main.GetValueIsDBNull(fRUP.PlanParamRow.Item("TypeViewIndex")) <> Constants.TypeViewIndex.Redact _
             Or _
            (Main.GetValueIsDBNull(fRUP.PlanParamRow.Item("TypeViewIndex")) = Constants.TypeViewIndex.Redact And Not Main.GetValueIsDBNull(dr!IsNotEmpty))) _
        Then
            e.Cancel = True
            Exit Sub
        End If

        If ViewG.FocusedColumn.FieldName = "VarAudVar" Or ViewG.FocusedColumn.FieldName = "VarMaxVar" Then
            ' Below plan standard 3.75, the variable-hours columns are locked for group rows. When
            ' YPrWithTO is on, a group row whose TypePr is cnITR stays editable.
            If fRUP.OST < 3.75 Then
                If fRUP.YPrWithTO = False AndAlso dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeGR _
                  OrElse _
                   fRUP.YPrWithTO AndAlso dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeGR AndAlso Main.GetValueIsDBNull(dr.Item("TypePr")) <> SOLBEFEN.Global.CNs.cnITR _
                Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' Block rows and top-level rows have no parent lookup. For other rows, the parent is
        ' searched in the table one level up by IDParent and may stay Nothing if it is not found.
        If dr.Item("LevelNum") > 1 AndAlso dr.Item("VidObject") <> SOLBEFEN.Global.VidObject.vobjBlc Then
            drParent = fModPlan.Item(dr.Item("LevelNum") - 1).Rows.Find(dr.Item("IDParent"))
            If dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjPrp Then
                ' TstVZEq becomes True when a sibling under the same parent is a vobjVidZat row
                ' with a non-Empty PzType. It later keeps such Prp rows out of the
                ' equal-parameters branch.
                TstVZEq = (fModPlan.Item(dr.Item("LevelNum")).Select("IDParent=" & dr.Item("IDParent") & " and VidObject=" & SOLBEFEN.Global.VidObject.vobjVidZat & " and IsNull(PzType,0)<>" & SOLBEFEN.Global.PzType.Empty).Length > 0)
            End If
        End If

        ' Always true here, since a Nothing row has already returned above.
        If Not dr Is Nothing Then

            ' NeedCcl is only computed for columns tagged РезСостав and is False for the rest.
            ' AndAlso binds tighter than OrElse, so it is True when a suffixed column's base value
            ' is null (field "XInter" checks dr("X")), when the row is a cycle or discipline, or
            ' when a Prp row is not multiselected, has no differing parameters and IsNotEqualsVZ
            ' is off.
            Dim NeedCcl As Boolean = If(ViewG.FocusedColumn.Tag = SOLBEFEN.Global.HoursType.РезСостав, (InStr(ViewG.FocusedColumn.FieldName, "PrPreparing") > 0 AndAlso IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "PrPreparing", "")))) OrElse
                InStr(ViewG.FocusedColumn.FieldName, "Inter") > 0 AndAlso IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "Inter", ""))) OrElse
                InStr(ViewG.FocusedColumn.FieldName, "Dist") > 0 AndAlso IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "Dist", ""))) OrElse
                dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeCikl OrElse
                dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeDisc OrElse
                dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeDisc OrElse
                dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjPrp AndAlso Not fRUP.ModulPlan.IsMultiselect(dr) AndAlso
                Not fRUP.PlanParamRow.IsNotEqualsVZ AndAlso Not fRUP.ModulPlan.IsDVnotEquals(dr) _
                , False)

            ' There is no Exit here. The РезСостав tag also excludes the column from the block
            ' below, so this is the final decision for those columns.
            If NeedCcl Then e.Cancel = True

            ' The columns listed here (РезСостав, any "_C" field, Index, ZETOstIzuch,
            ' HoursOstIzuch, HPlanSRS, HPlanEx) skip all further rules and keep the cancel state
            ' reached so far.
            If Not (ViewG.FocusedColumn.Tag = SOLBEFEN.Global.HoursType.РезСостав Or InStr(ViewG.FocusedColumn.FieldName, "_C") > 0 OrElse
                ViewG.FocusedColumn.FieldName = "Index" OrElse ViewG.FocusedColumn.FieldName = "ZETOstIzuch" OrElse ViewG.FocusedColumn.FieldName = "HoursOstIzuch" OrElse
            ViewG.FocusedColumn.FieldName = "HPlanSRS" OrElse ViewG.FocusedColumn.FieldName = "HPlanEx") Then
                Dim drPart As DataRow

                ' IDPart is judged by block type. For nested rows the block is taken from the
                ' parent's IDBlock, and for top-level rows from the row's own IDBlock.
                If ViewG.FocusedColumn.FieldName = "IDPart" Then
                    Dim drParentBlock As DataRow
                    Dim rowPC As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow

                    If dr.Item("LevelNum") > 1 Then
                        drParentBlock = fModPlan.Item(dr.Item("LevelNum") - 1).Rows.Find(dr.Item("IDParent"))
                        If drParentBlock IsNot Nothing Then rowPC = fRUP.PlanDS.ПланыЦиклы.FindByКод(CType(Main.GetValueIsDBNull(drParentBlock!IDBlock), Integer))
                    Else
                        rowPC = fRUP.PlanDS.ПланыЦиклы.FindByКод(CType(Main.GetValueIsDBNull(dr!IDBlock), Integer))
                    End If

                    Dim rowPC_exist = fRUP.PlanDS.ПланыЦиклы.FindByКод(CType(Main.GetValueIsDBNull(dr!IDBlock), Integer))

                    Try
                        ' Cancels unless both the row's own block and the chosen block have a type
                        ' and the chosen block's type is 4. If either lookup returned Nothing, the
                        ' resulting exception is swallowed and control goes on to the next rule.
                        If rowPC_exist.IsТипБлокаNull OrElse rowPC.IsТипБлокаNull OrElse
                        rowPC.ТипБлока <> 4 Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try


                    ' Also locks IDPart for nested VidZat rows that are not disciplines, for
                    ' nested Prp rows, and for top-level rows whose own block is missing or has
                    ' type 4.
                    If dr.Item("LevelNum") > 1 AndAlso ((dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjVidZat AndAlso dr.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.TypeDisc) OrElse dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjPrp) _
                      OrElse (dr.Item("LevelNum") = 1 AndAlso (rowPC_exist Is Nothing OrElse rowPC_exist.ТипБлока = 4)) Then
                        e.Cancel = True
                        Exit Sub
                    End If

                Else
                    ' If drPart is Nothing, isSportSR stays False and IsFllkltr is set by HinZET
                    ' = 200 alone.
                    drPart = fRUP.PlanDS.ПланыЦиклы.Rows.Find(dr.Item("IDPart"))

                    Try
                        ' Or here does not short-circuit, so HinZET is always read. If
                        ' drPart!Физкультура or HinZET cannot be converted, the catch leaves
                        ' IsFllkltr False. IsFllkltr later unlocks the re-attestation and
                        ' total-hours columns.
                        IsFllkltr = If(drPart Is Nothing, dr.Item("HinZET") = 200, drPart!Физкультура Or dr.Item("HinZET") = 200)
                    Catch ex As Exception
                        IsFllkltr = False
                    End Try

                    Dim isSportSR As Boolean = False
                    Try
                        ' Only the part's СтарыйКод decides isSportSR. It later unlocks the column
                        ' right after Subject for RabOtch rows.
                        isSportSR = drPart.Item("СтарыйКод") = SOLBEFEN.Global.CNs.cnCTPOPTPEHNPOVAHNE
                    Catch ex As Exception
                    End Try

                    ' This is the equal-parameters branch. It takes a single-select Prp row with
                    ' no differing parameters and no VZ siblings, not a cycle, on a column other
                    ' than IsSelect, Kaf or Cmpt, and only when the plan's IsNotEqualsOther flag
                    ' is set.
                    If dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjPrp AndAlso _
                        Not fRUP.ModulPlan.IsMultiselect(dr) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(dr) AndAlso _
                    Not TstVZEq AndAlso dr.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.TypeCikl AndAlso
                    Not fRUP.PlanParamRow Is Nothing AndAlso ViewG.FocusedColumn.FieldName <> "IsSelect" AndAlso
                    ViewG.FocusedColumn.FieldName <> "Kaf" AndAlso ViewG.FocusedColumn.FieldName <> "Cmpt" AndAlso
                    Not Main.GetValueIsDBNull(CType(fRUP.PlanParamRow, Data.DataRow).Item("IsNotEqualsOther")) _
                    Then
                        ' With IsEqualsDV set, every column to the right of Name is locked and the
                        ' rest of the branch is skipped.
                        If fRUP.PlanParamRow.IsEqualsDV AndAlso (ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns(("Name")).AbsoluteIndex) Then
                            e.Cancel = True
                            Exit Sub
                        ElseIf (ViewG.FocusedColumn.AbsoluteIndex >= ViewG.Columns("ZETExp").AbsoluteIndex And _
                            ViewG.FocusedColumn.AbsoluteIndex <= ViewG.Columns("ZET1").AbsoluteIndex) Or _
                            ViewG.FocusedColumn.AbsoluteIndex >= ViewG.Columns("ZET1").AbsoluteIndex And _
                            (InStr(ViewG.FocusedColumn.FieldName, "ZET") > 0 Or _
                             (InStr(ViewG.FocusedColumn.FieldName, "Часов") > 0 And InStr(ViewG.FocusedColumn.FieldName, "_S") = 0 And Not Main.GetValueIsDBNull(dr.Item("IsWithoutZET")))) Then

                            ' Locks the ZETExp..ZET1 range, the ZET columns from ZET1 on, and the
                            ' hours columns there without "_S" when the row is IsWithoutZET. There
                            ' is no Exit, so the checks below still run.
                            e.Cancel = True
                        End If

                        ' When IsNotEqualsCtrl is off, this locks the composite columns between
                        ' Subject and ZETExp, and the columns from ZETExp on whose name contains
                        ' GetVZ(108).AttrH.
                        If Not fRUP.PlanParamRow.IsNotEqualsCtrl And _
                              (ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns("Subject").AbsoluteIndex And ViewG.FocusedColumn.AbsoluteIndex < ViewG.Columns("ZETExp").AbsoluteIndex Or _
                               ViewG.FocusedColumn.AbsoluteIndex >= ViewG.Columns("ZETExp").AbsoluteIndex And InStr(ViewG.FocusedColumn.FieldName, fRUP.Plan.GetVZ(108).AttrH) > 0) Then
                            e.Cancel = True
                        End If

                        ' Columns from ZETExp on without that attribute are locked unless
                        ' IsNotEqualsVZ is on for a row that is neither a group with IsDiff nor a
                        ' spec row.
                        If (Not fRUP.PlanParamRow.IsNotEqualsVZ Or (fRUP.PlanParamRow.IsNotEqualsVZ And ((dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeGR And Not Main.GetValueIsDBNull(dr.Item("IsDiff"))) Or dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeSpec))) And ViewG.FocusedColumn.AbsoluteIndex >= ViewG.Columns("ZETExp").AbsoluteIndex And InStr(ViewG.FocusedColumn.FieldName, fRUP.Plan.GetVZ(108).AttrH) = 0 Then
                            e.Cancel = True
                            Exit Sub
                        End If

                    Else

                        ' For subject, report and group rows, the ElseIf chain is ordered and the
                        ' first matching rule decides. Reordering it changes which columns open.
                        If dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeSPred Or
                          dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeRabOtch Or
                          dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeGR Then
                            If Main.GetStrValueIsDBNull(dr("Name")) = "" And ViewG.FocusedColumn.FieldName <> "Name" Then
                                'Не справочные параметры редактируются, если в строке заполняется название
                                e.Cancel = True
                            ElseIf Main.GetStrValueIsDBNull(dr("Name")) <> "" AndAlso InStr(ViewG.FocusedColumn.FieldName, "ЧасовАуд") > 0 Then
                                ' Once Name is filled, any column containing ЧасовАуд stays
                                ' locked.
                                e.Cancel = True
                            ElseIf ViewG.FocusedColumn.FieldName = "HoursItogo" AndAlso Not dr.Item("IsWithoutZET") _
                               OrElse ViewG.FocusedColumn.Tag = SOLBEFEN.Global.HoursType.ЧасовИтого AndAlso Not dr.Item("IsWithoutZET") AndAlso Not IsFllkltr AndAlso _
                                    InStr(ViewG.FocusedColumn.FieldName, "ЧасовИтого_S") = 0 Then
                                'в предметку нельзя вставлять итог, в итоги сразу можно
                                e.Cancel = True
                            ElseIf (ViewG.FocusedColumn.FieldName = "HoursPereatt" OrElse _
                                ViewG.FocusedColumn.FieldName = "HoursAudNPereatt") AndAlso _
                                Not IsFllkltr AndAlso Not dr.Item("IsWithoutZET") Then
                                ' Re-attestation hour columns open only for rows flagged IsFllkltr
                                ' or IsWithoutZET.
                                e.Cancel = True
                            ElseIf InStr(ViewG.FocusedColumn.FieldName, "ZET") > 0 AndAlso dr.Item("IsWithoutZET") Then
                                ' Rows marked IsWithoutZET keep every ZET column locked.
                                e.Cancel = True
                            ElseIf ViewG.FocusedColumn.FieldName = "Index" OrElse _
                                ViewG.FocusedColumn.FieldName = "IsSelect" OrElse (ViewG.FocusedColumn.FieldName = "HinZET" AndAlso Not IsDiffHinZET AndAlso fRUP.OST >= 3.5) Then
                                ' Index and IsSelect are always locked here. HinZET can be edited
                                ' only while IsDiffHinZET is set or the plan standard is below
                                ' 3.5.
                                e.Cancel = True
                            ElseIf dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeRabOtch AndAlso _
                                ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns("Subject").AbsoluteIndex + 1 AndAlso ViewG.FocusedColumn.AbsoluteIndex < ViewG.Columns("ZETExp").AbsoluteIndex Then
                                ' For report rows, columns two or more positions right of Subject
                                ' and before ZETExp are locked. The column directly right of
                                ' Subject opens only when isSportSR is set.
                                e.Cancel = True
                            ElseIf dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeRabOtch AndAlso ViewG.FocusedColumn.AbsoluteIndex = ViewG.Columns("Subject").AbsoluteIndex + 1 AndAlso Not isSportSR Then
                                e.Cancel = True
                            ElseIf InStr(ViewG.FocusedColumn.FieldName, "Inter") > 0 Then
                                ' The suffixed variants open only once their base value exists.
                                ' For example, field "XDist" needs dr("X") to be non-null.
                                If IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "Inter", ""))) Then
                                    e.Cancel = True
                                End If
                            ElseIf InStr(ViewG.FocusedColumn.FieldName, "Dist") > 0 Then
                                If IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "Dist", ""))) Then
                                    e.Cancel = True
                                End If
                            ElseIf InStr(ViewG.FocusedColumn.FieldName, "PrPreparing") > 0 Then
                                If IsDBNull(dr.Item(Replace(ViewG.FocusedColumn.FieldName, "PrPreparing", ""))) Then
                                    e.Cancel = True
                                End If
                            Else
                                ' Any other column for these row types is explicitly allowed,
                                ' overriding a cancel the grid passed in.
                                e.Cancel = False
                            End If

                        ElseIf dr.Item("TypeObject") = SOLBEFEN.Global.TypeObject.TypeSpec Then
                            If Main.GetStrValueIsDBNull(dr("Name")) = "" And ViewG.FocusedColumn.FieldName <> "Name" Then
                                'Не справочные параметры редактируются, если в строке заполняется название
                                e.Cancel = True
                            Else
                                ' For spec rows with a filled Name, columns right of ZETExp are
                                ' locked unless they are Name, HinZET, Kaf or a ZET field.
                                If ViewG.FocusedColumn.FieldName <> "Name" And ViewG.FocusedColumn.FieldName <> _
                                    "HinZET" And ViewG.FocusedColumn.FieldName <> "Kaf" And _
                                    InStr(ViewG.FocusedColumn.FieldName, "ZET") = 0 _
                                    And ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns("ZETExp").AbsoluteIndex Then
                                    ''а переодические только названия
                                    e.Cancel = True
                                End If

                                ' Columns strictly between ZETExp and ZET1 are locked as well,
                                ' even ZET fields there.
                                If ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns("ZETExp").AbsoluteIndex And _
                                    ViewG.FocusedColumn.AbsoluteIndex < ViewG.Columns("ZET1").AbsoluteIndex Then
                                    e.Cancel = True
                                End If
                            End If
                        ElseIf ViewG.FocusedColumn.FieldName = "Name" OrElse ViewG.FocusedColumn.FieldName = "Kaf" OrElse _
                            ViewG.FocusedColumn.FieldName = "IsSelect" AndAlso dr.Item("VidObject") = SOLBEFEN.Global.VidObject.vobjPrp Then

                            If dr.Item("LevelNum") > 1 And ViewG.FocusedColumn.FieldName = "IsSelect" Then

                                ' A nested row's checkbox is locked while its parent is selected
                                ' and editable otherwise. If no parent was found, the current
                                ' state is kept.
                                If Not drParent Is Nothing Then e.Cancel = drParent.Item("IsSelect")
                            Else
                                ' Name and Kaf, and IsSelect on top-level rows, are editable.
                                e.Cancel = False
                            End If

                        Else
                            ' Every remaining column of other rows is locked. The lock checks that
                            ' follow can only add cancellations.
                            e.Cancel = True
                        End If

                        'Проверка на запрет редактирования строки по блокировкам
                        If (ViewG.FocusedColumn.FieldName = "Name" Or ViewG.FocusedColumn.FieldName = "ZETExp") And _
                         fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.LckLine).Length > 0 Then e.Cancel = True

                        'Проверка на запрет редактирования ячейки по блокировкам
                        If ViewG.FocusedColumn.AbsoluteIndex >= ViewG.Columns("ZET1").AbsoluteIndex And _
                         ViewG.FocusedColumn.AbsoluteIndex < ViewG.Columns("Kaf").AbsoluteIndex AndAlso ViewG.FocusedColumn.Tag <> 90 AndAlso _
                                fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.LckVZ).Length > 0 Then e.Cancel = True

                        'Проверка на запрет редактирования ячейки составных по блокировкам
                        If ViewG.FocusedColumn.AbsoluteIndex > ViewG.Columns("Subject").AbsoluteIndex And _
                         ViewG.FocusedColumn.AbsoluteIndex < ViewG.Columns("ZETExp").AbsoluteIndex And _
                         fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.LckCompos).Length > 0 Then e.Cancel = True

                        'Проверка на запрет редактирования подразделения по блокировкам
                        If ViewG.FocusedColumn.FieldName = "Kaf" And _
                         fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.LckKaf).Length > 0 Then e.Cancel = True

                        'Проверка на запрет редактирования преп. составов по блокировкам
                        If ViewG.FocusedColumn.Tag = 90 AndAlso fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.lckCmpts).Length > 0 Then e.Cancel = True

                    End If

                End If
            End If

        End If
    End Sub


#End Region

End Class
