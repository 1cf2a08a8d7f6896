' Adds credit-unit (ZET) and hour totals to the plan module. Almost every function follows one
' pattern: pick block rows from ПланыЦиклы, build a DataTable filter from them, choose a column
' name from the course, term or session arguments, and add DataTable.Compute sums over the level
' tables Me.Item(1) to Me.Item(RUP.CountLevel). Rows are counted only when selected and when their
' IDProfil, with null read as 0, equals the active or the main program code of RUP.MyPlanRow.
' ZETBlockItog recurses into child blocks. GetTotalSPO3ppSum combines practice, auditory,
' full-hour and GIA block totals per course and term.
Imports System.ComponentModel
Imports SOLBEFEN.Global

Partial Public Class CPlanModule
    Inherits CModule

    ''' <summary>
    ''' Sums credit units of non-elective disciplines and production practice inside
    ''' non-facultative, non-PE discipline blocks of type Ординатура_Базовая. A failure inside the
    ''' Try ends the level loop, and the levels already added are returned.
    ''' </summary>
    Public Function ZETItogC123(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False) As Decimal
        Dim HItog As Decimal = 0
        Dim SortString As String = ""
        Dim StrFilter As String = ""
        Dim rows As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.Дисциплины & " and " &
                                    "ТипБлока=" & TypeBlok.Ординатура_Базовая & " and " &
                                    "Факультативы=false and " &
                                    "Физкультура=false")
        ' With no matching blocks the result is 0, and no filter is built. An empty list would
        ' otherwise produce the expression ")".
        If rows.Length = 0 Then
            Return HItog
        End If
        ' Joins the block codes into an OR group, for example codes 5 and 9 give "(IDBlock=5 or
        ' IDBlock=9)".
        For Each r As DataRow In rows
            StrFilter = StrFilter & If(StrFilter = "", "(", " or ") & "IDBlock=" & r("Код")
        Next
        StrFilter = StrFilter & ")"
        StrFilter = StrFilter & If(StrFilter = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплины & " or TypeObject=" & TypeObject.ПроизводственнаяПрактика & ") and not Elective"
        ' The column is chosen in this order: course and term, then course only, then
        ' re-attestation, then actual. With C=2, Im=1 and CountI=2 the term column is ZET3,
        ' because (2-1)*2+1=3.
        If C > 0 And Im > 0 Then
            SortString = "ZET" & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            SortString = "ZET_C" & C.ToString
        ElseIf isPereatt Then
            SortString = "ZETPereatt"
        Else
            SortString = "ZETFact"
        End If
        Try
            For i As Integer = 1 To RUP.CountLevel
                ' Compute returns DBNull when no row matches, so its result goes through
                ' GetValueIsDBNull before it is added.
                HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")", "IsSelect=true" &
                                                                                                                            " and " & StrFilter &
                                                                                                                            " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                                                                            " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
        Catch ex As Exception
        End Try
        Return HItog
    End Function

    ''' <summary>
    ''' Same credit-unit total as ZETItogC123, but over blocks and rows of type ПрочиеВиды. There is
    ''' no Try here, so a Compute error reaches the caller.
    ''' </summary>
    Public Function ZETItogC23(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False) As Decimal
        Dim HItog As Decimal = 0
        Dim SortString As String = ""
        Dim StrFilter As String = ""
        Dim rows As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.ПрочиеВиды & " and " &
                                    "ТипБлока=" & TypeBlok.Ординатура_Базовая & " and " &
                                    "Факультативы=false and " &
                                    "Физкультура=false")
        If rows.Length = 0 Then
            Return HItog
        End If
        For Each r As DataRow In rows
            StrFilter = StrFilter & If(StrFilter = "", "(", " or ") & "IDBlock=" & r("Код")
        Next
        StrFilter = StrFilter & ")"
        ' Only ПрочиеВиды rows are counted, so discipline and practice rows in the same blocks are
        ' left out.
        StrFilter = StrFilter & If(StrFilter = "", "", " and ") & "TypeObject=" & TypeObject.ПрочиеВиды
        If C > 0 And Im > 0 Then
            SortString = "ZET" & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            SortString = "ZET_C" & C.ToString
        ElseIf isPereatt Then
            SortString = "ZETPereatt"
        Else
            SortString = "ZETFact"
        End If
        For i As Integer = 1 To RUP.CountLevel
            HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")", "IsSelect=true" &
                                                                  " and " & StrFilter &
                                                                  " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                  " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        Return HItog
    End Function

    ''' <summary>
    ''' Returns the credit-unit total of one block and, through recursion, of all its descendant
    ''' blocks. isET switches the term and actual columns to ET columns.
    ''' </summary>
    Public Function ZETBlockItog(ByVal vIDBlock As Long,
                                Optional ByVal C As Integer = 0,
                                Optional ByVal Im As Integer = 0,
                                Optional ByVal isPereatt As Boolean = False,
                                Optional ByVal isET As Boolean = False) As Decimal
        ' Plans without credit units report hours instead, except for re-attestation, which still
        ' reads a column below.
        If RUP.IsWithoutZE And Not isPereatt Then
            Return HoursBlockItog(vIDBlock, C, Im, 0)
        End If
        Dim HItog As Decimal = 0
        Dim SortString As String = ""
        Dim StrFilter As String = ""
        ' If the block is not found, selRow is Nothing and electives are excluded.
        Dim selRow As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIDBlock)
        Try
            If C > 0 And Im > 0 Then
                SortString = If(isET, "ET", "ZET") & ((C - 1) * CountI + Im).ToString
            ElseIf C > 0 And Im = 0 Then
                ' The course column ignores isET, so ET and ZET requests share ZET_C columns.
                SortString = "ZET_C" & C.ToString
            ElseIf isPereatt Then
                ' This branch runs with IsWithoutZE only when isPereatt is set, because the
                ' earlier return catches the other case. The hours column is then used.
                SortString = If(RUP.IsWithoutZE, "HoursPereatt", "ZETPereatt")
            Else
                SortString = If(isET, "ETFact", "ZETFact")
            End If

            ' Starts with " and " because it is appended after the IDPart condition. Elective rows
            ' count only inside blocks flagged Факультативы.
            StrFilter = " and TypeObject<>" & TypeObject.Факты_от_работодателей &
                        " and TypeObject<>" & TypeObject.Блок &
                        RUP.ModulPlan.GetSPO3pFilter(False, False) &
                        If(selRow IsNot Nothing AndAlso selRow.Факультативы, "", " and not Elective")
            For i As Integer = 1 To RUP.CountLevel
                For Each r As DataRow In Me.Item(i).Select("IsSelect=true and IDPart=" & vIDBlock & StrFilter &
                                " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")
                    Dim Ind As String = GetStrValueIsDBNull(r("Index"))
                    Dim RowID As Integer = r("ID")
                    Dim HBlock As Decimal = GetValueIsDBNull(r(SortString))
                Next
                ' Only rows placed directly in this block through IDPart are summed here. Child
                ' blocks are added after the Try.
                HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")",
                                                                    "IsSelect=true and IDPart=" & vIDBlock & StrFilter &
                                                                    " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                    " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
        Catch ex As Exception
            ' A failure drops this block's own rows to 0, but the child totals below are still
            ' added.
            HItog = 0
        End Try
        'Внутренние циклы
        Dim rows() As DataRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
        ' Each child block adds its own recursive total. Recursion stops at blocks without child
        ' rows in the self-relation.
        For Each r As DataRow In rows
            ' In SPO3p and SPO3pp plans, GIA child blocks are left out of the parent's credit-unit
            ' total.
            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                If r("ТипОбъекта") = TypeObject.АттестацияГИА Then Continue For
            End If

            HItog += ZETBlockItog(r("Код"), C, Im, isPereatt, isET)
        Next
        Return HItog
    End Function

    ''' <summary>
    ''' Sums re-attested credit units (ZETPereatt). With vIDBlock 0 it covers every base or GIA
    ''' block. Otherwise it covers rows whose IDBlock is the given code.
    ''' </summary>
    Public Function ZET_Perezachteno(Optional ByVal vIDBlock As Integer = 0) As Decimal
        Dim HItog As Decimal = 0
        Dim StrFilter As String = ""
        Try
            If vIDBlock = 0 Then
                Dim rows As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & TypeBlok.Ординатура_Базовая & " or ТипБлока=" & TypeBlok.АттестацияГИА)
                ' No qualifying blocks gives 0 before any filter is built.
                If rows.Length = 0 Then Return HItog
                For Each r As DataRow In rows
                    StrFilter = StrFilter & If(StrFilter = "", "(", " or ") & "IDBlock=" & r("Код")
                Next
                StrFilter = StrFilter & ")"
            Else
                StrFilter = "IDBlock=" & vIDBlock
            End If
            StrFilter = StrFilter & If(StrFilter = "", "", " and ") &
                                    "TypeObject<>" & TypeObject.Факты_от_работодателей &
                                    " and TypeObject<>" & TypeObject.Блок & RUP.ModulPlan.GetSPO3pFilter(False, False)
            For i As Integer = 1 To RUP.CountLevel
                HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(ZETPereatt)", "IsSelect=true and " & StrFilter &
                                                                  " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                  " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
        Catch ex As Exception
            ' Any failure while filtering or summing makes the whole result 0.
            HItog = 0
        End Try
        Return HItog
    End Function

    Public ReadOnly Property GetTotalSPO3ppSum(
        Optional ByVal C As Integer = 0,
        Optional ByVal I As Integer = 0,
        Optional ByVal vIDProfil As Integer = 0) As TotalSPO3ppSum
        Get
            Dim TotalHours As TotalSPO3ppSum
            TotalHours.MaxVal = 0
            TotalHours.AudVal = 0
            ' The GIA blocks of the current plan are looked up once and passed to every helper
            ' call.
            Dim rowsGIA As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") &
                                                                    " and (ТипОбъекта=" & TypeObject.АттестацияГИА & ")")
            If C = 0 And I = 0 Then 'подсчет всего
                For iC As Integer = 1 To CountC
                    For iI As Integer = 1 To CountI
                        Dim HoursByC As TotalSPO3ppSum = GetTotalSPO3ppSum_I(iC, iI, rowsGIA)
                        TotalHours.MaxVal += HoursByC.MaxVal
                        TotalHours.AudVal += HoursByC.AudVal
                    Next
                Next
            Else
                Dim HoursByC As TotalSPO3ppSum = GetTotalSPO3ppSum_I(C, I, rowsGIA)
                TotalHours.MaxVal += HoursByC.MaxVal
                TotalHours.AudVal += HoursByC.AudVal
            End If
            Return TotalHours
        End Get
    End Property

    'расчет часов информационно-образовательной, производственной практики, преддипломной практики и ГИА 
    Private Function GetTotalSPO3ppSum_I(ByVal C As Integer,
                                         ByVal I As Integer,
                                         ByVal GIABlocks As DataRow()) As TotalSPO3ppSum
        ' MaxVal collects full hours and AudVal collects auditory hours. Practice, the OP term and
        ' GIA hours are added to both.
        Dim TotalHours As TotalSPO3ppSum
        TotalHours.MaxVal = 0
        TotalHours.AudVal = 0
        ' Both course and term must be set. A zero in either returns an empty total.
        If C = 0 OrElse I = 0 Then Return TotalHours 'невозможный вызов

        ' Informational practice is left out when RUP.YPrWithTO is set. Production and pre-diploma
        ' practice are always added.
        Dim ArrSumItog As Decimal = 0
        '----Информационно-образовательная и производственная практика и преддипломная практика-----
        ArrSumItog = If(RUP.YPrWithTO, 0, PracticeHours(TypeObject.ИнформационноОбразовательнаяПрактика, 0, C, I, 0)) +
                    PracticeHours(TypeObject.ПроизводственнаяПрактика, 0, C, I, 0) +
                    PracticeHours(TypeObject.Преддипломная, 0, C, I, 0)

        '----Аудиторные часы----
        Dim SAudHoursByC As Decimal = HoursAudFullItogWithFTD(C, I, 0, False)
        ' The OP term is 0 when spoTotalWithoutPAtt is set. Otherwise HoursFullItogEx supplies it,
        ' with spoTotalWithoutOP passed on.
        Dim HoursOP As Decimal = If(RUP.Settings.spoTotalWithoutPAtt, 0, HoursFullItogEx(C, I, "", False, RUP.Settings.spoTotalWithoutOP))
        Dim SumHoursWithOP As Decimal = HoursFullItog(C, I, 0) + HoursOP
        ' Example: 300 auditory hours, 36 OP hours and 72 practice hours give AudVal 408. 500 full
        ' hours with the same two terms give MaxVal 608.
        TotalHours.AudVal += SAudHoursByC + HoursOP + ArrSumItog
        TotalHours.MaxVal += SumHoursWithOP + ArrSumItog
        '----------ГИА
        For Each rowGIA As DataRow In GIABlocks
            ArrSumItog = HoursBlockItog(rowGIA("Код"), C, I, 0)
            TotalHours.AudVal += ArrSumItog
            TotalHours.MaxVal += ArrSumItog
        Next
        Return TotalHours
    End Function

    ''' <summary>
    ''' Gives an amount to subtract from the full-hour totals. It is nonzero only in SPO3pp plans
    ''' with SPOPAttMode 0, where it is the HoursFullItogEx value for the same course and term. In
    ''' every other case it is 0.
    ''' </summary>
    Private Function CorrectionTotalHoursSPO(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal withFTD As Boolean = False)
        If RUP.EduSPO3pp Then
            If RUP.Settings.SPOPAttMode = 0 Then
                Return HoursFullItogEx(C, Im, "", withFTD, fRUP.Settings.spoTotalWithoutOP)
            End If
        End If
        Return 0D
    End Function

    ''' <summary>
    ''' Full hours with optional rows included. No block list and no Elective condition are applied
    ''' beyond what GetSPOTotalWithoutOPFilter adds, so facultative blocks and electives count here.
    ''' </summary>
    Public Function HoursFullItogWithFTD(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As Decimal
        Dim HItog As Decimal = 0
        Dim StrFilter As String = ""
        Dim SortString As String = ""
        ' A session column takes priority over a term column. With C=2, Ses=1 and CountS=2 the
        ' column is ЧасовИтого_S3.
        If C > 0 And Ses > 0 Then
            SortString = "ЧасовИтого_S" & ((C - 1) * CountS + Ses).ToString
        ElseIf C > 0 And Im > 0 Then
            SortString = "ЧасовИтого" & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            SortString = "ЧасовИтого_C" & C.ToString
        Else
            SortString = "HPlanItogo"
        End If
        StrFilter = "TypeObject<>" & TypeObject.Факты_от_работодателей &
                " and TypeObject<>" & TypeObject.Блок & RUP.ModulPlan.GetSPO3pFilter(True, False) &
                GetSPOTotalWithoutOPFilter("IDBlock")

        For i As Integer = 1 To RUP.CountLevel
            HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")", "IsSelect=true" &
                                                                  " and " & StrFilter &
                                                                  If(StrFilter = "", "", " and ") &
                                                                  " (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                  " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        ' The SPO correction is taken with withFTD set, to match this total that includes optional
        ' rows.
        Return HItog - CorrectionTotalHoursSPO(C, Im, True)
    End Function

    ''' <summary>
    ''' Full hours of non-elective rows in non-facultative blocks, after the SPO correction.
    ''' </summary>
    Public Function HoursFullItog(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As Decimal
        Dim HItog As Decimal = 0
        Dim StrFilter As String = ""
        Dim SortString As String = ""
        ' GetSPOTotalWithoutOPFilter is applied to the block codes here, while
        ' HoursFullItogWithFTD applies it to IDBlock in the row filter.
        Dim rows As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("Факультативы=false" & GetSPOTotalWithoutOPFilter("Код"))
        ' With no qualifying blocks the result is 0, and the SPO correction is not subtracted.
        If rows.Length = 0 Then
            Return HItog
        End If
        For Each r As DataRow In rows
            StrFilter = StrFilter & If(StrFilter = "", "(", " or ") & "IDBlock=" & r("Код")
        Next
        StrFilter = StrFilter & ")"
        StrFilter = StrFilter & If(StrFilter = "", "", " and ") & "TypeObject<>" & TypeObject.Факты_от_работодателей &
                                " and TypeObject<>" & TypeObject.Блок & RUP.ModulPlan.GetSPO3pFilter(True, False) & " and not Elective"
        If C > 0 And Ses > 0 Then
            SortString = "ЧасовИтого_S" & ((C - 1) * CountS + Ses).ToString
        ElseIf C > 0 And Im > 0 Then
            SortString = "ЧасовИтого" & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            SortString = "ЧасовИтого_C" & C.ToString
        Else
            SortString = "HPlanItogo"
        End If
        For i As Integer = 1 To RUP.CountLevel
            HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")", "IsSelect=true" &
                                                                  " and " & StrFilter &
                                                                  " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                  " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        ' The correction uses withFTD False, matching the exclusion of electives and facultative
        ' blocks above.
        Return HItog - CorrectionTotalHoursSPO(C, Im, False)
    End Function

    ''' <summary>
    ''' Hours counterpart of ZETItogC123, using the same blocks. Here every row type except employer
    ''' facts and block rows is counted, not only disciplines and practice.
    ''' </summary>
    Public Function HoursItogC123(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As Decimal
        Dim HItog As Decimal = 0
        Dim StrFilter As String = ""
        Dim SortString As String = ""
        Dim rows As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.Дисциплины & " and " &
                                    "ТипБлока=" & TypeBlok.Ординатура_Базовая & " and " &
                                    "Факультативы=false and " &
                                    "Физкультура=false")
        If rows.Length = 0 Then
            Return HItog
        End If
        For Each r As DataRow In rows
            StrFilter = StrFilter & If(StrFilter = "", "(", " or ") & "IDBlock=" & r("Код")
        Next
        StrFilter = StrFilter & ")"
        ' GetSPO3pFilter is called with False, False here. The full-hour totals call it with True,
        ' False.
        StrFilter = StrFilter & If(StrFilter = "", "", " and ") & "TypeObject<>" & TypeObject.Факты_от_работодателей &
                                " and TypeObject<>" & TypeObject.Блок & RUP.ModulPlan.GetSPO3pFilter(False, False) &
                                " and not Elective"
        If C > 0 And Ses > 0 Then
            SortString = "ЧасовИтого_S" & ((C - 1) * CountS + Ses).ToString
        ElseIf C > 0 And Im > 0 Then
            SortString = "ЧасовИтого" & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            SortString = "ЧасовИтого_C" & C.ToString
        Else
            SortString = "HPlanItogo"
        End If
        For i As Integer = 1 To RUP.CountLevel
            HItog = HItog + GetValueIsDBNull(Me.Item(i).Compute("Sum(" & SortString & ")", "IsSelect=true" &
                                                                  " and " & StrFilter &
                                                                  " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) &
                                                                  " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        ' No SPO correction is subtracted, and without a Try a Compute error reaches the caller.
        Return HItog
    End Function

End Class
