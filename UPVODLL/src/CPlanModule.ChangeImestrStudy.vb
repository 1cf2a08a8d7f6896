' Moves the share Koef of one discipline row's credit units and hours out of one course and period
' column into another, for a plan held in a DataRow. Column names join a prefix to a flat period
' index, (Course - 1) * CountI + Im, or (Course - 1) * CountS + s in the "_S" layout. Credit units
' move first, hour totals are then recomputed from them, and next each lesson type's hours move
' and are rounded down to even. Control marks move only once the source credit units reach zero.
' The same transfer then repeats once for practice rows that share the discipline's parent.
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting
Imports SOLBEFEN.Global
Imports System.Windows.Forms
Partial Public Class CPlanModule
    ''' <summary>
    ''' Course2/Im2 is the source period and Course1/Im1 the target. With Koef = 0.5 and a source of
    ''' 4, the target gains 2 and the source keeps 2, while Koef = 1 empties the source. flagOch
    ''' forces the per-period hour layout and blocks both the control-string move and the cascade.
    ''' flagBuildZ leaves ZET and ET unchanged.
    ''' </summary>
    Public Sub ChangeImestrStudy(vRUP As CRUP, vDisc As DataRow, Course1 As Integer, Course2 As Integer, Im1 As Integer, Im2 As Integer, Koef As Single,
                                Optional flagOch As Boolean = False, Optional isAllHours As Boolean = False, Optional flagBuildZ As Boolean = False)
        ' A missing row is ignored, so callers can pass a lookup result without checking it first.
        If vDisc Is Nothing Then Exit Sub
        Dim s As Integer, ss As Integer
        ' When flagBuildZ is set, credit units stay where they are, but the hour totals below are
        ' still rebuilt from the current ZET values.
        If Not flagBuildZ Then
            ' With CountI = 2, Course1 = 2 and Im1 = 1, this writes column "ZET3". The target is
            ' updated before the source, so it adds Koef times the source's original value.
            ' Reversing the two lines would add a share of the already reduced amount.
            vDisc("ZET" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ZET" & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef)
            vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef)
            ' Practice rows on a standard week get their week counts recalculated for both periods
            ' after the credit units have changed. Rows flagged IsNotStandartWeek keep theirs as
            ' they are.
            If (vDisc("TypeObject") = TypeObject.Pract OrElse vDisc("TypeObject") = TypeObject.EduPrNData) AndAlso Not vDisc("IsNotStandartWeek") Then
                CalculateWD(vDisc, Course1, Im1, True)
                CalculateWD(vDisc, Course2, Im2, True)
            End If
            ' The ET columns move by the same pattern as ZET, but only when the plan's flagUGU is
            ' set.
            If vRUP.flagUGU Then
                vDisc("ET" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ET" & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc("ET" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef)
                vDisc("ET" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ET" & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc("ET" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef)
            End If
        End If
        ' Each period's total hours are ZET times HinZET, for example 3 × 36 = 108. The total is
        ' derived again rather than moved, so it always follows the ZET now in the row.
        vDisc("ЧасовИтого" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ZET" & ((Course1 - 1) * vRUP.CountI + Im1))) * Main.GetValueIsDBNull(vDisc("HinZET")))
        vDisc("ЧасовИтого" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2))) * Main.GetValueIsDBNull(vDisc("HinZET")))
        ' Hours are kept either per period (CountI index) or in "_S" columns per course and
        ' sub-slot (CountS index). The per-period layout is used when there are no sub-slots or
        ' when flagOch asks for it.
        If vRUP.CountS = 0 Or flagOch Then
            ' The lesson types come from RUP.Plan, not from the vRUP argument.
            For Each vZ As cVidZan In RUP.Plan.CollVZ
                ' For type 107, only its Inter/Dist/PrPreparing columns are moved, under the
                ' "Часов" prefix. Its plain AttrH column is skipped by the next condition.
                Dim prefix As String = If(vZ.ID = 107, "Часов", "")
                ' Type 108 moves only when isAllHours is set, and it is never rounded.
                If vZ.ID <> 107 AndAlso (isAllHours OrElse vZ.ID <> 108) Then
                    vDisc(vZ.AttrH & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef
                    vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef
                    If vZ.ID <> 108  Then 
                        ' Integer division rounds down to an even number, for example 7 \ 2 * 2 =
                        ' 6. The unit cut off is not carried to the other period, so the two
                        ' periods together can end up lower than before the move.
                        vDisc(vZ.AttrH & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course1 - 1) * vRUP.CountI + Im1))) \ 2) * 2)
                        vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(vZ.AttrH & ((Course2 - 1) * vRUP.CountI + Im2))) \ 2) * 2)
                    End If 
                End If

                ' The interactive, distance and preparation sub-columns follow the same pattern:
                ' move the share, then round both periods down to even. These run for every type
                ' that has them, including 107 and 108, whatever isAllHours is.
                If vZ.HasInter Then
                    vDisc(prefix & vZ.AttrH & "Inter" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef
                    vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef

                    vDisc(prefix & vZ.AttrH & "Inter" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course1 - 1) * vRUP.CountI + Im1))) \ 2) * 2)
                    vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter" & ((Course2 - 1) * vRUP.CountI + Im2))) \ 2) * 2)
                End If

                If vZ.HasDistH Then
                    vDisc(prefix & vZ.AttrH & "Dist" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef
                    vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef

                    vDisc(prefix & vZ.AttrH & "Dist" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course1 - 1) * vRUP.CountI + Im1))) \ 2) * 2)
                    vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist" & ((Course2 - 1) * vRUP.CountI + Im2))) \ 2) * 2)
                End If

                If vZ.HasPrPreparing Then
                    vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course1 - 1) * vRUP.CountI + Im1))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef
                    vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2))) * Koef

                    vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course1 - 1) * vRUP.CountI + Im1)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course1 - 1) * vRUP.CountI + Im1))) \ 2) * 2)
                    vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing" & ((Course2 - 1) * vRUP.CountI + Im2))) \ 2) * 2)
                End If
            Next


        Else
            ' In this layout, columns are indexed by course and sub-slot only, so Im1 and Im2 play
            ' no part. Each sub-slot s of Course2 moves into the same s of Course1. For example,
            ' with CountS = 2, Course2 = 1 and Course1 = 2, slot 1 moves to slot 3.
            For s = 1 To vRUP.CountS
                ' CInt rounds the moved share to a whole number before it is added, and the same
                ' rounded amount is taken from the source. The two slots therefore keep their sum,
                ' and no even-rounding is applied to totals here.
                vDisc("ЧасовИтого_S" & ((Course1 - 1) * vRUP.CountS + s)) = Main.GetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course1 - 1) * vRUP.CountS + s))) + CInt(Main.GetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s))) * Koef)
                vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s)) = Main.GetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s))) - CInt(Main.GetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s))) * Koef)
                ' The values are written back through SetValueIsDBNull after the arithmetic, so
                ' the stored form follows the same rule as the other columns.
                vDisc("ЧасовИтого_S" & ((Course1 - 1) * vRUP.CountS + s)) = Main.SetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course1 - 1) * vRUP.CountS + s)))
                vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s)) = Main.SetValueIsDBNull(vDisc("ЧасовИтого_S" & ((Course2 - 1) * vRUP.CountS + s)))
            Next
            For ss = 1 To vRUP.CountS
                For Each vZ As cVidZan In RUP.Plan.CollVZ
                    Dim prefix As String = If(vZ.ID = 107, "Часов", "")
                    ' Only the prefix-free columns are written in this block, since 107 is
                    ' excluded. This makes the prefix in the reads an empty string here.
                    If vZ.ID <> 107 And (isAllHours OrElse vZ.ID <> 108) Then
                        vDisc(vZ.AttrH & "_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course1 - 1) * vRUP.CountS + ss))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef
                        vDisc(vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef
                        If vZ.ID <> 108 Then
                            vDisc(vZ.AttrH & "_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course1 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                            vDisc(vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "_S" & ((Course2 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                        End If
                    End If

                    ' The sub-columns use an "Inter_S"/"Dist_S"/"PrPreparing_S" suffix. Each is
                    ' moved and rounded to even like the per-period version above.
                    If vZ.HasInter Then
                        vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course1 - 1) * vRUP.CountS + ss))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef
                        vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef

                        vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course1 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                        vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Inter_S" & ((Course2 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                    End If

                    If vZ.HasDistH Then
                        vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course1 - 1) * vRUP.CountS + ss))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef
                        vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef

                        vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course1 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                        vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "Dist_S" & ((Course2 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                    End If

                    If vZ.HasPrPreparing Then
                        vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course1 - 1) * vRUP.CountS + ss))) + Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef
                        vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss))) - Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss))) * Koef

                        vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course1 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                        vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss)) = Main.SetValueIsDBNull((Main.GetValueIsDBNull(vDisc(prefix & vZ.AttrH & "PrPreparing_S" & ((Course2 - 1) * vRUP.CountS + ss))) \ 2) * 2)
                    End If
                Next
            Next
        End If

        ' The check uses ZET after the transfer, so control marks move only when the source period
        ' is left with no credit units, as with Koef = 1.
        If Main.GetValueIsDBNull(vDisc("ZET" & ((Course2 - 1) * vRUP.CountI + Im2))) = 0 Then
            For Each ccc As CControlType In RUP.Plan.ControlsColl
                ' The InStr check passes only when the column holds the source period's marker
                ' string, so the CStr on the next line never sees a null value.
                If InStr(Main.GetStrValueIsDBNull(vDisc(ccc.ExtShortName)), Main.GetStrImestrNum((Course2 - 1) * vRUP.CountI + Im2)) > 0 Then
                    ' The loop repeats once for each occurrence the split finds. Each pass
                    ' replaces the first remaining occurrence of the source marker with nothing
                    ' and appends the target marker. A marker listed twice therefore shows up
                    ' twice for the target.
                    For h As Integer = 1 To CStr(vDisc(ccc.ExtShortName)).Split(Main.GetStrImestrNum((Course2 - 1) * vRUP.CountI + Im2)).Length - 1
                        vDisc(ccc.ExtShortName) = Replace(Main.GetStrValueIsDBNull(vDisc(ccc.ExtShortName)), Main.GetStrImestrNum((Course2 - 1) * vRUP.CountI + Im2), "", 1, 1)
                        vDisc(ccc.ExtShortName) = Main.GetStrValueIsDBNull(vDisc(ccc.ExtShortName)) & Main.GetStrImestrNum((Course1 - 1) * vRUP.CountI + Im1)
                    Next
                End If
            Next
            ' The per-slot control strings of Course2 are appended to those of Course1 and then
            ' cleared. This runs for every sub-slot, even when CountS = 0 gives no iterations.
            If Not flagOch Then
                For ss = 1 To vRUP.CountS
                    vDisc("Control_S" & ((Course1 - 1) * vRUP.CountS + ss)) = Main.GetStrValueIsDBNull(vDisc("Control_S" & ((Course1 - 1) * vRUP.CountS + ss))) & Main.GetStrValueIsDBNull(vDisc("Control_S" & ((Course2 - 1) * vRUP.CountS + ss)))
                    vDisc("Control_S" & ((Course2 - 1) * vRUP.CountS + ss)) = DBNull.Value
                Next
            End If
        End If
        'Межсессионки - раскидываем только в отдельные предметы (не включаем в состав предмета, следить за тем чтобы не было зацикленности в ChangeImestr)
        If vDisc("VidObject") = VidObject.Study AndAlso Not fRUP.ModulPlan.IsMultiselect(vDisc) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(vDisc) AndAlso Not flagOch Then
            ' Sibling rows under the same parent are practices that carry credit units and are not
            ' physical-education rows. They are taken in Index order and get the same transfer.
            For Each row As DataRow In vDisc.Table.Select("IDParent=" & vDisc("IDParent") & " and IsWithoutZET=false and isPhizk=false and VidObject=" & VidObject.Pract, "Index ASC")
                ' During a flagBuildZ pass, a sibling is skipped only when the table has an
                ' IsEqualStudy column and that row's value is false.
                If Not (flagBuildZ AndAlso row.Table.Columns("IsEqualStudy") IsNot Nothing AndAlso Not row("IsEqualStudy")) Then
                    ' The call passes flagOch = False, and the rows it receives are practices
                    ' rather than study rows. The condition above is therefore false inside this
                    ' call, so the recursion stops after one level.
                    ChangeImestrStudy(vRUP, row, Course1, Course2, Im1, Im2, Koef, False, isAllHours, flagBuildZ)
                End If
            Next
        End If

    End Sub
    
End Class
