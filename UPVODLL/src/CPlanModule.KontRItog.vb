' Sums contact and auditorium hours over the module's semester tables, Me(1) to
' Me(RUP.CountLevel), using DataTable.Compute with filter strings built from the plan's block rows
' in ПланыЦиклы. Per-term columns are addressed by a base column name plus the index (C - 1) *
' CountI + I, and per-session columns by "_S" plus (C - 1) * CountS + S. AudHInW32_TO_I turns such
' a sum into an average per six-day week. The KontRItog functions share one block-filter
' construction and differ in which columns they add. The KontRForPhysCult functions sum only rows
' with IsPhizk=True.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class CPlanModule

#Region "Часы аудиторных на курсе"
    Function AudHInW32_TO_I(ByVal C As Integer, ByVal I As Integer, Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal 'Аудиторных часов в W4.т.2
        Dim vW As Integer = ParentPlan.GYP(C)(I).nW_T
        Dim vD As Integer = ParentPlan.GYP(C)(I).nD_T
        If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then 'для чистой ТО должно прибавляться расхождение с ГУП
            ' For these standards the counts come from pure theoretical training of the plan
            ' version. The schedule's difference fields are added when practice is counted with
            ' theoretical training.
            vW = ParentPlan.GYP(C)(I).nW_pureT_verPlan + If(RUP.YPrWithTO, ParentPlan.GYP(C)(I).nW_DiffPrY, 0)
            vD = ParentPlan.GYP(C)(I).nD_pureT_verPlan + If(RUP.YPrWithTO, ParentPlan.GYP(C)(I).nD_DiffPrY, 0)
        End If
        Dim vAudHWold As Decimal = 0
        Dim vAudHw As Decimal = 0
        Dim query As String = ""
        ' Base column ID: 1002 for contact hours, 1003 otherwise. ColumnsVZColl maps it to the
        ' column name prefix.
        Dim vIDVZ As Integer = If(isKontactR, 1002, 1003)
        ' Picks this plan's non-elective blocks whose object type is a discipline, 3 or, for
        ' SPO/NPO, 1, and whose block type is interdisciplinary or, for SPO/NPO, module. Their
        ' codes feed the IDBlock filter.
        Dim dr() As DataRow = DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (ТипОбъекта=" & TypeObject.Дисциплина & " or ТипОбъекта=" & 3 & If(RUP.EduSPO_NPO, " OR ТипОбъекта=" & 1, "") & ") and (ТипБлока=" & TypeBlock.Interdisciplinary & If(RUP.EduSPO_NPO, " OR ТипБлока=" & TypeBlock.Module, "") & ") and Факультативы=false")
        ' With no such blocks the IDBlock list would be empty, so the method stops with 0.
        If dr.Length = 0 Then
            Return vAudHw
        End If
        For Each row As DataRow In dr
            ' Builds e.g. "(IDBlock=10 or IDBlock=12)"; the closing parenthesis is added after the
            ' loop.
            query &= If(query = "", "(", " or ") & "IDBlock=" & row("Код")
        Next
        query &= ")"
        ' Here a type-3 row counts only if practice is taken with theoretical training, TypePr is
        ' 6 and IsDiff is true. Otherwise any type-3 row with IsDiff=True is included.
        If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
            query &= If(query = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & 4 & If(RUP.YPrWithTO, " or TypeObject=" & 3 & " and TypePr = " & 6 & " and IsDiff=true", "") & ")"
        Else
            query &= If(query = "", "", " And ") & "(TypeObject=" & TypeObject.Дисциплина & " Or TypeObject=" & 4 & " Or TypeObject=" & 3 & " And IsDiff=True)"
        End If

        For sem As Integer = 1 To RUP.CountLevel
            Me(sem).Select("IsSelect=True " & If(Not RUP.EduSPO_NPO AndAlso (Not RUP.EduDPO OrElse Not RUP.IsWithoutZE), "And IsWithoutZET=False And IsPhizk=False", "") & " And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID))
            ' Column suffix example: C=2, CountI=2, I=1 gives 3. IsWithoutZET and IsPhizk rows are
            ' excluded unless the plan is SPO/NPO or a DPO plan without credit units.
            vAudHWold += GetValueIsDBNull(Me(sem).Compute("Sum(" & ColumnsVZColl(vIDVZ).Name & ((C - 1) * CountI + I).ToString() & ")", "IsSelect=True " & If(Not RUP.EduSPO_NPO AndAlso (Not RUP.EduDPO OrElse Not RUP.IsWithoutZE), "And IsWithoutZET=False And IsPhizk=False", "") & " And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))

        Next

        Dim dVZ As SortedDictionary(Of Integer, CColumn) = ColumnsKontactAttExVZColl(isKontactR)
        For sem As Integer = 1 To RUP.CountLevel
            For Each vCl As CColumn In dVZ.Values
                Dim vlist As cVidZan = RUP.Plan.GetVZ(vCl.ID)
                ' AndAlso binds tighter than OrElse. A column is subtracted when its kind is
                ' unknown, when it is IsAud for contact hours, or when it is InAudN otherwise.
                If vlist Is Nothing OrElse (Not isKontactR OrElse vlist.IsAud) AndAlso (isKontactR OrElse vlist.InAudN) Then
                    ' Uses the same row filter as the base sum, so the subtracted hours come from
                    ' the same disciplines.
                    vAudHWold -= GetValueIsDBNull(Me(sem).Compute("Sum(" & vCl.Name & ((C - 1) * CountI + I).ToString() & ")", "IsSelect=True " & If(Not RUP.EduSPO_NPO AndAlso (Not RUP.EduDPO OrElse Not RUP.IsWithoutZE), "And IsWithoutZET=False And IsPhizk=False", "") & " And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                End If
            Next
        Next
        ' For SPO/NPO plans with OST 4 or higher, practice hours inside the term are credited
        ' before averaging.
        If fRUP.EduSPO_NPO AndAlso fRUP.OST >= 4 Then
            ' Adds the weeks and days of NPD activity; these widen the denominator used when
            ' practice covers the base hours.
            Dim vNWA_allC As Integer = vW + RUP.GYP(C)(I).nW_NPDByActivity(OtherTypeWork.НПД)
            Dim vNDA_allC As Integer = vD + RUP.GYP(C)(I).nD_NPDByActivity(OtherTypeWork.НПД)
            If vW * 6 + vD > 0 Then
                ' Hours credited per practice day: 7 in the first course when isBase_OO is set,
                ' otherwise 8. Each day is weighted by the week's WeightEl.
                Dim vmaxStep_docIperm As Integer = If(C = 1 AndAlso fRUP.isBase_OO, 7, 8)
                Dim vAudH As Decimal = 0
                Dim vAudH_inWeek As Decimal = 0
                For Each vWeek As CWeekItem In RUP.GYP(C)(I).AllWeeks
                    vAudH_inWeek = 0
                    If vWeek.HasSymbol(Symbol.Практика) Then
                        For d_ImeP As Integer = 1 To vWeek.CountD
                            If vWeek(d_ImeP) IsNot Nothing Then
                                ' A practice day whose element is Переаттестована adds nothing.
                                If vWeek.IsSymbol(d_ImeP, Symbol.Практика) And Not vWeek(d_ImeP).Переаттестована Then vAudH_inWeek += vmaxStep_docIperm * vWeek.WeightEl
                            End If
                        Next
                        ' A week credits at most 36 practice hours; six full days at 8 would give
                        ' 48 and are cut to 36.
                        If vAudH_inWeek > 36 Then vAudH_inWeek = 36
                        vAudH += vAudH_inWeek
                    End If
                Next

                ' When base hours exceed practice hours, the result is 36 plus the excess over the
                ' teaching days, rounded up to hundredths. Example: vAudHWold 400, vAudH 100, vW
                ' 15, vD 0 gives 300 over 90 days, 3.3333 rounded up to 3.34, so 36.34.
                If vAudH < vAudHWold Then
                    vAudHw = 36 + Math.Ceiling((vAudHWold - vAudH) * 100 / (vW * 6 + vD)) / 100
                Else
                    ' Otherwise the hours are averaged per six-day week over teaching plus NPD
                    ' days, rounded up to hundredths.
                    vAudHw = Math.Ceiling(vAudHWold * 6 * 100 / (vNWA_allC * 6 + vNDA_allC)) / 100
                End If
            Else
                ' -1 marks positive hours with no teaching days to spread them over. A zero or
                ' negative sum is returned as it is.
                If vAudHWold > 0 Then
                    vAudHw = -1
                Else
                    vAudHw = vAudHWold
                End If
            End If
        Else
            If vW * 6 + vD > 0 Then
                ' Example: 100 hours with vW=5 and vD=2 gives 100 * 6 / 32 = 18.75. SPO/NPO rounds
                ' up to hundredths (18.75); other plans round up to tenths (18.8). With no
                ' teaching days the result stays 0.
                vAudHw = If(fRUP.EduSPO_NPO, Math.Ceiling(vAudHWold * 6 * 100 / (vW * 6 + vD)) / 100, Math.Ceiling(vAudHWold * 6 * 10 / (vW * 6 + vD)) / 10)
            End If
        End If
        Return vAudHw
    End Function
#End Region

#Region "Суммаы кафедральных с ошибкой"
    'Суммаы кафедральных с ошибкой
    Function KontRItog(Optional ByVal vIdBlock As Integer = 0, Optional ByVal ProfilID As Integer = 0, Optional vQuaryCalcKont As String = "") As Decimal
        ' Sums HPlanAud for selected rows over all levels, limited either to the plan's
        ' interdisciplinary object types (vIdBlock 0) or to one block. vQuaryCalcKont is appended
        ' with no separator, so a non-empty value must begin with its own " And ".
        Dim vCount As Decimal = 0
        Dim query As String = ""

        Dim vFielKontR As String = "HPlanAud"

        ' With no block given, SPO/NPO plans take every row except object types 1 and 5. Other
        ' plans take rows whose TypeObject matches an interdisciplinary block of the plan, plus
        ' type 4.
        If vIdBlock = 0 Then
            If RUP.EduSPO_NPO Then
                query = "TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                Dim dr() As dsSOLBEFEN.ПланыЦиклыRow = DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодПлана=" & CStr(RUP.MyPlanRow.Код) & " And ТипБлока=" & CStr(TypeBlock.Interdisciplinary), "Номер ASC")
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In dr
                    query &= If(query = "", "(", " Or ") & "TypeObject=" & row.ТипОбъекта
                Next
                ' The parenthesis is closed and type 4 is added only if at least one block type
                ' was found.
                query &= If(query = "", "", " Or TypeObject=" & 4 & ")")
            End If
        Else
            Dim dr As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIdBlock)
            ' An unknown block code yields 0.
            If dr Is Nothing Then Return vCount
            ' For SPO/NPO, a block with non-elective interdisciplinary or module child blocks is
            ' expanded by QuaryBlockList, and a module block matches its own IDBlock. Any other
            ' block matches rows of its own object type or type 4.
            If RUP.EduSPO_NPO AndAlso DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодРодителя=" & dr.Код & " And (ТипБлока=" & TypeBlock.Interdisciplinary & " Or ТипБлока=" & TypeBlock.Module & ") And Факультативы=False").Length > 0 Then
                query = QuaryBlockList(dr.Код) & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            ElseIf RUP.EduSPO_NPO AndAlso dr.ТипБлока = TypeBlock.Module Then
                query &= "IDBlock=" & dr.Код & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                query &= "IDBlock=" & dr.Код & " And (TypeObject=" & dr.ТипОбъекта & " Or TypeObject=" & 4 & ")"
            End If
        End If

        For sem As Integer = 1 To RUP.CountLevel
            vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & vFielKontR & ")", "IsSelect=True And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID) & vQuaryCalcKont))
        Next
        Return vCount
    End Function

    ''' <summary>
    ''' Sums contact column 1002 for course C, using the same row filter as KontRItog. With CountS 0
    ''' it reads term columns 1 to CountI; otherwise it reads only session columns, e.g. C=2,
    ''' CountS=3 reads _S4 to _S6. No return type is declared, so the Decimal comes back as Object.
    ''' </summary>
    Function KontRItog_C(ByVal C As Integer, Optional ByVal vIdBlock As Integer = 0, Optional ByVal ProfilID As Integer = 0, Optional vQuaryCalcKont As String = "")
        Dim vCount As Decimal = 0
        Dim query As String = ""
        Dim IDV_Kont As Integer = 1002
        ' Block filter is built as in KontRItog and KontRItog_I; the three copies must match for
        ' their totals to agree.
        If vIdBlock = 0 Then
            If RUP.EduSPO_NPO Then
                query = "TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                Dim dr() As dsSOLBEFEN.ПланыЦиклыRow = DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодПлана=" & CStr(RUP.MyPlanRow.Код) & " And ТипБлока=" & CStr(TypeBlock.Interdisciplinary), "Номер ASC")
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In dr
                    query &= If(query = "", "(", " Or ") & "TypeObject=" & row.ТипОбъекта
                Next
                query &= If(query = "", "", " Or TypeObject=" & 4 & ")")
            End If
        Else
            Dim dr As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIdBlock)
            If dr Is Nothing Then Return vCount
            If RUP.EduSPO_NPO AndAlso DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодРодителя=" & dr.Код & " And (ТипБлока=" & TypeBlock.Interdisciplinary & " Or ТипБлока=" & TypeBlock.Module & ") And Факультативы=False").Length > 0 Then
                query = QuaryBlockList(dr.Код) & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            ElseIf RUP.EduSPO_NPO AndAlso dr.ТипБлока = TypeBlock.Module Then
                query &= "IDBlock=" & dr.Код & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                query &= "IDBlock=" & dr.Код & " And (TypeObject=" & dr.ТипОбъекта & " Or TypeObject=" & 4 & ")"
            End If
        End If

        For sem As Integer = 1 To RUP.CountLevel
            If CountS = 0 Then
                For I As Integer = 1 To CountI
                    vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & ColumnsVZColl(IDV_Kont).Name & ((C - 1) * CountI + I).ToString() & ")", "IsSelect=True And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID) & vQuaryCalcKont))
                Next
            End If
            For S As Integer = 1 To CountS
                vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & ColumnsVZColl(IDV_Kont).Name & "_S" & ((C - 1) * CountS + S).ToString() & ")", "IsSelect=True And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID) & vQuaryCalcKont))
            Next
        Next
        Return vCount
    End Function

    Function KontRItog_I(ByVal C As Integer, ByVal I As Integer, Optional ByVal vIdBlock As Integer = 0, Optional ByVal ProfilID As Integer = 0)
        Dim vCount As Decimal = 0
        Dim query As String = ""
        Dim IDV_Kont As Integer = 1002
        If vIdBlock = 0 Then
            If RUP.EduSPO_NPO Then
                query = "TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                Dim dr() As dsSOLBEFEN.ПланыЦиклыRow = DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодПлана=" & CStr(RUP.MyPlanRow.Код) & " And ТипБлока=" & CStr(TypeBlock.Interdisciplinary), "Номер ASC")
                For Each row As dsSOLBEFEN.ПланыЦиклыRow In dr
                    query &= If(query = "", "(", " Or ") & "TypeObject=" & row.ТипОбъекта
                Next
                query &= If(query = "", "", " Or TypeObject=" & 4 & ")")
            End If
        Else
            Dim dr As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIdBlock)
            If dr Is Nothing Then Return vCount
            If RUP.EduSPO_NPO AndAlso DirectCast(RUP.PlanDS.ПланыЦиклы, dsSOLBEFEN.ПланыЦиклыDataTable).Select("КодРодителя=" & dr.Код & " And (ТипБлока=" & TypeBlock.Interdisciplinary & " Or ТипБлока=" & TypeBlock.Module & ") And Факультативы=False").Length > 0 Then
                query = QuaryBlockList(dr.Код) & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            ElseIf RUP.EduSPO_NPO AndAlso dr.ТипБлока = TypeBlock.Module Then
                query &= "IDBlock=" & dr.Код & " And TypeObject <> " & 1 & " And TypeObject <> " & 5
            Else
                query &= "IDBlock=" & dr.Код & " And (TypeObject=" & dr.ТипОбъекта & " Or TypeObject=" & 4 & ")"
            End If
        End If

        For sem As Integer = 1 To RUP.CountLevel
            vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & ColumnsVZColl(IDV_Kont).Name & ((C - 1) * CountI + I).ToString() & ")", "IsSelect=True And " & query & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next
        Return vCount
    End Function

#End Region

#Region "Кафедральные по дисциплинам физ. воспитания"

    ''' <summary>
    ''' Sums HPlanAud over IsPhizk rows across all levels. Any exception from Compute is caught and
    ''' ignored, so the result is whatever was summed before it.
    ''' </summary>
    Function KontRForPhysCult(Optional ByVal ProfilID As Integer = 0) As Decimal

        Dim vCount As Decimal = 0
        Dim vFielKontR As String = "HPlanAud"

        Try
            For sem As Integer = 1 To RUP.CountLevel
                vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & vFielKontR & ")", "IsSelect=True And IsPhizk=True And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Catch ex As Exception

        End Try
        Return vCount

    End Function

    ''' <summary>
    ''' Course total is the sum of per-term results for terms 1 to CountI; session columns are not
    ''' read.
    ''' </summary>
    Function KontRForPhysCult_C(ByVal C As Integer, Optional ByVal ProfilID As Integer = 0) As Decimal
        Dim vCount As Decimal = 0
        For I As Integer = 1 To CountI
            vCount += KontRForPhysCult_I(C, I, ProfilID)
        Next
        Return vCount
    End Function
    Function KontRForPhysCult_I(ByVal C As Integer, ByVal I As Integer, Optional ByVal ProfilID As Integer = 0) As Decimal
        Dim vCount As Decimal = 0
        Dim IDV_Kont As Integer = 1002

        Try
            For sem As Integer = 1 To RUP.CountLevel
                vCount += GetValueIsDBNull(Me(sem).Compute("Sum(" & ColumnsVZColl(IDV_Kont).Name & ((C - 1) * CountI + I).ToString() & ")", "IsSelect=True And IsPhizk=True And TypeObject<>" & 1 & " And TypeObject<>" & 5 & "And VidObject<>" & 3 & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next

        Catch ex As Exception

        End Try
        Return vCount
    End Function
#End Region
End Class
