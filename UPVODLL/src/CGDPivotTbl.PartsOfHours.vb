' Builds and refreshes parts of the FlexCell grid fGrid for the plan in myRUP. It covers two
' things: a group of summary percentage rows appended below the plan body, and a second layout
' with one three-column group per course and a tree of blocks (the Asp3 methods).
' CreateAndFillPartsOfHours first creates the summary rows and keeps each row index in the Rw3*
' fields. Later calls with onlyFill reuse those indices and only rewrite the value column from
' myRUP.ModulPlan. ChangeVisiblePrPrepPercent depends on the same fields and on the block code
' stored in each block row's Tag. CreateAndFillAsp3 resets the grid to its header rows, then walks
' the plan cycles depth-first, advancing a shared row cursor.
Imports SOLBEFEN.Global
Imports FlexCell
Imports DRANOLOR
Imports SOLBEFEN

Partial Public Class CGDPivotTbl

    ' The table's header rows (0-3), fixed above the data, as CGDPivotTbl.vb lays them out.
    Private Const CountHeaderLevels As Integer = 4


    ''' <summary>
    ''' With onlyFill = False it appends the whole summary group and then fills it. With onlyFill =
    ''' True it only rewrites the texts in column 11 and some row visibility, so the Rw3* row
    ''' indices must already have been set by an earlier full call.
    ''' </summary>
    Private Sub CreateAndFillPartsOfHours(Optional ByVal onlyFill As Boolean = False)
        Dim PL() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow
        ' Picks this plan's cycles of type OPP (and also PAct when EduSPO_NPO), without electives,
        ' sorted by Номер. The create and fill loops both walk this array in the same order, so on
        ' an onlyFill call the block rows line up with the rows made earlier only if the selection
        ' still returns the same blocks.
        PL = CType(myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Код _
                                                  & If(myRUP.EduSPO_NPO, " and (ТипБлока=" & CNs.vTypeBlockOPP & " or ТипБлока=" & CNs.vTypeBlockPAct & ")", " and ТипБлока=" & CNs.vTypeBlockOPP) _
                                                  & " and Факультативы=false", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow())
        Dim irCl As Integer = 0
        Dim tmpValueF As Single
        With fGrid
            If Not onlyFill Then
                ' Adds a thin spacer row at the current end of the grid, separating the summary
                ' group from the rows above it.
                Create_NoneRow(.Rows)
                ' Every summary row below follows the same pattern. The row index is taken as the
                ' current row count before the grid grows by one. The row gets an outer border,
                ' columns 11-14 are merged into one grey value cell, and a label is put in the
                ' merged columns to the left.
                Rw3Lect = .Rows : .Rows += 1
                Dim rg As Range
                rg = .Range(Rw3Lect, 0, Rw3Lect, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3Lect, 11, Rw3Lect, 11 + 3).Merge()
                .Range(Rw3Lect, 11, Rw3Lect, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3Lect, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3Lect, 2, Rw3Lect, 2 + 8).Merge()
                .Cell(Rw3Lect, 2).Text = " лекционных"

                Rw3InterF = .Rows : .Rows += 1
                rg = .Range(Rw3InterF, 0, Rw3InterF, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3InterF, 11, Rw3InterF, 11 + 3).Merge()
                .Range(Rw3InterF, 11, Rw3InterF, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3InterF, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3InterF, 2, Rw3InterF, 2 + 8).Merge()
                .Cell(Rw3InterF, 2).Text = " в интерактивной форме"

                ' Column 1 is merged over the lecture row and the interactive row, so they share
                ' one label. The text in column 2 of each row says which kind of classes the
                ' percentage is for.
                .Range(Rw3Lect, 1, Rw3InterF, 1).Merge()
                .Cell(Rw3Lect, 1).Text = "Процент ... занятий от аудиторных (%)"
                .Cell(Rw3Lect, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                ' The lecture row's visibility is decided only here, when the rows are created.
                ' The interactive row's visibility is recomputed on every fill, from its value.
                .Row(Rw3Lect).Visible = Not myRUP.EduSPO_NPO AndAlso Not myRUP.asAspFGT2022

                Rw3BaseWithoutGIA = .Rows : .Rows += 1
                rg = .Range(Rw3BaseWithoutGIA, 0, Rw3BaseWithoutGIA, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3BaseWithoutGIA, 11, Rw3BaseWithoutGIA, 11 + 3).Merge()
                .Range(Rw3BaseWithoutGIA, 11, Rw3BaseWithoutGIA, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3BaseWithoutGIA, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3BaseWithoutGIA, 1, Rw3BaseWithoutGIA, 1 + 9).Merge()
                .Cell(Rw3BaseWithoutGIA, 1).Text = "Объём обязательной части от общего объёма программы (%)"
                .Cell(Rw3BaseWithoutGIA, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                ' The label and value cells of this row are locked against editing. Only column 0
                ' stays unlocked from the row-wide setting above.
                .Range(Rw3BaseWithoutGIA, 1, Rw3BaseWithoutGIA, .Cols - 1).Locked = True

                .Row(Rw3BaseWithoutGIA).Visible = myRUP.OST = 3.75 AndAlso Not myRUP.EduAsp

                Rw3KontDisc = .Rows : .Rows += 1
                rg = .Range(Rw3KontDisc, 0, Rw3KontDisc, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3KontDisc, 11, Rw3KontDisc, 11 + 3).Merge()
                .Range(Rw3KontDisc, 11, Rw3KontDisc, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3KontDisc, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3KontDisc, 1, Rw3KontDisc, 1 + 9).Merge()
                .Cell(Rw3KontDisc, 1).Text = "Объём конт. работы от общего объёма времени на реализацию дисциплин (модулей) (%)"
                ' The label is long, so it wraps, and the row is made twice as high to fit two
                ' lines.
                .Cell(Rw3KontDisc, 1).WrapText = True : .Row(Rw3KontDisc).Height *= 2
                .Cell(Rw3KontDisc, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(Rw3KontDisc, 1, Rw3KontDisc, .Cols - 1).Locked = True

                .Row(Rw3KontDisc).Visible = myRUP.OST = 3.75

                Rw3PercentEduAndPract = .Rows : .Rows += 1
                rg = .Range(Rw3PercentEduAndPract, 0, Rw3PercentEduAndPract, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3PercentEduAndPract, 11, Rw3PercentEduAndPract, 11 + 3).Merge()
                .Range(Rw3PercentEduAndPract, 11, Rw3PercentEduAndPract, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PercentEduAndPract, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3PercentEduAndPract, 1, Rw3PercentEduAndPract, 1 + 9).Merge()
                .Cell(Rw3PercentEduAndPract, 1).Text = "Доля учебных занятий и практик в ОП (%)"
                .Cell(Rw3PercentEduAndPract, 1).WrapText = True
                .Cell(Rw3PercentEduAndPract, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(Rw3PercentEduAndPract, 1, Rw3PercentEduAndPract, .Cols - 1).Locked = True

                .Row(Rw3PercentEduAndPract).Visible = myRUP.EduSPO_NPO AndAlso (myRUP.OST >= 3.75)

                Rw3PercentPractInProfC = .Rows : .Rows += 1
                rg = .Range(Rw3PercentPractInProfC, 0, Rw3PercentPractInProfC, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3PercentPractInProfC, 11, Rw3PercentPractInProfC, 11 + 3).Merge()
                .Range(Rw3PercentPractInProfC, 11, Rw3PercentPractInProfC, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PercentPractInProfC, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3PercentPractInProfC, 1, Rw3PercentPractInProfC, 1 + 9).Merge()
                .Cell(Rw3PercentPractInProfC, 1).Text = "Доля практик в профессиональном цикле (%)"
                .Cell(Rw3PercentPractInProfC, 1).WrapText = True
                .Cell(Rw3PercentPractInProfC, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(Rw3PercentPractInProfC, 1, Rw3PercentPractInProfC, .Cols - 1).Locked = True

                .Row(Rw3PercentPractInProfC).Visible = myRUP.EduSPO_NPO AndAlso (myRUP.OST >= 3.75)

                ' The first block row index is recorded before any block row exists. If PL is
                ' empty, no row is added in the loop, and Rw3PrPrepPercentL below gets the same
                ' index, so the "total" row alone makes up the merged range.
                Rw3PrPrepPercentF = .Rows
                irCl = Rw3PrPrepPercentF

                For Each rBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PL
                    ' Each block adds one row at the end. irCl starts at Rw3PrPrepPercentF, so it
                    ' tracks the row just added.
                    .Rows += 1

                    rg = .Range(irCl, 0, irCl, .Cols - 1)
                    rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                    rg.Locked = False

                    .Range(irCl, 11, irCl, 11 + 3).Merge()
                    .Range(irCl, 11, irCl, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                    .Cell(irCl, 11).BackColor = Color.FromArgb(255, 220, 220, 220)

                    .Range(irCl, 2, irCl, 2 + 8).Merge()
                    .Cell(irCl, 2).Text = rBlock.Идентификатор
                    ' The block code is kept in the Tag so that ChangeVisiblePrPrepPercent can
                    ' look up the block's hours again later without PL.
                    .Cell(irCl, 2).Tag = rBlock.Код
                    .Cell(irCl, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin

                    .Row(irCl).Visible = myRUP.Settings.VisiblePrPrepPercent

                    irCl += 1
                Next
                Rw3PrPrepPercentL = .Rows : .Rows += 1
                rg = .Range(Rw3PrPrepPercentL, 0, Rw3PrPrepPercentL, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3PrPrepPercentL, 11, Rw3PrPrepPercentL, 11 + 3).Merge()
                .Range(Rw3PrPrepPercentL, 11, Rw3PrPrepPercentL, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PrPrepPercentL, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3PrPrepPercentL, 2, Rw3PrPrepPercentL, 2 + 8).Merge()
                .Cell(Rw3PrPrepPercentL, 2).Text = "Итого по блокам"
                .Cell(Rw3PrPrepPercentL, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Row(Rw3PrPrepPercentL).Visible = myRUP.Settings.VisiblePrPrepPercent


                ' The practical-training label in column 1 covers all block rows plus the total
                ' row, from Rw3PrPrepPercentF to Rw3PrPrepPercentL.
                .Range(Rw3PrPrepPercentF, 1, Rw3PrPrepPercentL, 1).Merge()
                .Range(Rw3PrPrepPercentF, 1, Rw3PrPrepPercentL, 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PrPrepPercentF, 1).Text = "Процент практической подготовки от общего объёма часов (%)"
                ' Columns from 22 to the last column are merged over the same rows into one empty
                ' cell.
                .Range(Rw3PrPrepPercentF, 22, Rw3PrPrepPercentL, .Cols - 1).Merge()
                .Range(Rw3PrPrepPercentF, 22, Rw3PrPrepPercentL, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PrPrepPercentF, 1).WrapText = True
                .Range(Rw3PrPrepPercentF, 1, Rw3PrPrepPercentL, .Cols - 1).Locked = True

                Rw3PrPrepPercentLPract = .Rows : .Rows += 1
                rg = .Range(Rw3PrPrepPercentLPract, 0, Rw3PrPrepPercentLPract, .Cols - 1)
                rg.Borders(EdgeEnum.Inside) = LineStyleEnum.None : rg.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                rg.Locked = False
                .Range(Rw3PrPrepPercentLPract, 11, Rw3PrPrepPercentLPract, 11 + 3).Merge()
                .Range(Rw3PrPrepPercentLPract, 11, Rw3PrPrepPercentLPract, 11 + 3).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Cell(Rw3PrPrepPercentLPract, 11).BackColor = Color.FromArgb(255, 220, 220, 220)
                .Range(Rw3PrPrepPercentLPract, 1, Rw3PrPrepPercentLPract, 1 + 9).Merge()
                .Cell(Rw3PrPrepPercentLPract, 1).Text = "Процент практической подготовки от общего объёма часов на практики (%)"
                .Cell(Rw3PrPrepPercentLPract, 1).WrapText = True : .Row(Rw3PrPrepPercentLPract).Height *= 2
                .Cell(Rw3PrPrepPercentLPract, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(Rw3PrPrepPercentLPract, 1, Rw3PrPrepPercentLPract, .Cols - 1).Locked = True
                .Row(Rw3PrPrepPercentLPract).Visible = myRUP.Settings.VisiblePrPrepPercent AndAlso myRUP.EduSPO_NPO

                ' Column 0 is merged over the entire summary group, from the lecture row to the
                ' last practice row.
                .Range(Rw3Lect, 0, Rw3PrPrepPercentLPract, 0).Merge()
                .Range(Rw3Lect, 1, Rw3PrPrepPercentL, .Cols - 1).Locked = True

            End If

            ' The fill part runs on every call. Each value goes into column 11, which is the first
            ' cell of the merged value area.
            .Cell(Rw3Lect, 11).Text = myRUP.ModulPlan.PersentLect.ToString & "%"
            tmpValueF = myRUP.ModulPlan.PersentInterF
            .Cell(Rw3InterF, 11).Text = tmpValueF.ToString & "%"
            ' The interactive-form row is hidden whenever its percentage is 0 or negative.
            .Row(Rw3InterF).Visible = (tmpValueF > 0)

            .Cell(Rw3BaseWithoutGIA, 11).Text = myRUP.ModulPlan.PercentBase.ToString & "%"

            ' The first argument is 0 and the second is the plan parameter Flag_KontPereatt, read
            ' through GetValueIsDBNull.
            .Cell(Rw3KontDisc, 11).Text = myRUP.ModulPlan.PercentKontH(0, GetValueIsDBNull(myRUP.PlanParamRow("Flag_KontPereatt"))).ToString & "%"

            ' The block rows are revisited in the same order they were created, again starting at
            ' Rw3PrPrepPercentF.
            irCl = Rw3PrPrepPercentF
            For Each rBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PL

                Dim HoursBlockItog As Decimal = myRUP.ModulPlan.HoursBlockItog(rBlock.Код)
                .Cell(irCl, 11).Text = myRUP.ModulPlan.PersentPrPreparing(rBlock.Код).ToString & "%"
                ' A block row is shown only when the setting allows it and the block has a
                ' positive total of hours. A block with 0 hours stays hidden even if the setting
                ' is on.
                .Row(irCl).Visible = myRUP.Settings.VisiblePrPrepPercent AndAlso HoursBlockItog > 0


                irCl += 1
            Next
            ' The call with no block code gives the percentage over all blocks, which goes into
            ' the total row.
            .Cell(Rw3PrPrepPercentL, 11).Text = myRUP.ModulPlan.PersentPrPreparing().ToString & "%"
            ' The practice percentage and the two OST-dependent rows are filled only for
            ' EduSPO_NPO plans. Otherwise those cells keep whatever text they already had.
            If myRUP.EduSPO_NPO Then
                .Cell(Rw3PrPrepPercentLPract, 11).Text = (myRUP.ModulPlan.PersentPrPreparingPract()).ToString & "%"

                If (myRUP.OST >= 3.75) Then
                    .Cell(Rw3PercentEduAndPract, 11).Text = (myRUP.ModulPlan.PercentEduAndPract).ToString & "%"
                End If

                If (myRUP.OST >= 3.75) Then
                    .Cell(Rw3PercentPractInProfC, 11).Text = (myRUP.ModulPlan.PercentPractInProfC).ToString & "%"
                End If

            End If
        End With
    End Sub
    ''' <summary>
    ''' Re-applies the practical-training row visibility after myRUP.Settings.VisiblePrPrepPercent
    ''' changes, without rebuilding the grid. It uses the same rule as the fill step: setting on and
    ''' block hours above zero.
    ''' </summary>
    Public Sub ChangeVisiblePrPrepPercent()

        ' Grid event handlers are taken off while the rows are toggled. They are put back at the
        ' end with the value returned here.
        Dim eventHendlerTmp = RemoveHandler_Grid()

        For i As Integer = Rw3PrPrepPercentF To Rw3PrPrepPercentL

            ' For block rows, the hours come from the block code in the column 2 Tag. The total
            ' row (i = Rw3PrPrepPercentL), and any row whose Tag is empty, uses 1, so its
            ' visibility depends only on the setting.
            Dim HoursBlockItog As Decimal = If(i < Rw3PrPrepPercentL AndAlso (fGrid.Cell(i, 2).Tag <> ""), myRUP.ModulPlan.HoursBlockItog(CType(fGrid.Cell(i, 2).Tag, Integer)),
                                               1)
            fGrid.Row(i).Visible = myRUP.Settings.VisiblePrPrepPercent AndAlso HoursBlockItog > 0

        Next

        ' The practice row is outside the F..L range, so it is handled separately, with the same
        ' condition used when it was created.
        fGrid.Row(Rw3PrPrepPercentLPract).Visible = myRUP.Settings.VisiblePrPrepPercent AndAlso myRUP.EduSPO_NPO


        AddHandler_Grid(eventHendlerTmp)

    End Sub
