' Builds the week-by-week calendar grids for a schedule model (myGYP) on the parent designer's
' form. It also builds an optional session table and a pivot table. The constructor takes the
' on-screen grids from the parent form and sets up an owner-drawn print grid. It then picks
' RunDesignerNew or RunDesigner from the model's IsNewGYP flag, and Rebuild repeats that same
' choice. RunDesigner draws three header rows (months, date ranges, week numbers) over 52 week
' columns, then adds one row block per course. Its deltaR/deltaC offsets let the same layout be
' drawn at a shifted position in another grid, such as the print grid.
Imports FlexCell

Partial Public Class CGDGyp
    ''' <summary>
    ''' Schedule model that supplies the course counts, visibility flags and dates used by every
    ''' layout step.
    ''' </summary>
    Private myGYP As CGYP
    ''' <summary>
    ''' Parent designer; its Form supplies all on-screen grids, so it must be set before any grid
    ''' field is read.
    ''' </summary>
    Private PDes As CGD_RUP = Nothing


    ''' <summary>
    ''' Order matters here: the grid fields are taken from the form first, and myGYP is assigned
    ''' before CountC is read. The layout calls come last, because they write into fGrid and read
    ''' the model.
    ''' </summary>
    Public Sub New(ByRef parent_designer As CGD_RUP, ByRef vGYP As CGYP)
        PDes = parent_designer
        fGrid = PDes.Form.gridGYP
        fGridSession = PDes.Form.gridGYPSession
        fGridPivotTbl = PDes.Form.gridGypPivotTable
        fFxGridErrorList = PDes.Form.gridGYPErrors
        ' fGridPrint is created by its field initializer rather than taken from the form, so it
        ' can be configured here before any layout runs.
        fGridPrint.DrawMode = DrawModeEnum.OwnerDraw
        AddHandler fGridPrint.OwnerDrawCell, AddressOf fGridPrint_OwnerDrawCell

        myGYP = vGYP
        ' CountC reads myGYP.CountC, so this line would fail if moved above the myGYP assignment.
        countFillC = CountC
        ' A fresh symbols collection is created only for plans flagged OnlyGinGYP; otherwise the
        ' model's existing collection is kept.
        If myGYP.RUP.PlanParamRow.OnlyGinGYP Then
            myGYP.NewSymbolsCollection()
        End If
        ViewSymbols()
        fZoom = 0

        ' Start date of the active course, taken with argument 1 from the model.
        FirstDate = myGYP.FirstDate(myGYP.ActiveCourse, 1)
        If myGYP.RUP.IsNewGYP Then
            ' Passing fill = False here means the grid gets only its layout at construction; no
            ' data is filled yet.
            RunDesignerNew(fGrid, 0, 0, False, 0)
        Else
            RunDesigner(fGrid, 0, 0, False)
        End If

        ' The session table is built only for plans flagged ZaochF or OZF that also have at least
        ' one session. The pivot table below is built in every case.
        If myGYP.RUP.ZaochF OrElse myGYP.RUP.OZF Then
            If myGYP.RUP.CountS > 0 Then
                RunDesignerForSessionTable()
                ChangeSessionName()
            End If
        End If
        RunDesignerForPivotTable()

    End Sub

#Region "Свойства"
    ''' <summary>
    ''' The WithEvents grids can raise events into this class; the error-list grid is only written
    ''' to.
    ''' </summary>
    Private WithEvents fGrid As FlexCell.Grid
    Private WithEvents fGridSession As FlexCell.Grid
    Private WithEvents fGridPivotTbl As FlexCell.Grid
    Private WithEvents fGridPrint As New FlexCell.Grid
    Private fFxGridErrorList As FlexCell.Grid
    Private PS As FlexCell.PageSetup = Nothing
    Private Upd_GUID As String = "" 'GUID редактирования
    Private Upd_GUIDpt As String = "" 'GUID редактирования
    Private IsPrint As Boolean = False
    Private CurBackColorCell As System.Drawing.Color

    Private WithEvents ftsButton As ToolStripButton

    Private Symbols As Collection

    Private fZoom As Integer
    Private countFillC As Integer

    ''' <summary>
    ''' Rebuilt on every RunDesigner call. It holds one column index per month boundary from
    ''' September to July, 11 entries in all; August adds none. Where a month ends mid-week, the
    ''' entry is the straddling-week column, otherwise it is the month's last week. With deltaC = 0
    ''' the values are 5, 9, 13, 18, 22, 26, 31, 35, 39, 44, 48.
    ''' </summary>
    Private collect As List(Of Integer)

    Private FirstDate As Date
    Private uchYear As Integer

    ''' <summary>
    ''' Reset to 52 by RunDesigner, matching its 52 week columns.
    ''' </summary>
    Private CountWeeks As Integer = 52
    Private dtNPDTable As SOLBEFEN.dsSOLBEFEN.НерабочиеПраздничныеДниDataTable

    Private RowsC_PrintGYPHeaderSize As Integer = 1
    Private RowsC_PrintGYPSesTHeaderSize As Integer = 1
    Private RowsC_PrintPivotTHeaderSize As Integer = 1

    ''' <summary>
    ''' Row positions in the pivot-table grid: course at 0, the next row at 1, and both the first
    ''' row and first-date row at 2.
    ''' </summary>
    Private RwPT_Course As Integer = 0                                    ' Курс
    Private RwPT_Imestr As Integer = 1
    Private RwPT_First As Integer = 2
    Private RwPT_FirstDate As Integer = 2
    Private RwPT_LastDate As Integer = 3
    Private RwPT_TFirst As Integer = 0
    Private RwPT_TLast As Integer = 0
    Private RwPT_Edu As Integer = 0
    Private RwPT_Itogo As Integer = 0
    Private RwPT_ItogoDays As Integer = 0
    Private RwPT_Kanik As Integer = 0                               ' – каникулы
    Private RwPT_KanikDays As Integer = 0                               ' – каникулы
    Private RwPT_Ex As Integer = 0                             ' экзаменов
    Private RwPT_ExDays As Integer = 0
    Private RwPT_Visokos As Integer = 0
    Private RwPT_Stud1 As Integer = 0
    Private RwPT_Stud2 As Integer = 0
    Private RwPT_Stud3 As Integer = 0
    Private RwPT_Stud4 As Integer = 0
    Private RwPT_Group As Integer = 0

    ''' <summary>
    ''' Column positions in the pivot-table grid; the first-week, last-week and total columns all
    ''' start at 3.
    ''' </summary>
    Private ClPT_Name As Integer = 1                                  'Номер колонки названия в PivotTable
    Private ClPT_LongName As Integer = 2                                 'Номер колонки расширенного названия в PivotTable
    Private ClPT_First As Integer = 3                                   'PivotTable - Первая недел колонка
    Private ClPT_Last As Integer = 3                                         'PivotTable - Последняя недел колонка
    Private ClPT_Itog As Integer = 3                                            'PivotTable - ИТОГО колонка

    Private PrintedPersonalGYP As Boolean = False

    Public ReadOnly Property ParentDesigner() As CGD_RUP
        Get
            Return Me.PDes
        End Get
    End Property

    Public ReadOnly Property Form() As frnMain
        Get
            Return Me.PDes.Form
        End Get
    End Property

    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return Me.fGrid
        End Get
    End Property

    Public ReadOnly Property GridPivotTbl() As FlexCell.Grid
        Get
            Return Me.fGridPivotTbl
        End Get
    End Property

    ''' <summary>
    ''' Number of courses. RunDesigner loops 0 To CountC inclusive, so it creates CountC + 1 course
    ''' blocks.
    ''' </summary>
    Public ReadOnly Property CountC() As Integer
        Get
            Return myGYP.CountC
        End Get
    End Property

    Public ReadOnly Property CountI() As Integer
        Get
            Return myGYP.CountI
        End Get
    End Property

    Public ReadOnly Property CountS() As Integer
        Get
            Return myGYP.RUP.CountS
        End Get
    End Property

    ''' <summary>
    ''' Largest per-course row count in the model. RunDesigner adds one spacer row to it to size
    ''' each course block.
    ''' </summary>
    Public ReadOnly Property CountD() As Integer
        Get
            Return myGYP.MaxCountD
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Reruns only the main-grid layout; the session and pivot tables built by the constructor are
    ''' left as they are.
    ''' </summary>
    Public Sub Rebuild()
        If myGYP.RUP.IsNewGYP Then
            RunDesignerNew(fGrid, 0, 0, False, 0)
        Else
            RunDesigner(fGrid, 0, 0, False)
        End If
    End Sub

