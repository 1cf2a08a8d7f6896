' Partial CPlanModule methods that total credit units (ZET) for the current plan from
' RUP.PlanDS.ПланыЦиклы and from the per-level tables Me.Item(1..RUP.CountLevel). ZET_MIN and
' ZET_MAX sum the min/max credit columns of the plan's FGOS block rows. The *FullItog methods
' share one pattern. They build a DataTable filter of IDBlock values from the plan's FGOS blocks
' and drop group and cycle rows. They then sum one chosen column over selected rows whose profile
' is the plan's active or base OOP. Variants without WithFTD also skip facultative blocks and
' Elective rows.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DRANOLOR.MMISFilter
Imports SOLBEFEN
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports UPDisc
Imports DevExpress.XtraBars

Partial Public Class CPlanModule

#Region "Свойства"
#End Region

#Region "Методы ЗЕТ"
    'Расчет часов по ООП согласно блокам
    Public Function ZET_MIN(ByVal vTypeBlock As Integer) As Decimal
        ' The result stays 0 for any vTypeBlock other than 12, 11, 1000 or 1001.
        Dim val As Decimal = 0
        'Расчет согласно блокам
        Select Case vTypeBlock
            ' 12 sums ЗЕТмин over every FGOS block row of the plan. For SPO/NPO plans or
            ' asAspFGT2022 only top-level rows (КодРодителя is null) count, so child rows are not
            ' added twice.
            Case 12

                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмин)", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС &
                                                                        If(RUP.EduSPO_NPO OrElse RUP.asAspFGT2022, " AND КодРодителя is null", "")))
                ' А также Разрез по ЗЕТ ОП отдельно: для 2022 года мин макс ЗЕТ ОП не добавляем в БУП 
                If fRUP.asAspFGT2022 Then val = 0

            ' 11 matches 12 but leaves out facultative blocks.
            Case 11


                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмин)", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & " and Факультативы=false" &
                                                                        If(RUP.EduSPO_NPO OrElse RUP.asAspFGT2022, " AND КодРодителя is null", "")))
            ' 1000 totals only FGOS discipline rows that are neither facultative nor physical
            ' training.
            Case 1000
                Dim sUnion As String = ""
                ' The matching rows become an OR list of codes; two rows with Код 5 and 9 give
                ' "(Код=5 or Код=9)", which then feeds Compute.
                Dim selRows() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & TypeObject.Дисциплины & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & " and Факультативы=false and Физкультура=false")
                ' With no rows the loop would leave just ")", which is not a valid filter, so 0 is
                ' returned first.
                If selRows.Length = 0 Then Return val
                For Each rw As DataRow In selRows
                    sUnion &= If(sUnion = "", "(", " or ") & "Код=" & rw("Код")
                Next
                sUnion &= ")"

                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмин)", sUnion))

            ' 1001 does the same for FGOS practice rows, without the facultative or physical
            ' training conditions.
            Case 1001
                Dim sUnion As String = ""
                Dim selRows() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & TypeObject.Практики & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС)
                If selRows.Length = 0 Then Return val
                For Each rw As DataRow In selRows
                    sUnion &= If(sUnion = "", "(", " or ") & "Код=" & rw("Код")
                Next
                sUnion &= ")"

                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмин)", sUnion))
        End Select

        Return val
    End Function
    ''' <summary>
    ''' Mirrors ZET_MIN case for case, but sums ЗЕТмакс instead of ЗЕТмин.
    ''' </summary>
    Public Function ZET_MAX(ByVal vTypeBlock As Integer) As Decimal
        Dim val As Decimal = 0
        'Расчет согласно блокам
        Select Case vTypeBlock
            Case 12
                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмакс)", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС &
                                                                        If(RUP.EduSPO_NPO OrElse RUP.asAspFGT2022, " AND КодРодителя is null", "")))
                ' А также Разрез по ЗЕТ ОП отдельно: для 2022 года мин макс ЗЕТ ОП не добавляем в БУП 
                If fRUP.asAspFGT2022 Then val = 0

            Case 11
                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмакс)", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & " and Факультативы=false" &
                                                                        If(RUP.EduSPO_NPO OrElse RUP.asAspFGT2022, " AND КодРодителя is null", "")))
            ' Same code list as ZET_MIN case 1000, returning 0 early for the same reason.
            Case 1000
                Dim sUnion As String = ""
                Dim selRows() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & TypeObject.Дисциплины & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС & " and Факультативы=false and Физкультура=false")
                If selRows.Length = 0 Then Return val
                For Each rw As DataRow In selRows
                    sUnion &= If(sUnion = "", "(", " or ") & "Код=" & rw("Код")
                Next
                sUnion &= ")"

                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмакс)", sUnion))
            Case 1001
                Dim sUnion As String = ""
                Dim selRows() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & TypeObject.Практики & " and ТипБлока=" & SOLBEFEN.Global.TypeBlock.ФГОС)
                If selRows.Length = 0 Then Return val
                For Each rw As DataRow In selRows
                    sUnion &= If(sUnion = "", "(", " or ") & "Код=" & rw("Код")
                Next
                sUnion &= ")"

                val = Main.GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(ЗЕТмакс)", sUnion))
        End Select

        Return val
    End Function


    ''' <summary>
    ''' Суммарные часы(итого) стр. 29. Суммарные з.е.т. - суммируются только ФГОС+Вуз
    ''' </summary>
    Public Function ZETExpFullItogWithFTD() As Decimal

        Dim val As Decimal = 0
        Dim filterBlock As String = ""
        ' Every FGOS block of the plan, facultative ones included, adds an IDBlock term to the
        ' filter.
        For Each rwB As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and ТипБлока=" & TypeBlock.ФГОС)
            filterBlock &= If(filterBlock = "", "(", " or ") & "IDBlock=" & rwB("Код")
        Next

        ' The bracket is closed only when at least one block was found. With no blocks the filter
        ' keeps just the TypeObject conditions, so rows from any block count.
        filterBlock &= If(filterBlock = "", "", ") and ") & "TypeObject<>" & TypeObject.группы &
                            " and TypeObject<>" & TypeObject.Циклы & RUP.ModulPlan.GetSPO3pFilter(False, False)
        'Суммируем по уровням
        For I = 1 To RUP.CountLevel
            ' Sums ZETExp level by level. IsNull(IDProfil,0) lets rows with no profile match when
            ' either plan OOP code is 0.
            val += Main.GetValueIsDBNull(Me.Item(I).Compute("Sum(ZETExp)", "IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next

        Return val

    End Function
    ''' <summary>
    ''' Суммарные часы(итого) стр. 29. Суммарные з.е.т. - суммируются только ФГОС+Вуз
    ''' </summary>
    Public Function ZETFullItogWithFTD(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False, Optional ByVal isET As Boolean = False) As Decimal

        ' Plans without credit units report hours instead, unless the re-certification total is
        ' asked for.
        If RUP.IsWithoutZE And Not isPereatt Then Return HoursFullItogWithFTD(C, Im, 0)

        Dim val As Decimal = 0
        Dim fieldItog As String = ""
        Dim filterBlock As String = ""
        For Each rwB As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and ТипБлока=" & TypeBlock.ФГОС)
            filterBlock &= If(filterBlock = "", "(", " or ") & "IDBlock=" & rwB("Код")
        Next

        ' GetSPO3pFilter is called with True here, whereas ZETExpFullItogWithFTD passes False.
        filterBlock &= If(filterBlock = "", "", ") and ") & "TypeObject<>" & TypeObject.группы &
                            " and TypeObject<>" & TypeObject.Циклы & RUP.ModulPlan.GetSPO3pFilter(True, False)

        ' Column choice: with C=2, Im=1 and CountI=2 the column is ZET3 (ET3 when isET). C alone
        ' gives ZET_C2. With C=0 the fact or re-certification column is used even if Im is set.
        If C > 0 And Im > 0 Then
            fieldItog = If(isET, "ET", "ZET") & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            fieldItog = "ZET_C" & C.ToString
        Else
            If isPereatt Then
                fieldItog = "ZETPereatt"
            Else
                fieldItog = If(isET, "ETFact", "ZETFact")
            End If


        End If

        'Суммируем по уровням
        For I = 1 To RUP.CountLevel
            ' Each level table is summed separately and the level totals are added.
            val += Main.GetValueIsDBNull(Me.Item(I).Compute("Sum(" & fieldItog & ")", "IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next

        Return val

    End Function

    ''' <summary>
    ''' Суммарные часы(итого) стр. 29. Суммарные з.е.т. - суммируются только ФГОС+Вуз
    ''' </summary>
    Public Function ZETFullItog(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False, Optional ByVal isET As Boolean = False) As Decimal

        ' Same fallback to hours as ZETFullItogWithFTD, but through HoursFullItog.
        If RUP.IsWithoutZE And Not isPereatt Then Return HoursFullItog(C, Im, 0)

        Dim val As Decimal = 0
        Dim fieldItog As String = ""
        Dim filterBlock As String = ""
        ' Facultative blocks are left out here, unlike the WithFTD variant.
        Dim selRowB = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and Факультативы=false and ТипБлока=" & TypeBlock.ФГОС)
        ' No non-facultative FGOS block means nothing can match, so 0 is returned. This also keeps
        ' the filter below from being just ")".
        If selRowB.Length = 0 Then Return val

        For Each rwB As DataRow In selRowB
            filterBlock &= If(filterBlock = "", "(", " or ") & "IDBlock=" & rwB("Код")
        Next
        ' After the early return the filter is never empty, so the next line always joins with "
        ' and ". Elective rows are then excluded.
        filterBlock &= ")"

        filterBlock &= If(filterBlock = "", "", " and ") & "TypeObject<>" & TypeObject.группы &
                            " and TypeObject<>" & TypeObject.Циклы & RUP.ModulPlan.GetSPO3pFilter(True, False) & " and not Elective"

        If C > 0 And Im > 0 Then
            fieldItog = If(isET, "ET", "ZET") & ((C - 1) * CountI + Im).ToString
        ElseIf C > 0 And Im = 0 Then
            fieldItog = "ZET_C" & C.ToString
        Else
            If isPereatt Then
                If RUP.IsWithoutZE Then
                    fieldItog = "HoursPereatt"
                Else
                    fieldItog = "ZETPereatt"
                End If
            Else
                fieldItog = If(isET, "ETFact", "ZETFact")
            End If


        End If

        'Суммируем по уровням
        Try
            ' The empty Catch stops summing on any exception and returns only the levels added
            ' before it.
            For I = 1 To RUP.CountLevel
                Dim dtRows = Me.Item(I).Select("IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")
                For Each dtRow As DataRow In dtRows
                    Dim sIndex As String = Main.GetStrValueIsDBNull(dtRow("Index"))
                    Dim iID = CType(dtRow("ID"), Integer)
                    Dim dZET As Decimal = Main.GetValueIsDBNull(dtRow(fieldItog))
                Next
                val += Main.GetValueIsDBNull(Me.Item(I).Compute("Sum(" & fieldItog & ")",
                                                                "IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
        Catch ex As Exception

        End Try

        Return val

    End Function

    ''' <summary>
    ''' Суммарные часы(итог) семинаров
    ''' </summary>
    Public Function ZETSesFullItogWithFTD(ByVal C As Integer, ByVal S As Integer) As Decimal

        ' A zero course or S index has no column, so 0 is returned.
        If C = 0 Or S = 0 Then Return 0

        Dim val As Decimal = 0
        Dim filterBlock As String = ""
        For Each rwB As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and ТипБлока=" & TypeBlock.ФГОС)
            filterBlock &= If(filterBlock = "", "(", " or ") & "IDBlock=" & rwB("Код")
        Next
        filterBlock &= If(filterBlock = "", "", ") and ") & "TypeObject<>" & TypeObject.группы &
                            " and TypeObject<>" & TypeObject.Циклы & RUP.ModulPlan.GetSPO3pFilter(False, False)

        'Суммируем по уровням
        For I As Integer = 1 To RUP.CountLevel
            ' Rows with HinZET = 0 are skipped, so the division below never divides by zero.
            For Each dRl As DataRow In Me.Item(I).Select("HinZET <> 0 and IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")

                ' Credits are derived per row as hours over HinZET. With C=2, S=1 and CountS=2 the
                ' column is ЧасовИтого_S3; 100 hours at HinZET 36 add 2.777….
                val += Main.GetValueIsDBNull(dRl("ЧасовИтого_S" & ((C - 1) * CountS + S).ToString())) / dRl("HinZET")

            Next
        Next

        ' Rounds up to hundredths: 2.777… × 100 = 277.7…, whose ceiling 278 gives 2.78.
        val = Math.Ceiling(val * 100) / 100
        Return val

    End Function
    ''' <summary>
    ''' Суммарные часы(итог) семинаров
    ''' </summary>
    Public Function ZETSesFullItog(ByVal C As Integer, ByVal S As Integer) As Decimal

        If C = 0 Or S = 0 Then Return 0

        Dim val As Decimal = 0
        Dim filterBlock As String = ""
        ' Same block selection as ZETFullItog: non-facultative FGOS blocks, with 0 when none
        ' exist.
        Dim selRowB = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and Факультативы=false and ТипБлока=" & TypeBlock.ФГОС)
        If selRowB.Length = 0 Then Return val

        For Each rwB As DataRow In selRowB
            filterBlock &= If(filterBlock = "", "(", " or ") & "IDBlock=" & rwB("Код")
        Next
        filterBlock &= ")"
        ' The filter is non-empty here, so " and " is always used. Unlike ZETFullItog,
        ' GetSPO3pFilter gets False.
        filterBlock &= If(filterBlock = "", "", " and ") & "TypeObject<>" & TypeObject.группы &
                            " and TypeObject<>" & TypeObject.Циклы & RUP.ModulPlan.GetSPO3pFilter(False, False) & " and not Elective"

        'Суммируем по уровням
        For I As Integer = 1 To RUP.CountLevel
            ' The same HinZET <> 0 guard as in the WithFTD variant protects the division.
            For Each dRl As DataRow In Me.Item(I).Select("HinZET <> 0 and IsSelect=true and " & filterBlock & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")

                val += Main.GetValueIsDBNull(dRl("ЧасовИтого_S" & ((C - 1) * CountS + S).ToString())) / dRl("HinZET")

            Next
        Next

        ' The same round-up to hundredths as ZETSesFullItogWithFTD.
        val = Math.Ceiling(val * 100) / 100
        Return val

    End Function
#End Region
End Class
