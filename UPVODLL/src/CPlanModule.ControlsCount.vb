' Computes figures for the loaded curriculum plan from RUP's typed dataset and module tables.
' These are an hours percentage over the blocks FilterPP selects, counts of control forms per
' control type, counts of rows flagged in a "P" column, and a per-course string of control
' abbreviations. The counting members share one pipeline. They select qualifying ПланыСтроки rows
' and turn their codes into an OR filter over ПланыНовыеЧасы. They sum Количество for hour type 1,
' subtract each linked complex-control part flagged NoUseInNagrFKinPlan, then add the counted
' КомплексныеФК rows.
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' Returns 0 straight away unless RUP.EduSPO_NPO is set. Otherwise it returns (S1 + S2) /
    ''' SumStud as a percentage truncated, not rounded, to two decimals. The denominator SumStud
    ''' comes only from level 1 of ModulPlan, while S1 and S2 are summed over levels 1 to
    ''' CountLevel.
    ''' </summary>
    Public Function PercentEduAndPract()
        If Not RUP.EduSPO_NPO Then
            Return 0
        End If
        Dim SumStud As Decimal = 0, S1 As Decimal = 0, S2 As Decimal = 0
        ' FS is empty when FilterPP finds no block, so the three filters below then carry only
        ' their TypeObject condition. The If avoids a leading " AND " in that case.
        Dim FS As String = FilterPP("IDBlock")
        Dim FS1 As String = FS & If(FS = "", "", " AND ") & " TypeObject<>" & 6
        Dim FS2 As String = FS & If(FS = "", "", " AND ") & " TypeObject=" & 2
        Dim FS3 As String = FS & If(FS = "", "", " AND ") & " TypeObject=" & 3

        ' Every sum counts only selected rows whose IDProfil, with null treated as 0, equals the
        ' plan's active OOP code or its OOP code.
        SumStud = Main.GetValueIsDBNull(RUP.ModulPlan.Item(1).Compute("Sum(HPlanItogo)", "IsSelect=true and " & FS1 & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        For i As Integer = 1 To RUP.CountLevel
            ' S1 takes total hours (HPlanItogo) of TypeObject 3 rows, while S2 below takes only
            ' auditorium hours (HPlanAud) of TypeObject 2 rows.
            S1 += Main.GetValueIsDBNull(RUP.ModulPlan.Item(i).Compute("Sum(HPlanItogo)", "IsSelect=true and " & FS3 & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            S2 += Main.GetValueIsDBNull(RUP.ModulPlan.Item(i).Compute("Sum(HPlanAud)", "IsSelect=true and " & FS2 & " and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        If SumStud > 0 Then
            ' Worked example: S1 = 40, S2 = 60 and SumStud = 300 give 100 / 300 * 100 = 33.333….
            ' Multiplying by 100 gives 3333.33…, Floor gives 3333, and dividing by 100 gives
            ' 33.33.
            PercentEduAndPract = Math.Floor(((S2 + S1) / SumStud * 100) * 100) / 100
        Else
            ' A zero or negative total returns 0 rather than dividing.
            PercentEduAndPract = 0
        End If
    End Function

    ''' <summary>
    ''' Builds an "IN" filter on fieldName covering the first ПланыЦиклы row with СтарыйКод 66 and
    ''' the codes GetBlocks adds to the list. It returns "" when no such row exists.
    ''' </summary>
    Function FilterPP(fieldName As String) As String
        Dim rBlockPract() As ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 66)
        FilterPP = ""
        If rBlockPract.Length > 0 Then
            Dim IDs As New List(Of Integer)
            IDs.Add(rBlockPract(0)("Код").ToString)
            ' The list already holds the root block's code, so the result includes it alongside
            ' whatever GetBlocks appends for that block. For example, a root of 12 plus appended
            ' 15 and 16 yields "IDBlock IN (12, 15, 16)".
            fRUP.ModulPlan.GetBlocks(rBlockPract(0).Код, IDs)
            FilterPP = fieldName & " IN (" & String.Join(", ", IDs.ToArray) & ")"
        End If
    End Function

    ''' <summary>
    ''' Counts control forms of one type for course C, or for semester Im of that course when Im
    ''' &gt; 0 and CountS is 0. Only hours records of session Ses (0: outside sessions) are counted. Complex controls
    ''' are then adjusted in and out.
    ''' </summary>
    Public ReadOnly Property ControlsCount_FactC(ByVal controlType As Integer, ByVal C As Integer, Optional ByVal Im As Integer = 0, Optional ByVal idProv As Integer = 0, Optional ByVal Ses As Integer = 0) As Integer
        Get
            ControlsCount_FactC = 0
            ' Codes of all elective-marked cycles are joined into a list such as "(4,9)". Plan
            ' rows in those blocks are excluded below.
            Dim rowsF() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("Факультативы=true")
            Dim blck As String = ""
            If rowsF.Length > 0 Then
                For Each r As DataRow In rowsF
                    blck &= If(blck = "", "(", ",") & r!Код
                Next
                If blck <> "" Then
                    blck &= ")"
                End If
            End If
            ' Only countable rows pass: non-elective, not ДВ or Mdk objects, not ФК, with a
            ' discipline name, counted in the plan and not marked НеСчитатьКонтроль. idProv
            ' reaches only this OOP filter; the complex-control steps below always pass 0.
            Dim rows() As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and " & RUP.DefFilterOOPCode("КодООП", idProv) & If(blck <> "", " and not КодБлока in" & blck, "") & " and not Факультатив and ТипОбъекта<>" & TypeObject.ДВ & " and ТипОбъекта<>" & TypeObject.Mdk & " and ВидОбъекта<>" & VidObject.ФК & " and Дисциплина<>'' and СчитатьВПлане=true and IsNull(НеСчитатьКонтроль,false)=false")
            Dim OOPFilter As String = ""
            For Each r As ПланыСтрокиRow In rows
                ' Each qualifying row becomes one "КодОбъекта=n" alternative, giving " and
                ' (КодОбъекта=3 or КодОбъекта=8)".
                OOPFilter = OOPFilter & If(OOPFilter = "", " and (", " or ") & "КодОбъекта=" & r!Код
            Next
            If OOPFilter <> "" Then
                OOPFilter &= ")"
            End If
            ' With no qualifying rows, the hours sum is skipped and the count starts from 0.
            If OOPFilter <> "" Then
                ' Session Ses is always matched, with 0 meaning rows without a session. Semester
                ' Im is added only when Im > 0 and RUP.CountS is 0.
                ControlsCount_FactC = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодВидаРаботы=" & controlType & " and КодТипаЧасов=" & 1 & OOPFilter & " and IsNull(Курс,0)=" & C & " and IsNull(Сессия,0)=" & Ses & If(Im > 0 AndAlso RUP.CountS = 0, " and IsNull(Семестр,0)=" & Im, "")))
            End If
            Dim vComlpex As КомплексныеФКRow = Nothing, RowPlan As ПланыСтрокиRow = Nothing
            ' This loop and the count below filter by course and semester only, so Ses does not
            ' affect the complex-control adjustment.
            For Each r23 As Строки_КомплексныеФКRow In RUP.PlanDS.Строки_КомплексныеФК.Select("IsNull(Курс,0)=" & C & If(Im > 0 AndAlso RUP.CountS = 0, " and IsNull(Семестр,0)=" & Im, ""))
                If Not (r23.IsКодКомплекснойФКNull Or r23.IsКодСтрокиNull) Then
                    vComlpex = RUP.PlanDS.КомплексныеФК.FindByКод(r23.КодКомплекснойФК)
                    RowPlan = RUP.PlanDS.ПланыСтроки.FindByКод(r23.КодСтроки)
                    If vComlpex IsNot Nothing AndAlso RowPlan IsNot Nothing Then
                        If vComlpex.IsТипNull OrElse vComlpex.Тип <> TypeУМК.ДВ Then
                            ' A linked part is subtracted only when it meets every condition. Its
                            ' plan row must have a non-null ВидОбъекта other than ФК. Its complex
                            ' control must pass the OOP check, match controlType and have
                            ' NoUseInNagrFKinPlan set. The plan row must not be marked
                            ' НеСчитатьКонтроль.
                            If Not RowPlan.IsВидОбъектаNull AndAlso RowPlan.ВидОбъекта <> VidObject.ФК AndAlso RUP.DefFilterOOPCodeBool(GetValueIsDBNull(vComlpex("КодООП")), 0) AndAlso Not vComlpex.IsКодВидаРаботNull AndAlso vComlpex.КодВидаРабот = controlType Then
                                If Not vComlpex.IsNoUseInNagrFKinPlanNull AndAlso vComlpex.NoUseInNagrFKinPlan Then
                                    If RowPlan.IsНеСчитатьКонтрольNull OrElse Not RowPlan.НеСчитатьКонтроль Then
                                        ControlsCount_FactC = ControlsCount_FactC - 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Each matching complex control then counts once. Worked example: hours sum 5, two
            ' flagged linked parts and one matching complex control give 5 − 2 + 1 = 4.
            ControlsCount_FactC += GetValueIsDBNull(RUP.PlanDS.КомплексныеФК.Compute("Count(Код)", "КодВидаРабот = " & controlType & " AND " & RUP.DefFilterOOPCode("КодООП", 0) & " AND ISNULL(NotIncludeInSum,0) = 0 AND ISNULL(Курс,0)=" & C & " AND ISNULL(Тип, 0) <> " & TypeУМК.ДВ & If(Im > 0 AndAlso RUP.CountS = 0, " AND ISNULL(Семестр,0)=" & Im, "")))
        End Get
    End Property

    ''' <summary>
    ''' Whole-plan variant of the property above. It spans every course above 0 but only rows
    ''' without a session, and it applies the OOP match inline against КодАктивногоООП or КодООП.
    ''' </summary>
    Public ReadOnly Property ControlsCount_FactC(ByVal controlType As Integer) As Integer
        Get
            ControlsCount_FactC = 0
            Dim rowsF() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("Факультативы=true")
            Dim blck As String = ""
            If rowsF.Length > 0 Then
                For Each r As DataRow In rowsF
                    blck &= If(blck = "", "(", ",") & r!Код
                Next
                If blck <> "" Then
                    blck &= ")"
                End If
            End If
            Dim rows() As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and (IsNull(КодООП,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")" & If(blck <> "", " and not КодБлока in" & blck, "") & " and not Факультатив and ТипОбъекта<>" & TypeObject.ДВ & " and ТипОбъекта<>" & TypeObject.Mdk & " and ВидОбъекта<>" & VidObject.ФК & " and Дисциплина<>'' and СчитатьВПлане=true and IsNull(НеСчитатьКонтроль,false)=false")
            Dim OOPFilter As String = ""
            For Each r As ПланыСтрокиRow In rows
                OOPFilter = OOPFilter & If(OOPFilter = "", " and (", " or ") & "КодОбъекта=" & r!Код
            Next
            If OOPFilter <> "" Then
                OOPFilter &= ")"
            End If
            If OOPFilter <> "" Then
                ControlsCount_FactC = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодВидаРаботы=" & controlType & " and КодТипаЧасов=" & 1 & OOPFilter & " and IsNull(Курс,0)>0 and IsNull(Сессия,0)=0"))
            End If
            Dim vComlpex As КомплексныеФКRow = Nothing, RowPlan As ПланыСтрокиRow = Nothing
            ' Unlike the parameterised overload, this loop and the final count apply no OOP check
            ' to the complex control.
            For Each r23 As Строки_КомплексныеФКRow In RUP.PlanDS.Строки_КомплексныеФК.Select("IsNull(Курс,0)>0")
                If Not (r23.IsКодКомплекснойФКNull Or r23.IsКодСтрокиNull) Then
                    vComlpex = RUP.PlanDS.КомплексныеФК.FindByКод(r23.КодКомплекснойФК)
                    RowPlan = RUP.PlanDS.ПланыСтроки.FindByКод(r23.КодСтроки)
                    If vComlpex IsNot Nothing AndAlso RowPlan IsNot Nothing Then
                        If vComlpex.IsТипNull OrElse vComlpex.Тип <> TypeУМК.ДВ Then
                            If Not RowPlan.IsВидОбъектаNull AndAlso RowPlan.ВидОбъекта <> VidObject.ФК AndAlso Not vComlpex.IsКодВидаРаботNull AndAlso vComlpex.КодВидаРабот = controlType Then
                                If Not vComlpex.IsNoUseInNagrFKinPlanNull AndAlso vComlpex.NoUseInNagrFKinPlan Then
                                    If RowPlan.IsНеСчитатьКонтрольNull OrElse Not RowPlan.НеСчитатьКонтроль Then
                                        ControlsCount_FactC = ControlsCount_FactC - 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ControlsCount_FactC += GetValueIsDBNull(RUP.PlanDS.КомплексныеФК.Compute("Count(Код)", "КодВидаРабот = " & controlType & " AND ISNULL(NotIncludeInSum,0) = 0 AND ISNULL(Курс,0)>0  AND ISNULL(Тип, 0) <> " & TypeУМК.ДВ))
        End Get
    End Property
    ''' <summary>
    ''' Counts selected level-1 rows, matching the plan's profile, whose column named after
    ''' ColumnsCntrColl(controlType) plus "P" is true. It is limited to vIDBlock when given, or
    ''' otherwise to all blocks whose ТипБлока is 1 or 4.
    ''' </summary>
    Public ReadOnly Property ControlsCount_Perezachteno(ByVal controlType As Integer, Optional ByVal vIDBlock As Integer = 0) As Integer
        Get
            ControlsCount_Perezachteno = 0
            Dim rowsF As String = ""
            If vIDBlock <> 0 Then
                rowsF = "IDBlock=" & vIDBlock
            Else
                ' Builds an OR list such as "(IDBlock=2 or IDBlock=7)" so each matching block
                ' counts.
                For Each r As DataRow In RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & 1 & " or ТипБлока=" & 4)
                    rowsF &= If(rowsF = "", "(", " or ") & "IDBlock=" & r!Код
                Next
                If rowsF <> "" Then
                    rowsF &= ")"
                End If
            End If
            ' Any exception from the column lookup or Compute is swallowed and leaves the result
            ' at 0.
            Try
                ControlsCount_Perezachteno = CInt(GetValueIsDBNull(Me(1).Compute("Count(ID)", "IsNull(" & ColumnsCntrColl(controlType).Name & "P,false)=true and " & rowsF & " and IsSelect=true and (IsNull(IDProfil,0) = " & Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")))
            Catch ex As Exception
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Builds a space-separated list of control-type abbreviations for course C. A count other than
    ''' 1 is appended in parentheses, so two of type A and one of type B give "A(2) B".
    ''' </summary>
    Public Function ControlsString_Fact(ByVal C As Integer, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As String
        Dim rows() As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and " & RUP.DefFilterOOPCode("КодООП", 0) & " and ТипОбъекта<>" & TypeObject.ДВ & " AND ТипОбъекта<>" & TypeObject.Mdk & " and ВидОбъекта<>" & VidObject.ФК & " and Дисциплина<>'' and СчитатьВПлане=true and IsNull(НеСчитатьКонтроль,false)=false")
        If RUP.asAspFGT2022 Then
            rows = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and " & RUP.DefFilterOOPCode("КодООП", 0) & " and ТипОбъекта<>" & TypeObject.ДВ & " and ТипОбъекта<>" & TypeObject.Mdk & " and ВидОбъекта<>" & VidObject.ФК & " and Дисциплина<>'' and СчитатьВПлане=true and IsNull(НеСчитатьКонтроль,false)=false")
        End If
        Dim OOPFilter As String = ""
        For Each r As ПланыСтрокиRow In rows
            OOPFilter = OOPFilter & If(OOPFilter = "", " And (", " Or ") & "КодОбъекта=" & r.Код
        Next
        ' With no qualifying plan rows, the filter narrows to КодОбъекта=0 instead of leaving
        ' hours unrestricted.
        If OOPFilter <> "" Then OOPFilter &= ")" Else OOPFilter = " And КодОбъекта=0"
        Dim строка As Integer
        ControlsString_Fact = ""
        Try
            For Each [CType] As CControlType In RUP.Plan.ControlsColl
                ' Im selects semester Im with session 0 and takes precedence over Ses. Ses alone
                ' selects that session, and neither gives course C outside sessions. Here the
                ' semester applies regardless of RUP.CountS, unlike the complex-control filters
                ' below.
                If Im > 0 Then
                    OOPFilter = OOPFilter & " And IsNull(Курс,0)= " & C & " And IsNull(Семестр, 0) = " & Im & " And IsNull(Сессия, 0) = 0"
                ElseIf Ses > 0 Then
                    OOPFilter = OOPFilter & " And IsNull(Курс,0)=" & C & " And IsNull(Сессия,0)=" & Ses
                Else
                    OOPFilter = OOPFilter & " And IsNull(Курс,0)=" & C & " And IsNull(Сессия,0)=0"
                End If
                строка = CInt(GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодВидаРаботы=" & [CType].Code & " And КодТипаЧасов=" & 1 & OOPFilter & " And IsNull(Количество,0)>0")))
                Dim vComlpex As КомплексныеФКRow = Nothing, rowPlan As ПланыСтрокиRow = Nothing
                Dim Rst13() As DataRow =
                    RUP.PlanDS.Строки_КомплексныеФК.Select("IsNull(Курс,0)=" & C & If(Im > 0 AndAlso RUP.CountS = 0, " and IsNull(Семестр,0)=" & Im, ""))

                For Each r23 As Строки_КомплексныеФКRow In Rst13
                    If Not (r23.IsКодКомплекснойФКNull Or r23.IsКодСтрокиNull) Then
                        vComlpex = RUP.PlanDS.КомплексныеФК.FindByКод(r23.КодКомплекснойФК)
                        rowPlan = RUP.PlanDS.ПланыСтроки.FindByКод(r23.КодСтроки)
                        If vComlpex IsNot Nothing AndAlso rowPlan IsNot Nothing Then
                            If vComlpex.IsТипNull OrElse vComlpex.Тип <> TypeУМК.ДВ Then
                                If Not rowPlan.IsВидОбъектаNull AndAlso rowPlan.ВидОбъекта <> VidObject.ФК AndAlso RUP.DefFilterOOPCodeBool(GetValueIsDBNull(vComlpex("КодООП")), 0) AndAlso Not vComlpex.IsКодВидаРаботNull AndAlso vComlpex.КодВидаРабот = [CType].Code Then
                                    If Not vComlpex.IsNoUseInNagrFKinPlanNull AndAlso vComlpex.NoUseInNagrFKinPlan Then
                                        If rowPlan.IsНеСчитатьКонтрольNull OrElse Not rowPlan.НеСчитатьКонтроль Then
                                            строка = строка - 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                строка = строка + GetValueIsDBNull(RUP.PlanDS.КомплексныеФК.Compute("Count(Код)", "КодВидаРабот = " & [CType].Code & " AND " & RUP.DefFilterOOPCode("КодООП", 0) & " and ISNull(ISNULL(NotIncludeInSum,0) = 0,0) = 1 and IsNull(Курс,0)=" & C & " AND ISNULL(Тип, 0) <> " & TypeУМК.ДВ & If(Im > 0 AndAlso RUP.CountS = 0, " and IsNull(Семестр,0)=" & Im, "")))
                ' Only a zero total is omitted, so a negative result after subtraction still
                ' appears, for example as "A(-1)".
                If строка <> 0 Then
                    ' The return variable holds the string built so far, so an exception caught
                    ' below returns the abbreviations already appended.
                    ControlsString_Fact += If(ControlsString_Fact <> "", " ", "") & [CType].Abbr
                    ControlsString_Fact += If(строка <> 1, "(" & строка & ")", "")
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

End Class