#Region "RunDesigner"
    ''' <summary>
    ''' deltaR shifts the whole table down and deltaC shifts the month header right, so the layout
    ''' can be placed inside a larger grid. The handler-removal string is handed back to
    ''' AddHandler_Grid at the end, so the two calls bracket all layout work.
    ''' </summary>
    Public Sub RunDesigner(ByVal grid As FlexCell.Grid, _
        Optional ByVal deltaR As Integer = 0, Optional ByVal deltaC As Integer = 0, _
        Optional ByVal fill As Boolean = False)

        Dim sGrid As FlexCell.Grid = grid
        Dim strRemHnd As String = RemoveHandler_Grid(grid)

        Dim iR2nd As Integer            ' Индекс строки для месяцев
        Dim iC1st As Integer    ' Индекс колонки 1 строки таблицы
        Dim iR3rd As Integer            ' Индекс строки для чисел

        ' первая строка (деления педчаса)
        iC1st = 1 + deltaC - 1
        CountWeeks = 52

        ' 53 columns: column 0 for row labels plus one column per week, 1 to 52.
        sGrid.Cols = 53
        If sGrid.Cols < 1 + deltaC Then
            sGrid.Cols = 1 + deltaC
        End If
        ' три строки fixed
        sGrid.Rows = 3 + deltaR
        If sGrid.Cols < 53 Then sGrid.Cols = 53

        Dim iRow As Integer = 0 + deltaR
        iR2nd = 1 + deltaR
        iR3rd = 2 + deltaR

        ' Existing merges and text in the header rows are cleared first, so a rebuild with
        ' different visibility flags leaves no stale merged ranges.
        sGrid.Range(iRow, 0, iR3rd, sGrid.Cols - 1).MergeCells = False
        sGrid.Range(iRow, 0, iR3rd, sGrid.Cols - 1).ClearText()
        ' ниже - строки FIXED.
        If grid.Name <> fGridPrint.Name Then sGrid.FixedRows = iR3rd + 1

        ' 3я строка (числа)
        sGrid.Cell(iR3rd, 0).Text = "Нед."
        ' Each header row is shown or hidden on its own flag: week numbers by VisibleNum, dates by
        ' VisibleDate, and months by VisibleMonth.
        sGrid.Row(iR3rd).Visible = myGYP.VisibleNum

        For j As Integer = 1 To 52 'Номера по неделям
            sGrid.Cell(iR3rd, j).Text = CStr(j - 1 + 1)
            sGrid.Cell(iR3rd, j).BackColor = Color.White
            With sGrid.Column(j)
                .Width = 20
                .Alignment = FlexCell.AlignmentEnum.AlignCenterCenter
            End With
        Next

        ' ------------------------- Баз Каладар График -------------------------
        sGrid.Cell(iRow, iC1st).Text = "Мес."
        sGrid.Cell(iR2nd, iC1st).Text = "Числа"
        sGrid.Row(iR2nd).Height = 40
        sGrid.Row(iRow).Height = 25
        sGrid.Row(iR2nd).Visible = myGYP.VisibleDate
        sGrid.Row(iRow).Visible = myGYP.VisibleMonth

        collect = New List(Of Integer)

        ' Scetiabiar
        sGrid.Range(iRow, iC1st + 1, iRow, iC1st + 4).Merge()
        sGrid.Cell(iRow, iC1st + 1).Text = "Сентябрь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 1).Text = "1 - 7"
            sGrid.Cell(iR2nd, iC1st + 2).Text = "8 - 14"
            sGrid.Cell(iR2nd, iC1st + 3).Text = "15 - 21"
            sGrid.Cell(iR2nd, iC1st + 4).Text = "22 - 28"

            sGrid.Range(iRow, iC1st + 5, iR2nd, iC1st + 5).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 5).Text = "29 - 5"
        End If

        ' Added even when dates are hidden, so collect has the same contents whatever the
        ' visibility flags.
        collect.Add(iC1st + 5)

        ' Okiabr'
        sGrid.Range(iRow, iC1st + 6, iRow, iC1st + 8).Merge()
        sGrid.Cell(iRow, iC1st + 6).Text = "Октябрь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 6).Text = "6 - 12"
            sGrid.Cell(iR2nd, iC1st + 7).Text = "13 - 19"
            sGrid.Cell(iR2nd, iC1st + 8).Text = "20 - 26"

            sGrid.Range(iRow, iC1st + 9, iR2nd, iC1st + 9).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 9).Text = "27 - 2"
        End If

        collect.Add(iC1st + 9)

        ' Nahabra
        sGrid.Range(iRow, iC1st + 10, iRow, iC1st + 13).Merge()
        sGrid.Cell(iRow, iC1st + 10).Text = "Ноябрь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 10).Text = "3 - 9"
            sGrid.Cell(iR2nd, iC1st + 11).Text = "10 - 16"
            sGrid.Cell(iR2nd, iC1st + 12).Text = "17 - 23"
            sGrid.Cell(iR2nd, iC1st + 13).Text = "24 - 30"
        End If

        ' November ends on a full week, so the boundary recorded is its own last week column
        ' rather than a straddling column; May below does the same.
        collect.Add(iC1st + 13)

        ' Śniežań
        sGrid.Range(iRow, iC1st + 14, iRow, iC1st + 17).Merge()
        sGrid.Cell(iRow, iC1st + 14).Text = "Декабрь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 14).Text = "1 - 7"
            sGrid.Cell(iR2nd, iC1st + 15).Text = "8 - 14"
            sGrid.Cell(iR2nd, iC1st + 16).Text = "15 - 21"
            sGrid.Cell(iR2nd, iC1st + 17).Text = "22 - 28"

            sGrid.Range(iRow, iC1st + 18, iR2nd, iC1st + 18).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 18).Text = "29 - 4"
        End If

        collect.Add(iC1st + 18)

        ' Studzień
        sGrid.Range(iRow, iC1st + 19, iRow, iC1st + 21).Merge()
        sGrid.Cell(iRow, iC1st + 19).Text = "Январь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 19).Text = "5 - 11"
            sGrid.Cell(iR2nd, iC1st + 20).Text = "12 - 18"
            sGrid.Cell(iR2nd, iC1st + 21).Text = "19 - 25"

            sGrid.Range(iRow, iC1st + 22, iR2nd, iC1st + 22).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 22).Text = "26 - 1"
        End If

        collect.Add(iC1st + 22)

        ' Luty
        sGrid.Range(iRow, iC1st + 23, iRow, iC1st + 25).Merge()
        sGrid.Cell(iRow, iC1st + 23).Text = "Февраль"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 23).Text = "2 - 8"
            sGrid.Cell(iR2nd, iC1st + 24).Text = "9 - 15"
            sGrid.Cell(iR2nd, iC1st + 25).Text = "16 - 22"

            sGrid.Range(iRow, iC1st + 26, iR2nd, iC1st + 26).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 26).Text = "23 - 1"
        End If

        collect.Add(iC1st + 26)

        ' Sakavik
        sGrid.Range(iRow, iC1st + 27, iRow, iC1st + 30).Merge()
        sGrid.Cell(iRow, iC1st + 27).Text = "Март"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 27).Text = "2 - 8"
            sGrid.Cell(iR2nd, iC1st + 28).Text = "9 - 15"
            sGrid.Cell(iR2nd, iC1st + 29).Text = "16 - 22"
            sGrid.Cell(iR2nd, iC1st + 30).Text = "23 - 29"

            sGrid.Range(iRow, iC1st + 31, iR2nd, iC1st + 31).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 31).Text = "30 - 5"
        End If

        collect.Add(iC1st + 31)

        sGrid.Range(iRow, iC1st + 32, iRow, iC1st + 34).Merge()
        sGrid.Cell(iRow, iC1st + 32).Text = "Апрель"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 32).Text = "6 - 12"
            sGrid.Cell(iR2nd, iC1st + 33).Text = "13 - 19"
            sGrid.Cell(iR2nd, iC1st + 34).Text = "20 - 26"

            sGrid.Range(iRow, iC1st + 35, iR2nd, iC1st + 35).Merge()                 'SaesTKF4
            sGrid.Cell(iRow, iC1st + 35).Text = "27 - 3"
        End If

        collect.Add(iC1st + 35)

        sGrid.Range(iRow, iC1st + 36, iRow, iC1st + 39).Merge()
        sGrid.Cell(iRow, iC1st + 36).Text = "Май"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 36).Text = "4 - 10"
            sGrid.Cell(iR2nd, iC1st + 37).Text = "11 - 17"
            sGrid.Cell(iR2nd, iC1st + 38).Text = "18 - 24"
            sGrid.Cell(iR2nd, iC1st + 39).Text = "25 - 31"
        End If

        collect.Add(iC1st + 39)

        sGrid.Range(iRow, iC1st + 40, iRow, iC1st + 43).Merge()
        sGrid.Cell(iRow, iC1st + 40).Text = "Июнь"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 40).Text = "1 - 7"
            sGrid.Cell(iR2nd, iC1st + 41).Text = "8 - 14"
            sGrid.Cell(iR2nd, iC1st + 42).Text = "15 - 21"
            sGrid.Cell(iR2nd, iC1st + 43).Text = "22 - 28"

            sGrid.Range(iRow, iC1st + 44, iR2nd, iC1st + 44).Merge()                 ' SaesTNA4
            sGrid.Cell(iRow, iC1st + 44).Text = "29 - 5"
        End If

        collect.Add(iC1st + 44)

        sGrid.Range(iRow, iC1st + 45, iRow, iC1st + 47).Merge()
        sGrid.Cell(iRow, iC1st + 45).Text = "Июль"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 45).Text = "6 - 12"
            sGrid.Cell(iR2nd, iC1st + 46).Text = "13 - 19"
            sGrid.Cell(iR2nd, iC1st + 47).Text = "20 - 26"

            sGrid.Range(iRow, iC1st + 48, iR2nd, iC1st + 48).Merge()                 'SaesTNA4
            sGrid.Cell(iRow, iC1st + 48).Text = "27 -2"
        End If
        collect.Add(iC1st + 48)

        sGrid.Range(iRow, iC1st + 49, iRow, iC1st + 52).Merge()
        sGrid.Cell(iRow, iC1st + 49).Text = "Август"
        If myGYP.VisibleDate Then
            sGrid.Cell(iR2nd, iC1st + 49).Text = "3 - 9"
            sGrid.Cell(iR2nd, iC1st + 50).Text = "10 - 16"
            sGrid.Cell(iR2nd, iC1st + 51).Text = "17 - 23"
            sGrid.Cell(iR2nd, iC1st + 52).Text = "24 - 31"
        End If
        ' Each course block is one thin spacer row plus CountD data rows. For example, CountD = 3
        ' gives cstC = 4, so the grid grows by 4 rows per course. Rows +1 to +3 are then merged in
        ' each column.
        Dim cstC = CountD + 1 ' число строк в одном курсе

        Dim iiiRow As Integer
        Dim iiiCol As Integer

        ' вставляем строки под каждый курс
        For c As Integer = 0 To CountC
            sGrid.Rows += cstC
            ' StartCourseRow gives the block's spacer row without the header offset, so deltaR is
            ' added afterwards.
            iiiRow = StartCourseRow(c) 'строка заголовка курса (обычно 3)
            iiiRow = iiiRow + deltaR
            sGrid.Row(iiiRow).Height = 2
            sGrid.Range(iiiRow, 1, iiiRow, 52).Borders(EdgeEnum.BottomEdge) = LineStyleEnum.None 'удаляем
            'глухую линию у строки промежутка между строками табл
            sGrid.Range(iiiRow + 1, 0, iiiRow + cstC - 1, 0).Merge()
            sGrid.Cell(iiiRow + 1, 0).Text = CStr(c)

            ' Each week column is merged over the course's data rows into a single grey cell, one
            ' per course per week.
            For iiiCol = 1 To 52
                Dim fgR As FlexCell.Range = sGrid.Range(iiiRow + 1, iiiCol, iiiRow + cstC - 1, iiiCol)
                fgR.Merge()
                fgR.BackColor = cLightGray
            Next
        Next

        ' Only the print grid gets explicit thin borders on every cell. If the month or date row
        ' is hidden, the bottom edge of those two header rows is removed.
        If grid.Name = fGridPrint.Name Then
            sGrid.Range(iRow, 0, sGrid.Rows - 1, sGrid.Cols - 1).Borders(EdgeEnum.AllEdges) = LineStyleEnum.Thin
            sGrid.Range(iRow, 0, sGrid.Rows - 1, sGrid.Cols - 1).Borders(EdgeEnum.InsideEdges) = LineStyleEnum.Thin
            If Not myGYP.VisibleMonth Or Not myGYP.VisibleDate Then
                sGrid.Range(iRow, 0, iR2nd, sGrid.Cols - 1).Borders(EdgeEnum.BottomEdge) = LineStyleEnum.None
            End If
        End If

        ' Data is filled only on request; the constructor and Rebuild both pass False.
        If fill Then
            FillData()
        End If
        AddHandler_Grid(grid, strRemHnd)
        sGrid = Nothing

    End Sub

#End Region

#Region "Print Options"
    ''' <summary>
    ''' Starts at -1.
    ''' </summary>
    Private ext_print_row As Integer = -1
#End Region

#Region "Dispose"
    ''' <summary>
    ''' Only drops references, so the model, designer and grids can be released; Dispose is not
    ''' called on any grid. The on-screen grids come from the parent form.
    ''' </summary>
    Public Sub Dispose()
        myGYP = Nothing
        PDes = Nothing
        fGrid = Nothing
        fGridSession = Nothing
        fGridPivotTbl = Nothing
        fGridPrint = Nothing
        fFxGridErrorList = Nothing
        ftsButton = Nothing
        Symbols = Nothing


    End Sub
#End Region

End Class
