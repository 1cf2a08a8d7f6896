' Fills the pivot grid fGrid with block rows and, when onlyFill is False, with header rows, merges
' and borders. CreateAndFillBlocks walks the plan's top-level cycles of block type 1 in Номер
' order and passes each one to FillBlock, which recurses into child cycles. An integer row cursor
' passed ByRef moves down the grid through all these calls. Fixed blocks 12, 11, 1000 and 1001 are
' placed before or between the cycles when plan flags allow. CreateAndFillNoteKont writes a
' separate merged note row giving the contact-hours percentage and its formula.
Partial Public Class CGDPivotTbl

    Private Sub CreateAndFillNoteKont(Optional ByVal onlyFill As Boolean = False, Optional vis As Boolean = True)
        With Me.fGrid
            ' Unless EduBak, EduSpec or EduMag is set, the note is hidden whatever vis the caller
            ' passed.
            If (Not myRUP.EduBak AndAlso Not myRUP.EduSpec AndAlso Not myRUP.EduMag) Then
                vis = False
            End If
            Dim C1 As Integer
            Dim C2 As Integer
            C1 = Me.FirstCColToC3(1) + 1

            For colC = .Cols - 1 To C1 Step -1
                If .Column(colC).Visible Then
                    Exit For
                End If
            Next

            C2 = .Cols - 1

            ' The note range is unlocked so it can be merged and written, then locked again
            ' further down so the user cannot edit it.
            .Range(Rw3KontDisc, C1, Rw3KontDisc, .Cols - 1).Locked = False

            .Range(Rw3KontDisc, C1, Rw3KontDisc, .Cols - 1).Merge()

            Dim Kol_ka As Decimal = 0
            Dim Kol_obsh As Decimal = 0
            ' Kol_ka and Kol_obsh go in at zero and are printed as the numerator and denominator
            ' of the formula after this call.
            Dim PercentKont As Single = Me.myRUP.ModulPlan.PercentKontH(Kol_ka, Kol_obsh, 0, GetValueIsDBNull(Me.myRUP.PlanParamRow("Flag_KontPereatt")))
            ' The text appears only when vis is set, the percentage is positive and OST is exactly
            ' 3.75, so for OST 3.5 the cell stays blank.
            Dim Otoraz As Boolean = (vis) And (PercentKont > 0) And (myRUP.OST = 3.75)

            ' Clearing the cell first leaves a blank row, not old text, whenever Otoraz is False.
            .Cell(Rw3KontDisc, C1).Text = ""

            If Otoraz Then
                .Cell(Rw3KontDisc, C1).Text = "- отношение суммы часов конт. работы по дисциплинам " +
                    If((GetValueIsDBNull(Me.myRUP.PlanParamRow("Flag_KontPereatt")) And (GetValueIsDBNull(Me.myRUP.MyPlanRow("ИзученоКонтЧасов")) > 0)),
                       "(включая изученные) ", "") +
                    "к общему объему времени, отводимому на реализацию дисциплин" + If(Me.myRUP.IsElektPhis(), "(с учетом элек. дисц. по физ. к. и спорту) ", "") + ": (" _
                        + Kol_ka.ToString() + " / " + Kol_obsh.ToString() + ") * 100% = " + PercentKont.ToString() + "%"
            End If

            .Cell(Rw3KontDisc, C1).Alignment = FlexCell.AlignmentEnum.CenterCenter
            .Cell(Rw3KontDisc, C1).WrapText = True

            .Row(Rw3KontDisc).AutoFit()


            ' AutoFit sizes the row to the wrapped text, then fixed padding is added: 35 when
            ' ZaochF or OZF is set with CountI of 1, otherwise 25.
            .Row(Rw3KontDisc).Height += If(((myRUP.ZaochF OrElse myRUP.OZF) And (myRUP.CountI = 1)), 35, 25)

            ' The extra 10 applies under the same condition that adds the longer wording to the
            ' note.
            If Otoraz And (GetValueIsDBNull(Me.myRUP.PlanParamRow("Flag_KontPereatt")) And (GetValueIsDBNull(Me.myRUP.MyPlanRow("ИзученоКонтЧасов")) > 0)) Then
                .Row(Rw3KontDisc).Height += 10
            End If

            .Range(Rw3KontDisc, C1, Rw3KontDisc, .Cols - 1).Locked = True
            ' The outline starts at C1 - 1 so the column left of the note is boxed in too.
            .Range(Rw3KontDisc, C1 - 1, Rw3KontDisc, .Cols - 1).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin


        End With

    End Sub

    Private Sub CreateAndFillBlocks(Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)
        Dim lC1 As Integer, lC2 As Integer
        ' Rows 0–3 hold the course and period headers built below, so block rows start at 4.
        Dim r As Integer = 4
        With Me.fGrid

            ' Non-EduSPO_NPO plans always get block 12; EduSPO_NPO plans get it only when a row or
            ' cycle has the Факультатив/Факультативы flag set.
            If Not myRUP.EduSPO_NPO OrElse myRUP.PlanDS.ПланыСтроки.Select("Факультатив = 1").Length > 0 OrElse myRUP.PlanDS.ПланыЦиклы.Select("Факультативы = 1").Length > 0 Then
                Me.FillBlock(r, Nothing, 12, onlyFill, onlyZETNormFill) 'Факультативные дисциплины
            End If
            Me.FillBlock(r, Nothing, 11, onlyFill, onlyZETNormFill) 'Итоговая аттестация
            If (myRUP.OST = 3) And (myRUP.EduBak Or myRUP.EduMag Or myRUP.EduSpec) Then
                Me.FillBlock(r, Nothing, 1000, onlyFill, onlyZETNormFill)
            End If
            For Each MyRow As DataRow In myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Код & " and ТипБлока=1 AND КодРодителя is null", "Номер ASC")
                ' In EduAsp plans, block 1001 goes directly before the cycle whose СтарыйКод
                ' equals CNs.СтарНеделОстаток.
                If (GetValueIsDBNull(MyRow("СтарыйКод")) = CNs.СтарНеделОстаток) And myRUP.EduAsp Then
                    Me.FillBlock(r, Nothing, 1001, onlyFill, onlyZETNormFill) '--- Тема НИР
                End If
                Me.FillBlock(r, MyRow, MyRow("ТипБлока"), onlyFill, onlyZETNormFill)
            Next
            If Not onlyFill Then

                Dim CountC = myPlan.CountC
                ' In each course's column span, lC1 is a narrow spacer, lC1+1 a visible total,
                ' lC1+2 a hidden total, and the period column pairs follow.
                For colC = 1 To CountC Step 1
                    lC1 = Me.FirstCColToC3(colC)
                    lC2 = Me.LastCColToC3(colC)
                    .Range(0, lC1 + 1, 0, lC2).Merge()

                    .Cell(0, lC1 + 1).Text = "Курс " + colC.ToString()

                    Me.MergeCells(0, lC1 + 0, 3, lC1 + 0, "", True)
                    Me.MergeCells(1, lC1 + 1, 3, lC1 + 1, "Всего", True)
                    Me.MergeCells(1, lC1 + 2, 3, lC1 + 2, "Всего", True)


                    .Column(lC1 + 0).Width = 3
                    .Column(lC1 + 1).Visible = True
                    .Column(lC1 + 2).Visible = False

                    Dim iC1 As Integer, iC2 As Integer
                    For colI = 1 To myPlan.CountI Step 1
                        iC1 = Me.FirstIColToC3(colC, colI)
                        iC2 = Me.LastIColToC3(colC, colI)
                        .Range(1, iC1, 3, iC2).Merge()

                        ' Period numbers run on across courses: with CountI = 2, course 2 period 1
                        ' gets number 3.
                        .Cell(1, iC1).Text = Me.myRUP.Settings.PeriodAbbr + " " + Main.GetStrImestrNum((colC - 1) * myPlan.CountI + colI)

                        If myRUP.Settings.PeriodAbbr.Length() > 5 Then
                            .Cell(1, iC1).WrapText = True
                            .Column(iC1).Width += 2
                        End If
                        .Column(iC1 + 0).Visible = True
                        .Column(iC1 + 1).Visible = False
                    Next colI

                    ' With one period per course the total column is hidden and the course caption
                    ' spans rows 0–3 over the spacer and both totals.
                    If myPlan.CountI = 1 Then
                        .Column(lC1 + 1).Visible = False
                        .Range(0, lC1, 3, lC1 + 2).Merge()
                        .Cell(0, lC1).Text = "Курс " + colC.ToString()
                    End If
                Next colC

                ' Fixed columns 7–13 get full grid lines and column 14 only an outline, from row 4
                ' to the last row.
                .Range(4, 7, .Rows - 1, 13).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                .Range(4, 7, .Rows - 1, 13).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin

                .Range(4, 14, .Rows - 1, 14).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

                .ExtendLastCol = False
                .EnterKeyMoveTo = FlexCell.MoveToEnum.NextCol
                .DrawMode = FlexCell.DrawModeEnum.Flat
            End If
        End With
    End Sub

    ''' <summary>
    ''' r is ByRef, so every nested call moves the same cursor. Types 2 and 3 get no separator row.
    ''' Other types get one, created only when onlyFill is False, but r advances in both cases so
    ''' rows line up between the build and fill passes.
    ''' </summary>
    Private Sub FillBlock(ByRef r As Integer, ByVal myRow As DataRow, ByVal vTypeBlock As Integer, Optional ByVal onlyFill As Boolean = False, Optional ByVal onlyZETNormFill As Boolean = False)
        With Me.fGrid
            If (vTypeBlock <> 2) And (vTypeBlock <> 3) Then
                If Not onlyFill Then Me.Create_NoneRow(r)
                r += 1
            End If
            If myRow Is Nothing Then
                Me.CreateAndFill_MainBlockRow(r, Nothing, vTypeBlock, onlyFill, onlyZETNormFill)
            Else
                ' For a real cycle the block type is read again from the row and vTypeBlock is
                ' ignored.
                Me.CreateAndFill_MainBlockRow(r, myRow, myRow("ТипБлока"), onlyFill, onlyZETNormFill)

                ' Child cycles are skipped only when OST is below 3.5 and СтарыйКод gives
                ' CNs.СтарДиплом, unless it is DBNull with a ТипОбъекта other than ПрактикаНаправ.
                If (GetValueIsDBNull(myRow("СтарыйКод")) <> CNs.СтарДиплом) Or
                    ((IsDBNull(myRow("СтарыйКод"))) And
                    (myRow("ТипОбъекта") <> TypeObject.ПрактикаНаправ)) Or
                    (myRUP.OST >= 3.5) Then
                    ' EduSPO_NPO plans order children by Номер and others by ТипБлока; each child
                    ' recurses with the shared r.
                    For Each MRow As DataRow In myRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & myRow("Код"), If(myRUP.EduSPO_NPO = True, "Номер ASC", "ТипБлока ASC"))
                        Me.FillBlock(r, MRow, MRow("ТипБлока"), onlyFill, onlyZETNormFill)
                    Next
                End If
            End If
        End With
    End Sub

End Class
