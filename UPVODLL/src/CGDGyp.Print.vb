' Builds the printable calendar study schedule in the shared grid fGridPrint, then previews,
' prints or exports it to Excel or PDF. Print resets the grid and detaches its event handlers. It
' lays out an optional personal header and the course blocks, using the per-course path when
' IsNewGYP is set and the all-courses path otherwise, and then adds the session table and pivot
' table. It applies page setup, restores the handlers and sends the grid to the chosen output.
' IsPrint is true while the grid is built, and PS caches a page setup taken after a preview.
' CorrectExcelPage reworks an exported worksheet's marker text into symbols and fills, and the
' small functions format fragments of the header text.
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Spreadsheet
Imports FlexCell
Imports SOLBEFEN.Global

Partial Public Class CGDGyp



    ''' <summary>
    ''' CopyT picks the output: 1 exports to Excel, 2 exports to PDF, and any other value previews
    ''' or prints, depending on flagPreview. fileSheetName is used only by the two export modes,
    ''' after passing through CorPath.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional fileSheetName As String = "")

        ' Shrinking the grid to one row and two columns discards the previous printout before the
        ' layout is rebuilt by appending rows.
        fGridPrint.Rows = 1
        fGridPrint.Cols = 2

        With fGridPrint
            Dim GroupIndexNumber0 As String = GetIndividualNumber()
            Dim PrintedPersonalGYPUP As Boolean = myGYP.RUP.Settings.Print.GYP_Personal
            ' A change in the personal-print setting drops the cached page setup, so the margins
            ' and zoom below are recomputed for the new mode.
            If PrintedPersonalGYP <> myGYP.RUP.Settings.Print.GYP_Personal Then
                PrintedPersonalGYP = myGYP.RUP.Settings.Print.GYP_Personal
                PS = Nothing
            End If

            ' Handlers stay detached while cells are filled in bulk; the returned value is handed
            ' back to AddHandler_Grid on both the print path and the skip path.
            Dim Cur_fGrid_Handler As String = RemoveHandler_Grid(fGridPrint)

            IsPrint = True

            RowsC_PrintGYPHeaderSize = 1
            If PrintedPersonalGYPUP Then
                RowsC_PrintGYPHeaderSize = 11
            End If


            ' The count is used as a Boolean in the next test: zero means false. So when only
            ' courses with a contingent are to be printed and none exist, nothing is built.
            Dim CountContCource As Integer = myGYP.RUP.PlanDS.ПланыКонтингент.Select(ContQuery).Length

            If (Not myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont) OrElse CountContCource Then

                Dim HeaderRowsC As Integer = 0

                If myGYP.RUP.IsNewGYP Then
                    If PrintedPersonalGYPUP Then

                        ' PrintGypHeader appends its rows to the grid. The header size then
                        ' becomes the row count, and HeaderRowsC keeps the last header row index
                        ' for UpdateRowHeigth.
                        PrintGypHeader()
                        RowsC_PrintGYPHeaderSize = .Rows
                        HeaderRowsC = .Rows - 1
                    End If

                    Dim curPrintedI As Integer = 0

                    ' The loop switches ActiveCourse for each printed course, so the user's course
                    ' is saved here and restored after the loop.
                    Dim SaveAC As Integer = myGYP.ActiveCourse
                    ' When all courses print, a row is inserted at index 0; row 0 is hidden after
                    ' the loop in either mode.
                    If Not myGYP.RUP.Settings.Print.GYP_PrintActiveCourse Then
                        .InsertRow(0, 1)
                    End If
                    For curi As Integer = 1 To CountC
                        If (Not myGYP.RUP.Settings.Print.GYP_PrintActiveCourse) OrElse curi = myGYP.ActiveCourse Then
                            If (Not myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont) OrElse HasContingent(curi) Then
                                ' A course is skipped as empty only when all three settings allow
                                ' it and no schedule cell for this plan and course has an activity
                                ' other than Пусто. Example: with 4 courses, all-courses printing,
                                ' HideEmptyCourses on and course 3 empty, courses 1, 2 and 4 print
                                ' as blocks 1 to 3.
                                If myGYP.RUP.Settings.Print.GYP_PrintActiveCourse OrElse Not myGYP.RUP.Settings.Print.GYP_HideEmptyCourses OrElse myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика=" & GetValueIsDBNull(myGYP.RUP.MyPlanRow("КодГрафика")) & " and Курс=" & curi & " and КодВидаДеятельности<>" & GYPSymbol.Пусто).Length Then
                                    myGYP.ActiveCourse = curi
                                    curPrintedI = curPrintedI + 1
                                    ' Each course block is laid out with a one-row header,
                                    ' whatever size the personal header set above.
                                    RowsC_PrintGYPHeaderSize = 1

                                    Dim StartRow As Integer = .Rows

                                    ' Each block is appended at the current end of the grid. The
                                    ' third argument is 0 only for the first printed block, and
                                    ' FillActiveCourse is told which block is first.
                                    RunDesignerNew(fGridPrint, RowsC_PrintGYPHeaderSize, If(curPrintedI = 1, 0, 1), False, StartRow)

                                    FillActiveCourse(fGridPrint, RowsC_PrintGYPHeaderSize, If(curPrintedI = 1, 0, 1), CopyT, StartRow, curPrintedI = 1)


                                    ' The block's first row becomes a white title strip merged
                                    ' across all data columns, with no side borders.
                                    Dim r1 As FlexCell.Range = .Range(StartRow, 1, StartRow, .Cols - 1)
                                    r1.BackColor = Color.White
                                    r1.MergeCells = True

                                    With .Cell(StartRow, 1)
                                        ' The title is left empty for a personal printout of a
                                        ' single course, meaning active-course-only or exactly one
                                        ' course with a contingent. Otherwise it gives the
                                        ' course's year span and, if enabled, the course number.
                                        .Text = If((myGYP.RUP.Settings.Print.GYP_PrintActiveCourse OrElse (myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont AndAlso CountContCource = 1)) AndAlso PrintedPersonalGYPUP, "", ("Календарный учебный график " & PrintYearByCourse(myGYP.ActiveCourse) & " г.") & If(myGYP.RUP.Settings.Print.GYP_PrintNumCourse, ", " & curi & " курс", ""))
                                        .FontUnderline = True
                                        .FontName = "Arial"
                                        .FontSize = 13.0F
                                        .Alignment = AlignmentEnum.CenterCenter

                                        .Border(EdgeEnum.Left) = LineStyleEnum.None
                                        .Border(EdgeEnum.Right) = LineStyleEnum.None
                                    End With
                                    .Row(StartRow).Height = 30
                                End If
                            End If
                        End If
                    Next
                    myGYP.ActiveCourse = SaveAC

                    .Row(0).Visible = False

                    If PrintedPersonalGYPUP Then
                        UpdateRowHeigth(fGridPrint, HeaderRowsC)

                        PrintGypLegend(CopyT)

                    End If

                    myGYP.RUP.needToUpdateGYP = True

                Else

                    If PrintedPersonalGYPUP Then

                        PrintGypHeader()
                        RowsC_PrintGYPHeaderSize = .Rows
                        HeaderRowsC = .Rows - 1

                    End If

                    ' The older layout designs and fills all courses in one pass rather than block
                    ' by block.
                    RunDesigner(fGridPrint, RowsC_PrintGYPHeaderSize)

                    FillCourses(fGridPrint, RowsC_PrintGYPHeaderSize, , CopyT)

                    If PrintedPersonalGYPUP Then
                        UpdateRowHeigth(fGridPrint, HeaderRowsC)

                        PrintGypLegend(CopyT)

                    Else
                        ' Without a personal header, all header rows are merged into one white
                        ' block, and the title goes in its last row.
                        Dim r1 As FlexCell.Range = .Range(0, 1, RowsC_PrintGYPHeaderSize - 1, .Cols - 1)
                        r1.BackColor = Color.White
                        r1.MergeCells = True

                        With .Cell(RowsC_PrintGYPHeaderSize - 1, 1)
                            .Text = "Календарный учебный график " & If(myGYP.RUP.IsNewGYP, DatePart(DateInterval.Year, myGYP.FirstDate(myGYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, DateAdd(DateInterval.Day, -1, myGYP.FirstDate(If(myGYP.ActiveImestr = CountI, myGYP.ActiveCourse + 1, myGYP.ActiveCourse), If(myGYP.ActiveImestr = CountI, 1, myGYP.ActiveImestr + 1)))) & " г.", "")
                            .FontUnderline = True
                            .FontName = "Arial"
                            .FontSize = 13.0F
                            .Alignment = AlignmentEnum.CenterCenter
                        End With
                        .Row(RowsC_PrintGYPHeaderSize - 1).Height = 30


                    End If
                End If


                ' Holds the number of rows the session table printed; the personal zoom rule below
                ' reads it.
                Dim RowsC_Contingent_Sessions As Integer = 0

                If myGYP.RUP.CountS > 0 And Not myGYP.RUP.Settings.Print.GYP_HideSesGr Then
                    RowsC_Contingent_Sessions = PrintGrid_SessionTable(GroupIndexNumber0)
                End If

                ' The pivot table is skipped when it is hidden or when a personal printout carries
                ' its legend; in that case the whole grid is painted white instead.
                If myGYP.RUP.Settings.Print.GYP_HideSvod OrElse (PrintedPersonalGYPUP AndAlso myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintLegend) Then
                    .Range(0, 0, .Rows - 1, .Cols - 1).BackColor = Color.White
                Else
                    PrintGrid_PivotTable()
                End If

                If PrintedPersonalGYPUP Then
                    PrintGypSoglInfo()
                End If
                ' A 1-wide column and a 1-high row are appended after all content; the
                ' empty-column scan below starts from this extra column.
                .Cols += 1
                .Column(.Cols - 1).Width = 1
                .Rows += 1
                .Row(.Rows - 1).Height = 1

                AddHandler_Grid(fGridPrint, Cur_fGrid_Handler)

                ' A page setup cached from an earlier preview is copied instead of recomputed, so
                ' adjustments made in the preview carry over to later prints.
                If PS Is Nothing Then
                    With .PageSetup

                        .LeftHeaderFont = New Font("Arial", 9.0F)

                        .Landscape = True
                        .PrintGridLines = False
                        .PrintFixedRow = True

                        ' Margins depend on the mode: 0.5 for a personal printout, otherwise 1.0
                        ' for the new format and 1.3 for the old one.
                        .TopMargin = If(PrintedPersonalGYPUP, 0.5, If(myGYP.RUP.IsNewGYP, 1.0, 1.3))
                        .BottomMargin = 0.5
                        .LeftMargin = 1.5
                        .RightMargin = 1.5
                        .HeaderMargin = 0.72
                        .BlackAndWhite = False

                        Dim Zm1 As Integer
                        Select Case CountD
                            Case Is <= 2
                                Zm1 = 82
                            Case 3
                                Zm1 = 78
                            Case Is >= 4
                                Zm1 = If(myGYP.RUP.IsNewGYP, 72, 70)
                        End Select

                        Dim Zm2 As Integer
                        Select Case CountI
                            Case Is <= 2
                                Zm2 = 82
                            Case 3
                                Zm2 = 65
                            Case 4
                                Zm2 = 50
                        End Select
                        ' The new format always uses the CountD-based zoom, while the old one
                        ' takes the smaller of the two. Example: CountD 3 and CountI 4 in the old
                        ' format give min(78, 50) = 50, reduced to 40 when countFillC exceeds 5.
                        .Zoom = If(Zm2 < Zm1 And Not myGYP.RUP.IsNewGYP, Zm2, Zm1)

                        If countFillC > 5 And Not myGYP.RUP.IsNewGYP Then
                            .Zoom -= 10
                        End If

                        If PrintedPersonalGYPUP Then

                            ' A personal printout replaces that zoom with 89 or 85. This drops to
                            ' 70 when the session rows exceed 4, and is set to 77 when fewer than
                            ' 7 empty columns are hidden at the right.
                            Dim ZM3 As Integer = If(myGYP.RUP.IsNewGYP, 89, 85)


                            If myGYP.RUP.CountS > 0 And Not myGYP.RUP.Settings.Print.GYP_HideSesGr Then
                                ' Adds one row per started 52 non-empty schedule cells with week
                                ' part 1. Example: 120 such cells add Ceiling(2.31) = 3 rows.
                                RowsC_Contingent_Sessions += Math.Ceiling(myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "НомерЧастиНедели = 1 AND КодВидаДеятельности <> " & GYPSymbol.Пусто) / 52)

                                If RowsC_Contingent_Sessions > 4 Then
                                    ZM3 = 70
                                Else
                                    Dim si As Integer = 0
                                    Dim ExitFor As Boolean = False
                                    ' Walks at most 20 columns from the right and hides each
                                    ' column whose cells are all blank. It stops at the first
                                    ' column with text, and si counts the columns hidden.
                                    For ci As Integer = fGridPrint.Cols - 1 To fGridPrint.Cols - 20 Step -1
                                        For ri As Integer = 0 To fGridPrint.Rows - 1
                                            If fGridPrint.Cell(ri, ci).Text <> "" Then
                                                ExitFor = True
                                                Exit For
                                            End If
                                        Next ri
                                        If ExitFor Then Exit For
                                        si += 1
                                        fGridPrint.Column(ci).Visible = False
                                    Next ci
                                    If si < 7 Then
                                        ZM3 = 77
                                    End If
                                End If
                            End If


                            .Zoom = ZM3
                        End If

                    End With
                Else

                    CopyPropObj(PS, .PageSetup)

                End If

                ' Plan details go into the left header only for a non-personal printout;
                ' HideHeaderFooter then blanks all six header and footer parts regardless.
                .PageSetup.LeftHeader = If((PrintedPersonalGYPUP), "", myGYP.RUP.RUPInfoForPrint(False))
                If myGYP.RUP.Settings.Print.HideHeaderFooter Then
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

                    ' The readable PDF route exports to an .xls next to the target and loads it
                    ' into a spreadsheet control on a frmSHeet form. It sets landscape, margins
                    ' and fit-to-one-page-width, with all cells formatted as text, then reworks
                    ' the markers with CorrectExcelPage and writes the PDF to the original path.
                    If Not myGYP.RUP.Settings.Print.GYP_ReadablePDF Then

                        .ExportToPDF(CorPath(fileSheetName))
                    Else


                        Dim f1 As String = CorPath(fileSheetName)
                        ' Only the extension of the path is changed; directory names stay as they are.
                        Dim f2 = IO.Path.ChangeExtension(f1, "xls")

                        .ExportToExcel(f2, True, True)

                        Dim f3 As New frmSHeet

                        With f3.SpreadsheetControl1
                            .LoadDocument(f2)
                            ' Chart services are registered on the loaded document before it is
                            ' exported.
                            .Document.AddService(GetType(DevExpress.XtraSpreadsheet.Services.Implementation.ChartControllerFactoryService), New DevExpress.XtraSpreadsheet.Services.Implementation.ChartControllerFactoryService())
                            .Document.AddService(GetType(DevExpress.XtraSpreadsheet.Services.Implementation.ChartImageService), New DevExpress.XtraSpreadsheet.Services.Implementation.ChartImageService())

                            .Document.Worksheets(0).ActiveView.Orientation = DevExpress.Spreadsheet.PageOrientation.Landscape
                            With .Document.Worksheets(0).ActiveView.Margins
                                .Left = 30.0F
                                .Top = 60.0F
                                .Right = 30.0F
                                .Bottom = 30.0F
                                .Header = 20.0F
                            End With
                            .Document.Worksheets(0).PrintOptions.FitToPage = True
                            .Document.Worksheets(0).PrintOptions.FitToWidth = 1
                            .Document.Worksheets(0).Cells.Alignment.ShrinkToFit = True
                            .Document.Worksheets(0).Cells.NumberFormat = "@"

                            .Options.Print.PrintPlaceholders = True

                            CorrectExcelPage(.Document.Worksheets(0), True)

                            .ExportToPdf(f1)
                        End With
                        f3.Dispose()


                    End If
                Else

                    If flagPreview Then
                        .PrintPreview(True, True, True)
                        ' The preview's page setup is kept in PS, and later calls copy it instead
                        ' of computing their own.
                        PS = .PageSetup
                    Else
                        .Print()
                    End If

                End If


                ' IsPrint is cleared here and on the skip path, so it is true only while a
                ' printout is being built and sent.
                IsPrint = False


            Else
                AddHandler_Grid(fGridPrint, Cur_fGrid_Handler)
                IsPrint = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reworks an exported worksheet: deletes column A, rotates range labels in the title row and
    ''' converts marker characters in cell text into symbols, fills and plain values. to_pdf picks
    ''' gradient and solid colours suited to PDF over pattern fills. A Nothing worksheet is ignored.
    ''' </summary>
    Public Sub CorrectExcelPage(sh As DevExpress.Spreadsheet.Worksheet, Optional to_pdf As Boolean = False)
        If sh Is Nothing Then Exit Sub

        ' Deleting column A shifts every column left by one, so every index below refers to the
        ' shifted layout.
        sh.Columns(0).Clear()
        sh.Columns(0).Delete()


        ' Stays 0 when no cell in column A contains "График сессий", and then the dot rule further
        ' down never applies, since no row index is below 0.
        Dim sessionsRow As Integer = 0
        For i As Integer = 0 To sh.Rows.LastUsedIndex Step 1
            If sh.Cells(i, 0).Value.ToString Like "*График сессий*" Then
                sessionsRow = i
                Exit For
            End If
        Next

        Dim TitleRow As Integer = -1

        ' Only when TypeGYP is null or 0: finds the first cell whose text is exactly "1 - 7" (the
        ' pattern has no wildcards). It then turns to 90 degrees each cell containing "-" in that
        ' row and the row above it; here r counts columns.
        If myGYP.RUP.PlanParamRow.IsTypeGYPNull OrElse myGYP.RUP.PlanParamRow.TypeGYP = 0 Then

            For r As Integer = 0 To sh.Rows.LastUsedIndex Step 1
                For c As Integer = 0 To sh.Columns.LastUsedIndex Step 1
                    If sh.Cells(r, c).Value.ToString Like "1 - 7" Then
                        TitleRow = r
                        Exit For
                    End If
                Next
                If TitleRow >= 0 Then
                    Exit For
                End If
            Next

            If TitleRow >= 0 Then

                For r As Integer = 0 To sh.Columns.LastUsedIndex Step 1
                    If sh.Cells(TitleRow, r).Value.ToString Like "*-*" Then
                        sh.Cells(TitleRow, r).Alignment.RotationAngle = 90
                    End If
                    If Not TitleRow - 1 < 0 Then
                        If sh.Cells(TitleRow - 1, r).Value.ToString Like "*-*" Then
                            sh.Cells(TitleRow - 1, r).Alignment.RotationAngle = 90
                        End If
                    End If

                Next
            End If


        End If

        For r As Integer = 0 To sh.Rows.LastUsedIndex Step 1
            For c As Integer = 0 To sh.Columns.LastUsedIndex Step 1

                Dim Sim As String = ""

                Dim CValue As String = sh.Cells(r, c).Value.ToString

                ' Boolean cell text is shown as "+" or "-".
                If CValue = "True" Then
                    sh.Cells(r, c).Value = "+"
                End If
                If CValue = "False" Then
                    sh.Cells(r, c).Value = "-"
                End If

                ' The letter tests are case-sensitive, so the lowercase "tdp" never matches them.
                ' Each matching letter appends one symbol, space-separated, and a missing symbol
                ' adds nothing. Example: "tdpYN" yields Symbol(4) and Symbol(18) joined by a
                ' space.
                If CValue.Contains("tdp") Then
                    If CValue.Contains("Y") Then Sim = Sim & If(Sim = "", "", " ") & myGYP.Symbol(4)?.Symbol
                    If CValue.Contains("-P") Or CValue.Contains("YP") Then Sim = Sim & If(Sim = "", "", " ") & myGYP.Symbol(5)?.Symbol
                    If CValue.Contains("N") Then Sim = Sim & If(Sim = "", "", " ") & myGYP.Symbol(18)?.Symbol
                    If CValue.Contains("R") Then Sim = Sim & If(Sim = "", "", " ") & myGYP.Symbol(45)?.Symbol
                    If CValue.Contains("S") Then Sim = Sim & If(Sim = "", "", " ") & myGYP.Symbol(43)?.Symbol

                    ' The value keeps only the marker characters #, ^ and ., in that order, so the
                    ' steps below see just those.
                    sh.Cells(r, c).Value = If(CValue.Contains("#"), "#", "") & If(CValue.Contains("^"), "^", "") & If(CValue.Contains("."), ".", "")
                    ' In PDF output a "." gets a peach-to-blue vertical gradient and other cells
                    ' get solid blue; Excel output gets a light diagonal pattern in blue.
                    If to_pdf Then
                        If CValue.Contains(".") Then
                            sh.Cells(r, c).Fill.FillType = DevExpress.Spreadsheet.FillType.Gradient
                            sh.Cells(r, c).Fill.Gradient.Degree = 90.0
                            sh.Cells(r, c).Fill.Gradient.Stops.Add(0.0, Color.PeachPuff)
                            sh.Cells(r, c).Fill.Gradient.Stops.Add(1.0, Color.PowderBlue)
                        Else
                            sh.Cells(r, c).Fill.BackgroundColor = Color.PowderBlue
                        End If
                    Else
                        sh.Cells(r, c).Fill.FillType = DevExpress.Spreadsheet.FillType.Solid
                        sh.Cells(r, c).Fill.PatternType = DevExpress.Spreadsheet.PatternType.LightUp
                        sh.Cells(r, c).Fill.PatternColor = Color.PowderBlue

                    End If

                End If
                ' Tests the text read before this pass; the caret is removed and the cell gets a
                ' peach background.
                If CValue.Contains("^") Then
                    sh.Cells(r, c).Value = CValue.Replace("^", "")
                    sh.Cells(r, c).Fill.BackgroundColor = Color.PeachPuff
                End If
                ' The value is read again because the steps above may have rewritten it.
                CValue = sh.Cells(r, c).Value.ToString
                ' "#" and "." are stripped; the cell becomes dark olive green in PDF output or a
                ' medium gray pattern in Excel output.
                If CValue.Contains("#") Then
                    sh.Cells(r, c).Value = CValue.Replace("#", "").Replace(".", "")
                    If to_pdf Then
                        sh.Cells(r, c).Fill.BackgroundColor = Color.DarkOliveGreen

                    Else
                        sh.Cells(r, c).Fill.FillType = DevExpress.Spreadsheet.FillType.Solid
                        sh.Cells(r, c).Fill.PatternType = DevExpress.Spreadsheet.PatternType.MediumGray
                    End If
                Else
                    ' Above the session table, values shorter than 10 characters that contain a
                    ' dot lose their dots and get a peach fill.
                    If r < sessionsRow Then
                        If CValue.Length < 10 AndAlso CValue.Contains(".") Then
                            sh.Cells(r, c).Value = CValue.Replace(".", "")
                            sh.Cells(r, c).Fill.BackgroundColor = Color.PeachPuff
                        End If
                    End If
                End If
                ' Symbol text is written last and replaces the marker value, drawn small and blue
                ' at top-left with wrapping. The size is 3 when the cell is unmerged and its
                ' current region has exactly 6 rows, otherwise 5.
                If Not Sim = "" Then
                    sh.Cells(r, c).Font.Color = Color.Blue
                    sh.Cells(r, c).Font.Size = IIf(sh.Cells(r, c).CurrentRegion.RowCount = 6 And Not sh.Cells(r, c).IsMerged, 3, 5)
                    sh.Cells(r, c).Alignment.Vertical = DevExpress.Spreadsheet.SpreadsheetVerticalAlignment.Top
                    sh.Cells(r, c).Alignment.Horizontal = DevExpress.Spreadsheet.SpreadsheetHorizontalAlignment.Left
                    sh.Cells(r, c).Alignment.WrapText = True

                    sh.Cells(r, c).Value = Sim
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Measures the height that text needs in a column of width w. It fills cell (1,1) of a
    ''' temporary grid with the font and text, auto-fits that row, returns its height and then
    ''' disposes the grid.
    ''' </summary>
    Private Function GetHeigthRow(ByVal w As Integer, ByVal text As String, ByVal font As Font)
        With New Grid
            .Rows = 2
            .Cols = 2
            .Column(1).Width = w
            .Cell(1, 1).Font = font
            .Cell(1, 1).Text = text
            .Row(1).AutoFit()

            GetHeigthRow = .Row(1).Height
            .Dispose()
        End With

    End Function

    ''' <summary>
    ''' Maps FormType 1, 2 or 3 to its study-form phrase with a leading space for concatenation. Any
    ''' other value, or the setting being off, gives an empty string.
    ''' </summary>
    Private Function PrintEduForm(ByVal PDes As CGD_RUP) As String
        PrintEduForm = If(PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintEduForm, If(PDes.RUP.Title.FormType = 1, " очной формы обучения", If(PDes.RUP.Title.FormType = 2, " заочной формы обучения", If(PDes.RUP.Title.FormType = 3, " очно-заочной формы обучения", ""))), "")
    End Function


    ''' <summary>
    ''' Returns " &lt;year&gt; года набора" when the start year is set and the header setting allows
    ''' it, else an empty string.
    ''' </summary>
    Private Function PrintYearBegin(ByVal PDes As CGD_RUP) As String
        PrintYearBegin = If((Not PDes.RUP.MyPlanRow.IsГодНачалаПодготовкиNull) AndAlso PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintYearBegin, " " & CStr(PDes.RUP.MyPlanRow.ГодНачалаПодготовки) & " года набора", "")
    End Function

    ''' <summary>
    ''' Gives "start-end" years for course c. A single-course DPO plan runs from its first term's
    ''' first date to its last term's last date. Otherwise the end is the day before the next
    ''' course's first term, or, for the last course, the day before its own last term begins.
    ''' Example: if the next course starts on 1 January, the end year is the year before.
    ''' </summary>
    Private Function PrintYearByCourse(ByVal c As Integer) As String
        PrintYearByCourse = If(myGYP.RUP.EduDPO AndAlso myGYP.RUP.CountC = 1, DatePart(DateInterval.Year, myGYP.FirstDate(c, 1)) & "-" & DatePart(DateInterval.Year, myGYP.LastDate(c, CountI)), DatePart(DateInterval.Year, myGYP.FirstDate(c, 1)) & "-" & DatePart(DateInterval.Year, DateAdd(DateInterval.Day, -1, myGYP.FirstDate(If(c < CountC, c + 1, c), If(c < CountC, 1, CountI)))))
    End Function

    ''' <summary>
    ''' Returns " на &lt;year&gt; учебный год" from the plan's academic year when it is set and the
    ''' header setting allows it, else an empty string.
    ''' </summary>
    Private Function PrintYearFromTitle(ByVal PDes As CGD_RUP) As String
        PrintYearFromTitle = If((Not PDes.RUP.MyPlanRow.IsУчебныйГодNull) AndAlso PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintCurrentYear, " на " & PDes.RUP.MyPlanRow("УчебныйГод").ToString & " учебный год", "")
    End Function


End Class
