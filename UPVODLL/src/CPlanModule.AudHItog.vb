' Computes weekly and averaged hour totals for this module's plan. Each function sums an hours
' column over levels 1 to RUP.CountLevel of the module's tables with DataTable.Compute. The
' isKontactR flag picks the column: HPlanAud when True, HPlanAudN otherwise. RUP.DefFilterOOPCode
' narrows the rows by ProfilID. The two weekly functions turn the total into hours per six-day
' week; AudHItog averages it over the terms that have hours.
Imports SOLBEFEN.Global

Partial Public Class CPlanModule
#Region "Параметры дисциплины"
#End Region

#Region "Аудиторная нагрузка св"
    ''' <summary>
    ''' Filters rows by mandatory-part blocks and sub-blocks and excludes IsPhizk rows. For each
    ''' column in ColumnsAttExVZColl, its hours are subtracted unless its cVidZan is marked as not
    ''' counted for the chosen flag (IsAud or InAudN). The result is then converted to hours per
    ''' week.
    ''' </summary>
    Public Function AudHInW32_TO(Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal
        Dim nW_T As Integer = ParentPlan.GYP.nW_T
        Dim nD_T As Integer = ParentPlan.GYP.nD_T
        Dim HI As Decimal = 0
        Dim HsvW32 As Decimal = 0
        Dim filter As String = ""
        Dim HColumnCaption As String = If(isKontactR = True, "HPlanAud", "HPlanAudN")
        Dim drs() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " And (ТипОбъекта=" & TypeObject.ТипБлока & " Or ТипОбъекта=" & TypeObject.ТипПодБлока & If(RUP.EduSPO_NPO, " Or ТипОбъекта=" & TypeObject.Дисциплина, "") & ") And (ТипБлока=" & TypeBlock.ОбязательнаяЧастьЦикла & If(RUP.EduSPO_NPO, " Or ТипБлока=" & TypeBlock.Практика, "") & ") And Факультативы=False")
        ' With no matching blocks the result is 0.
        If drs.Length = 0 Then Return HsvW32

        For Each dr As DataRow In drs
            ' With block codes 5 and 7 this builds "(IDBlock=5 Or IDBlock=7)".
            filter += If(filter = "", "(", " Or ") + "IDBlock=" & dr("Код")
        Next
        filter += ")"
        ' In a DataTable filter And binds tighter than Or, so IsDiff=True applies only to the
        ' Факультатив type.
        filter += If(filter = "", "", " And ") + "(TypeObject=" & TypeObject.ТипЦикла & " Or TypeObject=" & TypeObject.Оконч_Квал & " Or TypeObject=" & TypeObject.Факультатив & " And IsDiff=True)"

        For j As Integer = 1 To RUP.CountLevel
            HI += GetValueIsDBNull(Me(j).Compute("Sum(" & HColumnCaption & ")", "IsSelect=True And IsPhizk=False And " & filter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next
        Dim ColumnsVZColl = ColumnsAttExVZColl
        For j As Integer = 1 To RUP.CountLevel
            For Each c As CColumn In ColumnsVZColl.Values
                Dim vid As cVidZan = RUP.Plan.GetVZ(c.ID)
                If vid IsNot Nothing Then
                    If (isKontactR = True AndAlso vid.IsAud = False) OrElse (isKontactR = False AndAlso vid.InAudN = False) Then Continue For
                End If
                HI -= GetValueIsDBNull(Me(j).Compute("Sum(HPlan" & c.Name & ")", "IsSelect=True And IsPhizk=False And " & filter & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
        Next
        ' Keeps three decimals, e.g. 12.34567 becomes 12346/1000 = 12.346.
        HI = CInt(HI * 1000) / 1000
        ' nW_T*6+nD_T is a day count, and the guard prevents division by zero. For HI=100,
        ' nW_T=10, nD_T=3 there are 63 days. 600/63 = 9.523…, so the non-SPO branch rounds up to
        ' 9.6.
        If nW_T * 6 + nD_T > 0 Then
            If fRUP.EduSPO_NPO Then
                HsvW32 = System.Math.Ceiling(HI * 6 * 100 / (nW_T * 6 + nD_T)) / 100
            Else
                HsvW32 = System.Math.Ceiling(HI * 6 * 10 / (nW_T * 6 + nD_T)) / 10
            End If
        End If
        AudHInW32_TO = HsvW32
    End Function
    ''' <summary>
    ''' Unlike AudHInW32_TO, this keeps IsPhizk rows and does not subtract any per-column hours.
    ''' vQuaryCalcKont is appended directly after the block filter, so it must be empty or begin
    ''' with " And ".
    ''' </summary>
    Public Function AudHItog(Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0, Optional ByVal vQuaryCalcKont As String = "") As Decimal
        Dim nIF As Integer = 0
        Dim HI As Decimal = 0
        Dim HIf As Decimal = 0
        Dim filter As String = ""
        Dim HColumnCaption As String = If(isKontactR = True, "HPlanAud", "HPlanAudN")
        Dim drs() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " And (ТипОбъекта=" & TypeObject.ТипБлока & If(RUP.EduSPO_NPO, " Or ТипОбъекта=" & TypeObject.Дисциплина, "") & ") And (ТипБлока=" & TypeBlock.ОбязательнаяЧастьЦикла & If(RUP.EduSPO_NPO, " Or ТипБлока=" & TypeBlock.Практика, "") & ")")
        If drs.Length = 0 Then Return HI

        For Each dr As DataRow In drs
            filter += If(filter = "", "(", " Or ") + "IDBlock=" & dr("Код")
        Next
        filter += ")"
        ' Факультатив rows are included only when neither EduSPO3p nor EduSPO3pp is set.
        filter += If(filter = "", "", " And ") + "(TypeObject=" & TypeObject.ТипЦикла & " Or TypeObject=" & TypeObject.Оконч_Квал & If(RUP.EduSPO3p OrElse RUP.EduSPO3pp, "", " Or TypeObject=" & TypeObject.Факультатив) & ")"

        For j As Integer = 1 To RUP.CountLevel
            HI += GetValueIsDBNull(Me(j).Compute("Sum(" & HColumnCaption & ")", "IsSelect=True And " & filter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
        Next

        For ci As Integer = 1 To RUP.CountC
            For ii As Integer = 1 To CountI
                HIf = 0
                For j As Integer = 1 To RUP.CountLevel
                    ' Column 1002 or 1003 is numbered per term as (ci-1)*CountI+ii; with CountI=2,
                    ' ci=2, ii=1 this gives suffix 3.
                    HIf += GetValueIsDBNull(Me(j).Compute("Sum(" & ColumnsVZColl(If(isKontactR, 1002, 1003)).Name & CStr((ci - 1) * CountI + ii) & ")", "IsSelect=True And " & filter & vQuaryCalcKont & " And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                Next
                If HIf > 0 Then nIF += 1
            Next
        Next
        ' HI=300 with 4 terms holding hours gives 75.0. With no such terms, or under EduSPO_NPO,
        ' the total is divided by 1.
        AudHItog = System.Math.Round(HI / If(nIF = 0 OrElse fRUP.EduSPO_NPO, 1, nIF), 1)
    End Function
    ''' <summary>
    ''' Uses only IsPhizk=True rows, with no block filter, and the same weekly conversion.
    ''' </summary>
    Public Function AudHInWForPhysCult(Optional ByVal isKontactR As Boolean = False, Optional ByVal ProfilID As Integer = 0) As Decimal
        Dim nW_T As Integer = ParentPlan.GYP.nW_T
        Dim nD_T As Integer = ParentPlan.GYP.nD_T

        Dim HI As Decimal = 0
        Dim HsvW32 As Decimal = 0
        Dim HColumnCaption As String = If(isKontactR = True, "HPlanAud", "HPlanAudN")
        Try
            For j As Integer = 1 To RUP.CountLevel
                HI += GetValueIsDBNull(Me(j).Compute("Sum(" & HColumnCaption & ")", "IsSelect=True And IsPhizk=True And " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
            Next
            If nW_T * 6 + nD_T > 0 Then
                If fRUP.EduSPO_NPO Then
                    HsvW32 = System.Math.Ceiling(HI * 6 * 100 / (nW_T * 6 + nD_T)) / 100
                Else
                    HsvW32 = System.Math.Ceiling(HI * 6 * 10 / (nW_T * 6 + nD_T)) / 10
                End If
            End If
        Catch ex As Exception
        End Try
        Return HsvW32
    End Function
#End Region


End Class