#Region "Индексатор по году-порядок столбцев"
    ''' <summary>
    ''' Maps a course number C to its first column. Each course has a group of 3 + 2*CountI columns
    ''' starting at column 22. For example, with CountI = 2 each group is 7 wide: course 1 starts at
    ''' 22 and course 2 starts at 29.
    ''' </summary>
    Private Function FirstCColToC3(ByVal C As Integer) As Integer
        Return 22 + (C - 1) * (3 + 2 * myPlan.CountI)
    End Function
    ''' <summary>
    ''' Last column of course C, which is the next course's first column minus one. With CountI = 2,
    ''' course 1 ends at 28 and course 2 ends at 35.
    ''' </summary>
    Private Function LastCColToC3(ByVal C As Integer) As Integer
        Return 22 + C * (3 + 2 * myPlan.CountI) - 1
    End Function
    Private Function FirstIColToC3(ByVal C As Integer, ByVal I As Integer) As Integer
        Return FirstCColToC3(C) + 3 + (I - 1) * 2
    End Function
    ''' <summary>
    ''' Second column of the I-pair. With CountI = 2, course 1, I = 2 ends at 28, which is the same
    ''' as LastCColToC3(1).
    ''' </summary>
    Private Function LastIColToC3(ByVal C As Integer, ByVal I As Integer) As Integer
        Return FirstCColToC3(C) + 3 + I * 2 - 1
    End Function
#End Region
    ''' <summary>
    ''' Adds a thin spacer row at index R. When R equals the row count it is appended; otherwise it
    ''' is inserted, which shifts later rows down.
    ''' </summary>
    Private Sub Create_NoneRow(ByVal R As Integer)
        With fGrid
            If .Rows = R Then
                .Rows += 1
            Else
                .InsertRow(R, 1)
            End If
            .Row(R).Visible = True
            .Row(R).Height = 3
            ' Row-wide formatting starts at column 1, so column 0 keeps its own style.
            With .Range(R, 1, R, .Cols - 1)
                .Locked = False : .BackColor = Color.White
                .Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.None : .Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
            End With
            ' Columns 2-13 and each course group are merged so the spacer draws as long unbroken
            ' bands. Locking is done last, after formatting and merging are finished.
            .Range(R, 2, R, 13).Merge()

            For C As Integer = 1 To myPlan.CountC
                For I As Integer = 1 To myPlan.CountI
                    Dim C3 As Integer = FirstCColToC3(C)
                    Dim C4 As Integer = LastCColToC3(C)
                    .Range(R, C3, R, C4).Merge()
                Next I
            Next C

            .Range(R, 1, R, .Cols - 1).Locked = True
        End With
    End Sub
    ''' <summary>
    ''' Gives the darker fill colour for a block type. ColorL gives the lighter colour for the same
    ''' types.
    ''' </summary>
    Private Function ColorD(ByVal vTypeBlock As Integer) As Color
        Select Case vTypeBlock
            Case CNs.vTypeBlockСтандарта,
                 CNs.vTypeBlockПрофМодуля,
                 CNs.vTypeBlockПрофМодулDUAL
                ' For these types the colour depends on UPVOColorStyle. If the style is neither
                ' listed value, execution leaves both Select blocks and the function returns the
                ' default Color value.
                Select Case UPVOColorStyle
                    Case CNs.vColorStyle_1
                        Return Color.FromArgb(255, 169, 240, 250)
                    Case CNs.vColorStyle_2
                        Return Color.FromArgb(255, 197, 207, 170)
                End Select
            Case CNs.vTypeBlockOPP,
                 CNs.vTypeBlockPAct,
                 CNs.vTypeBlockQuALi
                Return Color.FromArgb(255, 219, 223, 223)
            Case CNs.vTypeBlockВариатив,
                 CNs.vTypeBlockОГСЭ_ЕН
                Return Color.FromArgb(255, 244, 247, 224)
            Case Else
                Return Color.White
        End Select
    End Function
    ''' <summary>
    ''' Lighter counterpart of ColorD with the same grouping of block types. It shares the same
    ''' fall-through when the colour style is not one of the two listed.
    ''' </summary>
    Private Function ColorL(ByVal vTypeBlock As Integer) As Color
        Select Case vTypeBlock
            Case CNs.vTypeBlockСтандарта,
                 CNs.vTypeBlockПрофМодуля,
                 CNs.vTypeBlockПрофМодулDUAL
                Select Case UPVOColorStyle
                    Case CNs.vColorStyle_1
                        Return Color.FromArgb(255, 217, 248, 252)
                    Case CNs.vColorStyle_2
                        Return Color.FromArgb(255, 223, 230, 195)
                End Select

            Case CNs.vTypeBlockOPP,
                 CNs.vTypeBlockPAct,
                 CNs.vTypeBlockQuALi
                Return Color.FromArgb(255, 242, 244, 244)

            Case CNs.vTypeBlockВариатив,
                 CNs.vTypeBlockОГСЭ_ЕН
                Return Color.FromArgb(255, 255, 250, 215)
            Case Else
                Return Color.White
        End Select
    End Function

    ''' <summary>
    ''' Builds the alternative layout. Unless onlyFill is set, it rebuilds the header and columns.
    ''' It then always fills the block tree and the HInW part. Event handlers are detached for the
    ''' whole rebuild.
    ''' </summary>
    Private Sub CreateAndFillAsp3(Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)

        With fGrid

            Dim eventHendlerTmp = RemoveHandler_Grid()
            If Not onlyFill Then

                ' Cutting the row count back to the header levels removes all body rows from any
                ' earlier build. The block rows are then appended again from row 4.
                .Rows = CountHeaderLevels
                .FixedRows = .Rows

                .Row(0).Height = 20
                .Row(1).Height = 20
                .Row(2).Height = 20
                ' Header row 3 is given zero height, so only three header rows can be seen.
                .Row(3).Height = 0

                ' There are 15 fixed leading columns, then 3 columns per course. Course C uses
                ' columns 15+(C-1)*3 to 15+C*3-1.
                .Cols = 15 + myPlan.CountC * 3

                .FixedCols = 1

                .FrozenCols = 15

                ' Columns from 7 on default to narrow, centred and editable. Later header lines
                ' hide or resize some of them.
                For i As Integer = 7 To .Cols - 1
                    .Column(i).Width = 45
                    .Column(i).Alignment = AlignmentEnum.CenterCenter
                    .Column(i).Locked = False
                Next

                'Шапка

                Dim C1, C2 As Integer

                MergeCells(0, ClF1, 3, ClFL, "", False)

                .DisplayRowArrow = True
                .DisplayRowNumber = False
                .Column(2).Visible = False
                .Column(2).Mask = MaskEnum.Integer
                .Column(3).Visible = False
                .Column(0).Width = 75

                .Column(1).Width = 255
                .Column(1).Alignment = AlignmentEnum.LeftCenter

                MergeCells(0, 0, 3, 0, "", True)
                MergeCells(0, 1, 3, 1, "", True)

                MergeCells(0, 8, 0, 14, "Итого", True)
                .Column(4).Visible = False
                .Column(5).Visible = False
                .Column(6).Visible = False
                .Column(9).Visible = False
                .Column(10).Visible = False
                ' Columns 15-20 are the first two course groups. This hides them before the course
                ' loop. The loop later shows each course's two value columns again, but columns 15
                ' and 18 (the spacers of courses 1 and 2) stay hidden.
                .Column(15).Visible = False
                .Column(16).Visible = False
                .Column(17).Visible = False
                .Column(18).Visible = False
                .Column(19).Visible = False
                .Column(20).Visible = False
                MergeCells(0, 7, 3, 7, "з.е. по ФГОС", True)
                .Cell(1, 7).WrapText = True
                MergeCells(1, 8, 3, 13, "з.е.", True)
                .Column(11).Width = 82
                .Column(11).Visible = True
                .Column(12).Visible = False
                .Column(13).Visible = False
                MergeCells(1, 14, 3, 14, "Часов", True)
                .Column(11).Visible = True
                .Column(14).Visible = True

                ' The column for ФГОС credits is shown only when myRUP.OST is greater than 3.
                .Column(7).Visible = (myRUP.OST > 3)
                .Column(8).Visible = False


                .Range(0, 0, .FixedRows - 1, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                .Range(0, 0, .FixedRows - 1, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin


                ' Per course: the title "Курс C" is merged over the two value columns, and the
                ' spacer column C1 is merged over all header rows. For example, course 2 has
                ' spacer 18, з.е. in 19 and hours in 20.
                For C As Integer = 1 To myPlan.CountC
                    C1 = 15 + (C - 1) * 3
                    C2 = 15 + C * 3 - 1

                    .Range(0, C1 + 1, 0, C2).Merge()
                    .Cell(0, C1 + 1).Text = "Курс " & C
                    MergeCells(0, C1 + 0, 3, C1 + 0, "", True)
                    MergeCells(1, C1 + 1, 3, C1 + 1, "з.е.", True)
                    MergeCells(1, C1 + 2, 3, C1 + 2, "Часов", True)
                    .Column(C1 + 0).Width = 3 'rezerv
                    .Column(C1 + 1).Visible = True
                    .Column(C1 + 2).Visible = True
                Next C

                .ExtendLastCol = False

                .EnterKeyMoveTo = MoveToEnum.NextRow

                .DrawMode = DrawModeEnum.OwnerDraw

            End If

            ' The block tree is filled first and the HInW part second. Both receive onlyFill, so a
            ' refill runs the same sequence over rows that already exist.
            CreateAndFillBlocksAsp3(onlyFill, onlyZETNormFill)
            CreateAndFillHInWAsp3(onlyFill)
            AddHandler_Grid(eventHendlerTmp)
        End With
    End Sub
    ''' <summary>
    ''' Walks the plan's blocks in display order, starting just below the header. The row cursor r
    ''' is passed by reference, so each FillBlockAsp3 call continues where the previous one stopped.
    ''' </summary>
    Private Sub CreateAndFillBlocksAsp3(Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)

        With fGrid

            Dim r As Integer = CountHeaderLevels


            ' The practice pseudo-block (no data row) always comes first. The standard
            ' pseudo-block follows only when OST is greater than 3.
            FillBlockAsp3(r, Nothing, CNs.vTypeBlockПрактики, onlyFill, onlyZETNormFill)

            If myRUP.OST > 3 Then
                FillBlockAsp3(r, Nothing, CNs.vTypeBlockСтандарта, onlyFill, onlyZETNormFill)
            End If

            Dim RB As DataRow()
            Dim RBl As DataRow
            ' Top-level cycles are those whose parent code is null or 0, sorted by Идентификатор.
            RB = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Код & " and IsNull(КодРодителя,0)=0", "Идентификатор ASC")
            For i = 0 To RB.Length - 1
                RBl = RB(i)
                ' For EduAsp plans, the individual pseudo-block is placed just before the
                ' electives block, so it appears above it in the grid.
                If RBl("СтарыйКод") = CNs.vБЛОК_Факультативы And myRUP.EduAsp Then
                    FillBlockAsp3(r, Nothing, CNs.vXИндивид, onlyFill, onlyZETNormFill)
                End If
                FillBlockAsp3(r, RBl, RBl("ТипБлока"), onlyFill, onlyZETNormFill)
            Next i

        End With
    End Sub
    ''' <summary>
    ''' Writes one block at row r, and when a data row is given, writes its children recursively in
    ''' depth-first order. On a full build each block gets its own spacer row first, so r is
    ''' advanced past that spacer before the main row.
    ''' </summary>
    Private Sub FillBlockAsp3(ByRef r As Integer, ByVal myRow As DataRow, ByVal vTypeBlock As Integer, Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)

        With fGrid
            If Not onlyFill Then Create_NoneRowAsp3(r)

            r += 1

            ' Pseudo-blocks have no data row, so their type comes from the argument. Real blocks
            ' take their type from their own ТипБлока column.
            If (myRow Is Nothing) Then
                CreateAndFill_MainBlockRowAsp3(r, Nothing, vTypeBlock, onlyFill, onlyZETNormFill)
            Else

                CreateAndFill_MainBlockRowAsp3(r, myRow, myRow("ТипБлока"), onlyFill, onlyZETNormFill)

                ' VB's And binds tighter than Or. Children are therefore visited unless the row is
                ' a discipline and the plan is not EduAsp, so in that case a discipline's sub-rows
                ' are not shown.
                If GetValueIsDBNull(myRow("СтарыйКод")) = CNs.vXVidDisciplini_Discipline And myRUP.EduAsp Or GetValueIsDBNull(myRow("СтарыйКод")) <> CNs.vXVidDisciplini_Discipline Then
                    ' Child rows are matched by КодРодителя with no sort order given. Each child
                    ' gets its own spacer and main row through the recursive call.
                    For Each Rpr As DataRow In myRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & myRow("Код"))
                        FillBlockAsp3(r, Rpr, Rpr("ТипБлока"), onlyFill, onlyZETNormFill)
                    Next
                End If
            End If

        End With
    End Sub

End Class
