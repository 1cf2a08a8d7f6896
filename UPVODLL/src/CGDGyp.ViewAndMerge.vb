' Switches the pivot grid between a detailed and a compact layout, merges, splits and fills
' schedule cells from the current selection in fGrid, and rebuilds the symbol toolbar and the
' views that depend on it when symbol codes change. Selection rows are turned into course blocks
' by FirstActiveCRow, LastActiveCRow and StartCourseRow. The tag of each selected column then
' yields the course, the Imestr and the week index that the myGYP call acts on. Merge and insert
' paths end in FillData, which repaints the main grid and then the session and pivot grids. Grid
' updates are wrapped in Remove/Add pairs that share a GUID token field, so only the outermost
' pair turns redraw off and back on, and for the session and pivot grids the CellChange handler as
' well.
Imports SOLBEFEN.dsSOLBEFEN
Imports FastReport
Imports FlexCell

Partial Public Class CGDGyp

    '---------------------------------------------------------------------
    '--------------------------------------------------------------------

    '=================================================
    '================================================

    Public Sub MaxView()
        ' Shows the detailed pivot layout. The token from RemoveHandler_PTGrid keeps redraw and
        ' CellChange off while columns change and is handed back at the end. With CountI above 1,
        ' each course spans subcolumns cl1..cl2-1 and a last column cl2. In both the upper block
        ' and the totals block, subcolumn cells become white and the last column gray.
        With fGridPivotTbl
            Dim SUpd_GUIDpt As String = RemoveHandler_PTGrid()
            If CountI > 1 Then
                .Row(RwPT_Imestr).Visible = True
                Dim cl2 As Integer
                Dim cl1 As Integer
                For k As Integer = 1 To Me.CountC
                    cl1 = FirstColToCourse(k)
                    cl2 = LasttColToCourse(k)
                    .Range(RwPT_First, cl1, RwPT_Edu - 1, cl2 - 1).BackColor = Drawing.Color.White
                    .Range(RwPT_First, cl2, RwPT_Edu - 1, cl2).BackColor = Drawing.Color.Gainsboro
                    .Range(RwPT_Itogo, cl1, RwPT_ItogoDays, cl2 - 1).BackColor = Drawing.Color.White
                    .Range(RwPT_Itogo, cl2, RwPT_ItogoDays, cl2).BackColor = Drawing.Color.Gainsboro
                    .Column(cl2).Width = 52
                    For i As Integer = cl1 To cl2 - 1
                        ' Subcolumns copy the visibility of the course's last column, so a course
                        ' whose last column is hidden stays fully hidden.
                        .Column(i).Visible = .Column(cl2).Visible
                    Next

                    VisEdu(cl1)
                Next k
            End If
            AddHandler_PTGrid(SUpd_GUIDpt)
        End With
    End Sub

    ''' <summary>
    ''' Compact counterpart of MaxView. It hides the RwPT_Imestr row and every subcolumn before cl2,
    ''' leaving one column 80 wide per course, and leaves cell colors unchanged. When CountI is 1 or
    ''' less it only suspends and restores.
    ''' </summary>
    Public Sub MinView()
        With fGridPivotTbl
            Dim SUpd_GUIDpt As String = RemoveHandler_PTGrid()
            If CountI > 1 Then
                .Row(RwPT_Imestr).Visible = False
                Dim cl2 As Integer
                Dim cl1 As Integer
                For k As Integer = 1 To Me.CountC
                    cl1 = FirstColToCourse(k)
                    cl2 = LasttColToCourse(k)
                    .Column(cl2).Width = 80
                    For i As Integer = cl1 To cl2 - 1
                        .Column(i).Visible = False
                    Next

                    VisEdu(cl1)
                Next k
            End If
            AddHandler_PTGrid(SUpd_GUIDpt)
        End With
    End Sub

    ''' <summary>
    ''' Sets visibility of each symbol's pivot row and the lock on its name cell. With flagVisible
    ''' False every found row is hidden and unlocked. Otherwise both flags are True only when some
    ''' ПланыГрафикиЯчейки row has that code with IsDist=true.
    ''' </summary>
    Public Sub DOView(ByVal flagVisible As Boolean)
        Dim bUpd_GUIDpt As String
        With fGridPivotTbl
            bUpd_GUIDpt = RemoveHandler_PTGrid()
            For Each TempSymbol As CSymbol In myGYP.SymbolsColl
                Dim indx As Integer = GetRowSymCode(TempSymbol.Code, True)
                If indx > 0 Then
                    ' CBool of the match count turns any nonzero count into True: 3 matching rows
                    ' give a visible row, 0 gives a hidden one.
                    .Row(indx).Visible = If(flagVisible = False, flagVisible, CBool(myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & TempSymbol.Code & " and IsDist=true").Length))
                    .Cell(indx, ClPT_LongName).Locked = If(flagVisible = False, flagVisible, CBool(myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & TempSymbol.Code & " and IsDist=true").Length))
                End If
            Next
            AddHandler_PTGrid(bUpd_GUIDpt)
        End With
    End Sub
    ''' <summary>
    ''' Passing 1 selects merging in CallMergeCells rather than splitting.
    ''' </summary>
    Public Sub MergeCells()
        CallMergeCells(1)
    End Sub

    ''' <summary>
    ''' Caps the split count at CountD, so a request for 8 with CountD 6 becomes 6. A value of 1
    ''' passes through and then merges instead of splitting.
    ''' </summary>
    Public Sub UnMergeCells(ByVal cntWE As Integer)
        If (cntWE > CountD) Then
            cntWE = CountD
        End If
        CallMergeCells(cntWE)
    End Sub

    ''' <summary>
    ''' Walks every course block touched by the selection and every selected column, taking the
    ''' target from the tag of the first row under the block start. Each cell has its own Try, so
    ''' one failure shows the exception text and the loop goes on. FillData repaints once at the
    ''' end.
    ''' </summary>
    Public Sub CallMergeCells(ByVal cntWE As Integer)
        Dim Cl As Integer
        Dim Course As Integer
        Dim Imestr As Integer
        Dim iWeek As Integer
        '----------------------------------------------------------------------------------------
        For Cr As Integer = FirstActiveCRow() To LastActiveCRow()
            Dim row As Integer = StartCourseRow(Cr)
            For Cl = fGrid.Selection.FirstCol To fGrid.Selection.LastCol
                Dim StrCnt As String = If(fGrid.Cell(row + 1, Cl) Is Nothing, Nothing, fGrid.Cell(row + 1, Cl).Tag)
                Course = GetCourseInTag(StrCnt)
                Imestr = GetIMestrInTag(StrCnt)
                iWeek = GetWeekIndexInTag(StrCnt)
                ' Course 0 is accepted, but a non-positive Imestr skips the column.
                If Course >= 0 And Imestr > 0 Then
                    Try
                        If cntWE = 1 Then
                            myGYP(Course)(Imestr)(iWeek).Merge()
                        Else
                            myGYP(Course)(Imestr)(iWeek).UnMerge(cntWE, True)
                        End If
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show("При работе с графиком произошла ошибка. Сообщите об этом разработчикам." & vbNewLine & ex.Message)
                    End Try
                End If
            Next Cl
        Next Cr
        '----------------------------------------------------------------------------------------
        FillData()
    End Sub

    ''' <summary>
    ''' Hides every toolbar item whose name matches tsbGYPSym*, then builds Symbols anew with one
    ''' CGD_Symbol per entry of myGYP.SymbolsColl. Each is paired with the form control and toolbar
    ''' key for its code. itm is Object, so Name and Visible are resolved late.
    ''' </summary>
    Public Sub ViewSymbols()
        '-------------------------------------------------------------------------------------------------------------------------------
        For Each itm As Object In PDes.Form.tsGYPmain.Items
            If itm.Name Like "tsbGYPSym*" Then itm.Visible = False
        Next
        Symbols = New Collection
        Dim Symbol As CGD_Symbol = Nothing
        For Each rub As CSymbol In myGYP.SymbolsColl
            Symbol = New CGD_Symbol(rub, PDes.Form(rub.Code, myGYP.EduForm), PDes.Form.tsbGYPSymKeys(rub.Code), Me)
            '===========================================
            Symbols.Add(Symbol)
            '===========================================
        Next
    End Sub

    ''' <summary>
    ''' Writes symbol code over the selected day range of each selected week column, one course
    ''' block at a time. Only the first block can start mid-week and only the last can end mid-week;
    ''' blocks between them get days 1..CountD of the week. vTypePr is reused as a local, so once it
    ''' is nonzero, from the caller or from the tdp scan, it stays for every later column and block.
    ''' </summary>
    Public Sub InsertSymbolInCells(ByVal code As Integer, Optional ByVal vTypePr As Integer = 0)
        Dim Cl As Integer
        Dim Course As Integer
        Dim Imestr As Integer
        Dim iWeek As Integer
        '----------------------------------------------------------------------------------------
        Dim frCr As Integer = FirstActiveCRow()
        Dim lsCr As Integer = LastActiveCRow()
        For Cr As Integer = frCr To lsCr
            Dim row As Integer = StartCourseRow(Cr)
            For Cl = fGrid.Selection.FirstCol To fGrid.Selection.LastCol
                ' In the new layout a tag on the first selected row wins; otherwise the tag comes
                ' from the first row under the block start, as in CallMergeCells.
                Dim StrCnt As String = If(CStr(fGrid.Cell(fGrid.Selection.FirstRow, Cl).Tag) <> "" And myGYP.RUP.IsNewGYP, fGrid.Cell(fGrid.Selection.FirstRow, Cl).Tag, If(fGrid.Cell(row + 1, Cl) Is Nothing, Nothing, fGrid.Cell(row + 1, Cl).Tag))
                ' If the tag is still empty in the new layout, the first tagged cell among the
                ' selected rows of this column is used.
                If myGYP.RUP.IsNewGYP AndAlso StrCnt = "" Then
                    For i As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                        If CStr(fGrid.Cell(i, Cl).Tag) <> "" Then
                            StrCnt = fGrid.Cell(i, Cl).Tag
                            Exit For
                        End If
                    Next
                End If
                '===============================================================================================
                'Проверим первую из строки на тип практики (если считываем из шаблона)
                If vTypePr = 0 Then
                    For r As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                        Dim st As String = Replace(fGrid.Cell(r, Cl).Text, "-", "")
                        ' Dashes are removed first, so text like tdp-P becomes tdpP and its fourth
                        ' character picks the type, here 7. Other letters leave vTypePr at 0 and
                        ' the scan goes on.
                        If Mid$(st, 1, 3) = "tdp" Then
                            Select Case Mid$(st, 4, 1)
                                Case "Y"
                                    vTypePr = 6
                                Case "P"
                                    vTypePr = 7
                                Case "N"
                                    vTypePr = 8
                                Case "S"
                                    vTypePr = 22
                                Case "R"
                                    vTypePr = 72
                                Case "D"
                                    vTypePr = 15
                                Case Else

                            End Select
                        End If
                        ' The integer is tested as a Boolean, so any nonzero type stops the scan
                        ' at the first marked row.
                        If vTypePr Then Exit For
                    Next
                End If
                '===============================================================================================


                Course = GetCourseInTag(StrCnt)
                Imestr = GetIMestrInTag(StrCnt)

                ' An untagged column ends the whole insert; cells already changed are still shown.
                If Course = 0 And Imestr = 0 Then
                    FillData()
                    Exit Sub
                End If
                iWeek = GetWeekIndexInTag(StrCnt)

                Dim frW As Integer = 1
                Dim lsW As Integer = myGYP(Course)(Imestr)(iWeek).CountD
                ' Rows per day slot: CountD 6 gives 1, 3 gives 2, 2 gives 3. CInt rounds halves to
                ' even, so CountD 4 gives 2 and CountD 5 gives 1.
                Dim stepW = CInt(6 / myGYP(Course)(Imestr)(iWeek).CountD)
                If Cr = frCr Then
                    ' First day is the ceiling of the row offset over stepW: offset 3 with stepW 2
                    ' gives 3\2 + 1 = 2. Offset 0, the block's start row, is raised to day 1.
                    frW = (((fGrid.Selection.FirstRow - row) \ stepW) + IIf(((fGrid.Selection.FirstRow - row) Mod stepW) > 0, 1, 0))
                    If frW = 0 Then frW = 1
                End If
                ' Last day is the floor instead: offset 5 with stepW 2 gives 2. A selection ending
                ' on the block's start row gives 0, and the guard below then skips the block.
                If Cr = lsCr Then lsW = (fGrid.Selection.LastRow - row) \ stepW

                If frW > 0 And lsW > 0 Then
                    myGYP(Course)(Imestr)(iWeek).SetSymbol(code, frW, lsW, vTypePr)
                End If
            Next
        Next
        FillData()
    End Sub

    Public Sub RepairPeriodGYP()
    End Sub

    ''' <summary>
    ''' Hides the current symbol controls, remaps activity codes in ПланыГрафикиЯчейки by plan
    ''' settings, then rebuilds the symbols and the views that depend on them. With OnlyGinGYP,
    ''' codes 7, 8 and 50 become 11. Without Settings.Military, codes 14 and 2 become 1. The remap
    ''' runs before NewSymbolsCollection and the refills that follow it.
    ''' </summary>
    Public Sub ChangeGYPSymbols()
        For Each rub As CSymbol In myGYP.SymbolsColl
            PDes.Form(rub.Code, myGYP.EduForm).Visible = False
        Next
        If myGYP.RUP.PlanParamRow.OnlyGinGYP Then
            For Each rw As ПланыГрафикиЯчейкиRow In myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & 7 & " or КодВидаДеятельности=" & 8 & " or КодВидаДеятельности=" & 50)
                rw.КодВидаДеятельности = 11
            Next
        End If
        If Not myGYP.RUP.Settings.Military Then
            For Each rw As ПланыГрафикиЯчейкиRow In myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & 14 & " OR КодВидаДеятельности=" & 2)
                rw.КодВидаДеятельности = 1
            Next
        End If
        myGYP.NewSymbolsCollection()

        ViewSymbols()
        FillCoursesWithUpdate()
        RunDesignerForPivotTable()
        FillPivotTable()
        FillErrorList()
    End Sub

    ''' <summary>
    ''' Maps the first selected row to a course block index. A fixed offset (9 in the new layout, 3
    ''' otherwise) is subtracted and each block is CountD + 1 rows: old layout, CountD 6, row 17
    ''' gives (17 - 3) \ 7 = 2.
    ''' </summary>
    Public Function FirstActiveCRow() As Integer
        Return (fGrid.Selection.FirstRow - If(myGYP.RUP.IsNewGYP, 9, 3)) \ (CountD + 1)
    End Function

    ''' <summary>
    ''' Same mapping for the last selected row. Integer division gives both ends of one block the
    ''' same index.
    ''' </summary>
    Public Function LastActiveCRow() As Integer
        Return (fGrid.Selection.LastRow - If(myGYP.RUP.IsNewGYP, 9, 3)) \ (CountD + 1)
    End Function

    ''' <summary>
    ''' Wraps a week index one step outside 1..52 into the neighbouring course: 53 becomes week 1 of
    ''' Course + 1, and 0 becomes week 52 of Course - 1. Only one wrap is applied, so 105 becomes
    ''' 53.
    ''' </summary>
    Private Sub NaturalWeekCl(ByRef Cl As Integer, ByRef Course As Integer)
        If Cl > 52 Then
            Cl -= 52
            Course += 1
        Else
            If Cl < 1 Then
                Cl = 52 + Cl
                Course -= 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resumes drawing only when the token matches the one RemoveHandler_Grid issued, then clears
    ''' Upd_GUID so a new pair can start. The grid argument is not compared, so one token serves
    ''' every grid passed in.
    ''' </summary>
    Public Sub AddHandler_Grid(ByVal grid As Grid, ByVal sGUID As String)
        If Upd_GUID = sGUID Then
            grid.AutoRedraw = True
            grid.Refresh()
            Upd_GUID = ""
        End If
    End Sub

    ''' <summary>
    ''' Only the outermost suspend gets a new token. A nested call gets an empty string, and its
    ''' matching AddHandler_Grid does nothing while the outer token is active.
    ''' </summary>
    Public Function RemoveHandler_Grid(ByVal grid As Grid) As String
        If Upd_GUID = "" Then
            grid.AutoRedraw = False
            Upd_GUID = Guid.NewGuid.ToString
            Return Upd_GUID
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Session-grid counterpart that also reattaches CellChange. It shares Upd_GUIDpt with the
    ''' pivot pair, so while one of these two grids is suspended, a suspend of the other returns an
    ''' empty string and leaves that grid as it is.
    ''' </summary>
    Public Sub AddHandler_SesGrid(ByVal sGUID As String)
        If Upd_GUIDpt = sGUID Then
            fGridSession.AutoRedraw = True
            fGridSession.Refresh()
            AddHandler fGridSession.CellChange, AddressOf fGridSession_CellChange
            Upd_GUIDpt = ""
        End If
    End Sub

    Public Function RemoveHandler_SesGrid() As String
        If Upd_GUIDpt = "" Then
            ' The handler is detached before redraw is turned off, so changes made while suspended
            ' do not reach fGridSession_CellChange.
            RemoveHandler fGridSession.CellChange, AddressOf fGridSession_CellChange
            fGridSession.AutoRedraw = False
            Upd_GUIDpt = Guid.NewGuid.ToString
            Return Upd_GUIDpt
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Restores must come in reverse order of suspends. Once Upd_GUIDpt is cleared, an empty token
    ''' matches again and would attach the handler a second time.
    ''' </summary>
    Public Sub AddHandler_PTGrid(ByVal sGUID As String)
        If Upd_GUIDpt = sGUID Then
            fGridPivotTbl.AutoRedraw = True
            fGridPivotTbl.Refresh()
            AddHandler fGridPivotTbl.CellChange, AddressOf fGridPivotTbl_CellChange
            Upd_GUIDpt = ""
        End If
    End Sub

    Public Function RemoveHandler_PTGrid() As String
        If Upd_GUIDpt = "" Then
            RemoveHandler fGridPivotTbl.CellChange, AddressOf fGridPivotTbl_CellChange
            fGridPivotTbl.AutoRedraw = False
            Upd_GUIDpt = Guid.NewGuid.ToString
            Return Upd_GUIDpt
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Refills the main grid with redraw suspended, using FillActiveCourse for the new layout and
    ''' FillCourses otherwise. Only after redraw is back does it fill the session grid, for ZaochF
    ''' or OZF plans with CountS above 0, and then the pivot table.
    ''' </summary>
    Public Sub FillData()
        Dim grid = fGrid

        Dim bUpd_GUID = RemoveHandler_Grid(fGrid)

        If myGYP.RUP.IsNewGYP Then
            FillActiveCourse(fGrid, 0, 0, 0, 0, False)
        Else
            FillCourses(fGrid, 0, 0, 0)
        End If
        AddHandler_Grid(fGrid, bUpd_GUID)

        If myGYP.RUP.ZaochF OrElse myGYP.RUP.OZF Then
            If CountS > 0 Then FillSession()
        End If
        FillPivotTable()
    End Sub

    ''' <summary>
    ''' Same main-grid refill as FillData without the session and pivot steps; ChangeGYPSymbols
    ''' calls it and fills the pivot table itself afterwards.
    ''' </summary>
    Public Sub FillCoursesWithUpdate()
        Dim grid = fGrid

        Dim bUpd_GUID = RemoveHandler_Grid(fGrid)

        If myGYP.RUP.IsNewGYP Then
            FillActiveCourse(fGrid, 0, 0, 0, 0, False)
        Else
            FillCourses(fGrid, 0, 0, 0)
        End If
        AddHandler_Grid(fGrid, bUpd_GUID)

    End Sub

    ''' <summary>
    ''' Adds type to DifPrList, creating the list when the caller passed Nothing, under four
    ''' conditions. A ПланыСтроки row must have that ВидПрактики with РассредПрактика=true, and
    ''' PlanCWE_Diff for this course, imestr and nums must be positive. No HideElementGYP row may
    ''' hide the type for idCellGYP, and the type must not be listed already.
    ''' </summary>
    Private Sub AddDifPrIfNeed(ByRef DifPrList As List(Of Integer), ByVal type As Integer, ByVal course As CCourse, ByVal imestr As CImestr, ByVal nums As Integer, ByVal idCellGYP As Integer)
        If DifPrList Is Nothing Then DifPrList = New List(Of Integer)
        ' The first two tests are joined by And, so PlanCWE_Diff runs even when no plan row
        ' matches.
        If myGYP.RUP.PlanDS.ПланыСтроки.Select("ВидПрактики=" & type & " and РассредПрактика=true").Length > 0 And myGYP.RUP.ModulPlan.PlanCWE_Diff(type, course.Num, imestr.Num, nums, 0, False) > 0 _
                                                                                          AndAlso myGYP.RUP.PlanDS.HideElementGYP.Select("IdCellGYP=" & idCellGYP & " and IdTypePr=" & type).Length = 0 _
                                                                                          AndAlso Not DifPrList.Contains(type) Then
            DifPrList.Add(type)
        End If
    End Sub

End Class
