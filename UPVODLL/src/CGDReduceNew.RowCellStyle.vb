' Handles three events of the grid fGrid. Double-clicking a data row opens a read-only
' DialogHoursDisc for the matching row of fRUP.ModulPlan.PNODT_Reduced. RowCellStyle colours each
' cell white while printing, and otherwise cEmpty or cPaleGreen to show which Pz columns apply to
' the row. MouseDown lays overlay editors over merged cells and a text box over one footer
' summary. The colouring and the overlays use the same rules: a PzType of Нет turns a row's Pz
' cells off, and IsWithoutZET chooses between the ZETPereatt and HoursPereatt columns. The
' overlays are kept in the fields edit and edit_list, which persist between clicks.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN.[Global]

Partial Public Class CGDReduceNew
#Region "XtraGridОбработчики"

    Private Sub fGrid_DoubleClick(sender As Object, e As EventArgs) Handles fGrid.DoubleClick
        ' Negative handles belong to group and other non-data rows, so only a real data row opens
        ' the dialog.
        If TryCast(sender, GridView).GridControl.FocusedView.FocusedRowHandle >= 0 Then
            Dim drMain As DataRow = TryCast(sender, GridView).GridControl.FocusedView.GetFocusedDataRow
            Dim dr As DataRow
            ' The key for PNODT_Reduced pairs LevelNum with IDDisc when TypeReduce is 2, and with
            ' ID otherwise. The dialog works on that found row, not on the grid's own row.
            If fRUP.TypeReduce = 2 Then
                dr = fRUP.ModulPlan.PNODT_Reduced.Rows.Find({drMain("LevelNum"), drMain("IDDisc")})
            Else
                dr = fRUP.ModulPlan.PNODT_Reduced.Rows.Find({drMain("LevelNum"), drMain("ID")})
            End If
            ' In VB And binds tighter than Or, so the last part means a column right of PzOcenka
            ' whose field name ends in "P". These are the cells RowCellStyle colours as editable,
            ' so a click on them stays in the grid.
            If TryCast(sender, GridView).FocusedColumn.FieldName = "IsSelect" Or TryCast(sender, GridView).FocusedColumn.FieldName = "ZETPereatt" Or TryCast(sender, GridView).FocusedColumn.FieldName = "PzType" Or TryCast(sender, GridView).FocusedColumn.FieldName = "PzOcenka" Or TryCast(sender, GridView).FocusedColumn.AbsoluteIndex > TryCast(sender, GridView).Columns("PzOcenka").AbsoluteIndex And Right(TryCast(sender, GridView).FocusedColumn.FieldName, 1) = "P" Then  'для того чтобы не кидало в форму диалога при кликании по чекбоксу
                Return
            End If

            Dim OrangeColorInEditData = False
            Dim HideFormPlan = False
            Dim YellowColorInEdit = False
            ' The three flags choose the dialog layout from TypeObject: a discipline (with or
            ' without ET), a practice, or ИГА. Any other type leaves all three false and keeps the
            ' "Дисциплина" caption.
            OrangeColorInEditData = dr("TypeObject") = TypeObject.Дисциплина Or dr("TypeObject") = TypeObject.Дисциплина_безЭТ
            HideFormPlan = dr("TypeObject") = TypeObject.Практика
            YellowColorInEdit = dr("TypeObject") = TypeObject.ИГА

            Dim ODForm As New DialogHoursDisc(fRUP, PDes, dr)
            With ODForm
                .lblDiscCapt.Text = "Дисциплина"
                If HideFormPlan Then .lblDiscCapt.Text = "Практика"
                If YellowColorInEdit Then
                    ' The caption switches at OST 3.5: a value of 3.5 or 4 shows "ГИА", and 3
                    ' shows "ИГА".
                    .lblDiscCapt.Text = IIf(fRUP.OST >= 3.5, "ГИА", "ИГА")
                End If
                .lblDiscIndex.Text = Main.GetStrValueIsDBNull(dr("Index"))
                .lblDiscIndex.ToolTip = Main.GetStrValueIsDBNull(dr("Index"))
                .lblDiscName.Text = Main.GetStrValueIsDBNull(dr("Name"))
                .lblDiscName.ToolTip = Main.GetStrValueIsDBNull(dr("Name"))
                ' When the row's IDProfil equals the plan's КодООП, the field stays empty, so only
                ' a profile that differs from the plan's own is shown.
                .ProfilEdit.EditValue = IIf(Main.GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) = Main.GetValueIsDBNull(dr("IDProfil")), DBNull.Value, Main.GetValueIsDBNull(dr("IDProfil")))
                .ProfilEdit.Enabled = False
                .ProfilEdit.Properties.Appearance.BackColor = Color.Honeydew
                .KafEdit.Enabled = False
                .KafEdit.Properties.Appearance.BackColor = Color.Honeydew
                ' Shown only for types other than discipline, practice and ИГА, and only when
                ' neither EduSPO_NPO nor EduDPO is set.
                .chHoursWithoutZET.Visible = Not OrangeColorInEditData And Not HideFormPlan And Not YellowColorInEdit And Not (fRUP.EduSPO_NPO Or fRUP.EduDPO)
                .chHoursWithoutZET.Enabled = False
                .lblVidPr.Visible = HideFormPlan Or YellowColorInEdit
                If YellowColorInEdit Then
                    .lblVidPr.Text = "Вид ГИА"
                End If
                .VidPrEdit.Visible = HideFormPlan Or YellowColorInEdit
                .VidPrEdit.Enabled = False
                .VidPrEdit.Properties.Appearance.BackColor = Color.Honeydew
                .chDiffPr.Visible = HideFormPlan
                .chDiffPr.Enabled = False
                .chkHidePrInTabPract.Visible = HideFormPlan
                .chkHidePrInTabPract.Enabled = False
                ' For ИГА rows the box appears only when TypePr differs from CNs.ИГА.
                .chkNotStandartWeeks.Visible = HideFormPlan Or (YellowColorInEdit And (Main.GetValueIsDBNull(dr("TypePr")) <> CNs.ИГА))
                .chkNotStandartWeeks.Enabled = False
                .chkVisibleAllCtrl.Visible = Not YellowColorInEdit
                '------Панель ЗЕТ или Часы на дисциплину-------------------------
                .PanelZET.Visible = Not Main.GetValueIsDBNull(dr("IsWithoutZET"))
                ' IsWithoutZET shows exactly one panel: hours when true, ZET when false.
                .PanelHours.Visible = Main.GetValueIsDBNull(dr("IsWithoutZET"))
                .Label4.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
                .Label5.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
                .txtZETPereatt.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
                .txtHoursPereatt.Visible = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
                ' Every value field is disabled and tinted Honeydew like the editors above, so the
                ' dialog only displays data.
                .txtZETExp.Enabled = False
                .txtZETExp.BackColor = Color.Honeydew
                .txtZETFact.Enabled = False
                .txtZETFact.BackColor = Color.Honeydew
                .txtZETPereatt.Enabled = False
                .txtZETPereatt.BackColor = Color.Honeydew
                .txtHoursItogo.Enabled = False
                .txtHoursItogo.BackColor = Color.Honeydew
                .txtPlanHours.Enabled = False
                .txtPlanHours.BackColor = Color.Honeydew
                .txtHoursPereatt.Enabled = False
                .txtHoursPereatt.BackColor = Color.Honeydew
                '-------------------------------------------------------------
                .Cancel_Button.Visible = False
                ' With Cancel hidden, OK takes Cancel's position as the single closing button.
                .OK_Button.Location = New Point(.Cancel_Button.Location.X, .Cancel_Button.Location.Y)
                ' isChangeProfil is read before FillData and ShowDialog. When it is set, the
                ' plan's numbering is refreshed for the row's IDPart before the dialog appears.
                If .isChangeProfil Then
                    fRUP.ModulPlan.UpdateNumberBlockObject(Main.GetValueIsDBNull(dr("IDPart")), True, False)
                    fRUP.ModulPlan.UpdatePNumberObject()
                End If


            End With
            ' FillData runs after all the layout settings. ShowDialog blocks until the dialog
            ' closes, and the form is then disposed, so each double-click builds a fresh dialog.
            ODForm.FillData(dr)
            ODForm.ShowDialog()
            ODForm.Hide()
            ODForm.Dispose()
        End If
    End Sub

