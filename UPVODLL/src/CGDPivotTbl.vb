' Builds and formats a FlexCell grid that sums up a curriculum plan by course, with the layout
' chosen by the plan's OST generation. FillData is the entry point. An OST value of 2 gives a
' fixed 25-row table in which each course owns a four-column block of weeks, hours and counts.
' Other plans get a header built in CreateAndFill3 or CreateAndFillAsp3, followed by row-building
' calls. The constructor must run first, because every method writes through fGrid and reads the
' myRUP and myPlan it stores. Each rebuild calls RemoveHandler_Grid first and passes its result
' back to AddHandler_Grid at the end.
Imports FlexCell
Imports ELTARIO.UPVODLL.Structures
Imports ELTARIO.UI.Lib.Libs
Partial Public Class CGDPivotTbl
    Public iNumberUchNag As Integer = 0
    Public jNumberUchNag As Integer = 0
    Public iNumberKontNag As Integer = 0
    Public jNumberKontNag As Integer = 0
    Private myRUP As CRUP
    Private DesRUP As CGD_RUP = Nothing
    Private myPlan As CPlan
    Private WithEvents fGrid As FlexCell.Grid
    Private WithEvents oPivotTbl As ucPivotTbl

    Public CourseNum As Integer = 0

    Private flagPrinting As Boolean

    Private flagOldPlan As Boolean

    Private PS As PageSetup = Nothing
    Private Upd_GUID As String = ""

    ''' <summary>
    ''' Columns 0 to 4 hold the row labels, and ClFirstC is the first column of the course blocks,
    ''' so block k starts at column 5 + 4k.
    ''' </summary>
    Public ClF1 As Integer = 0, ClF2 As Integer = 1, ClF3 As Integer = 2, ClF4 As Integer = 3, ClFL As Integer = 4, ClFirstC As Integer = 5
    ''' <summary>
    ''' Row count of the OST 2 layout: 25 rows cover the fixed rows 0 to 3 and the body rows up to
    ''' RwCntrKR, which is index 24.
    ''' </summary>
    Public RwCount As Object = 25
    'Курсы (расчеты реализованы только для 2о и 3о ОСТа)
    'Итоги (2-39) по АВТОМАТИКЕ (2o OST)-----------------------------------------------------------------
    Private RwTO As Integer = 4, RwTOItog As Integer = 5, RwTOEx As Integer = 6, RwTOIz As Integer = 7, RwTOAud As Integer = 8, RwTOSRS As Integer = 9, RwTOKSR As Integer = 10
    Private RwPr As Integer = 11, RwPrItog As Integer = 12, RwPrY As Integer = 13, RwPrP As Integer = 14
    Private RwGEx As Integer = 15, RwGExItog As Integer = 16
    Private RwDP As Integer = 17, RwDPItog As Integer = 18
    Private RwCntr As Integer = 19, RwCntrItog As Integer = 20
    Private RwCntrEx As Integer = 21, RwCntrZ As Integer = 22, RwCntrKP As Integer = 23, RwCntrKR As Integer = 24
    '3-й о.с.т.------------------------------------------------------------------------------------------
    Private Rw3CntrF As Integer = 0
    ''' <summary>
    ''' Row indices for the OST 3 layout all start at zero; the note methods below write into the
    ''' rows held in Rw3Lect and Rw3BaseWithoutGIA.
    ''' </summary>
    Private Rw3Lect As Integer = 0
    Private Rw3InterF As Integer = 0
    Private Rw3BaseWithoutGIA As Integer = 0
    Private Rw3KontDisc As Integer = 0
    Private Rw3PercentEduAndPract As Integer = 0
    Private Rw3PercentPractInProfC As Integer = 0
    Private Rw3PrPrepPercentF As Integer = 0
    Private Rw3PrPrepPercentL As Integer = 0
    Private Rw3PrPrepPercentLPract As Integer = 0

    Private Rw3H54to As Integer = 0, Rw3H54ex As Integer = 0, Rw3H54gosex As Integer = 0
    Private Rw3H32_pureTO As Integer = 0, Rw3H32_TO As Integer = 0, Rw3H32N_TO As Integer = 0
    Private Rw3H32PhysCult As Integer = 0, Rw3H32NPhysCult As Integer = 0
    Private Rw3H200Kont As Integer = 0
    Private Rw3H200AudN As Integer = 0
    Private RwNote As Integer = 0
    Private RwNoteBase As Integer = 0
    Private RwNoteKont As Integer = 0
#Region "В часах"
    Private Rw3H32_Blocks As Integer = 0, Rw3H32_BlockPhysCult As Integer = 0, Rw3H32_BlocksItogo As Integer = 0

