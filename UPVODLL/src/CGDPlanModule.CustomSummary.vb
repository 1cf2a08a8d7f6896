' Computes the custom footer and group summaries of a curriculum plan grid across the three phases
' the grid raises. Start clears the accumulator sumfield, Calculate adds each qualifying row's
' cell, and Finalize subtracts the totals of electives, specialized courses and some blocks before
' writing the rounded result. For footer totals, the summary item's field name can then choose a
' replacement value: the numeric suffix of names such as Rezerv_S, HinW, PrY, Aud or ZET_ is
' decoded into a year and a term within it, and the figure is fetched from fModPlan. Many branches
' also write a marker string into the item's Tag when a value breaks a norm from fRUP.Norms or
' comes back as -1. Because sumfield is not a local, the phases of one summary item must run in
' order and must not interleave with another item's.
Imports System.Windows.Forms
Imports SOLBEFEN
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.ButtonsPanelControl
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet

Partial Public Class CGDPlanModule

    ''' <summary>
    ''' Entered once per phase for each summary item, and only the Finalize phase writes
    ''' e.TotalValue, so all deductions and overrides happen there.
    ''' </summary>
    Private Sub CustomSummaryCalculate(ByVal sender As Object, ByVal e As DevExpress.Data.CustomSummaryEventArgs)

        ' Precondition: sender must be a GridView, because View is dereferenced on the next
        ' statements without a check.
        Dim View As GridView = TryCast(sender, GridView)
        ' The item's FieldName drives every special case below, from the Rezerv_S skip in
        ' Calculate to the replacement branches in Finalize.
        Dim item As DevExpress.XtraGrid.GridSummaryItem = TryCast(e.Item, DevExpress.XtraGrid.GridSummaryItem)
        ' Scratch values for Finalize: PrYear and colPos hold the decoded year and term, and the
        ' others hold fetched figures that are checked against norms.
        Dim PrYear As Integer = 0
        Dim colPos As Integer = 0
        Dim aValue As Single = 0
        Dim aHoursInWeekSal As Decimal = 0
        Dim aAudHoursTotal As Decimal = 0
        Dim aZETTotal As Decimal = 0

        ' Any phase whose row handle maps to no DataRow returns at once, so neither sumfield nor
        ' TotalValue is touched in that phase.
        If View.GetDataRow(e.RowHandle) Is Nothing Then Return
        ' One flag for both plan kinds fRUP.EduSPO3p and fRUP.EduSPO3pp. It limits practice-block
        ' rows in Calculate and adds the tobSpecKurs deduction in Finalize.
        Dim EduSPO3p As Boolean = fRUP.EduSPO3p OrElse fRUP.EduSPO3pp

        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Start Then
            ' sumfield is shared by all summary items, so it must be cleared here or the previous
            ' item's total would be carried in.
            sumfield = 0
        End If
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Calculate Then
            Dim aCalc As Boolean = False
            Dim aIsSel As Boolean = False
            Dim aRow As DataRow = View.GetDataRow(e.RowHandle)
            If Not IsDBNull(aRow("IsSelect")) Then aIsSel = aRow("IsSelect")
            ' A row counts only if its IDProfil matches either the plan's КодАктивногоООП or its
            ' КодООП. Under asAspFGT2022, the row must also not be marked Elective.
            aCalc = (GetValueIsDBNull(aRow("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) _
                    OrElse GetValueIsDBNull(aRow("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодООП"))) _
                    AndAlso (InStr(item.FieldName, "ZET") = Nothing OrElse (Not e.IsTotalSummary) _
                        OrElse ((InStr(item.FieldName, "ZET") > Nothing) AndAlso e.IsTotalSummary)) AndAlso Not (GetValueIsDBNull(aRow("Elective")) AndAlso PlanMod.RUP.asAspFGT2022)
            aIsSel = aCalc
            If aIsSel Then
                If EduSPO3p Then
                    ' VB binds AndAlso tighter than OrElse, so this keeps any row that is not a
                    ' tobPrBlock. A practice block is kept only when YPrWithTO is set and its
                    ' TypePr equals tcnUpr.
                    aIsSel = (aRow("TypeObject") <> TypeObject.tobPrBlock) OrElse fRUP.YPrWithTO AndAlso GetValueIsDBNull(aRow("TypePr")) = CNs.tcnUpr 'если ОК в профподготовке
                End If
            End If
            ' Rezerv_S columns are never summed from rows; their footer value is taken from
            ' fModPlan.Rezerv in Finalize instead.
            If aIsSel And InStr(item.FieldName, "Rezerv_S") = Nothing Then
                ' Null cells add nothing, and once the grid reports TotalValueReady no further
                ' values are added.
                If Not IsDBNull(e.FieldValue) And Not e.TotalValueReady Then
                    ' Convert.ToDecimal accepts any numeric cell type, so integer and fractional
                    ' columns add into the same sum.
                    sumfield += Convert.ToDecimal(e.FieldValue)
                End If
            End If
        End If
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Finalize Then
            Dim aIsGroupPP As Boolean = False
            Dim aIsGroupOPBLK As Boolean = False
            Dim aIDPPBlk As Integer = 0
            Dim aIDParentBlk As Integer = 0
            Dim aHoursInWeekSum As Boolean
            ' Groups are classified only for EduSPO_NPO plans, using the block ids of the row at
            ' e.RowHandle. Only a top-level group (GroupLevel 0) can count as the PP block or the
            ' OP block group. In other plans both ids stay 0, which also disables the block-hours
            ' deduction further down.
            If e.IsGroupSummary AndAlso fRUP.EduSPO_NPO Then
                Dim aRow As DataRow = View.GetDataRow(e.RowHandle)
                If Not aRow Is Nothing Then
                    aIDPPBlk = GetValueIsDBNull(aRow("IDPPBlock"))
                    aIDParentBlk = GetValueIsDBNull(aRow("IDParentBlk"))
                End If
                aIsGroupPP = (aIDPPBlk = GetPPId) AndAlso (e.GroupLevel = 0)
                aIsGroupOPBLK = (aIDPPBlk = GetOPBlkId) AndAlso (e.GroupLevel = 0)
            End If
            ' HoursItogo and HPlanItogo are the hour totals whose block hours from
            ' HoursBlockItogEx and HoursFullItogEx are taken out or kept below.
            aHoursInWeekSum = (item.FieldName = "HoursItogo" OrElse item.FieldName = "HPlanItogo")
            ' Footer totals drop every elective cycle (Факультативы=true) that holds plan rows by
            ' subtracting that cycle's block total for this field. This is skipped for
            ' asAspFGT2022 plans and for fields starting with ET. Cycles without rows are passed
            ' over, so no block total is requested for them.
            If e.IsTotalSummary AndAlso Not PlanMod.RUP.asAspFGT2022 AndAlso item.FieldName <> "ETFact" AndAlso Left(item.FieldName, 2) <> "ET" Then
                'учитываем ДО
                Dim aDODS() As dsSOLBEFEN.ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.Select("Факультативы=true")
                For aDOInd = 0 To aDODS.Length - 1
                    Dim aDO As dsSOLBEFEN.ПланыЦиклыRow = aDODS(aDOInd)
                    If aDO.GetПланыСтрокиRows.Length > 0 Then
                        sumfield -= fModPlan.FieldBlockItog(item.FieldName, aDO.Код)
                    End If
                Next
                'для мин/макс ре не учитываем ОП в структуре
                If fRUP.Settings.spoTotalWithoutOP Then
                    ' With spoTotalWithoutOP, OP blocks from GetBlocksInOO are removed as well,
                    ' but for the two hour totals their HoursBlockItogEx share stays in. Example:
                    ' a block total of 100 with 20 from HoursBlockItogEx lowers sumfield by 80.
                    Dim aOPs() As Integer = fModPlan.GetBlocksInOO()
                    For Each aOPInd As Integer In aOPs
                        ' A block that is the КодРодителя of any cycle is left in the sum.
                        If (fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & aOPInd).Length = 0) Then
                            sumfield -= fModPlan.FieldBlockItog(item.FieldName, aOPInd) - If(aHoursInWeekSum, fModPlan.HoursBlockItogEx(aOPInd, 0, 0), 0)
                        End If
                    Next
                End If
            End If

            If EduSPO3p Then
                ' For SPO3p-style plans, tobSpecKurs cycles that contain rows are subtracted from
                ' footer totals and from the top-level PP group.
                If e.IsTotalSummary Or aIsGroupPP Then
                    Dim aSpecKurs() As dsSOLBEFEN.ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.tobSpecKurs)
                    For i = 0 To aSpecKurs.Length - 1
                        Dim aRow As dsSOLBEFEN.ПланыЦиклыRow = aSpecKurs(i)
                        If aRow.GetПланыСтрокиRows.Length > 0 Then
                            sumfield -= fModPlan.FieldBlockItog(item.FieldName, aRow.Код)
                        End If
                    Next
                End If
            End If
            ' Applies to EduSPO3pp group summaries that carry block ids. Hour totals lose the
            ' hours of the PP block at the top level and those of the parent block at deeper
            ' levels. Comparing with Nothing means comparing with 0, so a zero id counts as
            ' absent.
            If aIDPPBlk <> Nothing OrElse aIDParentBlk <> Nothing Then
                If fRUP.EduSPO3pp AndAlso e.IsGroupSummary Then
                    If aHoursInWeekSum Then sumfield -= fModPlan.HoursBlockItogEx(If(e.GroupLevel = 0 AndAlso aIDPPBlk <> Nothing, aIDPPBlk, aIDParentBlk), 0, 0)
                End If
            End If
            ' In Auditor attestation mode, footer hour totals also drop HoursFullItogEx(0, 0).
            If fRUP.EduSPO3pp AndAlso fRUP.Settings.SPOPAttMode = RUP.PAttModeEnumSPO3pp.Auditor AndAlso e.IsTotalSummary Then
                If aHoursInWeekSum Then sumfield -= fModPlan.HoursFullItogEx(0, 0)
            End If

            ' Rounds to two decimals through CInt, which rounds halves to even. For example, 7.125
            ' becomes 712.5, then 712, then 7.12, while 7.375 becomes 7.38. Branches below that
            ' set e.TotalValue replace this value; all other fields keep it.
            e.TotalValue = SetValueIsDBNull(CInt(sumfield * 100) / 100)

            If e.IsTotalSummary Then
                If Not item Is Nothing Then
                    Dim aFldName As String = item.FieldName
                    ' Field names end in a running column number. With CountS columns per year,
                    ' (n-1)\CountS+1 gives the year and the remainder gives the column: for
                    ' example, CountS 2 and Rezerv_S5 give year 3, column 1. The suffix is
                    ' converted to Integer implicitly, so a non-numeric suffix throws
                    ' InvalidCastException.
                    If InStr(aFldName, "Rezerv_S") > 0 Then
                        colPos = Replace(aFldName, "Rezerv_S", "")
                        PrYear = (colPos - 1) \ fModPlan.CountS + 1
                        colPos = colPos - (PrYear - 1) * fModPlan.CountS
                        ' An invalid position leaves aValue at 0, so the footer shows 0.
                        If PrYear > 0 And colPos > 0 Then aValue = fModPlan.Rezerv(PrYear, colPos)
                        e.TotalValue = SetValueIsDBNull(CInt(aValue * 100) / 100)
                        item.Tag = ""
                        ' Tag is cleared first so that a mark from an earlier pass does not
                        ' linger; {<0} marks a negative reserve.
                        If aValue < 0 Then item.Tag = "{<0}"
                    ElseIf InStr(aFldName, "HinW") > 0 Then
                        colPos = Replace(aFldName, "HinW", "")
                        PrYear = (colPos - 1) \ fModPlan.CountI + 1
                        colPos = colPos - (PrYear - 1) * fModPlan.CountI
                        If PrYear > 0 And colPos > 0 Then aHoursInWeekSal = fModPlan.HInW54_I(PrYear, colPos, 0)
                        ' A result of -1 is shown as 0 and marked {Inf}, while values above
                        ' fRUP.Norms.HInWeek are marked {>54}.
                        e.TotalValue = SetValueIsDBNull(If(aHoursInWeekSal >= 0, aHoursInWeekSal, 0))
                        item.Tag = ""
                        If aHoursInWeekSal > fRUP.Norms.HInWeek Then item.Tag = "{>54}"
                        If aHoursInWeekSal = -1 Then item.Tag = "{Inf}" : Return
                    ElseIf InStr(aFldName, "PrY") > 0 Then 'Практики
                        Dim aAt As String = ""
                        Dim aAtDiff As String = ""
                        Dim aAtN As Decimal = 0
                        Dim aAtDiffN As Decimal = 0
                        ' PrY, PrO and PrD share one pattern. An Itog field covers the whole plan
                        ' (year and term 0), a Name or Empty field stays blank, and any other
                        ' field is decoded into year and term. PracticeHours with 0 gives the main
                        ' hours and with 1 the diff hours; both stay 0 in EduSPO3p plans.
                        If InStr(aFldName, "Itog") > 0 Then
                            aAt = fModPlan.PlanLen_Sum(0, 0, TypeObject.tobPracticUchNED, True)
                            aAtDiff = fModPlan.PlanLenDiff_Sum(0, 0, TypeObject.tobPracticUchNED)
                            If Not fModPlan.RUP.EduSPO3p Then
                                aAtN = fModPlan.PracticeHours(TypeObject.tobPracticUchNED, 0, 0, 0, 0)
                                aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticUchNED, 1, 0, 0, 0)
                            End If
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "PrY", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aAt = fModPlan.PlanLen_Sum(PrYear, colPos, TypeObject.tobPracticUchNED, True)
                                aAtDiff = fModPlan.PlanLenDiff_Sum(PrYear, colPos, TypeObject.tobPracticUchNED)
                                If Not fModPlan.RUP.EduSPO3p Then
                                    aAtN = fModPlan.PracticeHours(TypeObject.tobPracticUchNED, 0, PrYear, colPos, 0)
                                    aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticUchNED, 1, PrYear, colPos, 0)
                                End If
                            End If
                        End If
                        If Not fModPlan.RUP.EduSPO3p Then
                            ' Example: 72 hours, 36 diff hours, 2 weeks and 1 diff week give "72
                            ' (36) [2 нед. (1 нед.)]". Zero hours drop the leading part, and empty
                            ' week values drop the bracket.
                            e.TotalValue = If(aAtN <> 0, aAtN & If(aAtDiffN <> 0, " (" & aAtDiffN & ")", ""), "") & If(aAt <> "" OrElse aAtDiff <> "", " [" & aAt & " нед." & If(aAtDiff <> "", " (" & aAtDiff & " нед.)", "") & "]", "")
                        Else
                            ' EduSPO3p plans show weeks only, for example "2 (1)".
                            e.TotalValue = aAt & If(aAtDiff <> "", " (" & aAtDiff & ")", "")
                        End If
                        Return
                    ElseIf InStr(aFldName, "PrO") > 0 Then 'Практики
                        Dim aAt As String = ""
                        Dim aAtDiff As String = ""
                        Dim aAtN As Decimal = 0
                        Dim aAtDiffN As Decimal = 0
                        If InStr(aFldName, "Itog") > 0 Then
                            ' Same pattern as the PrY branch, for tobPracticPrOsv.
                            aAt = fModPlan.PlanLen_Sum(0, 0, TypeObject.tobPracticPrOsv, True)
                            aAtDiff = fModPlan.PlanLenDiff_Sum(0, 0, TypeObject.tobPracticPrOsv)
                            If Not fModPlan.RUP.EduSPO3p Then
                                aAtN = fModPlan.PracticeHours(TypeObject.tobPracticPrOsv, 0, 0, 0, 0)
                                aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticPrOsv, 1, 0, 0, 0)
                            End If
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "PrO", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aAt = fModPlan.PlanLen_Sum(PrYear, colPos, TypeObject.tobPracticPrOsv, True)
                                aAtDiff = fModPlan.PlanLenDiff_Sum(PrYear, colPos, TypeObject.tobPracticPrOsv)
                                If Not fModPlan.RUP.EduSPO3p Then
                                    aAtN = fModPlan.PracticeHours(TypeObject.tobPracticPrOsv, 0, PrYear, colPos, 0)
                                    aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticPrOsv, 1, PrYear, colPos, 0)
                                End If
                            End If
                        End If
                        If Not fModPlan.RUP.EduSPO3p Then
                            e.TotalValue = If(aAtN <> 0, aAtN & If(aAtDiffN <> 0, " (" & aAtDiffN & ")", ""), "") & If(aAt <> "" OrElse aAtDiff <> "", " [" & aAt & " нед." & If(aAtDiff <> "", " (" & aAtDiff & " нед.)", "") & "]", "")
                        Else
                            e.TotalValue = aAt & If(aAtDiff <> "", " (" & aAtDiff & ")", "")
                        End If

                        Return
                    ElseIf InStr(aFldName, "PrD") > 0 Then 'Практики
                        Dim aAt As String = ""
                        Dim aAtDiff As String = ""
                        Dim aAtN As Decimal = 0
                        Dim aAtDiffN As Decimal = 0
                        If InStr(aFldName, "Itog") > 0 Then
                            ' Same pattern again, for tobPracticPrDeventology.
                            aAt = fModPlan.PlanLen_Sum(0, 0, TypeObject.tobPracticPrDeventology, True)
                            aAtDiff = fModPlan.PlanLenDiff_Sum(0, 0, TypeObject.tobPracticPrDeventology)
                            If Not fModPlan.RUP.EduSPO3p Then
                                aAtN = fModPlan.PracticeHours(TypeObject.tobPracticPrDeventology, 0, 0, 0, 0)
                                aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticPrDeventology, 1, 0, 0, 0)
                            End If
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "PrD", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aAt = fModPlan.PlanLen_Sum(PrYear, colPos, TypeObject.tobPracticPrDeventology, True)
                                aAtDiff = fModPlan.PlanLenDiff_Sum(PrYear, colPos, TypeObject.tobPracticPrDeventology)
                                If Not fModPlan.RUP.EduSPO3p Then
                                    aAtN = fModPlan.PracticeHours(TypeObject.tobPracticPrDeventology, 0, PrYear, colPos, 0)
                                    aAtDiffN = fModPlan.PracticeHours(TypeObject.tobPracticPrDeventology, 1, PrYear, colPos, 0)
                                End If
                            End If
                        End If
                        If Not fModPlan.RUP.EduSPO3p Then
                            e.TotalValue = If(aAtN <> 0, aAtN & If(aAtDiffN <> 0, " (" & aAtDiffN & ")", ""), "") & If(aAt <> "" OrElse aAtDiff <> "", " [" & aAt & " нед." & If(aAtDiff <> "", " (" & aAtDiff & " нед.)", "") & "]", "")
                        Else
                            e.TotalValue = aAt & If(aAtDiff <> "", " (" & aAtDiff & ")", "")
                        End If

                        Return

                    ElseIf InStr(aFldName, "FooCtrlEx") > 0 Then 'Экзамены
                        Dim aManyNames As String = ""
                        ' Each FooCtrl branch picks one control kind from ActRows. A Name field
                        ' shows the kind's upper-cased name and abbreviation from ControlsColl,
                        ' keyed by the kind's number as text. Other fields show the count for the
                        ' decoded year and term, and a count of "0" is shown blank.
                        Dim aMNAbbr As Integer = ActRows.ExternalExam
                        If InStr(aFldName, "Name") > 0 Then
                            With fModPlan.RUP.Plan.ControlsColl(aMNAbbr.ToString)
                                aManyNames = UCase(.Name) & " (" & .Abbr & ")"
                            End With
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "FooCtrlEx", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aManyNames = fModPlan.ControlsCount_FactC(aMNAbbr, PrYear, colPos, 0)
                            End If
                        End If
                        e.TotalValue = If(aManyNames <> "0", aManyNames, "")
                        Return

                    ElseIf InStr(aFldName, "FooCtrlZo") > 0 Then 'Консультации в ЭО
                        Dim aManyNames As String = ""
                        ' This test must come before FooCtrlZ, because FooCtrlZ is contained in
                        ' FooCtrlZo. Otherwise that branch would catch these fields, and Replace
                        ' would leave an "o" in front of the number.
                        Dim aMNAbbr As Integer = ActRows.ExternalConsOlimp
                        If InStr(aFldName, "Name") > 0 Then
                            With fModPlan.RUP.Plan.ControlsColl(aMNAbbr.ToString)
                                aManyNames = UCase(.Name) & " (" & .Abbr & ")"
                            End With
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "FooCtrlZo", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aManyNames = fModPlan.ControlsCount_FactC(aMNAbbr, PrYear, colPos, 0)
                            End If
                        End If
                        e.TotalValue = If(aManyNames <> "0", aManyNames, "")
                        Return

                    ElseIf InStr(aFldName, "FooCtrlZ") > 0 Then 'Зачеты
                        Dim aManyNames As String = ""
                        ' Reached only by names that contain FooCtrlZ but not FooCtrlZo, since
                        ' those were taken above.
                        Dim aMNAbbr As Integer = ActRows.Zachet
                        If InStr(aFldName, "Name") > 0 Then
                            With fModPlan.RUP.Plan.ControlsColl(aMNAbbr.ToString)
                                aManyNames = UCase(.Name) & " (" & .Abbr & ")"
                            End With
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "FooCtrlZ", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aManyNames = fModPlan.ControlsCount_FactC(aMNAbbr, PrYear, colPos, 0)
                            End If
                        End If
                        e.TotalValue = If(aManyNames <> "0", aManyNames, "")
                        Return

                    ElseIf InStr(aFldName, "PAtt") > 0 Then 'Практики аттестации
                        Dim aVal As Decimal = 0
                        If InStr(aFldName, "Itog") > 0 Then
                            ' Itog calls HoursFullItogEx without arguments, while other fields
                            ' pass the year, the term and an empty string.
                            aVal = fModPlan.HoursFullItogEx()
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "PAtt", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aVal = fModPlan.HoursFullItogEx(PrYear, colPos, "")
                            End If
                        End If
                        ' Zero shows an empty footer; otherwise the hours are followed by the week
                        ' count from GetLenWeekByHours in brackets.
                        e.TotalValue = If(aVal <> 0, aVal, "") & If(aVal <> 0, " [" & fModPlan.GetLenWeekByHours(aVal) & " нед.]", "")
                        Return

                    ElseIf InStr(aFldName, "SPO3ppSum") > 0 Then 'П.06
                        Dim aVal As CPlanModule.TotalSPO3ppSum
                        If InStr(aFldName, "Itog") > 0 Then
                            aVal = fModPlan.GetTotalSPO3ppSum()
                        ElseIf InStr(aFldName, "Name") = Nothing AndAlso InStr(aFldName, "Empty") = Nothing Then
                            colPos = Replace(aFldName, "SPO3ppSum", "")
                            PrYear = (colPos - 1) \ fModPlan.CountI + 1
                            colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            If PrYear > 0 And colPos > 0 Then
                                aVal = fModPlan.GetTotalSPO3ppSum(PrYear, colPos)
                            End If
                        End If
                        ' Shows "max / aud [weeks нед.]", writing "-" for a zero part. The weeks
                        ' are derived from the auditory hours and are omitted when those hours are
                        ' 0.
                        e.TotalValue = If(aVal.MaxVal = 0, "-", aVal.MaxVal) & " / " & If(aVal.AudVal = 0, "-", aVal.AudVal) & If(aVal.AudVal = 0, "", " [" & fModPlan.GetLenWeekByHours(aVal.AudVal) & " нед.]")
                        Return

                    ElseIf InStr(aFldName, "HinEx") > 0 Then 'Часы в неделю факультативы
                        ' Skipped for asOldSPO plans, which keep the rounded sum. When fRUP.CountS
                        ' is 0, the suffix is decoded per term with CountI. Otherwise it is a
                        ' per-year column decoded with fModPlan.CountS, and the term is fixed at
                        ' 1.
                        If Not fRUP.asOldSPO Then
                            colPos = Replace(aFldName, "HinEx", "")
                            If fRUP.CountS = 0 Then
                                PrYear = (colPos - 1) \ fModPlan.CountI + 1
                                colPos = colPos - (PrYear - 1) * fModPlan.CountI
                            Else
                                PrYear = (colPos - 1) \ fModPlan.CountS + 1
                                colPos = 1
                            End If
                            If PrYear > 0 And colPos > 0 Then aHoursInWeekSal = fModPlan.HInW54ex_I(PrYear, colPos, 0)
                            e.TotalValue = SetValueIsDBNull(If(aHoursInWeekSal >= 0, aHoursInWeekSal, 0))
                            item.Tag = ""
                            ' Checked against HInWeekEx, and a value of -1 is shown as 0 and
                            ' marked {Inf}.
                            If aHoursInWeekSal > fRUP.Norms.HInWeekEx Then item.Tag = "{>54}"
                            If aHoursInWeekSal = -1 Then item.Tag = "{Inf}" : Return
                        End If
                    ElseIf InStr(aFldName, "Aud") > 0 AndAlso InStr(aFldName, "AudN") = Nothing _
                        AndAlso aFldName <> "HPlanAud" AndAlso aFldName <> "HPlanAudN" AndAlso aFldName <> "VarAudBase" AndAlso aFldName <> "VarAudVar" Then 'Аудиторные часы
                        ' The name test excludes AudN fields and the four fixed names HPlanAud,
                        ' HPlanAudN, VarAudBase and VarAudVar, all of which contain Aud. Without
                        ' it, VarAudBase and VarAudVar would never reach their own branches below
                        ' and would fail the numeric conversion here.
                        colPos = Replace(aFldName, "Aud", "")
                        PrYear = (colPos - 1) \ fModPlan.CountI + 1
                        colPos = colPos - (PrYear - 1) * fModPlan.CountI
                        ' Correspondence forms (ZaochF or asZaochF) use the per-year total
                        ' AudHItog_C; the others use the per-term AudHInW32_TO_I. Both receive Not
                        ' EduSPO3p, and an invalid position leaves 0.
                        If PrYear > 0 And colPos > 0 Then _
                            aAudHoursTotal = If(fRUP.ZaochF OrElse fRUP.asZaochF, fModPlan.AudHItog_C(PrYear, Not EduSPO3p), fModPlan.AudHInW32_TO_I(PrYear, colPos, Not EduSPO3p))
                        e.TotalValue = SetValueIsDBNull(aAudHoursTotal)
                        item.Tag = ""
                        If aAudHoursTotal = -1 Then item.Tag = "{Inf}" : Return
                        ' SPO3p-style plans use the MinAud/MaxAud limits and others use
                        ' MinKont/MaxKont, taking the All pair for correspondence forms and InWeek
                        ' otherwise. Values that are too low and too high both get the same {>54}
                        ' mark.
                        If fRUP.EduSPO3p OrElse fRUP.EduSPO3pp Then
                            If fRUP.ZaochF OrElse fRUP.asZaochF Then
                                If aAudHoursTotal < fRUP.Norms.MinAudAll OrElse aAudHoursTotal > fRUP.Norms.MaxAudAll Then item.Tag = "{>54}" : Return
                            Else
                                If aAudHoursTotal < fRUP.Norms.MinAudInWeek OrElse aAudHoursTotal > fRUP.Norms.MaxAudInWeek Then item.Tag = "{>54}" : Return
                            End If
                        Else
                            If fRUP.ZaochF OrElse fRUP.asZaochF Then
                                If aAudHoursTotal < fRUP.Norms.MinKontAll OrElse aAudHoursTotal > fRUP.Norms.MaxKontAll Then item.Tag = "{>54}" : Return
                            Else
                                If aAudHoursTotal < fRUP.Norms.MinKontInWeek OrElse aAudHoursTotal > fRUP.Norms.MaxKontInWeek Then item.Tag = "{>54}" : Return
                            End If
                        End If
                    ElseIf aFldName = "VarMaxBase" Then
                        ' These fixed names show plan-wide percentages from PercentVarSPObyPP,
                        ' whereas the OP block group row uses PercentVarSPObyOP with a % sign.
                        e.TotalValue = fModPlan.PercentVarSPObyPP(PlanMod.Percent_type.var_max_base)
                        Return
                    ElseIf aFldName = "VarMaxVar" Then
                        e.TotalValue = fModPlan.PercentVarSPObyPP(PlanMod.Percent_type.var_max_var)
                        Return
                    ElseIf aFldName = "VarAudBase" Then
                        e.TotalValue = fModPlan.PercentVarSPObyPP(PlanMod.Percent_type.aud_base)
                        Return
                    ElseIf aFldName = "VarAudVar" Then
                        e.TotalValue = fModPlan.PercentVarSPObyPP(PlanMod.Percent_type.aud_var)
                        Return
                    ElseIf InStr(aFldName, "AudN") > 0 AndAlso aFldName <> "HPlanAudN" AndAlso aFldName <> "HoursAudNPereatt" AndAlso aFldName <> "HoursAudNOstIzuch" Then 'Аудиторные часы без внеаудиторных и факультативов
                        ' AudN fields use the same decoding but call AudHItog_C and AudHInW32_TO_I
                        ' without the Not EduSPO3p argument. They are always checked against
                        ' MinAud/MaxAud: the All pair for correspondence forms and InWeek
                        ' otherwise.
                        colPos = Replace(aFldName, "AudN", "")
                        PrYear = (colPos - 1) \ fModPlan.CountI + 1
                        colPos = colPos - (PrYear - 1) * fModPlan.CountI
                        If PrYear > 0 And colPos > 0 Then _
                            aAudHoursTotal = If(fRUP.ZaochF OrElse fRUP.asZaochF, fModPlan.AudHItog_C(PrYear, , , ""), fModPlan.AudHInW32_TO_I(PrYear, colPos))
                        e.TotalValue = SetValueIsDBNull(aAudHoursTotal)
                        item.Tag = ""
                        If aAudHoursTotal = -1 Then item.Tag = "{Inf}" : Return
                        If (fRUP.ZaochF OrElse fRUP.asZaochF) AndAlso (aAudHoursTotal < fRUP.Norms.MinAudAll OrElse aAudHoursTotal > fRUP.Norms.MaxAudAll) _
                            OrElse Not (fRUP.ZaochF OrElse fRUP.asZaochF) AndAlso (aAudHoursTotal < fRUP.Norms.MinAudInWeek OrElse aAudHoursTotal > fRUP.Norms.MaxAudInWeek) _
                        Then item.Tag = "{>54}" : Return
                    ElseIf InStr(aFldName, "ZET_") > 0 AndAlso InStr(aFldName, "ZET_C") = Nothing AndAlso InStr(aFldName, "Z_") = Nothing Then 'ЗЕТ
                        ' ZET_ totals are per year only, so the term part of the suffix is never
                        ' used.
                        colPos = Replace(aFldName, "ZET_", "")
                        PrYear = (colPos - 1) \ fModPlan.CountI + 1
                        If PrYear > 0 Then
                            ' Assigning Nothing resets the Decimal to 0, so an invalid year shows
                            ' 0.
                            aZETTotal = Nothing
                            If PrYear > 0 Then aZETTotal = fModPlan.ZETFullItog(PrYear)
                        End If
                        e.TotalValue = SetValueIsDBNull(aZETTotal)
                        item.Tag = ""
                        ' With OST 3.75, a year total is marked {<>60} when it exceeds 80 for Sokr
                        ' plans or 70 otherwise.
                        If fRUP.OST = 3.75 Then
                            If aZETTotal > If(fRUP.Settings.Sokr, 80, 70) Then item.Tag = "{<>60}" : Return
                        ElseIf fRUP.OST < 3.75 Then
                            If fRUP.FormType = 1 And Not fRUP.Settings.Sokr And Not fRUP.Settings.Indiv Then
                                Dim aSumActNoGA As Decimal = 0
                                ' Counts the year's schedule weeks for every symbol except codes
                                ' 12 and 13, as days divided by 6 plus weeks. Example: 12 days and
                                ' 28 weeks give 30.
                                For Each aSym As CSymbol In fRUP.GYP.SymbolsColl
                                    If aSym.Code <> 13 And aSym.Code <> 12 Then
                                        aSumActNoGA += fRUP.GYP(PrYear).nD_sym(fRUP.GYP(PrYear).CWUsym(aSym.Code)) / 6 + fRUP.GYP(PrYear).nW_sym(fRUP.GYP(PrYear).CWUsym(aSym.Code))
                                    End If
                                Next
                                ' A year is marked when its ZET total is positive, differs from 60
                                ' (66 for EduAssist) and it has more than 28 counted weeks. The
                                ' check requires OST of at least 3.5, or OST of 3 for plans that
                                ' are not Asp, Int or Ord. Example: 58 ZET over 30 weeks is
                                ' marked.
                                If (fRUP.OST >= 3.5 Or (Not fRUP.EduAsp And Not fRUP.EduInt And Not fRUP.EduOrd And fRUP.OST = 3)) And aZETTotal > 0 _
                                    And aZETTotal <> If(fRUP.EduAssist, 66, 60) And aSumActNoGA > 28 Then item.Tag = "{<>60}"
                            End If
                            ' For FormType other than 1, or for Sokr plans, with OST of at least
                            ' 3.5, a year above 75 is marked. Plans with OST above 3.75 get no ZET
                            ' check at all.
                            If ((fRUP.FormType <> 1) Or fRUP.Settings.Sokr) And fRUP.OST >= 3.5 And aZETTotal > 75 Then item.Tag = "{<>60}" : Return
                        End If
                    End If
                End If
            ElseIf e.IsGroupSummary Then
                ' Only the top-level OP block group of EduSPO_NPO plans gets a replacement here;
                ' all other groups keep the rounded sum.
                If aIsGroupOPBLK Then
                    If item.FieldName = "VarMaxBase" Then
                        e.TotalValue = fModPlan.PercentVarSPObyOP(PlanMod.Percent_type.var_max_base) & "%"
                    ElseIf item.FieldName = "VarMaxVar" Then
                        e.TotalValue = fModPlan.PercentVarSPObyOP(PlanMod.Percent_type.var_max_var) & "%"
                    ElseIf item.FieldName = "VarAudBase" Then
                        e.TotalValue = fModPlan.PercentVarSPObyOP(PlanMod.Percent_type.aud_base) & "%"
                    ElseIf item.FieldName = "VarAudVar" Then
                        e.TotalValue = fModPlan.PercentVarSPObyOP(PlanMod.Percent_type.aud_var) & "%"
                    End If
                End If
            End If
        End If
    End Sub

End Class
