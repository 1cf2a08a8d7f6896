' Computes classroom-hour totals and hours-per-week figures for a plan by summing columns of the
' per-level tables Me(1) to Me(RUP.CountLevel) with DataTable.Compute. Each method first selects
' cycle rows of the current plan from RUP.PlanDS.ПланыЦиклы. It turns their Код values into an
' IDBlock filter and combines that with IsSelect=True, a TypeObject condition and
' RUP.DefFilterOOPCode for the profile. Period columns are addressed by a number built from course
' C and period I, so CountI and CountS must match the column layout of the tables. The weekly
' methods divide a total by weeks times six plus extra days and round up to one decimal, or to two
' when fRUP.EduSPO_NPO is set.
Partial Public Class CPlanModule

    ''' <summary>
    ''' Returns the total hours for course C across all its periods. isKontactR selects column group
    ''' 1002 instead of 1003 from ColumnsVZColl. vQuaryCalcKont is appended straight after the block
    ''' and type filter with no separator, so a non-empty value must begin with its own " And ".
    ''' </summary>
    Public Function AudHItog_C(ByVal C As Integer, Optional isKontactR As Boolean = False, Optional ProfilID As Integer = 0, Optional ByVal vQuaryCalcKont As String = "") As Object
        Dim res As Decimal = 0
        Dim strFilter As String = ""
        Dim TypeZan As Integer
        Dim CountRows As Integer
        Dim strColumnName As String
        If isKontactR Then
            TypeZan = 1002
        Else
            TypeZan = 1003
        End If
        ' Counting first lets the method return 0 when the plan has no matching cycles. Without
        ' this check strFilter would become a lone ")" and the Compute filter would be malformed.
        CountRows = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")").Length
        If CountRows = 0 Then Return res
        For Each cв As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")")
            ' Builds "(IDBlock=a Or IDBlock=b ..." one cycle Код at a time; the closing
            ' parenthesis is added after the loop.
            strFilter += If(strFilter = "", "(", " Or ") & "IDBlock=" & cв.Item("Код")
        Next
        strFilter += ")"
        ' strFilter is never empty at this point, so " And " is always used. DataColumn
        ' expressions bind And tighter than Or, so IsDiff=True restricts only the ВнеУчПлан
        ' objects, while УО and УОДис rows pass regardless of IsDiff.
        strFilter += If(strFilter = "", "", " And ") & "(TypeObject=" & SOLBEFEN.Global.TypeObject.УО & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.УОДис & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.ВнеУчПлан & " And IsDiff=True)"

        For i As Integer = 1 To RUP.CountLevel
            ' Only one layout is summed. With CountS = 0 the CountI columns Name(k) are read,
            ' where k = (C-1)*CountI + I_; otherwise the loop below reads the CountS columns
            ' Name_S(k). For C = 2 and CountI = 2 this sums the columns ending in 3 and 4.
            If CountS = 0 Then
                For I_ = 1 To CountI
                    strColumnName = ColumnsVZColl(TypeZan).Name
                    ' A Sum over no matching rows yields DBNull, so every Compute result is passed
                    ' through GetValueIsDBNull before it is added.
                    res += GetValueIsDBNull(Me(i).Compute("Sum(" & strColumnName & ((C - 1) * CountI + I_).ToString & ")", "IsSelect=True And " & strFilter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                Next
            End If
            For j As Integer = 1 To CountS
                ' For C = 2 and CountS = 3 the names run from _S4 to _S6.
                strColumnName = ColumnsVZColl(TypeZan).Name & "_S" & ((C - 1) * CountS + j).ToString
                res += GetValueIsDBNull(Me(i).Compute("Sum(" & strColumnName & ")", "IsSelect=True And " & strFilter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Next

        ' When the plan parameter flagExToAud200 is set, hours of the ВКР type are added to the
        ' total. They use the same column layout and the same filters as above.
        If GetValueIsDBNull(RUP.PlanParamRow.Item("flagExToAud200")) Then
            'Для не КНР - кроме НИР
            For i__ As Integer = 1 To RUP.CountLevel
                If CountS = 0 Then
                    'Добавляем ВКР к Аудиторным всегда
                    For I_ = 1 To CountI
                        strColumnName = ColumnsVZColl(SOLBEFEN.Global.TypeZan.ВКР).Name
                        res += GetValueIsDBNull(Me(i__).Compute("Sum(" & strColumnName & ((C - 1) * CountI + I_).ToString & ")",
                                                                "IsSelect=True And " & strFilter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                    Next
                End If

                Dim j As Integer = CountS
                For j_ As Integer = 1 To j
                    res += GetValueIsDBNull(Me(i__).Compute("Sum(" & ColumnsVZColl(SOLBEFEN.Global.TypeZan.ВКР).Name & "_S" & ((C - 1) * CountS + j_).ToString & ")",
                                                            "IsSelect=True And " & strFilter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                Next
            Next
        End If

        ' The result is a Decimal returned as Object; it is 0 when no cycles match.
        Return res
    End Function

    Public Function AudHItog_I(ByVal C As Integer, ByVal I As Integer, Optional isKontactR As Boolean = False, Optional ProfilID As Integer = 0, Optional ByVal vQuaryCalcKont As String = "") As Object
        Dim res As Decimal = 0
        Dim strFilter As String = ""
        Dim TypeZan As Integer
        Dim CountRows As Integer
        Dim strColumnName As String
        If isKontactR Then
            TypeZan = 1002
        Else
            TypeZan = 1003
        End If
        CountRows = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")").Length
        If CountRows = 0 Then Return res
        For Each cв As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")")
            strFilter += If(strFilter = "", "(", " Or ") & "IDBlock=" & cв.Item("Код")
        Next
        strFilter += ")"
        strFilter += If(strFilter = "", "", " And ") & "(TypeObject=" & SOLBEFEN.Global.TypeObject.УО & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.УОДис & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.ВнеУчПлан & " And IsDiff=True)"
        For iLevel As Integer = 1 To RUP.CountLevel
            strColumnName = ColumnsVZColl(TypeZan).Name
            ' Reads column number (C-1)*CountI + I; for C = 3, CountI = 2 and I = 1 that is column
            ' 5.
            res += GetValueIsDBNull(Me(iLevel).Compute("Sum(" & strColumnName & ((C - 1) * CountI + I).ToString & ")", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID) & vQuaryCalcKont))
        Next

        If GetValueIsDBNull(RUP.PlanParamRow.Item("flagExToAud200")) Then
            'Для не КНР - кроме НИР
            For i__ As Integer = 1 To RUP.CountLevel
                'Добавляем ВКР к Аудиторным всегда
                strColumnName = ColumnsVZColl(SOLBEFEN.Global.TypeZan.ВКР).Name
                res += GetValueIsDBNull(Me(i__).Compute("Sum(" & strColumnName & ((C - 1) * CountI + I).ToString & ")",
                                                        "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID) & vQuaryCalcKont))
            Next

        End If

        Return res
    End Function
    ''' <summary>
    ''' Averages the per-period physical-education weekly hours of course C over its CountI periods
    ''' and rounds up. CountI must not be zero, or the Decimal division throws.
    ''' </summary>
    Public Function AudHInWForPhysCult_C(ByVal C As Integer, Optional isKontactR As Boolean = False, Optional ProfilID As Integer = 0) As Decimal
        Dim res As Decimal = 0

        For i As Integer = 1 To CountI
            res += AudHInWForPhysCult_I(C, i, isKontactR, ProfilID)
        Next

        If (fRUP.EduSPO_NPO = False) Then
            ' Rounds up to 0.1. For res = 5.03 and CountI = 2: 50.3/2 = 25.15, ceiling 26, result
            ' 2.6. The EduSPO_NPO branch rounds to 0.01 instead.
            Return Math.Ceiling(res * 10 / CountI) / 10
        Else
            Return Math.Ceiling(res * 100 / CountI) / 100
        End If
    End Function

    Public Function AudHInWForPhysCult_I(ByVal C As Integer, ByVal I As Integer, Optional isKontactR As Boolean = False, Optional ProfilID As Integer = 0) As Decimal
        Dim CountNeds = ParentPlan.GYP(C)(I).nW_T
        Dim CountDop = ParentPlan.GYP(C)(I).nD_T
        Dim res As Decimal = 0
        Dim HPp As Decimal = 0
        Dim TypeZan As Integer

        If isKontactR Then
            TypeZan = 1002
        Else
            TypeZan = 1003
        End If

        Try
            For iLevel As Integer = 1 To RUP.CountLevel
                res += GetValueIsDBNull(Me(iLevel).Compute("Sum(" & ColumnsVZColl(TypeZan).Name & ((C - 1) * CountI + I).ToString & ")",
                                                           "IsSelect=True And IsPhizk=True And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next

            ' Subtracts the attestation and exam columns that the chosen mode counts as classroom
            ' work. In contact mode these are columns whose vid is IsAud; otherwise they are
            ' columns flagged InAudN. A column with no vid in RUP.Plan is always subtracted.
            Dim VmColl = ColumnsAttExVZColl
            For iLevel As Integer = 1 To RUP.CountLevel
                For Each VmCol In VmColl.Values
                    Dim vz As cVidZan = RUP.Plan.GetVZ(VmCol.ID)
                    If vz Is Nothing OrElse (isKontactR AndAlso vz.IsAud) OrElse ((Not isKontactR) AndAlso vz.InAudN) Then
                        res -= GetValueIsDBNull(Me(iLevel).Compute("Sum(" & VmCol.Name & ((C - 1) * CountI + I).ToString & ")",
                                                                   "IsSelect=True And IsPhizk=True  And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))

                    End If
                Next
            Next

            ' Spreads the hours over CountNeds*6 + CountDop units, scales the rate to six units
            ' (one week) and rounds up. For 68 hours over 17 weeks and 3 days: 68*6*10/105 =
            ' 38.86, ceiling 39, result 3.9. A zero divisor leaves HPp at 0.
            If (CountNeds * 6 + CountDop) > 0 Then HPp = Math.Ceiling(res * 6 * If(fRUP.EduSPO_NPO, 100, 10) / (CountNeds * 6 + CountDop)) / If(fRUP.EduSPO_NPO, 100, 10)

        Catch ex As Exception

        End Try

        ' Any exception inside the Try returns 0, because HPp is set only on its last line.
        Return HPp
    End Function

    ''' <summary>
    ''' Computes weekly hours from the total planned hours (HPlanItogo) minus HoursPereatt, divided
    ''' over the theory weeks and days of RUP.GYP.
    ''' </summary>
    Public Function HInW54(Optional ProfilID As Integer = 0) As Decimal
        Dim CountNeds As Integer = 0
        Dim CountDop As Integer = 0
        Dim res As Decimal = 0
        Dim resp As Decimal = 0
        Dim strFilter As String = ""
        Dim CountRows As Integer
        Dim re() As DataRow
        Dim VmCol As SortedDictionary(Of Integer, CColumn)
        Dim asOldSPO = fRUP.asOldSPO

        With RUP.GYP
            CountNeds = .nW_T
            CountDop = .nD_T

            ' In correspondence mode (asZaochF) or with asOldSPO, the exam-session weeks and days
            ' join the divisor. This matches the exam hours that stay in the numerator further
            ' down.
            If RUP.asZaochF OrElse asOldSPO Then
                CountNeds += .nW_Ex
                CountDop += .nD_Ex
            End If

        End With

        ' Unlike the classroom totals, this query also drops cycles marked Факультативы when
        ' IsNotIncludeFacult is set. The row filter then also excludes Elective rows, and with
        ' IsNotIncludePhizk it excludes physical-education rows.
        re = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")" & If(RUP.PlanParamRow.IsNotIncludeFacult, " And Факультативы=False", ""))
        CountRows = re.Length
        If CountRows = 0 Then Return resp
        For Each cв As DataRow In re
            strFilter += If(strFilter = "", "(", " Or ") & "IDBlock=" & cв.Item("Код")
        Next
        strFilter += ")"
        strFilter += If(strFilter = "", "", " And ") & "(TypeObject=" & SOLBEFEN.Global.TypeObject.УО & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.УОДис & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.ВнеУчПлан & " And IsDiff=True)" & If(RUP.PlanParamRow.IsNotIncludePhizk, " And IsPhizk=False", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " And Not Elective", "")
        VmCol = ColumnsAttExVZColl()
        For i As Integer = 1 To RUP.CountLevel
            res += GetValueIsDBNull(Me(i).Compute("Sum(HPlanItogo)", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            res -= GetValueIsDBNull(Me(i).Compute("Sum(HoursPereatt)", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            ' resp temporarily holds the exam hours (HPlanEx plus each HPlan column of
            ' ColumnsAttExVZColl) before it is reused for the result.
            resp += GetValueIsDBNull(Me(i).Compute("Sum(HPlanEx)", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))

            For Each VmColI In VmCol.Values
                resp += GetValueIsDBNull(Me(i).Compute("Sum(HPlan" & VmColI.Name & ")", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Next

        ' Exam and attestation hours are taken out of the total only when the exam period is not
        ' part of the divisor.
        If (Not RUP.asZaochF) AndAlso Not asOldSPO Then
            res -= resp 'Внеаудиторка
        End If

        ' Rounds to three decimals. CType to Integer rounds to nearest with ties to even, and it
        ' overflows once res exceeds about 2,147,483 hours.
        res = CType(res * 1000, Integer) / 1000

        ' For 540 hours over 18 weeks and 0 days: 540*6*10/108 = 300, result 30.0. A zero divisor
        ' returns 0.
        If (CountNeds * 6 + CountDop) > 0 Then resp = Math.Ceiling(res * 6 * If(fRUP.EduSPO_NPO, 100, 10) / (CountNeds * 6 + CountDop)) / If(fRUP.EduSPO_NPO, 100, 10) Else resp = 0

        Return resp
    End Function

    ''' <summary>
    ''' Returns the weekly load of the exam period: exam and attestation hours divided by the exam
    ''' weeks and days from ParentPlan.GYP. It uses the same filters as HInW54.
    ''' </summary>
    Public Function HInW54ex(Optional ProfilID As Integer = 0) As Decimal
        Dim CountNeds = ParentPlan.GYP.nW_Ex
        Dim CountDop = ParentPlan.GYP.nD_Ex
        Dim res As Decimal = 0
        Dim resp As Decimal = 0
        Dim strFilter As String = ""
        Dim CountRows As Integer
        Dim re() As DataRow
        Dim VmCol As SortedDictionary(Of Integer, CColumn)

        re = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " And (ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & If(RUP.EduSPO_NPO, " Or ТипБлока=" & SOLBEFEN.Global.TypeBlock.ДВ, "") & ")" & If(RUP.PlanParamRow.IsNotIncludeFacult, " And Факультативы=False", ""))
        CountRows = re.Length
        If CountRows = 0 Then Return resp
        For Each cв As DataRow In re
            strFilter += If(strFilter = "", "(", " Or ") & "IDBlock=" & cв.Item("Код")
        Next
        strFilter += ")"
        strFilter += If(strFilter = "", "", " And ") & "(TypeObject=" & SOLBEFEN.Global.TypeObject.УО & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.УОДис & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.ВнеУчПлан & " And IsDiff=True)" & If(RUP.PlanParamRow.IsNotIncludePhizk, " And IsPhizk=False", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " And Not Elective", "")
        VmCol = ColumnsAttExVZColl()
        For i As Integer = 1 To RUP.CountLevel
            res += GetValueIsDBNull(Me(i).Compute("Sum(HPlanEx)", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))

            For Each VmColI In VmCol.Values
                res += GetValueIsDBNull(Me(i).Compute("Sum(HPlan" & VmColI.Name & ")", "IsSelect=True And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Next

        res = CType(res * 1000, Integer) / 1000

        ' Unlike HInW54, a zero divisor simply leaves resp at its initial 0.
        If (CountNeds * 6 + CountDop) > 0 Then resp = Math.Ceiling(res * 6 * If(fRUP.EduSPO_NPO, 100, 10) / (CountNeds * 6 + CountDop)) / If(fRUP.EduSPO_NPO, 100, 10)

        Return resp
    End Function
    ''' <summary>
    ''' Returns the weekly classroom hours of the pure theory weeks (nW_pureT_verPlan,
    ''' nD_pureT_verPlan). Only non-elective ФГОС cycles of type УО count, and only rows that are
    ''' not physical education.
    ''' </summary>
    Public Function AudHInW32_pureTO(Optional ProfilID As Integer = 0) As Decimal
        Dim CountNeds = ParentPlan.GYP.nW_pureT_verPlan
        Dim CountDop = ParentPlan.GYP.nD_pureT_verPlan
        Dim res As Decimal = 0
        Dim resp As Decimal = 0
        Dim strFilter As String = ""

        ' Cycles are also chosen by ТипОбъекта, with no ДВ branch for EduSPO_NPO, and the row
        ' filter below leaves out ВнеУчПлан.
        Dim CountRows = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") &
                                                     " And ТипОбъекта=" & SOLBEFEN.Global.TypeObject.УО &
                                                     " And ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС &
                                                     " And Факультативы=False").Length
        If CountRows = 0 Then Return resp
        For Each cв As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") &
                                                     " And ТипОбъекта=" & SOLBEFEN.Global.TypeObject.УО &
                                                     " And ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС &
                                                     " And Факультативы=False")
            strFilter += If(strFilter = "", "(", " Or ") & "IDBlock=" & cв.Item("Код")
        Next
        strFilter += ")"
        strFilter += If(strFilter = "", "", " And ") & "(TypeObject=" & SOLBEFEN.Global.TypeObject.УО & " Or TypeObject=" & SOLBEFEN.Global.TypeObject.УОДис & ")"

        For i As Integer = 1 To RUP.CountLevel
            res += GetValueIsDBNull(Me(i).Compute("Sum(HPlanAudN)", "IsSelect=True And IsPhizk=False And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next

        ' Removes the attestation columns counted in HPlanAudN (InAudN), or those with no vid
        ' found, so only class hours remain.
        Dim VmCol = ColumnsAttExVZColl()
        For i As Integer = 1 To RUP.CountLevel
            For Each VmColI In VmCol.Values
                Dim vz = RUP.Plan.GetVZ(VmColI.ID)
                If vz Is Nothing OrElse vz.InAudN Then
                    res -= GetValueIsDBNull(Me(i).Compute("Sum(HPlan" & VmColI.Name & ")", "IsSelect=True And IsPhizk=False And " & strFilter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                End If
            Next
        Next


        res = CType(res * 1000, Integer) / 1000

        ' Uses the same weekly formula as the other methods; a zero divisor returns 0.
        If (CountNeds * 6 + CountDop) > 0 Then resp = Math.Ceiling(res * 6 * If(fRUP.EduSPO_NPO, 100, 10) / (CountNeds * 6 + CountDop)) / If(fRUP.EduSPO_NPO, 100, 10)

        Return resp
    End Function
End Class
