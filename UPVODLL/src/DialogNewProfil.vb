' Lets the user pick, add, rename and delete the child ООП rows of the plan's programme (rows
' whose КодРодительскогоООП equals the plan's КодООП), edited in GridProfil. Edits go straight
' into RUP.PlanDS.ООП, and each one is also logged in TableChanges. When the dialog closes with
' OK, FormClosing works through that log: first deletions and deselections, then additions and
' selections, which create ПланыПрофили and ПланыВидыДеятельности rows. On any other result it
' deletes unnamed child rows and passes every log entry, oldest first, to RUP.SetOldValue. RUP
' must be set before the form loads, and PDesRUP before an OK close that removes profiles.
Imports SOLBEFEN


Public Class DialogNewProfil
    ''' <summary>
    ''' Read from Load onward, so the caller has to assign it before showing the dialog.
    ''' </summary>
    Public RUP As CRUP
    ''' <summary>
    ''' Used only in the OK branch of FormClosing, when deleted profiles are handled outside track
    ''' mode.
    ''' </summary>
    Public PDesRUP As CGD_RUP

    ''' <summary>
    ''' Change log whose entries are later queried by Status, IdRow, TableName, FieldName, OldValue,
    ''' NewValue, Date and ID; it is built at Load and cleared on every close path.
    ''' </summary>
    Private TableChanges As DataTable


    Private Sub DialogNewProfil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TableChanges = New DataTable
        ' Clone copies only the schema of RUP.DTableChange, so the log always starts empty,
        ' whatever rows the source holds.
        TableChanges = RUP.DTableChange.Clone


        txtProfilHeader.Text = RUP.NameProfil
        ' The caption depends on EduForm: 1 and 11 share a branch, and any value not listed falls
        ' to Case Else.
        Select Case RUP.EduForm
            Case 2
                Me.Text = "Добавить/указать профиль"
                GridProfil.Columns("Название").Caption = "Название профиля"
            Case 3
                Me.Text = "Добавить/указать программу магистратуры"
                GridProfil.Columns("Название").Caption = "Название программы магистратуры"
            Case 1, 11
                Me.Text = "Добавить/указать специализацию"
                GridProfil.Columns("Название").Caption = "Название специализации"
            Case Else
                Me.Text = "Добавить/указать направленность программы"
                GridProfil.Columns("Название").Caption = "Название направленности программы"
        End Select

        ' With OfflineDB set, a new-item row at the bottom allows adding and the delete button
        ' starts enabled; otherwise neither is available.
        GridProfil.OptionsView.NewItemRowPosition = If(OfflineDB, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None)
        btnDeleteProfil.Enabled = OfflineDB
        Label1.Visible = False


        ' Online, only the IsSelect column stays editable, so the user can only tick or untick the
        ' existing rows.
        If Not OfflineDB Then
            'отмечаем неактивными все колонки. Кроме Selected.
            For i As Integer = 0 To GridProfil.Columns.Count - 1
                If GridProfil.Columns(i).FieldName <> "IsSelect" Then
                    GridProfil.Columns(i).OptionsColumn.AllowEdit = False
                End If
            Next
        End If

        ' The Шифр column is shown, as the second visible column, only when asAspFGT2022 and
        ' HasTracks are both true.
        If RUP.asAspFGT2022 AndAlso RUP.HasTracks Then
            With GridProfil
                .Columns("Шифр").Visible = True
                .Columns("Шифр").VisibleIndex = 1
            End With
        End If

    End Sub

    ''' <summary>
    ''' Keeps the change log in step with grid edits: a new row is inserted and logged as Added, and
    ''' an edit to an existing row is logged once per field.
    ''' </summary>
    Private Sub GridProfil_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridProfil.CellValueChanged
        ' For the new-item row this is a detached DataRow that has not yet been added to ООП.
        Dim drGrid As DataRow = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        Dim rowsChange() As DataRow = Nothing

        If e.Column.FieldName = "Название" Then
            'trim название и проверяем, чтобы был не пустой и не дублировал другие
            drGrid("Название") = drGrid("Название").Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab, ControlChars.Cr})
            drGrid("Название") = drGrid("Название").Replace(vbCrLf, String.Empty).Replace(vbTab, String.Empty)
            ' An empty name, or one already used by another sibling of the plan's programme, stops
            ' the handler: the row is not inserted and nothing is logged. Apostrophes are doubled
            ' so the name can sit inside the filter's string literal. ValidateRow then rejects the
            ' empty name or the name-and-prefix duplicate.
            If drGrid("Название") = "" OrElse RUP.PlanDS.ООП.Select("IsNull(КодРодительскогоООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and Код<>" & GetValueIsDBNull(drGrid("Код")) & " and Название='" & Replace(drGrid("Название").ToString, "'", "''") & "'").Length > 0 Then
                Exit Sub
            End If
        End If

        ' Detached means this is the first committed edit of a new-item row, so the row has to be
        ' inserted now.
        If drGrid.RowState = DataRowState.Detached Then
            'если такой строки нет, то value==true добавляем строку и выставляем значения по умолчанию
            Dim parentProgrammRow As SOLBEFEN.dsSOLBEFEN.ООПRow
            parentProgrammRow = RUP.OOPRow
            ' If RUP.OOPRow is Nothing, the row stays detached and no Added entry is written.
            If Not parentProgrammRow Is Nothing Then
                ' Temporary keys are negative and decrease by one each time. For example, with
                ' existing keys -1 and -3 the minimum is -3, so the new row gets -4. Non-negative
                ' keys are ignored by the filter.
                Dim IDNew As Integer = CInt(GetValueIsDBNull(RUP.PlanDS.ООП.Compute("Min(Код)", "IsNull(Код,0)<0")))
                IDNew -= 1
                drGrid("Код") = IDNew
                ' The key is assigned before Rows.Add, so the row enters the table already
                ' identified. The parent-derived fields are copied after it is added.
                RUP.PlanDS.ООП.Rows.Add(drGrid)
                drGrid("КодРодительскогоООП") = parentProgrammRow.Код     'этой записью мы определяем, что это профиль.
                drGrid("УровеньОбразования") = parentProgrammRow("УровеньОбразования")
                drGrid("Квалификация") = parentProgrammRow("Квалификация")
                drGrid("ТипГОСа") = parentProgrammRow("ТипГОСа")
                drGrid("Используется") = True     'не активный профиль не сохраняется в базе (в рамках этого плана)
                ' Because an Added entry now exists for this IdRow, later field edits of the same
                ' row skip the Modified bookkeeping below.
                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ООП.TableName, CInt(drGrid("Код")), UPVRecordStatus.Added, "", Nothing, Nothing)
            End If

        Else
            'проверяем наличие записей в Changes учитывая параметры изменения (что именно изменялось, какое поле таблицы)
            If TableChanges.Select("Status = " & UPVRecordStatus.Added & " AND IdRow = " & drGrid("Код")).Length = 0 Then
                ' At most one Modified entry exists per row and field. A repeated edit overwrites
                ' only that entry's NewValue.
                rowsChange = TableChanges.Select("Status = " & UPVRecordStatus.Modified & " AND IdRow = " & drGrid("Код") & " AND TableName = 'ООП' AND FieldName = '" & e.Column.FieldName & "'")
                ' When an entry is found, OldValue from its first recording stays as it is.
                If rowsChange.Length > 0 Then
                    'строка в Changes уже была. Обновляем поля, изменяем значение поля NewValue
                    rowsChange(0)("NewValue") = drGrid(e.Column.FieldName)
                Else
                    'строки в Changes не было, т.е. первый раз меняем значение
                    ' - добавляем строку в Changes
                    RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ООП.TableName, CInt(drGrid("Код")), UPVRecordStatus.Modified, e.Column.FieldName, drGrid(e.Column.FieldName, DataRowVersion.Current), drGrid(e.Column.FieldName))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletion is deferred. The row stays in ООП, a Deleted entry is logged, and the grid is
    ''' rebound to a view that hides every Код logged as Deleted. FormClosing does the actual
    ''' removal.
    ''' </summary>
    Private Sub btnDeleteProfil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProfil.Click

        Dim drOOP As DataRow = CType(GridControl1.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedDataRow
        ' Nothing happens when no row is focused or the focused row has no key yet, as with an
        ' uncommitted new row.
        If drOOP Is Nothing OrElse drOOP.IsNull("Код") Then Exit Sub
        ' The extra warning line is added only when ModulPlan(1) has non-empty rows whose IDProfil
        ' is this profile's key.
        If MsgBox(String.Concat(IIf(RUP.ModulPlan(1).Select("IDProfil=" & drOOP("Код") & " and IsNotEmpty=true").Length > 0, "Данный профиль содержит дисциплины/практики.  " & vbCrLf, ""), "Вы действительно хотите удалить профиль ", """" & drOOP("Название").ToString & """" & "?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ООП.TableName, CInt(drOOP("Код")), UPVRecordStatus.Deleted, "", Nothing, Nothing)
            Dim strFilter As String = ""
            ' Every Deleted ООП entry in the log adds a clause. For example, keys -2 and 5 give
            ' "Код<>-2 and Код<>5".
            For Each foundChangesRow As DataRow In TableChanges.Select("TableName='" & RUP.PlanDS.ООП.TableName & "' and Status=" & UPVRecordStatus.Deleted)
                strFilter &= IIf(strFilter = "", "", " and ") & "Код<>" & foundChangesRow("IDRow")
            Next
            Dim vw As New DataView(RUP.PlanDS.ООП)
            vw.RowFilter = "[КодРодительскогоООП]=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and " & strFilter
            ' GridControl1 is rebound to a fresh view, so rows that were hidden earlier stay
            ' hidden.
            GridControl1.DataSource = vw
        End If

    End Sub

    ''' <summary>
    ''' The Название cell can always be edited. Other cells are blocked when there is no focused
    ''' row, or when that row's Название is empty, so a row gets its name before anything else.
    ''' </summary>
    Private Sub GridProfil_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridProfil.ShowingEditor
        Dim gridV As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim drGrid As DataRow = CType(GridProfil.GridControl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedDataRow

        If Not (drGrid Is Nothing And gridV.FocusedColumn.FieldName = "Название") Then
            If drGrid Is Nothing AndAlso gridV.FocusedColumn.FieldName <> "Название" Then
                e.Cancel = True
            ElseIf gridV.FocusedColumn.FieldName <> "Название" And (GetStrValueIsDBNull(drGrid("Название")) = "") Then
                e.Cancel = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps the row open for editing until it has a non-empty Название and no sibling shares both
    ''' its Название and Префикс. Rows with the same name and different prefixes are accepted.
    ''' </summary>
    Private Sub GridProfil_ValidateRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles GridProfil.ValidateRow
        Dim gridV As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim drGrid As DataRow = gridV.GetDataRow(e.RowHandle)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = gridV.Columns("Название")
        If gridV.GetRowCellValue(e.RowHandle, col).ToString = "" Then
            e.Valid = False
            e.ErrorText = "Наименование профиля не может быть пустой строкой!"
            Exit Sub
        End If
        If RUP.PlanDS.ООП.Select("IsNull(КодРодительскогоООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and Код<>" & GetValueIsDBNull(drGrid("Код")) & " and Название='" & Replace(drGrid("Название").ToString, "'", "''") & "' and Префикс ='" & Replace(drGrid("Префикс").ToString, "'", "''") & "'").Length > 0 Then
            e.Valid = False
            e.ErrorText = "Профиль с таким наименованием и префиксом уже существует!" & vbCrLf & "Профили должны отличаться хотя бы префиксами! (а лучше, чтобы наименование тоже отличалось)"
        End If
    End Sub

    ''' <summary>
    ''' With OK, the log is applied in two passes, deletions first and then additions, and Cancel in
    ''' a prompt keeps the dialog open with the log intact. With any other result, the in-memory
    ''' edits are rolled back through RUP.SetOldValue.
    ''' </summary>
    Private Sub DialogNewProfil_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim drOOP As SOLBEFEN.dsSOLBEFEN.ООПRow = Nothing
        Dim drPlanParam As DataRow = Nothing
        Dim MsgBoxR As DialogResult
        Dim strOOP As String = ""
        Dim rowsPlanVidDeyat() As DataRow = Nothing

        If Me.DialogResult = DialogResult.OK Then

            '###################################################################################
            'сначала проверяем профили на удаление
            '###################################################################################

            Dim rowsChanges_plan() As DataRow = TableChanges.Select("Status=" & UPVRecordStatus.Deleted & " OR (Status = " & UPVRecordStatus.Modified & " AND TableName = 'ООП' AND FieldName = 'IsSelect' AND OldValue = 1 AND NewValue = 0)", "Date ASC")   'такой фильтр требуется, т.к. вставки, пустые строки и удаленные строки не проверяются
            Dim rowPlanProfils_Treks() As DataRow    'фильтр по трекам
            Dim rowPlanProfils() As DataRow    'фильтр по планам
            Dim strTreksSpec As String
            Dim rowTrek As SOLBEFEN.dsSOLBEFEN.ТрекиRow

            For Each drChanges As DataRow In rowsChanges_plan
                ' An entry whose row is no longer found adds nothing to the prompt, but it is
                ' still processed in the loops below.
                drOOP = RUP.PlanDS.ООП.FindByКод(CInt(drChanges.Item("IDRow")))
                If Not drOOP Is Nothing Then
                    strOOP &= IIf(strOOP <> "", vbCrLf, "") & " - " + drOOP("Название").ToString
                    ' Outside track mode the warning looks at ModulPlan rows; in track mode it
                    ' looks at ПланыСтроки_Треки rows bound to the specialty's tracks.
                    If Not (RUP.asAspFGT2022 AndAlso RUP.HasTracks) Then
                        'Если программа не научная специальность с делением на треки
                        If RUP.ModulPlan(1).Select("IDProfil=" & drOOP("Код") & " and IsNotEmpty=true").Length > 0 Then
                            strOOP &= " (содержит дисциплины/практики)"
                        End If
                    Else
                        'Если программа - научная специальность с делением на треки
                        If RUP.PlanDS.Треки.Select("КодООП=" & drOOP.Код).Length > 0 Then
                            'Возможно, досюда не дойдет, т.к. некуда добавлять просто специальность при наличии треков, но
                            'на всякий случай проверяем все до конца
                            strTreksSpec = ""
                            ' Builds a comma-separated list of track keys for an IN filter. For
                            ' example, tracks 7 and 9 give "7, 9".
                            rowPlanProfils_Treks = RUP.PlanDS.Треки.Select("КодООП=" & drOOP.Код)
                            For Each rowTrek In rowPlanProfils_Treks
                                strTreksSpec &= IIf(strTreksSpec <> "", ", ", "") & rowTrek.Код
                            Next
                            'Проверка наличия дисциплин/практик из этих треков у научной специальности
                            If strTreksSpec <> "" AndAlso RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека IN (" & strTreksSpec & ")").Length > 0 Then
                                strOOP &= " (содержит дисциплины/практики, закрепленные за треками данной научной специальности)"
                            End If
                        End If
                    End If
                End If
            Next

            ' If no listed row was found, the prompt is skipped and this stage removes nothing.
            If strOOP <> "" Then
                If Not (RUP.asAspFGT2022 AndAlso RUP.HasTracks) Then
                    'Если программа не научная специальность с делением на треки
                    strOOP = "Вы действительно хотите удалить из плана следующие профили:" & vbCrLf & strOOP & vbCrLf & vbCrLf & _
                             "ВНИМАНИЕ! Выберите одно из действий:" & vbCrLf & _
                             "(ДА) Указанные профили удалить вместе с дисциплинами/практиками, которые в нём содержатся." & vbCrLf & _
                             "(Нет) Дисциплины/практики профилей отнести к общему направлению." & vbCrLf & _
                             "(Отмена) Отменить действие"
                    ' Yes and No both proceed. No is passed to DeleteProfil as True, while Cancel
                    ' aborts the close.
                    MsgBoxR = MessageBox.Show(strOOP, "Запрос", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If MsgBoxR = DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        For Each drChanges As DataRow In rowsChanges_plan

                            'проверяем, есть ли в Changes такая строка (а вдруг она кем-то уже отмечена на удаление?)
                            RUP.ModulPlan.DeleteProfil(CInt(drChanges("IDRow")), True, MsgBoxR = DialogResult.No)

                            ' Removal goes by the log entry's own ID, not by its IdRow.
                            RUP.DeleteRow(TableChanges, CInt(drChanges.Item("ID")))
                            'для древовидных таблиц это сделано в AddRowsIdentifier при проходе по дереву

                            'удаляем любые записи с ПланыПрофили по этому плану (?), у которых КодООП=(Удаляемый код ООП) !!Может затереть профили, существующие в других планах.
                            PDesRUP.DSpec.DeleteProfileFK(drChanges("IDRow"))
                            'обновляем фокус
                            If GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) = GetValueIsDBNull(drChanges.Item("IDRow")) Then
                                'проверим, есть ли в плане другие профили.
                                rowPlanProfils = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП<>" & GetValueIsDBNull(drChanges.Item("IDRow")))
                                ' If the removed profile was the active one, the first other
                                ' profile of the plan takes its place; if there is none, the
                                ' plan's own КодООП does.
                                If rowPlanProfils.Length > 0 Then
                                    If Not (RUP.asAspFGT2022 AndAlso RUP.HasTracks) Then
                                        'Второе условие заменяет строку "RUP.MyPlanRow("КодАктивногоООП") = rowPlanProfils(0)("КодООП")"
                                        'на код текущей программы для научной специальности
                                        RUP.MyPlanRow("КодАктивногоООП") = rowPlanProfils(0)("КодООП")
                                    Else
                                        'Если програма научная специальность, то активным становится только профиль самой специальности
                                        RUP.MyPlanRow("КодАктивногоООП") = RUP.MyPlanRow("КодООП")
                                    End If
                                Else
                                    RUP.MyPlanRow("КодАктивногоООП") = RUP.MyPlanRow("КодООП")
                                End If

                                ' If assigning the active key to the bar editor throws, the editor
                                ' is given DBNull instead.
                                Try
                                    'вроде бы работает и без этого.
                                    PDesRUP.Form.BarEditItemProfil.EditValue = RUP.MyPlanRow("КодАктивногоООП")
                                Catch ex As Exception
                                    PDesRUP.Form.BarEditItemProfil.EditValue = System.DBNull.Value
                                End Try
                            End If
                        Next

                    End If
                Else
                    'Если программа - научная специальность с делением на треки
                    strOOP = "Вы действительно хотите удалить из плана следующие научные специальности:" & vbCrLf & strOOP
                    ' This prompt has only Yes and No, so No is what cancels the close here.
                    If MessageBox.Show(strOOP, "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        For Each drChanges As DataRow In rowsChanges_plan
                            '* Удаляем из ПланыПрофили (Для научной специальности в любом случае будет 1 профиль)
                            rowPlanProfils = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП=" & drChanges("IDRow"))
                            ' For each ПланыПрофили row of this plan and specialty, the
                            ' ПланыСтроки_Треки rows of its tracks are deleted first, then the
                            ' plan link itself.
                            For Each drPlanProf As DataRow In rowPlanProfils
                                '* Удаляем дисциплины/практики, выделенные по трекам
                                '* Проверяем наличие этих треков в профиле
                                strTreksSpec = ""
                                rowPlanProfils_Treks = RUP.PlanDS.Треки.Select("КодООП=" & drPlanProf.Item("КодООП"))
                                For Each rowTrek In rowPlanProfils_Treks
                                    strTreksSpec &= IIf(strTreksSpec <> "", ", ", "") & rowTrek.Код
                                Next
                                'Удаление дисциплин/практик из этих треков у научной специальности из ПланыСтроки
                                If strTreksSpec <> "" Then
                                    rowPlanProfils_Treks = RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека IN (" & strTreksSpec & ")")
                                    For Each rowsPST As DataRow In rowPlanProfils_Treks
                                        ' DataRow.Delete removes Added rows outright and marks all
                                        ' other rows as Deleted.
                                        rowsPST.Delete()
                                    Next
                                End If
                                'Удаление записи о научной специальности из ПланыПрофили
                                drPlanProf.Delete()
                            Next
                            ' The entry is taken out of the log by its ID after its plan rows are
                            ' handled.
                            RUP.DeleteRow(TableChanges, CInt(drChanges.Item("ID")))
                        Next
                    End If
                End If

            End If

            '#########################################
            'проверяем на добавление
            '###################################################################################

            Dim rowsOOPVds() As DataRow = Nothing
            Dim drPV As DataRow = Nothing

            rowsPlanVidDeyat = Nothing
            ' Takes Added entries of any table, plus IsSelect changes from 0 to 1, treating null
            ' as 0, oldest first.
            Dim rowsChanges() As DataRow = TableChanges.Select("Status=" & UPVRecordStatus.Added & " OR (Status = " & UPVRecordStatus.Modified & " AND TableName = 'ООП' AND FieldName = 'IsSelect' AND ISNULL(OldValue, 0) = 0 AND ISNULL(NewValue,0) = 1)", "Date ASC")    'такой фильтр требуется, т.к. вставки, пустые строки и удаленные строки не проверяются
            For Each drChanges As DataRow In rowsChanges
                drOOP = RUP.PlanDS.ООП.FindByКод(CInt(drChanges.Item("IDRow")))

                '* в строке drOOP: IsSelect - выбранные для реализации профили,
                '* "Используется" = True/False - отвечает за перенос в базу

                If Not drOOP Is Nothing Then
                    ' A new profile left unticked gets no plan links. Only rows with IsSelect true
                    ' are linked into the plan.
                    If Not drOOP.IsNull("IsSelect") AndAlso CBool(drOOP("IsSelect")) Then
                        'проверяем наличие профиля в ПланыПрофили и добавляем его
                        rowsOOPVds = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП=" & drOOP("Код"))
                        ' The ПланыПрофили row is created only if this plan does not yet link the
                        ' profile.
                        If rowsOOPVds.Length = 0 Then
                            drPlanParam = RUP.PlanDS.ПланыПрофили.NewRow()
                            drPlanParam("КодПлана") = RUP.MyPlanRow("Код")
                            drPlanParam("КодООП") = drOOP("Код")
                            RUP.PlanDS.ПланыПрофили.Rows.Add(drPlanParam)
                        End If


                        'проверяем виды деятельности
                        rowsOOPVds = RUP.PlanDS.ВидыДеятельности.Select("КодООП=" & RUP.MyPlanRow("КодООП"))
                        ' For each activity kind of the main ООП, a ПланыВидыДеятельности row is
                        ' added for this profile in this plan.
                        For Each row As DataRow In rowsOOPVds
                            rowsPlanVidDeyat = RUP.PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & row("Код") & " and КодООП=" & RUP.MyPlanRow("КодООП") & " and КодПлана=" & RUP.MyPlanRow("Код"))
                            drPV = RUP.PlanDS.ПланыВидыДеятельности.NewRow()
                            drPV("КодПлана") = RUP.MyPlanRow("Код")
                            drPV("КодООП") = drOOP("Код")
                            drPV("КодВидаДеятельности") = row("Код")
                            ' IsSelect and Основной are copied only when the main ООП has exactly
                            ' one row for this kind in this plan. With zero rows, or two or more,
                            ' both become False.
                            drPV("IsSelect") = If(rowsPlanVidDeyat.Length = 1, rowsPlanVidDeyat(0)("IsSelect"), False)
                            drPV("Основной") = If(rowsPlanVidDeyat.Length = 1, rowsPlanVidDeyat(0)("Основной"), False)
                            RUP.PlanDS.ПланыВидыДеятельности.Rows.Add(drPV)
                        Next
                    End If
                End If
            Next

            ' The remaining entries, such as name edits, are already in PlanDS and need no further
            ' action here.
            TableChanges.Clear()

            'В зависимости от того, что было изменено (ООП или Треки), перезапускаем табличку ПланыСтроки_Треки
            If RUP.asAspFGT2022 AndAlso RUP.HasTracks Then
                ' In track mode, ПланыСтроки_Треки is rebuilt from the updated dataset.
                SOLBEFEN.Plan.clsTracks.LoadTracks(RUP.PlanDS, RUP.MyPlanRow)
            End If

        Else
            Dim unnamedRows() As SOLBEFEN.dsSOLBEFEN.ООПRow
            ' The filter covers child rows under any parent, not only this plan's programme. A
            ' typed table's Select returns typed rows, so the cast holds.
            unnamedRows = CType(RUP.PlanDS.ООП.Select("IsNull(КодРодительскогоООП,0)<>0 and (Название='' or Название is null)"), SOLBEFEN.dsSOLBEFEN.ООПRow())
            For Each unnamedRow As SOLBEFEN.dsSOLBEFEN.ООПRow In unnamedRows
                unnamedRow.Delete()
            Next

            ' A Nothing filter selects every entry, in date order from oldest to newest.
            Dim rowsChanges() As DataRow = TableChanges.Select(Nothing, "Date ASC")
            For Each row As DataRow In rowsChanges
                RUP.SetOldValue(TableChanges, CInt(row("ID")))
            Next
            TableChanges.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Commits the pending cell edit when focus leaves the grid, so CellValueChanged and
    ''' ValidateRow run before the dialog buttons act. The new-item row is skipped, so an unfinished
    ''' new row is not forced through them.
    ''' </summary>
    Private Sub GridControl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.Leave
        If Not GridProfil.IsNewItemRow(GridProfil.FocusedRowHandle) Then
            GridProfil.CloseEditor()
            GridProfil.UpdateCurrentRow()
        End If
    End Sub

    ''' <summary>
    ''' The header text is written into PlanParamRow.ProfilHeader on every keystroke, and any
    ''' exception from the assignment is ignored.
    ''' </summary>
    Private Sub txtProfilHeader_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfilHeader.EditValueChanged
        Try
            RUP.PlanParamRow.ProfilHeader = txtProfilHeader.Text
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Online only: rows in Added state are painted yellow and show Label1. Label1 is reset when
    ''' row handle 0 is styled and set again by any Added row styled after it.
    ''' </summary>
    Private Sub GridProfil_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridProfil.RowCellStyle
        If Not OfflineDB Then
            Dim gridV As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

            If e.RowHandle = 0 Then
                Label1.Visible = False
            End If

            Dim drFocus As DataRow = gridV.GetDataRow(e.RowHandle)
            If Not drFocus Is Nothing AndAlso drFocus.RowState = DataRowState.Added Then
                e.Appearance.BackColor = System.Drawing.Color.Yellow
                Label1.Visible = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Online, the delete button is enabled only on rows in Added state. A focused handle with no
    ''' DataRow leaves the button as it was. With OfflineDB, the button keeps the state set in Load.
    ''' </summary>
    Private Sub GridProfil_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridProfil.FocusedRowChanged
        If Not OfflineDB Then
            Dim gridV As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim row As DataRow = gridV.GetDataRow(e.FocusedRowHandle)
            If Not row Is Nothing Then
                btnDeleteProfil.Enabled = If(row.RowState = DataRowState.Added, True, False)
            End If
        End If
    End Sub

End Class
