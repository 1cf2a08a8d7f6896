' Computes hour-per-week figures for the plan. Each per-term function sums hour columns from the
' level tables Me(1) to Me(RUP.CountLevel), using a filter built from the plan's ПланыЦиклы rows.
' It then divides by the term's length in days (weeks × 6 + days) and rounds up. Each _C function
' averages its _I function over all CountI terms and returns -1 as soon as any term returns -1.
' Results have two decimals when fRUP.EduSPO_NPO is set and one decimal otherwise.
Imports SOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' Averages HInW54ex_I over the terms and rounds up. For example, with CountI=2 and terms 30.25
    ''' and 31.4, the sum is 61.65, Ceiling(616.5/2)/10 gives 30.9 outside SPO/NPO.
    ''' </summary>
    Public Function HInW54ex_C(ByVal C As Integer, Optional ByVal ProfilID As Integer = 0) As Decimal
        HInW54ex_C = 0
        Dim Sum As Decimal = 0
        For I As Integer = 1 To CountI
            Dim hSem As Decimal = HInW54ex_I(C, I, ProfilID)
            ' A term result of -1 means hours exist but the term has no weeks or days. It is
            ' passed straight back and never averaged.
            If hSem = -1 Then Return -1
            Sum += hSem
        Next
        If Not fRUP.EduSPO_NPO Then
            HInW54ex_C = Math.Ceiling(Sum * 10 / CountI) / 10
        Else
            HInW54ex_C = Math.Ceiling(Sum * 100 / CountI) / 100
        End If
    End Function

    ''' <summary>
    ''' Daily and Sval are only written in the EduSPO_NPO with OST ≥ 4 branch. Sval is only written
    ''' there when the term has days, so callers must not rely on them otherwise.
    ''' </summary>
    Public Function HInW54ex_I(ByVal C As Integer, ByVal I As Integer, Optional ByVal ProfilID As Integer = 0, Optional ByRef Daily As Decimal = Nothing, Optional ByRef Sval As String = "") As Decimal
        HInW54ex_I = 0
        Dim Sum As Decimal = 0
        Dim Go As Decimal = 0
        Dim nW_Ex As Integer = ParentPlan.GYP(C)(I).nW_Ex
        Dim nD_Ex As Integer = ParentPlan.GYP(C)(I).nD_Ex
        Dim SS As String = ""
        ' Picks the plan's base-block cycles, plus individual blocks for SPO/NPO. Elective cycles
        ' are dropped when IsNotIncludeFacult is set. With no such cycles, the method returns 0
        ' before Daily or Sval are touched.
        Dim rBlocks() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (ТипБлока=" & TypeBlock.ТиповойБазовыйБлок & If(RUP.EduSPO_NPO, " OR ТипБлока=" & TypeBlock.ТиповойИндивидуальныйБлок, "") & ")" & If(RUP.PlanParamRow.IsNotIncludeFacult, " and Факультативы=false", ""))
        If rBlocks.Length = 0 Then Return Sum
        For Each R As DataRow In rBlocks
            ' A cycle with no children is matched by IDBlock. Otherwise each child that is not
            ' final attestation is matched by IDPart, so a cycle whose only children are final
            ' attestation adds nothing.
            If RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & R("Код")).Length = 0 Then
                SS &= If(SS = "", "(", " or ") & "IDBlock=" & R("Код")
            Else
                For Each P As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & R("Код") & " and ТипОбъекта<>" & TypeObject.ГосударственнаяИтоговаяАттестация)
                    SS &= If(SS = "", "(", " or ") & "IDPart=" & P("Код")
                Next
            End If
        Next
        ' AND binds tighter than OR in DataTable expressions, so IsDiff=true restricts only
        ' Практика rows, not the two discipline types.
        SS &= If(SS = "", "", ")") & If(SS = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.ФакультетативнаяДисциплина & " or TypeObject=" & TypeObject.Практика & " and IsDiff=true)" & If(RUP.PlanParamRow.IsNotIncludePhizk, " and IsPhizk=false", "")
        For j = 1 To RUP.CountLevel
            ' The column suffix is the running term number (C - 1) * CountI + I. For example, C=2,
            ' I=1, CountI=2 reads column suffix 3.
            Sum += GetValueIsDBNull(Me(j).Compute("Sum(" & ColumnsVZColl(108).Name & CStr((C - 1) * CountI + I) & ")", "IsSelect=true and " & SS & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            ' The attestation columns in ColumnsAttExVZColl are added with exactly the same row
            ' filter as the main column.
            For Each CW As CColumn In ColumnsAttExVZColl.Values
                Sum += GetValueIsDBNull(Me(j).Compute("Sum(" & CW.Name & CStr((C - 1) * CountI + I) & ")", "IsSelect=true and " & SS & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Next
        ' Cuts Sum to three decimals; CInt rounds half to even and throws OverflowException if Sum
        ' × 1000 leaves the Int32 range.
        Sum = (CInt(Sum * 1000)) / 1000
        ' Daily load uses only the exam-period days. For example, Sum=288, nW_Ex=6, nD_Ex=0 gives
        ' 36 days and Daily=8. The cap maxD is 7 for the first C with isBase_OO, else 8.
        If fRUP.EduSPO_NPO AndAlso fRUP.OST >= 4 Then
            ' WG and DG widen the exam weeks and days with the nW_NPDByActivity(3) and
            ' nD_NPDByActivity(3) entries. They are used only for the weekly result, never for
            ' Daily.
            Dim WG = nW_Ex + RUP.GYP(C)(I).nW_NPDByActivity(3)
            Dim DG = nD_Ex + RUP.GYP(C)(I).nD_NPDByActivity(3)
            If nW_Ex * 6 + nD_Ex > 0 Then
                Daily = Math.Ceiling(Sum * 100 / (nW_Ex * 6 + nD_Ex)) / 100
                Sval = "Д: " & Daily
                Dim maxD = If(C = 1 AndAlso fRUP.isBase_OO, 7, 8)
                If Daily > maxD Then
                    ' The excess above maxD is spread over the widened weeks and added to 36. For
                    ' example, Daily=9, maxD=8, 36 days, WG=8, DG=0 gives 36 + Ceiling(3600/8)/100
                    ' = 40.5.
                    Go = 36 + Math.Ceiling((Daily - maxD) * (nW_Ex * 6 + nD_Ex) * 100 / (WG + DG / 6.0)) / 100
                    Sval &= vbCrLf & "Олег: " & Go
                Else
                    Go = Math.Ceiling(Sum * 6 * 100 / (WG * 6 + DG)) / 100
                    Sval &= vbCrLf & "ГрязноеТО: " & Go
                End If
            Else
                ' Hours with zero days cannot be averaged, so -1 is returned as the marker. Zero
                ' hours just give 0.
                If Sum > 0 Then
                    Go = -1
                    Daily = -1
                Else
                    Go = Sum
                    Daily = Sum
                End If
            End If
        Else
            If nW_Ex * 6 + nD_Ex > 0 Then
                ' For example, outside SPO/NPO with Sum=100 and 17 weeks (102 days): 100 × 60 /
                ' 102 = 58.82, rounded up to 59, giving 5.9.
                Go = If(fRUP.EduSPO_NPO, Math.Ceiling(Sum * 6 * 100 / (nW_Ex * 6 + nD_Ex)) / 100, Math.Ceiling(Sum * 6 * 10 / (nW_Ex * 6 + nD_Ex)) / 10)
            Else
                If Sum > 0 Then
                    Go = -1
                Else
                    Go = Sum
                End If
            End If
        End If
        HInW54ex_I = Go
    End Function

    ''' <summary>
    ''' Works on one row only: it divides the row's ЧасовИтого for the term by the row's weeks. When
    ''' no weeks apply it returns 0, never -1. TypeObject values other than the two handled leave WG
    ''' and DG at 0.
    ''' </summary>
    Public Function HInW54Pr(ByVal vRow As DataRow, ByVal C As Integer, ByVal I As Integer) As Decimal
        HInW54Pr = 0
        Dim Sum As Decimal = 0
        Dim Go As Decimal = 0
        Dim WG As Integer = 0
        Dim DG As Integer = 0

        Sum = GetValueIsDBNull(vRow("ЧасовИтого" & CStr((C - 1) * CountI + I)))

        ' Rows flagged IsNotStandartWeek carry their own per-term Weeks and Days columns; the
        ' others take them from the schedule by TypePr.
        If vRow("IsNotStandartWeek") Then
            WG = GetValueIsDBNull(vRow("Weeks" & CStr((C - 1) * CountI + I)))
            DG = GetValueIsDBNull(vRow("Days" & CStr((C - 1) * CountI + I)))
        Else
            Select Case vRow("TypeObject")
                Case TypeObject.Практика
                    WG = RUP.GYP(C)(I).GrWeeks_Conc(vRow("TypePr"))
                    DG = RUP.GYP(C)(I).GrDays_Conc(vRow("TypePr"))
                Case TypeObject.ГосударственнаяИтоговаяАттестация
                    ' A TypePr of 0 means the row uses the schedule's final-attestation weeks
                    ' instead of a grouped practice type.
                    If GetValueIsDBNull(vRow("TypePr")) = 0 Then
                        WG = RUP.GYP(C)(I).nW_IGA
                        DG = RUP.GYP(C)(I).nD_IGA
                    Else
                        WG = RUP.GYP(C)(I).GrWeeks_Conc(vRow("TypePr"))
                        DG = RUP.GYP(C)(I).GrDays_Conc(vRow("TypePr"))
                    End If
            End Select
        End If
        If WG * 6 + DG > 0 Then
            Go = If(fRUP.EduSPO_NPO, Math.Ceiling(Sum * 6 * 100 / (WG * 6 + DG)) / 100, Math.Ceiling(Sum * 6 * 10 / (WG * 6 + DG)) / 10)
            HInW54Pr = Go
        End If
    End Function

    ''' <summary>
    ''' Sums ЧасовИтого of attestation and elective rows whose TypePr is НИРС, over the term's nW_G
    ''' and nD_G. It uses the same -1 marker as HInW54ex_I.
    ''' </summary>
    Public Function HInW54gosex(ByVal C As Integer, ByVal I As Integer, Optional ByVal ProfilID As Integer = 0) As Decimal
        HInW54gosex = 0
        Dim Sum As Decimal = 0
        Dim Go As Decimal = 0
        Dim nW_G As Integer = ParentPlan.GYP(C)(I).nW_G
        Dim nD_G As Integer = ParentPlan.GYP(C)(I).nD_G
        Dim SS As String = ""
        ' Cycles qualify when their type is attestation, elective, or empty (null or 0).
        Dim rBlocks() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and ТипБлока=" & TypeBlock.ТиповойБазовыйБлок & " and (ТипОбъекта=" & TypeObject.ГосударственнаяИтоговаяАттестация & " or ТипОбъекта=" & TypeObject.ФакультетативнаяДисциплина & " or IsNull(ТипОбъекта,0)=0)")
        If rBlocks.Length = 0 Then
            Return Sum
        End If
        For Each R As DataRow In rBlocks
            ' The leaf test uses the type filter, but the loop below adds every child of the cycle
            ' regardless of type.
            If RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & R("Код") & " and (ТипОбъекта=" & TypeObject.ГосударственнаяИтоговаяАттестация & " or ТипОбъекта=" & TypeObject.ФакультетативнаяДисциплина & " or IsNull(ТипОбъекта,0)=0)").Length = 0 Then
                SS &= If(SS = "", "(", " or ") & "IDBlock=" & R("Код")
            Else
                For Each P As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & R("Код"))
                    SS &= If(SS = "", "(", " or ") & "IDPart=" & P("Код")
                Next
            End If
        Next
        ' Because of the parentheses, the НИРС condition applies to both object types.
        SS &= If(SS = "", "", ")") & If(SS = "", "", " and ") & "(TypeObject=" & TypeObject.ГосударственнаяИтоговаяАттестация & " or TypeObject=" & TypeObject.ФакультетативнаяДисциплина & ") and TypePr=" & TypePractika.НИРС
        For j = 1 To RUP.CountLevel
            Sum += GetValueIsDBNull(Me(j).Compute("Sum(ЧасовИтого" & CStr((C - 1) * CountI + I) & ")", "IsSelect=true and " & SS & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next
        Sum = (CInt(Sum * 1000)) / 1000
        If nW_G * 6 + nD_G > 0 Then
            Go = If(fRUP.EduSPO_NPO, Math.Ceiling(Sum * 6 * 100 / (nW_G * 6 + nD_G)) / 100, Math.Ceiling(Sum * 6 * 10 / (nW_G * 6 + nD_G)) / 10)
        Else
            If Sum > 0 Then
                Go = -1
            Else
                Go = Sum
            End If
        End If
        Return Go
    End Function

#Region "Предельные часы Аудиторные занятия -- Замена ЗЕ на ПереводВ32"
    ''' <summary>
    ''' Averages AudHInW32_pureTO_I over the terms, with the same -1 handling and rounding as
    ''' HInW54ex_C.
    ''' </summary>
    Public Function AudHInW32_pureTO_C(ByVal C As Integer, Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal
        AudHInW32_pureTO_C = 0
        For I As Integer = 1 To CountI
            Dim hSem As Decimal = AudHInW32_pureTO_I(C, I, isKontactR, ProfilID)
            If hSem = -1 Then Return -1
            AudHInW32_pureTO_C += hSem
        Next
        If Not fRUP.EduSPO_NPO Then
            AudHInW32_pureTO_C = Math.Ceiling(AudHInW32_pureTO_C * 10 / CountI) / 10
        Else
            AudHInW32_pureTO_C = Math.Ceiling(AudHInW32_pureTO_C * 100 / CountI) / 100
        End If
    End Function

    ''' <summary>
    ''' Takes the selected total column and subtracts the contact and attestation columns that count
    ''' as classroom hours. The result is then divided by the theory-only weeks nW_pureT_verPlan and
    ''' nD_pureT_verPlan.
    ''' </summary>
    Public Function AudHInW32_pureTO_I(ByVal C As Integer, ByVal I As Integer, Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal
        AudHInW32_pureTO_I = 0

        Dim nW_pureT_verPlan As Integer = ParentPlan.GYP(C)(I).nW_pureT_verPlan
        Dim nD_pureT_verPlan As Integer = ParentPlan.GYP(C)(I).nD_pureT_verPlan

        Dim Sum As Decimal = 0
        Dim Go As Decimal = 0
        Dim SS As String = ""

        ' TypeV is only the key into ColumnsVZColl: 1002 in contact mode, 1003 otherwise.
        Dim TypeV = If(isKontactR, 1002, 1003)
        Dim rBlocks() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (ТипОбъекта=" & TypeObject.Дисциплина & " or ТипОбъекта=" & TypeObject.Практика & If(RUP.EduSPO_NPO, " OR ТипОбъекта=" & TypeObject.Предмет, "") & ") and (ТипБлока=" & TypeBlock.ТиповойБазовыйБлок & If(RUP.EduSPO_NPO, " OR ТипБлока=" & TypeBlock.ТиповойИндивидуальныйБлок, "") & ") and Факультативы=false")
        If rBlocks.Length = 0 Then
            Return Sum
        End If

        For Each R As DataRow In rBlocks
            SS &= If(SS = "", "(", " or ") & "IDBlock=" & R("Код")
        Next
        ' At this point rBlocks is non-empty, so SS already holds an open group and the
        ' unconditional closing parenthesis always balances it.
        SS &= ")"
        SS &= If(SS = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.ФакультетативнаяДисциплина & ")"

        For j = 1 To RUP.CountLevel
            ' The IsWithoutZET and IsPhizk exclusions are skipped for SPO/NPO, and for DPO plans
            ' with IsWithoutZE.
            Sum = Sum + GetValueIsDBNull(Me(j).Compute("Sum(" & ColumnsVZColl(TypeV).Name & CStr((C - 1) * CountI + I) & ")", "IsSelect=true " & If(RUP.EduSPO_NPO OrElse (RUP.EduDPO AndAlso RUP.IsWithoutZE), "", "and IsWithoutZET=false and IsPhizk=false") & " and " & SS & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next

        Dim KontactColumns = ColumnsKontactAttExVZColl(isKontactR)
        For j = 1 To RUP.CountLevel
            For Each CW As CColumn In KontactColumns.Values
                Dim VZ As cVidZan = RUP.Plan.GetVZ(CW.ID)
                ' AndAlso binds tighter than OrElse, so a column is subtracted when it has no VZ.
                ' Otherwise it is subtracted when IsAud holds in contact mode, or InAudN holds
                ' outside it.
                If VZ Is Nothing OrElse (Not isKontactR OrElse VZ.IsAud) AndAlso (isKontactR OrElse VZ.InAudN) Then
                    Sum -= GetValueIsDBNull(Me(j).Compute("Sum(" & CW.Name & CStr((C - 1) * CountI + I) & ")", "IsSelect=true " & If(RUP.EduSPO_NPO OrElse (RUP.EduDPO AndAlso RUP.IsWithoutZE), "", "and IsWithoutZET=false and IsPhizk=false") & " and " & SS & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                End If
            Next
        Next

        If fRUP.EduSPO_NPO AndAlso fRUP.OST >= 4 Then
            Dim wg = nW_pureT_verPlan + RUP.GYP(C)(I).nW_NPDByActivity(1)
            Dim dg = nD_pureT_verPlan + RUP.GYP(C)(I).nD_NPDByActivity(1)
            If nW_pureT_verPlan * 6 + nD_pureT_verPlan > 0 Then
                Dim maxW = If(C = 1 AndAlso fRUP.isBase_OO, 7, 8)
                Dim ss1 As Decimal = 0
                Dim sum1 As Decimal = 0
                ' Capacity counts, per week, each day marked with symbol 1 and not re-attested as
                ' maxW × WeightEl, capped at 36 per week.
                For Each w As CWeekItem In RUP.GYP(C)(I).AllWeeks
                    sum1 = 0
                    If w.HasSymbol(1) Then
                        For ii = 1 To w.CountD
                            If w(ii) IsNot Nothing AndAlso (w.IsSymbol(ii, 1) And Not w(ii).Переаттестована) Then
                                sum1 += maxW * w.WeightEl
                            End If
                        Next
                        If sum1 > 36 Then sum1 = 36
                        ss1 += sum1
                    End If
                Next
                ' For example, two weeks of six such days at weight 1 with maxW=8 give 36+36=72.
                ' Then Sum=80 over 12 days gives 36 + Ceiling(800/12)/100 = 36.67.
                If ss1 < Sum Then
                    Go = 36 + Math.Ceiling((Sum - ss1) * 100 / (nW_pureT_verPlan * 6 + nD_pureT_verPlan)) / 100
                Else
                    Go = Math.Ceiling(Sum * 6 * 100 / (wg * 6 + dg)) / 100
                End If
            Else
                If Sum > 0 Then
                    Go = -1
                Else
                    Go = Sum
                End If
            End If
        Else
            ' Outside the OST ≥ 4 branch a term without weeks returns 0, not -1, so the -1 check
            ' in AudHInW32_pureTO_C never fires for it.
            If nW_pureT_verPlan * 6 + nD_pureT_verPlan > 0 Then
                Go = If(fRUP.EduSPO_NPO, Math.Ceiling(Sum * 6 * 100 / (nW_pureT_verPlan * 6 + nD_pureT_verPlan)) / 100, Math.Ceiling(Sum * 6 * 10 / (nW_pureT_verPlan * 6 + nD_pureT_verPlan)) / 10)
            End If
        End If
        Return Go
    End Function

    ''' <summary>
    ''' Averages AudHInW32_TO_I over all CountI terms, with the same -1 short-circuit and rounding
    ''' as AudHInW32_pureTO_C.
    ''' </summary>
    Public Function AudHInW32_TO_C(ByVal C As Integer, Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal
        AudHInW32_TO_C = 0
        For I As Integer = 1 To CountI
            Dim hSem As Decimal = AudHInW32_TO_I(C, I, isKontactR, ProfilID)
            If hSem = -1 Then Return -1
            AudHInW32_TO_C += hSem
        Next
        If Not fRUP.EduSPO_NPO Then
            AudHInW32_TO_C = Math.Ceiling(AudHInW32_TO_C * 10 / CountI) / 10
        Else
            AudHInW32_TO_C = Math.Ceiling(AudHInW32_TO_C * 100 / CountI) / 100
        End If
    End Function
#End Region

End Class