#Region "Обработка изменения стилей"

    ''' <summary>
    ''' Colours are set in stages and later stages overwrite earlier ones, so the order of the
    ''' blocks decides each cell's final colour. cEmpty marks a cell that does not apply to the row,
    ''' and cPaleGreen one that does.
    ''' </summary>
    Private Sub fGrid_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles fGrid.RowCellStyle
        Dim fGV = TryCast(sender, GridView)
        Dim dr1 = fGV.GetDataRow(e.RowHandle)
        Dim ChoisePrevYear = False

        If flagPrinting Then 'Если печать то перекрашиваем фон на белый и исходим
            e.Appearance.BackColor = Color.White
            Return
        End If

        ' OrigImestr depends only on PzTypeControl and skips every later rule.
        If e.Column.FieldName = "OrigImestr" Then
            e.Appearance.BackColor = IIf(Main.GetValueIsDBNull(dr1("PzTypeControl")) = PzType.Нет, CUpGrid.cEmpty, CUpGrid.cPaleGreen)
            Return
        End If
        ' Columns left of PzType are always cEmpty, so the rules below apply only from PzType
        ' rightwards.
        If e.Column.AbsoluteIndex < fGV.Columns("PzType").AbsoluteIndex Then
            e.Appearance.BackColor = CUpGrid.cEmpty
            Return
        End If
        ' This check runs only when TypeReduce is 2 and the grid is bound to a table other than
        ' PNODT_Reduced. A row whose Number is above 1 is compared with the Number 1 row of the
        ' same IDDisc in NewTable. Example: a Number 2 row whose Imestr and OrigImestr both match
        ' sets ChoisePrevYear, which later keeps HoursPereatt cEmpty.
        If fRUP.TypeReduce = 2 AndAlso (fGV.GridControl.DataSource.Table.TableName <> fRUP.ModulPlan.PNODT_Reduced.TableName) Then
            If Main.GetValueIsDBNull(dr1("Number")) > 1 Then
                Dim SprRows = NewTable.Select("IDDisc=" & dr1("IDDisc") & " and Number=1")
                If SprRows.Length > 0 Then ChoisePrevYear = dr1("Imestr") = SprRows(0)("Imestr") AndAlso dr1("OrigImestr") = SprRows(0)("OrigImestr")
            End If
        End If
        ' AndAlso binds tighter than OrElse, so there are two cases. The first is PzTypeControl or
        ' PzOcenka on a row whose PzType is Нет or whose ControlType is null. The second is
        ' PzOcenka when PzTypeControl is Нет or Аттестация. Every other column from PzType on
        ' starts pale green.
        If (e.Column.FieldName = "PzTypeControl" Or e.Column.FieldName = "PzOcenka") AndAlso (Main.GetValueIsDBNull(dr1("PzType")) = PzType.Нет OrElse IsDBNull(dr1("ControlType"))) _
        OrElse e.Column.FieldName = "PzOcenka" AndAlso (Main.GetValueIsDBNull(dr1("PzTypeControl")) = PzType.Нет OrElse Main.GetValueIsDBNull(dr1("PzTypeControl")) = PzType.Аттестация) Then
            e.Appearance.BackColor = CUpGrid.cEmpty
        Else
            e.Appearance.BackColor = CUpGrid.cPaleGreen
        End If

        ' Same column set as the double-click guard. Example: with PzType set, IsWithoutZET false
        ' and ZETExp 0, ZETPereatt becomes cEmpty while the "P" columns stay green.
        If e.Column.FieldName = "ZETPereatt" Or e.Column.AbsoluteIndex > fGV.Columns("PzOcenka").AbsoluteIndex And Right(e.Column.FieldName, 1) = "P" Then
            If Main.GetValueIsDBNull(dr1("PzType")) = PzType.Нет OrElse (e.Column.FieldName = "ZETPereatt" AndAlso Main.GetValueIsDBNull(dr1("IsWithoutZET"))) OrElse (e.Column.FieldName = "ZETPereatt" AndAlso Main.GetValueIsDBNull(dr1("ZETExp")) = 0) Then
                e.Appearance.BackColor = CUpGrid.cEmpty
            Else
                e.Appearance.BackColor = CUpGrid.cPaleGreen
            End If
        End If

        If e.Column.FieldName = "HoursPereatt" Then
            ' All four must hold for green. Example: HoursItogo of 0 leaves HoursPereatt cEmpty
            ' even in hours mode.
            If Main.GetValueIsDBNull(dr1("PzType")) <> PzType.Нет AndAlso Main.GetValueIsDBNull(dr1("IsWithoutZET")) AndAlso Not ChoisePrevYear AndAlso Main.GetValueIsDBNull(dr1("HoursItogo")) > 0 Then
                e.Appearance.BackColor = CUpGrid.cPaleGreen
            Else
                e.Appearance.BackColor = CUpGrid.cEmpty
            End If
        End If
        ' For the remaining columns from PzType rightwards, a row in hours mode (IsWithoutZET
        ' true) is blanked. A row in ZET mode keeps its base colour.
        If e.Column.FieldName <> "PzType" And e.Column.FieldName <> "PzTypeControl" And e.Column.FieldName <> "PzOcenka" And e.Column.FieldName <> "ZETPereatt" And e.Column.FieldName <> "HoursPereatt" AndAlso Not (e.Column.AbsoluteIndex > fGV.Columns("PzOcenka").AbsoluteIndex And Right(e.Column.FieldName, 1) = "P") Then
            If Main.GetValueIsDBNull(dr1("IsWithoutZET")) Then e.Appearance.BackColor = CUpGrid.cEmpty
        End If
    End Sub

#End Region

    Private Sub fGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles fGrid.MouseDown
        Dim gv As BandedGrid.BandedGridView = TryCast(sender, BandedGrid.BandedGridView)
        Dim ghi As Grid.ViewInfo.GridHitInfo = gv.CalcHitInfo(e.X, e.Y)
        ' The clicked cell's row is used, falling back to the focused row when the click is
        ' outside a cell.
        Dim dr = TryCast(sender, GridView).GetDataRow(If(ghi.InRowCell, ghi.RowHandle, TryCast(sender, GridView).FocusedRowHandle))
        If dr IsNot Nothing Then
            If ghi.InRowCell Then
                Dim info As Grid.ViewInfo.GridCellInfo = TryCast(gv.GetViewInfo(), Grid.ViewInfo.GridViewInfo).GetGridCellInfo(ghi)
                ' Overlays are used only for merged cells. Clicking a non-merged cell disposes
                ' both overlays.
                If TypeOf info Is Grid.ViewInfo.GridMergedCellInfo Then 'Есть способы прямого вызова редакторов при getgridcell .....
                    ' The numeric overlay appears only for an editable column on a row whose
                    ' PzType is not Нет. It must also match the row's mode: ZETPereatt when
                    ' IsWithoutZET is false, HoursPereatt when it is true.
                    If info.Column.OptionsColumn.AllowEdit AndAlso Main.GetValueIsDBNull(dr("PzType")) <> PzType.Нет AndAlso ((info.Column.FieldName = "ZETPereatt" AndAlso Not Main.GetValueIsDBNull(dr("IsWithoutZET"))) OrElse (info.Column.FieldName = "HoursPereatt" AndAlso Main.GetValueIsDBNull(dr("IsWithoutZET")))) Then
                        ' The MemoEdit is created once and reused. The "n0" mask allows only whole
                        ' numbers, and its back colour is copied from the cell only at creation.
                        If edit Is Nothing Then
                            edit = New MemoEdit
                            edit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
                            edit.Properties.Mask.EditMask = "n0"
                            edit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                            edit.Properties.Appearance.BackColor = info.Appearance.BackColor
                            edit.Properties.ScrollBars = ScrollBars.None
                            fGrid.GridControl.Controls.Add(edit)
                        End If
                        ' Each click moves the overlay onto the clicked cell and loads its value.
                        ' Any lookup overlay is disposed so the two do not stack.
                        edit.Bounds = info.Bounds
                        edit.Text = info.CellValue.ToString
                        If edit_list IsNot Nothing Then
                            fGrid.GridControl.Controls.Remove(edit_list)
                            edit_list.Dispose()
                            edit_list = Nothing
                        End If
                    Else
                        ' Any other merged cell drops the numeric overlay, but an existing lookup
                        ' overlay stays.
                        If edit IsNot Nothing Then
                            fGrid.GridControl.Controls.Remove(edit)
                            edit.Dispose()
                            edit = Nothing
                        End If
                    End If
                    If info.Column.FieldName = "PzType" Then
                        ' The lookup overlay is created once and reused. It lists dtPzType by Name
                        ' and stores the ID, so its EditValue matches the cell's PzType value.
                        If edit_list Is Nothing Then
                            edit_list = New LookUpEdit
                            With edit_list.Properties
                                .ShowHeader = False
                                .ShowFooter = False
                                .Appearance.BackColor = info.Appearance.BackColor
                                .Columns.Add(New Controls.LookUpColumnInfo("Name"))
                                .BestFitMode = Controls.BestFitMode.BestFitResizePopup
                                .NullText = ""
                                .DataSource = dtPzType
                                .DisplayMember = "Name"
                                .ValueMember = "ID"
                            End With
                            fGrid.GridControl.Controls.Add(edit_list)
                        End If
                        edit_list.Bounds = info.Bounds
                        edit_list.EditValue = info.CellValue
                        If edit IsNot Nothing Then
                            fGrid.GridControl.Controls.Remove(edit)
                            edit.Dispose()
                            edit = Nothing
                        End If
                        Exit Sub
                    End If
                Else
                    If edit IsNot Nothing Then
                        fGrid.GridControl.Controls.Remove(edit)
                        edit.Dispose()
                        edit = Nothing
                    End If
                    If edit_list IsNot Nothing Then
                        fGrid.GridControl.Controls.Remove(edit_list)
                        edit_list.Dispose()
                        edit_list = Nothing
                        Exit Sub
                    End If
                End If
            ElseIf ghi.FooterCell IsNot Nothing Then
                If ghi.FooterCell.SummaryItem IsNot Nothing Then
                    ' Only the KontRItogo summary responds: PDes.Form.txtKontRItogo takes the
                    ' footer cell's bounds and is shown over it.
                    If ghi.FooterCell.SummaryItem.FieldName = "KontRItogo" Then
                        PDes.Form.txtKontRItogo.Location = New Point(ghi.FooterCell.Bounds.X, ghi.FooterCell.Bounds.Y)
                        PDes.Form.txtKontRItogo.Height = ghi.FooterCell.Bounds.Height
                        PDes.Form.txtKontRItogo.Width = ghi.FooterCell.Bounds.Width
                        PDes.Form.txtKontRItogo.Visible = True
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
