' Builds and refreshes rows of a FlexCell pivot grid for the Asp3 layout, where each course c owns
' a three-column group starting at column 15 + (c - 1) * 3. CreateAndFill_MainBlockRowAsp3 writes
' one block row with credit and hour totals from myRUP.ModulPlan, and CreateAndFillHInWAsp3
' appends the weekly-load and exam summary rows whose indices are kept in Rw3* fields. Cells that
' break a rule get marker strings such as "{<>}", "{>54}" or "{>Max}" in their Tag, and
' fGrid_OwnerDrawCell paints tagged cells salmon. Edits to the norm columns are written back to
' the ПланыЦиклы row and the grid is refilled. RemoveHandler_Grid and AddHandler_Grid pause and
' resume the CellChange handler around programmatic edits, using a shared GUID token.
Imports SOLBEFEN


Imports FlexCell
Imports UPO
Imports ELTARIO.UPO
Imports ELTARIO.ModulLibrary
Imports System.Drawing


Partial Public Class CGDPivotTbl


    ''' <summary>
    ''' Places a 5-pixel white spacer row at index R, laid out with the same merges as a block row,
    ''' so the course groups line up visually.
    ''' </summary>
    Private Sub Create_NoneRowAsp3(ByVal R As Integer)
        With fGrid
            ' When R equals the row count, the spacer is appended at the end. Otherwise it is
            ' inserted in front of row R, which shifts that row and every row below it down by
            ' one.
            If .Rows = R Then
                .Rows += 1
            Else
                .InsertRow(R, 1)
            End If
            .Row(R).Visible = True
            .Row(R).Height = 5
            ' The range is unlocked first so that borders can be set and cells merged, and it is
            ' locked again at the end.
            With .Range(R, 1, R, .Cols - 1)
                .Locked = False
                .BackColor = Color.White
                .Borders(EdgeEnum.Around) = LineStyleEnum.No_line
                .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
            End With
            .Range(R, 2, R, 13).Merge()
            Dim n_c As Integer = myPlan.CountC
            Dim n_i As Integer = myPlan.CountI
            Dim nC As Integer
            ' The inner loop over n_i repeats the same merge. The result depends only on c: for c
            ' = 2, columns 18 to 20 are merged.
            For c As Integer = 1 To n_c
                For i As Integer = 1 To n_i
                    nC = 15 + (c - 1) * 3
                    .Range(R, nC, R, 15 + c * 3 - 1).Merge()
                Next
            Next
            .Range(R, 1, R, .Cols - 1).Locked = True
        End With
    End Sub

    ''' <summary>
    ''' Builds one block row at rFirst (unless onlyFill is set) and fills its totals. rFirst is
    ''' passed ByRef and is advanced by one at the end, so a caller can chain calls row after row.
    ''' When MyRow is Nothing, the row shows an aggregate selected by vTypeBlock, which must then be
    ''' 11, 12 or 1001, because every other branch reads MyRow("Код").
    ''' </summary>
    Private Sub CreateAndFill_MainBlockRowAsp3(ByRef rFirst As Integer, ByVal MyRow As DataRow, _
        ByVal vTypeBlock As Integer, _
        Optional ByVal onlyFill As Boolean = False, _
        Optional ByVal onlyZETNormFill As Boolean = False)
        With fGrid
            Dim rN As Integer = rFirst
            Dim clrD As Color
            Dim clrL As Color

            ' For OST above 3, or for aggregate rows, the colour follows the block type. Otherwise
            ' it follows the row's own СтарыйКод, passed through the same ColorDAsp3/ColorLAsp3
            ' mapping.
            If MyRow Is Nothing = True Or myRUP.OST > 3.0! Then
                clrD = ColorDAsp3(vTypeBlock)
                clrL = ColorLAsp3(vTypeBlock)
            Else
                clrD = ColorDAsp3(GetValueIsDBNull(MyRow("СтарыйКод")))
                clrL = ColorLAsp3(GetValueIsDBNull(MyRow("СтарыйКод")))
            End If

            If Not (onlyFill) Then
                ' Setting Rows to rN + 1 makes this row the last one and drops any rows that were
                ' below it.
                .Rows = rN + 1
                With .Range(rN, 1, rN, .Cols - 1)
                    .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                    .Locked = True
                End With
                .Cell(rN, 0).BackColor = clrD
                If MyRow Is Nothing = False Then
                    .Cell(rN, 0).Text = CStr(MyRow("Идентификатор"))
                    .Cell(rN, 1).Text = CStr(MyRow("Цикл"))
                    ' The block's Код is stored in the column 1 Tag. fGrid_CellChange reads it
                    ' back to find the DataRow to update.
                    .Cell(rN, 1).Tag = CStr(MyRow("Код"))
                    .Cell(rN, 1).WrapText = True
                    ' For these old codes, the title cell takes the dark shade. Every other code
                    ' takes the light shade.
                    Select Case GetValueIsDBNull(MyRow("СтарыйКод"))
                        Case 20, 21, 40, 46, 22, 7, 49
                            .Cell(rN, 1).BackColor = clrD
                        Case Else
                            .Cell(rN, 1).BackColor = clrL
                    End Select
                    .Cell(rN, 7).BackColor = Constants.cPaleGreen
                    ' Column 7 holds the minimum credit norm. It is the only cell in a data-backed
                    ' row left unlocked for editing.
                    .Cell(rN, 7).Locked = False
                    .Cell(rN, 7).Border(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                Else
                    .Cell(rN, 0).Text = ""
                    ' An aggregate row has no data row, so its title comes from BlockByDefault for
                    ' the block type.
                    .Cell(rN, 1).Text = myPlan.RUP.MyWS.BlockByDefault(vTypeBlock, myPlan.RUP.MyPlanRow, myPlan.RUP.Settings.MagM3)
                    .Cell(rN, 1).WrapText = True
                    .Cell(rN, 1).BackColor = clrD
                    .Cell(rN, 7).BackColor = clrD
                    .Cell(rN, 7).Border(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                End If
                .Cell(rN, 11).BackColor = clrD
                .Cell(rN, 11).Border(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line

                .Cell(rN, 14).BackColor = clrL
                .Cell(rN, 14).Border(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                Dim n_c As Integer = myPlan.CountC
                Dim nC As Integer, nL As Integer
                For c As Integer = 1 To n_c
                    ' Worked example: for c = 1, nC = 15 and nL = 17. The credit cell is column 16
                    ' (dark) and the hours cell is column 17 (light).
                    nC = 15 + (c - 1) * 3
                    nL = 15 + c * 3 - 1
                    .Cell(rN, nC + 1).BackColor = clrD
                    .Cell(rN, nC + 2).BackColor = clrL
                    .Range(rN, nC + 1, rN, nL).Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                    .Range(rN, nC + 1, rN, nL).Borders(EdgeEnum.Around) = LineStyleEnum.Thin_solid_line
                Next
            End If

            Dim s As Single = 0
            Dim t As Single = 0
            .Cell(rN, 8).Text = ""
            .Cell(rN, 7).Text = ""
            ' In ZET-norm-only mode, the totals are not recomputed. The credit total s is read
            ' back from the text already in column 11, and unparsable text counts as 0.
            If onlyZETNormFill Then
                Try
                    s = CSng(.Cell(rN, 11).Text)
                Catch ex As Exception
                    s = 0
                End Try

            Else
                ' A full fill first clears column 11 and every course column. It then computes the
                ' overall credit total: type 12 uses the full total with FTD, type 11 the full
                ' total, type 1001 the C23 total, and any other type the total of the block given
                ' by MyRow("Код").
                .Cell(rN, 11).Text = ""
                For i As Integer = 14 To .Cols - 1
                    .Cell(rN, i).Text = ""
                Next
                'проверка правильности блока
                Select Case vTypeBlock
                    Case 12
                        s = myRUP.ModulPlan.ZETFullItogWithFTD(0, 0, False, False)
                    Case 11
                        s = myRUP.ModulPlan.ZETFullItog(0, 0, False, False)
                    Case 1001
                        s = myRUP.ModulPlan.ZETItogC23(0, 0, False)
                    Case Else
                        s = myRUP.ModulPlan.ZETBlockItog(MyRow("Код"), 0, 0, False, False)
                End Select


                Dim n_c As Integer = myPlan.CountC
                Dim nC As Integer
                ' Each course fills its own group: credits go to column nC + 1 and hours to column
                ' nC + 2. The course index c replaces the 0 used above for the overall total.
                For c As Integer = 1 To n_c
                    nC = 15 + (c - 1) * 3
                    Dim z As Single = 0
                    Select Case vTypeBlock
                        Case 12
                            z = myRUP.ModulPlan.ZETFullItogWithFTD(c, 0, False, False)
                        Case 11
                            z = myRUP.ModulPlan.ZETFullItog(c, 0, False, False)
                        Case 1001
                            z = myRUP.ModulPlan.ZETItogC23(c, 0, False)
                        Case Else
                            z = myRUP.ModulPlan.ZETBlockItog(MyRow("Код"), c, 0, False, False)
                    End Select
                    SetSngValueInCell(.Cell(rN, nC + 1), z)

                    Dim s1 As Single = 0
                    Select Case vTypeBlock
                        Case 12
                            s1 = myRUP.ModulPlan.HoursFullItogWithFTD(c, 0, 0)
                        Case 11
                            s1 = myRUP.ModulPlan.HoursFullItog(c, 0, 0)
                        Case 1001
                            ' For type 1001, the hours cell takes the same C23 credit total as the
                            ' credit cell.
                            s1 = myRUP.ModulPlan.ZETItogC23(c, 0, False)
                        Case Else
                            s1 = myRUP.ModulPlan.HoursBlockItog(MyRow("Код"), c, 0, 0)
                    End Select
                    SetSngValueInCell(.Cell(rN, nC + 2), s1)
                    ' t accumulates the per-course hours and is written to column 14 as the row's
                    ' total hours.
                    t += s1
                Next
            End If


            If Not (MyRow Is Nothing) Then
                SetSngValueInCell(.Cell(rN, 7), CSng(GetValueIsDBNull(MyRow("ЗЕТмин"))))
                ' When the credit total differs from the stored ЗЕТмин, column 11 is tagged "{<>}"
                ' so the owner-draw handler paints it salmon. For example, s = 58 against a
                ' minimum of 60 is tagged. Equal values clear the tag.
                .Cell(rN, 11).Tag = If(s <> GetValueIsDBNull(MyRow("ЗЕТмин")), "{<>}", "")
            Else
                ' Aggregate rows take their minimum from ZET_MIN for the block type instead of
                ' from a data row.
                Dim m_Min As Single = myRUP.ModulPlan.ZET_MIN(vTypeBlock)
                SetSngValueInCell(.Cell(rN, 7), m_Min)
                .Cell(rN, 11).Tag = If(s <> m_Min, "{<>}", "")
            End If
            ' Totals, widths and the Код column are rewritten only on a full fill. In ZET-norm
            ' mode, only the minimum and its tag change.
            If onlyZETNormFill = False Then
                SetSngValueInCell(.Cell(rN, 11), s)
                SetSngValueInCell(.Cell(rN, 14), t)
                .Column(11).Width = 70
                .Column(14).Width = 70


                If MyRow Is Nothing = False Then
                    .Cell(rN, 2).Text = CStr(MyRow("Код"))
                Else
                    ' Aggregate rows show 0 in the code column.
                    .Cell(rN, 2).Text = CStr(0)

                End If
                ' AutoFit sizes the row to the wrapped title, and 5 extra pixels give the text
                ' some padding.
                .Row(rN).AutoFit()
                .Row(rN).Height += 5
            End If
            rFirst += 1
        End With
    End Sub
    ''' <summary>
    ''' Appends a spacer and the weekly-load summary rows after the block rows. Their indices are
    ''' stored in Rw3H54to, Rw3H32_pureTO and Rw3H32_TO, where the owner-draw handler can find them.
    ''' When onlyFill is set, nothing is done.
    ''' </summary>
    Private Sub CreateAndFillHInWAsp3(Optional ByVal onlyFill As Boolean = False)
        With fGrid
            If Not (onlyFill) Then

                ' Passing the current row count makes Create_NoneRowAsp3 append the spacer rather
                ' than insert it.
                Create_NoneRowAsp3(.Rows)
                .Row(.Rows - 1).Height = 5

                ' Each summary row takes the current row count as its index before Rows is grown,
                ' so the index points at the new last row.
                Rw3H54to = .Rows
                .Rows += 1
                With .Range(Rw3H54to, 1, Rw3H54to, .Cols - 1)
                    .Locked = False
                    .BackColor = Color.White
                    .Borders(EdgeEnum.Around) = LineStyleEnum.Thin_solid_line
                    .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                End With
                .Range(Rw3H54to, 1, Rw3H54to, 14).Merge()
                ' The unit in the label depends on TypeHours: 0 selects academic hours, and any
                ' other value selects astronomical hours.
                .Cell(Rw3H54to, 1).Text = "Максимальная учебная нагрузка (" & If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/нед)"
                .Range(Rw3H54to, 0, Rw3H54to, 0).Merge()

                Dim n_c As Integer = myPlan.CountC
                Dim nC As Integer, nL As Integer
                For c As Integer = 1 To n_c
                    nC = 15 + (c - 1) * 3
                    nL = 15 + c * 3 - 1
                    .Range(Rw3H54to, nC, Rw3H54to, nL).Merge()
                    ' Each course group is merged into one cell that holds the course's weekly
                    ' value.
                    .Cell(Rw3H54to, nC).BackColor = Color.FromArgb(CType(255, Byte), CType(169, Byte), CType(240, Byte), CType(250, Byte))
                    Dim s As Single = myRUP.ModulPlan.HInW54_I(c, 1, 0, 0D, "")
                    SetSngValueInCell(.Cell(Rw3H54to, nC), s)
                    ' A course whose weekly load exceeds Norms.HInWeek is tagged "{>54}". Rw3H54to
                    ' is one of the rows where the owner-draw handler paints that tag.
                    .Cell(Rw3H54to, nC).Tag = If(s > myRUP.Norms.HInWeek, "{>54}", "")
                Next
                .Range(Rw3H54to, 0, Rw3H54to, .Cols - 1).Locked = True


                ' This row has the same layout as the one above but holds the pure auditory load.
                ' It sets no tags.
                Rw3H32_pureTO = .Rows
                .Rows += 1
                With .Range(Rw3H32_pureTO, 1, Rw3H32_pureTO, .Cols - 1)
                    .Locked = False
                    .BackColor = Color.White
                    .Borders(EdgeEnum.Around) = LineStyleEnum.Thin_solid_line
                    .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                End With
                .Range(Rw3H32_pureTO, 1, Rw3H32_pureTO, 14).Merge()
                .Cell(Rw3H32_pureTO, 1).Text = "Аудиторная учебная нагрузка (час/нед)(чистая ОП)"
                .Range(Rw3H32_pureTO, 0, Rw3H32_pureTO, 0).Merge()


                For c As Integer = 1 To n_c
                    nC = 15 + (c - 1) * 3
                    nL = 15 + c * 3 - 1
                    .Range(Rw3H32_pureTO, nC, Rw3H32_pureTO, nL).Merge()
                    .Cell(Rw3H32_pureTO, nC).BackColor = Color.FromArgb(CType(255, Byte), CType(203, Byte), CType(238, Byte), CType(239, Byte))
                    Dim s As Single = myRUP.ModulPlan.AudHInW32_pureTO_I(c, 1, False, 0)
                    SetSngValueInCell(.Cell(Rw3H32_pureTO, nC), s)
                Next
                .Range(Rw3H32_pureTO, 0, Rw3H32_pureTO, .Cols - 1).Locked = True

                ' This row shows the auditory load including dispersed practice and research. Its
                ' index is among the rows the owner-draw handler checks for "{>54}" and "{<0}"
                ' tags.
                Rw3H32_TO = .Rows
                .Rows += 1
                With .Range(Rw3H32_TO, 1, Rw3H32_TO, .Cols - 1)
                    .Locked = False
                    .BackColor = Color.White
                    .Borders(EdgeEnum.Around) = LineStyleEnum.Thin_solid_line
                    .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                End With
                .Range(Rw3H32_TO, 1, Rw3H32_TO, 14).Merge()
                .Cell(Rw3H32_TO, 1).Text = "Аудиторная учебная нагрузка (час/нед) с расср. практ. и НИР"
                .Range(Rw3H32_TO, 0, Rw3H32_TO, 0).Merge()


                For c As Integer = 1 To n_c
                    nC = 15 + (c - 1) * 3
                    nL = 15 + c * 3 - 1
                    .Range(Rw3H32_TO, nC, Rw3H32_TO, nL).Merge()
                    .Cell(Rw3H32_TO, nC).BackColor = Color.FromArgb(CType(255, Byte), CType(203, Byte), CType(238, Byte), CType(239, Byte))
                    Dim s As Single = myRUP.ModulPlan.AudHInW32_TO_I(c, 1, False, 0)
                    SetSngValueInCell(.Cell(Rw3H32_TO, nC), s)
                Next
                .Range(Rw3H32_TO, 0, Rw3H32_TO, .Cols - 1).Locked = True

                ' Two extra rows appear only for EduAsp plans: r1 holds each course's limit for
                ' candidate exams and r2 holds the planned hours.
                If myPlan.RUP.EduAsp = True Then
                    Dim r1 As Integer = .Rows
                    Dim r2 As Integer = .Rows + 1
                    .Rows += 2
                    With .Range(r1, 1, r2, .Cols - 1)
                        .Locked = False
                        .BackColor = Color.White
                        .Borders(EdgeEnum.Around) = LineStyleEnum.Thin_solid_line
                        .Borders(EdgeEnum.Outline) = LineStyleEnum.Thin_solid_line
                    End With
                    .Range(r1, 0, r2, 0).Merge()
                    .Range(r1, 1, r2, 1).Merge()
                    .Cell(r1, 1).Text = "Кандидатские экзамены (час.)"

                    .Range(r1, 2, r1, 14).Merge()
                    .Range(r2, 2, r2, 14).Merge()
                    .Cell(r1, 2).Text = "Предельное"
                    .Cell(r2, 2).Text = "Факт (План)"

                    For c As Integer = 1 To n_c
                        nC = 15 + (c - 1) * 3
                        nL = 15 + c * 3 - 1
                        ' The block with old code 31 (null treated as 0) supplies the fact hours.
                        ' When no such block exists, the fact stays 0.
                        Dim dr() As DataRow = myRUP.PlanDS.ПланыЦиклы.Select("IsNull(СтарыйКод,0)=" & CStr(31))
                        Dim n_Fact As Integer = 0
                        ' The limit is counted as 9 hours per exam day, with each exam week
                        ' counted as 6 days. For example, 2 weeks and 3 days give (2 * 6 + 3) * 9
                        ' = 135.
                        Dim n_Max As Integer = (myPlan.GYP(c)(1).nW_Ex * 6 + myPlan.GYP(c)(1).nD_Ex) * 9
                        If dr.Length > 0 Then
                            n_Fact = myRUP.ModulPlan.HoursBlockItog(dr(0)("Код"), c, 1, 0)
                        End If
                        .Range(r1, nC, r1, nL).Merge()
                        .Range(r2, nC, r2, nL).Merge()
                        .Cell(r1, nC).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
                        .Cell(r2, nC).BackColor = System.Drawing.Color.FromArgb(255, 219, 223, 223)
                        SetIntValueInCell(.Cell(r1, nC), n_Max)
                        SetIntValueInCell(.Cell(r2, nC), n_Fact)
                        ' A fact above the limit is tagged "{>Max}". The owner-draw handler paints
                        ' that tag on any row.
                        .Cell(r2, nC).Tag = If(n_Fact > n_Max, "{>Max}", "")
                    Next
                    .Range(r1, 0, r2, .Cols - 1).Locked = True
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns the darker shade for a block type or old code. Type 12 turns blue only when OST is
    ''' above 3, and it is yellow otherwise. All unlisted values get grey.
    ''' </summary>
    Private Function ColorDAsp3(ByVal vTypeBlock As Integer) As System.Drawing.Color
        Select Case vTypeBlock
            Case 12
                Return If(myRUP.OST > 3.0!, System.Drawing.Color.FromArgb(255, 169, 240, 250), System.Drawing.Color.FromArgb(255, 254, 243, 169))
            Case 11, 20, 21, 1001
                Return System.Drawing.Color.FromArgb(255, 169, 240, 250)
            Case 27, 28
                Return System.Drawing.Color.White
            Case 2, 3
                Return System.Drawing.Color.FromArgb(255, 254, 243, 169)
            Case Else
                Return System.Drawing.Color.FromArgb(255, 219, 223, 223)
        End Select
    End Function

    ''' <summary>
    ''' Returns the lighter companion shade for the same groups ColorDAsp3 uses. Unlike the dark
    ''' shade, type 12's light shade does not depend on OST.
    ''' </summary>
    Private Function ColorLAsp3(ByVal vTypeBlock As Integer) As Color
        Select Case vTypeBlock
            Case 12
                Return System.Drawing.Color.FromArgb(255, 255, 250, 215)
            Case 11, 20, 21, 1001
                Return System.Drawing.Color.FromArgb(255, 217, 248, 252)
            Case 27, 28
                Return System.Drawing.Color.White
            Case 2, 3
                Return System.Drawing.Color.FromArgb(255, 255, 250, 215)
            Case Else
                Return System.Drawing.Color.FromArgb(255, 242, 244, 244)
        End Select
    End Function
    ''' <summary>
    ''' Reacts to user edits. Columns 7 and 8 (minimum and maximum credit norms, from OST 3 onward)
    ''' and column 15 (minimum auditory hours) are written back to the ПланыЦиклы row identified by
    ''' the Код in the column 1 Tag.
    ''' </summary>
    Private Sub fGrid_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles fGrid.CellChange
        If myRUP.OST >= 3.0! And (e.Col = 7 Or e.Col = 8) Then
            With fGrid
                ' The handler is detached while cells are rewritten here, so that the
                ' SetSngValueInCell calls do not re-enter this method.
                Dim G_GUID As String = RemoveHandler_Grid()
                Dim dr As DataRow = myRUP.PlanDS.ПланыЦиклы.Rows.Find(CInt(fGrid.Cell(e.Row, 1).Tag))
                ' s_min is the block's current credit total, which is compared against the edited
                ' bounds below.
                Dim s_min As Single = If(dr Is Nothing, 0.0!, myRUP.ModulPlan.ZETBlockItog(CLng(dr("Код")), 0, 0, False, False))
                Dim normMin As Single = .Cell(e.Row, 7).SingleValue
                Dim normMax As Single = .Cell(e.Row, 8).SingleValue

                ' Without a matching data row, the handler is reattached and the method returns
                ' before any refill.
                If dr Is Nothing = True Then
                    AddHandler_Grid(G_GUID)
                    Exit Sub
                Else
                    ' The typed bounds are stored first. The cells are then rewritten from the
                    ' stored values, so the grid shows what the data row holds.
                    dr("ЗЕТмин") = normMin
                    dr("ЗЕТмакс") = normMax
                    SetSngValueInCell(.Cell(e.Row, 8), CSng(GetValueIsDBNull(dr("ЗЕТмакс"))))

                    ' The first branch runs when Not applied to the Факультативы value is true.
                    ' Only that branch rewrites column 7 from the stored minimum.
                    If Not (GetValueIsDBNull(dr("Факультативы"))) Then
                        SetSngValueInCell(.Cell(e.Row, 7), CSng(GetValueIsDBNull(dr("ЗЕТмин"))))

                        ' Both bounds are checked when TypeViewSvod is 0, for object type 6 with
                        ' FlagVisibleMaxGIA, or for facultative rows with FlagVisibleMaxFacul.
                        ' Otherwise only a total below the minimum is flagged. For example, with
                        ' s_min = 5, minimum 6 and maximum 10, the total is flagged. A zero total
                        ' is never flagged.
                        If myRUP.PlanParamRow.TypeViewSvod = 0 OrElse (dr("ТипОбъекта") = 6 AndAlso myRUP.PlanParamRow.FlagVisibleMaxGIA) OrElse (CBool(dr("Факультативы")) AndAlso myRUP.PlanParamRow.FlagVisibleMaxFacul) Then
                            .Cell(e.Row, 11).Tag = If((s_min > 0.0! And (s_min > GetValueIsDBNull(dr("ЗЕТмакс")) Or s_min < GetValueIsDBNull(dr("ЗЕТмин")))), "{<>}", "")
                        Else
                            .Cell(e.Row, 11).Tag = If((s_min > 0.0! And s_min < GetValueIsDBNull(dr("ЗЕТмин"))), "{<>}", "")
                        End If
                    Else
                        ' In this branch only a positive total above the stored maximum is
                        ' flagged.
                        .Cell(e.Row, 11).Tag = If((s_min > 0.0! And s_min > GetValueIsDBNull(dr("ЗЕТмакс"))), "{<>}", "")
                    End If
                    .AutoRedraw = True
                    .Refresh()
                    AddHandler_Grid(G_GUID)
                End If
            End With
            ' After the handler is reattached, the whole view is refilled with both flags set. The
            ' refill method depends on EduAsp and on whether OST is below 3.5.
            If myRUP.EduAsp = True And myRUP.OST < 3.5! Then
                CreateAndFillAsp3(True, True)
            Else
                CreateAndFill3(True, True)
            End If
        ElseIf e.Col = 15 Then
            With fGrid
                Dim G_GUID As String = RemoveHandler_Grid()
                Dim dr As DataRow = myRUP.PlanDS.ПланыЦиклы.Rows.Find(CInt(fGrid.Cell(e.Row, 1).Tag))
                ' The block's auditory hours are compared against the new minimum. For a missing
                ' row, the value is 0.
                Dim audHours As Single = If(dr Is Nothing, 0.0!, myRUP.ModulPlan.HoursBlockAud(CLng(dr("Код")), 0, 0, 0, False))
                Dim s_Min As Single = .Cell(e.Row, 15).SingleValue
                If dr Is Nothing = True Then
                    AddHandler_Grid(G_GUID)
                    Exit Sub
                Else
                    dr("АудМин") = s_Min
                    SetSngValueInCell(.Cell(e.Row, 15), s_Min)
                    ' Column 18 is tagged "{<>}" when the auditory hours are positive but below
                    ' the minimum in column 15. The owner-draw handler paints that tag.
                    .Cell(e.Row, 18).Tag = If(audHours > 0.0! And audHours < s_Min, "{<>}", "")
                    .AutoRedraw = True
                    .Refresh()
                    AddHandler_Grid(G_GUID)
                End If
            End With
        End If
    End Sub


    ''' <summary>
    ''' Paints cell backgrounds. While printing, it shades the main rows by their column 0 Tag. On
    ''' screen, it fills a rectangle inset by 2 pixels with salmon for cells carrying a
    ''' rule-violation tag.
    ''' </summary>
    Private Sub fGrid_OwnerDrawCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGrid.OwnerDrawCell
        If flagPrinting = True Then
            Select Case CStr(fGrid.Cell(e.Row, 0).Tag)
                Case "MainRow"
                    ' And binds tighter than Or here. Columns below 22, except 4 to 6, are shaded,
                    ' and so are columns from 22 onward whose header in row 1 reads "Всего".
                    If e.Col < 22 And Not (e.Col = 4 Or e.Col = 5 Or e.Col = 6) Or e.Col >= 22 And CStr(fGrid.Cell(1, e.Col).Text) = "Всего" Then
                        e.Graphics.FillRectangle(Constants.BrashPrintSel, e.Bounds)
                    End If
                Case "MainRow%"
                    If e.Col < 22 Or e.Col >= 22 And CStr(fGrid.Cell(1, e.Col).Text) = "Всего" Then
                        e.Graphics.FillRectangle(Constants.BrashPrintSel, e.Bounds)
                    End If
                Case Else
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
            End Select

        Else

            ' The inset keeps a margin of the normal background around the salmon fill, so cell
            ' borders stay visible.
            Dim r As Rectangle = e.Bounds
            r.Inflate(-2, -2)
            ' The column 11 credit mismatch is not highlighted for EduDPO plans.
            If e.Col = 11 AndAlso Not (myRUP.EduDPO) AndAlso CStr(fGrid.Cell(e.Row, 11).Tag) = "{<>}" Then
                e.Graphics.FillRectangle(Brushes.Salmon, r)
            End If
            If e.Col = 18 AndAlso CStr(fGrid.Cell(e.Row, 18).Tag) = "{<>}" Then
                e.Graphics.FillRectangle(Brushes.Salmon, r)
            End If
            ' Because AndAlso binds tighter than OrElse, asZaochF restricts only the block range
            ' from Rw3H32_Blocks to Rw3H32_BlocksItogo. The listed single rows are checked in any
            ' plan.
            If e.Row = Rw3H54to OrElse e.Row = Rw3H54ex OrElse e.Row = Rw3H54gosex OrElse e.Row = Rw3H32_TO OrElse e.Row = Rw3H32N_TO OrElse e.Row = Rw3H32PhysCult OrElse e.Row = Rw3H32NPhysCult OrElse e.Row = Rw3H200Kont OrElse e.Row = Rw3H200AudN OrElse e.Row >= Rw3H32_Blocks AndAlso e.Row <= Rw3H32_BlocksItogo AndAlso myRUP.asZaochF Then
                If CStr(fGrid.Cell(e.Row, e.Col).Tag) = "{>54}" Or CStr(fGrid.Cell(e.Row, e.Col).Tag) = "{<0}" Then
                    e.Graphics.FillRectangle(Brushes.Salmon, r)
                End If
            End If
            ' "{>60ZET}" is painted only in column 3 and beyond, and only when the cell shows
            ' text.
            If e.Col >= 3 AndAlso (CStr(fGrid.Cell(e.Row, e.Col).Tag) = "{>60ZET}" And CStr(fGrid.Cell(e.Row, e.Col).Text) <> "") Then
                e.Graphics.FillRectangle(Brushes.Salmon, r)
            End If
            If CStr(fGrid.Cell(e.Row, e.Col).Tag) = "{>Max}" Then
                e.Graphics.FillRectangle(Brushes.Salmon, r)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reattaches the CellChange handler and turns redrawing back on, but only when given the token
    ''' that RemoveHandler_Grid issued. The token is then cleared.
    ''' </summary>
    Public Sub AddHandler_Grid(ByVal sGUID As String)

        ' A nested caller received "" from RemoveHandler_Grid. While the outer token is pending,
        ' "" does not match it, so only the outermost caller reattaches.
        If Upd_GUID = sGUID Then
            With fGrid
                .AutoRedraw = True
                .Refresh()
                AddHandler .CellChange, AddressOf fGrid_CellChange
                Upd_GUID = ""
            End With
        End If
    End Sub
    ''' <summary>
    ''' Detaches the CellChange handler, suspends redrawing, and returns a fresh GUID token to pass
    ''' to AddHandler_Grid.
    ''' </summary>
    Public Function RemoveHandler_Grid() As String
        ' If a token is already pending, the handler is already detached. The method then returns
        ' "" and leaves the state alone.
        If Upd_GUID = "" Then
            With fGrid
                RemoveHandler .CellChange, AddressOf fGrid_CellChange
                .AutoRedraw = False
                Upd_GUID = System.Guid.NewGuid.ToString
                Return Upd_GUID
            End With
        Else
            Return ""
        End If
    End Function

End Class
