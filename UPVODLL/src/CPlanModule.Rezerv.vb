' Rezerv works out the hours left over in one course session for the plan's elective blocks. It
' starts from the Продолжительность of the matching Заезды row multiplied by hours per day. It
' then builds one DataTable filter expression that selects the elective blocks, or their
' non-discipline parts, by object type. For each level table Me(1)…Me(RUP.CountLevel), it
' subtracts the hours already placed there and adds back hours of selected work types; the
' SesReserveMode plan parameter decides which columns count. PersentLect without arguments
' forwards to its two-argument overload.
Imports FlexCell.Grid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet.Forms

Partial Public Class CPlanModule

    ''' <summary>
    ''' C is the course and S the session within it. The result has no lower bound at zero, so it
    ''' turns negative when the placed hours exceed the starting capacity.
    ''' </summary>
    Public Function Rezerv(ByVal C As Integer, ByVal S As Integer) As Decimal
        Dim all_h As Decimal = 0D, di() As SOLBEFEN.dsSOLBEFEN.ЗаездыRow, s_where_disc As String = ""
        ' Only the first matching Заезды row is used. When none matches, the capacity stays 0 and
        ' only the later subtractions and additions shape the result.
        di = CType(fRUP.PlanDS.Заезды.Select("КодПлана=" & CStr(fRUP.MyPlanRow.Код) & " And Курс=" & CStr(C) & " And Сессия=" & CStr(S)), SOLBEFEN.dsSOLBEFEN.ЗаездыRow())
        If di.Length > 0 Then
            ' A hours-per-day value that reads as 0 falls back to 8 for SPO/NPO plans and 9 otherwise;
            ' for example, 12 days gives 12 * 9 = 108 hours.
            all_h = CDec(GetValueIsDBNull(di(0)("Продолжительность")) * IIf(GetValueIsDBNull(RUP.PlanParamRow("HoursInDayForRezervZ")) = 0, If(RUP.EduSPO_NPO, 8, 9), RUP.PlanParamRow("HoursInDayForRezervZ")))
        End If

        ' When the plan has no elective block, nothing is subtracted and the bare capacity is
        ' returned.
        Dim dr() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " And ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДисциплиныПоВыбору)
        If dr.Length = 0 Then
            Rezerv = all_h
            Exit Function
        End If

        ' A block with no children adds an IDBlock term; a block with children adds one IDPart
        ' term per child instead. For example, leaf block 10 and block 20 with parts 21 and 22
        ' give "(IDBlock=10 Or IDPart=21 Or IDPart=22", closed on the next step.
        For Each dr1 As DataRow In dr
            If RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " And КодРодителя=" & dr1("Код")).Length = 0 Then
                s_where_disc = s_where_disc & IIf(s_where_disc = "", "(", " Or ") & "IDBlock=" & dr1("Код")
            Else
                ' Discipline-type children are excluded here, so a block whose children are all
                ' disciplines contributes no term at all.
                Dim dr2() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " And КодРодителя=" & dr1("Код") & " And ТипОбъекта<>" & SOLBEFEN.Global.TypeObject.Дисциплина)
                For Each dr_c As DataRow In dr2
                    s_where_disc = s_where_disc & IIf(s_where_disc = "", "(", " Or ") & "IDPart=" & dr_c("Код")
                Next
            End If
        Next
        ' With no terms, the filter reduces to the TypeObject clause alone and matches every
        ' qualifying row. In DataColumn expressions And binds tighter than Or, so type 3 rows
        ' count only when IsDiff is True.
        s_where_disc = s_where_disc & IIf(s_where_disc = "", "", ")") & _
                    IIf(s_where_disc = "", "", " And ") & "(TypeObject=2 Or TypeObject=4 Or TypeObject=3 And IsDiff=True)"


        ' Each Compute sums the column for session index (C - 1) * CountS + S; with CountS = 2, C
        ' = 3 and S = 1 that is _S5. Mode values outside 0–4 leave the capacity untouched.
        Select Case GetValueIsDBNull(fRUP.PlanParamRow("SesReserveMode"))
            Case 0, 1
                For i As Integer = 1 To RUP.CountLevel
                    ' Removes total minus self-study hours of the selected rows. The profile test
                    ' matches rows whose IDProfil, or 0 when null, equals either the active ООП
                    ' code or the plan's ООП code. Sum over no rows gives DBNull, which goes
                    ' through GetValueIsDBNull before the arithmetic.
                    all_h -= GetValueIsDBNull(Me(i).Compute("Sum(ЧасовИтого_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")) - _
                                            GetValueIsDBNull(Me(i).Compute("Sum(ЧасовСР_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))

                    ' This loop sits inside the level loop, so every level rescans all selected
                    ' work types.
                    For Each dr1 As DataRow In RUP.PlanDS.ВыбранныеВидыРабот
                        ' Deleted rows are skipped because reading the fields of a deleted DataRow
                        ' throws.
                        If dr1.RowState <> DataRowState.Deleted Then
                            Dim dr2 As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow = RUP.PlanDS.СправочникВидыРабот.FindByКод(CType(dr1, SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow).КодВидаРабот)
                            ' Work types that are neither contact nor auditorium, other than codes
                            ' 107 and 108, have their regular hour column added back.
                            If Not dr2 Is Nothing AndAlso dr2.Код <> 107 AndAlso dr2.Код <> 108 AndAlso Not dr2.Контактный AndAlso Not dr2.Аудиторный Then
                                all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                            ElseIf GetValueIsDBNull(RUP.PlanParamRow("flagNotIncludeDistHinRezervZ")) AndAlso Not dr2 Is Nothing AndAlso dr2.Код <> 107 AndAlso dr2.HasDistr Then
                                all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "Dist_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                            End If
                        End If
                    Next
                Next
            ' Mode 2 subtracts only the auditorium hours; with the flag set, it adds back
            ' distributed hours of contact work types.
            Case 2
                For i As Integer = 1 To RUP.CountLevel
                    all_h -= GetValueIsDBNull(Me(i).Compute("Sum(ЧасовАуд_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                    If GetValueIsDBNull(RUP.PlanParamRow("flagNotIncludeDistHinRezervZ")) Then
                        For Each dr1 As DataRow In RUP.PlanDS.ВыбранныеВидыРабот
                            If dr1.RowState <> DataRowState.Deleted Then
                                Dim dr2 As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow = RUP.PlanDS.СправочникВидыРабот.FindByКод(CType(dr1, SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow).КодВидаРабот)
                                If (Not dr2 Is Nothing) AndAlso (dr2.Контактный AndAlso dr2.HasDistr) Then
                                    all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "Dist_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                                End If
                            End If
                        Next
                    End If
                Next
            ' Mode 3 subtracts the ЧасовАудN column; with the flag set, it adds back distributed
            ' hours of auditorium work types.
            Case 3
                For i As Integer = 1 To RUP.CountLevel
                    all_h -= GetValueIsDBNull(Me(i).Compute("Sum(ЧасовАудN_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                    If GetValueIsDBNull(RUP.PlanParamRow("flagNotIncludeDistHinRezervZ")) Then
                        For Each dr1 As DataRow In RUP.PlanDS.ВыбранныеВидыРабот
                            If dr1.RowState <> DataRowState.Deleted Then
                                Dim dr2 As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow = RUP.PlanDS.СправочникВидыРабот.FindByКод(CType(dr1, SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow).КодВидаРабот)
                                If (Not dr2 Is Nothing) AndAlso (dr2.Аудиторный AndAlso dr2.HasDistr) Then
                                    all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "Dist_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                                End If
                            End If
                        Next
                    End If
                Next
            Case 4
                For i As Integer = 1 To RUP.CountLevel
                    ' Mode 4 subtracts total minus self-study, as modes 0 and 1 do, but the
                    ' add-back rules that follow differ.
                    Dim ch_itogo As Object = GetValueIsDBNull(Me(i).Compute("Sum(ЧасовИтого_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                    all_h -= ch_itogo - GetValueIsDBNull(Me(i).Compute("Sum(ЧасовСР_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))

                    For Each dr1 As SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow In RUP.PlanDS.ВыбранныеВидыРабот
                        If dr1.RowState <> DataRowState.Deleted Then
                            Dim dr2 As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow = RUP.PlanDS.СправочникВидыРабот.FindByКод(dr1.КодВидаРабот)
                            ' Unlike modes 0 and 1, contact types that are not auditorium qualify
                            ' here too.
                            If Not dr2 Is Nothing AndAlso dr2.Код <> 107 AndAlso dr2.Код <> 108 AndAlso Not dr2.Аудиторный Then
                                all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                            End If
                            ' This test needs auditorium or code 108, while the one above excludes
                            ' both, so a single work type never adds both columns.
                            If (GetValueIsDBNull(RUP.PlanParamRow("flagNotIncludeDistHinRezervZ")) AndAlso (Not (dr2 Is Nothing)) AndAlso ((dr2.Аудиторный OrElse dr2.Код = 108) AndAlso dr2.HasDistr)) Then
                                all_h += GetValueIsDBNull(Me(i).Compute("Sum(" & RUP.Plan.GetVZ(dr2.Код).AttrH & "Dist_S" & CStr((C - 1) * CountS + S) & ")", "IsSelect=True And " & s_where_disc & " And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                            End If
                        End If
                    Next
                Next
        End Select

        Return all_h
    End Function

    ''' <summary>
    ''' Passes freshly zeroed locals to the two-argument overload; their values are not read again.
    ''' </summary>
    Public Function PersentLect() As Decimal
        Dim all_h As Decimal = 0, psl As Decimal = 0
        Return PersentLect(all_h, psl)
    End Function
End Class