#End Region

    ''' <summary>
    ''' Stores the plan objects and the grid, then initialises the pivot control taken from the
    ''' designer's form. vRUP.Plan and parent_designer.Form are both dereferenced here. vIsOldPlan
    ''' only sets flagOldPlan.
    ''' </summary>
    Public Sub New(ByRef vRUP As CRUP, ByRef parent_designer As CGD_RUP, ByRef vFxGrid As FlexCell.Grid, Optional ByVal vIsOldPlan As Boolean = False)
        myRUP = vRUP
        DesRUP = parent_designer
        myPlan = vRUP.Plan
        fGrid = vFxGrid
        oPivotTbl = DesRUP.Form.UcPivotTbl1
        oPivotTbl.Init(DesRUP)

        flagPrinting = False

        flagOldPlan = vIsOldPlan
    End Sub
    ''' <summary>
    ''' Clears the references to the plan objects and the grid; oPivotTbl keeps its reference.
    ''' </summary>
    Public Sub Dispose()
        myRUP = Nothing
        DesRUP = Nothing
        myPlan = Nothing
        fGrid = Nothing
    End Sub
    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return fGrid
        End Get
    End Property
    Public ReadOnly Property ParentDesigner() As CGD_RUP
        Get
            Return DesRUP
        End Get
    End Property
    ''' <summary>
    ''' OST 2 goes to CreateAndFill2, and an OST 3 plan flagged EduAsp, EduInt or EduOrd goes to
    ''' CreateAndFillAsp3. Every other plan, including one with OST 3.75, falls to CreateAndFill3,
    ''' because the middle test needs OST to equal 3 exactly.
    ''' </summary>
    Public Sub FillData()
        If myPlan.OST = 2 Then
            CreateAndFill2()
        Else
            If (myRUP.EduAsp Or myRUP.EduInt Or myRUP.EduOrd) And myPlan.OST = 3 Then
                CreateAndFillAsp3(False, False)
            Else
                CreateAndFill3()
            End If
        End If

    End Sub
#Region "OST2"
    ''' <summary>
    ''' Column count comes from the course blocks. With myPlan.CountC = 4 the blocks run from k = 0
    ''' (totals) to 4, and LastColToC(4) = 5 + 5 * 4 - 1 = 24. The grid therefore gets 25 columns: 5
    ''' label columns and five blocks of four.
    ''' </summary>
    Private Sub CreateAndFill2()
        With fGrid
            Dim LastEventToMasterChange As String
            LastEventToMasterChange = RemoveHandler_Grid()
            ' Shrinking to the four header rows first drops any body rows left from an earlier
            ' fill, and only then does the grid grow to RwCount.
            .Rows = 4
            .Rows = RwCount
            .FixedRows = 4
            .Row(0).Height = 20
            ' Row 1 is hidden; the sub-column captions are merged over rows 2 and 3 instead.
            .Row(1).Height = 0
            .Row(2).Height = 12
            .Row(3).Height = 12
            .Cols = LastColToC(myPlan.CountC) + 1
            .FixedCols = ClFL + 1
            .FrozenCols = 5
            Dim c As Integer
            ' Only the label columns are unlocked here; the data cells of each section row are
            ' locked later by CreateCPartRow.
            For c = ClF1 To ClFL
                .Column(c).Width = 55
                fGrid.Column(c).Alignment = 8
                .Column(c).Locked = False
            Next

            MergeCells(0, ClF1, 3, ClFL, "", False)

            .DisplayRowArrow = True
            .DisplayRowNumber = False
            'ЗАПОЛНЕНИЕ шапки таблицы синим цветом ----------------------------------------------------
            Dim k, ck1, ck2 As Integer
            ' Block 0 is the totals block and blocks 1 to CountC are courses. Inside a block,
            ' offset 0 is a hidden locked column, offset 1 holds weeks, offset 2 hours and offset
            ' 3 the count. The row 0 caption spans offsets 1 to 3 only.
            For k = 0 To myPlan.CountC
                ck1 = FirstColToC(k)
                ck2 = LastColToC(k)
                .Range(0, ck1 + 1, 0, ck2).Merge()
                If k = 0 Then
                    .Cell(0, ck1 + 1).Text = "Итого"
                Else
                    .Cell(0, ck1 + 1).Text = "Курс " + CStr(k)
                End If

                'С подколонками
                'Настройка колонок
                For j As Integer = ck1 To ck2
                    ' Every data column accepts integers of at most three digits with no decimals.
                    With .Column(j)
                        .Mask = MaskEnum.flexMaskInteger
                        .MaxLength = 3
                        .DecimalLength = 0
                        .Width = 40
                    End With
                Next
                MergeCells(0, ck1 + 0, 3, ck1 + 0, "", True)
                MergeCells(2, ck1 + 2, 3, ck1 + 2, "Часов", True)
                MergeCells(2, ck1 + 3, 3, ck1 + 3, "Шт.", True)
                MergeCells(2, ck1 + 1, 3, ck1 + 1, "Нед.", True)

                ' A thin right border closes each block across the body rows.
                .Range(.FixedRows, ck2, .Rows - 1, ck2).Borders(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexThin

                With .Column(ck1 + 0)
                    .Width = 0
                    .Locked = True
                End With

                ' The count sub-column is narrower than the weeks and hours columns (25 against
                ' 40).
                With .Column(ck1 + 3)
                    .Width = 25
                End With

            Next k

            'Каждый раз надо создавать собственный метод
            CreateControlsRows()
            ' Each section writes to its own fixed row indices, so the order of these calls does
            ' not change where the rows appear.
            CreateTORows()
            CreatePrRows()
            CreateGExRows()
            CreateDPRows()

            .ExtendLastCol = False
            .EnterKeyMoveTo = MoveToEnum.flexMoveToRight
            .DrawMode = DrawModeEnum.flexOwnerDrawFixedText
            ' Passes back the value RemoveHandler_Grid returned at the start of this method.
            AddHandler_Grid(LastEventToMasterChange)
        End With
    End Sub
    ''' <summary>
    ''' Assessment-form rows highlight only the count sub-column of each block, since just the last
    ''' flag of CreateCPartRow is True.
    ''' </summary>
    Private Sub CreateControlsRows()
        With fGrid
            'Первая строка экзамены
            CreateRowNoneName(RwCntr)
            CreateNicePartname(RwCntrItog, "Обязательные формы промежуточной аттестации")
            MergeFirstCells(RwCntrEx, ClF2, "Экзамены")
            MergeFirstCells(RwCntrKR, ClF2, "Курсовые работы")
            MergeFirstCells(RwCntrKP, ClF2, "Курсовые проекты")
            MergeFirstCells(RwCntrZ, ClF2, "Зачеты")

            CreateCPartRow(RwCntrEx, False, False, True)
            CreateCPartRow(RwCntrKR, False, False, True)
            CreateCPartRow(RwCntrKP, False, False, True)
            CreateCPartRow(RwCntrZ, False, False, True)

        End With
    End Sub
    ''' <summary>
    ''' The total, exam and study rows highlight weeks and hours. The rows captioned Аудит., СР and
    ''' КСР are indented one level deeper through ClF3 and highlight hours only.
    ''' </summary>
    Private Sub CreateTORows()
        With fGrid
            'Первая строка экзамены
            CreateRowNoneName(RwTO)
            CreateNicePartname(RwTOItog, "Теоретическое обучение")

            MergeFirstCells(RwTOEx, ClF2, "Экзамены")
            MergeFirstCells(RwTOIz, ClF2, "К изучению")

            MergeFirstCells(RwTOAud, ClF3, "Аудит.")
            MergeFirstCells(RwTOSRS, ClF3, "СР")
            MergeFirstCells(RwTOKSR, ClF3, "КСР")

            CreateCPartRow(RwTOItog, True, True, False)
            CreateCPartRow(RwTOEx, True, True, False)
            CreateCPartRow(RwTOIz, True, True, False)

            CreateCPartRow(RwTOAud, False, True, False)
            CreateCPartRow(RwTOKSR, False, True, False)
            CreateCPartRow(RwTOSRS, False, True, False)
        End With
    End Sub
    ''' <summary>
    ''' Practice rows highlight weeks and hours in every block.
    ''' </summary>
    Private Sub CreatePrRows()
        'Итого
        CreateRowNoneName(RwPr)
        CreateNicePartname(RwPrItog, "Практики")
        CreateCPartRow(RwPrItog, True, True, False)

        MergeFirstCells(RwPrY, ClF2, "Учебная практика")
        CreateCPartRow(RwPrY, True, True, False)

        MergeFirstCells(RwPrP, ClF2, "Производственная практика")
        CreateCPartRow(RwPrP, True, True, False)
    End Sub
    ''' <summary>
    ''' The title depends on EduForm: 1 and 2 or 3 get different captions, and any other value
    ''' leaves the title empty.
    ''' </summary>
    Private Sub CreateGExRows()
        'Итого
        CreateRowNoneName(RwGEx)
        Dim KC As String = ""
        Select Case myRUP.EduForm
            Case 1
                KC = "Государственные экзамены (ИГА)"
            Case 2, 3
                KC = "Государственные экзамены, защиты"
        End Select

        CreateNicePartname(RwGExItog, KC)
        CreateCPartRow(RwGExItog, True, True, False)
    End Sub
    Private Sub CreateDPRows()
        'Итого
        CreateRowNoneName(RwDP)
        Dim KC As String = ""
        Select Case myRUP.EduForm
            Case 1
                KC = "Дипломная работа (проект)"
            Case 2, 3
                KC = "Выпускная работа, Диссертация"
        End Select
        CreateNicePartname(RwDPItog, KC)
        CreateCPartRow(RwDPItog, True, True, False)
    End Sub

    ''' <summary>
    ''' Merges label columns ClF1 to ClFL into one bold, grey, left-aligned cell. AutoFit lets a
    ''' long title grow the row height.
    ''' </summary>
    Private Sub CreateNicePartname(ByVal R As Integer, ByVal Name As String)
        With fGrid
            MergeCells(R, ClF1, R, ClFL, Name, True)

            .Row(R).AutoFit()

            Dim NicePartCell As Cell = .Cell(R, ClF1)
            NicePartCell.Alignment = AlignmentEnum.flexAlignLeftCenter
            NicePartCell.BackColor = Color.FromArgb(255, 232, 232, 232)
            NicePartCell.FontBold = True
        End With
    End Sub
    Private Sub CreateCPartRow(ByVal R As Integer, ByVal W As Boolean, ByVal H As Boolean, ByVal I As Boolean)
        With fGrid
            .Range(R, ClFirstC, R, .Cols - 1).Borders(EdgeEnum.flexEdgeBoth) = LineStyleEnum.flexThickPaleBlue
            .Range(R, ClFirstC, R, .Cols - 1).Locked = True
            Dim k, ck As Integer
            For k = 0 To myPlan.CountC
                ck = FirstColToC(k)
                If W Then
                    .Cell(R, ck + 1).Border(EdgeEnum.flexEdgeAll) = LineStyleEnum.flexThin
                    .Cell(R, ck + 1).BackColor = Color.LightYellow
                End If
                If H Then
                    .Cell(R, ck + 2).Border(EdgeEnum.flexEdgeAll) = LineStyleEnum.flexThin
                    .Cell(R, ck + 2).BackColor = Color.Gainsboro
                End If
                If I Then
                    .Cell(R, ck + 3).Border(EdgeEnum.flexEdgeAll) = LineStyleEnum.flexThin
                    .Cell(R, ck + 3).BackColor = Color.FromArgb(255, 220, 202, 243)
                End If
            Next k

        End With
    End Sub
    ''' <summary>
    ''' Merges the caption from c1 to ClFL. When c1 is past ClF1, the columns before it are merged
    ''' into a grey block that indents the caption. With c1 = ClF3 (2), columns 0 and 1 form the
    ''' indent and columns 2 to 4 hold the text.
    ''' </summary>
    Private Sub MergeFirstCells(ByVal r As Integer, ByVal c1 As Integer, ByVal text As String)
        With fGrid
            .Range(r, c1, r, ClFL).Merge()
            .Cell(r, c1).Alignment = AlignmentEnum.flexAlignLeftCenter
            .Cell(r, c1).Text = text
            .Cell(r, c1).WrapText = True
            .Cell(r, c1).BackColor = Color.White

            If c1 > ClF1 Then
                With .Range(r, ClF1, r, c1 - 1)
                    .Merge()
                    .BackColor = Color.FromArgb(255, 232, 232, 232)
                End With
            End If

        End With
    End Sub
    ''' <summary>
    ''' Separator row of height 7 with a bottom border across the data columns.
    ''' </summary>
    Private Sub CreateRowNoneName(ByVal R As Integer)
        With fGrid
            .Range(R, ClF1, R, ClFL).Merge()
            .Range(R, ClFirstC, R, .Cols - 1).Borders(EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexThin
            .Row(R).Height = 7
        End With
    End Sub
    ''' <summary>
    ''' Any exception from the merge or the text write is caught and discarded, so the caller
    ''' carries on either way.
    ''' </summary>
    Private Sub MergeCells(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal text As String, Optional ByVal wrap_text As Boolean = True)
        With fGrid
            Try
                .Range(r1, c1, r2, c2).Merge()
                .Cell(r1, c1).Text = text
                .Cell(r1, c1).WrapText = wrap_text
            Catch ex As Exception
            End Try
        End With
    End Sub
    ''' <summary>
    ''' First column of block numI is 5 + 4 * numI, so block 2 starts at column 13.
    ''' </summary>
    Private Function FirstColToC(ByVal numI As Integer) As Integer
        Return ClFirstC + (numI) * 4
    End Function
    ''' <summary>
    ''' Last column of block numI is the one before the next block starts, so block 2 ends at column
    ''' 16.
    ''' </summary>
    Private Function LastColToC(ByVal numI As Integer) As Integer
        Return ClFirstC + (numI + 1) * 4 - 1
    End Function

#End Region


#Region "ОСТ 3"

    ''' <summary>
    ''' With onlyFill True the header build is skipped and the row methods get the flag.
    ''' onlyZETNormFill is passed only to CreateAndFillBlocks.
    ''' </summary>
    Private Sub CreateAndFill3(Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)

        With fGrid
            Dim LastEventToMasterChange As String
            LastEventToMasterChange = RemoveHandler_Grid()
            ' Header rows 0 to 2 are visible and row 3 has height 0. Setting Rows to 4 leaves only
            ' the header rows.
            If Not onlyFill Then
                .Rows = 4
                .FixedRows = 4
                .Row(0).Height = 20
                .Row(1).Height = 20
                .Row(2).Height = 20
                .Row(3).Height = 0
                .Cols = LastCColToC3(myPlan.CountC) + 1
                .FixedCols = 1
                .FrozenCols = FirstCColToC3(1)

                Dim c As Integer
                ' Every column from FirstCColToC3(1) to the end starts out unlocked with width 45.
                For c = FirstCColToC3(1) To .Cols - 1
                    .Column(c).Width = 45
                    fGrid.Column(c).Alignment = 8
                    .Column(c).Locked = False
                Next

                MergeCells(0, ClF1, 3, ClFL, "", False)

                .DisplayRowArrow = True
                .DisplayRowNumber = False
                'задаем параметры номера семестра и наименования части
                .Column(2).Visible = False
                ' Columns 2 and 3 stay hidden, and column 2 carries an upper-case input mask.
                .Column(2).Mask = MaskEnum.flexMaskAllUpper
                .Column(3).Visible = False

                ' Column 0 (width 75) and column 1 (width 285, left-aligned) carry the row labels.
                .Column(0).Width = 75
                .Column(1).Width = 285
                .Column(1).Alignment = AlignmentEnum.flexAlignLeftCenter

                'Настройка заголовка таблицы---------------------------------------------------------------------
                'Четыре верхние строки
                MergeCells(0, 0, 3, 0, "", True)
                ' Row 0 spans columns 4 to 14 with the totals caption. Below it, columns 4 to 6
                ' are percentage columns, 7 to 13 the volume columns, and 14 an hours column that
                ' is kept hidden.
                MergeCells(0, 1, 3, 1, "", True)
                'Создаем 5 + 2 (за вычетом НДВ) колонки
                'Расширеные колонки итого!
                MergeCells(0, 4, 0, 14, "Итого", True)

                'Обычные колонки!
                MergeCells(1, 4, 3, 4, "Баз.%", True)
                ' The caption of the third percentage column, set just after, depends on
                ' TypeIndexDV: a value of 0 gives ДВ and any other value gives ДЭ.
                MergeCells(1, 5, 3, 5, "Вар.%", True)
                'итого - бывший НДВ!
                MergeCells(1, 6, 3, 6, If(GetValueIsDBNull(myRUP.PlanParamRow("TypeIndexDV")) = 0, "ДВ(от Вар.)%", "ДЭ(от Вар.)%"), True)

                .Column(4).Width = 49
                .Column(5).Width = 49
                .Column(6).Width = 49
                .Column(4).Alignment = 8
                .Column(5).Alignment = 8
                .Column(6).Alignment = 8

                'СПО NPO 
                If myRUP.EduSPO_NPO Then
                    ' EduSPO_NPO plans hide the percentage columns. The SPO3p variants also
                    ' re-merge the top caption over columns 7 to 13 only.
                    .Column(4).Visible = False
                    .Column(5).Visible = False
                    .Column(6).Visible = False
                    If myRUP.EduSPO3p Or myRUP.EduSPO3pp Then
                        .Range(0, 4, 1, 13).MergeCells = False
                        .Range(0, 7, 1, 13).MergeCells = True
                        .Cell(0, 7).WrapText = True
                        .Cell(0, 7).Text = "Максимальная нагрузка"

                    End If
                End If
                ' The volume unit caption is hours when the plan is EduSPO_NPO, has no parameter
                ' row, is flagged IsWithoutZE, or has Settings.All102 set; otherwise it is з.е..
                ' The Is Nothing test comes before the row is indexed, and OrElse skips the index
                ' when the row is missing.
                MergeCells(1, 7, 1, 13,
                           If(myRUP.EduSPO_NPO _
                                  OrElse myRUP.PlanParamRow Is Nothing _
                                  OrElse GetValueIsDBNull(myRUP.PlanParamRow("IsWithoutZE")) Or myRUP.Settings.All102,
                              "Часов", "з.е."),
                           True)
                .Cell(2, 7).Text = "Мин."
                .Cell(2, 8).Text = "Макс."

                .Column(7).Width = 48
                .Column(8).Width = 48
                .Column(8).Visible = True


                ' Both flags stay False except for SPO3p and SPO3pp plans.
                Dim showVarMaxMin As Boolean = False
                Dim showVarAud As Boolean = False
                If (myRUP.EduSPO3p Or myRUP.EduSPO3pp) Then
                    ' When both module columns exist and the saved setting is empty or SaveParam
                    ' is off, the flag follows the visibility of those module columns. Otherwise
                    ' it uses the stored ShowVarMax, and an empty value counts as False.
                    If Me.DesRUP.DPlanModule.HasColumns("VarMaxBase") AndAlso Me.DesRUP.DPlanModule.HasColumns("VarMaxVar") AndAlso (myRUP.PlanParamRow.IsShowVarMaxNull() Or Not myRUP.Settings.SaveParam) Then
                        showVarMaxMin = Me.DesRUP.DPlanModule.ColumnsColl("VarMaxBase").IsVisible Or Me.DesRUP.DPlanModule.ColumnsColl("VarMaxVar").IsVisible
                    Else
                        showVarMaxMin = (Not myRUP.PlanParamRow.IsShowVarMaxNull() AndAlso myRUP.PlanParamRow.ShowVarMax)
                    End If
                    ' Same rule for the auditorium columns, using VarAudBase, VarAudVar and
                    ' ShowVarAud.
                    If Me.DesRUP.DPlanModule.HasColumns("VarAudBase") AndAlso Me.DesRUP.DPlanModule.HasColumns("VarAudVar") AndAlso (myRUP.PlanParamRow.IsShowVarAudNull() Or Not myRUP.Settings.SaveParam) Then
                        showVarAud = Me.DesRUP.DPlanModule.ColumnsColl("VarAudBase").IsVisible Or Me.DesRUP.DPlanModule.ColumnsColl("VarAudVar").IsVisible
                    Else
                        showVarAud = (Not myRUP.PlanParamRow.IsShowVarAudNull() AndAlso myRUP.PlanParamRow.ShowVarAud)
                    End If
                End If
                ' A lower bound alone is shown for SPO3p plans, and for plans with OST 3.75 or
                ' above that have TypeViewSvod 1 and both FlagVisibleMax flags off. The maximum
                ' column is hidden and column 7 is captioned Не менее.
                If myRUP.EduSPO3p Or myRUP.EduSPO3pp OrElse (myRUP.OST >= 3.75 And myRUP.PlanParamRow.TypeViewSvod = 1 And Not myRUP.PlanParamRow("FlagVisibleMaxGIA") And Not myRUP.PlanParamRow("FlagVisibleMaxFacul")) Then
                    'Лимит трудоемкости в ФГОС ВО 3+ Таблица "Структура и объем программы"
                    .Column(8).Visible = False
                    .Cell(2, 7).Text = "Не менее"
                    .Column(7).Width = If(myRUP.EduSPO_NPO, 96, 70)
                End If

                ' For SPO3p plans the column 7 width set above is replaced. It becomes 70 when
                ' columns 9 and 10 are shown beside it, and 96 when they are hidden.
                If myRUP.EduSPO3p Or myRUP.EduSPO3pp Then
                    .Cell(2, 9).Text = "Обяз.ч."
                    .Column(9).Width = 48
                    .Cell(2, 10).Text = "Вар.ч."
                    .Column(10).Width = 48
                    .Column(7).Width = If(showVarMaxMin, 70, 96)
                    .Column(9).Visible = showVarMaxMin
                    .Column(10).Visible = showVarMaxMin
                Else
                    .Column(9).Visible = False
                    .Column(10).Visible = False

                End If

                ' Column 11 reads Итого for Sokr or Indiv plans, and only then are columns 12 and
                ' 13 shown; otherwise column 11 is itself the Факт column.
                .Cell(2, 11).Text = (If(myRUP.Settings.Sokr Or myRUP.Settings.Indiv, "Итого", "Факт"))
                .Cell(2, 12).Text = "Факт"
                .Cell(2, 13).Text = "Переат."
                .Column(11).Width = 80
                .Column(12).Width = 60
                .Column(13).Width = 60
                MergeCells(1, 14, 3, 14, "Часов", True)
                .Column(11).Visible = True
                .Column(12).Visible = (myRUP.Settings.Sokr Or myRUP.Settings.Indiv)
                .Column(13).Visible = (myRUP.Settings.Sokr Or myRUP.Settings.Indiv)
                .Column(14).Visible = False

                ' Column 21 is shown only when flagUGU is set.
                MergeCells(0, 21, 3, 21, "", True)
                .Cell(0, 21).Text = "е.т."
                .Column(21).Width = 60
                .Column(21).Visible = (myRUP.flagUGU)

                'Расширение в случае СПО
                If myRUP.EduSPO3p Or myRUP.EduSPO3pp Then
                    ' For SPO3p plans, columns 15 to 20 repeat the pattern of columns 7 to 13 for
                    ' the auditorium volume, under the caption from LabelAudR. For all other plans
                    ' they are hidden.
                    .Range(0, 15, 1, 20).MergeCells = True
                    .Cell(0, 15).WrapText = True
                    .Cell(0, 15).Text = myRUP.LabelAudR(False, 0)

                    .Cell(2, 15).Text = "Не менее"
                    .Column(15).Width = If(showVarMaxMin, 70, 96)
                    .Cell(2, 16).Text = "Обяз.ч."
                    .Column(16).Width = 48
                    .Cell(2, 17).Text = "Вар.ч."
                    .Column(17).Width = 48
                    .Cell(2, 18).Text = (If(myRUP.Settings.Sokr Or myRUP.Settings.Indiv, "Итого", "Факт"))
                    .Cell(2, 19).Text = "Факт"
                    .Cell(2, 20).Text = "Переат."
                    .Column(18).Width = 80
                    .Column(19).Width = 60
                    .Column(20).Width = 60

                    .Column(15).Visible = True
                    .Column(16).Visible = showVarAud
                    .Column(17).Visible = showVarAud
                    .Column(18).Visible = True
                    .Column(19).Visible = (myRUP.Settings.Sokr Or myRUP.Settings.Indiv)
                    .Column(20).Visible = (myRUP.Settings.Sokr Or myRUP.Settings.Indiv)

                Else
                    .Column(15).Visible = False
                    .Column(16).Visible = False
                    .Column(17).Visible = False
                    .Column(18).Visible = False
                    .Column(19).Visible = False
                    .Column(20).Visible = False


                End If

                ' DPO plans drop the minimum and maximum columns and widen the three percentage
                ' columns to 55.
                If myRUP.EduDPO = True Then
                    .Column(7).Visible = False
                    .Column(8).Visible = False
                    .Column(4).Width = 55
                    .Column(5).Width = 55
                    .Column(6).Width = 55
                End If

                'Выделение заголовка таблицы
                .Range(0, 0, .FixedRows - 1, .Cols - 1).Borders(EdgeEnum.flexEdgeOutside) = LineStyleEnum.flexThin
                ' Draws thin borders around and between all header cells, including hidden
                ' columns.
                .Range(0, 0, .FixedRows - 1, .Cols - 1).Borders(EdgeEnum.flexEdgeAll) = LineStyleEnum.flexThin
            End If
            'Каждый раз надо создавать собственный метод
            'СОЗДАНИЕ СТРОКИ ЧАСОВ КОМПОНЕТОВ
            'ИТОГИ----------------------------------------------------------------------------------
            CreateAndFillBlocks(onlyFill, onlyZETNormFill)
            ' Row sections are built in a fixed order. The three note rows come last and are
            ' always passed vis True, and each one decides for itself whether to show its text.
            CreateAndFillHInW(onlyFill)
            CreateAndFillControls(onlyFill)
            CreateAndFillPartsOfHours(onlyFill)
            CreateAndFillNote(onlyFill, True)
            CreateAndFillNoteBase(onlyFill, True)
            CreateAndFillNoteKont(onlyFill, True)

            AddHandler_Grid(LastEventToMasterChange)
        End With
    End Sub
    ''' <summary>
    ''' Writes the lecture-share note across the Rw3Lect row, from the column after FirstCColToC3(1)
    ''' to the last column. Text appears only for EduBak, EduSpec or EduMag plans with a positive
    ''' percentage; otherwise the cell is emptied. The range is unlocked for the merge and write and
    ''' locked again, which leaves the note read-only.
    ''' </summary>
    Private Sub CreateAndFillNote(Optional ByVal onlyFill As Boolean = False, Optional ByVal vis As Boolean = True)
        'Заполение примечания
        If Not Me.myRUP.EduBak AndAlso Not Me.myRUP.EduSpec AndAlso Not Me.myRUP.EduMag Then vis = False
        With fGrid
            Dim firstCol As Integer = Me.FirstCColToC3(1) + 1
            Dim c = .Cols - 1
            For c = .Cols - 1 To firstCol Step -1
                If .Column(c).Visible Then Exit For
            Next
            .Range(Rw3Lect, firstCol, Rw3Lect, .Cols - 1).Locked = False
            .Range(Rw3Lect, firstCol, Rw3Lect, .Cols - 1).Merge()
            'Итого: Процент обязательных аудиторных ЗЕ от общего кол-ва аудиторных ЗЕ
            Dim nom As Integer = 0
            Dim denom As Integer = 0
            ' The note quotes nom and denom as PersentLectVsAud leaves them. For example, with nom
            ' 300, denom 1000 and a result of 30, the text ends "(300 / 1000) * 100% = 30%".
            Dim Percent As Single = myRUP.ModulPlan.PersentLectVsAud(nom, denom)
            .Cell(Rw3Lect, firstCol).Text = ""
            If vis And Percent > 0 Then
                .Cell(Rw3Lect, firstCol).Text = "- отношение суммы часов занятий лек. типа по Б1 к сумме ауд. часов по Б1" + If(myRUP.IsElektPhis(), " (без элек. дисц. по физ. к. и спорту)", "") + ": (" + nom.ToString + " / " + denom.ToString + ") * 100% = " + Percent.ToString + "%"
            End If
            .Cell(Rw3Lect, firstCol).Alignment = 6
            .Cell(Rw3Lect, firstCol).WrapText = True
            ' AutoFit sizes the row to the wrapped text, and 25 is added on top.
            .Row(Rw3Lect).AutoFit()
            .Row(Rw3Lect).Height += 25
            .Range(Rw3Lect, firstCol, Rw3Lect, .Cols - 1).Locked = True
            .Range(Rw3Lect, firstCol - 1, Rw3Lect, .Cols - 1).Borders(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexThin

        End With
    End Sub
    ''' <summary>
    ''' Same pattern for the Rw3BaseWithoutGIA row, which shows the mandatory-part share. The text
    ''' appears only for EduBak, EduSpec or EduMag plans whose OST equals 3.75 exactly and whose
    ''' percentage is positive.
    ''' </summary>
    Private Sub CreateAndFillNoteBase(Optional ByVal onlyFill As Boolean = False, Optional ByVal vis As Boolean = True)
        'Заполение примечания
        If Not Me.myRUP.EduBak AndAlso Not Me.myRUP.EduSpec AndAlso Not Me.myRUP.EduMag Then vis = False
        With fGrid
            Dim firstCol As Integer = Me.FirstCColToC3(1) + 1
            Dim c = .Cols - 1
            For c = .Cols - 1 To firstCol Step -1
                If .Column(c).Visible Then Exit For
            Next
            .Range(Rw3BaseWithoutGIA, firstCol, Rw3BaseWithoutGIA, .Cols - 1).Locked = False
            .Range(Rw3BaseWithoutGIA, firstCol, Rw3BaseWithoutGIA, .Cols - 1).Merge()
            'Итого: процент зачетных единиц в базовой части всей программы (без факультативных дисциплин)
            Dim nom As Decimal = 0
            Dim nGIA As Decimal = 0
            Dim denom As Decimal = 0

            ' The text adds nGIA to nom in the numerator. With nom 150, nGIA 9, denom 240 and a
            ' returned 66.25, it reads "((150 + 9) / 240) * 100% = 66.25%".
            Dim Percent As Single = CSng(myRUP.ModulPlan.PercentBase(False, nom, nGIA, denom))
            Dim visPercentBase As Boolean = (vis And (Percent > 0) And (myRUP.OST = 3.75))
            .Cell(Rw3BaseWithoutGIA, firstCol).Text = ""
            If visPercentBase Then
                .Cell(Rw3BaseWithoutGIA, firstCol).Text = "- отношение суммы з.е. по дисциплинам и практикам обязательной части к общему объему программы: ((" + nom.ToString + " + " + nGIA.ToString + ") / " + denom.ToString + ") * 100% = " + Percent.ToString + "%"
            End If
            .Cell(Rw3BaseWithoutGIA, firstCol).Alignment = 6
            .Cell(Rw3BaseWithoutGIA, firstCol).WrapText = True
            .Row(Rw3BaseWithoutGIA).AutoFit()
            ' Plans with ZaochF or OZF set and CountI equal to 1 get 25 extra height after
            ' AutoFit; all others get 20.
            .Row(Rw3BaseWithoutGIA).Height += If((myRUP.ZaochF OrElse myRUP.OZF) AndAlso myRUP.CountI = 1, 25, 20)
            .Range(Rw3BaseWithoutGIA, firstCol, Rw3BaseWithoutGIA, .Cols - 1).Locked = True
            .Range(Rw3BaseWithoutGIA, firstCol - 1, Rw3BaseWithoutGIA, .Cols - 1).Borders(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexThin

        End With
    End Sub


#End Region


End Class
