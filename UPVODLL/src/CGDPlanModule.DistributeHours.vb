' Opens a modal dialog for editing one plan-grid row (a discipline, module, practice or final
' attestation) and then carries the result into the grid and the plan dataset. Before showing the
' dialog, the code sets its captions, visibility and enabled state from the row's type, the plan
' settings and the locks recorded for the row in ПланыСтрокиЗапрет. Grid handlers are detached and
' the footer data update is begun before the dialog is filled, and both are restored at the end
' whichever button closes it. On OK the edits spread to the parent row, alternative disciplines,
' the regrouped children and, when the profile changed, the renumbered blocks. On cancel the row's
' columns are reset from the dialog's snapshot and sibling rows are realigned.
Imports UPVODLL.CGD_RUPDataSet
Imports SOLBEFEN.CM
Imports SOLBEFEN
Imports System.Drawing.Color
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid

Partial Public Class CGDPlanModule


#Region "Плановая сетка"


    ''' <summary>
    ''' vRow is changed in place. When the method returns, it holds either the accepted values or
    ''' the restored originals, and fModPlan and fRUP.PlanDS have been updated to match.
    ''' </summary>
    Public Sub ChangeDistributeHours(ByRef vRow As DataRow)

        Dim vIDRow As Integer = vRow("ID")
        Dim vParIDRow As Integer = CInt(GetValueIsDBNull(vRow("IDParent")))
        Dim vIDProfil As Integer = Main.GetValueIsDBNull(vRow("IDProfil"))
        Dim vLevelNum As Integer = vRow("LevelNum")
        Dim vName As String = Main.GetStrValueIsDBNull(vRow("Name"))
        Dim vIndex As String = Main.GetStrValueIsDBNull(vRow("Index"))

        Dim vIsModule As Boolean = False

        Dim vIsPract As Boolean = False
        Dim vIsGIA As Boolean = False

        ' Module_ and ModPract both count as modules here. For modules the department editor is
        ' disabled and UpdateInformAboutDisc is skipped after OK.
        vIsModule = vRow("TypeObject") = TypeObject.Module_ Or vRow("TypeObject") = TypeObject.ModPract
        vIsPract = vRow("TypeObject") = TypeObject.Practica
        vIsGIA = vRow("TypeObject") = TypeObject.PrGIA

        Dim X As Integer = 0

        Dim vDisp As DialogHoursDisc
        vDisp = New DialogHoursDisc(fRUP, PDes, vRow, False)
        Dim oldGridR As String
        With vDisp
            ' Edit handlers stay detached through the whole setup block and are attached again at
            ' its end, so setting values, texts and visibility here is not handled as a user edit.
            .RemoveHandlerEdit()


            If (fRUP.CountS > 1) Then

                ' With more than one session the dialog is taller: 700 for exactly two sessions,
                ' 810 for three or more. With a single session the designed height is kept.
                .Height = If(fRUP.CountS = 2, 700, 810)
            End If
            If Not (vIsPract) And Not (vIsGIA) Then
                .lblDiscCapt.Text = "Дисциплина"
                .lblNote.Text = Replace(.lblNote.Text, "[sObject]", "дисциплину")
            Else
                If vIsPract Then
                    .lblDiscCapt.Text = "Практика"
                    .lblNote.Text = Replace(.lblNote.Text, "[sObject]", "практику")
                Else
                    ' The attestation caption depends on OST: below 3.5 it reads ИГА, from 3.5 up
                    ' it reads ГИА. The same text replaces [sObject] in the note.
                    If fRUP.OST < 3.5R Then
                        .lblDiscCapt.Text = "ИГА"
                        .lblNote.Text = Replace(.lblNote.Text, "[sObject]", .lblDiscCapt.Text)
                    Else
                        .lblDiscCapt.Text = "ГИА"
                        .lblNote.Text = Replace(.lblNote.Text, "[sObject]", .lblDiscCapt.Text)
                    End If
                End If
            End If

            .lblDiscIndex.Text = vIndex
            .lblDiscIndex.ToolTip = vIndex
            .lblDiscName.Text = vName
            .lblDiscName.ToolTip = vName

            ' When the row's profile equals the plan's КодООП, the editor shows empty, so only a
            ' differing profile is displayed. When the profile is saved, an empty value maps back
            ' to КодООП.
            .ProfilEdit.EditValue = If(GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) = vIDProfil, DBNull.Value, vIDProfil)

            .KafEdit.Enabled = Not vIsModule
            .chHoursWithoutZET.Visible = Not vIsModule AndAlso Not vIsPract AndAlso Not vIsGIA AndAlso
                Not (fRUP.EduSPO_NPO Or fRUP.EduDPO)
            ' For asAspFGT2022 plans this overrides the rule above: the checkbox shows for every
            ' non-module. For practice or GIA it moves onto chDiffPr's line, at chDiffPr's X for
            ' GIA and at X = 550 for practice.
            If fRUP.asAspFGT2022 Then
                .chHoursWithoutZET.Visible = Not (vIsModule)
                .chHoursWithoutZET.Text = "Часы без з.е."
                If vIsPract Or vIsGIA Then
                    .chHoursWithoutZET.Location = New System.Drawing.Point(If(vIsGIA, .chDiffPr.Location.X, 550), .chDiffPr.Location.Y)
                End If
            End If
            ' AndAlso binds tighter than OrElse, so the label shows for any practice, and for GIA
            ' only when the plan is not asAspFGT2022.
            .lblVidPr.Visible = vIsPract OrElse vIsGIA AndAlso Not fRUP.asAspFGT2022
            If vIsGIA Then .lblVidPr.Text = "Вид ГИА (или обозначение в Графике)"
            .VidPrEdit.Visible = vIsPract OrElse vIsGIA AndAlso Not fRUP.asAspFGT2022
            ' The kind is editable for practice unless EduAssist is set. For GIA it is editable
            ' only when DetailGiA is set and the row is not a Component.
            .VidPrEdit.Enabled = (vIsPract AndAlso Not fRUP.EduAssist) OrElse vIsGIA AndAlso fRUP.DetailGiA AndAlso
                vRow("VidObject") <> VidObject.Component
            If vIsGIA And Not fRUP.DetailGiA Then .VidPrEdit.BackColor = System.Drawing.Color.Gainsboro
            .chDiffPr.Visible = vIsPract
            .chkHidePrInTabPract.Visible = vIsPract
            ' And binds tighter than Or, so this shows for every practice, and for GIA only when
            ' TypePr differs from CNs.UP.
            .chkNotStandartWeeks.Visible = vIsPract Or vIsGIA And GetValueIsDBNull(vRow("TypePr")) <> CNs.UP
            .chkVisibleAllCtrl.Visible = Not vIsGIA
            ' Exactly one of PanelZET and PanelHours is visible. The hours panel shows when the
            ' row or the whole plan is counted without ZET.
            .PanelZET.Visible = Not (Main.GetValueIsDBNull(vRow("IsWithoutZET")) OrElse
                fRUP.PlanParamRow("IsWithoutZE"))
            .PanelHours.Visible = Main.GetValueIsDBNull(vRow("IsWithoutZET")) OrElse
                fRUP.PlanParamRow("IsWithoutZE")
            .Label4.Visible = fRUP.Settings.Sokr OrElse fRUP.Settings.Indiv
            .Label5.Visible = fRUP.Settings.Sokr OrElse fRUP.Settings.Indiv
            .txtZETPereatt.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
            .txtHoursPereatt.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
            ' A lock of type ИзменениеТрЗЕФактУч on this row freezes labour, profile, kind and the
            ' related checkboxes, and marks the disabled fields Honeydew. The re-credit fields are
            ' frozen only when Sokr or Indiv makes them visible.
            If fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.ИзменениеТрЗЕФактУч).Length > 0 Then
                .txtZETExp.Enabled = False
                .txtZETExp.BackColor = System.Drawing.Color.Honeydew
                .ProfilEdit.Enabled = False
                .ProfilEdit.BackColor = System.Drawing.Color.Honeydew

                .VidPrEdit.Enabled = False
                .VidPrEdit.BackColor = System.Drawing.Color.Honeydew
                .chDiffPr.Enabled = False
                .chHoursWithoutZET.Enabled = False

                .chkMultiSelectEdit.Enabled = False
                .chkNotStandartWeeks.Enabled = False
                If fRUP.Settings.Sokr Or fRUP.Settings.Indiv Then
                    .txtZETPereatt.Enabled = False
                    .txtZETPereatt.BackColor = System.Drawing.Color.Honeydew
                    .txtHoursPereatt.Enabled = False
                    .txtHoursPereatt.BackColor = System.Drawing.Color.Honeydew
                End If
            End If
            If fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.Кафедра).Length > 0 Then
                .KafEdit.Enabled = False
                .KafEdit.BackColor = System.Drawing.Color.Honeydew
            End If
            .AddHandlerEdit()
        End With


            ' The string returned here is handed back to AddHandler_Grid after the dialog closes.
            ' Both the OK and cancel paths fall through to that call and to EndDataUpdate.
            oldGridR = RemoveHandler_Grid(MainGrid, False)
            MainGridFooter.BeginDataUpdate()
            vDisp.FillData(vRow)

            ' X adds the heights of the first two rows plus one default row height for each
            ' visible session except the last, in each course that is not hidden, while per-course
            ' info is off. Example: CountC = 2, CountS = 3 and everything visible gives X = row0 +
            ' row1 + 4 × DefaultRowHeight; course 2, session 1 maps to index 1 × CountS + 1 = 4.
            If fRUP.CountS > 0 Then
                X = vDisp.gridHoursDisc.Row(0).Height + vDisp.gridHoursDisc.Row(1).Height
                For vCourse As Integer = 1 To fRUP.CountC
                    If Not fModPlan.RUP.Settings.HideCourse(vCourse) Then
                        For vSession As Integer = 1 To fRUP.CountS - 1
                            If VisVisibleSession((vCourse - 1) * fModPlan.CountS + vSession) And Not VisInfoOnCourses Then
                                X += vDisp.gridHoursDisc.DefaultRowHeight
                            End If
                        Next
                    End If
                Next
            End If

            If vDisp.ShowDialog = DialogResult.OK Then


                ' For nested rows the parent one level up is refilled, so its summary reflects the
                ' new hours.
                If vRow("LevelNum") > 1 Then
                    Dim rowsParent As DataRow = fModPlan(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
                    fModPlan.FillRowInfo(vRow("IDParent"), vRow("LevelNum") - 1, False)
                End If
            ' Alternatives are synced only for an aggregator that is not a practice module, with
            ' IsNotEqualsOther reading false, no multiselect, PzType nn and no DVnotEquals. Each
            ' flag passed is true when IsEqualsDV is on or the matching NotEquals setting is off.
            If (vRow("VidObject") = VidObject.Aggregator AndAlso vRow("TypeObject") <> TypeObject.ModPract AndAlso
                Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not fRUP.ModulPlan.IsMultiselect(vRow) AndAlso
                            GetValueIsDBNull(vRow("PzType")) = PzType.nn AndAlso Not fRUP.ModulPlan.IsDVnotEquals(vRow)) Then
                    fModPlan.FillAltDiscs(vRow, fRUP.PlanParamRow.IsEqualsDV OrElse Not fRUP.PlanParamRow.IsNotEqualsCtrl, fRUP.PlanParamRow.IsEqualsDV OrElse
                        Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
                End If

                If Not vIsModule Then
                    fModPlan.UpdateInformAboutDisc(vRow, vDisp.isChangeProfil)
                End If

                ' When multiselect was just switched off or DVnotEquals was cleared, the non-empty
                ' children are regrouped by Index. The first becomes the aggregator and the rest
                ' become components, in both the grid table and ПланыСтроки. Example: children
                ' with Index 1, 2 and 3 give 1 as the aggregator and 2 and 3 as components.
                If (vDisp.isChangeMultiselect AndAlso vRow("Multiselect") = 0) OrElse (vDisp.isChangeDVnotEquals AndAlso Not vRow("DVnotEquals")) Then
                    Dim r As DataRow()
                    r = fModPlan(vRow("LevelNum") + 1).Select("IDParent=" & vRow("ID") & " and IsNotEmpty=true", "Index ASC")
                    If r.Length > 0 Then
                        r(0)("VidObject") = VidObject.Aggregator
                        ' A child without a ПланыСтроки record keeps the change only in the grid
                        ' table.
                        If fRUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(r(0)("ID"))) IsNot Nothing Then
                            fRUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(r(0)("ID"))).ВидОбъекта = VidObject.Aggregator
                        End If
                    End If
                    For Each item As DataRow In r
                        If item("ID") <> r(0)("ID") Then
                            item("VidObject") = VidObject.Component
                            If fRUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(item("ID"))) IsNot Nothing Then
                                fRUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(item("ID"))).ВидОбъекта = VidObject.Component
                            End If
                        End If
                    Next

                    ' Components are then refilled from their new aggregator, under the same
                    ' IsNotEqualsOther condition as above.
                    For Each item As DataRow In r
                        If item("ID") <> r(0)("ID") AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) Then
                            PlanMod.FillAltDisc(item, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl, fRUP.PlanParamRow.IsEqualsDV Or
                                Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
                        End If
                    Next
                    PlanMod.FillRowInfo(vRow("ID"), vRow("LevelNum"), False)
                End If
                If vDisp.isChangeProfil Then

                    Dim vRes As Boolean = False
                    ' For GIA the profile goes through ChangeProfileInGIARow first. A False result
                    ' from it skips the general profile update below.
                    If vRow("TypeObject") = TypeObject.PrGIA Then
                        vRes = Not ChangeProfileInGIARow(fRUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(vRow("ID"))),
                        GetValueIsDBNull(vDisp.ProfilEdit.EditValue))
                    End If
                    If Not vRes Then

                        ' The scroll position is saved and restored afterwards, and the grid
                        ' control is placed at minus that value. This keeps the view in place
                        ' after renumbering and the re-expansion of details.
                        Dim vScrollV As Integer = Me.FVScrollBar.Value
                        Me.MainGrid.BeginDataUpdate()
                        fRUP.needToUpdateGIA = True
                        Dim oldProf As Integer = GetValueIsDBNull(vRow("IDProfil"))
                        vRow("IDProfil") = SetValueIsDBNull(vDisp.ProfilEdit.EditValue)
                        ' An empty profile falls back to the plan's КодООП, the counterpart of the
                        ' display rule above.
                        If IsDBNull(vRow("IDProfil")) Then vRow("IDProfil") = fRUP.MyPlanRow("КодООП")
                        fModPlan.ChangeProfil(vRow)
                        Dim vRowP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
                        If vRowP IsNot Nothing Then

                            fRUP.ModulPlan.UpdateObjectCmptProfil(vRowP)

                            ' The object's block is renumbered after its profile-dependent
                            ' compatibility is updated.
                            fModPlan.UpdateNumberBlockObject(vRowP.КодБлока, True, False, False, Nothing)
                        End If

                        fModPlan.UpdatePNumberObject()
                        fModPlan.SetIndexOfModAndDisc(vRow("LevelNum"), False, False)
                        If VisDetailRows Then
                            Me.MainGrid.CollapseAllDetails()
                            Me.ExpandVisibleRows(Me.FMainGrid)
                        End If
                        Me.MainGrid.EndDataUpdate()

                        Me.FVScrollBar.Value = vScrollV

                        Me.FMainGridControl.Location = New System.Drawing.Point(Me.FMainGridControl.Location.X, -1 * Me.FVScrollBar.Value)

                        ' The old and new profile ids are both passed to CheckProfileFK.
                        Dim vPF() As Integer = {oldProf, GetValueIsDBNull(vRow("IDProfil"))}
                        PDes.DSpec.CheckProfileFK(vPF, vPF)
                    End If
                End If
                PDes.DKaf.RefreshGrid()
            Else


                ' On cancel, each column that differs from RowObjOriginal is reset, except ID,
                ' computed (Expression) columns, Cmpt and any column whose name contains "Control"
                ' in any case.
                For Each vColumn As DataColumn In vRow.Table.Columns
                    If Not (vColumn.ColumnName = "ID" Or vColumn.Expression <> "" Or InStr(1, vColumn.ColumnName, "Control", vbTextCompare) > 0) AndAlso
                        (GetValueIsDBNull(vRow(vColumn.ColumnName)) <> GetValueIsDBNull(vDisp.RowObjOriginal(vColumn.ColumnName)) _
                        And vColumn.ColumnName <> "Cmpt") Then
                        vRow(vColumn.ColumnName) = vDisp.RowObjOriginal(vColumn.ColumnName)
                    End If

                Next

                ' The control-related values skipped above are reapplied through ChangeControls,
                ' once per control type in ControlsColl.
                For Each vCtrl As CControlType In fRUP.Plan.ControlsColl

                    fModPlan.ChangeControls(vCtrl, vRow)
                Next

                If vRow("LevelNum") > 1 Then
                    Dim rowsParent As DataRow = fModPlan(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
                End If

                ' Siblings under the same parent then take back this row's IsWithoutZET, IsPhizk
                ' and HinZET, under conditions like those of the OK path.
                If vRow("VidObject") <> VidObject.Module_ AndAlso vRow("TypeObject") <> TypeObject.ModPract AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso
                    Not fRUP.ModulPlan.IsMultiselect(vRow) AndAlso GetValueIsDBNull(vRow("PzType")) = PzType.nn AndAlso
                    Not fRUP.ModulPlan.IsDVnotEquals(vRow) Then
                    Dim rRows As DataRow() = vRow.Table.Select("IDParent=" & GetValueIsDBNull(vRow("IDParent")) &
                        " And ID<>" & vRow("ID"))
                    For Each itemDel As DataRow In rRows
                        itemDel("IsWithoutZET") = vRow("IsWithoutZET")
                        itemDel("IsPhizk") = vRow("IsPhizk")
                        ' A sibling counted without ZET gets HinZET cleared to DBNull instead of
                        ' the copied value.
                        itemDel("HinZET") = If(CBool(itemDel("IsWithoutZET")), DBNull.Value, vRow("HinZET"))
                        Try
                            fRUP.PlanDS.ПланыСтроки.FindByКод(itemDel("ID")).СчитатьБезЗЕТ = itemDel("IsWithoutZET")
                        Catch ex As Exception
                        End Try
                        ' Only non-empty siblings are refilled as alternatives.
                        If itemDel("IsNotEmpty") Then
                            fModPlan.FillAltDisc(itemDel, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl, fRUP.PlanParamRow.IsEqualsDV Or
                                Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
                        End If
                    Next
                    If vRow("LevelNum") > 1 Then
                        fModPlan.FillRowInfo(vRow("IDParent"), vRow("LevelNum") - 1, False)
                    End If
                End If
            End If

            ' This runs after both OK and cancel, writing the row's final state to ПланыОбъекты.
            fModPlan.UpdateRowTable_ПланыОбъекты(vRow)

            ' A practice's department number is refreshed only when the plan takes practice
            ' departments from the plan (PrKafFromPlan).
            If vRow("TypeObject") = TypeObject.Practica AndAlso fRUP.PlanParamRow("PrKafFromPlan") Then
                PDes.DPractice.UpdateKafNum(vRow, Nothing)
            End If
            vDisp.Hide()
            vDisp.Dispose()

        ' This restores the grid handlers detached before the dialog and refreshes group summaries
        ' before the footer update ends.
        Me.AddHandler_Grid(MainGrid, oldGridR, False)
        CType(MainGrid, GridView).UpdateGroupSummary()

        Me.MainGridFooter.EndDataUpdate()

    End Sub

#End Region

End Class
