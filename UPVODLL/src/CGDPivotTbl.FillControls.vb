' Builds and fills the grid block that shows required interim assessment forms, with one row for
' each control type that has a nonzero count in the module plan. On a full build it appends the
' rows, merges the caption and label cells and draws borders. It then writes per-column counts and
' per-block totals, and tags a cell with "{>Max}" when a count exceeds the matching limit in
' PlanParamRow. The field Rw3CntrF records where the block starts, and a later onlyFill call
' depends on it. So the method must first run with onlyFill False, and the block must still end at
' the grid's last row.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports FlexCell

Partial Public Class CGDPivotTbl

#Region "Реквизиты"

#End Region


    'Добавление строк блока форм контроля
    Private Sub CreateAndFillControls(Optional ByVal onlyFill As Boolean = False)
        Dim Col3 As Integer
        With fGrid
            'Цвет фона номера дисциплины
            Dim cColor As Color
            ' Only styles 1 and 2 pick a colour; any other value leaves cColor at its default
            ' Color value.
            Select Case DRANOLOR.[Global].UpVOColorStyle
                Case 1
                    cColor = Color.FromArgb(255, 220, 204, 234) 'фиолетовый
                Case 2
                    cColor = Color.FromArgb(255, 222, 205, 182) 'розовый
            End Select
            Dim NumRw As Integer = 0
            ' Counts the block's rows; the fill loop below applies the same filter, so row offset
            ' ir never passes NumRw.
            For Each oCntrlType As CControlType In myPlan.ControlsColl
                If myRUP.ModulPlan.ControlsCount_FactC(oCntrlType.Code) > 0 Then NumRw = NumRw + 1
            Next
            ' With no matching control types, nothing is added and Rw3CntrF keeps its previous
            ' value.
            If NumRw = 0 Then Exit Sub
            ' When onlyFill is True, rows are neither created nor relabelled. Only the numbers and
            ' tags are rewritten, at the position stored in Rw3CntrF.
            If Not onlyFill Then
                Create_NoneRow(.Rows)
                Dim Rw3Cntrel As Integer = .Rows
                ' Example: if the grid has 40 rows here and three types qualify, the block uses
                ' rows 40–42 and .Rows becomes 43.
                Rw3CntrF = .Rows
                .Rows += NumRw
                .Range(Rw3CntrF, 1, .Rows - 1, .Cols - 1).Locked = False
                ' Columns 0 and 1 are merged down the whole block, so its caption appears once
                ' beside all the type rows.
                .Range(Rw3CntrF, 0, Rw3CntrF + NumRw - 1, 0).Merge()
                .Range(Rw3CntrF, 1, Rw3CntrF + NumRw - 1, 1).Merge()
                .Cell(Rw3CntrF, 1).Text = "Обязательные формы промежуточной аттестации"
                .Cell(Rw3CntrF, 1).WrapText = True
                With .Range(Rw3CntrF, 1, Rw3CntrF + NumRw - 1, .Cols - 1)
                    .Borders(EdgeEnum.geInsideHorizontal Or EdgeEnum.geInsideVertical) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.geLeft Or EdgeEnum.geTop Or EdgeEnum.geBottom Or EdgeEnum.geRight) = LineStyleEnum.Thin
                End With
                ' Each new row's columns 15–20 are unlocked just long enough to merge them, then
                ' locked again.
                For iRw = Rw3Cntrel To .Rows - 1
                    .Range(iRw, 15, iRw, 20).Locked = False
                    .Range(iRw, 15, iRw, 20).MergeCells = True
                    .Range(iRw, 15, iRw, 20).Locked = True
                Next
            End If
            ' Unlocks from Rw3CntrF to the last grid row, because every write below targets cells
            ' in that range.
            .Range(Rw3CntrF, 1, .Rows - 1, .Cols - 1).Locked = False
            Dim ir As Integer = 0
            Dim Max As Boolean = False
            Dim Scnt As Integer = 0
            Dim iScnt As Integer = 0

            For Each oCntrlType As CControlType In myPlan.ControlsColl  'Цикл по форме контроля
                If myRUP.ModulPlan.ControlsCount_FactC(oCntrlType.Code) > 0 Then
                    If Not onlyFill Then
                        ' The label is merged across columns 2–20; per-column count cells are
                        ' merged separately below.
                        .Range(Rw3CntrF + ir, 2, Rw3CntrF + ir, 20).Merge()
                        .Cell(Rw3CntrF + ir, 2).Text = "  " + UCase(oCntrlType.Name) + " (" + oCntrlType.Abbr + ")"
                        If myRUP.EduSPO_NPO Then
                            .Cell(Rw3CntrF + ir, 2).FontSize = 8
                            .Row(Rw3CntrF + ir).AutoFit()
                        End If
                        .Cell(Rw3CntrF + ir, 2).WrapText = True
                        .Cell(Rw3CntrF + ir, 2).Alignment = AlignmentEnum.geLeftVCenter
                    End If

                    For s = 1 To myPlan.CountC
                        ' Col3 is the first column of block s; its next two cells are merged to
                        ' hold the block total.
                        Col3 = FirstCColToC3(s)
                        LastCColToC3(s)
                        If Not onlyFill Then
                            .Range(Rw3CntrF + ir, Col3 + 1, Rw3CntrF + ir, Col3 + 2).Merge()
                            .Cell(Rw3CntrF + ir, Col3 + 1).BackColor = cColor
                        End If
                        ' iScnt sums the per-iS counts of block s and becomes that block's total.
                        iScnt = 0
                        For [iS] = 1 To myPlan.CountI
                            ' Max is cleared for each iS, so a tag reflects only that column's own
                            ' check.
                            Max = False
                            Dim rr1 As Integer = FirstIColToC3(s, [iS])
                            Dim rr2 As Integer = LastIColToC3(s, [iS])
                            .Range(Rw3CntrF + ir, rr1, Rw3CntrF + ir, rr2).Merge()
                            .Cell(Rw3CntrF + ir, rr1).BackColor = Constants.cColorKafName
                            ' Count of this control type in block s and sub-column iS; zero leaves
                            ' the cell blank.
                            Scnt = myRUP.ModulPlan.ControlsCount_FactC(oCntrlType.Code, s, [iS], 0)
                            iScnt = iScnt + Scnt 'сумма по блоку
                            .Cell(Rw3CntrF + ir, rr1).Text = If(Scnt > 0, Scnt, "")
                            '-------- Проверка на максимум --------------------
                            If myRUP.ZaochF And myRUP.CountI > 1 Then
                                If oCntrlType.Code = 1 Then
                                    If Not myRUP.PlanParamRow.IsFlag_CntrlExSemNull AndAlso myRUP.PlanParamRow.Flag_CntrlExSem Then
                                        Max = Scnt > Main.GetValueIsDBNull(myRUP.PlanParamRow("CntrlExSemMax"))
                                    End If
                                ElseIf oCntrlType.Code = 2 Or oCntrlType.Code = 3 Then
                                    If Not myRUP.PlanParamRow.IsFlag_CntrlZachSemNull AndAlso myRUP.PlanParamRow.Flag_CntrlZachSem Then
                                        ' Codes 2 and 3 share one limit, so their combined count
                                        ' is compared and both rows get the same result.
                                        Max = (myRUP.ModulPlan.ControlsCount_FactC(2, s, [iS], 0) + myRUP.ModulPlan.ControlsCount_FactC(3, s, [iS], 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("CntrlZachSemMax"))
                                    End If
                                ElseIf oCntrlType.Code = 5 Or oCntrlType.Code = 4 Then
                                    If oCntrlType.Code = 5 And Not myRUP.PlanParamRow.IsFlag_CntrlKRNull And Not myRUP.PlanParamRow.IsFlagKRSemNull Then
                                        If myRUP.PlanParamRow.Flag_CntrlKR And myRUP.PlanParamRow.FlagKRSem Then
                                            Max = (myRUP.ModulPlan.ControlsCount_FactC(5, s, [iS], 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("KRSemCount"))
                                        End If
                                    End If
                                    If oCntrlType.Code = 4 And Not myRUP.PlanParamRow.IsFlag_CntrlKPNull And Not myRUP.PlanParamRow.IsFlagKPSemNull Then
                                        If myRUP.PlanParamRow.Flag_CntrlKP And myRUP.PlanParamRow.FlagKPSem Then
                                            Max = (myRUP.ModulPlan.ControlsCount_FactC(4, s, [iS], 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("KPSemCount"))
                                        End If
                                    End If
                                    ' Military fallback, tried only if no earlier check set Max.
                                    ' It compares the combined code 4 and 5 count with half the
                                    ' sum of both limits. Example: limits 2 and 1 give 1.5, so
                                    ' counts 2 and 1 (sum 3) are tagged.
                                    If Max = False And myRUP.Settings.Military Then
                                        If Not myRUP.PlanParamRow.IsFlagKRSemNull And Not myRUP.PlanParamRow.IsFlagKPSemNull Then
                                            If myRUP.PlanParamRow.FlagKRSem Or myRUP.PlanParamRow.FlagKPSem Then
                                                Max = (myRUP.ModulPlan.ControlsCount_FactC(5, s, [iS], 0) + myRUP.ModulPlan.ControlsCount_FactC(4, s, [iS], 0)) > (Main.GetValueIsDBNull(myRUP.PlanParamRow("KRSemCount")) + Main.GetValueIsDBNull(myRUP.PlanParamRow("KPSemCount"))) / 2
                                            End If
                                        End If
                                    End If
                                End If
                                ' The tag is set to "" when Max is False, so an onlyFill rerun
                                ' clears an earlier mark.
                                If Max Then
                                    .Cell(Rw3CntrF + ir, rr1).Tag = "{>Max}"
                                Else
                                    .Cell(Rw3CntrF + ir, rr1).Tag = ""
                                End If
                            End If
                        Next

                        ' Block-level limits apply for ZaochF with a single iS, or for OZF when
                        ' CountS is above zero.
                        If (myRUP.ZaochF AndAlso myRUP.CountI = 1) OrElse (myRUP.OZF AndAlso myRUP.CountS > 0) Then
                            If oCntrlType.Code = 1 Then
                                If Not myRUP.PlanParamRow.IsFlag_CntrlExNull AndAlso myRUP.PlanParamRow.Flag_CntrlEx Then
                                    ' Code 1 compares the summed iScnt. The other codes query
                                    ' ControlsCount_FactC with iS set to 0.
                                    Max = iScnt > Main.GetValueIsDBNull(myRUP.PlanParamRow("CntrlExMax"))
                                End If
                            ElseIf oCntrlType.Code = 2 Or oCntrlType.Code = 3 Then
                                If Not myRUP.PlanParamRow.IsFlag_CntrlZachNull AndAlso myRUP.PlanParamRow.Flag_CntrlZach Then
                                    Max = (myRUP.ModulPlan.ControlsCount_FactC(2, s, 0, 0) + myRUP.ModulPlan.ControlsCount_FactC(3, s, 0, 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("CntrlZachMax"))
                                End If
                            ElseIf oCntrlType.Code = 5 Or oCntrlType.Code = 4 Then
                                If oCntrlType.Code = 5 And Not myRUP.PlanParamRow.IsFlag_CntrlKRNull And Not myRUP.PlanParamRow.IsFlagKRYearNull Then
                                    If myRUP.PlanParamRow.Flag_CntrlKR And myRUP.PlanParamRow.FlagKRYear Then
                                        Max = (myRUP.ModulPlan.ControlsCount_FactC(5, s, 0, 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("KRAllCount"))
                                    End If
                                End If
                                If oCntrlType.Code = 4 And Not myRUP.PlanParamRow.IsFlag_CntrlKPNull And Not myRUP.PlanParamRow.IsFlagKPYearNull Then
                                    If myRUP.PlanParamRow.Flag_CntrlKP And myRUP.PlanParamRow.FlagKPYear Then
                                        Max = (myRUP.ModulPlan.ControlsCount_FactC(4, s, 0, 0)) > Main.GetValueIsDBNull(myRUP.PlanParamRow("KPAllCount"))
                                    End If
                                End If
                            End If
                            ' Max is only reassigned when a matching rule applies; otherwise it
                            ' keeps its value from the iS loop.
                            If Max Then
                                .Cell(Rw3CntrF + ir, Col3 + 1).Tag = "{>Max}"
                            Else
                                .Cell(Rw3CntrF + ir, Col3 + 1).Tag = ""
                            End If
                        End If
                        ' The total is written for every block, whether or not a limit check ran.
                        .Cell(Rw3CntrF + ir, Col3 + 1).Text = If(iScnt > 0, iScnt, "")
                    Next
                    ' ir advances only for shown types, keeping each type on its own row.
                    ir = ir + 1
                End If
            Next
            ' After all numbers are written, the whole block is locked again.
            .Range(Rw3CntrF, 1, .Rows - 1, .Cols - 1).Locked = True
        End With
    End Sub

End Class
