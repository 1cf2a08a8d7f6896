' Drives the norms sheet of a plan editor. It copies values from a CNormsManager into the form's
' editors and, for plans whose asZaochF flag is set, builds a FlexCell grid with one row per
' course that sets session days against planned auditorium hours. Edits to the days and travel
' cells are checked against session lengths in the Заезды table and written back to the norms
' object; then the remainder, totals and control columns are recomputed in that order. A
' DevExpress grid shows a norms table chosen by GetIndividualNumber and pushes edited hours into
' ПланыНормативы rows. Print assembles a separate grid for preview, printing, Excel or PDF.
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global

Public Class CGDNorms
    Private myNorms As CNormsManager
    Private oForm As frnMain
    Private PDes As CGD_RUP = Nothing
    Private flagPrinting As Boolean
    Private WithEvents fGrid As FlexCell.Grid
    Private WithEvents fGridELNENO As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' Page setup captured after a print preview, so later prints and exports reuse the margins and
    ''' options the user chose there.
    ''' </summary>
    Private PS As FlexCell.PageSetup = Nothing
    ''' <summary>
    ''' Working hours per day. It converts exam hours into days and remaining days back into hours.
    ''' The constructor and UpdateDaysAndHours replace the default from the plan parameters.
    ''' </summary>
    Private HoursInDay As Integer = 9

    ''' <summary>
    ''' The grid row count must be set before LoadToForm, because FillData and the totals code write
    ''' up to row RowsCItogo. For example, with 4 courses RowsCItogo is 7, so the grid gets rows
    ''' 0–7: rows 3–6 for courses and row 7 for totals.
    ''' </summary>
    Public Sub New(ByRef vNorms As CNormsManager, ByRef frm As frnMain, ByRef parent_designer As CGD_RUP)
        myNorms = vNorms
        oForm = frm
        PDes = parent_designer
        fGrid = frm.gridNorms
        fGridELNENO = frm.GridVZAtt


        fGrid.Rows = RowsCItogo + 1
        ' HoursInDay has to be settled before LoadToForm, since FillExZach and FillOstatokDnei
        ' divide exam hours by it. A zero or null parameter picks 8 or 9 by the EduSPO_NPO flag.
        HoursInDay = If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("HoursInDayForRezervZ")) = 0, If(myNorms.ParentRUP.EduSPO_NPO, 8, 9), myNorms.ParentRUP.PlanParamRow("HoursInDayForRezervZ"))
        SetValueNumericUpDown(frm.NumericUpDownDay, HoursInDay)
        LoadToForm()
    End Sub

    ''' <summary>
    ''' Only drops the references held by this object. Any later call that reaches the norms, form
    ''' or grids through them would hit a null reference.
    ''' </summary>
    Public Sub Dispose()
        myNorms = Nothing
        oForm = Nothing
        PDes = Nothing
        fGrid = Nothing
        fGridELNENO = Nothing

    End Sub
    Public ReadOnly Property Form() As frnMain
        Get
            Return oForm
        End Get
    End Property

    ''' <summary>
    ''' Column indexes of the sheet grid. Column 0 exists but DesignHoursNorm hides it.
    ''' </summary>
    Public Enum ColsC
        Курс = 1
        Дней = 2
        Дорога = 3
        Выходные = 4
        ЧасовЭкз = 5
        ОстатокДней = 6
        ОстатокЧасов = 7
        АудПоПлану = 8
        Контроль = 9
    End Enum
    Public Enum RowsC
        ''' <summary>
        ''' First course row, after the title row and the two header rows that DesignHoursNorm
        ''' draws.
        ''' </summary>
        FirstC = 3
    End Enum
    ''' <summary>
    ''' Index of the totals row, counted from the grid top: 3 header rows plus one row per course,
    ''' e.g. 3 + 4 = 7. It falls back to 10 when there is no designer or plan.
    ''' </summary>
    Private ReadOnly Property RowsCItogo As Object
        Get
            If PDes Is Nothing OrElse PDes.RUP Is Nothing Then
                Return 10
            Else
                Return RowsC.FirstC + PDes.RUP.CountC
            End If
        End Get
    End Property
    ''' <summary>
    ''' Order matters: labels and editors first, then the two flags from the plan parameters, then
    ''' the control-form norms, and the grid last. The grid's totals and checks read the same plan
    ''' parameters.
    ''' </summary>
    Public Sub LoadToForm()
        With oForm
            FillZETandHours()
            .txtNorm_StInPGr.Text = myNorms.StudentovInPGr
            .chk200AudN.Checked = GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ"))
            .chkExTo200Aud.Checked = GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("flagExToAud200"))
        End With
        FillCtrlH()
        Rebuild()

    End Sub
    ''' <summary>
    ''' The group box is enabled only when OST is at least 3, and everything inside the If runs only
    ''' then. For lower values the labels and editors keep whatever they showed before. A TypeHours
    ''' of 1 switches every caption to astronomical hours.
    ''' </summary>
    Public Sub FillZETandHours()
        Dim asOldSPO = myNorms.ParentRUP.asOldSPO
        With oForm
            .gbNorms_ZET.Enabled = myNorms.ParentRUP.OST >= 3
            Dim bAstr As Boolean = GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow.TypeHours) = 1
            Dim sAstr = If(bAstr, "астр", "акад")
            If myNorms.ParentRUP.OST >= 3 Then
                .pHinZET.Visible = Not myNorms.ParentRUP.IsWithoutZE OrElse myNorms.ParentRUP.EduSPO4p
                .pHinZET.Enabled = Not myNorms.ParentRUP.IsWithoutZE OrElse myNorms.ParentRUP.EduSPO4p
                .pHinW_Ex.Visible = Not myNorms.ParentRUP.ZaochF AndAlso Not myNorms.ParentRUP.asZaochF AndAlso Not asOldSPO
                .pHinW_Ex.Enabled = Not myNorms.ParentRUP.ZaochF AndAlso Not myNorms.ParentRUP.asZaochF AndAlso Not asOldSPO
                .lblHinZET.Text = CStr(If(bAstr, "Астрономических", "Академических")) & " часов в одной зачетной единице трудоемкости (з.е.)"
                .lblHinW_TO.Text = "Максимальная учебная нагрузка в неделю" & If(asOldSPO, "", " в период ТО") & " (" & sAstr & ".час/нед)"
                .lblHinW_Ex.Text = "Максимальная учебная нагрузка в неделю в период экз. сессий (" & sAstr & ".час/нед)"

                .gbNorms_Ctrl.Text = "Нормы часов (" & If(bAstr, "астр", "акад") & ".) форм контроля"

                .gbNorms_Hours.Text = "Нормы часов (" & If(bAstr, "астр", "акад") & ".)"
                .txtNorm_HInZETEdit.EditValue = myNorms.HInZet
                .txtNorm_HInWeekEdit.EditValue = myNorms.HInWeek
                .txtNorm_HInWeekExEdit.EditValue = myNorms.HInWeekEx
                ' EduSPO3p and EduSPO3pp plans call auditorium hours "обязательной нагрузки".
                ' Other plans call them "аудиторной работы".
                Dim AudNorm$ = If(myNorms.ParentRUP.EduSPO3p OrElse myNorms.ParentRUP.EduSPO3pp, "обязательной нагрузки", "аудиторной работы")
                ' Extramural plans (ZaochF or asZaochF) show yearly minimum and maximum contact
                ' hours. Others show weekly ones. The same editor controls are reused for either
                ' set of values.
                If myNorms.ParentRUP.ZaochF OrElse myNorms.ParentRUP.asZaochF Then
                    .lblMinKontHours.Text = "Минимальный объем " & If(myNorms.ParentRUP.ZaochF, "обязат. ", "") & "контактной работы за учебный год (" & sAstr & ".час/год)"
                    .lblMaxKontHours.Text = "Максимальный объем " & If(myNorms.ParentRUP.ZaochF, "обязат. ", "") & "контактной работы за учебный год (" & sAstr & ".час/год)"
                    .txtNorm_MinKontInWeekEdit.EditValue = myNorms.MinKontAll
                    .txtNorm_MaxKontInWeekEdit.EditValue = myNorms.MaxKontAll
                Else
                    .lblMinKontHours.Text = "Минимальный объем контактной работы в неделю (" & sAstr & ".час/нед)"
                    .lblMaxKontHours.Text = "Максимальный объем контактной работы в неделю (" & sAstr & ".час/нед)"
                    .txtNorm_MinKontInWeekEdit.EditValue = myNorms.MinKontInWeek
                    .txtNorm_MaxKontInWeekEdit.EditValue = myNorms.MaxKontInWeek
                End If
                If myNorms.ParentRUP.ZaochF OrElse myNorms.ParentRUP.asZaochF Then
                    .lblMinAudHours.Text = "Минимальный объем " & AudNorm & " за учебный год (" & sAstr & ".час/год)"
                    .lblMaxAudHours.Text = "Максимальный объем " & AudNorm & " за учебный год (" & sAstr & ".час/год)"
                    .txtNorm_MinAudInWeekEdit.EditValue = myNorms.MinAudAll
                    .txtNorm_MaxAudInWeekEdit.EditValue = myNorms.MaxAudAll
                Else
                    .lblMinAudHours.Text = "Минимальный объем " & AudNorm & " в неделю (" & sAstr & ".час/нед)"
                    .lblMaxAudHours.Text = "Максимальный объем " & AudNorm & " в неделю (" & sAstr & ".час/нед)"
                    .txtNorm_MinAudInWeekEdit.EditValue = myNorms.MinAudInWeek
                    .txtNorm_MaxAudInWeekEdit.EditValue = myNorms.MaxAudInWeek
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Nothing happens without a parent plan. The value goes to the norms object, then to the plan
    ''' row's ЧасовВКредите, and only then is ChangeHinZETGlobal called, so the global recalculation
    ''' sees the new value.
    ''' </summary>
    Public Sub SetHInZET(ByVal val As Integer)
        If myNorms.ParentRUP Is Nothing Then Exit Sub
        myNorms.HInZet = val
        myNorms.ParentRUP.MyPlanRow.ЧасовВКредите = myNorms.HInZet
        myNorms.ParentRUP.ModulPlan.ChangeHinZETGlobal()
    End Sub
    ''' <summary>
    ''' Copies the three control-form hour norms (exam, credit, graded credit) into their spin
    ''' editors.
    ''' </summary>
    Public Sub FillCtrlH()
        Dim frm = oForm
        frm.speNorm_HInEx.Value = myNorms.NormHoursInEx
        frm.speNorm_HInZach.Value = myNorms.NormHoursInZach
        frm.speNorm_HInZachO.Value = myNorms.NormHoursInZachO
    End Sub

    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return fGrid
        End Get
    End Property

    Public Sub Rebuild()

        RunDesignerAndFillData()


    End Sub

    ''' <summary>
    ''' The norms table bound to the DevExpress grid is chosen by the individual number returned
    ''' from GetIndividualNumber. For any other number the grid is left with no data source. The
    ''' sheet grid is built only for asZaochF plans. For other plans the method removes the edit
    ''' handler and returns, leaving that grid as it was.
    ''' </summary>
    Private Sub RunDesignerAndFillData()
        Dim vGrid As FlexCell.Grid = fGrid
        Dim tbNormy As DataTable = Nothing
        Select Case GetIndividualNumber()
            Case "3498"
                tbNormy = myNorms.ParentRUP.ClELNENO.dtNormyELNENO
            Case "3003"
                tbNormy = myNorms.ParentRUP.ClZALVEREN.dtNormyZALVEREN
            Case "5005"
                tbNormy = myNorms.ParentRUP.ClFENNOTO.dtNormyFENNOTO
        End Select
        ' The old data source is cleared first, so a table from an earlier call is not left bound
        ' when no table applies now.
        fGridELNENO.GridControl.DataSource = Nothing
        If tbNormy IsNot Nothing Then
            ' The view sorts by Number and shows only current rows, so deleted rows disappear from
            ' the grid.
            Dim dv As New DataView(tbNormy, "", "Number ASC", DataViewRowState.CurrentRows)
            fGridELNENO.GridControl.DataSource = dv
            ' The grid is resized only when flagForELNENO is false. Any exception from the resize
            ' is swallowed, so building the sheet grid still goes ahead.
            If Not myNorms.ParentRUP.flagForELNENO Then
                Try
                    UpdateGridSize(fGridELNENO)
                Catch ex As Exception

                End Try
            End If
        End If
        If Not myNorms.ParentRUP.asZaochF Then
            RemoveHandler_Grid()
            Exit Sub
        End If

        flagPrinting = False
        ' The handler is detached and redrawing turned off before design and fill. Otherwise every
        ' cell FillData writes would raise CellChange and rerun the edit logic.
        RemoveHandler_Grid()
        vGrid.AutoRedraw = False

        Call DesignHoursNorm(fGrid, 0)
        FillData()

        vGrid.DrawMode = CType(1, FlexCell.DrawModeEnum)
        vGrid.BackColorFixed = Constants.cLightGray
        vGrid.BoldFixedCell = False


        vGrid.AutoRedraw = True
        vGrid.Refresh()
        AddHandler_Grid()

        vGrid = Nothing

        ' The grid height becomes the sum of its row heights, so all rows show without scrolling.
        ' The group box gets 100 extra units for its frame and caption.
        Dim Top As Integer = 0
        For i = 0 To fGrid.Rows - 1
            Top += fGrid.Row(i).Height
        Next
        fGrid.Height = Top
        oForm.gbNorms_Hours.Height = Top + 100

        ' For this number the ELNENO norm table is bound after the sheet grid is built, without
        ' resizing.
        If GetIndividualNumber() = "4542" Then
            fGridELNENO.GridControl.DataSource = Nothing
            Dim dv As New DataView(myNorms.ParentRUP.ClELNENO.dtNormyELNENO, "", "Number ASC", DataViewRowState.CurrentRows)
            fGridELNENO.GridControl.DataSource = dv
        End If
    End Sub
    ''' <summary>
    ''' For each course row this writes days, travel and weekends, where weekends are whole weeks,
    ''' e.g. 30 days gives Fix(30/7) = 4. Travel days are reset to zero in the norms object itself
    ''' when a course has no days. FillExZach and FillAudHours are called on every pass and each
    ''' walks all courses again.
    ''' </summary>
    Public Sub FillData()
        With fGrid
            For r = 0 To myNorms.ParentRUP.CountC - 1 'Курс
                .Cell(r + RowsC.FirstC, ColsC.Дней).Text = If(myNorms(r) = 0, "", myNorms(r).ToString)
                If myNorms(r) = 0 And myNorms.Doroga(r) > 0 Then myNorms.Doroga(r) = 0
                .Cell(r + RowsC.FirstC, ColsC.Дорога).Text = If(myNorms.Doroga(r) = 0, "", myNorms.Doroga(r).ToString)
                SetSingleValueInCell(.Cell(r + RowsC.FirstC, ColsC.Выходные), Fix(myNorms(r) / 7))
                FillExZach()
                FillAudHours()
            Next
        End With
    End Sub
    ''' <summary>
    ''' sr is the top row of the table: 0 for the on-screen grid and 12 for the print grid. The
    ''' layout is a title row, two header rows, one row per course, and the "Итого" row at sr +
    ''' RowsCItogo.
    ''' </summary>
    Private Sub DesignHoursNorm(ByVal vGrid As FlexCell.Grid, ByVal sr As Integer)
        With vGrid
            .Cols = 10
            .Range(0, 0, .Rows - 1, .Cols - 1).Locked = False
            .Column(1).Width = 60
            .Column(2).Width = 60
            .Column(3).Width = 60
            .Column(4).Width = 60
            .Column(5).Width = 60
            .Column(6).Width = 60
            .Column(7).Width = 60

            .Column(8).Width = 80
            .Column(9).Width = 150

            .Column(0).Visible = False

            .Range(sr, 1, sr, 9).Merge()
            .Cell(sr, 1).Text = "Контроль часов"

            .Range(sr + 1, 1, sr + 2, 1).Merge()
            .Cell(sr + 1, 1).Text = "Курс"

            .Range(sr + 1, 2, sr + 2, 2).Merge()
            .Cell(sr + 1, 2).Text = "Отведено дней"

            .Range(sr + 1, 3, sr + 1, 5).Merge()
            .Cell(sr + 1, 3).Text = "Из них"

            .Range(sr + 1, 6, sr + 1, 7).Merge()
            .Cell(sr + 1, 6).Text = "Остаток на аудиторные занятия (включая выходные)"

            .Range(sr + 1, 8, sr + 2, 8).Merge()
            .Cell(sr + 1, 8).Text = "Аудиторных занятий по плану (часов)"

            .Range(sr + 1, 9, sr + 2, 9).Merge()
            .Cell(sr + 1, 9).Text = "Контроль"

            .Cell(sr + 2, 3).Text = "Дорога"
            .Cell(sr + 2, 4).Text = "Выходные"


            .Cell(sr + 2, 5).Text = "Экз + Зач"
            .Column(5).Mask = CType(6, FlexCell.MaskEnum)
            .Column(5).DecimalLength = 2
            .Column(5).MaxLength = 4

            .Cell(sr + 2, 6).Text = "Дней"
            .Column(6).Mask = CType(6, FlexCell.MaskEnum)
            .Column(6).DecimalLength = 2
            .Column(6).MaxLength = 4

            .Cell(sr + 2, 7).Text = "Часов"

            ' Course numbers are written starting at row sr + 3, matching RowsC.FirstC when sr is
            ' 0.
            For c = 1 To PDes.RUP.CountC
                .Cell(sr + 3 + c - 1, 1).Text = c.ToString


            Next

            .Cell(sr + RowsCItogo, 1).Text = "Итого"

            ' Every cell is first styled, locked and autofit. The next loop then unlocks only the
            ' days and travel columns of the course rows.
            For r = 0 To .Rows - 1
                For Cl = 0 To .Cols - 1
                    .Cell(r, Cl).WrapText = True
                    .Cell(r, Cl).Alignment = CType(10, FlexCell.AlignmentEnum)
                    .Cell(r, Cl).BackColor = Color.WhiteSmoke
                    .Cell(r, Cl).Locked = True
                Next
                .Row(r).AutoFit()
            Next
            For r = 0 To .Rows - 1
                For Cl = 0 To .Cols - 1
                    ' Columns 2–3 are editable from the first course row down. The grid's last row
                    ' is excluded: on screen that is the totals row.
                    If Cl >= 2 And Cl <= 3 And r >= sr + 3 And r <> .Rows - 1 Then
                        .Cell(r, Cl).Locked = False
                        .Cell(r, Cl).BackColor = Color.FromArgb(255, 195, 250, 195)
                    End If
                Next
            Next
            ' Days accept up to 3 digits and travel days up to 2, both without decimals.
            With .Column(2)
                .Mask = CType(2, FlexCell.MaskEnum)
                .MaxLength = 3
                .DecimalLength = 0
            End With
            With .Column(3)
                .Mask = CType(2, FlexCell.MaskEnum)
                .MaxLength = 2
                .DecimalLength = 0
            End With
        End With
    End Sub

    ''' <summary>
    ''' Only edits to the days or travel column on a course row are handled. The handler is detached
    ''' while it runs, because the recalculation writes further cells that would raise CellChange
    ''' again.
    ''' </summary>
    Private Sub fGrid_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles fGrid.CellChange
        RemoveHandler_Grid()
        With fGrid
            .AutoRedraw = False
            If e.Row >= RowsC.FirstC And e.Row < RowsCItogo And e.Col = ColsC.Дней Then ChangeDayOnCourse(e.Row)
            If e.Row >= RowsC.FirstC And e.Row < RowsCItogo And e.Col = ColsC.Дорога Then ChangeDoroga(e.Row)
            .AutoRedraw = True
            .Refresh()

        End With
        AddHandler_Grid()

    End Sub

    ''' <summary>
    ''' row − 2 turns a grid row into a course number, e.g. row 3 is course 1, and course − 1
    ''' indexes the norms arrays. The new days minus travel minus the summed durations of this
    ''' course's sessions below CountS must not go negative. For example, 20 days, 2 travel and 25
    ''' session days give −7, so the old value is restored.
    ''' </summary>
    Private Sub ChangeDayOnCourse(ByVal row As Integer)
        With fGrid
            Dim course = row - 2
            If .Cell(row, ColsC.Дней).IntegerValue - myNorms.Doroga(course - 1) - GetValueIsDBNull(myNorms.ParentRUP.PlanDS.Заезды.Compute("Sum(Продолжительность)", "IsNull(Курс,0) = " & course & " and IsNull(Сессия,0)<" & myNorms.ParentRUP.CountS)) < 0 Then
                MsgBox("Невозможно изменить количество дней на сессии на " & course & " курсе, так как суммарная продолжительность сессий в графике больше указанного значения", MsgBoxStyle.Exclamation, Nothing)
                .Cell(row, ColsC.Дней).Text = CStr(myNorms(course - 1))
                Exit Sub
            Else
                ' On success the norms object is updated before ReCalcDayOnSession. The remainder,
                ' totals and check are then recomputed in that order, because the totals read the
                ' remainder cells and the check reads the norms.
                myNorms(course - 1) = .Cell(row, ColsC.Дней).IntegerValue

                SetSingleValueInCell(.Cell(row, ColsC.Дней), myNorms(course - 1))
                SetSingleValueInCell(.Cell(row, ColsC.Выходные), Fix(myNorms(course - 1) / 7))

                myNorms.ParentRUP.ModulPlan.ReCalcDayOnSession(course)
                FillOstatokDnei(row)
                ReCalcItogHours()
                CheckingHours()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same check as for days, seen from the other side: the stored days minus the new travel value
    ''' minus the session durations for the course. A failure restores the stored travel value.
    ''' </summary>
    Private Sub ChangeDoroga(ByVal row As Integer)
        With fGrid
            Dim course = row - 2
            If myNorms(course - 1) - .Cell(row, ColsC.Дорога).IntegerValue - GetValueIsDBNull(myNorms.ParentRUP.PlanDS.Заезды.Compute("Sum(Продолжительность)", "Курс = " & course & " and IsNull(Сессия,0)<" & myNorms.ParentRUP.CountS)) < 0 Then
                MsgBox("Невозможно изменить количество дней на дорогу на " & course & " курсе, так как суммарная продолжительность сессий в графике больше чем количество дней на сессии с учетом указанного значения", MsgBoxStyle.Exclamation, Nothing)
                fGrid.Cell(row, ColsC.Дорога).Text = CStr(myNorms.Doroga(course - 1))

                Exit Sub
            Else
                myNorms.Doroga(course - 1) = fGrid.Cell(row, ColsC.Дорога).IntegerValue
                SetSingleValueInCell(.Cell(row, ColsC.Дорога), myNorms.Doroga(course - 1))

                myNorms.ParentRUP.ModulPlan.ReCalcDayOnSession(course)
                FillOstatokDnei(row)
                ReCalcItogHours()
                CheckingHours()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Exam and credit hours per course, divided by HoursInDay, give the days they take, e.g. 18
    ''' hours / 9 = 2 days. When FlagOnlyAudNinNormZ is set, the extra filter leaves out rows marked
    ''' NotCalcInSumKont. Nothing is done for a plan with no semesters.
    ''' </summary>
    Public Sub FillExZach()
        If myNorms.ParentRUP.CountS = 0 Then Exit Sub
        With fGrid
            For Курс = 1 To myNorms.ParentRUP.Plan.CountC
                Dim ExZach As Single = 0
                ExZach = CSng(myNorms.ParentRUP.ModulPlan.HoursFullItogEx(Курс, 0, If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ")), " and NOT NotCalcInSumKont", ""), True, False) / HoursInDay)
                SetSingleValueInCell(.Cell(RowsC.FirstC + Курс - 1, ColsC.ЧасовЭкз), ExZach)
                ' Each course's remainder depends on these exam days, so it is refilled right
                ' after them. Totals and the check come after the loop.
                FillOstatokDnei(RowsC.FirstC + Курс - 1)
            Next
            ReCalcItogHours()
            CheckingHours()
        End With
    End Sub
    ''' <summary>
    ''' Planned auditorium hours per course. A nonzero value above the limit turns the cell orange
    ''' and skips the reset to the neutral colour. EduSPO3p and EduSPO3pp plans compare against
    ''' MaxAudAll, others against MaxKontAll. A zero value is not checked.
    ''' </summary>
    Public Sub FillAudHours()
        If myNorms.ParentRUP.CountS = 0 Then Exit Sub
        With fGrid

            For Курс = 1 To myNorms.ParentRUP.Plan.CountC
                Dim audH As Single = 0
                audH = myNorms.ParentRUP.ModulPlan.AudHItog_I(Курс, 1, False, 0, If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ")), " and NOT NotCalcInSumKont", ""))

                SetSingleValueInCell(.Cell(RowsC.FirstC + Курс - 1, ColsC.АудПоПлану), audH)
                If audH Then
                    If (myNorms.ParentRUP.EduSPO3p OrElse myNorms.ParentRUP.EduSPO3pp) Then
                        If audH > myNorms.MaxAudAll Then
                            .Cell(RowsC.FirstC + Курс - 1, ColsC.АудПоПлану).BackColor = Color.DarkOrange
                            Continue For
                        End If
                    ElseIf Not myNorms.ParentRUP.EduSPO3p AndAlso Not myNorms.ParentRUP.EduSPO3pp AndAlso audH > myNorms.MaxKontAll Then
                        .Cell(RowsC.FirstC + Курс - 1, ColsC.АудПоПлану).BackColor = Color.DarkOrange
                        Continue For
                    End If
                End If
                .Cell(RowsC.FirstC + Курс - 1, ColsC.АудПоПлану).BackColor = Color.WhiteSmoke
            Next
            ReCalcItogHours()
            CheckingHours()
        End With
    End Sub
    ''' <summary>
    ''' Remaining days = days − travel − exam days, and remaining hours = that × HoursInDay rounded
    ''' half up. For example, 30 − 2 − 2 = 26 days, giving 26 × 9 = 234 hours.
    ''' </summary>
    Private Sub FillOstatokDnei(ByVal row As Integer)
        With fGrid
            Dim course = row - 2
            Dim ExBall As Single = 0
            Dim ДнейА As Single = 0
            ExBall = CSng(myNorms.ParentRUP.ModulPlan.HoursFullItogEx(course, 0, If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ")), " and NOT NotCalcInSumKont", ""), True, False) / HoursInDay)
            ДнейА = myNorms(course - 1) - myNorms.Doroga(course - 1) - ExBall
            SetSingleValueInCell(.Cell(row, ColsC.ОстатокДней), ДнейА)
            SetSingleValueInCell(.Cell(row, ColsC.ОстатокЧасов), Fix(ДнейА * HoursInDay + 0.5))
        End With
    End Sub
    ''' <summary>
    ''' Sums columns Дней through АудПоПлану over the course rows into the totals row. Row 3 is
    ''' RowsC.FirstC. The control total is remaining hours plus, when flagExToAud200 is set, exam
    ''' days × HoursInDay, minus planned hours, e.g. 234 + 2 × 9 − 240 = 12.
    ''' </summary>
    Private Sub ReCalcItogHours()
        With fGrid
            Dim Сумма As Single = 0

            For col = ColsC.Дней To ColsC.Контроль
                Сумма = 0
                If col <> ColsC.Контроль Then
                    For Row = 3 To RowsCItogo - 1
                        Сумма += .Cell(Row, col).SingleValue
                    Next
                Else
                    Сумма = .Cell(RowsCItogo, ColsC.ОстатокЧасов).SingleValue + If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("flagExToAud200")), .Cell(RowsCItogo, ColsC.ЧасовЭкз).SingleValue * HoursInDay, 0) - .Cell(RowsCItogo, ColsC.АудПоПлану).SingleValue
                End If
                SetSingleValueInCell(.Cell(RowsCItogo, col), Сумма)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Session hours = (days − travel) × HoursInDay, minus exam hours unless flagExToAud200 is set.
    ''' Planned hours above that mean overload even with weekends. Above that figure less the
    ''' weekend allowance means weekend work. Otherwise the row is OK. Example: 30 days, 2 travel,
    ''' 18 exam hours and 9 h/day give 234, less 4 × 9 = 198, so 210 planned hours is flagged
    ''' yellow.
    ''' </summary>
    Private Sub CheckingHours()
        Dim vGrid As FlexCell.Grid = fGrid
        With vGrid
            Dim HourSes As Single = 0
            Dim AudH As Single = 0
            Dim Days As Integer = 0
            Dim ExZachSum As Single = 0
            For i = 0 To myNorms.ParentRUP.CountC - 1
                AudH = myNorms.ParentRUP.ModulPlan.AudHItog_I(i + 1, 1, False, 0, If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ")), " and NOT NotCalcInSumKont", ""))
                ExZachSum = CSng(myNorms.ParentRUP.ModulPlan.HoursFullItogEx(i + 1, 0, If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("FlagOnlyAudNinNormZ")), " and NOT NotCalcInSumKont", ""), True, False))

                HourSes = Fix(((myNorms(i) - myNorms.Doroga(i)) * HoursInDay) - If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("flagExToAud200")), 0, ExZachSum) + 0.5)
                ' Assigning days / 7 to an Integer rounds to the nearest value, e.g. 32 / 7 ≈ 4.57
                ' gives 5. This differs from the Fix used for the weekends column.
                Days = myNorms(i) / 7
                If AudH > HourSes Then
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).Text = "Перебор даже с выходными"
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).BackColor = Color.DarkOrange

                ElseIf AudH > (HourSes - (Days * HoursInDay)) Then
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).Text = "Надо работать в выходные"
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).BackColor = Color.Yellow
                Else
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).Text = "OK"
                    .Cell(RowsC.FirstC + i, ColsC.Контроль).BackColor = Color.WhiteSmoke

                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Re-reads hours per day and refills the exam and auditorium columns, which also refresh
    ''' remainders, totals and checks. The edit handler is detached while the cells are written.
    ''' </summary>
    Public Sub UpdateDaysAndHours()
        Dim vGrid As FlexCell.Grid = fGrid
        RemoveHandler_Grid()

        ' Here a zero or null parameter falls back to 8 for SPO/NPO plans and 9 otherwise.
        Me.HoursInDay = If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("HoursInDayForRezervZ")) = 0, If(myNorms.ParentRUP.EduSPO_NPO, 8, 9), myNorms.ParentRUP.PlanParamRow("HoursInDayForRezervZ"))
        FillExZach()
        FillAudHours()

        AddHandler_Grid()
        vGrid = Nothing

    End Sub
    ''' <summary>
    ''' Rebuild runs first, so the on-screen sheet grid is current before its cells are copied.
    ''' CopyT picks the output: 1 exports to Excel, 2 to PDF, and anything else previews or prints.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0,
                     Optional ByVal fileSheetName As String = "")
        Try
            Rebuild()
            Using fPrintGrid As New FlexCell.Grid
            With fPrintGrid
                flagPrinting = True
                ' r is the first print row of the sheet table. Rows 0–5 hold the hours block and
                ' rows 7–10 the control-form block. With 4 courses the grid gets 12 + 2 + 7 = 21
                ' rows: 12–19 for the table and row 20 for the footnote.
                Dim r = 12
                Dim lastCol = 6

                .Rows = r + 2 + RowsCItogo
                .Cols = 10

                If PDes.RUP.asZaochF Then
                    Call DesignHoursNorm(fPrintGrid, r)
                End If

                .Range(0, 0, .Rows - 1, .Cols - 1).Locked = False
                .Range(0, 0, .Rows - 1, .Cols - 1).BackColor = Color.White
                ' Rows 0, 7 and 12 are section headers merged across to lastCol. Other rows merge
                ' the label up to lastCol − 1, leaving lastCol for the value.
                For i = 0 To If(PDes.RUP.asZaochF, r, 15)
                    If i = 0 Or i = 7 Or i = 12 Then
                        .Range(i, 1, i, lastCol).Merge()
                        .Cell(i, 1).WrapText = True
                    Else
                        .Range(i, 1, i, lastCol - 1).Merge()
                        .Cell(i, 1).WrapText = True
                        .Cell(i, 1).Alignment = CType(6, FlexCell.AlignmentEnum)
                    End If
                Next
                .Range(0, 1, 5, lastCol).Borders(CType(192, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                .Range(0, 1, 5, lastCol).Borders(CType(15, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                .Cell(0, 1).Text = Form.gbNorms_Hours.Text
                .Cell(0, 1).FontBold = True
                .Range(0, 1, 0, lastCol).BackColor = Color.WhiteSmoke
                .Cell(1, 1).Text = Form.lblHinZET.Text
                .Cell(1, lastCol).Text = CStr(myNorms.HInZet)
                ' Each of the first three norm rows is printed only while its label is enabled on
                ' the form, which follows the panel state set in FillZETandHours.
                .Row(1).Visible = Form.lblHinZET.Enabled
                .Row(1).AutoFit()
                .Cell(2, 1).Text = Form.lblHinW_TO.Text
                .Cell(2, lastCol).Text = CStr(myNorms.HInWeek)
                .Row(2).Visible = Form.lblHinW_TO.Enabled
                .Row(2).AutoFit()
                .Cell(3, 1).Text = Form.lblHinW_Ex.Text
                .Cell(3, lastCol).Text = CStr(myNorms.HInWeekEx)
                .Row(3).Visible = Form.lblHinW_Ex.Enabled
                .Row(3).AutoFit()

                .Cell(4, 1).Text = Form.lblMinKontHours.Text
                .Row(4).AutoFit()

                .Cell(5, 1).Text = Form.lblMaxKontHours.Text
                .Row(5).AutoFit()

                .Cell(4, lastCol).Text = Form.txtNorm_MinKontInWeekEdit.Text
                .Cell(5, lastCol).Text = Form.txtNorm_MaxKontInWeekEdit.Text

                .Row(6).Height = 5

                .Range(7, 1, 10, lastCol).Borders(CType(192, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                .Range(7, 1, 10, lastCol).Borders(CType(15, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                .Cell(7, 1).Text = Form.gbNorms_Ctrl.Text
                .Cell(7, 1).FontBold = True
                .Range(7, 1, 7, lastCol).BackColor = Color.WhiteSmoke
                .Cell(8, 1).Text = Form.lblHinEx.Text
                .Cell(8, lastCol).Text = CStr(myNorms.NormHoursInEx)
                .Cell(9, 1).Text = Form.lblHinZ.Text
                .Cell(9, lastCol).Text = CStr(myNorms.NormHoursInZach)
                .Cell(10, 1).Text = Form.lblHinZo.Text
                .Cell(10, lastCol).Text = CStr(myNorms.NormHoursInZachO)


                .Row(11).Height = 5

                If PDes.RUP.asZaochF Then

                    ' The screen grid's data is copied into the print table area. Then the course
                    ' rows are whitened and the totals row, second from the bottom, is shaded.
                    fGrid.Range(0, 0, fGrid.Rows - 1, fGrid.Cols - 1).CopyData()
                    .Range(r, 0, r + RowsCItogo, .Cols - 1).PasteData()


                    .Range(r, 0, r + RowsCItogo, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                    .Range(r, 0, r + RowsCItogo, .Cols - 1).Borders(CType(15, FlexCell.EdgeEnum)) = CType(1, FlexCell.LineStyleEnum)
                    .Range(r + 3, 0, .Rows - 1, .Cols - 1).BackColor = Color.White
                    .Range(.Rows - 2, 0, .Rows - 2, .Cols - 1).BackColor = Color.WhiteSmoke

                    .Range(.Rows - 1, 1, .Rows - 1, 9).Merge()
                    .Cell(.Rows - 1, 1).Alignment = CType(6, FlexCell.AlignmentEnum)
                    ' The footnote states whether exam and credit hours are counted with the
                    ' planned auditorium hours, following flagExToAud200.
                    .Cell(.Rows - 1, 1).Text = "* Часы на экзамены и зачеты " & If(GetValueIsDBNull(myNorms.ParentRUP.PlanParamRow("flagExToAud200")), "", "НЕ ") & "включены в сумму аудиторных занятий по плану (ч/год)"
                End If
                ' Full-time plans print only the first block: rows from 6 down are hidden and
                ' their borders cleared. The loop reuses r, which is no longer needed here.
                If Not PDes.RUP.ZaochF AndAlso Not PDes.RUP.asZaochF Then
                    For r = 6 To .Rows - 1
                        .Row(r).Visible = False
                    Next
                    .Range(6, 0, .Rows - 1, .Cols - 1).Borders(CType(15, FlexCell.EdgeEnum)) = CType(0, FlexCell.LineStyleEnum)
                    .Range(6, 0, .Rows - 1, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = CType(0, FlexCell.LineStyleEnum)
                End If
                .Refresh()
                .AutoRedraw = False

                ' The defaults apply only until a preview has stored its page setup in PS. After
                ' that the stored settings are copied onto each new print grid.
                If PS Is Nothing Then
                    With .PageSetup
                        .LeftHeaderFont = New Font("Arial", 9)
                        .Landscape = True
                        .PrintGridLines = False
                        .PrintFixedRow = True
                        .PrintFixedColumn = True
                        .TopMargin = 2
                        .BottomMargin = 1
                        .LeftMargin = 1
                        .RightMargin = 1
                        .HeaderMargin = 0.75
                        .Zoom = 100
                    End With
                Else
                    Call CopyPropObj(PS, fPrintGrid.PageSetup)
                End If

                ' The header carries plan details from RUPInfoForPrint. When the print settings
                ' say to hide headers and footers, all six are blanked, this one included.
                .PageSetup.LeftHeader = "НОРМЫ     " & myNorms.ParentRUP.RUPInfoForPrint(False, True)
                If myNorms.ParentRUP.Settings.Print.HideHeaderFooter Then
                    .PageSetup.LeftHeader = ""
                    .PageSetup.CenterHeader = ""
                    .PageSetup.RightHeader = ""
                    .PageSetup.LeftFooter = ""
                    .PageSetup.CenterFooter = ""
                    .PageSetup.RightFooter = ""
                End If

                If CopyT = 1 Then
                    .ExportToExcel(CorPath(fileSheetName), True, True)
                ElseIf CopyT = 2 Then
                    ExportGridToReadablePDF(fPrintGrid, fileSheetName)
                Else
                    If flagPreview Then
                        .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                        ' PS is captured only after a preview, so changes made in the preview
                        ' dialog carry over to the next print.
                        PS = .PageSetup
                    Else
                        .Print()

                    End If
                End If

                flagPrinting = False

                .AutoRedraw = True
                .Refresh()
            End With
            End Using
        Catch ex As Exception
            ' Any failure during building, export or printing ends here with one generic message.
            ' The exception details are not shown.
            MsgBox("Не удалось напечатать лист Нормы", MsgBoxStyle.Exclamation, "Ошибка печати")
        End Try
    End Sub

    Private Sub AddHandler_Grid()
        AddHandler fGrid.CellChange, AddressOf fGrid_CellChange
    End Sub
    Private Sub RemoveHandler_Grid()
        RemoveHandler fGrid.CellChange, AddressOf fGrid_CellChange
    End Sub
    ''' <summary>
    ''' Zero is shown as an empty cell, so blank cells in the sheet mean zero.
    ''' </summary>
    Public Sub SetSingleValueInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Single)
        cell.Text = If(iVal = 0, "", iVal)
    End Sub

    ''' <summary>
    ''' Three independent updates. With flagForELNENO set, editing an IdVZ 153 or 154 practice row
    ''' resets the weeks row's Hours to HInZet minus all such rows' Hours, e.g. 36 − 10 − 6 = 20,
    ''' and copies it to the plan's matching ПланыНормативы rows. For numbers 3003 and 5005 the
    ''' edited Hours go to ПланыНормативы rows whose КодРаботы is in the row's ViewWork list.
    ''' </summary>
    Private Sub fGridELNENO_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridELNENO.CellValueChanged
        Dim rowCur As DataRow = (TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)).GetDataRow(e.RowHandle)
        If myNorms.ParentRUP.flagForELNENO AndAlso (rowCur("IdVZ") = 153 Or rowCur("IdVZ") = 154) And GetValueIsDBNull(rowCur("TypeObject")) = TypeObject.Практика Then
            Dim myRw As DataRow() = myNorms.ParentRUP.ClELNENO.dtNormyELNENO.Select("IdVZ=" & HoursType.Недели & " and TypeObject=" & TypeObject.Практика)
            If myRw.Length > 0 Then
                myRw(0)("Hours") = myNorms.HInZet
                Dim arrayNorm As DataRow() = myNorms.ParentRUP.ClELNENO.dtNormyELNENO.Select("(IdVZ=153 or IdVZ=154) and IsNull(TypeObject,0)=" & TypeObject.Практика)

                For index As Integer = 0 To arrayNorm.Length - 1
                    Dim row As DataRow = arrayNorm(index)
                    With myRw(0)
                        .Item("Hours") = .Item("Hours") - GetValueIsDBNull(row("Hours"))
                    End With
                Next
                For Each rowPlanRab As ПланыНормативыRow In
                    myNorms.ParentRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & myNorms.ParentRUP.MyPlanRow.Код & " and IsNull(ТипОбъекта,0)=" & GetValueIsDBNull(rowCur("TypeObject")) & " and IsNull(ВидПрактики,0)=" &
                               GetValueIsDBNull(rowCur("VidPr")) & " and КодВидаРаботыКуда=" & HoursType.Недели)
                    rowPlanRab("Количество") = myRw(0)("Hours")
                Next
            End If
        End If

        If GetIndividualNumber() = "3003" Then
            For Each rowPlanRab As ПланыНормативыRow In
                CType(myNorms.ParentRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & myNorms.ParentRUP.MyPlanRow.Код & " and КодВидаРаботыКуда=" & rowCur("IdVZ") & If(GetValueIsDBNull(rowCur("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(rowCur("TypeObject"))) & " and IsNull(ВидПрактики,0)=" &
                                                      GetValueIsDBNull(rowCur("VidPr")) & " and КодРаботы IN (" & rowCur("ViewWork") & ")"), ПланыНормативыRow())
                ' A rule row is updated only when its Правило is empty or contains "NOT".
                If Not (GetStrValueIsDBNull(rowPlanRab("Правило")) <> "" And InStr(GetStrValueIsDBNull(rowPlanRab("Правило")), "NOT") = 0) Then
                    rowPlanRab("Количество") = rowCur("Hours")
                End If
            Next
        End If

        If GetIndividualNumber() = "5005" Then
            For Each rowPlanRab As ПланыНормативыRow In
                CType(myNorms.ParentRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & myNorms.ParentRUP.MyPlanRow.Код & " and КодВидаРаботыКуда=" & rowCur("IdVZ") & If(GetValueIsDBNull(rowCur("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(rowCur("TypeObject"))) & " and IsNull(ВидПрактики,0)=" &
                                                      GetValueIsDBNull(rowCur("VidPr")) & " and КодРаботы IN (" & rowCur("ViewWork") & ")"), ПланыНормативыRow())
                ' Here a rule row is updated only when its Правило is empty or equals the edited
                ' row's Number as text.
                If Not (GetStrValueIsDBNull(rowPlanRab("Правило")) <> "" And GetStrValueIsDBNull(rowPlanRab("Правило")) <> GetValueIsDBNull(rowCur("Number")).ToString) Then
                    rowPlanRab("Количество") = rowCur("Hours")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cancels the editor for the Hours column on the focused row whose IdVZ is 108, so that value
    ''' stays read-only.
    ''' </summary>
    Private Sub fGridELNENO_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles fGridELNENO.ShowingEditor
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If gv.GetFocusedDataRow()("IdVZ") = 108 And gv.FocusedColumn.FieldName = "Hours" Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Width is the indicator width plus every visible column's width. When a column's left edge
    ''' lies inside the column panel, LeftCoord is set to the running width. The scroll bar state
    ''' comes from a non-public field read by reflection. Scroll bar sizes are then added, and the
    ''' minimums of 559 by 220 pixels are applied.
    ''' </summary>
    Public Sub UpdateGridSize(gridView As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim vi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = DirectCast(gridView.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo)
        Dim scrollInfo As DevExpress.XtraGrid.Scrolling.ScrollInfo = CType(GetType(DevExpress.XtraGrid.Views.Grid.GridView).GetField("scrollInfo", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).GetValue(gridView), DevExpress.XtraGrid.Scrolling.ScrollInfo)
        Dim width As Integer = vi.ViewRects.IndicatorWidth
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In gridView.VisibleColumns
            If vi.GetColumnLeftCoord(column) < vi.ViewRects.ColumnPanelWidth Then gridView.LeftCoord = width
            width += vi.ColumnsInfo(column).Bounds.Width
        Next

        If scrollInfo.VScrollVisible Then width += scrollInfo.VScrollSize
        Dim height As Integer = vi.CalcRealViewHeight(New Rectangle(0, 0, Integer.MaxValue, Integer.MaxValue), True)

        If scrollInfo.HScrollVisible Then height += scrollInfo.HScrollSize
        width = Math.Max(559, width)
        ' The group box is widened by the grid's left offset on both sides and heightened by its
        ' top offset, so the resized grid fits inside.
        oForm.GroupBoxELNENO.Width = width + gridView.GridControl.Location.X * 2

        height = Math.Max(220, height)
        oForm.GroupBoxELNENO.Height = height + gridView.GridControl.Location.Y

        gridView.GridControl.Size = New Size(width, height)

        ' Makes the view recompute its layout for the new size.
        gridView.LayoutChanged()
    End Sub

End Class
