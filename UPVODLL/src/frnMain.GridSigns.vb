' Keeps the plan's title-page editors and the signatories grid in step with the plan loaded in
' myRUP. Lookup editors for base, program, organisation, subdivision, faculty and department write
' their chosen codes straight into myRUP.MyPlanRow and narrow the DataView filters of the lookups
' below them. The GridSigns handlers lock some cells, allow one approver per OOP filter, attach
' new rows to ДолжЛица_Планы with default values, and then rebuild the title signatures through
' DesRUP.DTitle.FillSings. chkIndividPlan_Click switches individual-plan mode, sets
' ТипПереаттестации, and adds or removes etpReduceNew in both TabMain and ListTabPages so the two
' stay in the same order.
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports SOLBEFEN

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows, places and filters the base editor only when Settings.Sokr or EduSPO_NPO is true, and
    ''' hides it otherwise; does nothing while no plan is loaded.
    ''' </summary>
    Private Sub SetSokrBaseText()
        'Устанавливаем текст надписей, что являются базой сокращенного обучения
        If myRUP Is Nothing Then Return
        If myRUP.Settings.Sokr Or myRUP.EduSPO_NPO Then
            'Обучение повышенного уровня, тогда разделяем
            lblSokrBase.Visible = True
            lblSokrBase.Text = myRUP.Title.StrNeedUroven
            'сдвигаем нижележащие элементы
            BaseEdit.Location = New Point(lblSokrBase.Location.X + lblSokrBase.Width + 5, BaseEdit.Location.Y)
            BaseEdit.Visible = True
            lblSOOProfile.Location = New Point(CInt(BaseEdit.Location.X + BaseEdit.Width) + 5, lblSOOProfile.Location.Y)
            cmbSOOProfile.Location = New Point(CInt(lblSOOProfile.Location.X + lblSOOProfile.Width) + 5, cmbSOOProfile.Location.Y)

            ' The stored plan value is loaded before filtering so that the check below can clear
            ' it if the new filter excludes it.
            BaseEdit.EditValue = myRUP.MyPlanRow("КодБазы")
            'уточняем фильтр на выбираемые записи и удаляем то, что не входит
            If TypeOf BaseEdit.Properties.DataSource Is DataView Then
                ' The filter is chosen by level: 1 for EduNPO, 2 for EduSPO, 3 otherwise. EduNPO
                ' is tested first, so it wins if both flags are set.
                If myRUP.EduNPO Then
                    DirectCast(BaseEdit.Properties.DataSource, DataView).RowFilter = "[Уровень]=" & CInt(1)
                ElseIf myRUP.EduSPO Then
                    ' Trace: with Sokr true the filter becomes "[Уровень]=2 AND Код <> 5 AND Код
                    ' IN (6,7,12)"; with Sokr false only the first two conditions remain.
                    DirectCast(BaseEdit.Properties.DataSource, DataView).RowFilter = "[Уровень]=" & CInt(2) & " AND Код <> " & CInt(5) & If(myRUP.Settings.Sokr, " AND Код IN (" & CInt(6) & "," & CInt(7) & "," & CInt(12) & ")", "")
                Else
                    DirectCast(BaseEdit.Properties.DataSource, DataView).RowFilter = "[Уровень]=" & CInt(3)
                End If
                ' Table.Select searches the whole table, so the current RowFilter is reused with
                ' "AND Код = value" added. If nothing matches, the stored code is not allowed
                ' under the new filter and the editor is set to DBNull. The value is joined as
                ' text, so it must be numeric for the expression to parse.
                If Not IsDBNull(BaseEdit.EditValue) AndAlso DirectCast(BaseEdit.Properties.DataSource, DataView).Table.Select(DirectCast(BaseEdit.Properties.DataSource, DataView).RowFilter & " AND Код = " & BaseEdit.EditValue.ToString).Length = 0 Then
                    BaseEdit.EditValue = DBNull.Value
                End If
                ' The drop-down is sized to the filtered row count, so every allowed base shows
                ' without scrolling.
                BaseEdit.Properties.DropDownRows = DirectCast(BaseEdit.Properties.DataSource, DataView).Count
            End If
        Else
            'обычное обучение, тогда скрываем поля 
            lblSokrBase.Visible = False
            ' Only the label and the editor are hidden; lblSOOProfile and cmbSOOProfile keep the
            ' position the other branch last gave them.
            BaseEdit.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Устанавливаем данные редактора "Образовательная Программа"
    ''' </summary>
    Private Sub SetEduProgramData()
        If myRUP Is Nothing Then Return
        ProgramEdit.EditValue = myRUP.MyPlanRow("КодПрограммы")
        'уточняем фильтр на выбираемые записи и удаляем то, что не входит
        If TypeOf ProgramEdit.Properties.DataSource Is DataView Then
            ' Uses the same pattern as the base editor: levels 1 or 2 for EduSPO_NPO, level 3
            ' otherwise. The value is then cleared if it falls outside the new filter.
            If myRUP.EduSPO_NPO Then
                DirectCast(ProgramEdit.Properties.DataSource, DataView).RowFilter = "([Уровень]=" & CInt(1) & " OR [Уровень]=" & CInt(2) & ")"
            Else
                DirectCast(ProgramEdit.Properties.DataSource, DataView).RowFilter = "[Уровень]=" & CInt(3)
            End If
            If Not IsDBNull(ProgramEdit.EditValue) AndAlso DirectCast(ProgramEdit.Properties.DataSource, DataView).Table.Select(DirectCast(ProgramEdit.Properties.DataSource, DataView).RowFilter & " AND Код = " & ProgramEdit.EditValue.ToString).Length = 0 Then
                ProgramEdit.EditValue = DBNull.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Активный and Утвердил cannot be edited on the new-item row, so these flags can only change
    ''' on rows that are already in the list.
    ''' </summary>
    Private Sub GridSigns_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridSigns.ShowingEditor
        'отмена показа редактора для активного и утвердил
        If GridSigns.FocusedColumn.FieldName = "Активный" OrElse GridSigns.FocusedColumn.FieldName = "Утвердил" Then
            If GridSigns.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle Then
                e.Cancel = True
            End If
        End If
        'отмена показа редактора для Даты и Номера приказа, если не выбран Утвердил
        Dim oRow As DataRow = DirectCast(GridSigns.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        If (GridSigns.FocusedColumn.FieldName = "Дата" OrElse GridSigns.FocusedColumn.FieldName = "НомерПриказа" _
            OrElse GridSigns.FocusedColumn.FieldName = "ДатаИзм" OrElse GridSigns.FocusedColumn.FieldName = "НомерПриказаИзм") _
            AndAlso (oRow Is Nothing OrElse Not oRow.Item("Утвердил")) Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Runs before the edit is committed: e.Value holds the new value, while the row fields still
    ''' hold the old ones.
    ''' </summary>
    Private Sub GridSigns_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridSigns.CellValueChanging
        Dim view As GridView = TryCast(sender, GridView)
        'обработчик изменения рядов в должностных лицах
        Dim oRow As DataRow = view.GetFocusedDataRow()

        If oRow Is Nothing OrElse Not TypeOf oRow Is SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow Then Exit Sub
        Dim oGridRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = oRow
        If view.FocusedColumn.FieldName = "Активный" Then
            ' Unticking Активный asks first. Yes deletes the row. No, or any other change to this
            ' column, forces Активный back to True, and the editor is closed so the grid shows the
            ' restored value.
            If Not e.Value AndAlso MessageBox.Show("Вы действительно хотите удалить должностное лицо из списка?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                oRow.Delete()
            Else
                oGridRow.Активный = True
                GridSigns.CloseEditor()
                GridSigns.UpdateCurrentRow()
            End If
        ElseIf view.FocusedColumn.FieldName = "Утвердил" Then
            ' The approver check runs only when the row has a person code. Unticking instead
            ' clears Дата and НомерПриказа.
            If e.Value AndAlso Not oGridRow.IsКодДолжЛицаNull Then
                Dim oDoljLico As dsSOLBEFEN.ДолжностныеЛицаRow = myRUP.PlanDS.ДолжностныеЛица.FindByКод(oGridRow.КодДолжЛица)
                If oDoljLico IsNot Nothing Then
                    ' IDs holds the person's own code plus every person of the same Тип whose ФИО,
                    ' with "-" and the last word of Должность inserted before the first space,
                    ' equals the grid row's ФИО. Example: ФИО "Aaa B.C." with Должность "head of
                    ' unit" becomes "Aaa-unit B.C.".
                    Dim IDs As List(Of Integer) = myRUP.PlanDS.ДолжностныеЛица.Where(Function(it) (it.ФИО.IndexOf(" ") >= 0 AndAlso it.ФИО.Insert(it.ФИО.IndexOf(" "), "-" & it.Должность.Substring(it.Должность.LastIndexOf(" ") + 1)) = oGridRow.ФИО AndAlso it.Тип = oDoljLico.Тип) OrElse it.Код = oGridRow.КодДолжЛица).Select(Function(it) it.Код).ToList
                    If IDs.Count > 0 Then
                        ' Finds approved rows of Тип 0 for those people under the current OOP
                        ' filter. The row being edited still holds its old unticked value, so it
                        ' is not among them.
                        Dim oApproveRows As DataRow() = myRUP.PlanDS.ДолжЛица_Планы.Select("Утвердил = 1 AND IsNull(Тип,0)=0 AND КодДолжЛица IN (" & String.Join(", ", IDs) & ") and " & myRUP.DefFilterOOPCode("КодООП", 0))
                        If oApproveRows.Length > 0 Then
                            ' No undoes the tick on the edited row and clears its date and order
                            ' fields. Yes clears the same fields on every existing approver,
                            ' leaving the edited row as the only one. Either way the grid is
                            ' refreshed and the handler returns.
                            If MessageBox.Show("В списке уже есть утверждающий. Хотите сменить выбор?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                oGridRow.Утвердил = False
                                oGridRow("Дата") = DBNull.Value
                                oGridRow("НомерПриказа") = ""
                                oGridRow("ДатаИзм") = DBNull.Value
                                oGridRow("НомерПриказаИзм") = ""
                                GridSigns.CloseEditor()
                                GridSigns.UpdateCurrentRow()
                            Else
                                For Each oApproveRow As dsSOLBEFEN.ДолжЛица_ПланыRow In oApproveRows
                                    oApproveRow.Утвердил = False
                                    oApproveRow("Дата") = DBNull.Value
                                    oApproveRow("НомерПриказа") = ""
                                    oApproveRow("ДатаИзм") = DBNull.Value
                                    oApproveRow("НомерПриказаИзм") = ""
                                Next
                            End If
                            GridSigns.RefreshData()
                            Return
                        End If
                    End If
                End If
            ElseIf Not e.Value Then
                oRow("Дата") = DBNull.Value
                oRow("НомерПриказа") = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after the commit. A Detached row is one typed into the new-item row and not yet added
    ''' to the table.
    ''' </summary>
    Private Sub GridSigns_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridSigns.CellValueChanged
        Dim view As GridView = TryCast(sender, GridView)
        'обработчик изменения рядов в должностных лицах
        Dim oRow As DataRow = view.GetFocusedDataRow

        If oRow Is Nothing OrElse Not TypeOf oRow Is SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow Then Exit Sub
        Dim oEditRow As dsSOLBEFEN.ДолжЛица_ПланыRow = oRow
        If oEditRow.RowState = DataRowState.Detached Then
            'добавляем
            If Not oEditRow.IsКодДолжЛицаNull AndAlso myRUP.PlanDS.ДолжЛица_Планы.Select("КодДолжЛица = " & oEditRow.КодДолжЛица & " AND IsNull(Тип,0)=0 AND " & myRUP.DefFilterOOPCode("КодООП", 0)).Length > 0 Then
                MessageBox.Show("Данное должностное лицо уже есть в списке!", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GridSigns.GridControl?.Refresh()
                Exit Sub
            Else
                ' The row is attached to the table first, and then its defaults are filled in:
                ' active, Тип 0, and the codes of the current plan.
                myRUP.PlanDS.ДолжЛица_Планы.Rows.Add(oEditRow)
                oEditRow("Активный") = True
                oEditRow("Тип") = 0
                oEditRow("КодПлана") = myRUP.MyPlanRow("Код")
                ' КодООП takes the plan's КодООП when there is no active OOP or when
                ' IsEqualsPersons is true; otherwise it takes КодАктивногоООП. The Main helpers
                ' convert between DBNull and plain values.
                oEditRow("КодООП") = Main.SetValueIsDBNull(If(IsDBNull(myRUP.MyPlanRow("КодАктивногоООП")) Or myRUP.PlanParamRow.IsEqualsPersons, Main.GetValueIsDBNull(myRUP.MyPlanRow("КодООП")), myRUP.MyPlanRow("КодАктивногоООП")))
            End If
        End If
        'при изменении колонок и если нет нормального занчения, то удаляем строку при потере фокуса на гриде
        If (view.FocusedColumn.Name = "GridColumn16" Or view.FocusedColumn.Name = "GridColumn17") AndAlso oEditRow.IsNull("КодДолжЛица") Then
            oEditRow.Delete()
        End If
        ' The title signatures are rebuilt after every committed change, deletions included.
        DesRUP.DTitle.FillSings()
    End Sub

    Private Sub GridSigns_DoubleClick(sender As Object, e As EventArgs) Handles GridSigns.DoubleClick
        EditPersons()
    End Sub
    ''' <summary>
    ''' Изменение персон ОП 
    ''' </summary>
    Private Sub EditPersons()
        ' The dialog opens only when Constants.OfflineDB is set. The grid is refreshed on OK, and
        ' the dialog is disposed in both cases.
        If Constants.OfflineDB Then
            Dim dlg1 As New DialogSigns(myRUP, CGDTitle.emvTitleView.tvTitleSigns)
            If dlg1.ShowDialog() = DialogResult.OK Then
                GridSigns.RefreshData()
            End If
            dlg1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Изменение утверждающего группы
    ''' </summary>
    Private Sub WhoRatifEdit() Handles btnWhoRatifEdit.Click
        ' Opens the plan parameter editor for the key "sUPlanUchSovet"; the same call with
        ' "sUPlanName" is used below.
        DesRUP.DTitle.ParamEdit("sUPlanUchSovet")
    End Sub
    ''' <summary>
    ''' Изменение названия РУП (для других документов)
    ''' </summary>
    Private Sub UPlanName() Handles LabelUPNameAsDoc.DoubleClick
        DesRUP.DTitle.ParamEdit("sUPlanName")
    End Sub
    ''' <summary>
    ''' Обрабатываем состояния контролов, которые зависят от chkIndividPlan
    ''' </summary>
    Public Sub chkIndividPlan_Click(sender As Object, e As EventArgs) Handles chkIndividPlan.Click
        ' Focus moves off the checkbox and a wait cursor is shown. DoEvents lets the status text
        ' paint before the longer work starts. The cursor is restored at the end and in the Cancel
        ' branch.
        Me.Focus()
        Dim wait As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        tsStatus.Text = "Выполняется процесс..."
        Application.DoEvents()

        ' The individual flag is stored in the plan row as byte 1 or 0.
        myRUP.MyPlanRow.Индивидуальный = CByte(IIf(chkIndividPlan.Checked, 1, 0))
        txtFIO.Visible = chkIndividPlan.Checked
        If chkIndividPlan.Checked Then
            'делаем активной вкладку Перезачет/Переатстация
            If Main.GetValueIsDBNull(myRUP.MyPlanRow("ТипПереаттестации")) = Constants.ReduceType.None Then
                ' The wording uses "курсам" when CountS > 0, otherwise "семестрам".
                Select Case MsgBox("Установить детализацию зачетов результатов обучения по " & If(myRUP.CountS > 0, "курсам", "семестрам") & " по каждой форме контроля?", MsgBoxStyle.YesNoCancel)
                    Case vbCancel
                        chkIndividPlan.Checked = False
                        myRUP.Settings.Indiv = False
                        txtFIO.Visible = chkIndividPlan.Checked
                        tsbtHideSession.Visible = False
                        Me.Cursor = wait
                        tsStatus.Text = ""
                        Exit Sub
                    Case vbYes
                        myRUP.MyPlanRow.ТипПереаттестации = 2
                        tsbtLoadInfoReduse.Visible = False
                        myRUP.DeserializeFilePathTemplates("PathTemplates.xml")

                        If Not myRUP.pathTemplates Is Nothing Then
                            Dim template = myRUP.pathTemplates.Find(Function(p) p.type = 2)
                            If Not template Is Nothing Then myRUP.flagGeneralProtokol = template.isUsed
                        End If
                    Case Else
                        myRUP.flagGeneralProtokol = False
                        myRUP.MyPlanRow.ТипПереаттестации = 1
                End Select
                ' The summary is added after either Yes or No; Cancel has already returned.
                DesRUP.DReduceNew.AddSummary()
            End If
            myRUP.Settings.Indiv = True
            ' The page is looked up by name so it is never inserted twice. It goes right after
            ' etpNewPlan in both TabMain and ListTabPages.
            If TabMain.TabPages.Item(etpReduceNew.Name) Is Nothing Then
                TabMain.TabPages.Insert(TabMain.TabPages.IndexOf(etpNewPlan) + 1, etpReduceNew)
                ListTabPages.Insert(ListTabPages.IndexOf(etpNewPlan) + 1, etpReduceNew)
                tsReduce.Visible = True
            End If
        Else
            ' The previous FIO text is kept so it can be restored if the user chooses to keep the
            ' individual flag.
            Dim PrevIndivText As String = txtFIO.Text
            Dim isClear As Boolean = True
            'делаем неактивной вкладку Перезачет/Переатстация
            myRUP.Settings.Indiv = False
            txtFIO.Text = ""
            UcPlanCourse1.mtxtFIO.EditValue = ""
            ' The reduce tab stays while Settings.Sokr is true; And evaluates both sides.
            If Not TabMain.TabPages.Item(etpReduceNew.Name) Is Nothing And Not myRUP.Settings.Sokr Then
                TabMain.TabPages.Remove(etpReduceNew)
                ListTabPages.Remove(etpReduceNew)
            End If

            'проверяем на пустоту таблиц перезачета или переаттестации
            If Not myRUP.ModulPlan.IsEmptySokr And Not myRUP.Settings.Sokr Then
                If MessageBox.Show("В плане заполнены поля перезачета/переаттестации. Очистить эти поля (Да) или сохранить признак 'Индивидуальный план' (Нет)? ", "Оповещение", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    myRUP.ModulPlan.ClearSokrInfo()
                Else
                    myRUP.Settings.Indiv = True
                    txtFIO.Text = PrevIndivText
                    UcPlanCourse1.mtxtFIO.EditValue = PrevIndivText
                    isClear = False
                End If
            End If
            If isClear Then
                ' ТипПереаттестации is reset to 0 only after clearing, and only when Sokr is off.
                If Not myRUP.Settings.Sokr Then
                    myRUP.MyPlanRow.ТипПереаттестации = 0
                End If
            End If
        End If

        ' Common tail for both branches. The hide-session button shows only for TypeReduce 2 with
        ' CountS > 0, and the reduce columns of the module plan follow the checkbox.
        UcPlanCourse1.GUI_Tuning()
        tsbtHideSession.Visible = myRUP.TypeReduce = 2 AndAlso myRUP.CountS > 0
        If DesRUP IsNot Nothing Then
            DesRUP.DPlanModule.VisSokrColumn(False) = chkIndividPlan.Checked
        End If

        Me.Cursor = wait
        tsStatus.Text = "Готово"
    End Sub
    'Установить фильтр для редактора на передаваемые значения
    Private Sub ChangeFilter(ByRef Editor As DevExpress.XtraEditors.LookUpEdit, ByVal sFilter As String)
        If Editor.Properties.DataSource Is Nothing Then Exit Sub
        Dim dv As DataView = Editor.Properties.DataSource
        If Not dv Is Nothing Then dv.RowFilter = sFilter
    End Sub
    ''' <summary>
    ''' при смене головной организации меняем фильтр подчиненных полей
    ''' </summary>
    Private Sub lookMainInstitute_EditValueChanged(sender As Object, e As EventArgs) Handles lookMainInstitute.EditValueChanged
        ' Writes the organisation code into the plan row, then rebuilds the filters of the
        ' subdivision, faculty and department editors. Any exception is dropped, so a failed step
        ' leaves the filters that follow it unchanged.
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("КодОрганизации") = lookMainInstitute.EditValue
                ChangeFilter(InstituteNameEdit, myRUP.DefFilterFilial)
                ChangeFilter(FacultyEdit, myRUP.DefFilterFaculty)
                ChangeFilter(CodeKafEdit, myRUP.DefFilterKafedra)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub lookMainInstitute_KeyDown(sender As Object, e As KeyEventArgs) Handles lookMainInstitute.KeyDown
        ' Delete sets DBNull, which raises EditValueChanged and so writes DBNull into the plan row
        ' too.
        If e.KeyCode = Keys.Delete Then
            lookMainInstitute.EditValue = DBNull.Value
        End If
    End Sub

    Private Sub InstituteNameEdit_EditValueChanged(sender As Object, e As EventArgs) Handles InstituteNameEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("КодПодразделения") = InstituteNameEdit.EditValue
                ' Each level rebuilds only its own filter and the ones below it: the subdivision
                ' handles itself, faculty and department, while the faculty handles itself and
                ' department.
                ChangeFilter(InstituteNameEdit, myRUP.DefFilterFilial)
                ChangeFilter(FacultyEdit, myRUP.DefFilterFaculty)
                ChangeFilter(CodeKafEdit, myRUP.DefFilterKafedra)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub InstituteNameEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles InstituteNameEdit.KeyDown
        If e.KeyCode = Keys.Delete Then
            InstituteNameEdit.EditValue = DBNull.Value
        End If
    End Sub

    Private Sub FacultyEdit_EditValueChanged(sender As Object, e As EventArgs) Handles FacultyEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                'меняем коды факультета
                myRUP.MyPlanRow("КодФакультета") = FacultyEdit.EditValue
                ChangeFilter(FacultyEdit, myRUP.DefFilterFaculty)
                ChangeFilter(CodeKafEdit, myRUP.DefFilterKafedra)
                'устанавливаем имя структуры по типу отдел или фак-т
                Dim oRow As dsSOLBEFEN.ФакультетыRow = myRUP.PlanDS.Факультеты.FindByКод(Main.GetValueIsDBNull(FacultyEdit.EditValue))
                If Not oRow Is Nothing Then
                    'проверяем на пустой тип, если храним в базе, то ставим тип (может потом падать еще в говичных адаптерах)
                    If oRow.Тип = "" Then
                        If myRUP.EduAsp And myRUP.EduAssist Then
                            oRow.Тип = "Отдел"
                        Else
                            oRow.Тип = "Факультет"
                        End If
                    End If
                    lblFacType.Text = oRow.Тип
                End If
            Catch ex As Exception

            End Try
            'Дублирование кода факультета в таблицу учебных планов профилей
            Dim rows As dsSOLBEFEN.ПланыПрофилиRow() = myRUP.PlanDS.ПланыПрофили.Select("КодООП=" & Main.GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
            If rows.Length > 0 Then
                rows(0)("КодФакультета") = myRUP.MyPlanRow("КодФакультета")
            End If
        End If
    End Sub

End Class
