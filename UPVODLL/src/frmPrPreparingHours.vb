' Dialog that lets the user tick work types and give each a percentage or a fixed number of
' practical-training hours, then writes those hours into the plan for disciplines, practices, NIR
' (only when fRup.EduAsp is set) and GIA. The constructor builds four tables of the same shape
' through CreateNewTable, fills them with eligible work types and binds one to each grid. Shared
' grid handlers colour cells, block editing of some columns and normalise typed numbers. On OK,
' DistrPrPreparingHours runs once per table, and the radio buttons decide whether it applies
' percentages or fixed hours.
Imports SOLBEFEN

Public Class frmPrPreparingHours

    ''' <summary>
    ''' Used only to pause and resume the module's main grid and footer around the distribution in
    ''' bOK_Click.
    ''' </summary>
    Private DesRUP As CGD_RUP
    ''' <summary>
    ''' Source of all plan data read and written here: PlanDS tables, ModulPlan, Plan, and the
    ''' CountS, CountI and EduAsp settings.
    ''' </summary>
    Private fRup As CRUP
    ''' <summary>
    ''' One table per grid; each row is a work type with its selection flag, percentage and fixed
    ''' hours, keyed by ID.
    ''' </summary>
    Private tlbDiscVZPrPreparingPercent As DataTable
    Private tlbPractVZPrPreparingPercent As DataTable
    Private tlbNIRVZPrPreparingPercent As DataTable
    Private tlbGIAVZPrPreparingPercent As DataTable

    Public Sub New(ByVal vDesRUP As CGD_RUP, ByVal vRUP As CRUP)
        ' Вызов обязателен для конструктора.
        InitializeComponent()

        ' Both references must be set before the loop below, which reads fRup.PlanDS.
        Me.DesRUP = vDesRUP
        Me.fRup = vRUP

        'Строим таблицу видов работ, выделяемых на проведение практической подготовки. 
        Me.tlbDiscVZPrPreparingPercent = New DataTable("DiscVZPrPreparingPercent")
        ' The second argument is the default percentage: 0 for disciplines and GIA, 100 for
        ' practices and NIR.
        CreateNewTable(Me.tlbDiscVZPrPreparingPercent, 0)
        Me.tlbPractVZPrPreparingPercent = New DataTable("PractVZPrPreparingPercent")
        CreateNewTable(Me.tlbPractVZPrPreparingPercent, 100)
        Me.tlbNIRVZPrPreparingPercent = New DataTable("PractVZPrPreparingPercent")
        CreateNewTable(Me.tlbNIRVZPrPreparingPercent, 100)
        Me.tlbGIAVZPrPreparingPercent = New DataTable("GIAVZPrPreparingPercent")
        CreateNewTable(Me.tlbGIAVZPrPreparingPercent, 0)

        Dim NewRow As DataRow
        ' Only rows with a work type code are read, in ascending code order; several selected rows
        ' may share a code.
        For Each rows In Me.fRup.PlanDS.ВыбранныеВидыРабот.Select("not КодВидаРабот is null", "КодВидаРабот ASC")
            Dim rowItem As dsSOLBEFEN.ВыбранныеВидыРаботRow = rows
            ' A work type is offered only when its reference row has HasPrPreparing set, and it is
            ' added to all four tables at once.
            If Me.fRup.PlanDS.СправочникВидыРабот.FindByКод(rowItem.КодВидаРабот).HasPrPreparing Then
                'Отобраем виды работ, разрешенные для планов на проведение практической подготовки.
                NewRow = Me.tlbDiscVZPrPreparingPercent.NewRow()
                NewRow.Item("ID") = rowItem.КодВидаРабот
                NewRow.Item("Name") = rowItem.СправочникВидыРаботRow.Название
                ' Rows.Find works because CreateNewTable set ID as the primary key; the check
                ' keeps a code that appears twice in the selection from being added twice.
                If Me.tlbDiscVZPrPreparingPercent.Rows.Find(rowItem.КодВидаРабот) Is Nothing Then
                    Me.tlbDiscVZPrPreparingPercent.Rows.Add(NewRow)
                End If
                NewRow = Me.tlbPractVZPrPreparingPercent.NewRow()
                NewRow.Item("ID") = rowItem.КодВидаРабот
                NewRow.Item("Name") = rowItem.СправочникВидыРаботRow.Название
                If Me.tlbPractVZPrPreparingPercent.Rows.Find(rowItem.КодВидаРабот) Is Nothing Then
                    Me.tlbPractVZPrPreparingPercent.Rows.Add(NewRow)
                End If
                NewRow = Me.tlbNIRVZPrPreparingPercent.NewRow()
                NewRow.Item("ID") = rowItem.КодВидаРабот
                NewRow.Item("Name") = rowItem.СправочникВидыРаботRow.Название
                If Me.tlbNIRVZPrPreparingPercent.Rows.Find(rowItem.КодВидаРабот) Is Nothing Then
                    Me.tlbNIRVZPrPreparingPercent.Rows.Add(NewRow)
                End If
                NewRow = Me.tlbGIAVZPrPreparingPercent.NewRow()
                NewRow.Item("ID") = rowItem.КодВидаРабот
                NewRow.Item("Name") = rowItem.СправочникВидыРаботRow.Название
                If Me.tlbGIAVZPrPreparingPercent.Rows.Find(rowItem.КодВидаРабот) Is Nothing Then
                    Me.tlbGIAVZPrPreparingPercent.Rows.Add(NewRow)
                End If
            End If
        Next

        GridControlDiscPrPreparing.DataSource = Me.tlbDiscVZPrPreparingPercent
        GridControlPractPrPreparing.DataSource = Me.tlbPractVZPrPreparingPercent
        GridControlNIRPrPreparing.DataSource = Me.tlbNIRVZPrPreparingPercent
        GridControlGIAPrPreparing.DataSource = Me.tlbGIAVZPrPreparingPercent

        ' When EduAsp is off the NIR group is hidden, and bOK_Click also skips the NIR
        ' distribution, so its table is never used.
        If Not Me.fRup.EduAsp Then Me.GroupBoxNIR.Visible = False
    End Sub
    ''' <summary>
    ''' Gives the table five columns, with IsSelect defaulting to False and PrPreparingPercent
    ''' defaulting to the value Main.SetValueIsDBNull returns for vDefPrPrepProc.
    ''' </summary>
    Private Sub CreateNewTable(ByVal vNewTable As DataTable, ByVal vDefPrPrepProc As Integer)
        'Процедура создания таблицы выбора видов работ.
        With vNewTable
            'Поля
            .Columns.Add("ID", System.Type.GetType("System.Int32"))
            .Columns.Add("IsSelect", System.Type.GetType("System.Boolean"))
            .Columns.Add("Name", System.Type.GetType("System.String"))
            .Columns.Add("PrPreparingPercent", System.Type.GetType("System.Int32"))
            .Columns.Add("PrPreparingHours", System.Type.GetType("System.Decimal"))

            'Свойства
            .Columns("IsSelect").DefaultValue = False
            .Columns("PrPreparingPercent").DefaultValue = Main.SetValueIsDBNull(vDefPrPrepProc)

            'Первичный ключ
            Dim aPk(0) As DataColumn
            aPk(0) = .Columns("ID")
            ' The key on ID is what lets the constructor call Rows.Find; without it Find would
            ' throw.
            .PrimaryKey = aPk
        End With
    End Sub

    Private Sub bOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bOK.Click
        'Сохраняем курсор
        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        'Отключаем многократные запросы к БД
        Me.DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
        Me.DesRUP.DPlanModule.MainGrid.BeginDataUpdate()

        'Распределяем часы практической подготовки по дисциплинам.
        DistrPrPreparingHours([Global].TypeObject.Дисциплина, Me.tlbDiscVZPrPreparingPercent, Me.rbtPercentPrPrepDisc.Checked, Me.chkIsDiscHasPK.Checked, False, Me.chkRoundToInt.Checked)
        'Распределяем часы практической подготовки по практикам
        DistrPrPreparingHours([Global].VidObject.Практика, Me.tlbPractVZPrPreparingPercent, Me.rbtPercentPrPrepPract.Checked, Me.chkIsPractHasPK.Checked, False, Me.chkRoundToInt.Checked)
        'Распределяем часы практической подготовки по НИР
        If Me.fRup.EduAsp Then _
            DistrPrPreparingHours([Global].VidObject.Практика, Me.tlbNIRVZPrPreparingPercent, Me.rbtPercentPrPrepNIR.Checked, Me.chkIsNIRHasPK.Checked, True, Me.chkRoundToInt.Checked)
        'Распределяем часы практической подготовки по ГИА
        DistrPrPreparingHours([Global].VidObject.ГИА, Me.tlbGIAVZPrPreparingPercent, Me.rbtPercentPrPrepGIA.Checked, Me.chkIsGIAHasPK.Checked, , Me.chkRoundToInt.Checked)

        'Включаем многократные запросы к БД
        Me.DesRUP.DPlanModule.MainGrid.EndDataUpdate()
        Me.DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()

        'Возвращаем курсор
        Me.Cursor = oldCursor

        ' DialogResult OK tells the caller the plan was changed; Cancel below returns without
        ' touching it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub bCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Обработчики Grid"
    ''' <summary>
    ''' One handler serves all four grid views; sender is the view being painted, and rowCur is
    ''' Nothing for handles that have no data row.
    ''' </summary>
    Private Sub Grid_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridDiscPrPreparing.RowCellStyle, GridPractPrPreparing.RowCellStyle, GridGIAPrPreparing.RowCellStyle, GridNIRPrPreparing.RowCellStyle
        Dim rowCur As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)

        'Красим наименование вида работ
        e.Appearance.BackColor = Constants.cPaleGreen
        If e.Column.FieldName = "Name" Then
            e.Appearance.BackColor = Color.Honeydew
        End If
        If Not (e.Column.FieldName = "IsSelect") Then
            If Not (rowCur Is Nothing) Then
                If Not (Main.GetValueIsDBNull(rowCur.Item("IsSelect"))) Then
                    e.Appearance.BackColor = Color.Honeydew

                End If
            End If
        End If
    End Sub

    Private Sub Grid_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridDiscPrPreparing.ShowingEditor, GridPractPrPreparing.ShowingEditor, GridGIAPrPreparing.ShowingEditor, GridNIRPrPreparing.ShowingEditor
        'В этом событии определяем, надо ли отменять показ редактора в ячейке
        Dim Grid As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim rowCur As DataRow = Grid.GetDataRow(Grid.FocusedRowHandle)
        If Not rowCur Is Nothing Then
            ' VB binds AndAlso tighter than OrElse, so the Name column is always read-only, while
            ' the percent and hours columns are blocked only when Not
            ' Main.GetValueIsDBNull(IsSelect) is true.
            If (Grid.FocusedColumn.FieldName = "PrPreparingPercent" Or _
                Grid.FocusedColumn.FieldName = "PrPreparingHours") AndAlso Not Main.GetValueIsDBNull(rowCur.Item("IsSelect")) OrElse Grid.FocusedColumn.FieldName = "Name" Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Grid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GridDiscPrPreparing.ValidatingEditor, GridPractPrPreparing.ValidatingEditor, GridGIAPrPreparing.ValidatingEditor, GridNIRPrPreparing.ValidatingEditor
        'В этом событии проверяем введенное допустимое значение в ячейке таблицы
        Dim Grid As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim NewStr As String = If(IsDBNull(e.Value), "", e.Value)
        ' Only the column whose AbsoluteIndex is last is normalised; edits in other columns pass
        ' through unchanged.
        If Grid.FocusedColumn.AbsoluteIndex = Grid.Columns.Count - 1 Then
            If Not NewStr = "" Then
                'Еще раз проверим правильность строки
                NewStr = Replace(NewStr, ",", ".")
                NewStr = Replace(NewStr, "-", "")
                If Not IsNumeric(NewStr) Then NewStr = "0"
            Else
                NewStr = "0"
            End If
            ' A zero result is stored as DBNull rather than 0, which leaves the cell empty.
            If CDbl(NewStr) = 0 Then
                e.Value = DBNull.Value
            Else
                e.Value = NewStr
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The four CheckedChanged handlers work the same way: each shows either the hours column or
    ''' the percent column of its own grid, matching the mode DistrPrPreparingHours will use.
    ''' </summary>
    Private Sub rbtFixedHoursPrPrepDisc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtFixedHoursPrPrepDisc.CheckedChanged
        If rbtFixedHoursPrPrepDisc.Checked Then
            'Распределять фиксированное число часов.
            Me.GridDiscPrPreparing.Columns("PrPreparingPercent").Visible = False
            Me.GridDiscPrPreparing.Columns("PrPreparingHours").Visible = True
        Else
            Me.GridDiscPrPreparing.Columns("PrPreparingHours").Visible = False
            Me.GridDiscPrPreparing.Columns("PrPreparingPercent").Visible = True
        End If
    End Sub

    Private Sub rbtFixedHoursPrPrepPract_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtFixedHoursPrPrepPract.CheckedChanged
        If rbtFixedHoursPrPrepPract.Checked Then
            'Распределять фиксированное число часов.
            Me.GridPractPrPreparing.Columns("PrPreparingPercent").Visible = False
            Me.GridPractPrPreparing.Columns("PrPreparingHours").Visible = True
        Else
            Me.GridPractPrPreparing.Columns("PrPreparingHours").Visible = False
            Me.GridPractPrPreparing.Columns("PrPreparingPercent").Visible = True
        End If
    End Sub

    Private Sub rbtFixedHoursPrPrepGIA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtFixedHoursPrPrepGIA.CheckedChanged
        If rbtFixedHoursPrPrepGIA.Checked Then
            'Распределять фиксированное число часов.
            Me.GridGIAPrPreparing.Columns("PrPreparingPercent").Visible = False
            Me.GridGIAPrPreparing.Columns("PrPreparingHours").Visible = True
        Else
            Me.GridGIAPrPreparing.Columns("PrPreparingHours").Visible = False
            Me.GridGIAPrPreparing.Columns("PrPreparingPercent").Visible = True
        End If
    End Sub

    Private Sub rbtFixedHoursNIRPrepPract_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtFixedHoursNIRPrepPract.CheckedChanged
        If rbtFixedHoursNIRPrepPract.Checked Then
            'Распределять фиксированное число часов.
            Me.GridNIRPrPreparing.Columns("PrPreparingPercent").Visible = False
            Me.GridNIRPrPreparing.Columns("PrPreparingHours").Visible = True
        Else
            Me.GridNIRPrPreparing.Columns("PrPreparingHours").Visible = False
            Me.GridNIRPrPreparing.Columns("PrPreparingPercent").Visible = True
        End If
    End Sub

    ''' <summary>
    ''' For each ticked work type, computes practical-training hours for every matching plan hours
    ''' row, then writes them through ModulPlan.UpdateHours and into the matching column of the plan
    ''' tree row.
    ''' </summary>
    Private Sub DistrPrPreparingHours(ByVal vTypeObject As Integer, ByVal vTableVZPrPreparing As DataTable, _
                                      ByVal vIsPercentPrPrep As Boolean, ByVal vHasPK As Boolean, Optional ByVal vFlagNIR As Boolean = False, Optional ByVal vRoundToInt As Boolean = False)
        'Распределяем часы практической подготовки по плану.
        Dim MyHour As Single
        Dim SelectRowsVD() As DataRow
        Dim SelectRows() As DataRow

        ' Rows that are not ticked are ignored, whatever percentage or hours they hold.
        SelectRowsVD = vTableVZPrPreparing.Select("IsSelect=true")
        For Each RowVZPrPrep In SelectRowsVD
            ' Takes hours of this work type with КодТипаЧасов equal to HoursForm.Аудиторная, a
            ' positive course, a positive semester (or session when CountS is not 0), a positive
            ' quantity and Переаттестовано false.
            For Each rows As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.fRup.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & _
                                            RowVZPrPrep("ID") & " and КодТипаЧасов=" & [Global].HoursForm.Аудиторная & " and IsNull(Курс,0)>0 and " & IIf(Me.fRup.CountS = 0, "IsNull(Семестр,0)>0", "IsNull(Сессия,0)>0") & " and IsNull(Количество,0)>0 and Переаттестовано=false")
                If rows.ПланыСтрокиRow.ТипОбъекта = vTypeObject Then
                    ' Given the check above, a row passes unless the object is a practice,
                    ' vFlagNIR is True and the practice kind is not НИР.
                    If rows.ПланыСтрокиRow.ТипОбъекта <> vTypeObject OrElse vTypeObject <> [Global].VidObject.Практика OrElse vFlagNIR = False OrElse rows.ПланыСтрокиRow.ВидПрактики = [Global].PrType.НИР Then

                        ' In ПК-only mode, a row passes if its plan line has a competency whose
                        ' Тип matches CmptType.ПК or whose trimmed code starts with "ПК".
                        If vHasPK Then
                            'Если есть отбор только дисциплин, имеющих компетенции ПК, то проверяем, имеет ли текущая дисц.
                            'компетенции ПК.
                            Dim IsAnobs As Boolean = False
                            For Each dr_dsSOLBEFEN_ПланыКомпетенцииДисциплиныRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In rows.ПланыСтрокиRow.GetПланыКомпетенцииДисциплиныRows

                                Dim RowCmpt As dsSOLBEFEN.ПланыКомпетенцииRow = Me.fRup.PlanDS.ПланыКомпетенции.FindByКод(dr_dsSOLBEFEN_ПланыКомпетенцииДисциплиныRow.КодКомпетенции)

                                If Not (RowCmpt Is Nothing) Then
                                    If Main.GetValueIsDBNull(RowCmpt("Тип")) = [Global].CmptType.ПК OrElse InStr(Trim(RowCmpt.ШифрКомпетенции), "ПК") = 1 Then
                                        IsAnobs = True
                                        Exit For
                                    End If
                                End If
                            Next dr_dsSOLBEFEN_ПланыКомпетенцииДисциплиныRow
                            If Not IsAnobs Then
                                ' This continues the hours-row loop, so a line with no matching
                                ' competency gets no practical-training hours at all.
                                Continue For
                            End If
                        End If

                        MyHour = 0
                        ' In percent mode, hours = quantity × percent / 100; for example 35 h at
                        ' 50% gives 17.5, which is cut to 17 when rounding is on. At 100% the
                        ' value is never rounded.
                        If vIsPercentPrPrep Then
                            MyHour = rows.Количество * Main.GetValueIsDBNull(RowVZPrPrep("PrPreparingPercent")) / 100
                            MyHour = IIf(Main.GetValueIsDBNull(RowVZPrPrep("PrPreparingPercent")) = 100 OrElse vRoundToInt = False, MyHour, Int(MyHour))
                        Else
                            ' In fixed mode the entered hours are capped by what the row has: 20
                            ' entered against 34 available gives 20, and against 10 available
                            ' gives 10.
                            MyHour = IIf(rows.Количество > Main.GetValueIsDBNull(RowVZPrPrep("PrPreparingHours")), Main.GetValueIsDBNull(RowVZPrPrep("PrPreparingHours")), rows.Количество)
                        End If

                        ' The term argument is the semester when CountS is 0 and the session
                        ' otherwise, and the last argument tells UpdateHours which of the two it
                        ' is.
                        Me.fRup.ModulPlan.UpdateHours(rows.КодОбъекта, rows.КодВидаРаботы, MyHour, rows.Курс, IIf(Me.fRup.CountS = 0, rows.Семестр, rows.Сессия), [Global].HoursType.ПрактПодготовка, Me.fRup.CountS > 0)

                        'Установим значения часов нагрузки на практику
                        SelectRows = Me.fRup.ModulPlan(rows.ПланыСтрокиRow.УровеньВложения).Select("ID =" & CStr(rows.КодОбъекта))
                        If SelectRows.Length > 0 Then
                            If Me.fRup.CountS = 0 Then
                                ' The column name joins an optional "Часов" prefix, the work
                                ' type's AttrH, "PrPreparing" and a running term number (course −
                                ' 1) × CountI + semester; course 2, semester 1 with CountI = 2
                                ' gives term 3.
                                SelectRows(0)((IIf(RowVZPrPrep("ID") = [Global].HoursType.Типовой, "Часов", "") & Me.fRup.Plan.GetVZ(rows.КодВидаРаботы).AttrH & "PrPreparing" & CStr((rows.Курс - 1) * Me.fRup.CountI + rows.Семестр))) = MyHour
                            Else
                                SelectRows(0)((IIf(RowVZPrPrep("ID") = [Global].HoursType.Типовой, "Часов", "") & Me.fRup.Plan.GetVZ(rows.КодВидаРаботы).AttrH & "PrPreparing_S" & CStr((rows.Курс - 1) * Me.fRup.CountS + rows.Сессия))) = MyHour
                            End If
                            ' For nested rows other than GIA, FillImestrHoursVZ is called on the
                            ' parent one level up for the same work type and term.
                            If SelectRows(0)("LevelNum") > 1 And SelectRows(0)("VidObject") <> [Global].VidObject.ГИА Then
                                Me.fRup.ModulPlan.FillImestrHoursVZ(SelectRows(0)("IDParent"), SelectRows(0)("LevelNum") - 1, Me.fRup.Plan.GetVZ(rows.КодВидаРаботы), rows.Курс, _
                                    IIf(Me.fRup.CountS = 0, rows.Семестр, rows.Сессия), [Global].HoursType.ПрактПодготовка, False, Me.fRup.CountS > 0)
                            End If
                        End If
                    End If
                End If
            Next rows
        Next RowVZPrPrep
    End Sub
End Class
