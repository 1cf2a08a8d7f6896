' Builds and prints a course diagram in a FlexCell grid. For each course and study period of a
' plan, each discipline's з.е. units in that period become a vertical bar of merged cells, ten
' grid rows per unit, stacked from the top of the period's column group. FillData is the entry
' point: it rebuilds the layout through RunDesigner, then walks the plan's block tree with
' FillBlock, which hands each shown discipline row to CreateAndFill_BaseBlockRow to place and
' label its bar. Stacking relies on a hidden marker column in each period group, so bars within
' one fill are placed in call order. The show-flag setters and CmptList change display options and
' refill everything, while Print hides unused rows and courses, prints or exports, and then
' restores them.
Imports DevExpress.XtraEditors
Imports FlexCell

''' <summary>
''' Holds the plan, grid and form references from construction until Dispose clears them; the layout
''' fields below fix where each course, period and discipline column and row sits.
''' </summary>
Public Class CGDDiagramma

    'подписки на события
    Public prgs As ProgressUpd = Nothing

    Private myPlan As CPlan
    ''' <summary>
    ''' Declared WithEvents so fGrid_OwnerDrawCell receives this grid's owner-draw events.
    ''' </summary>
    Private WithEvents fGrid As FlexCell.Grid
    Private fForm As frnMain

    '=========================================================================
    'ОТБОР СВЕДЕНИЙ
    Private ZETvsego As Single
    ''' <summary>
    ''' Running sums for the current course (ZETitogn) and current period (ZETvsego);
    ''' CreateAndFill_BaseBlockRow adds to both, and FillData resets them and writes them to the
    ''' totals rows.
    ''' </summary>
    Private ZETitogn As Single
    Private ShowCmpt As Boolean 'Выводить сведения о компетенциях или нет
    ''' <summary>
    ''' ShowKaf and ShowKontact add department and contact-hour lines to a bar's label; both start
    ''' off and are switched by the SetShow properties, which refill the grid.
    ''' </summary>
    Private ShowKaf As Boolean
    Private ShowKontact As Boolean

    'Фиксированный перечень компетенций, сведения о которых выводятся в ячейках дисциплин
    Private IDCmptList As List(Of Integer) = New List(Of Integer)

    '=========================================================================

    Private PS As PageSetup = Nothing

    '=========================================================================
    Public ClI_First As Integer = 1 'Первая колонка колонок Индексов (самая левая)
    ''' <summary>
    ''' Offsets within one period's group, counted from FirstICl: 0 is a hidden column holding "{$}"
    ''' markers for occupied rows, 1 the zero-width index column, 2 the name and 3 the units.
    ''' </summary>
    Public ClI_nFull As Integer = 0 'Номер колонки в группе колонок дисциплины - служебная колонка
    Public ClI_nIndex As Integer = 1 'Номер колонки для Индекса
    Public ClI_nName As Integer = 2 'Номер колонки для наименования дисциплин
    Public ClI_nZET As Integer = 3 'Колонка с количеством часов (з.е.)
    ''' <summary>
    ''' Used in the integer column arithmetic of ClC_Count, FirstICl and the period merges, so it
    ''' must hold a whole number of columns.
    ''' </summary>
    Public ClI_Count As Object = 4 'Количество колонок под один слинк дисциплин
    ''' <summary>
    ''' Set by RunDesigner to the last course that has units or for which Settings(C) is False;
    ''' FillData loops only up to it.
    ''' </summary>
    Public CountC As Integer = 0 'Количество отображаемых курсов в документе

    ''' <summary>
    ''' Columns per course: one narrow spacer column plus ClI_Count columns for each period, so two
    ''' periods with four columns each give 9.
    ''' </summary>
    Private ClC_Count As Integer 'Количество колонок для одного курса

    ''' <summary>
    ''' Rows 0 to 4 become the fixed header rows, rows 5 to 7 hold the totals and the divider, and
    ''' bars start at Rw_First.
    ''' </summary>
    Private Rw_H As Integer = 0 'Строка для заголовка
    Private Rw_C As Integer = 1 'Курсы
    Private Rw_I As Integer = 2 'Семестры
    Private Rw_Iitem As Integer = 3 'Индекс, наименов, кол. часов
    Private Rw_AutoH As Integer = 4 'Служебная
    Private Rw_ItogN As Integer = 5 'Итого набранные
    Private Rw_Summ As Integer = 6 'Итоговая строка по сумме
    Private Rw_Div As Integer = 7 'Дивайдер
    Private Rw_First As Integer = 8 'Первая строка диаграммы
    ''' <summary>
    ''' Sets the vertical scale: a bar for 2.5 units spans 25 rows.
    ''' </summary>
    Private Rw_InZET As Integer = 10 'Количество строк в 1 з.е.
    '=========================================================================
    Public Sub New(ByRef vPlan As CPlan, ByRef vFxGrid As FlexCell.Grid)
        myPlan = vPlan
        fGrid = vFxGrid
        ' CType fails if the grid sits on a form of another type.
        fForm = CType(fGrid.ParentForm, frnMain)

        ' Competence codes are shown by default; department and contact-hour lines stay off until
        ' the SetShow properties change them.
        ShowCmpt = True
        ShowKaf = False
        ShowKontact = False
    End Sub

    ''' <summary>
    ''' Only drops the references; calling FillData or Print afterwards would dereference the
    ''' cleared fields.
    ''' </summary>
    Public Sub Dispose()
        myPlan = Nothing
        fForm = Nothing
        fGrid = Nothing
    End Sub


    ''' <summary>
    ''' Rebuilds the empty diagram layout: sizes the rows from the largest period load, creates the
    ''' course and period column groups with their captions, and formats the totals rows. FillData
    ''' calls it before placing any bar.
    ''' </summary>
    Private Sub RunDesigner()
        With fGrid

            ' The grid is first cut back to the header rows; rows 5 onward only exist after the
            ' later .Rows assignment, so the totals and divider cells are touched after it.
            .Rows = Rw_ItogN
            .FixedRows = Rw_ItogN

            ' The hidden Rw_AutoH row is a scratch row that CreateAndFill_BaseBlockRow uses to
            ' measure wrapped label height.
            .Row(Rw_AutoH).Visible = False

            'Определяем зависимость количество на количество строк в одном з.е.
            Dim ZETmax As Single = 1
            'Находим последний курс и макс з.е. по всем курсам/периодам обучения
            For C = myPlan.CountC To 1 Step -1
                ' Scans from the last course down and keeps the first with a positive total or a
                ' False Settings(C), so later empty courses get no columns; if none matches,
                ' CountC keeps its earlier value.
                If myPlan.RUP.ModulPlan.ZETFullItogWithFTD(C, 0) > 0 Or Not myPlan.RUP.Settings(C) Then
                    CountC = C
                    Exit For
                End If
            Next

            For C = 1 To CountC
                For I = 1 To CountI
                    ' Adds the period's HoursePhyz hours, turned into units with the divisor
                    ' GetSngValueWithExc returns for 36; e.g. 30 units plus 72 such hours gives 32
                    ' when that divisor is 36.
                    Dim tmpZET As Decimal = Convert.ToSingle(myPlan.RUP.ModulPlan.ZETFullItogWithFTD(C, I)) + Convert.ToSingle(myPlan.RUP.ModulPlan.HoursePhyz(C, I)) / GetSngValueWithExc(36, myPlan.RUP.Norms.ZETExc)
                    If ZETmax < tmpZET Then ZETmax = tmpZET
                Next
            Next

            ' ZETmax starts at 1, so at least ten bar rows exist; a peak of 32.5 units gives 8 +
            ' 10 * 33 = 338 rows.
            .Rows = Rw_First + Rw_InZET * Math.Ceiling(ZETmax)

            For r As Integer = Rw_First To .Rows - 1
                ' Bar rows start at height 4; CreateAndFill_BaseBlockRow only raises them when a
                ' label needs more room.
                .Row(r).Height = 4S
            Next
            ' Keeps the title, course and period caption rows in view while scrolling.
            .FrozenRows = 3

            'Вычисляем графические координаты столбиков
            ClC_Count = CountI * ClI_Count + 1

            ' Course C's spacer sits at FirstCCl(C) with its period groups after it; with two
            ' periods, course 1 uses columns 1 to 9 and course 4 ends at 36, so Cols becomes 37,
            ' with column 0 holding the unit scale.
            .Cols = LastCCl(CountC) + 1

            .Cell(Rw_ItogN, 0).Text = "Итого"
            .Cell(Rw_Summ, 0).Text = "Всего"

            .Row(Rw_ItogN).Height = 22S
            .Row(Rw_Summ).Height = 22S
            .Row(Rw_Div).Height = 3S

            '=============================================
            MergeCells(Rw_H, 0, Rw_Iitem, 0, If(myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE, "", "з.е."))
            ' Captions switch from units to hours when EduSPO and IsWithoutZE are both set; the
            ' same test recurs throughout the class.
            MergeCells(Rw_H, ClI_First, Rw_H, LastCCl(CountC), "Распределение " & If(myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE, "часов", "з.е.") & " по курсам и периодам обучения")

            .Range(Rw_H, 0, Rw_Iitem, .Cols - 1).FontSize = 9

            For C = 1 To CountC
                Dim FirstCCl As Integer = Me.FirstCCl(C)

                ' The course caption spans the period columns only; the spacer column at FirstCCl
                ' is merged down over rows 1 to 3 instead.
                MergeCells(Rw_C, FirstCCl + 1, Rw_C, LastCCl(C), "Курс " & C)
                MergeCells(Rw_C, FirstCCl, Rw_Iitem, FirstCCl, "")

                .Column(FirstCCl).Width = 5S

                'индикатор общего количества з.е. по курсу
                MergeCells(Rw_ItogN, FirstCCl + 1, Rw_ItogN, LastCCl(C), "")

                ' Rw_ItogN gets one merged cell per course, which FillData later fills with the
                ' course total.
                .Cell(Rw_ItogN, FirstCCl + 1).BackColor = Color.Ivory

                For I = 1 To CountI
                    Dim FirstICl As Integer = Me.FirstICl(C, I)

                    ' Rw_Summ and Rw_Div get one merged cell per period group; FillData writes the
                    ' period total into the first cell of the Rw_Summ merge.
                    MergeCells(Rw_Summ, FirstICl, Rw_Summ, FirstICl + ClI_Count - 1, "")
                    MergeCells(Rw_Div, FirstICl, Rw_Div, FirstICl + ClI_Count - 1, "")
                    .Cell(Rw_Div, FirstICl).Locked = True
                    .Cell(Rw_Div, FirstICl).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin

                    .Cell(Rw_Summ, FirstICl).BackColor = Color.Gainsboro

                    ' Periods are numbered across the whole program: course 2, period 1 with two
                    ' periods per course gives GetStrImestrNum(3).
                    MergeCells(Rw_I, FirstICl, Rw_I, FirstICl + ClI_Count - 1, myPlan.RUP.Settings.PeriodAbbr & " " & GetStrImestrNum((C - 1) * CountI + I))
                    MergeCells(Rw_Iitem, FirstICl + ClI_nIndex, Rw_Iitem, FirstICl + ClI_nIndex, "Индекс")

                    ' The index column keeps its caption but is shown at zero width.
                    .Column(FirstICl + ClI_nIndex).Width = 0

                    MergeCells(Rw_Iitem, FirstICl + ClI_nName, Rw_Iitem, FirstICl + ClI_nName, "Наименование")

                    With .Column(FirstICl + ClI_nName)
                        ' Name columns widen to 150 when TypeWorkIndicator is 2 and IndicatorMode
                        ' is 1, otherwise 100; every name column gets the same width, which the
                        ' height measuring in CreateAndFill_BaseBlockRow relies on.
                        .Width = If(myPlan.RUP.TypeWorkIndicator = 2 And myPlan.RUP.IndicatorMode = 1, 150S, 100S)
                        .Alignment = AlignmentEnum.LeftCenter
                    End With
                    MergeCells(Rw_Iitem, FirstICl + ClI_nZET, Rw_Iitem, FirstICl + ClI_nZET, If(myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE, "часы", "з.е."))
                    With .Column(FirstICl + ClI_nZET)
                        .Width = 40S
                        .Alignment = AlignmentEnum.CenterCenter
                    End With

                    ' The hidden first column of each group holds the "{$}" markers that tell
                    ' where the next bar starts.
                    .Column(FirstICl + ClI_nFull).Visible = False
                Next

                'в это месте производим пост форматирование. Пока только для блокировки записи.
                With .Range(Rw_ItogN, FirstCCl + 1, Rw_Summ, LastCCl(C))
                    ' Locks the course's totals and divider rows against editing.
                    .Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.Left) = LineStyleEnum.Thick
                    .Borders(EdgeEnum.Top) = LineStyleEnum.Thick
                    .Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
                    .Locked = True
                    .Alignment = AlignmentEnum.CenterCenter
                    .Font = New Font("Arial", 10, FontStyle.Bold)
                End With
            Next

            ' In hour-only plans the unit totals rows are hidden.
            If myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE Then
                .Row(Rw_ItogN).Visible = False
                .Row(Rw_Summ).Visible = False
            End If

            .BackColorFixed = Constants.cLightGray
        End With
    End Sub

    ''' <summary>
    ''' Merges the rectangle and puts wrapped text in its top-left cell; callers pass "" to merge
    ''' without a caption.
    ''' </summary>
    Private Sub MergeCells(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, text As String)
        With fGrid
            .Range(r1, c1, r2, c2).Merge()
            .Cell(r1, c1).Text = text
            .Cell(r1, c1).WrapText = True
        End With
    End Sub

    Private ReadOnly Property CountI As Integer
        Get
            Return myPlan.CountI
        End Get
    End Property

    ''' <summary>
    ''' FirstCCl(C) = 1 + ClC_Count * (C - 1); with ClC_Count 9, course 2 starts at column 10.
    ''' </summary>
    Private ReadOnly Property FirstCCl(C As Integer) As Integer
        Get
            Return ClI_First + ClC_Count * (C - 1)
        End Get
    End Property
    ''' <summary>
    ''' LastCCl(C) = ClC_Count * C, so course 2 ends at column 18 when ClC_Count is 9.
    ''' </summary>
    Private ReadOnly Property LastCCl(C As Integer) As Integer
        Get
            Return ClI_First + ClC_Count * C - 1
        End Get
    End Property

    ''' <summary>
    ''' First column of period I's group, after the course spacer: course 2, period 2 with ClC_Count
    ''' 9 gives 10 + 4 + 1 = 15.
    ''' </summary>
    Private ReadOnly Property FirstICl(C As Integer, I As Integer) As Integer
        Get
            Return FirstCCl(C) + ClI_Count * (I - 1) + 1
        End Get
    End Property

    ''' <summary>
    ''' Redraws the whole diagram: resets the layout, walks every top-level block tree for each
    ''' course and period, and writes the period and course sums to the totals rows. Redraw is
    ''' suspended throughout and the bar area is locked at the end.
    ''' </summary>
    Public Sub FillData()
        With fGrid
            .AutoRedraw = False

            If prgs IsNot Nothing Then prgs(1, "Строим диаграмму", 1)

            RunDesigner()

            ZETvsego = 0
            ZETitogn = 0


            For C As Integer = 1 To CountC
                ZETitogn = 0
                For I As Integer = 1 To CountI
                    ZETvsego = 0

                    If prgs IsNot Nothing Then prgs(If(1 + C * 10 > 100, 100, 1 + C * 10), "", 1)

                    'проходим по всем блокам дисциплин
                    Dim MyBlocks() As System.Data.DataRow = myPlan.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and IsNull(КодРодителя,0)=0", "Номер ASC")
                    ' Top-level blocks of the current plan (no parent or parent 0) in Номер order;
                    ' this order decides which bars sit higher in each column.
                    For b = 0 To MyBlocks.Length - 1
                        Dim MyBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = CType(MyBlocks(b), SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow)
                        FillBlock(MyBlock, C, I)
                    Next
                    Dim FCI As Integer = FirstICl(C, I)
                    ' A zero period total leaves the cell empty.
                    .Cell(Rw_Summ, FCI).Text = If(ZETvsego > 0, ZETvsego.ToString, "")
                Next
                ' An empty course total is what Print uses to hide that course's columns.
                .Cell(Rw_ItogN, FirstCCl(C) + 1).Text = If(ZETitogn > 0, ZETitogn.ToString, "")
            Next

            ' Labels the unit scale in column 0 with one merged cell per ten rows, numbered r \ 10
            ' + 1: r = 8 gives 1 and r = 18 gives 2, which holds because Rw_First is smaller than
            ' Rw_InZET.
            For r As Integer = Rw_First To .Rows - 2 Step Rw_InZET
                Dim RowZET As Integer = r \ Rw_InZET + 1
                MergeCells(r, 0, r + Rw_InZET - 1, 0, RowZET)
            Next

            ' Status 2 with value 100 marks the end of the build for the progress callback.
            If prgs IsNot Nothing Then
                prgs(100, "", 2)
            End If
            If .Cols > 1 Then
                ' Locks every bar cell so labels cannot be edited in place.
                .Range(Rw_First, 1, .Rows - 1, .Cols - 1).Locked = True
            End If
            .AutoRedraw = True
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Places the discipline rows of one block, then recurses into its child blocks, so a block's
    ''' own rows stack above those of its sub-blocks in every period column.
    ''' </summary>
    Private Sub FillBlock(MyBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow, C As Integer, I As Integer)
        With fGrid
            Dim MyRodInfSt As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing

            ' Candidates are this block's rows other than ТипОбъекта 5 and ВидОбъекта 3, belonging
            ' to the plan's КодООП or КодАктивногоООП (a null code compares as 0), with a
            ' non-empty name, in Порядок order.
            Dim MS() As System.Data.DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & MyBlock.Код & " and ТипОбъекта<>" & 5 & " and ВидОбъекта<>" & 3 & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and Дисциплина<>''", "Порядок ASC")
            For k = 0 To MS.Length - 1
                Dim MyDiscRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = CType(MS(k), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
                If Not MyDiscRow.IsКодРодителяNull Then
                    MyRodInfSt = myPlan.RUP.PlanDS.ПланыСтроки.FindByКод(MyDiscRow.КодРодителя)
                    ' A row with a parent is kept only under a parent of type 5, or of type 1 when
                    ' ViewDiagramm is not 0; with ViewDiagramm 0, a type-5 parent that itself has
                    ' a parent also drops the row. And binds tighter than Or, so the first test
                    ' reads 5 Or (1 And ViewDiagramm <> 0).
                    If Not (MyRodInfSt.ТипОбъекта = 5 Or MyRodInfSt.ТипОбъекта = 1 And myPlan.RUP.Settings.ViewDiagramm <> 0) OrElse
                        MyRodInfSt.ТипОбъекта = 5 And Not MyRodInfSt.IsКодРодителяNull And myPlan.RUP.Settings.ViewDiagramm = 0 Then
                        Continue For
                    End If
                End If
                '---------------------------------------------------------------------------------------------------------
                If (GetValueIsDBNull(MyDiscRow("ТипОбъекта")) = SOLBEFEN.Global.TypeObject.Блок And myPlan.RUP.Settings.ViewDiagramm = 0) Or GetValueIsDBNull(MyDiscRow("ТипОбъекта")) <> SOLBEFEN.Global.TypeObject.Блок Then
                    ' Block-type rows are drawn only when ViewDiagramm is 0; rows of every other
                    ' type are drawn.
                    CreateAndFill_BaseBlockRow(MyDiscRow, C, I)
                End If
                '-----------------------------------------------------------------------------------------------------------------
            Next

            ' Child blocks follow in Номер order, each handled the same way for the same course
            ' and period.
            Dim RS() As System.Data.DataRow = myPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & MyBlock.Код, "Номер ASC")
            For k = 0 To RS.Length - 1
                Dim ChildBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = CType(RS(k), SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow)
                FillBlock(ChildBlock, C, I)
            Next

        End With
    End Sub

    ''' <summary>
    ''' Draws one discipline's bar for course C, period I: reads its units, adds them to the running
    ''' totals, applies the competence filter, finds the first free row in the period column, builds
    ''' a multi-line label and merges the name and unit cells over ZET * 10 rows.
    ''' </summary>
    Private Sub CreateAndFill_BaseBlockRow(MyDisc As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, C As Integer, I As Integer)
        Dim MyBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = myPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(MyDisc.КодБлока)
        Dim MyRodStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing

        With fGrid
            Dim FICl As Integer = FirstICl(C, I)

            Dim ZET As Single = 0
            Dim ZETHours As Integer = 0

            ' Units come from the first matching hours row with work type 50 and hour type 1;
            ' without such a row ZET stays 0 and no bar is drawn.
            Dim dr() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow =
                myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & MyDisc.Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=" & 1 & " and Курс=" & C & " and Семестр=" & I)
            If dr.Length > 0 Then
                ZET = GetValueIsDBNull(dr(0)("Количество"))
            End If

            ' For hour-only plans or rows flagged СчитатьБезЗЕТ, hours under work type 1000 are
            ' converted: 72 hours with no positive ЧасовВЗЕТ give 72 / 36 = 2 units before
            ' GetSngValueWithExc, and ZETHours keeps 72 for the label. Without such a row the
            ' earlier ZET stays.
            If myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE OrElse
            GetValueIsDBNull(MyDisc("СчитатьБезЗЕТ")) Then
                dr = myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & MyDisc.Код & " and КодВидаРаботы=" & 1000 & " and КодТипаЧасов=" & 1 & " and Курс=" & C & " and Семестр=" & I)
                If dr.Length > 0 Then
                    ZET = GetSngValueWithExc(GetValueIsDBNull(dr(0)("Количество")) / If(GetValueIsDBNull(MyDisc("ЧасовВЗЕТ")) > 0, MyDisc("ЧасовВЗЕТ"), 36), myPlan.RUP.Norms.ZETExc)
                    ZETHours = GetValueIsDBNull(dr(0)("Количество"))
                End If
            End If

            ' AndAlso binds tighter than OrElse: a row is summed in hour-only plans, or in
            ' non-EduSPO plans when it is not flagged; in EduSPO plans with IsWithoutZE false
            ' nothing is summed. Summing comes before the filter and free-row checks, so the
            ' totals ignore both.
            If myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE OrElse
            myPlan.RUP.EduSPO = False AndAlso Not GetValueIsDBNull(MyDisc("СчитатьБезЗЕТ")) Then
                ZETvsego += ZET
                ZETitogn += ZET
            End If

            Dim CmptIsFiltered As Boolean = False
            ' An empty filter list lets every discipline through.
            If IDCmptList.Count = 0 Then
                CmptIsFiltered = True
            End If
            For Each Row As Integer In IDCmptList
                Dim SearchKey As String = ""
                ' Without TypeWorkIndicator 2, or for a selected competence that has a parent, its
                ' own code is matched. A top-level one in mode 2 is matched through any child
                ' code, e.g. "(КодКомпетенции=11 or КодКомпетенции=12)"; one without children
                ' gives no key and cannot match.
                If myPlan.RUP.TypeWorkIndicator <> 2 Or Not myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(Row).IsКодРодителяNull Then
                    SearchKey = "КодКомпетенции=" & Row
                Else
                    Dim MyCmptChiRows() As System.Data.DataRow = myPlan.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & Row)
                    For i1 As Integer = 0 To MyCmptChiRows.Length - 1
                        Dim MyCmptChi As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(MyCmptChiRows(i1), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow)
                        SearchKey &= If(SearchKey = "", "(", " or ") & "КодКомпетенции=" & MyCmptChi.Код
                    Next
                    If SearchKey <> "" Then
                        SearchKey &= ")"
                    End If
                End If
                ' The discipline passes as soon as one selected competence links to it.
                If SearchKey <> "" AndAlso myPlan.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & MyDisc.Код & " and " & SearchKey).Length > 0 Then
                    CmptIsFiltered = True
                    Exit For
                End If
            Next

            ' A discipline without units or outside the filter gets no bar, though its units were
            ' already summed above.
            If ZET > 0 And CmptIsFiltered Then
                Dim FrRw As Integer = 0

                ' The first row whose marker cell is not "{$}" is the top of the free space, since
                ' earlier bars in this period filled rows contiguously from Rw_First.
                For r As Integer = Rw_First To .Rows - 1
                    If Not .Cell(r, FICl + ClI_nFull).Text = "{$}" Then
                        FrRw = r
                        Exit For
                    End If
                Next

                ' FrRw stays 0 only when every bar row is already marked; the discipline is then
                ' left off.
                If FrRw = 0 Then Exit Sub


                ' The bar spans ZET * Rw_InZET rows, rounded to an integer on assignment and cut
                ' at the grid bottom; FrRw 8 with 2.5 units gives rows 8 to 32.
                Dim ToRw As Integer = FrRw + ZET * Rw_InZET - 1
                If ToRw > .Rows - 1 Then ToRw = .Rows - 1

                Dim Nm As String = ""
                ' A failed parent lookup is swallowed and leaves MyRodStr Nothing, so the label
                ' gets no parent prefix.
                If Not MyDisc.IsКодРодителяNull Then
                    Try
                        MyRodStr = myPlan.RUP.PlanDS.ПланыСтроки.FindByКод(MyDisc.КодРодителя)
                    Catch ex As Exception

                    End Try
                End If

                ' The label starts with the code line, then the name, prefixed by the parent row's
                ' name when there is one.
                Nm = MyDisc.ДисциплинаКод & vbNewLine &
            If(Not MyRodStr Is Nothing, MyRodStr.Дисциплина & ": ", "") &
            MyDisc.Дисциплина

                '-------------------------------------------------------------------------------------
                'В диаграмме курса добавляем виды запланированных занятий, которые не содержатся в основном наименовании рабочей программы дисциплины
                Dim FullKode As String = ""
                ' Each control type with hours in this period is appended to one bracketed line: 1
                ' gives just the short name and 2 gives "2" before it, joined by ", ".
                For ctIndex As Integer = 1 To myPlan.ControlsColl.Count
                    Dim ct As CControlType = CType(myPlan.ControlsColl(ctIndex), CControlType)
                    Dim Velich As Integer = GetValueIsDBNull(myPlan.RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                    "КодОбъекта=" & MyDisc.Код & " and КодВидаРаботы=" & ct.Code & " and КодТипаЧасов=" & 1 & " and Курс=" & C & " and Семестр=" & I))
                    If Velich > 0 Then
                        FullKode &= (If(FullKode <> "", ", ", "") & If(Velich > 1, Velich, "") & ct.ExtShortName)
                    End If
                Next
                If FullKode <> "" Then
                    Nm &= vbNewLine & "[" & FullKode & "]"
                End If
                '--------------------------------------------------------------------------------------

                Dim myDiscCht As Integer = 0

                ' Rows of ВидОбъекта 3 under the same parent are listed in Номер order: up to
                ' three names joined by "/ ", and a fourth adds "/ ..." and ends the list, e.g.
                ' "(A/ B/ C/ ...)".
                If Not MyDisc.IsКодРодителяNull Then
                    Dim DSCHt() As System.Data.DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & MyDisc.КодРодителя & " and ВидОбъекта=" & 3,
                                                         "Номер ASC")

                    For Each CHtR As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In DSCHt
                        myDiscCht += 1
                        If myDiscCht > 3 Then
                            Nm &= "/ ..."
                            Exit For
                        End If
                        If myDiscCht = 1 Then
                            Nm &= vbNewLine & "("
                        End If
                        Nm &= If(myDiscCht > 1, "/ ", "") + CHtR.Дисциплина
                    Next
                End If


                ' The closing bracket is added only when the list was opened.
                If myDiscCht > 0 Then Nm &= ")"

                ' The department number is added only with ShowKaf; a failed lookup is swallowed
                ' and the line left out.
                If ShowKaf And Not MyDisc.IsКодКафедрыNull Then
                    Try
                        Nm &= vbNewLine & "Кафедра " & GetValueIsDBNull(myPlan.RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(MyDisc("КодКафедры"))).Номер)
                    Catch ex As Exception

                    End Try
                End If

                ' With ShowKontact, each IsAud work kind with hours in this period adds its own
                ' line of AttrH and hours.
                If ShowKontact Then
                    Dim Kontact As Integer = 0
                    For Each VZ As cVidZan In myPlan.CollVZ
                        If VZ.IsAud Then
                            Kontact = GetValueIsDBNull(myPlan.RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                                "КодОбъекта=" & MyDisc.Код & " and КодВидаРаботы=" & VZ.ID & " and КодТипаЧасов=" & 1 & " and Курс=" & C & " and Семестр=" & I))
                            If Kontact > 0 Then
                                Nm &= vbNewLine & VZ.AttrH & " - " & Kontact.ToString
                            End If
                        End If
                    Next
                End If

                Dim PF As String = ""
                If ShowCmpt = True Then
                    ' Links are sorted before printing; each gets a key in mDCh at the same index:
                    ' an indicator uses parent Номер * 1000 + own Номер (parent 2, own 3 gives
                    ' 2003), a top-level competence just its Номер.
                    Dim MDC() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = MyDisc.GetПланыКомпетенцииДисциплиныRows
                    Dim mDCh(MDC.Length - 1) As Integer
                    Dim mDChr As Integer = 0

                    For Each MDCr As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In MDC
                        If Not MDCr.IsКодПрофиляNull AndAlso
                            GetValueIsDBNull(MDCr("КодПрофиля")) <> GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) AndAlso
                            GetValueIsDBNull(MDCr("КодПрофиля")) <> GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) Then
                            ' A link for another profile is skipped but still uses up an index,
                            ' keeping the keys aligned with MDC; its key stays 0, as does one
                            ' whose parent is not found.
                            mDChr += 1
                            Continue For
                        End If

                        Dim RCH As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(MDCr.КодКомпетенции)
                        If Not RCH.IsКодРодителяNull Then
                            Dim RCv As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(RCH.КодРодителя)
                            If RCv IsNot Nothing Then
                                mDCh(mDChr) = GetValueIsDBNull(RCv("Номер")) * 1000 + GetValueIsDBNull(RCH("Номер"))
                            End If
                        Else
                            mDCh(mDChr) = GetValueIsDBNull(RCH("Номер"))
                        End If

                        mDChr += 1
                    Next
                    ' Sorts MDC in place by the keys in mDCh, which was sized to match it.
                    Array.Sort(mDCh, MDC)

                    ' The second pass skips the same other-profile links and joins the sorted
                    ' competence codes with "; "; in IndicatorMode 1 an indicator also gets its
                    ' parent's code in brackets.
                    For Each MDCr As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In MDC
                        If Not MDCr.IsКодПрофиляNull AndAlso
                            GetValueIsDBNull(MDCr("КодПрофиля")) <> GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) AndAlso
                            GetValueIsDBNull(MDCr("КодПрофиля")) <> GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) Then Continue For

                        If Not MDCr.IsКодКомпетенцииNull Then
                            PF &= If(PF <> "", "; ", "") & myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(MDCr.КодКомпетенции).ШифрКомпетенции
                            If Not myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(MDCr.КодКомпетенции).IsКодРодителяNull And myPlan.RUP.IndicatorMode = 1 Then
                                PF &= "(" & myPlan.RUP.PlanDS.ПланыКомпетенции.FindByКод(MDCr.КодКомпетенции)("Шифрродителя") & ")"
                            End If
                        End If
                    Next
                End If

                If PF <> "" Then Nm &= vbNewLine & PF

                ' The name and unit columns are merged over the same rows; the unit text is set
                ' below.
                MergeCells(FrRw, FICl + ClI_nName, ToRw, FICl + ClI_nName, Nm)
                MergeCells(FrRw, FICl + ClI_nZET, ToRw, FICl + ClI_nZET, "")

                If ZET > 0 Then
                    ' Unflagged rows show units and flagged rows show hours with "час.".
                    .Cell(FrRw, FICl + ClI_nZET).Text = If(Not GetValueIsDBNull(MyDisc("СчитатьБезЗЕТ")),
                                                           ZET,
                                                           ZETHours & " час.")
                End If

                ' In hour-only plans, known hours replace the text set above with the bare number.
                If myPlan.RUP.EduSPO AndAlso myPlan.RUP.IsWithoutZE AndAlso ZETHours > 0 Then
                    .Cell(FrRw, FICl + ClI_nZET).Text = ZETHours
                End If

                With .Range(FrRw, FICl + ClI_nName, ToRw, FICl + ClI_nZET)
                    ' The bar color depends on the discipline's block through ColorForCD.
                    .BackColor = ColorForCD(MyBlock)

                    .Borders(EdgeEnum.Left) = LineStyleEnum.Thick
                    .Borders(EdgeEnum.Top) = LineStyleEnum.Thick
                    .Borders(EdgeEnum.Right) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
                End With

                'вычисляем оптимальную высоту строки
                .Cell(Rw_AutoH, FirstICl(1, 1) + ClI_nName).Text = .Cell(FrRw, FICl + ClI_nName).Text
                ' The label is copied into the hidden scratch row under the course 1, period 1
                ' name column, and AutoFit measures its height; every name column has the same
                ' width, so the measure fits this bar too.
                .Cell(Rw_AutoH, FirstICl(1, 1) + ClI_nName).WrapText = True
                .Row(Rw_AutoH).AutoFit()

                Dim AH As Integer = .Row(Rw_AutoH).Height
                Dim TotalHeight As Integer = 0
                For Rw As Integer = FrRw To ToRw
                    ' Marking the rows with "{$}" reserves them, so the next discipline in this
                    ' period starts below; the loop also sums their current height.
                    .Cell(Rw, FICl + ClI_nFull).Text = "{$}"
                    TotalHeight += .Row(Rw).Height
                Next

                ' If the bar is shorter than its label, the needed height is split evenly and only
                ' rows below that share are raised: a label of 60 over ten rows of 4 makes each
                ' row 6. Row heights are shared across the grid, so bars in other periods on those
                ' rows grow too.
                If TotalHeight < AH Then
                    Dim Rs As Integer = ToRw - FrRw + 1
                    AH = AH / Rs
                    For Rw As Integer = FrRw To ToRw
                        If .Row(Rw).Height < AH Then
                            .Row(Rw).Height = AH
                        End If
                    Next
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picks a bar color from the block's fields in a fixed order: Физкультура, then practice type,
    ''' ВКР type, Факультативы, then the first of the digits 1, 2, 3 found in Идентификатор; every
    ''' branch after Физкультура has a separate shade for ФТД blocks.
    ''' </summary>
    Private Function ColorForCD(block As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow) As Color
        If GetValueIsDBNull(block("Физкультура")) Then
            Return Color.FromArgb(255, 255, 200, 118)
        Else
            If GetValueIsDBNull(block("ТипОбъекта")) = SOLBEFEN.Global.TypeObject.Практика Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 70, 199, 180)
                Else
                    Return Color.FromArgb(255, 60, 160, 150)
                End If
            ElseIf GetValueIsDBNull(block("ТипОбъекта")) = SOLBEFEN.Global.TypeObject.ВКР Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 223, 147, 175)
                Else
                    Return Color.FromArgb(255, 185, 125, 145)
                End If
            ElseIf GetValueIsDBNull(block("Факультативы")) Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 220, 204, 234)
                Else
                    Return Color.FromArgb(255, 200, 160, 235)
                End If
            ElseIf InStr(GetStrValueIsDBNull(block("Идентификатор")), "1") > 0 Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 254, 244, 175)
                Else
                    Return Color.FromArgb(255, 230, 215, 100)
                End If
            ElseIf InStr(GetStrValueIsDBNull(block("Идентификатор")), "2") > 0 Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 182, 248, 170)
                Else
                    Return Color.FromArgb(255, 160, 220, 150)
                End If
            ElseIf InStr(GetStrValueIsDBNull(block("Идентификатор")), "3") > 0 Then
                If GetValueIsDBNull(block("ТипБлока")) = SOLBEFEN.Global.TypeBlock.ФТД Then
                    Return Color.FromArgb(255, 210, 245, 253)
                Else
                    Return Color.FromArgb(255, 195, 220, 240)
                End If
            Else
                ' Blocks matching no test share the ФТД shade of the digit-1 branch.
                Return Color.FromArgb(255, 254, 244, 175)
            End If
        End If
    End Function

    Private Sub fGrid_OwnerDrawCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGrid.OwnerDrawCell
        ' Fills the title and column-caption rows with WhiteSmoke during owner drawing; other rows
        ' are left as they are.
        If e.Row = Rw_H Or e.Row = Rw_Iitem Then
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Bounds)
        End If
    End Sub

    ''' <summary>
    ''' Prints, previews or exports the diagram: CopyT 1 exports to Excel and 2 to PDF at
    ''' fileSheetName, otherwise flagPreview picks preview or direct print. Unused bottom rows and
    ''' courses without totals are hidden only for the output and shown again afterwards.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")
        'Находим последнюю несоздержащую текста или объединения строку не тронутой программными действиями части диаграммы
        With fGrid
            .AutoRedraw = False

            Dim tmpRw As Integer = .Rows 'первая пустая строка в диаграмме

            ' Scans upward from the bottom, hiding rows until the first one where any cell from
            ' ClI_First on is merged or has text.
            Dim RwFullFound As Boolean = False
            'Определяем 1 пустую строку на диаграмме
            For Rw As Integer = .Rows - 1 To Rw_First Step -1
                For Cl As Integer = ClI_First To .Cols - 1
                    If .Cell(Rw, Cl).MergeCell Or .Cell(Rw, Cl).Text <> "" Then
                        RwFullFound = True
                        Exit For
                    End If
                Next
                If RwFullFound Then
                    Exit For
                End If
                ' tmpRw ends as the topmost hidden row. It stays at Rows when the bottom row is
                ' used, and the restore loop then changes no row.
                tmpRw = Rw
                .Row(Rw).Visible = False
            Next

            '----------------------------------------------------------------------
            .Range(0, 0, Rw_First - 1, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
            ' Thin borders go around the header block and, below, the unit scale column for the
            ' printed page.
            .Range(0, 0, Rw_First - 1, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin

            .Range(0, 0, .Rows - 1, ClI_First - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
            .Range(0, 0, .Rows - 1, ClI_First - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
            '--------------------------------------------------------------------------------------------

            Dim CoursVisible As Integer = 0

            For C As Integer = 1 To myPlan.CountC
                ' Only courses whose ZET_C column in ModulPlan(1) sums to non-zero are touched;
                ' such a course is shown when FillData gave it a non-empty total.
                If Not GetValueIsDBNull(myPlan.RUP.ModulPlan(1).Compute("Sum(ZET_C" & C & ")", "")) = 0 Then
                    Dim FirstCCl As Integer = Me.FirstCCl(C)
                    Dim VisibleC As Boolean = .Cell(Rw_ItogN, Me.FirstCCl(C) + 1).Text <> ""

                    If VisibleC Then CoursVisible += 1

                    ' The spacer, name and unit columns follow the course's visibility; the marker
                    ' and zero-width index columns keep their state.
                    .Column(FirstCCl).Visible = VisibleC

                    For I As Integer = 1 To CountI
                        Dim FirstICl As Integer = Me.FirstICl(C, I)
                        .Column(FirstICl + ClI_nName).Visible = VisibleC
                        .Column(FirstICl + ClI_nZET).Visible = VisibleC
                    Next
                End If
            Next

            'настраиваем параметры
            If PS Is Nothing Then
                ' Defaults apply until a preview has stored PS; zoom shrinks as more courses are
                ' visible, e.g. four courses give 85.
                With .PageSetup
                    .LeftHeaderFont = New Font("Arial", 9)
                    .Landscape = True
                    .PrintGridLines = False
                    .PrintFixedRow = True
                    .PrintFixedColumn = True
                    .BlackAndWhite = True

                    .TopMargin = 1.1!
                    .BottomMargin = 1.0!

                    .LeftMargin = 1.0!
                    .RightMargin = 1.0!

                    .HeaderMargin = 0.65!

                    Select Case CoursVisible
                        Case Is <= 3
                            .Zoom = 90
                        Case 4
                            .Zoom = 85
                        Case Is >= 5
                            .Zoom = 70
                    End Select

                End With
            Else
                ' After a preview, the page settings kept in PS are applied through CopyPropObj.
                CopyPropObj(PS, .PageSetup)
            End If

            .PageSetup.LeftHeader = "ДИАГРАММА КУРСОВ     " + myPlan.RUP.RUPInfoForPrint(False, True)
            ' The header is always set first and then blanked, along with the footers, when
            ' HideHeaderFooter is on.
            If myPlan.RUP.Settings.Print.HideHeaderFooter Then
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
                .ExportToPDF(CorPath(fileSheetName))
            ElseIf flagPreview Then
                .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                ' Only the preview branch stores PS, so exports and direct prints reuse the
                ' settings from the last preview.
                PS = .PageSetup
            Else
                .Print()
            End If

            'возвращаем все в исходное состояние (не очистил структуру, чтобы ускорить следующую печать)
            For C As Integer = 1 To myPlan.CountC
                ' Shows again the same columns the loop above may have hidden.
                If Not GetValueIsDBNull(myPlan.RUP.ModulPlan(1).Compute("Sum(ZET_C" & C & ")", "")) = 0 Then
                    .Column(Me.FirstCCl(C)).Visible = True

                    For I As Integer = 1 To CountI
                        Dim FirstICl As Integer = Me.FirstICl(C, I)
                        .Column(FirstICl + ClI_nName).Visible = True
                        .Column(FirstICl + ClI_nZET).Visible = True
                    Next
                End If
            Next

            ' Shows rows from the topmost hidden one down, except Rw_AutoH, which stays hidden as
            ' the measuring row.
            For Rw As Integer = tmpRw To .Rows - 1
                .Row(Rw).Visible = Rw <> Rw_AutoH
            Next

            .AutoRedraw = True
            .Refresh()
        End With
    End Sub


    ''' <summary>
    ''' Each setter stores its flag and redraws the whole diagram with FillData, so every assignment
    ''' costs a full refill.
    ''' </summary>
    Public WriteOnly Property SetShowCmpt
        Set(value)
            ShowCmpt = value
            FillData()
        End Set
    End Property

    Public WriteOnly Property SetShowKaf
        Set(value)
            ShowKaf = value
            FillData()
        End Set
    End Property

    Public WriteOnly Property SetShowKontact
        Set(value)
            ShowKontact = value
            FillData()
        End Set
    End Property

    ''' <summary>
    ''' With ApplyFilter, a DialogCompetence selection made with OK and at least one choice replaces
    ''' IDCmptList and the diagram is refilled; a cancel or empty choice changes nothing. Without
    ''' it, the list is cleared and the diagram refilled unfiltered.
    ''' </summary>
    Public Sub CmptList(ApplyFilter As Boolean)
        If ApplyFilter Then
            Dim DFCV As New DialogCompetence(myPlan.RUP.ModulPlan)
            DFCV.Text = "Список компетенций"
            DFCV.ShowDialog()
            If DFCV.DialogResult = System.Windows.Forms.DialogResult.OK AndAlso DFCV.IDCmptSelected.Count > 0 Then
                IDCmptList = DFCV.IDCmptSelected
                FillData()
                ' The totals rows are hidden while filtering because their sums still include
                ' disciplines the filter leaves out.
                fGrid.Row(Rw_ItogN).Visible = False
                fGrid.Row(Rw_Summ).Visible = False
            End If
            ' The dialog is disposed whatever the result.
            DFCV.Dispose()
        Else
            IDCmptList.Clear()
            FillData()
            ' The totals rows are shown again once the filter is cleared.
            fGrid.Row(Rw_ItogN).Visible = True
            fGrid.Row(Rw_Summ).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Signature of the prgs callback: FillData calls it with status 1 and values from 1 up to 100
    ''' while building, then 100 with status 2 at the end.
    ''' </summary>
    Public Delegate Sub ProgressUpd(value As Integer, text As String, status As Integer)
End Class
