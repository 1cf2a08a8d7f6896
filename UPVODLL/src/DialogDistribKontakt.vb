' Lets the user add attestation hours, computed from the plan's visible control columns, into a
' chosen hours column, and optionally take the same amount from consultation hours. The
' constructor builds HCtrlTable with one row per control kind and default coefficients, then binds
' it and two lookups to the grid, where the user ticks rows, edits coefficients and picks target
' kinds. OK suspends the plan grids around DistributeHours. DistributeHours writes each result to
' the dataset hour rows and to the matching cells of the plan grid rows. It then calls the plan
' module's UpdateHours and FillImestrHoursVZ for the affected row and its parent.
Imports SOLBEFEN
Imports DevExpress.XtraGrid.Views.Grid

Public Class DialogDistribKontakt
    ''' <summary>
    ''' Designer object whose DPlanModule supplies the column visibility checks and the grids
    ''' suspended during distribution.
    ''' </summary>
    Dim DesRUP As CGD_RUP
    Dim fRup As CRUP
    ''' <summary>
    ''' One row per control kind shown in the grid, keyed by ID so a kind can appear only once;
    ''' built in the constructor and read by DistributeHours through its IsSelect filter.
    ''' </summary>
    Dim HCtrlTable As DataTable

    Sub New(ByVal vDesRUP As CGD_RUP, ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        DesRUP = vDesRUP
        fRup = vRUP

        'создание таблицы контроля
        HCtrlTable = New DataTable("HoursCtrl")

        'создание структуры таблицы
        With HCtrlTable
            ' ID holds the control kind code, Hours the coefficient multiplied by each hour row's
            ' quantity, ID_VZ_Add the work kind that receives the hours, and ID_VZ_Del the kind
            ' checked for a deduction.
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns.Add("IsSelect", Type.GetType("System.Boolean"))
            .Columns.Add("Name", Type.GetType("System.String"))
            .Columns.Add("Hours", Type.GetType("System.Single"))
            .Columns.Add("ID_VZ_Add", Type.GetType("System.Int32"))
            .Columns.Add("ID_VZ_Del", Type.GetType("System.Int32"))
            .Columns("IsSelect").DefaultValue = False
            ' Every row starts with exp as its deduction kind; DistributeHours deducts only when
            ' the value is ConsultationWay, so exp means nothing is taken away.
            .Columns("ID_VZ_Del").DefaultValue = HoursType.exp
            .PrimaryKey = New DataColumn() {.Columns("ID")}
        End With
        'заполнение таблицы контроля

        Dim arrVidRab() As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow = _
            fRup.PlanDS.СправочникВидыРабот.Select("КодТипРабот=" & ControlsType.ControlWork & " or " & _
                                                              "КодТипРабот=" & ControlsType.ControlWorkLab)

        ' arrVidRab above holds the work kinds of the two attestation-hour types, while dr_VZ
        ' takes every kind with a positive code below Centrez as a candidate row.
        Dim dr_VZ() As DataRow = fRup.PlanDS.СправочникВидыРабот.Select("Код>0 and Код<" & ControlsType.Centrez)
        For Each vz_rowC As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow In dr_VZ
            If fRup.Plan(vz_rowC.Код) IsNot Nothing Then
                ' A kind is listed only when the plan has it and its control column is visible in
                ' the plan grid, so hidden columns never get a row.
                If DesRUP.DPlanModule.ColumnsColl(fRup.ModulPlan.ColumnsCntrColl(vz_rowC.Код).Name).IsVisible Then
                    Dim vz_row As DataRow = HCtrlTable.NewRow
                    vz_row("ID") = vz_rowC.Код
                    vz_row("Name") = vz_rowC.Название
                    ' Only TestClassic, Exam and Credit get default coefficients; any other kind
                    ' keeps Hours as DBNull until the user types one. TestClassic always defaults
                    ' to deducting from consultation hours, and Exam and Credit do so only when
                    ' ZaochF or asZaochF is set.
                    Select Case vz_row("ID")
                        Case ControlsType.TestClassic
                            vz_row("Hours") = 0.3
                            vz_row("ID_VZ_Del") = HoursType.ConsultationWay
                        Case ControlsType.Exam, ControlsType.Credit
                            vz_row("Hours") = 0.2
                            If fRup.ZaochF OrElse fRup.asZaochF Then
                                vz_row("ID_VZ_Del") = HoursType.ConsultationWay
                            End If
                    End Select
                    ' The default target is the first attestation-hour kind that is also among the
                    ' plan's selected work kinds; if none is selected, ID_VZ_Add stays DBNull and
                    ' DistributeHours skips the row.
                    If arrVidRab.Length > 0 Then
                        For Each vid_row As dsSOLBEFEN.СправочникВидыРаботRow In arrVidRab
                            If fRup.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & vid_row.Код).Length > 0 Then
                                vz_row("ID_VZ_Add") = vid_row.Код
                                Exit For
                            End If
                        Next
                    End If
                    HCtrlTable.Rows.Add(vz_row)
                End If
            End If
        Next

        GridControlKontAtt.DataSource = HCtrlTable

        ' Builds the target lookup from the selected attestation-hour kinds joined into an IN
        ' list, so codes 5 and 7 give "[Код] in (5, 7) and (...)"; dvRow_Count counts those kinds
        ' and decides whether the zeroing option is offered.
        Dim dv_VZAdd As New DataView(fRup.PlanDS.СправочникВидыРабот)
        Dim dvRowFilter As String = ""
        Dim dvRow_Count As Integer = 0
        For Each vz_add As dsSOLBEFEN.ВыбранныеВидыРаботRow In fRup.PlanDS.ВыбранныеВидыРабот.Select
            If fRup.PlanDS.СправочникВидыРабот.FindByКод(vz_add.КодВидаРабот).КодТипРабот = ControlsType.ControlWork Or _
                fRup.PlanDS.СправочникВидыРабот.FindByКод(vz_add.КодВидаРабот).КодТипРабот = ControlsType.ControlWorkLab Then
                dvRowFilter &= If(dvRowFilter = "", "", ", ") & vz_add.КодВидаРабот
                dvRow_Count += 1
            End If
        Next

        If dvRowFilter <> "" Then
            dvRowFilter = "[Код] in (" & dvRowFilter & ") and " & _
             "([КодТипРабот]=" & ControlsType.ControlWork & " or [КодТипРабот]=" & ControlsType.ControlWorkLab & ")"
        End If

        dv_VZAdd.RowFilter = dvRowFilter

        With LookUpEditVZ_Add
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Аббревиатура"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            ' An empty filter would leave the view unfiltered and list every work kind, so the
            ' data source is attached only when at least one candidate exists.
            If dvRowFilter <> "" Then
                .DataSource = dv_VZAdd
            End If
            .DisplayMember = "Аббревиатура"
            .ValueMember = "Код"
        End With

        dv_VZAdd = New DataView(fRup.PlanDS.СправочникВидыРабот)
        ' The deduction lookup offers just exp and ConsultationWay, the two values DistributeHours
        ' distinguishes.
        dvRowFilter = "[Код]=" & HoursType.exp & " or [Код]=" & HoursType.ConsultationWay
        dv_VZAdd.RowFilter = dvRowFilter

        With LookUpEditVZ_Del
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Аббревиатура"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dv_VZAdd
            .DisplayMember = "Аббревиатура"
            .ValueMember = "Код"
        End With

        ' With no attestation-hour column selected, the zeroing checkbox is hidden and the label
        ' tells the user how to add such a column.
        If dvRow_Count = 0 Then
            chbNullValue.Visible = False
            lblComment.Visible = True
            lblComment.Text = "В лист План необходимо добавить хотя бы один столбец занятий с типом часов 'Часы на аттестацию' " & _
                "(Главное меню - Вид - Выбрать отображаемые виды работ)"
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Disabled at once, so a second click cannot start another pass while DoEvents inside
        ' DistributeHours processes messages.
        OK_Button.Enabled = False
        With DesRUP.DPlanModule.MainGridFooter
            .BeginDataUpdate()
        End With
        ' The footer and all grids are suspended before the many cell writes and resumed
        ' afterwards, in reverse order, with the scale value that AllGridBeginUpdates returned.
        Dim scale As String = DesRUP.DPlanModule.AllGridBeginUpdates()

        DistributeHours()

        DesRUP.DPlanModule.AllGridEndUpdates(scale, False)
        With DesRUP.DPlanModule.MainGridFooter
            .EndDataUpdate()
        End With

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Normalises edits to the Hours column. A comma becomes a dot, empty or unparsable text counts
    ''' as 0, the number is rounded to two decimals, and zero is stored as DBNull so the row has no
    ''' coefficient. For example, "1,257" yields 1.26 and "abc" yields DBNull. Edits to other
    ''' columns pass unchanged.
    ''' </summary>
    Private Sub GridKontAtt_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GridKontAtt.ValidatingEditor

        Dim mView As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim Val As String = If(IsDBNull(e.Value), "", e.Value)


        If mView.FocusedColumn.FieldName = "Hours" Then
            If Val <> "" Then
                Val = Replace(Val, ",", ".")
                If Not Single.TryParse(Val, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Nothing) Then
                    Val = "0"
                End If
            Else
                Val = "0"
            End If

            Dim tmpVal As Single = 0
            Single.TryParse(Val, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, tmpVal)

            Val = Math.Round(tmpVal, 2).ToString

            If Val = 0 Then
                e.Value = DBNull.Value
                Exit Sub
            End If
            e.Value = Val
        End If

    End Sub

    ''' <summary>
    ''' Applies the ticked rows to every named discipline row that has no NoInput restriction, for
    ''' hour rows from course nCourse upward.
    ''' </summary>
    Sub DistributeHours()

        ' The count of named discipline rows sets the progress bar maximum, but the bar advances
        ' only for unrestricted rows, so it may stop short of the end.
        Dim arrStr() As dsSOLBEFEN.ПланыСтрокиRow = fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта = " & VidObject.Discipline & " and Дисциплина<>''")
        ProgressBar1.Properties.Minimum = 0
        ProgressBar1.Properties.Maximum = arrStr.Length
        ProgressBar1.EditValue = 0

        ' Using the boolean column name as the filter selects the ticked rows; with none ticked,
        ' nothing changes beyond the optional zeroing.
        Dim sch_row() As DataRow = HCtrlTable.Select("IsSelect")

        ' With the checkbox on, the target-kind hours of the ticked rows are reset to 0 before
        ' accumulation, so the pass replaces earlier values instead of adding to them. Objects
        ' restricted by NoInput keep their values, and this zeroing ignores the nCourse threshold.
        If chbNullValue.Checked Then
            For Each vz_row As DataRow In sch_row
                Dim arrHoursUpd() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRup.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & GetValueIsDBNull(vz_row("ID_VZ_Add")))
                For Each drUpdY As dsSOLBEFEN.ПланыНовыеЧасыRow In arrHoursUpd
                    Dim arrOgran() As dsSOLBEFEN.ПланыСтрокиЗапретRow = fRup.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & drUpdY.КодОбъекта & " and КодЗапрета=" & HourOgranType.NoInput)
                    If arrOgran.Length <= 0 Then
                        drUpdY.Количество = 0
                    End If
                Next
            Next
        End If

        For Each dr_str As dsSOLBEFEN.ПланыСтрокиRow In arrStr
            Dim arrOgran() As dsSOLBEFEN.ПланыСтрокиЗапретRow = fRup.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr_str.Код & " and КодЗапрета=" & HourOgranType.NoInput)

            If arrOgran.Length <= 0 Then
                ' DoEvents lets the progress bar repaint during the long loop.
                ProgressBar1.EditValue += 1
                Application.DoEvents()

                ' Picks this discipline's hour rows from course nCourse upward; in session mode
                ' (CountS > 0), rows with no course or no session are dropped as well.
                Dim FilterStr As String = "КодОбъекта = " & dr_str.Код & " and Курс >= " & nCourse.Value
                If fRup.CountS > 0 Then
                    FilterStr += " and IsNull(Курс,0)>0 and IsNull(Сессия,0)>0"
                End If

                If sch_row.Length > 0 Then
                    For Each vz_row As DataRow In sch_row
                        ' Rows without a target kind are skipped. Each hour row of control kind ID
                        ' gives Val = coefficient × quantity, so 0.3 × 2 gives 0.6.
                        If Not IsDBNull(vz_row("ID_VZ_Add")) Then
                            Dim drFilt() As dsSOLBEFEN.ПланыНовыеЧасыRow = _
                                fRup.PlanDS.ПланыНовыеЧасы.Select(FilterStr & _
                                                                    " and КодВидаРаботы=" & vz_row("ID"))
                            For Each drFay As dsSOLBEFEN.ПланыНовыеЧасыRow In drFilt
                                Dim Val As Single = GetValueIsDBNull(vz_row("Hours")) * GetValueIsDBNull(drFay("Количество"))
                                Dim vozm As Single = 0

                                Dim СКоличество As Single = 0

                                ' Looks for an existing target hour row in the same course,
                                ' semester and session, with nulls compared as 0.
                                Dim drCheck() As dsSOLBEFEN.ПланыНовыеЧасыRow = _
                                fRup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drFay.КодОбъекта & " and КодВидаРаботы=" & GetValueIsDBNull(vz_row("ID_VZ_Add")) & _
                                " and IsNull(Курс,0)=" & GetValueIsDBNull(drFay("Курс")) & _
                                " and IsNull(Семестр,0)=" & GetValueIsDBNull(drFay("Семестр")) & _
                                " and IsNull(Сессия,0)=" & GetValueIsDBNull(drFay("Сессия")))
                                ' With no such row, AddHours creates one holding Val; otherwise
                                ' Val is added to the stored amount and rounded to two decimals,
                                ' so 1.25 + 0.6 gives 1.85. СКоличество keeps the new total for
                                ' the grid cell.
                                If drCheck.Length = 0 Then
                                    СКоличество = Val
                                    fRup.ModulPlan.AddHours(drFay.КодОбъекта, GetValueIsDBNull(drFay("Курс")), GetValueIsDBNull(drFay("Семестр")), GetValueIsDBNull(drFay("Сессия")), _
                                                GetValueIsDBNull(vz_row("ID_VZ_Add")), 1, Val, 0, False, Nothing)
                                Else
                                    СКоличество = Math.Round(((GetValueIsDBNull(drCheck(0)("Количество")) + Val) * 100)) / 100
                                    drCheck(0).Количество = СКоличество
                                End If

                                If GetValueIsDBNull(vz_row("ID_VZ_Del")) = HoursType.ConsultationWay Then
                                    Dim drFayTri() As dsSOLBEFEN.ПланыНовыеЧасыRow = _
                                        fRup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drFay.КодОбъекта & " and КодВидаРаботы=" & HoursType.ConsultationWay & _
                                                                     " and IsNull(Курс,0)=" & GetValueIsDBNull(drFay("Курс")) & _
                                                                     " and IsNull(Семестр,0)=" & GetValueIsDBNull(drFay("Семестр")) & _
                                                                     " and IsNull(Сессия,0)=" & GetValueIsDBNull(drFay("Сессия")))
                                    If drFayTri.Length > 0 Then
                                        ' The deduction is capped at the consultation hours
                                        ' present, so the result is never below zero: 0.4
                                        ' available and Val 0.6 give 0. If no consultation row
                                        ' exists, vozm stays 0 and that 0 is still written to the
                                        ' grid cell below.
                                        vozm = Math.Round(((GetValueIsDBNull(drFayTri(0).Количество) - (Math.Min(GetValueIsDBNull(drFayTri(0).Количество), Val))) * 100)) / 100
                                        drFayTri(0).Количество = vozm
                                    End If
                                End If

                                ' The plan grid row is looked up by object ID in the table for the
                                ' hour row's nesting level; if it is absent, only the dataset is
                                ' changed.
                                Dim drCurrentVZ() As DataRow = fRup.ModulPlan.Rows(drFay.ПланыСтрокиRow.УровеньВложения).Select("ID =" & drFay.КодОбъекта)
                                If drCurrentVZ.Length > 0 Then

                                    If fRup.CountS = 0 Then
                                        ' Cell names join the kind's AttrH with a period index of
                                        ' (course − 1) × CountI + semester, so CountI 2, course 3
                                        ' and semester 1 give 5. Session mode inserts "_S" and
                                        ' uses CountS and the session number instead.
                                        drCurrentVZ(0).Item(fRup.Plan.GetVZ(GetValueIsDBNull(vz_row("ID_VZ_Add"))).AttrH & (drFay.Курс - 1) * fRup.CountI + drFay.Семестр) = СКоличество
                                        If GetValueIsDBNull(vz_row("ID_VZ_Del")) = HoursType.ConsultationWay Then
                                            drCurrentVZ(0).Item(fRup.Plan.GetVZ(HoursType.ConsultationWay).AttrH & (drFay.Курс - 1) * fRup.CountI + drFay.Семестр) = vozm
                                        End If
                                    Else
                                        drCurrentVZ(0).Item(fRup.Plan.GetVZ(GetValueIsDBNull(vz_row("ID_VZ_Add"))).AttrH & "_S" & (drFay.Курс - 1) * fRup.CountS + drFay.Сессия) = СКоличество
                                        If GetValueIsDBNull(vz_row("ID_VZ_Del")) = HoursType.ConsultationWay Then
                                            drCurrentVZ(0).Item(fRup.Plan.GetVZ(HoursType.ConsultationWay).AttrH & "_S" & (drFay.Курс - 1) * fRup.CountS + drFay.Сессия) = vozm
                                        End If
                                    End If
                                    ' UpdateHours is then called for the exp kind with the row's
                                    ' ЧасовСР cell value for the same period index, plus the
                                    ' course, the semester or session, and the session-mode flag.
                                    fRup.ModulPlan.UpdateHours(drFay.КодОбъекта, HoursType.exp, _
                                                                    GetValueIsDBNull(drCurrentVZ(0).Item("ЧасовСР" & _
                                                                                                 If(fRup.CountS = 0, _
                                                                                                     "", _
                                                                                                     "_S") & _
                                                                                                     ((drFay.Курс - 1) * _
                                                                                                     If(fRup.CountS = 0, _
                                                                                                         fRup.CountI, _
                                                                                                         fRup.CountS) _
                                                                                                    ) + _
                                                                                                    If(fRup.CountS = 0, _
                                                                                                        drFay.Семестр, _
                                                                                                        drFay.Сессия))), _
                                                                               drFay.Курс, _
                                                                               If(fRup.CountS = 0, _
                                                                                   drFay.Семестр, _
                                                                                   drFay.Сессия), _
                                                                               1, fRup.CountS > 0, Nothing, False)
                                    ' For nested rows other than electives, FillImestrHoursVZ is
                                    ' called for the target kind with the parent ID, the level one
                                    ' up and the same period. When deducting, it is called again
                                    ' for the consultation kind.
                                    If drCurrentVZ(0)("LevelNum") > 1 And
                                       drCurrentVZ(0)("VidObject") <> VidObject.Elective Then
                                        fRup.ModulPlan.FillImestrHoursVZ(drCurrentVZ(0)("IDParent"), drCurrentVZ(0)("LevelNum") - 1, fRup.Plan.GetVZ(GetValueIsDBNull(vz_row("ID_VZ_Add"))), _
                                                 drFay.Курс, _
                                                 If(fRup.CountS = 0, _
                                                     drFay.Семестр, _
                                                     drFay.Сессия _
                                                 ), 1, False, fRup.CountS > 0)
                                        If GetValueIsDBNull(vz_row("ID_VZ_Del")) = HoursType.ConsultationWay Then
                                            fRup.ModulPlan.FillImestrHoursVZ(drCurrentVZ(0)("IDParent"), drCurrentVZ(0)("LevelNum") - 1, fRup.Plan.GetVZ(HoursType.ConsultationWay), _
                                                     drFay.Курс, _
                                                     If(fRup.CountS = 0, _
                                                         drFay.Семестр, _
                                                         drFay.Сессия _
                                                     ), 1, False, fRup.CountS > 0)
                                        End If
                                    End If
                                End If

                            Next
                        End If
                    Next
                End If
            End If
        Next

    End Sub

End Class
