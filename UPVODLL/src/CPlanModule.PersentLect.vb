' Computes percentage and hour indicators for the plan by summing hour columns over the per-level
' tables reached through Me(Level) with DataTable.Compute. PersentLect, PersentInterF,
' PersentPrPreparing and HoursPrPreparing first read ПланыЦиклы in RUP.PlanDS to choose blocks and
' build an IDBlock filter. They then run one Compute per level from 1 to RUP.CountLevel, limited
' to selected, non-IsPhizk rows of the plan's profiles. The Var* members instead add
' FieldBlockItog values from RUP.ModulPlan per block and return 0 whenever RUP.EduSPO_NPO is
' False. No state is kept between calls.
Imports SOLBEFEN.Const
Imports SOLBEFEN.TypeBlock
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Web
Imports SOLBEFEN

Partial Public Class CPlanModule
    ''' <summary>
    ''' Both ByRef sums are reset here and handed back to the caller: HAud is the HPlanAudN total
    ''' and HLec is the total over the selected work-type columns. The return value is HLec as a
    ''' percentage of HAud.
    ''' </summary>
    Public Function PersentLect(ByRef HLec As Decimal, ByRef HAud As Decimal) As Decimal
        HAud = 0
        HLec = 0
        Dim NeedResult As Decimal = 0D
        Dim DBlockStr As String = ""
        ' When RUP.EduSPO_NPO is False, blocks need ТипОбъекта=2 and ТипБлока=1; when True,
        ' ТипБлока 1 or 4 of any ТипОбъекта qualify. Rows with Факультативы=True are excluded in
        ' both cases.
        Dim DBLockRows() As DataRow = RUP.PlanDS.ПланыЦиклы.Select(If(RUP.EduSPO_NPO, "", "ТипОбъекта=" & 2 & " And ") & "(ТипБлока=" & 1 & If(RUP.EduSPO_NPO, " Or ТипБлока=" & 4, "") & ") And Факультативы=False")
        ' With no qualifying block the result is 0, and both ByRef sums are left at zero.
        If DBLockRows.Length = 0 Then
            Return NeedResult
        End If
        ' Joins the block codes into one Or group, so codes 5 and 9 give "(IDBlock=5 Or
        ' IDBlock=9)". The closing bracket added below keeps the Or from mixing with the And terms
        ' of the Compute filter.
        For Each DRow As DataRow In DBLockRows
            DBlockStr &= If(DBlockStr = "", "(", " Or ") & "IDBlock=" & DRow("Код")
        Next
        DBlockStr &= ")"
        For Level As Integer = 1 To RUP.CountLevel
            ' IDProfil is compared with both КодАктивногоООП and КодООП of the plan row. A null
            ' IDProfil is treated as 0, so such rows match only when one of those codes is 0.
            HAud += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanAudN)", "(TypeObject=" & 2 & " Or TypeObject=" & 4 & ") And IsSelect=True And " & DBlockStr & " And  IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
        Next
        ' This guard skips the work-type loop and avoids dividing by zero, which leaves the result
        ' at 0.
        If HAud > 0 Then
            For c As Integer = 1 To fParentPlan.CountC
                ' Only work types with КодТипРабот=1 are considered. Each is counted once per
                ' index c from 1 to fParentPlan.CountC.
                For Each DRWV As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow In CType(RUP.PlanDS.СправочникВидыРабот.Select("КодТипРабот=" & 1), SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow())

                    If RUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & DRWV.Код).Length <> 0 Then ' Находится в тек. рабочем плане

                        For Level As Integer = 1 To RUP.CountLevel
                            ' The column name is the ColumnsVZColl entry for the work type plus
                            ' "_C" and the index, for example a name X with c=2 gives X_C2. Unlike
                            ' HAud, this sum also requires HoursItogo to be non-null and non-empty
                            ' when read as text.
                            HLec += GetValueIsDBNull(Me(Level).Compute("Sum(" & Me.ColumnsVZColl(DRWV.Код).Name & "_C" & c.ToString & ")",
                                "(TypeObject=" & 2 & " Or TypeObject=" & 4 & ") And IsSelect=True And IsPhizk=False And " & DBlockStr & " And IsNull(Convert(HoursItogo, 'System.String'), '')<>'' And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                        Next Level

                    End If
                Next
            Next c
            ' Rounds up to two decimals: HLec=37 and HAud=113 give 32.743…, which becomes
            ' 3274.33…, then a ceiling of 3275, and a result of 32.75.
            NeedResult = Math.Ceiling(HLec / HAud * 100 * 100) / 100
        End If
        Return NeedResult
    End Function

    ''' <summary>
    ''' Uses the same block and profile filter as PersentLect, and returns the HPlanInter sum as a
    ''' percentage of the HPlanAudN sum, rounded down to one decimal.
    ''' </summary>
    Public ReadOnly Property PersentInterF As Decimal
        Get
            Dim HPlan As Decimal = 0D
            Dim H1 As Decimal = 0D
            Dim NeedResult As Decimal = 0D

            Dim DBlockStr As String = ""
            Dim DBLockRows() As DataRow = RUP.PlanDS.ПланыЦиклы.Select(If(RUP.EduSPO_NPO, "", "ТипОбъекта=" & 2 & " And ") & "(ТипБлока=" & 1 & If(RUP.EduSPO_NPO, " Or ТипБлока=" & 4, "") & ") And Факультативы=False")
            If DBLockRows.Length = 0 Then
                Return NeedResult
            End If
            For Each DRow As DataRow In DBLockRows

                DBlockStr &= If(DBlockStr = "", "(", " Or ") & "IDBlock=" & DRow("Код")
            Next
            DBlockStr &= ")"
            For Level As Integer = 1 To RUP.CountLevel
                HPlan += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanAudN)", "(TypeObject=" & 2 & " Or TypeObject=" & 4 & ") And IsSelect=True And " & DBlockStr & " And  IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                H1 += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanInter)", "(TypeObject=" & 2 & " Or TypeObject=" & 4 & ") And IsSelect=True And " & DBlockStr & " And IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next

            If HPlan > 0 Then
                ' For example, H1=17 and HPlan=120 give 14.166…, then 141.66, a floor of 141, and
                ' a result of 14.1.
                NeedResult = Math.Floor(H1 / HPlan * 100 * 10) / 10
            End If


            Return NeedResult
        End Get
    End Property

    ''' <summary>
    ''' Maps opt 1 to 4 onto one FieldBlockItog field for a single block. Any other opt returns 0.
    ''' </summary>
    Public Function GetVarSPO(ByVal vIDBlock As Integer, ByVal opt As Integer) As Decimal
        If Not RUP.EduSPO_NPO Then Return 0
        If opt = 1 Then
            Return RUP.ModulPlan.FieldBlockItog("VarMaxBase", vIDBlock)
        ElseIf opt = 2 Then
            Return RUP.ModulPlan.FieldBlockItog("VarMaxVar", vIDBlock)
        ElseIf opt = 3 Then
            Return RUP.ModulPlan.FieldBlockItog("VarAudBase", vIDBlock)
        ElseIf opt = 4 Then
            Return RUP.ModulPlan.FieldBlockItog("VarAudVar", vIDBlock)
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Adds up one FieldBlockItog field, chosen by opt as in GetVarSPO, over the top-level rows
    ''' selected below.
    ''' </summary>
    Public Function GetTotalItogVarSPO(ByVal opt As Integer, Optional with_GIA As Boolean = False, Optional withFac As Boolean = False) As Decimal
        If Not RUP.EduSPO_NPO Then Return 0
        Dim fName As String = ""
        If opt = 1 Then
            fName = "VarMaxBase"
        ElseIf opt = 2 Then
            fName = "VarMaxVar"
        ElseIf opt = 3 Then
            fName = "VarAudBase"
        ElseIf opt = 4 Then
            fName = "VarAudVar"
        End If

        Dim val As Decimal
        val = 0D
        ' Takes rows with СтарыйКод 66, and also 60 unless Settings.spoTotalWithoutOP is set. When
        ' withFac is True, the trailing OR also adds every row with Факультативы=True.
        For Each iRow As ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("СтарыйКод In (" & 66 & If(RUP.Settings.spoTotalWithoutOP, "", ", " & 60) & ")" & If(withFac, " OR Факультативы=True", ""))
            ' Child rows with ТипОбъекта=6 are left out unless with_GIA is True.
            Dim cRows() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & iRow.Код & If(with_GIA, "", " And ТипОбъекта <> " & 6))
            For Each subRow As ПланыЦиклыRow In cRows
                val += RUP.ModulPlan.FieldBlockItog(fName, subRow.Код)
            Next
            ' A row without qualifying children adds its own value, so leaf rows still count
            ' toward the total.
            If cRows.Length = 0 Then
                val += RUP.ModulPlan.FieldBlockItog(fName, iRow.Код)
            End If
        Next

        Return val
    End Function
    ''' <summary>
    ''' Computes the percentage over rows with СтарыйКод 60.
    ''' </summary>
    Public Function PercentVarSPObyOP(ByVal opt As Integer, Optional with_GIA As Boolean = False) As Decimal
        Return PercentVarSPO(opt, False, with_GIA)
    End Function
    ''' <summary>
    ''' Computes the percentage over rows with СтарыйКод 66.
    ''' </summary>
    Public Function PercentVarSPObyPP(ByVal opt As Integer, Optional with_GIA As Boolean = False) As Decimal
        Return PercentVarSPO(opt, True, with_GIA)
    End Function

    ''' <summary>
    ''' hMax collects base plus var values of every counted block. bSumm collects only the base
    ''' values (opt 1 or 3) or only the var values (opt 2 or 4). The result is bSumm as a percentage
    ''' of hMax.
    ''' </summary>
    Private Function PercentVarSPO(ByVal opt As Integer, ByVal byPP As Boolean, Optional with_GIA As Boolean = False) As Decimal
        If Not RUP.EduSPO_NPO Then Return 0
        Dim bSumm As Decimal = 0
        Dim hMax As Decimal = 0
        Dim baseName As String = ""
        Dim varName As String = ""
        If opt = 1 Or opt = 2 Then
            baseName = "VarMaxBase"
            varName = "VarMaxVar"
        ElseIf opt = 3 Or opt = 4 Then
            baseName = "VarAudBase"
            varName = "VarAudVar"
        End If

        ' Only one СтарыйКод is read here, 66 when byPP is True and 60 otherwise. This differs
        ' from GetTotalItogVarSPO, which can combine both codes.
        For Each iRow As ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & IIf(byPP, 66, 60))
            Dim cRows() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & iRow.Код & If(with_GIA, "", " And ТипОбъекта <> " & 6))
            Dim bValue, vValue As Decimal
            ' As in GetTotalItogVarSPO, a childless row counts itself, and a row with children
            ' counts only its children.
            If cRows.Length = 0 Then
                bValue = RUP.ModulPlan.FieldBlockItog(baseName, iRow.Код)
                vValue = RUP.ModulPlan.FieldBlockItog(varName, iRow.Код)
                hMax += bValue + vValue
                Select Case opt
                    Case 1, 3
                        bSumm += bValue
                    Case 2, 4
                        bSumm += vValue
                End Select
            End If
            For Each cRow As ПланыЦиклыRow In cRows
                bValue = RUP.ModulPlan.FieldBlockItog(baseName, cRow.Код)
                vValue = RUP.ModulPlan.FieldBlockItog(varName, cRow.Код)
                hMax += bValue + vValue
                Select Case opt
                    Case 1, 3
                        bSumm += bValue
                    Case 2, 4
                        bSumm += vValue
                End Select
            Next
        Next

        If hMax > 0 Then
            ' CInt rounds half to even before the division, so bSumm=1 and hMax=3 give 3333.33…,
            ' then 3333, and a result of 33.33.
            Return CInt(10000 * bSumm / hMax) / 100

        End If

        Return 0
    End Function

    ''' <summary>
    ''' When vIDBlock matches a ПланыЦиклы row, only that block, or the list built by
    ''' QuaryBlockList, is summed. Otherwise every qualifying block is summed. The result is the
    ''' HPlanPrPreparing total as a percentage of HPlanItogo, rounded down to one decimal.
    ''' </summary>
    Public ReadOnly Property PersentPrPreparing(Optional ByVal vIDBlock As Integer = 0) As Decimal
        Get
            Dim NeedResult As Decimal = 0D
            Dim HPlan As Decimal = 0D
            Dim HPP As Decimal = 0D

            Dim DBlockStr As String = ""
            Dim strCnd As String = "(ТипБлока=" & 1 & If(RUP.EduSPO_NPO, " Or ТипБлока=" & 4, "") & ") And Факультативы=False"
            Dim DBLockRows() As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select(strCnd)
            Dim БлокISpo As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIDBlock)
            ' This check runs before vIDBlock is looked at, so a plan with no qualifying blocks
            ' returns 0 even when a block code is given.
            If DBLockRows.Length = 0 Then
                Return NeedResult
            End If
            If БлокISpo IsNot Nothing Then
                If RUP.EduSPO_NPO Then
                    ' For SPO plans, a block that has qualifying child rows is widened through
                    ' QuaryBlockList. A block without such children is filtered by its own code
                    ' alone.
                    If RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & CType(БлокISpo.Код, String) & If(strCnd <> "", " And " & strCnd, "")).Length > 0 Then
                        DBlockStr = QuaryBlockList(БлокISpo.Код)
                    Else
                        DBlockStr = "IDBlock=" & БлокISpo("Код")
                    End If
                Else
                    DBlockStr = "IDBlock=" & БлокISpo("Код")
                End If
            Else
                For Each DRow As DataRow In DBLockRows
                    DBlockStr &= If(DBlockStr = "", "(", " Or ") & "IDBlock=" & DRow("Код")
                Next
                DBlockStr &= ")"
            End If

            For Level As Integer = 1 To RUP.CountLevel
                ' Here TypeObject must be anything other than 1 or 5, which is wider than the
                ' 2-or-4 test used by PersentLect and PersentInterF.
                HPlan += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanItogo)", "TypeObject<>" & 1 & " And TypeObject<>" & 5 & " And IsSelect=True And " & DBlockStr & " And  IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                HPP += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanPrPreparing)", "TypeObject<>" & 1 & " And TypeObject<>" & 5 & " And IsSelect=True And " & DBlockStr & " And IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
            If HPlan > 0 Then
                ' Rounds down to one decimal in the same way as PersentInterF.
                NeedResult = Math.Floor(HPP / HPlan * 100 * 10) / 10
            End If
            Return NeedResult
        End Get
    End Property

    ''' <summary>
    ''' Uses the same block choice as PersentPrPreparing but returns the raw HPlanPrPreparing sum,
    ''' with no percentage and no rounding.
    ''' </summary>
    Public ReadOnly Property HoursPrPreparing(Optional ByVal vIDBlock As Integer = 0) As Decimal
        Get
            Dim HPP As Decimal = 0D

            Dim DBlockStr As String = ""
            Dim strCnd As String = "(ТипБлока=" & 1 & If(RUP.EduSPO_NPO, " Or ТипБлока=" & 4, "") & ") And Факультативы=False"
            Dim DBLockRows() As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select(strCnd)
            Dim БлокISpo As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(vIDBlock)
            If DBLockRows.Length = 0 Then
                Return 0
            End If
            If БлокISpo IsNot Nothing Then
                If RUP.EduSPO_NPO Then
                    If RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & CType(БлокISpo.Код, String) & If(strCnd <> "", " And " & strCnd, "")).Length > 0 Then
                        DBlockStr = QuaryBlockList(БлокISpo.Код)
                    Else
                        DBlockStr = "IDBlock=" & БлокISpo("Код")
                    End If
                Else
                    DBlockStr = "IDBlock=" & БлокISpo("Код")
                End If
            Else
                For Each DRow As DataRow In DBLockRows
                    DBlockStr &= If(DBlockStr = "", "(", " Or ") & "IDBlock=" & DRow("Код")
                Next
                DBlockStr &= ")"
            End If
            For Level As Integer = 1 To RUP.CountLevel
                HPP += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanPrPreparing)", "TypeObject<>" & 1 & " And TypeObject<>" & 5 & " And IsSelect=True And " & DBlockStr & " And IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next
            Return HPP
        End Get
    End Property

    ''' <summary>
    ''' Works only on rows with TypeObject=3 and applies no block filter. The result is
    ''' HPlanPrPreparing as a percentage of HPlanItogo, rounded down to one decimal.
    ''' </summary>
    Public ReadOnly Property PersentPrPreparingPract() As Decimal
        Get
            Dim HPlan As Decimal = 0D
            Dim HPP As Decimal = 0D
            Dim NeedResult As Decimal = 0D
            For Level As Integer = 1 To RUP.CountLevel
                ' The profile condition matches the other members, so both sums cover the same set
                ' of rows.
                HPlan += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanItogo)", "TypeObject=" & 3 & " And IsSelect=True And  IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
                HPP += GetValueIsDBNull(Me(Level).Compute("Sum(HPlanPrPreparing)", "TypeObject=" & 3 & " And IsSelect=True And IsPhizk=False And (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " Or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next

            If HPlan > 0 Then
                NeedResult = Math.Floor(HPP / HPlan * 100 * 10) / 10
            End If
            Return NeedResult
        End Get
    End Property
End Class
