' Keeps a per-course grid of a curriculum plan in step with its dataset, and prints or exports the
' grid one course at a time. Edits in the grid go through fGrid_CellChange into split rows of
' ПланыРазбиения. The handler either updates the row whose code sits in the cell tag or attaches a
' new row to matching ПланыНовыеЧасы hours. SetCourseNum switches the grid to one course by
' relabelling headers and hiding the rows of other courses. Print walks a list of courses through
' SetCourseNum, and the grid is drawn in black and white while flagPrinting is set. The CellChange
' handler is detached and reattached through a GUID token kept in Upd_GUID, so only the outermost
' caller restores it.
Imports FlexCell
Imports System.Drawing
Imports SOLBEFEN
Partial Public Class CGDPlanCourse

    'Номера строк для учета часов объема подготовки и часов элективных курсов
    Private Sub fGrid_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles fGrid.CellChange
        ' Writes the department, student count, group count and teacher from the edited row back
        ' to the dataset. The handler is detached first so that grid changes made here do not
        ' re-enter it.
        With fGrid
            .AutoRedraw = False
            Dim AGUID As String = RemoveHandler_Grid()

            Dim iRab As Integer = 0
            ' Period number from the column: with ClI_nCount = 10 and ClI_nFPrep = 4, column 27
            ' gives (23 \ 10) + 1 = 3. Integer division truncates toward zero, so the result is 0
            ' only for columns at least ClI_nCount left of ClI_nFPrep, and those edits skip all
            ' the work below.
            Dim NumImestr As Integer = (e.Col - ClI_nFPrep) \ ClI_nCount + 1

            Dim fColPos As Integer
            Dim ColI As Integer
            If NumImestr <> 0 Then

                ' Part-time plans lay out their blocks by session and the others by semester;
                ' fColPos is the first column of the chosen block.
                If asZaoch Then
                    fColPos = FirstColToSes(NumImestr)
                Else
                    fColPos = FirstColToImestr(NumImestr)
                End If

                ColI = e.Col - fColPos - ClI_nFPrep
                ' Inside a block, the split columns come in groups of three: students, groups,
                ' teacher. ColI is the index of the group holding the edited cell, and every
                ' reference below goes back to the first column of that group.
                ColI = ColI \ 3

                Dim rUP_з As dsSOLBEFEN.ПланыРазбиенияRow
                ' A numeric tag on the students cell is the code of an existing ПланыРазбиения
                ' row, so that row is updated in place. Any non-numeric entry clears its field to
                ' DBNull.
                If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Tag) Then
                    rUP_з = myPlan.RUP.PlanDS.ПланыРазбиения.FindByКод(CInt(Int(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Tag)))

                    If IsNumeric(.Cell(e.Row, fColPos + ClI_nKaf).Text) Then
                        rUP_з("КодКафедры") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nKaf).Text)
                    Else
                        rUP_з("КодКафедры") = DBNull.Value
                    End If
                    If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text) Then
                        rUP_з("КоличествоСтудентов") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text)
                    Else
                        rUP_з("КоличествоСтудентов") = DBNull.Value
                    End If
                    If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text) Then
                        rUP_з("КоличествоГрупп") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text)
                    Else
                        rUP_з("КоличествоГрупп") = DBNull.Value
                    End If
                    rUP_з("Преподаватель") = .Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 2).Text
                Else
                    ' No split row is known yet, so the RUP row code and the work kind code stored
                    ' in the tag of the groups cell are used to find the matching hours.
                    Dim iRW As Integer = 0
                    If IsNumeric(.Cell(e.Row, ClIDRowH).Text) Then
                        iRW = CInt(Int(.Cell(e.Row, ClIDRowH).Text)) 'Код строки РУП
                    End If

                    If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Tag) Then
                        iRab = CInt(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Tag) 'Код вида работы в строке
                    End If

                    ' Selects hours of type 1 with a positive amount for this row, work kind and
                    ' course. Part-time plans match on session; the others require no session and
                    ' match on semester.
                    Dim rowTN() As dsSOLBEFEN.ПланыНовыеЧасыRow = _
                        DirectCast(myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & iRW & " and КодВидаРаботы=" & iRab & " and КодТипаЧасов=1 and IsNull(Курс,0)=" & numC & If(asZaoch, " and IsNull(Сессия,0)=" & NumImestr, " and IsNull(Сессия,0)=0 and IsNull(Семестр,0)=" & NumImestr) & " and IsNull(Количество,0)>0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    Dim isNotFind As Boolean = False
                    ' The first hours row that already has split rows gets its first split row
                    ' overwritten. isNotFind becomes True once this happens and ends the search.
                    For Each NewRow As dsSOLBEFEN.ПланыНовыеЧасыRow In rowTN
                        If NewRow.GetПланыРазбиенияRows().Length > 0 Then
                            Dim Razb() As dsSOLBEFEN.ПланыРазбиенияRow = NewRow.GetПланыРазбиенияRows()
                            If IsNumeric(.Cell(e.Row, fColPos + ClI_nKaf).Text) Then
                                Razb(0)("КодКафедры") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nKaf).Text)
                            Else
                                Razb(0)("КодКафедры") = DBNull.Value
                            End If
                            If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text) Then
                                Razb(0)("КоличествоСтудентов") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text)
                            Else
                                Razb(0)("КоличествоСтудентов") = DBNull.Value
                            End If
                            If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text) Then
                                Razb(0)("КоличествоГрупп") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text)
                            Else
                                Razb(0)("КоличествоГрупп") = DBNull.Value
                            End If
                            Razb(0)("Преподаватель") = .Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 2).Text
                            isNotFind = True
                            Exit For
                        End If
                    Next
                    ' When hours exist but none of them has a split row, a new split row is
                    ' attached to the first hours row. Fields whose text is not numeric are left
                    ' unset here rather than set to DBNull.
                    If Not isNotFind And rowTN.Length > 0 Then
                        rUP_з = myPlan.RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                        rUP_з.КодПланыНовыеЧасы = rowTN(0).Код

                        If IsNumeric(.Cell(e.Row, fColPos + ClI_nKaf).Text) Then rUP_з("КодКафедры") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nKaf).Text)
                        If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text) Then rUP_з("КоличествоСтудентов") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3)).Text)
                        If IsNumeric(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text) Then rUP_з("КоличествоГрупп") = Main.SetValueIsDBNull(.Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 1).Text)
                        rUP_з("Преподаватель") = .Cell(e.Row, fColPos + ClI_nFPrep + (ColI * 3) + 2).Text
                        myPlan.RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rUP_з)
                    End If
                End If

                ' The row height is refitted because the teacher text may wrap.
                .Row(e.Row).AutoFit()
                .AutoRedraw = True
                .Refresh()

                ' Reattaches the handler only if the token taken above was the outer one.
                AddHandler_Grid(AGUID)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Paints header rows 2, 5 and 6 white. While printing in black and white it shades every
    ''' non-white cell with BrashPrintSel; otherwise it marks cells of the three hour-limit rows
    ''' tagged "{&gt;54}" with a salmon box inset by 2 pixels.
    ''' </summary>
    Private Sub fGrid_OwnerDrawCell(Sender As Object, e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGrid.OwnerDrawCell
        If e.Col >= 1 Then
            If e.Row >= 2 And e.Row <= 6 And e.Row <> 3 And e.Row <> 4 Then
                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
            End If

            If flagPrinting And fGrid.PageSetup.BlackAndWhite Then
                If fGrid.Cell(e.Row, e.Col).BackColor <> Color.White Then
                    e.Graphics.FillRectangle(Constants.BrashPrintSel, e.Bounds)
                End If
            Else
                If e.Row = Rw3H54to Or e.Row = Rw3H54ex Or e.Row = Rw3H200Aud Then
                    Dim RectGr As Rectangle = e.Bounds
                    RectGr.Inflate(-2, -2)

                    If fGrid.Cell(e.Row, e.Col).Tag = "{>54}" Then
                        e.Graphics.FillRectangle(Brushes.Salmon, RectGr)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the CellChange handler and redrawing only for the token handed out by
    ''' RemoveHandler_Grid, then clears the token so that the next RemoveHandler_Grid call can take
    ''' it.
    ''' </summary>
    Public Sub AddHandler_Grid(ByVal sGUID As String)
        If Upd_GUID = sGUID Then
            fGrid.AutoRedraw = True
            fGrid.Refresh()
            AddHandler fGrid.CellChange, AddressOf fGrid_CellChange
            Upd_GUID = ""
        End If
    End Sub
    ''' <summary>
    ''' Detaches the handler and returns a fresh GUID only when no other caller holds one. A nested
    ''' call gets "" instead, and its later AddHandler_Grid call does nothing while the outer token
    ''' is held, so only the outermost caller reattaches.
    ''' </summary>
    Public Function RemoveHandler_Grid() As String
        If Upd_GUID = "" Then
            RemoveHandler fGrid.CellChange, AddressOf fGrid_CellChange
            fGrid.AutoRedraw = False
            Upd_GUID = System.Guid.NewGuid.ToString
            Return Upd_GUID
        End If
        Return ""
    End Function

    Public Sub SetCourseNum(ByVal num As Integer)
        ' The course number is clamped to 1..CountC, so 0 becomes 1 and a value above the plan's
        ' course count becomes the last course.
        If num < 1 Then num = 1
        If num > myPlan.CountC Then num = myPlan.CountC
        numC = num

        With fGrid
            Dim AGUID As String = RemoveHandler_Grid()


            ' Прячем строки, не входящие в курс
            Dim ds As dsSOLBEFEN.ПланыСтрокиRow()
            Dim i As Integer
            Dim flagVis As Boolean
            If Not myPlan.RUP.asAspFGT2022 Then
                Dim FilterSW As String = ""
                ' Dispersed practices (object type 3) of the active or main educational program,
                ' ordered by discipline code. Only their hours decide the section title.
                ds = DirectCast(myPlan.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and РассредПрактика=true and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and Дисциплина<>''", "ДисциплинаКод"), dsSOLBEFEN.ПланыСтрокиRow())
                ' - Дисциплины (модули)
                .Cell(RwDiscPlan, ClNum).Text = "ДИСЦИПЛИНЫ (МОДУЛИ)"
                If ds.Length > 0 Then
                    FilterSW = ""
                    For Each dsRows In ds
                        ' Builds an OR filter from the practice codes; for example, codes 5 and 9
                        ' give "(КодОбъекта=5 or КодОбъекта=9)".
                        FilterSW &= If(FilterSW = "", "(", " or ") & "КодОбъекта=" & dsRows.Код
                    Next
                    If FilterSW <> "" Then
                        FilterSW &= ")"
                    End If
                    ' The section is renamed only if one of those practices has positive hours of
                    ' type 1 in this course.
                    If myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select(FilterSW & " and Курс=" & numC & " and КодТипаЧасов=1 and IsNull(Количество,0)>0").Length > 0 Then
                        .Cell(RwDiscPlan, ClNum).Text = "ДИСЦИПЛИНЫ (МОДУЛИ) И РАССРЕД. ПРАКТИКИ"
                        .Cell(RwDiscPlan, ClNum).WrapText = True
                    End If
                End If
                .Row(RwDiscPlan).AutoFit()
            End If

            ' AndAlso binds tighter than OrElse, so the column reads "Курсы" for part-time plans
            ' with one period per course and for OZF plans with sessions.
            .Cell(2, ClSemIz).Text = If(myPlan.RUP.ZaochF AndAlso CountI = 1 OrElse myPlan.RUP.OZF AndAlso CountS > 0, "Курсы", myPlan.RUP.Settings.PeriodName)
            If asZaoch Then
                For i = 1 To CountS
                    ' Имена сессий
                    .Cell(2, FirstColToSes(i)).Text = myPlan.RUP.NameSession(numC, i, False)
                Next
            Else
                ' Semester numbers run across courses: course 2 with two semesters labels its
                ' columns 3 and 4, from (2 - 1) * 2 + i.
                For i = 1 To CountI
                    ' Имена семестров
                    .Cell(2, FirstColToImestr(i)).Text = myPlan.RUP.Settings.PeriodName & " " & Main.GetStrImestrNum((numC - 1) * CountI + i)
                Next
            End If
            Dim ib As Integer = 0

            If Not myPlan.RUP.asAspFGT2022 Then
                For i = RwDiscPlan + 1 To RwPrPlan - 1
                    ' A row is shown when its course column equals the selected course or is
                    ' negative, and a negative value keeps the row in every course. Only rows with
                    ' a positive course get a running number in ClNum.
                    flagVis = .Cell(i, ClsvCourse).IntegerValue = numC Or .Cell(i, ClsvCourse).IntegerValue < 0
                    If .Row(i).Visible <> flagVis Then .Row(i).Visible = flagVis
                    If flagVis And .Cell(i, ClsvCourse).IntegerValue > 0 Then
                        ib += 1
                        .Cell(i, ClNum).Text = ib
                        UnLockForMINOTIX(i)
                    End If
                Next
            Else
                ' With asAspFGT2022, rows are grouped in blocks listed in lstRwBlocks. Each block
                ' runs from the row after its header to the row before the next header, and the
                ' last block ends at RwControls - 2. Numbering continues across blocks.
                For istr = 0 To lstRwBlocks.Count - 1
                    For i = lstRwBlocks(istr) + 1 To If(istr < lstRwBlocks.Count - 1, lstRwBlocks(istr + 1) - 1, RwControls - 2)
                        flagVis = .Cell(i, ClsvCourse).IntegerValue = numC Or .Cell(i, ClsvCourse).IntegerValue < 0
                        If .Row(i).Visible <> flagVis Then .Row(i).Visible = flagVis
                        If flagVis And .Cell(i, ClsvCourse).IntegerValue > 0 Then
                            ib += 1
                            .Cell(i, ClNum).Text = ib
                            UnLockForMINOTIX(i)
                        End If
                    Next
                Next
            End If

            ' - Учебные и производственные практики
            If Not myPlan.RUP.asAspFGT2022 Then
                ' Practice rows and final-attestation rows also need flagVisPrItemsRow and have no
                ' shared negative course. UnLockForMINOTIX runs on them whether or not they are
                ' shown.
                For i = RwPr_C_Plan To RwPr_C_PlanEnd
                    flagVis = .Cell(i, ClsvCourse).IntegerValue = numC And flagVisPrItemsRow
                    If .Row(i).Visible <> flagVis Then .Row(i).Visible = flagVis
                    UnLockForMINOTIX(i)
                Next
                'Iтоговая аттестация
                For i = RwIGAGr + 1 To RwControls - 2
                    flagVis = .Cell(i, ClsvCourse).IntegerValue = numC And flagVisPrItemsRow
                    If .Row(i).Visible <> flagVis Then .Row(i).Visible = flagVis
                    UnLockForMINOTIX(i)
                Next
            End If

            FillFooter()

            .Visible = True
            ' A plan with one term per year and no sessions always uses the short view unless
            ' flagForMINOTIX is set.
            If CountI = 1 And CountS = 0 And Not myPlan.RUP.flagForMINOTIX Then
                ShowMode(False)
            Else
                ShowMode(isFullView)
            End If

            ' Inside Print this token is "", so the handler stays detached until Print itself
            ' finishes.
            AddHandler_Grid(AGUID)
        End With

    End Sub

    ''' <summary>
    ''' Открытие ячеек выбора видов часов при применении РУП для ELLETIA
    ''' </summary>
    ''' <param name="r">номер строки</param>  
    Private Sub UnLockForMINOTIX(r As Integer)
        ' Unlocks the split columns of each session or semester block in which the row has a
        ' positive ZET value. Cells are only unlocked here and never relocked.
        If myPlan.RUP.flagForMINOTIX Then
            Dim ivsC As Integer = If(asZaoch, CountS, CountI)
            For j As Integer = 1 To ivsC
                Dim fColPos As Integer = If(asZaoch, FirstColToSes(j), FirstColToImestr(j))
                For k As Integer = fColPos + ClI_nFPrep To fColPos + ClI_nLPrep
                    If fGrid.Cell(r, fColPos + ClI_nZET).IntegerValue > 0 Then
                        fGrid.Cell(r, k).Locked = False
                    End If
                Next
            Next
        End If
    End Sub

    Public Sub SetIntValueInCell(ByVal cell As Cell, ByVal iVal As Integer)
        ' Zero is shown as an empty cell.
        cell.Text = If(iVal <> 0, iVal, "")
    End Sub

    Public Sub SetDblValueInCell(ByVal cell As Cell, ByVal iVal As Single)
        ' Rounds to two decimals through CInt; for example, 2.456 becomes 246 / 100 = 2.46. Values
        ' under 0.005 round to 0 and show as an empty cell.
        iVal = CInt(iVal * 100) / 100
        cell.Text = If(iVal <> 0, iVal, "")
    End Sub

    ''' <summary>
    ''' Устанавливает строку, содержащую процент от iValDt в iVal
    ''' </summary>
    Public Sub SetPersentVInCell(ByVal cell As Cell, ByVal iVal As Single, ByVal ivalDt As Single)
        ' A zero base gives "0%" instead of dividing by zero. Otherwise CInt rounds halves to
        ' even, so 3 of 8 gives 37.5 and shows "38%".
        If ivalDt = 0 Then
            cell.Text = "0%"
        Else
            cell.Text = CInt(iVal / ivalDt * 100) & "%"
        End If
    End Sub

    ''' <summary>
    ''' Prints, previews or exports each selected course in turn, switching the grid to that course
    ''' first and restoring the previously shown course afterwards.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim numtr As Integer = 0
        ' Print holds the handler token for its whole run, so the SetCourseNum calls below leave
        ' the CellChange handler detached.
        Dim AGUID As String = RemoveHandler_Grid()
        Dim lstForPrint As List(Of Integer) = Nothing
        ' Courses_Mode 1 prints the saved course list, 2 prints every course not hidden in
        ' settings, and any other value prints every course from 1 to CountC.
        If myPlanMod.RUP.Settings.Print.Courses_Mode = 1 Then
            lstForPrint = myPlanMod.RUP.Settings.Print.Courses_List
        Else
            If myPlanMod.RUP.Settings.Print.Courses_Mode = 2 Then
                lstForPrint = New List(Of Integer)
                For ik As Integer = 1 To myPlanMod.CountC
                    If Not myPlanMod.RUP.Settings.HideCourse(ik) Then lstForPrint.Add(ik)
                Next
            Else
                lstForPrint = New List(Of Integer)
                For ik As Integer = 1 To myPlanMod.CountC
                    lstForPrint.Add(ik)
                Next
            End If
        End If

        Dim OldCourse As Integer = numC
        ' Retry loop: the first exception calls FillData and restarts printing from the first
        ' course of the list. A second exception reports the course and gives up. Both paths
        ' return to the course shown before printing.
        Do
            Try
                ' flagPrinting makes fGrid_OwnerDrawCell shade coloured cells for black-and-white
                ' pages.
                flagPrinting = True
                Dim widthReq As Integer = fGrid.Width
                Dim ic As Integer
                For Each ic In lstForPrint
                    SetCourseNum(ic)

                    fGrid.Range(0, 0, fGrid.Rows - 1, ClNameToo).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                    fGrid.Range(0, 0, fGrid.Rows - 1, ClNameToo).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                    fGrid.Range(0, 0, fGrid.Rows - 1, fGrid.Cols - 1).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

                    Dim fg As FlexCell.Grid = fGrid

                    ' For exports, the grid is saved to sheetCrs.flx beside the target file and
                    ' reloaded into a separate grid, so deleting columns does not change the grid
                    ' on screen.
                    If CopyT <> 0 Then
                        fg = New FlexCell.Grid
                        fGrid.SaveFile(System.IO.Path.GetDirectoryName(fileSheetName) & "\sheetCrs.flx")
                        fg.OpenFile(System.IO.Path.GetDirectoryName(fileSheetName) & "\sheetCrs.flx")
                    End If

                    With fg
                        ' The default page setup is used until a preview has stored the user's
                        ' settings in PS. After that, every course and every later call copies PS.
                        If PS Is Nothing Then
                            With .PageSetup
                                .LeftHeaderFont = New Font("Arial", 9)
                                .Landscape = True
                                .PrintGridLines = False
                                .PrintFixedRow = True
                                .PrintFixedColumn = True
                                .BlackAndWhite = True
                                .TopMargin = 1.1
                                .BottomMargin = 0.8
                                .LeftMargin = 0.8
                                .RightMargin = 0.8
                                .HeaderMargin = 0.75
                                ' Zoom is 49 when the plan's TypeHours is 1, else 55.
                                .Zoom = If(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1, 49, 55)
                            End With
                        Else
                            Main.CopyPropObj(PS, .PageSetup)
                        End If
                        .PageSetup.LeftHeader = "КУРС " & ic & "     " & myPlan.RUP.RUPInfoForPrint(False, True)
                        ' When Courses_HideDateTime is set, the right header gets the current date
                        ' and time.
                        If myPlan.RUP.Settings.Print.Courses_HideDateTime Then .PageSetup.RightHeader = "Дата и время: " & Now.ToShortDateString & "  " & Now.ToShortTimeString
                        ' HideHeaderFooter keeps only the course label and clears every other
                        ' header and footer.
                        If myPlan.RUP.Settings.Print.HideHeaderFooter Then
                            .PageSetup.LeftHeader = "КУРС " & ic
                            .PageSetup.CenterHeader = ""
                            .PageSetup.RightHeader = ""
                            .PageSetup.LeftFooter = ""
                            .PageSetup.CenterFooter = ""
                            .PageSetup.RightFooter = ""
                        End If

                        If CopyT = 1 Then
                            Dim fz As Integer = fg.FrozenCols
                            fg.AutoRedraw = False
                            ' Hidden columns other than ClKafName are deleted from right to left,
                            ' so the indices still to be visited do not shift.
                            For i_c As Integer = fg.Cols - 1 To 0 Step -1
                                If i_c <> ClKafName AndAlso Not fg.Column(i_c).Visible Then
                                    fg.Column(i_c).Delete()

                                    If i_c <= fz Then
                                        fz -= 1
                                    End If
                                End If
                            Next
                            ' The course number is inserted after "sheetCourse" in the file name,
                            ' so a name ending in sheetCourse.xls becomes sheetCourse3.xls for
                            ' course 3.
                            .ExportToExcel(Main.CorPath(fileSheetName.Replace("sheetCourse", "sheetCourse" & ic.ToString)), True, True)
                        ElseIf CopyT = 2 Then
                            ' PDF export: the copy is first written as an .xls file with the same
                            ' name. It is then loaded into the spreadsheet control of frmSHeet,
                            ' laid out in landscape at one page width, and saved as PDF under the
                            ' original path. Hidden columns are not deleted in this mode.
                            Dim path = Main.CorPath(fileSheetName.Replace("sheetCourse", "sheetCourse" & ic.ToString))
                            Dim xlsFile = IO.Path.ChangeExtension(path, "xls")
                            .ExportToExcel(xlsFile, True, True)
                            Using frmS As New frmSHeet()
                            Dim spread As DevExpress.XtraSpreadsheet.SpreadsheetControl = frmS.SpreadsheetControl1
                            spread.LoadDocument(xlsFile)
                            spread.Document.Worksheets(0).ActiveView.Orientation = DevExpress.Spreadsheet.PageOrientation.Landscape
                            With spread.Document.Worksheets(0).ActiveView.Margins
                                .Left = 30
                                .Top = 60
                                .Right = 30
                                .Bottom = 30
                                .Header = 20
                            End With
                            With spread.Document.Worksheets(0).HeaderFooterOptions
                                ' The grid's header and footer are copied to the first page only.
                                .DifferentFirst = True
                                .FirstHeader.Left = fg.PageSetup.LeftHeader
                                .FirstHeader.Center = fg.PageSetup.CenterHeader
                                .FirstHeader.Right = fg.PageSetup.RightHeader
                                .FirstFooter.Left = fg.PageSetup.LeftFooter
                                .FirstFooter.Center = fg.PageSetup.CenterFooter
                                .FirstFooter.Right = fg.PageSetup.RightFooter
                            End With
                            spread.Document.Worksheets(0).PrintOptions.FitToPage = True
                            spread.Document.Worksheets(0).PrintOptions.FitToWidth = 1
                            spread.Document.Worksheets(0).Cells.Alignment.ShrinkToFit = True
                            spread.Document.Worksheets(0).Cells.NumberFormat = "@"
                            ' Visible columns after the seventh are autofitted but kept at least
                            ' 134 wide.
                            For iCol As Integer = 0 To spread.Document.Worksheets(0).Columns.LastUsedIndex
                                If iCol > 6 And spread.Document.Worksheets(0).Columns(iCol).Visible Then
                                    spread.Document.Worksheets(0).Columns(iCol).AutoFit()
                                    If spread.Document.Worksheets(0).Columns(iCol).Width < 134 Then
                                        spread.Document.Worksheets(0).Columns(iCol).Width = 134
                                    End If
                                End If
                            Next
                            spread.ExportToPdf(path)
                            End Using
                        ElseIf flagPreview Then
                            ' After a preview, the page setup is kept in PS so that the next
                            ' course prints with the same settings.
                            .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                            PS = .PageSetup
                        Else
                            .Print()
                        End If
                    End With
                Next
                SetCourseNum(OldCourse)

                flagPrinting = False
                Exit Do
            Catch ex As Exception
                If numtr = 0 Then
                    FillData()
                    numtr += 1
                Else
                    MsgBox("Не удалось напечатать Курс" & numC, MsgBoxStyle.Exclamation, "Ошибка печати")
                    flagPrinting = False
                    SetCourseNum(OldCourse)
                    Exit Do
                End If
            End Try
        Loop

        AddHandler_Grid(AGUID)
    End Sub

End Class
