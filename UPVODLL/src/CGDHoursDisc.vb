' Drives a FlexCell grid that shows and edits one curriculum row's figures per semester and per
' session: control-form counts, weeks and days for practice/GIA rows, hours for each kind of work
' and its sub-forms, total hours, з.е. and е.т. The constructor lays out the columns from the plan
' module's collections, fills the cells from the DataRow and then tags inconsistent cells. The
' column indexes it computes (ClWeek, ClHoursSRS, ClItog, ClZET, ClET, ClHoursPr) are shared by
' every fill, edit and check routine, so the layout must be built before any fill runs. Each user
' edit goes through FGrid_CellChange, which writes the value into DRow, recalculates dependent
' columns such as СРС and practical hours, refills the affected rows and pushes totals back to the
' dialog. Batches of programmatic writes are bracketed by RemoveHandler_Grid and AddHandler_Grid.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Strings
Imports FlexCell
Imports System.Windows.Forms
Imports System
Imports SOLBEFEN
Imports SOLBEFEN.[Global]

Public Class CGDHoursDisc

    ''' <summary>
    ''' Dialog whose з.е. and hours totals and colours are refreshed at the end of every cell edit.
    ''' </summary>
    Dim dlg As DialogHoursDisc
    ''' <summary>
    ''' Plan module that supplies the counts, the control and kind-of-work column collections, the
    ''' plan dataset and the recalculation routines that edits call (CalculateWD,
    ''' UpdateInfoChangeZET, ChangeControls and others).
    ''' </summary>
    Dim fModPlan As CPlanModule
    ''' <summary>
    ''' Designer used for the plan's "without з.е." flag, the visibility of the "Экз1" column and
    ''' the per-session visibility of rows.
    ''' </summary>
    Dim PDesignerRUP As CGD_RUP

    ''' <summary>
    ''' Courses, semesters per course and sessions per course, copied once in the constructor; every
    ''' row-index formula in this class depends on them matching the grid's row layout.
    ''' </summary>
    Dim fCountC, fCountI, fCountS As Integer
    ''' <summary>
    ''' fIsPract decides whether the two weeks/days columns exist, and so shifts every kind-of-work
    ''' column by 2; it must agree with the flag passed to RunDesignerForDisc, or the cell formulas
    ''' point at the wrong columns.
    ''' </summary>
    Dim fIsModule, fIsPract, fIGA, fWithoutZET As Boolean
    ''' <summary>
    ''' The curriculum row being shown; all edit handlers write into it and call EndEdit on it
    ''' afterwards.
    ''' </summary>
    Dim DRow As DataRow

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses for CellChange and OwnerDrawCell attach to it.
    ''' </summary>
    Dim WithEvents FGrid As Grid
    ''' <summary>
    ''' When True, LockedCell locks and greys every cell it touches, whatever lock state is
    ''' requested.
    ''' </summary>
    Dim isPreview As Boolean
    ''' <summary>
    ''' Width of each kind-of-work column block: main hours, interactive, electronic and
    ''' practical-preparation sub-forms, plus a fifth е.т. sub-column when flagUGU is set.
    ''' </summary>
    Dim countHF As Integer = 4 'количество часовых форм в разных разрезах

    Public VidZan As Object = New String() {"Лек", "Лаб", "Пр", "Сем", "ИЗ", "КСР", "Экз", "СРС"}
    ''' <summary>
    ''' Column indexes, set by RunDesignerForDisc and read by every fill and check routine;
    ''' ClHoursPr is set only when kind 103 exists in the plan.
    ''' </summary>
    Public ClWeek As Integer = 0
    Public ClDay As Integer = 0
    Public ClItog As Integer = 0
    Public ClAud As Integer = 0
    Public ClHoursSRS As Integer = 0
    Public ClHoursPr As Integer = 0
    Public ClZET As Integer = 0
    Public ClET As Integer = 0

    ''' <summary>
    ''' The order is fixed: the layout must exist before the fills write into its columns, and
    ''' CheckAll reads the filled cell values. vRow is kept as DRow and every later edit writes into
    ''' it.
    ''' </summary>
    Sub New(ByVal dlgHoursDisc As DialogHoursDisc, ByVal vFGrid As Grid, vModPlan As CPlanModule, parent_designer As CGD_RUP,
            ByRef vRow As DataRow, Optional ByVal isOnlyPreview As Boolean = False)
        MyBase.New()

        dlg = dlgHoursDisc
        FGrid = vFGrid
        fModPlan = vModPlan
        ' A flagUGU plan adds the е.т. sub-column, so each kind-of-work block becomes 5 columns
        ' wide instead of 4.
        If fModPlan.RUP.flagUGU Then
            countHF = 5
        End If
        PDesignerRUP = parent_designer
        DRow = vRow
        isPreview = isOnlyPreview

        fIsModule = ((vRow("TypeObject") = TypeObject.Module) OrElse (vRow("TypeObject") = TypeObject.Concentr))
        ' A practice row counts as practice here only when IsDiff is false, while GIA rows always
        ' do; only such rows get the weeks/days columns.
        fIsPract = ((vRow("TypeObject") = TypeObject.Practice AndAlso Not vRow("IsDiff")) OrElse (vRow("TypeObject") = TypeObject.GIA))
        fWithoutZET = CBool(vRow("IsWithoutZET"))

        fCountC = fModPlan.CountC
        fCountI = fModPlan.CountI
        fCountS = fModPlan.CountS

        ' Builds headers, column widths and locks; the fills below depend on the column indexes it
        ' sets.
        RunDesignerForDisc(fIsPract)

        FillZETAndHours(vRow)
        ' Weeks and days are filled only for practice/GIA rows, since only then does the layout
        ' contain those columns.
        If fIsPract Then FillWeeks(vRow)

        ' Runs after the fills because the checks compare cell and row values and set the error
        ' tags that OwnerDrawCell paints.
        CheckAll()

        ' The з.е. column is hidden for plans kept without credit units.
        FGrid.Column(ClZET).Visible = Not PDesignerRUP.RUP.IsWithoutZE
    End Sub

    ''' <summary>
    ''' Builds the whole column and row layout for the current counts; isPrOrGIA inserts the weeks
    ''' and days columns right after the control-form columns. Example with 3 control forms, 8 kinds
    ''' of work and countHF=4, not practice: ClWeek=5, ClHoursSRS=2+3+7*4=33, ClItog=37, ClZET=38,
    ''' ClET=39 and Cols=40, so ClET is the last column. For practice each of these from ClHoursSRS
    ''' on moves 2 to the right.
    ''' </summary>
    Private Sub RunDesignerForDisc(ByVal isPrOrGIA As Boolean)
        Dim Rw, Cl, RwH, i_VZ As Integer

        ' The handler is detached while the layout is rewritten and reattached at the end by
        ' AddHandler_Grid.
        RemoveHandler_Grid()
        With FGrid
            .AutoRedraw = 0

            ' Shrinking to a single cell before resizing drops the cells of any previous layout;
            ' Rebuild calls this again on the same grid.
            .Rows = 1
            .Cols = 1

            ' One row per semester and per session of every course, plus the two header rows: 4
            ' courses with 2 semesters and no sessions give 4*2+2=10 rows.
            .Rows = (fCountC * fModPlan.CountI + fCountC * fCountS + 2)
            ' Two fixed columns, one per control form, one block of countHF per kind of work (СРС
            ' included), 2 weeks/days columns when practice, then ClItog, ClZET and ClET.
            .Cols = 2 + fModPlan.ColumnsCntrColl.Count + fModPlan.RUP.Plan.CollVZ.Count * countHF + (If(isPrOrGIA, 4, 2)) + 1

            ClWeek = 2 + fModPlan.ColumnsCntrColl.Count
            ClDay = ClWeek + 1
            ' СРС (kind 107) is always the last block: its start is the column after the blocks of
            ' the other kinds, which assumes 107 is among the plan's kinds of work.
            ClHoursSRS = 2 + fModPlan.ColumnsCntrColl.Count + (fModPlan.RUP.Plan.CollVZ.Count - 1) * countHF + (If(isPrOrGIA, 2, 0))
            ClItog = ClHoursSRS + countHF
            ClZET = ClItog + 1
            ClET = ClZET + 1

            .FixedCols = 2
            .FixedRows = 2

            .Row(0).Height = 35
            .Row(1).Height = 42

            'Объединение заголовков
            .Range(0, 0, 1, 1).Merge()
            ' The top header spans all control-form columns.
            .Range(0, 2, 0, 2 + fModPlan.ColumnsCntrColl.Count - 1).Merge()
            If isPrOrGIA Then
                .Range(0, ClWeek, 1, ClDay).Merge()
                .Cell(0, ClWeek).Text = "Недель"
            End If
            ' The "Виды занятий" header spans every kind-of-work block, from the first main-hours
            ' column to the last СРС sub-column.
            .Range(0, 2 + fModPlan.ColumnsCntrColl.Count + (If(isPrOrGIA, 2, 0)), 0, (ClHoursSRS + countHF - 1)).Merge()
            .Range(0, ClItog, 1, ClItog).Merge()
            .Cell(0, ClItog).Text = "Итого часов"
            .Cell(0, ClItog).WrapText = True
            .Range(0, ClZET, 1, ClZET).Merge()
            .Cell(0, ClZET).Text = "з.е."
            .Range(0, ClET, 1, ClET).Merge()
            .Cell(0, ClET).Text = "е.т."
            .Cell(0, 2).Text = "Формы пром. атт. (количество)"
            .Cell(0, 2).WrapText = True
            .Cell(0, 2 + fModPlan.ColumnsCntrColl.Count + (If(isPrOrGIA, 2, 0))).Text = "Виды занятий"

            'Конфигурация по формам контроля
            Cl = 0
            Dim Col As CColumn
            Dim Ctrl As CControlType
            ' The sub-header caption comes from the plan's control type when it exists, otherwise
            ' "Контр" for ID 6 or the column abbreviation. The ID is stored in the header tag, and
            ' FGrid_CellChange uses it to look up the control type.
            For Each Col In fModPlan.ColumnsCntrColl
                Ctrl = fModPlan.RUP.Plan(Col.ID)
                Cl += 1
                .Cell(1, 1 + Cl).Text = If(Not Ctrl Is Nothing, Ctrl.Caption, If(Col.ID = 6, "Контр", Col.Abbr))
                .Cell(1, 1 + Cl).WrapText = True
                .Cell(1, 1 + Cl).Tag = CStr(Col.ID)
                .Column(1 + Cl).Visible = Col.IsVisible
                .Column(1 + Cl).Mask = MaskEnum.Numeric
            Next

            'Конфигурация по видам Занятий
            RwH = 0
            Dim VZ As cVidZan
            For Each VZ In fModPlan.RUP.Plan.CollVZ
                ' СРС is skipped here and placed at ClHoursSRS afterwards; i_VZ counts only the
                ' other kinds, so their blocks stay contiguous.
                If VZ.ID <> 107 Then
                    If VZ.ID = 103 Then
                        ' Remembers the main-hours column of kind 103, the column that
                        ' ChangeHoursPr fills with practical hours.
                        ClHoursPr = 2 + Cl + i_VZ * countHF + (If(isPrOrGIA, 2, 0))
                    End If
                    ' Each header tag is either the kind ID alone (main hours) or "ID;code" with
                    ' code 2 (interactive), 4 (electronic), 5 (practical preparation) or 6 (е.т.);
                    ' FGrid_CellChange splits it on ";" to find the DataRow column.
                    For i = 1 To countHF
                        Dim sParam As String = VZ.ID
                        Dim Caption As String = VZ.Abbr
                        Select Case i
                            Case 2
                                Caption &= " интер"
                                sParam &= ";" & CStr(2)
                            Case 3
                                Caption &= " электр"
                                sParam &= ";" & CStr(4)
                            Case 4
                                Caption &= " пр. подгот"
                                sParam &= ";" & CStr(5)
                            Case 5
                                Caption &= ", е.т."
                                sParam &= ";" & CStr(6)
                        End Select
                        Rw = 1
                        ' Column of sub-form i of the i_VZ-th kind: with 3 control forms, not
                        ' practice and countHF=4, the first kind takes columns 6..9 and the second
                        ' 10..13.
                        Dim ClVZ As Integer = 1 + Cl + i_VZ * countHF + i + (If(isPrOrGIA, 2, 0))
                        .Cell(Rw, ClVZ).Text = Caption
                        .Cell(Rw, ClVZ).WrapText = True
                        .Cell(Rw, ClVZ).Tag = sParam
                        .Column(ClVZ).Mask = MaskEnum.None
                        ' The exam kind 108 follows the visibility of the designer's "Экз1" column
                        ' when the plan does not allow PAtt.
                        If VZ.ID = 108 AndAlso Not fModPlan.RUP.Settings.AllowPAtt AndAlso PDesignerRUP.DPlanModule.HasColumns("Экз1") Then
                            .Column(ClVZ).Visible = PDesignerRUP.DPlanModule.ColumnsColl("Экз1").IsVisible
                        End If
                    Next i
                    i_VZ += 1
                End If
            Next

            Rw = 1
            ' The СРС main column carries the plan's caption for kind 107; its sub-forms take the
            ' next countHF-1 columns and get "СР"-based captions and the same tag format.
            .Cell(Rw, ClHoursSRS).Text = fModPlan.RUP.Plan.GetVZ(107).Abbr
            'Объединяем СРС
            For i = 2 To countHF
                Dim HoursParam As String = CStr(107)
                Dim HoursCaption As String = "СР"
                Select Case i
                    Case 2
                        HoursCaption &= " интер"
                        HoursParam &= ";" & CStr(2)
                    Case 3
                        HoursCaption &= " электр"
                        HoursParam &= ";" & CStr(4)
                    Case 4
                        HoursCaption &= " пр. подгот"
                        HoursParam &= ";" & CStr(5)
                    Case 5
                        HoursCaption &= ", е.т."
                        HoursParam &= ";" & CStr(6)
                End Select

                .Cell(Rw, ClHoursSRS + i - 1).Text = HoursCaption
                .Cell(Rw, ClHoursSRS + i - 1).WrapText = True
                .Cell(Rw, ClHoursSRS + i - 1).Tag = HoursParam
            Next

            'Конфигурация по семестрам
            If fModPlan.CountS = 0 Then
                ' Without sessions the top-left header shows the course and period labels.
                .Cell(0, 0).Text = "Курс / " & fModPlan.RUP.Settings.PeriodAbbr & " [нед]"
            End If
            For C = 1 To fCountC
                ' The course label cell is merged down over all semester and session rows of that
                ' course.
                .Range(2 + (C - 1) * fModPlan.CountI + (C - 1) * fModPlan.CountS, 0, 1 + C * fModPlan.CountI + C * fModPlan.CountS, 0).Merge()
                .Cell(2 + (C - 1) * fModPlan.CountI + (C - 1) * fModPlan.CountS, 0).Text = "Курс " & CStr(C)
                For I = 1 To fModPlan.CountI
                    ' With sessions every semester row is labelled "Итого на курсе", because its
                    ' values aggregate sessions. Without sessions the label shows the semester
                    ' number and the week count from the schedule, and the tag keeps the running
                    ' semester number.
                    .Cell(1 + (C - 1) * fModPlan.CountI + (C - 1) * fModPlan.CountS + I, 1).Text =
                    If(fCountS > 0, "Итого на курсе", "Сем. " & GetStrImestrNum((C - 1) * fModPlan.CountI + I) & " [" & fModPlan.RUP.GYP(C)(I).SCountSymItems(1) & "]")
                    If fCountS = 0 Then .Cell(1 + (C - 1) * fModPlan.CountI + (C - 1) * fModPlan.CountS + I, 1).Tag = CStr((C - 1) * fModPlan.CountI + I)
                Next
                For S = 1 To fCountS
                    ' Session rows are labelled by the plan's session name, and their tag is the
                    ' session number counted across courses: (C-1)*fCountS+S.
                    .Cell(1 + C * fModPlan.CountI + (C - 1) * fModPlan.CountS + S, 1).Text = fModPlan.RUP.NameSession(C, S)
                    .Cell(1 + C * fModPlan.CountI + (C - 1) * fModPlan.CountS + S, 1).Tag = CStr((C - 1) * fModPlan.CountS + S)
                Next
            Next

            'Задание ширины и типов колонок
            .Column(1).Width = 85
            .Column(1).Alignment = AlignmentEnum.LeftCenter
            ' Control-form columns are narrower (30) than hour columns (40). All data cells start
            ' unlocked here; the fill routines lock them again cell by cell.
            For ClW = 2 To .Cols - 1
                .Column(ClW).Width = If(ClW < 2 + fModPlan.ColumnsCntrColl.Count, 30, 40)
                .Column(ClW).MaxLength = 6
                If ClW = ClWeek And isPrOrGIA Then
                    .Column(ClW).Width = 42
                End If
                For Rw2 = 2 To .Rows - 1
                    .Cell(Rw2, ClW).Alignment = AlignmentEnum.CenterCenter
                    .Cell(Rw2, ClW).Locked = False
                    LockedCell(Rw2, ClW, False, Drawing.Color.Gainsboro, cPaleGreen)
                Next
            Next

            'Задание фона итоговых колонок
            For Rw = 2 To .Rows - 1
                .Cell(Rw, ClHoursSRS).BackColor = Drawing.Color.Gainsboro
                .Cell(Rw, ClItog).BackColor = Drawing.Color.Gainsboro
                .Cell(Rw, ClZET).BackColor = (If(fCountS > 0, Drawing.Color.LightGreen, cPaleGreen))
                .Cell(Rw, ClET).BackColor = Drawing.Color.FromArgb(255, 180, 230, 180)

                .Cell(Rw, ClHoursSRS).FontBold = True
                .Cell(Rw, ClItog).FontBold = True
                .Cell(Rw, ClZET).FontBold = True
                .Cell(Rw, ClET).FontBold = True

                ' For every kind, the sub-form columns (2..countHF of each block) are drawn
                ' underlined and blue to set them apart from the main-hours column.
                RwH = 0
                For Each VZ In fModPlan.RUP.Plan.CollVZ
                    For i = 2 To countHF
                        .Cell(Rw, 1 + Cl + RwH * countHF + i + (If(isPrOrGIA, 2, 0))).FontUnderline = True
                        .Cell(Rw, 1 + Cl + RwH * countHF + i + (If(isPrOrGIA, 2, 0))).ForeColor = Drawing.Color.Blue
                    Next
                    RwH += 1
                Next
            Next

            'Блокировка итоговой колонки
            .Column(ClHoursSRS).Width = 45
            .Column(ClHoursSRS).Locked = True
            .Column(ClItog).Width = 45
            .Column(ClItog).Locked = False
            .Column(ClZET).Width = 45
            .Column(ClZET).Locked = False
            .Column(ClZET).Mask = MaskEnum.None
            .Column(ClET).Width = 45
            .Column(ClET).Locked = False
            .Column(ClET).Mask = MaskEnum.None
            .Column(ClET).Visible = fModPlan.RUP.flagUGU


            ' The list order matches the day codes 0..5 that FillImestrWeeks and
            ' ChangeWeeksAndDays translate to and from these strings.
            If isPrOrGIA Then
                .Column(ClDay).CellType = CellTypeEnum.ListEditBox
                .ComboBox(ClDay).Items.Clear()
                .ComboBox(ClDay).Items.Add("")
                .ComboBox(ClDay).Items.Add("1/6")
                .ComboBox(ClDay).Items.Add("1/3")
                .ComboBox(ClDay).Items.Add("1/2")
                .ComboBox(ClDay).Items.Add("2/3")
                .ComboBox(ClDay).Items.Add("5/6")
                .ComboBox(ClDay).DropDownWidth = 55
                .ComboBox(ClDay).DropDownRows = 6

                .Column(ClWeek).Mask = MaskEnum.Numeric
                .Column(ClWeek).MaxLength = 2
            End If


            ' Rows of courses hidden in the settings are hidden completely. Otherwise every
            ' session except the last is hidden when the designer marks it not visible and info by
            ' courses is off; the last session row always stays visible.
            For C = 1 To fCountC
                If fModPlan.RUP.Settings.HideCourse(C) Then
                    For I = 1 To fCountI
                        .Row(1 + (C - 1) * fModPlan.CountI + (C - 1) * fModPlan.CountS + I).Visible = False
                    Next
                    For S = 1 To fCountS
                        .Row(1 + C * fModPlan.CountI + (C - 1) * fModPlan.CountS + S).Visible = False
                    Next
                Else

                    For S = 1 To fCountS - 1

                        If (Not PDesignerRUP Is Nothing) AndAlso (Not PDesignerRUP.DPlanModule.VisVisibleSession((C - 1) * fModPlan.CountS + S) And
                            Not PDesignerRUP.DPlanModule.VisInfoOnCourses) Then

                            .Row(1 + C * fModPlan.CountI + (C - 1) * fModPlan.CountS + S).Visible = False
                        End If
                    Next
                End If
            Next

            .AutoRedraw = True

            .Refresh()
            AddHandler_Grid()
        End With
    End Sub

    ''' <summary>
    ''' Recomputes only the practice flag from the new row, rebuilds the layout, applies the
    ''' hour-form visibility settings (a step the constructor does not take) and refills. The other
    ''' flags set in the constructor and DRow are left as they were.
    ''' </summary>
    Public Sub Rebuild(ByVal vRow As DataRow)
        fIsPract = ((vRow("TypeObject") = TypeObject.Practice AndAlso Not vRow("IsDiff")) OrElse (vRow("TypeObject") = TypeObject.GIA))

        RunDesignerForDisc(fIsPract)
        ChangeVisibleHoursForm()
        FillZETAndHours(vRow)
        If fIsPract Then FillWeeks(vRow)

        CheckAll()
    End Sub

    ''' <summary>
    ''' Every lock decision in this class goes through here. Preview mode overrides Lock so the grid
    ''' stays read-only, and a locked cell takes colorLock while an unlocked one takes colorUnlock.
    ''' </summary>
    Private Sub LockedCell(ByVal Rw As Integer, ByVal Cl As Integer, ByVal Lock As Boolean, ByVal colorLock As System.Drawing.Color, ByVal colorUnlock As System.Drawing.Color)

        With FGrid.Cell(Rw, Cl)
            If isPreview Then
                .Locked = isPreview
            Else
                .Locked = Lock
            End If
            If Lock Or isPreview Then
                .BackColor = colorLock
            Else
                .BackColor = colorUnlock
            End If
        End With

    End Sub

    ''' <summary>
    ''' Walks every course, filling its semester rows and then its session rows. isNotFillControl
    ''' skips the control-form counts, which ChangeWithoutZET uses when only the hour and з.е. cells
    ''' need refreshing.
    ''' </summary>
    Public Sub FillZETAndHours(ByVal vRow As DataRow, Optional isNotFillControl As Boolean = False)
        RemoveHandler_Grid()

        ' Перебор по курсам, семестрам и блокам сессий
        For C = 1 To fCountC
            For I = 1 To fCountI
                FillImestrZETAndHours(vRow, C, I)
                If (Not isNotFillControl) Then FillControls(vRow, C, I)
            Next
            For S = 1 To fCountS
                FillSessionZETAndHours(vRow, C, S)
                If (Not isNotFillControl) Then FillControlsSes(vRow, C, S)
            Next
        Next

        AddHandler_Grid()
    End Sub
    ''' <summary>
    ''' Fills weeks and days only for semester rows; session rows have their weeks/days cells locked
    ''' by FillSessionZETAndHours.
    ''' </summary>
    Private Sub FillWeeks(ByVal vRow As DataRow)
        RemoveHandler_Grid()

        ' Перебор по курсам и семестрам
        For C = 1 To fCountC
            For I = 1 To fCountI
                FillImestrWeeks(vRow, C, I)
            Next
        Next

        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Writes one semester row from DRow and decides the lock and colour of each of its cells.
    ''' DataRow columns are named by the running semester number: course 2, semester 1 with
    ''' fCountI=2 reads "ZET3", "ЧасовИтого3" and so on.
    ''' </summary>
    Private Sub FillImestrZETAndHours(ByVal vRow As DataRow, C As Integer, I As Integer)
        ' True when the restriction table holds a з.е.-type ban for this row ID; cells that would
        ' otherwise be editable then stay locked and turn Honeydew instead of the normal locked
        ' grey.
        Dim isLocked As Boolean = (fModPlan.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.ZET).Length > 0)
        With FGrid

            SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClZET), GetValueIsDBNull(vRow("ZET" & CStr((C - 1) * fCountI + I))))
            SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClItog), GetValueIsDBNull(vRow("ЧасовИтого" & CStr((C - 1) * fCountI + I))))
            SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHoursSRS), GetValueIsDBNull(vRow("ЧасовСР" & CStr((C - 1) * fCountI + I))))
            If fModPlan.RUP.flagUGU Then
                SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClET), GetValueIsDBNull(vRow("ET" & CStr((C - 1) * fCountI + I))))
            End If
            ' Часы по видам занятий
            Dim j = 0
            Dim k = fModPlan.ColumnsCntrColl.Count
            Dim VZ As cVidZan
            For Each VZ In fModPlan.RUP.Plan.CollVZ
                If VZ.ID <> 107 Then
                    ' Main hours of each kind except СРС come from the kind's AttrH column for
                    ' this semester.
                    SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, (2 + k + j * countHF + (If(fIsPract, 2, 0)))), GetValueIsDBNull(vRow(VZ.AttrH & CStr(((C - 1) * fCountI + I)))))
                    ' A main-hours cell is editable only when the semester has total hours, the
                    ' plan has no sessions, and the row is neither a module nor a concentration; a
                    ' category row also needs multiselect, unequal elective disciplines or a
                    ' plan-level "not equal" flag.
                    If GetValueIsDBNull(vRow("ЧасовИтого" & CStr((C - 1) * fCountI + I))) > 0 AndAlso fModPlan.CountS = 0 AndAlso
                        vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
                        (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
                        (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
                    fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) _
                    Then
                        LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 2 + k + j * countHF + (If(fIsPract, 2, 0)), isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)

                    ElseIf fCountS > 0 Then
                        LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 2 + k + j * countHF + (If(fIsPract, 2, 0)), True, Drawing.Color.LightGray, Drawing.Color.LightGreen)
                    Else
                        LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 2 + k + j * countHF + (If(fIsPract, 2, 0)), True, Drawing.Color.Gainsboro, cPaleGreen)
                    End If
                    j += 1
                End If
                ' For СРС, j was not incremented, so the column comes from ClHoursSRS; for other
                ' kinds j has already advanced, hence j-1 to stay on the current block.
                For iHF = 2 To countHF
                    Dim ClHours = (If(VZ.ID = 107, ClHoursSRS + iHF - 1, 1 + k + (j - 1) * countHF + iHF + (If(fIsPract, 2, 0))))
                    Dim Param = ""
                    ' СРС sub-form columns are named with the "Часов" prefix, for example "Часов"
                    ' & AttrH & "Inter" & semester.
                    Dim Caption = (If(VZ.ID = 107, "Часов", ""))
                    Dim HasTypeHours = False
                    Select Case iHF
                        Case 2
                            Param = "Inter"
                            HasTypeHours = VZ.HasInter
                        Case 3
                            Param = "Dist"
                            HasTypeHours = VZ.HasDistH
                        Case 4
                            Param = "PrPreparing"
                            HasTypeHours = VZ.HasPrPreparing
                        Case 5
                            Param = "ET"
                            HasTypeHours = fModPlan.RUP.flagUGU
                    End Select
                    If HasTypeHours Then
                        Dim h = CDec(GetValueIsDBNull(vRow(Caption & VZ.AttrH & Param & CStr((C - 1) * fCountI + I))))
                        ' A sub-form may not exceed its kind's main hours: with 10.5 main hours
                        ' and 12 interactive, 10 is shown. The cap changes only the display here
                        ' and is not written back to DRow.
                        If h > GetValueIsDBNull(vRow(Caption & VZ.AttrH & CStr((C - 1) * fCountI + I))) AndAlso
                        GetValueIsDBNull(vRow(Caption & VZ.AttrH & CStr((C - 1) * fCountI + I))) >= 0 Then
                            h = Int(GetValueIsDBNull(vRow(Caption & VZ.AttrH & CStr((C - 1) * fCountI + I))))
                        End If
                        ' The е.т. sub-form is written as raw text when the main hours are
                        ' non-zero, so a zero shows as "0" instead of the blank that
                        ' SetSngValueInCell gives.
                        If iHF <> 5 OrElse GetValueIsDBNull(vRow(Caption & VZ.AttrH & CStr((C - 1) * fCountI + I))) = 0 Then
                            SetSngValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHours), h)
                        Else
                            .Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHours).Text = h
                        End If

                        ' A sub-form cell is editable only when its kind has main hours in this
                        ' semester, under the same row-type rules as the main-hours cell.
                        If GetValueIsDBNull(vRow(Caption & VZ.AttrH & CStr((C - 1) * fCountI + I))) > 0 AndAlso fModPlan.CountS = 0 AndAlso
                        vRow("TypeObject") <> TypeObject.Module And vRow("TypeObject") <> TypeObject.Concentr AndAlso
                        (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
                        (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse
                        fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
                        fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) _
                        Then
                            LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHours, isLocked,
                            If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                        ElseIf fCountS > 0 Then
                            LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHours, True, Drawing.Color.LightGray, Drawing.Color.LightGreen)
                        Else
                            LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHours, True, Drawing.Color.Gainsboro, cPaleGreen)
                        End If
                    End If
                Next iHF
            Next


            ' The СРС total is always locked because it is derived.
            LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClHoursSRS, True, (If(fCountS > 0, Drawing.Color.LightGray, Drawing.Color.Gainsboro)), cPaleGreen)

            ' з.е. and е.т. are editable unless the row is kept without з.е., is a module or
            ' concentration, or is a category with nothing that makes its values differ.
            If Not vRow("IsWithoutZET") AndAlso vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
            (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
            (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse
            fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) Then
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClZET, isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClET, isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), Drawing.Color.FromArgb(255, 180, 230, 180))
            Else
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClZET, True, Drawing.Color.Gainsboro, cPaleGreen)
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClET, True, Drawing.Color.Gainsboro, Drawing.Color.FromArgb(255, 180, 230, 180))
            End If

            ' Total hours are typed directly only for rows without з.е. or IsPhizk rows; otherwise
            ' the total follows from the з.е. value and stays locked.
            If (CBool(vRow("IsWithoutZET")) OrElse CBool(vRow("IsPhizk"))) AndAlso vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
            (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
            (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
            fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) Then

                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClItog, isLocked, If(isLocked, Drawing.Color.Honeydew,
                If(fCountS > 0, Drawing.Color.LightGray, Drawing.Color.Gainsboro)), cPaleGreen)
            Else
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClItog, True, (If(fCountS > 0, Drawing.Color.LightGray, Drawing.Color.Gainsboro)), cPaleGreen)
            End If
        End With

    End Sub

    Private Sub FillSessionZETAndHours(ByVal vRow As DataRow, C As Integer, I As Integer)
        Dim isLocked As Boolean = (fModPlan.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.ZET).Length > 0)
        With FGrid

            ' з.е. is never edited on session rows: Lock is True, so the cell always takes the
            ' Gainsboro colour.
            LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClZET, True, Drawing.Color.Gainsboro, (If(isLocked, Drawing.Color.Honeydew, cPaleGreen)))

            SetSngValueInCell(.Cell(1 + C * fCountI + (C - 1) * fCountS + I, ClItog), GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((C - 1) * fCountS + I))))
            SetSngValueInCell(.Cell(1 + C * fCountI + (C - 1) * fCountS + I, ClHoursSRS), GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((C - 1) * fCountS + I))))

            ' Часы по видам занятий
            Dim j = 0
            Dim total As Single = 0
            Dim k = fModPlan.ColumnsCntrColl.Count
            ' Editability of session cells depends on the total hours of all the course's
            ' semesters, not on the session's own total.
            For ImS = 1 To fCountI
                total += GetValueIsDBNull(vRow("ЧасовИтого" & CStr((C - 1) * fCountI + ImS)))
            Next

            Dim VZ As cVidZan
            For Each VZ In fModPlan.RUP.Plan.CollVZ
                If VZ.ID <> 107 Then
                    SetSngValueInCell(.Cell(1 + C * fCountI + (C - 1) * fCountS + I, (2 + k + j * countHF + (If(fIsPract, 2, 0)))), GetValueIsDBNull(vRow(VZ.AttrH & "_S" & CStr(((C - 1) * fCountS + I)))))

                    If total > 0 And vRow("TypeObject") <> TypeObject.Module And vRow("TypeObject") <> TypeObject.Concentr AndAlso
                    (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
                    (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
                    fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) _
                    Then
                        LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, 2 + k + j * countHF + (If(fIsPract, 2, 0)), isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                    Else
                        LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, 2 + k + j * countHF + (If(fIsPract, 2, 0)), True, Drawing.Color.Gainsboro, cPaleGreen)
                    End If
                    j += 1
                End If
                For iHF = 2 To countHF
                    Dim ClHours = (If(VZ.ID = 107, ClHoursSRS + iHF - 1, 1 + k + (j - 1) * countHF + iHF + (If(fIsPract, 2, 0))))
                    Dim Param = ""
                    Dim Caption As String = (If(VZ.ID = 107, "Часов", ""))
                    Dim HasTypeHours = False
                    Select Case iHF
                        Case 2
                            Param = "Inter"
                            HasTypeHours = VZ.HasInter
                        Case 3
                            Param = "Dist"
                            HasTypeHours = VZ.HasDistH
                        Case 4
                            Param = "PrPreparing"
                            HasTypeHours = VZ.HasPrPreparing
                    End Select
                    If HasTypeHours Then
                        Dim h = CDec(GetValueIsDBNull(vRow(Caption & VZ.AttrH & Param & "_S" & CStr((C - 1) * fCountS + I))))
                        If h > GetValueIsDBNull(vRow(Caption & VZ.AttrH & "_S" & CStr((C - 1) * fCountS + I))) AndAlso
                           GetValueIsDBNull(vRow(Caption & VZ.AttrH & "_S" & CStr((C - 1) * fCountS + I))) >= 0 Then
                            h = Int(GetValueIsDBNull(vRow(Caption & VZ.AttrH & "_S" & CStr((C - 1) * fCountS + I))))
                            ' Unlike the semester version, a sub-form value above the session's
                            ' main hours is also capped in DRow itself.
                            vRow(Caption & VZ.AttrH & Param & "_S" & CStr((C - 1) * fCountS + I)) = h
                        End If

                        SetSngValueInCell(.Cell(1 + C * fCountI + (C - 1) * fCountS + I, ClHours), h)

                        If GetValueIsDBNull(vRow(Caption & VZ.AttrH & "_S" & CStr((C - 1) * fCountS + I))) > 0 AndAlso
                        vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
                        (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
                        (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
                         fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) _
                        Then
                            LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClHours, isLocked,
                            If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                        Else
                            LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClHours, True, Drawing.Color.Gainsboro, cPaleGreen)
                        End If
                    End If
                Next iHF

            Next

            LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClHoursSRS, True, Drawing.Color.Gainsboro, cPaleGreen)
            LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClZET, True, Drawing.Color.Gainsboro, cPaleGreen)

            If total > 0 AndAlso vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
            (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
            (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsVZ OrElse
            fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) Then
                LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClItog, isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
            Else
                LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClItog, True, Drawing.Color.Gainsboro, cPaleGreen)
            End If

            ' Weeks and days belong to semesters, so these cells are locked on session rows.
            If fIsPract Then LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClWeek, True, Drawing.Color.Gainsboro, cPaleGreen)
            If fIsPract Then LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, ClDay, True, Drawing.Color.Gainsboro, cPaleGreen)
        End With

    End Sub

    ''' <summary>
    ''' Shows the semester's weeks and day fraction. Day code d is stored as sixths of a week: 3
    ''' shows as "1/2" and 0 as blank.
    ''' </summary>
    Private Sub FillImestrWeeks(ByVal vRow As DataRow, C As Integer, I As Integer)

        Dim isLocked As Boolean = (fModPlan.RUP.PlanDS.ПланыСтрокиЗапрет.
        Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.ZET).Length > 0)

        Dim tDays As String = ""

        With FGrid
            SetIntValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClWeek), GetValueIsDBNull(vRow("Weeks" & CStr((C - 1) * fCountI + I))))
            Dim d = GetValueIsDBNull(vRow("Days" & CStr((C - 1) * fCountI + I)))
            If d = 0 Then
                tDays = ""
            ElseIf d = 1 Then
                tDays = "1/6"
            ElseIf d = 2 Then
                tDays = "1/3"
            ElseIf d = 3 Then
                tDays = "1/2"
            ElseIf d = 4 Then
                tDays = "2/3"
            ElseIf d = 5 Then
                tDays = "5/6"
            End If

            .Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClDay).Text = tDays
            ' Weeks and days are locked when the semester has no з.е. and standard weeks are used,
            ' for modules and concentrations, and for category rows with nothing that makes their
            ' values differ.
            If (GetValueIsDBNull(vRow("ZET" & CStr((C - 1) * fCountI + I))) = 0 AndAlso Not vRow("IsNotStandartWeek")) OrElse
                vRow("TypeObject") = TypeObject.Module OrElse vRow("TypeObject") = TypeObject.Concentr OrElse
                (vRow("VidObject") = VidObject.Category AndAlso (Not fModPlan.IsMultiselect(vRow)) AndAlso (Not fModPlan.IsDVnotEquals(vRow)) AndAlso
            (Not fModPlan.RUP.PlanParamRow.IsNotEqualsOther)) Then

                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClWeek, True, Drawing.Color.Gainsboro, cPaleGreen)
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClDay, True, Drawing.Color.Gainsboro, cPaleGreen)
            Else
                ' Otherwise they are editable only with non-standard weeks and no з.е.-type ban;
                ' with standard weeks CalculateWD computes them.
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClWeek, Not vRow("IsNotStandartWeek") Or isLocked, (If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro)), cPaleGreen)
                LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClDay, Not vRow("IsNotStandartWeek") Or isLocked, (If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro)), cPaleGreen)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows, for each control form, how many instances the row has in this semester: the sum of
    ''' "Количество" over matching ПланыНовыеЧасы rows that have no session. A zero sum displays as
    ''' blank.
    ''' </summary>
    Private Sub FillControls(ByVal vRow As DataRow, C As Integer, I As Integer)
        ' Control cells use the Contr ban type, which is separate from the з.е. ban.
        Dim isLocked As Boolean = (fModPlan.RUP.PlanDS.ПланыСтрокиЗапрет.
        Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.Contr).Length > 0)

        With FGrid
            Dim rowsCtrl() As DataRow
            Dim countCtrl As Integer = 0
            Dim j = 0
            For Each Col As CColumn In fModPlan.ColumnsCntrColl
                j += 1
                rowsCtrl = fModPlan.RUP.PlanDS.ПланыНовыеЧасы.
                                        Select("КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & Col.ID &
                                               " and Курс=" & C & " and Семестр=" & CStr(I) & " and IsNull(Сессия,0)=0")
                countCtrl = 0
                If rowsCtrl.Length > 0 Then
                    For Each row In rowsCtrl
                        countCtrl += GetValueIsDBNull(row("Количество"))
                    Next
                End If
                SetIntValueInCell(.Cell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 1 + j), countCtrl)
                ' With sessions the semester counts are shown in the lighter session palette, but
                ' the editability rule is the same.
                If fCountS > 0 Then
                    LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 1 + j, isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.LightGray), Drawing.Color.LightGreen)
                Else
                    LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 1 + j, isLocked, If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                End If

                ' Modules, concentrations and undifferentiated category rows always have their
                ' control cells locked.
                If (vRow("TypeObject") = TypeObject.Module OrElse vRow("TypeObject") = TypeObject.Concentr OrElse
                       (vRow("VidObject") = VidObject.Category AndAlso (Not fModPlan.IsMultiselect(vRow)) AndAlso (Not fModPlan.IsDVnotEquals(vRow)) AndAlso
                       (Not fModPlan.RUP.PlanParamRow.IsNotEqualsCtrl) AndAlso (Not fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) Then
                    LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, 1 + j, True, Drawing.Color.Gainsboro, cPaleGreen)
                End If
            Next
        End With

    End Sub

    Private Sub FillControlsSes(ByVal vRow As DataRow, C As Integer, I As Integer)
        Dim isLocked As Boolean = (fModPlan.RUP.PlanDS.ПланыСтрокиЗапрет.
        Select("КодСтроки=" & vRow("ID") & " and КодЗапрета=" & LockType.Contr).Length > 0)

        With FGrid
            Dim rowsCtrl() As DataRow
            Dim countCtrl As Integer = 0
            Dim j = 0

            Dim total As Single = 0
            For ImS = 1 To fCountI
                total += GetValueIsDBNull(vRow("ЧасовИтого" & CStr((C - 1) * fCountI + ImS)))
            Next

            For Each Col As CColumn In fModPlan.ColumnsCntrColl
                j += 1
                rowsCtrl = fModPlan.RUP.PlanDS.ПланыНовыеЧасы.
                                        Select("КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & Col.ID &
                                               " and Курс=" & C & " and Сессия=" & I)
                countCtrl = 0
                If rowsCtrl.Length > 0 Then
                    For Each row In rowsCtrl
                        countCtrl += GetValueIsDBNull(row("Количество"))
                    Next
                End If
                SetIntValueInCell(.Cell(1 + C * fCountI + (C - 1) * fCountS + I, 1 + j), countCtrl)
                ' A negative sum is tagged "{<0}", which OwnerDrawCell paints salmon.
                .Cell(1 + C * fCountI + (C - 1) * fCountS + I, 1 + j).Tag = (If(countCtrl < 0, "{<0}", ""))

                ' Every session except the last is editable under the usual row-type rules.
                If I < fCountS AndAlso vRow("TypeObject") <> TypeObject.Module AndAlso vRow("TypeObject") <> TypeObject.Concentr AndAlso
                (vRow("VidObject") <> VidObject.Category OrElse (vRow("VidObject") = VidObject.Category AndAlso
                (fModPlan.IsMultiselect(vRow) OrElse fModPlan.IsDVnotEquals(vRow) OrElse fModPlan.RUP.PlanParamRow.IsNotEqualsCtrl OrElse
                fModPlan.RUP.PlanParamRow.IsNotEqualsOther))) _
                Then
                    LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, 1 + j, isLocked,
                    If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                Else
                    ' And binds tighter than Or, so this is (practice And IsDiff) Or not practice
                    ' Or banned: the cell stays editable only for a practice/GIA row without
                    ' IsDiff and without a Contr ban.
                    LockedCell(1 + C * fCountI + (C - 1) * fCountS + I, 1 + j, fIsPract And vRow("IsDiff") Or Not fIsPract Or isLocked,
                    If(isLocked, Drawing.Color.Honeydew, Drawing.Color.Gainsboro), cPaleGreen)
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Turns redraw back on, repaints, and attaches FGrid_CellChange. Callers pair it with
    ''' RemoveHandler_Grid around each batch of writes.
    ''' </summary>
    Private Sub AddHandler_Grid()
        FGrid.AutoRedraw = True
        FGrid.Refresh()
        AddHandler FGrid.CellChange, AddressOf FGrid_CellChange
    End Sub

    ''' <summary>
    ''' Detaches the AddressOf subscription and stops redrawing so that a batch of cell writes
    ''' paints once at the end.
    ''' </summary>
    Private Sub RemoveHandler_Grid()
        RemoveHandler FGrid.CellChange, AddressOf FGrid_CellChange
        FGrid.AutoRedraw = False
    End Sub

    ''' <summary>
    ''' Maps the edited row back to course and semester/session, updates DRow for the edited column
    ''' range, refills affected rows, then refreshes the dialog totals. Example with fCountI=2 and
    ''' fCountS=3: row 9 gives C=2, Im=3 and S=1 (first session of course 2); row 7 gives C=2, Im=1
    ''' and S=-1 (a semester row). S is positive only on session rows.
    ''' </summary>
    Private Sub FGrid_CellChange(Sender As Object, e As Grid.CellChangeEventArgs) Handles FGrid.CellChange ' Обработка измения значения ячейки
        Dim oldVal As Single = 0
        Dim C As Integer = (e.Row - 2) \ (fCountI + fCountS) + 1
        Dim Im As Integer = e.Row - (C - 1) * fCountI - (C - 1) * fCountS - 1
        Dim S As Integer = e.Row - C * fCountI - (C - 1) * fCountS - 1

        RemoveHandler_Grid()
        ' Only the weeks/days cells of practice rows are stored through ChangeWeeksAndDays.
        If (e.Col = ClWeek Or e.Col = ClDay) And fIsPract Then
            ChangeWeeksAndDays(e)
        End If
        If e.Col = ClZET Then ' Итоговой - суммарное количество з.е.
            If FGrid.Cell(e.Row, e.Col).Text <> "" Then oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
            If oldVal < 0 Then oldVal = 0
            ' Values are clamped at 0 and rounded to two decimals through CInt: 1.237 becomes
            ' 123.7, then 124, then 1.24.
            If oldVal <> 0 Then oldVal = CInt(oldVal * 100) / 100
            SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)

            DRow("ZET" & CStr((C - 1) * fModPlan.CountI + Im)) = SetValueIsDBNull(oldVal)
            ' When the semester's з.е. is cleared, its ZETPj, total, е.т. and the hours of every
            ' kind except 1002, 1003 and 107 are cleared as well. With sessions this covers every
            ' session of the course, otherwise just this semester.
            If IsDBNull(DRow("ZET" & CStr((C - 1) * fModPlan.CountI + Im))) Then
                DRow("ZETPj" & CStr((C - 1) * fModPlan.CountI + Im)) = DBNull.Value
                DRow("ЧасовИтого" & CStr((C - 1) * fModPlan.CountI + Im)) = DBNull.Value
                DRow("ET" & CStr((C - 1) * fModPlan.CountI + Im)) = DBNull.Value
                For Each VZ As CColumn In fModPlan.ColumnsVZColl
                    If Not ((VZ.ID = 1002) Or (VZ.ID = 1003) Or (VZ.ID = 107)) Then
                        If fModPlan.CountS > 0 Then
                            For S1 = 1 To fCountS
                                DRow(VZ.Name & "_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                If VZ.HasInter Then DRow(VZ.Name & "Inter_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                If VZ.HasDistH Then DRow(VZ.Name & "Dist_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                If VZ.HasPrPreparing Then DRow(VZ.Name & "PrPreparing_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                            Next
                        Else
                            DRow(VZ.Name & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            If VZ.HasInter Then DRow(VZ.Name & "Inter" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            If VZ.HasDistH Then DRow(VZ.Name & "Dist" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            If VZ.HasPrPreparing Then DRow(VZ.Name & "PrPreparing" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            If fModPlan.RUP.flagUGU AndAlso VZ.ID <> 1000 Then
                                DRow(VZ.Name & "ET" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            End If
                        End If
                    End If
                Next
            ElseIf Not DRow("IsPhizk") Then
                fModPlan.UpdateInfoChangeZET(DRow, C, Im)
            End If
            ' The refill runs after DRow is updated, so the cells show the recalculated values and
            ' locks.
            FillImestrZETAndHours(DRow, C, Im)

            If fIsPract Then
                ' With standard weeks, weeks and days are recalculated from the new з.е. before
                ' being redisplayed.
                If Not DRow("IsNotStandartWeek") Then
                    fModPlan.CalculateWD(DRow, C, Im, True) 'Пересчет часов недель и дней
                End If
                FillImestrWeeks(DRow, C, Im)
            End If

            CheckSesItog(e.Row)
            FillControls(DRow, C, Im)
            ' The edited session is refreshed alone; a semester edit with sessions refreshes every
            ' session of the course.
            If S > 0 Then
                FillSessionZETAndHours(DRow, C, S)
                FillControlsSes(DRow, C, S)
            ElseIf fCountS > 0 Then
                For S1 = 1 To fCountS
                    FillSessionZETAndHours(DRow, C, S1)
                    If Not fIGA Then FillControlsSes(DRow, C, S1)
                Next
            End If
            ' СРС is recomputed last, after the total and kind hours are final.
            ChangeHoursSRS(e)
        End If

        If e.Col = ClItog Then
            If S > 0 Then
                If FGrid.Cell(e.Row, e.Col).Text <> "" Then
                    oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
                End If
                If oldVal < 0 Then oldVal = 0
                If oldVal <> 0 Then oldVal = CInt(oldVal * 100) / 100
                SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)

                ' Practical hours are derived from the new session total before that total is
                ' stored; ChangeHoursPr subtracts only the other kinds' columns.
                ChangeHoursPr(e, oldVal)

                DRow("ЧасовИтого_S" & CStr((C - 1) * fModPlan.CountS + S)) = SetValueIsDBNull(oldVal)

                FillControlsSes(DRow, C, S)
                CheckSesItog(e.Row)
                FillSessionZETAndHours(DRow, C, S)
                ' The course's last semester row is refreshed because session totals are
                ' summarised there and compared by CheckSesItog.
                FillImestrZETAndHours(DRow, C, (fCountI))
                ChangeHoursSRS(e)
            Else
                If FGrid.Cell(e.Row, e.Col).Text <> "" Then
                    oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
                End If
                If oldVal < 0 Then oldVal = 0
                If oldVal <> 0 Then oldVal = CInt(oldVal * 100) / 100
                SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)

                ' On a semester row practical hours are derived only when the plan has no
                ' sessions.
                If fModPlan.CountS = 0 Then ChangeHoursPr(e, oldVal)

                DRow("ЧасовИтого" & CStr((C - 1) * fModPlan.CountI + Im)) = SetValueIsDBNull(oldVal)

                ' Clearing a semester total clears every kind's hours, as for a cleared з.е.
                If IsDBNull(DRow("ЧасовИтого" & CStr((C - 1) * fModPlan.CountI + Im))) Then
                    For Each VZ As CColumn In fModPlan.ColumnsVZColl
                        If Not ((VZ.ID = 1002) Or (VZ.ID = 1003) Or (VZ.ID = 107)) Then
                            If fModPlan.CountS > 0 Then
                                For S1 = 1 To fCountS
                                    DRow(VZ.Name & "_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                    If VZ.HasInter Then DRow(VZ.Name & "Inter_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                    If VZ.HasDistH Then DRow(VZ.Name & "Dist_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                    If VZ.HasPrPreparing Then DRow(VZ.Name & "PrPreparing_S" & CStr((C - 1) * fModPlan.CountS + S1)) = DBNull.Value
                                Next
                            Else
                                DRow(VZ.Name & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                                If VZ.HasInter Then DRow(VZ.Name & "Inter" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                                If VZ.HasDistH Then DRow(VZ.Name & "Dist" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                                If VZ.HasPrPreparing Then DRow(VZ.Name & "PrPreparing" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                                If fModPlan.RUP.flagUGU Then DRow(VZ.Name & "ET" & (CStr((C - 1) * fModPlan.CountI + Im))) = DBNull.Value
                            End If
                        End If
                    Next
                End If

                FillImestrZETAndHours(DRow, C, Im)

                If fCountS > 0 Then
                    For S1 = 1 To fCountS
                        FillSessionZETAndHours(DRow, C, S1)
                        If Not fIGA Then FillControlsSes(DRow, C, S1)
                    Next
                End If

                ' For practice rows without з.е., weeks and days are recalculated from the total
                ' hours.
                If fIsPract AndAlso DRow("IsWithoutZET") Then

                    If Not DRow("IsNotStandartWeek") Then
                        fModPlan.CalculateWD(DRow, C, Im, True) 'Пересчет часов недель и дней
                    End If
                    FillImestrWeeks(DRow, C, Im)
                End If
            End If

            CheckSesItog(e.Row)
        End If

        ' Only kind-of-work columns are handled here: after the control-form and weeks/days
        ' columns, before ClItog, excluding the derived СРС main column.
        If (e.Col > (1 + fModPlan.ColumnsCntrColl.Count + If(fIsPract, 2, 0))) And (e.Col < ClItog) And (e.Col <> ClHoursSRS) Then
            If FGrid.Cell(e.Row, e.Col).Text <> "" Then oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
            If oldVal < 0 Then oldVal = 0
            If oldVal <> 0 Then oldVal = CInt(oldVal * 100) / 100
            SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)
            ' The header tag gives the kind ID and, for a sub-form, its code.
            Dim Params = Split(FGrid.Cell(1, e.Col).Tag, ";") ' Id Взиода занятий + параметр
            Dim VZcode = CInt(Params(0))
            Dim VZ = fModPlan.RUP.Plan.GetVZ(VZcode)
            Dim sParam As String = ""
            Dim recalcHours As Boolean = True
            Dim Caption As String = (If(VZ.ID = 107, "Часов", ""))
            ' Sub-form edits do not change the СРС remainder, so recalcHours is cleared for them.
            If Params.Length > 1 Then
                recalcHours = False
                Dim typeParam As String = Params(1)
                If typeParam = CStr(2) Then
                    sParam = "Inter"
                ElseIf typeParam = CStr(4) Then
                    sParam = "Dist"
                ElseIf typeParam = CStr(5) Then
                    sParam = "PrPreparing"
                ElseIf typeParam = CStr(6) Then
                    sParam = "ET"
                End If
            End If

            If S > 0 Then

                If sParam <> "" Then

                    ' A sub-form value above the session's main hours is cut to the integer part
                    ' of those hours.
                    If oldVal > GetValueIsDBNull(DRow(Caption & VZ.AttrH & "_S" & (CStr((C - 1) * fCountS + S)))) Then
                        oldVal = Int(GetValueIsDBNull(DRow(Caption & VZ.AttrH & "_S" & (CStr((C - 1) * fCountS + S)))))
                        SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)
                    End If
                End If

                ' A new main-hours value also caps the kind's sub-forms at that value.
                If sParam = "" Then UpdateAddonHours(VZ, C, S, CDec(oldVal), True)

                DRow(Caption & VZ.AttrH & sParam & "_S" & (CStr((C - 1) * fCountS + S))) = SetValueIsDBNull(oldVal)
                oldVal = 0
                ' After a session edit, the column's sum over all sessions of the course is
                ' written to row e.Row-S, the course's last semester row: row 9 with S=1 targets
                ' row 8.
                For S1 = 1 To fCountS
                    oldVal += GetValueIsDBNull(DRow(Caption & VZ.AttrH & sParam & "_S" & (CStr((C - 1) * fCountS + S1))))
                Next
                SetSngValueInCell(FGrid.Cell(e.Row - S, e.Col), oldVal)
            Else

                If sParam <> "" Then
                    If oldVal > GetValueIsDBNull(DRow(Caption & VZ.AttrH & (CStr((C - 1) * fCountI + Im)))) Then
                        oldVal = Int(GetValueIsDBNull(DRow(Caption & VZ.AttrH & (CStr((C - 1) * fCountI + Im)))))
                        SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)
                    End If

                End If

                If sParam = "" Then UpdateAddonHours(VZ, C, Im, CDec(oldVal), False)

                DRow(Caption & VZ.AttrH & sParam & (CStr((C - 1) * fCountI + Im))) = SetValueIsDBNull(oldVal)

                ' An е.т. sub-form change rechecks whether the row's е.т. total still matches.
                If sParam = "ET" Then
                    CheckET(e.Row)
                End If

            End If

            If recalcHours Then
                ChangeHoursSRS(e)
            End If

            If S > 0 Then
                FillSessionZETAndHours(DRow, C, S)
                FillImestrZETAndHours(DRow, C, fCountI)
            Else
                FillImestrZETAndHours(DRow, C, Im)
            End If
        End If

        ' Control-form columns: the header tag holds the ID used to find the control type.
        If (e.Col > 1) And (e.Col < 2 + fModPlan.ColumnsCntrColl.Count) Then 'часовые формы котроля
            Dim Control As CControlType = DirectCast(fModPlan.ParentPlan.ControlsColl(FGrid.Cell(1, e.Col).Tag.ToString), CControlType)
            Dim sControls As String = ""
            Dim recalcSes As Boolean = False
            ' Correspondence-form plans store control counts per session, so a session-row edit
            ' there goes straight to the plan module.
            If fModPlan.RUP.asZaochF AndAlso S > 0 Then recalcSes = True
            If recalcSes Then

                If FGrid.Cell(e.Row, e.Col).Text <> "" Then
                    oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
                End If
                If oldVal > Control.MaxCountInIMestr Then oldVal = Control.MaxCountInIMestr

                ' The count is clamped first by the control's per-semester maximum and then by the
                ' module's MaxCount for this row, course and session.
                If oldVal > fModPlan.MaxCount(Control, DRow, C, S, fIsPract) Then oldVal = fModPlan.MaxCount(Control, DRow, C, S, fIsPract)
                SetIntValueInCell(FGrid.Cell(e.Row, e.Col), CInt(oldVal))
                fModPlan.UpdateControlsSes(Control, DRow, C, S, CInt(oldVal), fIsPract)

                fModPlan.FillSessionCtrlHours(CInt(DRow("ID")), CInt(DRow("LevelNum")), C, S, False)
            Else
                ' Otherwise the whole column is re-encoded from every semester row, skipping
                ' session rows. Each count adds that many copies of the course number
                ' (correspondence form) or of the semester string, so 2 in course 2 adds "22".
                For RW As Integer = 2 To FGrid.Rows - 1
                    Dim Курс As Integer = (RW - 2) \ (fCountI + fCountS) + 1
                    Dim Семестр = RW - Курс * fCountI - (Курс - 1) * fCountS - 1
                    If Семестр > 0 Then Continue For
                    If FGrid.Cell(RW, e.Col).Text <> "" Then
                        oldVal = CInt(FGrid.Cell(RW, e.Col).Text) 'Значение
                        If oldVal > Control.MaxCountInIMestr Then
                            oldVal = Control.MaxCountInIMestr
                        End If
                        SetIntValueInCell(FGrid.Cell(RW, e.Col), CInt(oldVal))
                        If fModPlan.RUP.asZaochF Then
                            sControls = sControls & StrDup(CInt(oldVal), CStr(Курс))
                        Else
                            sControls = sControls & StrDup(CInt(oldVal), GetStrImestrNum(RW - 1))
                        End If
                    End If
                Next RW
                ' The encoded string replaces the control's DataRow column before ChangeControls
                ' runs.
                DRow(fModPlan.ColumnsCntrColl(Control.Code).Name) = sControls
                fModPlan.ChangeControls(Control, DRow)
            End If

            ' With sessions the session rows and the last semester row are refreshed so the
            ' derived counts and hours follow the change.
            If fCountS > 0 Then
                If sControls = "" Then
                    For S1 = 1 To fCountS
                        FillControlsSes(DRow, C, S1)
                        FillSessionZETAndHours(DRow, C, S1)
                    Next
                Else
                    FillControlsSes(DRow, C, fCountS)
                    If S > 0 Then FillSessionZETAndHours(DRow, C, S)
                    FillSessionZETAndHours(DRow, C, fCountS)
                End If

                FillImestrZETAndHours(DRow, C, (fCountI))
            End If
        End If

        ' The е.т. total is stored for the semester with the same clamp and rounding as з.е.
        If e.Col = ClET Then
            If FGrid.Cell(e.Row, e.Col).Text <> "" Then oldVal = FGrid.Cell(e.Row, e.Col).SingleValue
            If oldVal < 0 Then oldVal = 0
            If oldVal <> 0 Then oldVal = CInt(oldVal * 100) / 100
            SetSngValueInCell(FGrid.Cell(e.Row, e.Col), oldVal)

            DRow("ET" & CStr((C - 1) * fModPlan.CountI + Im)) = SetValueIsDBNull(oldVal)
        End If
        ' EndEdit commits DRow before its computed totals are copied into the dialog fields.
        DRow.EndEdit()

        dlg.txtZETFact.EditValue = DRow("ZETFact")
        dlg.txtZETPereatt.EditValue = DRow("ZETPereatt")
        dlg.ChangeColorZET()
        dlg.txtPlanHours.EditValue = DRow("HPlanItogo")
        dlg.txtHoursPereatt.EditValue = DRow("HoursPereatt")
        dlg.ChangeColorHours()
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Cell tags set by the checks drive the painting: error tags fill the cell salmon inside a
    ''' 2-pixel margin, and the "{!}" tags draw a warning text.
    ''' </summary>
    Private Sub FGrid_OwnerDrawCell(ByVal Sender As Object, ByVal e As Grid.OwnerDrawCellEventArgs) Handles FGrid.OwnerDrawCell
        If e.Col >= 1 Then
            Dim Cl As Cell = FGrid.Cell(e.Row, e.Col)

            If Cl.Tag = "{<0}" Or Cl.Tag = "{>54}" Or Cl.Tag = "{<54}" Or Cl.Tag = "{<>}" Or Cl.Tag = "{>}" Then
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(-2, -2)
                e.Graphics.FillRectangle(Brushes.LightSalmon, rc)
            End If
            If Cl.Tag = "{!}" Then
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(-2, -4)
                e.Graphics.DrawString("Нет недель в графике", New Font("Tahoma", 8), Brushes.Black, rc)
            End If
            If Cl.Tag = "{!!}" Then
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(-2, -4)
                e.Graphics.DrawString("Превышена уч. нагрузка", New Font("Tahoma", 8), Brushes.Black, rc)
            End If
            If Cl.Tag = "{!!!}" Then
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(-2, -4)
                e.Graphics.DrawString("Не соответствие недель в графике", New Font("Tahoma", 8), Brushes.Black, rc)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums the з.е. of every semester of every course into ZETFact; empty values count as 0
    ''' through GetValueIsDBNull.
    ''' </summary>
    Private Sub ChangeZET()
        Dim SumZET As Single = 0
        For Курс = 1 To fCountC
            For Семестр = 1 To fCountI
                SumZET += GetValueIsDBNull(DRow("ZET" & CStr((Курс - 1) * fCountI + Семестр)))
            Next
        Next
        DRow("ZETFact") = SetValueIsDBNull(SumZET)

    End Sub

    ''' <summary>
    ''' Recomputes СРС for the edited row as total hours minus the main hours of every other kind.
    ''' With sessions, Im works out to fCountI whatever the row, because the subtracted S cancels
    ''' the offset.
    ''' </summary>
    Private Sub ChangeHoursSRS(ByVal e As Grid.CellChangeEventArgs) 'Изменения итоговых записей часов СРС во всех видах занятий
        Dim C As Integer = (e.Row - 2) \ (fCountI + fCountS) + 1
        Dim S As Integer = e.Row - C * fCountI - (C - 1) * fCountS - 1
        Dim Im As Integer = e.Row - (C - 1) * fCountI - (C - 1) * fCountS - 1 - (If(fCountS > 0, S, 0))
        Dim sumHour As Single
        With FGrid

            sumHour = GetValueIsDBNull(DRow("ЧасовИтого" & CStr((C - 1) * fCountI + Im)))

            For Each VZ As cVidZan In fModPlan.ParentPlan.CollVZ
                If VZ.ID <> 107 Then
                    sumHour -= GetValueIsDBNull(DRow(VZ.AttrH & CStr((C - 1) * fCountI + Im)))
                End If
            Next
            ' On a session row the semester result is discarded and the remainder is taken from
            ' the session's "_S" columns.
            If S > 0 Then
                sumHour = GetValueIsDBNull(DRow("ЧасовИтого_S" & CStr((C - 1) * fCountS + S)))
                For Each VZ As cVidZan In fModPlan.ParentPlan.CollVZ
                    If VZ.ID <> 107 Then
                        sumHour -= GetValueIsDBNull(DRow(VZ.AttrH & "_S" & CStr((C - 1) * fCountS + S)))
                    End If
                Next
            End If

            ' Rounded to two decimals; a negative result is kept and CheckSRS tags it.
            sumHour = CInt(sumHour * 100) / 100
            SetSngValueInCell(.Cell(e.Row, ClHoursSRS), sumHour.ToString)

            ' Когда не сессии, или переход на сессию, когда только начинаем изменять итоговое значение
            If fCountS = 0 OrElse (fCountS > 0 AndAlso S > 0) Then UpdateAddonHours(fModPlan.RUP.Plan.GetVZ(107), C, If(S > 0, S, Im), sumHour, (S > 0))

            CheckSRS(e.Row)
        End With
    End Sub

    ''' <summary>
    ''' For practice rows, when the plan's FlagPractInPrH is set, practical hours (kind 103) become
    ''' the row total minus all other kinds, СРС read from its "ЧасовСР" column. Example: a total of
    ''' 72 with 36 СРС and no other hours gives 36.
    ''' </summary>
    Private Sub ChangeHoursPr(ByVal e As Grid.CellChangeEventArgs, ByVal totalHours As Single)
        ' The double negation reads as: the row is a practice.
        If Not CBool(DRow("TypeObject") <> TypeObject.Practice) AndAlso Not fModPlan.RUP.PlanParamRow.IsFlagPractInPrHNull AndAlso
        fModPlan.RUP.PlanParamRow.FlagPractInPrH Then
            Dim vz = fModPlan.RUP.Plan.GetVZ(103)
            If Not vz Is Nothing Then
                Dim C As Integer = (e.Row - 2) \ (fCountI + fCountS) + 1
                Dim S As Integer = e.Row - C * fCountI - (C - 1) * fCountS - 1
                Dim Im As Integer = e.Row - (C - 1) * fCountI - (C - 1) * fCountS - 1 - (If(fCountS > 0, S, 0))


                With FGrid
                    If S > 0 Then
                        With fModPlan.ParentPlan
                            For Each VZ_SH As cVidZan In .CollVZ
                                If VZ_SH.ID <> 103 Then
                                    Dim nameColHours = (If(VZ_SH.ID = 107, "ЧасовСР", VZ_SH.AttrH))
                                    totalHours -= GetValueIsDBNull(DRow(nameColHours & "_S" & CStr((C - 1) * fCountS + S)))
                                End If
                            Next
                        End With
                    Else
                        ' On a semester row the derivation applies only when the plan has no
                        ' sessions.
                        If fModPlan.RUP.CountS = 0 Then
                            With fModPlan.ParentPlan
                                For Each VZ_SH As cVidZan In .CollVZ
                                    If VZ_SH.ID <> 103 Then
                                        Dim nameColHours = (If(VZ_SH.ID = 107, "ЧасовСР", VZ_SH.AttrH))
                                        totalHours -= GetValueIsDBNull(DRow(nameColHours & CStr((C - 1) * fCountI + Im)))
                                    End If
                                Next
                            End With
                        End If
                    End If

                    totalHours = CInt(totalHours * 100) / 100

                    ' The result is written unchecked, so it can be negative when the other kinds
                    ' exceed the total.
                    If S > 0 Then
                        DRow(vz.AttrH & "_S" & CStr((C - 1) * fCountS + S)) = totalHours
                    ElseIf fModPlan.RUP.CountS = 0 Then
                        DRow(vz.AttrH & CStr((C - 1) * fModPlan.CountI + Im)) = totalHours
                    End If

                    ' Shown in the kind-103 main-hours column remembered during layout.
                    SetSngValueInCell(.Cell(e.Row, ClHoursPr), totalHours.ToString)

                    ' Когда не сессии, или переход на сессию, когда только начинаем изменять итоговое значение
                    If fCountS = 0 OrElse (fCountS > 0 AndAlso S > 0) Then UpdateAddonHours(vz, C, If(S > 0, S, Im), totalHours, (S > 0))

                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Caps the interactive, electronic and practical-preparation hours of a kind at value, for a
    ''' semester (isSes False) or a session. The integer part of each stored value is compared:
    ''' value 10 with 12 interactive hours stores 10. A negative value is treated as 0.
    ''' </summary>
    Private Sub UpdateAddonHours(vz As cVidZan, C As Integer, Im As Integer, value As Decimal, isSes As Boolean)
        If vz Is Nothing Then Exit Sub
        If value < 0 Then value = 0
        Dim Caption = (If(vz.ID = 107, "Часов", ""))
        ' The column name follows the grid's naming, for example AttrH & "Inter_S" & session
        ' number, with "Часов" in front for СРС.
        Dim nameColHours As String = Caption & vz.AttrH & "Inter" & (If(isSes, "_S", "")) & CStr(((C - 1) * (If(isSes, fCountS, fCountI)) + Im))
        If vz.HasInter AndAlso Int(GetValueIsDBNull(DRow(nameColHours))) > value Then
            DRow(nameColHours) = SetValueIsDBNull(value)
        End If

        nameColHours = Caption & vz.AttrH & "Dist" & (If(isSes, "_S", "")) & CStr(((C - 1) * (If(isSes, fCountS, fCountI)) + Im))
        If vz.HasDistH AndAlso Int(GetValueIsDBNull(DRow(nameColHours))) > value Then
            DRow(nameColHours) = SetValueIsDBNull(value)
        End If

        nameColHours = Caption & vz.AttrH & "PrPreparing" & (If(isSes, "_S", "")) & CStr(((C - 1) * (If(isSes, fCountS, fCountI)) + Im))
        If vz.HasPrPreparing AndAlso Int(GetValueIsDBNull(DRow(nameColHours))) > value Then
            DRow(nameColHours) = SetValueIsDBNull(value)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the exam (kind 108) hours of a session with the value read from the table row found
    ''' by DRow's ID, or 0 if that lookup throws. A semester row (S=0) targets the course's last
    ''' session.
    ''' </summary>
    Private Sub ChangHourseEx(ByVal e As Grid.CellChangeEventArgs)
        Dim C As Integer = (e.Row - 2) \ (fCountI + fCountS) + 1
        Dim S As Integer = e.Row - C * fCountI - (C - 1) * fCountS - 1
        Dim Im As Integer = e.Row - (C - 1) * fCountI - (C - 1) * fCountS - 1 - (If(fCountS > 0, S, 0))
        Dim oldVal As Single = 0
        If S = 0 Then S = fCountS
        Try
            oldVal = DRow.Table.Rows.Find(DRow("ID"))(fModPlan.ColumnsVZColl(108).Name & "_S" & CStr((C - 1) * fCountS + S))
        Catch ex As Exception
        End Try
        DRow(fModPlan.ColumnsVZColl(108).Name & "_S" & CStr((C - 1) * fCountS + S)) = SetValueIsDBNull(oldVal)
    End Sub

    ''' <summary>
    ''' Reads the weeks and the day fraction from the edited row and stores them as integers; the
    ''' fraction maps back to the codes 0..5 used by FillImestrWeeks.
    ''' </summary>
    Private Sub ChangeWeeksAndDays(ByVal e As Grid.CellChangeEventArgs)
        Dim C As Integer = (e.Row - 2) \ (fCountI + fCountS) + 1
        Dim Im As Integer = e.Row - (C - 1) * fCountI - (C - 1) * fCountS - 1
        Dim iDays As Integer = 0
        Dim iWeeks As Integer = 0
        ' An empty weeks cell stores 0.
        If FGrid.Cell(e.Row, ClWeek).Text <> "" Then iWeeks = FGrid.Cell(e.Row, ClWeek).Text
        Select Case FGrid.Cell(e.Row, ClDay).Text
            Case ""
                iDays = 0
            Case "1/6"
                iDays = 1
            Case "1/3"
                iDays = 2
            Case "1/2"
                iDays = 3
            Case "2/3"
                iDays = 4
            Case "5/6"
                iDays = 5
        End Select
        DRow("Weeks" & CStr((C - 1) * fCountI + Im)) = SetValueIsDBNull(iWeeks)
        DRow("Days" & CStr((C - 1) * fCountI + Im)) = SetValueIsDBNull(iDays)

    End Sub

    ''' <summary>
    ''' Stores the practice type and, unless the plan's index view is in Redact mode, regenerates
    ''' the row's index. Both are mirrored into the matching ПланыСтроки row when it exists.
    ''' </summary>
    Public Sub ChangeVidPr(ByVal Code As Integer)
        DRow("TypePr") = SetValueIsDBNull(Code)
        If GetValueIsDBNull(fModPlan.RUP.PlanParamRow("TypeViewIndex")) <> Constants.TypeViewIndex.Redact Then
            DRow("Index") = fModPlan.NewIndex(CLng(DRow("ID")), CInt(DRow("LevelNum")), True)
        End If

        Dim rw As dsSOLBEFEN.ПланыСтрокиRow = fModPlan.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(DRow("ID")))
        If Not rw Is Nothing Then
            rw("ВидПрактики") = SetValueIsDBNull(Code)
            rw("ДисциплинаКод") = DRow("Index")
        End If
    End Sub

    ''' <summary>
    ''' Switches a practice between concentrated and dispersed (isCheckDiff) and relocks the grid
    ''' for it. The flag is stored in DRow and mirrored to РассредПрактика.
    ''' </summary>
    Public Sub ChangeTypePr(ByVal isCheckDiff As Boolean)
        Dim Курс As Integer
        Dim Семестр As Integer
        Dim S As Integer
        RemoveHandler_Grid()
        With FGrid
            .Column(ClAud).Locked = False
            DRow("IsDiff") = isCheckDiff
            For Rw As Integer = 2 To .Rows - 1
                Курс = (Rw - 2) \ (fCountI + fCountS) + 1
                Семестр = Rw - (Курс - 1) * fCountI - (Курс - 1) * fCountS - 1
                If Семестр > fCountI Then Семестр = fCountI
                S = (Rw - Курс * fCountI - (Курс - 1) * fCountS - 1)
                If S < 0 Then S = 0
                ' With sessions only session rows are processed; on semester rows S is negative or
                ' 0 and becomes 0.
                If fCountS > 0 And S = 0 Then Continue For
                ' A concentrated practice clears its per-kind hours, recalculates weeks and days
                ' and shows the auditorium hours; a dispersed one with sessions refreshes its
                ' session controls.
                If Not isCheckDiff Then
                    fModPlan.ClearVZInfo(DRow, Курс, Семестр, S, False)
                    fModPlan.CalculateWD(DRow, Курс, Семестр, True) 'Пересчет часов недель и дней
                    If fCountS = 0 Then
                        SetSngValueInCell(.Cell(Rw, ClAud), GetValueIsDBNull(DRow("ЧасовАуд" & CStr((Курс - 1) * fCountI + Семестр))))
                    Else
                        SetSngValueInCell(.Cell(Rw, ClAud), GetValueIsDBNull(DRow("ЧасовАуд_S" & CStr((Курс - 1) * fCountS + S))))
                    End If
                ElseIf fCountS > 0 Then
                    fModPlan.UpdateControlsSesAll(DRow, Курс, S)
                End If

                ' Total hours are editable only for a dispersed practice in a plan with sessions.
                ' Weeks and days are editable only for a concentrated practice with non-standard
                ' weeks, and з.е. is locked whenever sessions exist.
                LockedCell(Rw, ClItog, Not isCheckDiff Or fCountS = 0, Drawing.Color.Gainsboro, cPaleGreen)

                LockedCell(Rw, ClAud, Not isCheckDiff, Drawing.Color.Gainsboro, cPaleGreen)

                LockedCell(Rw, ClWeek, isCheckDiff Or Not DRow("IsNotStandartWeek"), Drawing.Color.Gainsboro, cPaleGreen)
                LockedCell(Rw, ClDay, isCheckDiff Or Not DRow("IsNotStandartWeek"), Drawing.Color.Gainsboro, cPaleGreen)


                LockedCell(Rw, ClZET, fCountS > 0, Drawing.Color.Gainsboro, cPaleGreen)

                ' With sessions, session rows are shown only for a dispersed practice.
                If fCountS > 0 Then
                    .Row(Rw).Visible = isCheckDiff
                End If
            Next
            Dim rowPlan As dsSOLBEFEN.ПланыСтрокиRow = fModPlan.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(DRow("ID")))
            If Not rowPlan Is Nothing Then
                rowPlan.РассредПрактика = isCheckDiff
            End If

        End With
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Switches a practice between standard and non-standard weeks on semester rows. Standard weeks
    ''' lock the weeks/days cells and recalculate them with CalculateWD; non-standard weeks unlock
    ''' them for manual entry.
    ''' </summary>
    Public Sub ChangeStandartWeekPr(ByVal isStandartWeek As Boolean)
        Dim Курс, Семестр, Дни As Integer
        Dim sDays As String = ""
        RemoveHandler_Grid()
        With FGrid
            For Rw As Integer = 2 To .Rows - 1
                Курс = (Rw - 2) \ (fCountI + fCountS) + 1
                Семестр = Rw - (Курс - 1) * fCountI - (Курс - 1) * fCountS - 1
                Dim S = Rw - Курс * fCountI - (Курс - 1) * fCountS - 1
                If S <= 0 Then
                    LockedCell(Rw, ClWeek, isStandartWeek, Drawing.Color.Gainsboro, cPaleGreen)
                    LockedCell(Rw, ClDay, isStandartWeek, Drawing.Color.Gainsboro, cPaleGreen)
                    ' CalculateWD runs here before IsNotStandartWeek is updated below.
                    If isStandartWeek And GetValueIsDBNull(DRow("ZET" & CStr((Курс - 1) * fCountI + Семестр))) >= 0 Then
                        fModPlan.CalculateWD(DRow, Курс, Семестр, True) 'Пересчет часов недель и дней
                        Дни = GetValueIsDBNull(DRow("Days" & CStr((Курс - 1) * fCountI + Семестр)))
                        SetIntValueInCell(.Cell(Rw, ClWeek), GetValueIsDBNull(DRow("Weeks" & CStr((Курс - 1) * fCountI + Семестр))))
                        If Дни = 0 Then
                            sDays = ""
                        ElseIf Дни = 1 Then
                            sDays = "1/6"
                        ElseIf Дни = 2 Then
                            sDays = "1/3"
                        ElseIf Дни = 3 Then
                            sDays = "1/2"
                        ElseIf Дни = 4 Then
                            sDays = "2/3"
                        ElseIf Дни = 5 Then
                            sDays = "5/6"
                        End If
                        .Cell(Rw, ClDay).Text = sDays
                    End If
                End If
            Next
            ' The flag is stored in DRow and mirrored to НестандартНедПрактики in ПланыСтроки.
            DRow("IsNotStandartWeek") = Not isStandartWeek

            Dim rowPlan As dsSOLBEFEN.ПланыСтрокиRow = fModPlan.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(DRow("ID")))
            If Not rowPlan Is Nothing Then
                rowPlan.НестандартНедПрактики = Not isStandartWeek
            End If
        End With
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Sets whether the row is kept without з.е. With isUpdate, the plan module converts the row's
    ''' data only when the stored flag actually differs.
    ''' </summary>
    Public Sub ChangeWithoutZET(ByVal isWithoutZET As Boolean, Optional isUpdate As Boolean = False)
        Dim C As Integer
        fWithoutZET = isWithoutZET

        If isUpdate And GetValueIsDBNull(DRow("IsWithoutZET")) <> isWithoutZET Then
            fModPlan.ConvertToWithoutZET(DRow)
        End If

        If Not PDesignerRUP Is Nothing Then PDesignerRUP.DPlanModule.RefreshGrid(Nothing)


        With FGrid
            For C = 1 To fCountC
                For I = 1 To fCountI
                    ' Without з.е. the з.е. cells lock and total hours unlock; with з.е. it is the
                    ' other way round.
                    LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClZET, isWithoutZET, Drawing.Color.Gainsboro, cPaleGreen)
                    LockedCell(1 + (C - 1) * fCountI + (C - 1) * fCountS + I, ClItog, Not isWithoutZET, Drawing.Color.Gainsboro, cPaleGreen)
                Next
            Next
        End With
        ' The refill then reapplies locks from DRow's own flags and skips the control-form cells.
        FillZETAndHours(DRow, True)
    End Sub

    ''' <summary>
    ''' Rewrites the control-form headers and tags from the column collection; isVisibleAll shows
    ''' every control column, including those hidden in the settings.
    ''' </summary>
    Public Sub ChangeVisibleCtrl(ByVal isVisibleAll As Boolean)
        Dim Cl = 0
        RemoveHandler_Grid()
        With FGrid
            For Each Col As CColumn In fModPlan.ColumnsCntrColl
                Cl += 1
                .Cell(1, 1 + Cl).Text = If(Col.ID = 6, "Контр", Col.Abbr)
                .Cell(1, 1 + Cl).WrapText = True
                .Cell(1, 1 + Cl).Tag = CStr(Col.ID)
                .Column(1 + Cl).Visible = Col.IsVisible Or isVisibleAll
            Next
        End With
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Shows each sub-form column only when the settings allow that hour type and the kind has it.
    ''' Type codes 2, 4, 5 and 6 match the header tag codes.
    ''' </summary>
    Public Sub ChangeVisibleHoursForm()
        Dim RwH = 0
        Dim countCol = fModPlan.ColumnsCntrColl.Count
        RemoveHandler_Grid()
        With FGrid
            For Each VZ As cVidZan In fModPlan.RUP.Plan.CollVZ
                For i = 2 To countHF
                    Dim TypeHours As Integer
                    Dim hasTypeHours As Boolean = False
                    Select Case i
                        Case 2
                            TypeHours = 2
                            hasTypeHours = VZ.HasInter
                        Case 3
                            TypeHours = 4
                            hasTypeHours = VZ.HasDistH
                        Case 4
                            TypeHours = 5
                            hasTypeHours = VZ.HasPrPreparing
                        Case 5
                            TypeHours = 6
                            ' The е.т. sub-form is not tied to any kind flag; only the settings
                            ' decide its visibility.
                            hasTypeHours = True
                    End Select
                    If VZ.ID <> 107 Then
                        ' Block position uses RwH, which counts only non-СРС kinds, matching the
                        ' layout built in RunDesignerForDisc.
                        .Column(1 + countCol + RwH * countHF + i + (If(fIsPract, 2, 0))).Visible = fModPlan.RUP.Settings.VisibleHoursForm(TypeHours) And hasTypeHours
                        If VZ.ID = 108 AndAlso Not fModPlan.RUP.Settings.AllowPAtt AndAlso PDesignerRUP.DPlanModule.HasColumns("Экз1") Then
                            .Column(1 + countCol + RwH * countHF + i + (If(fIsPract, 2, 0))).Visible =
                                If(Not PDesignerRUP.DPlanModule.ColumnsColl("Экз1").IsVisible OrElse Not fModPlan.RUP.Settings.VisibleHoursForm(TypeHours),
                                   False, hasTypeHours)
                        End If
                    Else
                        ' СРС sub-forms sit right after ClHoursSRS.
                        .Column(ClHoursSRS + i - 1).Visible = fModPlan.RUP.Settings.VisibleHoursForm(TypeHours) And hasTypeHours
                    End If
                Next
                If VZ.ID <> 107 Then RwH += 1
            Next
        End With
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Zero displays as an empty cell; the edit handlers read an empty cell back as 0.
    ''' </summary>
    Public Sub SetIntValueInCell(ByVal cell As Cell, ByVal iVal As Integer)
        cell.Text = If(iVal = 0, "", iVal)
    End Sub

    Public Sub SetSngValueInCell(ByVal cell As Cell, ByVal iVal As Single)
        cell.Text = If(iVal = 0, "", iVal.ToString)
    End Sub

    ''' <summary>
    ''' Runs the session-total, СРС and е.т. checks on every data row, rewriting their error tags.
    ''' </summary>
    Private Sub CheckAll()
        For Rw = 2 To FGrid.Rows - 1
            CheckSesItog(Rw)
            CheckSRS(Rw)
            CheckET(Rw)
        Next
    End Sub

    ''' <summary>
    ''' With sessions, compares the sum of the course's session totals with the total of its last
    ''' semester, where session values are aggregated. R-S always lands on that last semester row,
    ''' so the "{&lt;&gt;}" tag goes there.
    ''' </summary>
    Private Sub CheckSesItog(Optional R As Integer = 0)
        If fModPlan.CountS > 0 Then
            Dim C As Integer = (R - 2) \ (fCountI + fCountS) + 1
            Dim S As Integer = R - C * fCountI - (C - 1) * fCountS - 1

            Dim total As Single = 0
            For S1 = 1 To fCountS
                total += GetValueIsDBNull(DRow("ЧасовИтого_S" & CStr((C - 1) * fModPlan.CountS + S1)))
            Next
            If total <> GetValueIsDBNull(DRow("ЧасовИтого" & CStr(C * fModPlan.CountI))) Then
                FGrid.Cell(R - S, ClItog).Tag = "{<>}"
            Else
                FGrid.Cell(R - S, ClItog).Tag = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A negative СРС remainder is tagged "{&lt;0}" so OwnerDrawCell paints it; any other value
    ''' clears the tag.
    ''' </summary>
    Private Sub CheckSRS(ByVal R As Integer)

        If FGrid.Cell(R, ClHoursSRS).SingleValue < 0 Then
            FGrid.Cell(R, ClHoursSRS).Tag = "{<0}"
        Else
            FGrid.Cell(R, ClHoursSRS).Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Sums the last column of every kind-of-work block on row R, which holds the е.т. sub-form
    ''' when countHF is 5, and tags the е.т. total "{&lt;&gt;}" when it differs from that sum.
    ''' </summary>
    Private Sub CheckET(ByVal R As Integer)
        Dim i_VZ = 0
        Dim countCol = fModPlan.ColumnsCntrColl.Count
        Dim C As Integer = (R - 2) \ (fCountI + fCountS) + 1
        Dim Im As Integer = R - (C - 1) * fCountI - (C - 1) * fCountS - 1
        Dim total As Single = 0
        For Each VZ As cVidZan In fModPlan.RUP.Plan.CollVZ
            If VZ.ID <> 107 Then i_VZ += 1
            ' i_VZ is incremented before the formula, so 1+countCol+i_VZ*countHF lands on the last
            ' column of the current block; for СРС the column is ClHoursSRS+4.
            Dim ClHours = (If(VZ.ID = 107, ClHoursSRS + 5 - 1, 1 + countCol + (i_VZ) * countHF + (If(fIsPract, 2, 0))))
            total += FGrid.Cell(R, ClHours).SingleValue
        Next

        If FGrid.Cell(R, ClET).SingleValue <> total Then
            FGrid.Cell(R, ClET).Tag = "{<>}"
        Else
            FGrid.Cell(R, ClET).Tag = ""
        End If
    End Sub


End Class
