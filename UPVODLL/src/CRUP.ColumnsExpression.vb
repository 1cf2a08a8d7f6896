' Turns a plan table's hour and credit columns into DataColumn.Expression formulas, so subtotals,
' totals, remainders and ratios are computed by the DataTable rather than stored. The method walks
' CountC periods. Each period has CountI interval columns (suffix (i-1)*CountI+j) and, when CountS
' > 0, half-period columns (suffix _S plus (i-1)*CountS+j). It concatenates IsNull(col,0) terms
' into sum strings; some are reset per interval or period, others run across the whole plan and
' are assigned after the loops. Activities come from CollVZ, and activity 107 is special: its
' hours column is the interval total minus every other activity.
Imports SOLBEFEN.DB
Imports SOLBEFEN.DocDB
Imports DRANOLOR.utl
Imports System.Math
Imports SOLBEFEN
Imports System.Runtime.InteropServices
Partial Public Class CRUP
    ''' <summary>
    ''' Every formula is DataColumn expression text. Each term is wrapped as IsNull(col,0) so an
    ''' empty cell counts as zero instead of making the whole sum null. Any column given an
    ''' Expression becomes computed and read-only. Each name looked up through
    ''' Columns(...).ColumnName must exist in the table, because the indexer returns Nothing for an
    ''' unknown name.
    ''' </summary>
    Public Sub CreateColumnsExpression(ByRef vDTable As System.Data.DataTable)
        ' Holds the per-interval remainder: it starts from the interval total, has each non-107
        ' activity subtracted, and then becomes the formula of the 107 hours column.
        Dim vIstr As String = ""
        Dim vIstrAliasH As String = ""
        ' Collects credits over every interval of every period and is never reset in the loops.
        ' After the loops ZETPereatt is added and it becomes ZETFact; later it is reused as
        ' scratch text.
        Dim vZET As String = ""
        Dim vET As String = ""
        ' Holds the two per-interval audit sums. They are reset for each interval and become
        ' ЧасовАудN k and ЧасовАуд k.
        Dim vAliasHAudEm As String = ""
        Dim vAliasHAud As String = ""
        ' Whole-plan audit sums from interval and half-period columns; they end as HPlanAud and
        ' HPlanAudN.
        Dim vAliasHAudAll As String = ""
        Dim vAliasHAudNAll As String = ""
        Dim vAliasHSRS As String = ""
        ' Per-period credit sums, reset at the start of each period; they become ZET_C i and ET_C
        ' i.
        Dim vZETSem As String = ""
        Dim vETSem As String = ""
        Dim vAliasHExPlan As String = ""
        Dim vAliasHInter As String = ""
        Dim vAliasHDist As String = ""
        Dim vAliasHPrPreparing As String = ""
        ' Whole-plan totals kept separately for interval and half-period ЧасовИтого columns, so
        ' HPlanItogo can pick one per row.
        Dim vAliasHItogo As String = ""
        Dim vAliasHItogoS As String = ""
        Dim vAliasHUGU As String = ""
        ' Evaluates to 1 for rows whose TypeObject equals the VirtualBlock value and to 0
        ' otherwise.
        vDTable.Columns("IsVBlock").Expression = "IIf(TypeObject=" & TypeObject.VirtualBlock & ",1,0)"
        ' Outside the level-one table, IsSelect follows the parent row through the Parent
        ' relation. The level-one table reads no parent and defaults to True. VidObject=3 rows are
        ' False in both cases.
        If vDTable.TableName <> "СтрокиПлана_Уровень1" Then
            vDTable.Columns("IsSelect").Expression = "IIf(VidObject=3,False,Parent.IsSelect)"
        Else
            vDTable.Columns("IsSelect").Expression = "IIf(VidObject=3,False,True)"
        End If

        'По семестрам
        For i = 1 To CountC
            'Для сумм всего
            vZETSem = ""
            vETSem = ""

            'По учебным годам
            For j = 1 To CountI
                ' Interval columns are numbered across all periods. With CountI=2, period i=3 and
                ' interval j=1 give suffix 5, so ZET5. The same term feeds both the whole-plan sum
                ' and the per-period sum.
                vZET = vZET & If(vZET = "", "", " + ") & "IsNull(" & vDTable.Columns("ZET" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                vZETSem = vZETSem & If(vZETSem = "", "", " + ") & "IsNull(" & vDTable.Columns("ZET" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                vET = vET & If(vET = "", "", " + ") & "IsNull(" & vDTable.Columns("ET" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                vETSem = vETSem & If(vETSem = "", "", " + ") & "IsNull(" & vDTable.Columns("ET" & ((i - 1) * CountI + j)).ColumnName & ",0)"

                vAliasHAud = ""
                vAliasHAudEm = ""
                ' Starts the remainder from this interval's total; the activity loop below
                ' subtracts from it.
                vIstr = "IsNull(" & vDTable.Columns("ЧасовИтого" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                vAliasHItogo = vAliasHItogo & If(vAliasHItogo = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовИтого" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                ' Interval columns feed the whole-plan audit, SRS, Inter, Dist, PrPreparing and Ex
                ' totals unless half-periods exist and there is one interval per period. For
                ' example, CountS=2 with CountI=1 leaves these totals to the half-period loop,
                ' which adds its _S columns without this test.
                If CountS = 0 Or (CountS > 0 And CountI > 1) Then
                    vAliasHAudAll = vAliasHAudAll & If(vAliasHAudAll = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовАуд" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                    vAliasHAudNAll = vAliasHAudNAll & If(vAliasHAudNAll = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовАудN" & ((i - 1) * CountI + j)).ColumnName & ",0)"
                    ' GetVZ(107) can return Nothing. In that case no 107 column is summed or given
                    ' a formula.
                    If GetVZ(107) IsNot Nothing Then
                        vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull(" & vDTable.Columns("Часов" & GetVZ(107).Abbr & ((i - 1) * CountI + j)).ColumnName & ",0)"
                        ' With flagForELNENO, the hours of activity 108 count as independent work
                        ' too. GetVZ(108) must then exist, or this line throws.
                        If flagForELNENO Then vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull(" & vDTable.Columns(GetVZ(108).AttrH & ((i - 1) * CountI + j)).ColumnName & ",0)"
                    End If
                End If
                vAliasHUGU = ""
                ' Activity 107 is excluded from every sum here because its own column is derived
                ' from these activities further down. Subtracting it in vIstr would make that
                ' column refer to itself.
                For Each vz As cVidZan In CollVZ
                    If vz.ID <> 107 Then
                        If vz.IsAud Then
                            ' With EduSPO3pp, activities of TypeID 11 or 6 are left out of both
                            ' audit sums; otherwise every flagged activity counts.
                            If (EduSPO3pp = False OrElse Not (vz.TypeID = 11 OrElse vz.TypeID = 6)) Then
                                vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            End If
                        End If
                        ' InAudN is tested independently of IsAud, so an activity can fall into
                        ' one audit sum, both, or neither.
                        If vz.InAudN Then
                            If (EduSPO3pp = False OrElse Not (vz.TypeID = 11 OrElse vz.TypeID = 6)) Then
                                vAliasHAudEm = vAliasHAudEm & If(vAliasHAudEm = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            End If
                        End If
                        If CountS = 0 Or (CountS > 0 And CountI > 1) Then
                            'ОИ
                            If vz.HasInter Then vAliasHInter = vAliasHInter & If(vAliasHInter = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "Inter" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            'ОнИ
                            If vz.HasDistH Then vAliasHDist = vAliasHDist & If(vAliasHDist = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "Dist" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            ' These totals use the activity's suffixed column families and are
                            ' added only for activities that report having them.
                            If vz.HasPrPreparing Then vAliasHPrPreparing = vAliasHPrPreparing & If(vAliasHPrPreparing = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "PrPreparing" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            'ЭКЗ
                            If vz.TypeID = 6 Then
                                ' TypeID 6 activities make up the HPlanEx total.
                                vAliasHExPlan = vAliasHExPlan & If(vAliasHExPlan = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            End If
                            'СРС
                            If vz.TypeID = 5 Then
                                ' TypeID 5 activities join the same SRS total as the 107 column.
                                vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                            End If
                        End If
                        ' Every non-107 activity is subtracted, audit or not. For example, a total
                        ' of 100 with activities of 36 and 20 leaves 44 for the 107 column.
                        vIstr = vIstr & " - IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        ' With flagJALNETIX, the activities' ET columns are summed per interval
                        ' into ETFact k.
                        If flagJALNETIX Then
                            vAliasHUGU = vAliasHUGU & If(vAliasHUGU = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "ET" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        End If
                    End If
                Next
                ' Placed after the activity loop so vIstr already holds the total minus all other
                ' activities.
                If GetVZ(107) IsNot Nothing Then
                    vDTable.Columns("Часов" & GetVZ(107).Abbr & ((i - 1) * CountI + j)).Expression = GetRoundExpression(vIstr)
                    If (CountS = 0 Or (CountS > 0 And CountI > 1)) Then
                        ' The 107 activity's extra columns carry the Часов prefix and are added
                        ' under the same CountS/CountI test as the other activities.
                        If GetVZ(107).HasInter Then vAliasHInter = vAliasHInter & If(vAliasHInter = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "Inter" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        If GetVZ(107).HasDistH Then vAliasHDist = vAliasHDist & If(vAliasHDist = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "Dist" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        If GetVZ(107).HasPrPreparing Then vAliasHPrPreparing = vAliasHPrPreparing & If(vAliasHPrPreparing = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "PrPreparing" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        If flagJALNETIX Then
                            vAliasHUGU = vAliasHUGU & If(vAliasHUGU = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "ET" & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        End If
                    End If
                End If

                ' Per-interval audit formulas, rebuilt for each interval from the sums reset
                ' above.
                vDTable.Columns("ЧасовАуд" & ((i - 1) * CountI + j)).Expression = GetRoundExpression(vAliasHAud)
                vDTable.Columns("ЧасовАудN" & ((i - 1) * CountI + j)).Expression = GetRoundExpression(vAliasHAudEm)
                If flagJALNETIX Then vDTable.Columns("ETFact" & ((i - 1) * CountI + j)).Expression = GetRoundExpression(vAliasHUGU)
            Next
            'По полусеместрам
            For j = 1 To CountS
                ' Half-period columns have their own numbering: CountS=2, i=2, j=1 gives suffix
                ' _S3.
                vAliasHAud = ""
                vAliasHAudEm = ""
                ' The remainder restarts from the half-period total.
                vIstr = "IsNull(" & vDTable.Columns("ЧасовИтого_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                vAliasHItogoS = vAliasHItogoS & If(vAliasHItogoS = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовИтого_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                ' Half-period audit totals always go into the whole-plan sums.
                vAliasHAudAll = vAliasHAudAll & If(vAliasHAudAll = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовАуд_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                vAliasHAudNAll = vAliasHAudNAll & If(vAliasHAudNAll = "", "", " + ") & "IsNull(" & vDTable.Columns("ЧасовАудN_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                If GetVZ(107) IsNot Nothing Then
                    vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull(" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                    If flagForELNENO Then vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull(" & vDTable.Columns(GetVZ(108).AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & ",0)"
                End If

                ' Mirrors the interval loop with _S columns, but without the CountS/CountI test
                ' and without the ET sum.
                For Each vz As cVidZan In CollVZ
                    If vz.ID <> 107 Then
                        If vz.IsAud Then
                            If (EduSPO3pp = False OrElse Not (vz.TypeID = 11 OrElse vz.TypeID = 6)) Then
                                vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                            End If
                        End If
                        If vz.InAudN Then
                            If (EduSPO3pp = False OrElse Not (vz.TypeID = 11 OrElse vz.TypeID = 6)) Then
                                vAliasHAudEm = vAliasHAudEm & If(vAliasHAudEm = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                            End If
                        End If
                        If vz.HasInter Then vAliasHInter = vAliasHInter & If(vAliasHInter = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "Inter_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                        If vz.HasDistH Then vAliasHDist = vAliasHDist & If(vAliasHDist = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "Dist_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                        If vz.HasPrPreparing Then vAliasHPrPreparing = vAliasHPrPreparing & If(vAliasHPrPreparing = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "PrPreparing_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"

                        'ЭКЗ
                        If vz.TypeID = 6 Then
                            vAliasHExPlan = vAliasHExPlan & If(vAliasHExPlan = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                        End If
                        'СРС
                        If vz.TypeID = 5 Then
                            vAliasHSRS = vAliasHSRS & If(vAliasHSRS = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                        End If
                        vIstr = vIstr & " - IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * ModulPlan.CountS + j)).ColumnName & "],0)"
                    End If
                Next
                If GetVZ(107) IsNot Nothing Then
                    ' The half-period 107 column is its total minus every other activity's
                    ' half-period hours.
                    vDTable.Columns("Часов" & GetVZ(107).Abbr & "_S" & ((i - 1) * ModulPlan.CountS + j)).Expression = GetRoundExpression(vIstr)
                    If GetVZ(107).HasInter Then vAliasHInter = vAliasHInter & If(vAliasHInter = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "Inter_S" & ((i - 1) * ModulPlan.CountS + j)).ColumnName & "],0)"
                    If GetVZ(107).HasDistH Then vAliasHDist = vAliasHDist & If(vAliasHDist = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "Dist_S" & ((i - 1) * ModulPlan.CountS + j)).ColumnName & "],0)"
                    If GetVZ(107).HasPrPreparing Then vAliasHPrPreparing = vAliasHPrPreparing & If(vAliasHPrPreparing = "", "", " + ") & "IsNull([" & vDTable.Columns("Часов" & GetVZ(107).Abbr & "PrPreparing_S" & ((i - 1) * ModulPlan.CountS + j)).ColumnName & "],0)"

                End If
                vDTable.Columns("ЧасовАуд_S" & ((i - 1) * CountS + j)).Expression = GetRoundExpression(vAliasHAud)
                vDTable.Columns("ЧасовАудN_S" & ((i - 1) * CountS + j)).Expression = GetRoundExpression(vAliasHAudEm)

            Next

            ' Per-period credits come only from interval columns; half-periods add none.
            vDTable.Columns("ZET_C" & i).Expression = GetRoundExpression(vZETSem)
            vDTable.Columns("ET_C" & i).Expression = GetRoundExpression(vETSem)

            '02.12.2019 - переписываем аудиторные для заочной формы
            If asZaochF And CountI = 1 Then
                ' Runs only when asZaochF holds and CountI is 1, so the suffix i*CountI equals i.
                ' Each activity's single interval column for the period is redefined as the sum of
                ' its half-period columns, and the 107 formula set above then subtracts these
                ' sums.
                For Each vzz As cVidZan In CollVZ
                    ' Reused as scratch and reset for each activity before summing.
                    vAliasHAud = ""
                    If vzz.ID <> 107 Then
                        'суммируем аудит.ч из полуcеместров, чтобы получить за семестр
                        For k = 1 To CountS
                            vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(vzz.AttrH & "_S" & ((i - 1) * CountS + k)).ColumnName & "],0)"
                        Next
                        'и сохраняем ее в аудиторные
                        vDTable.Columns(vzz.AttrH & (i * CountI)).Expression = GetRoundExpression(vAliasHAud)
                    End If

                    ' Handles the three suffix families Inter, Dist and PrPreparing. Activity 107
                    ' is included here with the Часов prefix, even though its base column was
                    ' skipped above.
                    For k = 1 To 3
                        Dim vZETNam As String = ""
                        Dim vPref As String = If(vzz.ID = 107, "Часов", "")
                        Dim flagEx As Boolean = False
                        'берем суммы по полусеместрам
                        Select Case k
                            Case 1 'Inter
                                vZETNam = "Inter"
                                flagEx = vzz.HasInter
                            Case 2 'Dist
                                vZETNam = "Dist"
                                flagEx = vzz.HasDistH
                            Case 3 'PrPreparing
                                vZETNam = "PrPreparing"
                                flagEx = vzz.HasPrPreparing
                        End Select
                        ' flagEx comes from the activity's matching Has* flag, so only the
                        ' families it carries are rewritten.
                        If flagEx Then
                            vAliasHAud = ""
                            'суммируем за семестр
                            For a = 1 To CountS
                                ' Example: with CountS=2 and period i=2, the terms are the _S3 and
                                ' _S4 columns of that family.
                                vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(vPref & vzz.AttrH & vZETNam & "_S" & ((i - 1) * CountS + a)).ColumnName & "],0)"
                            Next
                            'сохраняем сумму в настоящие поля
                            vDTable.Columns(vPref & vzz.AttrH & vZETNam & (i * CountI)).Expression = GetRoundExpression(vAliasHAud)
                        End If
                    Next
                Next
            End If
        Next
        ' A second pass builds per-period _C totals for each column in ColumnsVZColl.
        For Each col As CColumn In ColumnsVZColl
            For i = 1 To CountC
                vAliasHAud = ""
                vIstr = ""
                ' With CountS=0 the period total is its interval columns. Otherwise the
                ' half-period loop below supplies the total, since that loop runs zero times when
                ' CountS=0.
                If CountS = 0 Then
                    For j = 1 To CountI
                        vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(col.Name & ((i - 1) * CountI + j)).ColumnName & "],0)"
                    Next
                End If
                ' For column ID 1000, the interval sum is also kept, for the row-dependent choice
                ' below.
                If col.ID = 1000 Then
                    For j = 1 To CountI
                        vIstr = vIstr & If(vIstr = "", "", " + ") & "IsNull([" & vDTable.Columns(col.Name & ((i - 1) * CountI + j)).ColumnName & "],0)"
                    Next
                End If
                For j = 1 To CountS
                    vAliasHAud = vAliasHAud & If(vAliasHAud = "", "", " + ") & "IsNull([" & vDTable.Columns(col.Name & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                Next
                'берем только по Курсовой в Предусмотренных
                If col.ID = 1000 And CountS > 0 Then
                    ' _IDP becomes a condition such as (IsNull(IDPart,0)=5 Or IsNull(IDPart,0)=9),
                    ' with one term per ПланыЦиклы row of the two object types. Rows under those
                    ' parts take the interval sum; all other rows take the half-period sum.
                    Dim _IDP As String = ""
                    For Each pRow As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.КурсоваяКСР & " Or ТипОбъекта=" & TypeObject.Потоки)
                        _IDP = _IDP & If(_IDP = "", "(", " Or ") & "IsNull(IDPart,0)=" & pRow.Код
                    Next
                    ' The closing parenthesis is added only when at least one term was written.
                    _IDP = _IDP & If(_IDP = "", "", ")")

                    vDTable.Columns(col.Name & "_C" & i).Expression = "IIf(" & _IDP & "," & GetRoundExpression(vIstr) & "," & GetRoundExpression(vAliasHAud) & ")"
                Else
                    vDTable.Columns(col.Name & "_C" & i).Expression = GetRoundExpression(vAliasHAud)
                End If

                ' PrPreparing is totalled per period from interval columns when CountS=0 and from
                ' half-period columns otherwise.
                If col.HasPrPreparing Then
                    Dim vprpr As String = ""
                    If CountS = 0 Then
                        For u = 1 To CountI
                            vprpr = vprpr & If(vprpr = "", "", " + ") & "IsNull([" & vDTable.Columns(col.Name & "PrPreparing" & ((i - 1) * CountI + u)).ColumnName & "],0)"
                        Next
                    Else
                        For u = 1 To CountS
                            vprpr = vprpr & If(vprpr = "", "", " + ") & "IsNull([" & vDTable.Columns(col.Name & "PrPreparing_S" & ((i - 1) * CountS + u)).ColumnName & "],0)"
                        Next
                    End If
                    vDTable.Columns(col.Name & "PrPreparing_C" & i).Expression = GetRoundExpression(vprpr)
                End If
            Next
        Next
        ' ZETPereatt is added once, after all periods, so ZETFact is total credits plus the
        ' ZETPereatt credits.
        vZET = vZET & If(vZET = "", "", " + ") & "IsNull(" & vDTable.Columns("ZETPereatt").ColumnName & ",0)"
        vDTable.Columns("ZETFact").Expression = GetRoundExpression(vZET)
        vDTable.Columns("ETFact").Expression = GetRoundExpression(vET)
        vIstrAliasH = vIstrAliasH & If(vIstrAliasH = "", "", " + ") & "IsNull(" & vDTable.Columns("HoursPereatt").ColumnName & ",0)"
        ' This base, without HoursAudNPereatt, becomes HoursAudNOstIzuch below, while HPlanAudN
        ' includes it.
        Dim vAliasHAudNBase As String = vAliasHAudNAll 'копируем до добавления перезачтенных часов
        vAliasHAudNAll = vAliasHAudNAll & If(vAliasHAudNAll = "", "", " + ") & "IsNull(" & vDTable.Columns("HoursAudNPereatt").ColumnName & ",0)"
        ' Whole-plan totals are taken from strings accumulated across all periods and both loop
        ' kinds.
        vDTable.Columns("HPlanAud").Expression = GetRoundExpression(vAliasHAudAll)
        vDTable.Columns("HPlanAudN").Expression = GetRoundExpression(vAliasHAudNAll)
        vDTable.Columns("HPlanSRS").Expression = GetRoundExpression(vAliasHSRS)
        vDTable.Columns("HPlanEx").Expression = GetRoundExpression(vAliasHExPlan)
        vDTable.Columns("HPlanInter").Expression = GetRoundExpression(vAliasHInter)
        vDTable.Columns("HPlanDist").Expression = GetRoundExpression(vAliasHDist)
        vDTable.Columns("HPlanPrPreparing").Expression = GetRoundExpression(vAliasHPrPreparing)

        ' With CountS=0 the plan total is the interval total. Otherwise each row chooses between
        ' interval and half-period totals; HoursPereatt is added in both cases.
        If CountS = 0 Then
            vZET = vAliasHItogo & " + IsNull(" & vDTable.Columns("HoursPereatt").ColumnName & ",0)"
        Else
            Dim _IDP As String = ""
            ' Besides the two object types, the condition includes rows of block type
            ' Предэкзаменационная unless EduSPO_NPO is set.
            For Each pRow As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select((If(Not EduSPO_NPO, "ТипБлока=" & СТипБлока.Предэкзаменационная & " Or ", "")) & "ТипОбъекта=" & TypeObject.КурсоваяКСР & " Or ТипОбъекта=" & TypeObject.Потоки)
                _IDP = _IDP & If(_IDP = "", "(", " Or ") & "IsNull(IDPart,0)=" & pRow.Код
            Next
            _IDP = _IDP & If(_IDP = "", "", ")")
            vZET = "IIf(" & _IDP & "," & vAliasHItogo & "," & vAliasHItogoS & ")" & " + " & "IsNull(" & vDTable.Columns("HoursPereatt").ColumnName & ",0)"
        End If
        vDTable.Columns("HPlanItogo").Expression = GetRoundExpression(vZET)
        ' vZET is reused as scratch. The remaining credits are ZETExp minus ZETPereatt, and the
        ' hours remainder below follows the same pattern.
        vZET = "IsNull(" & vDTable.Columns("ZETExp").ColumnName & ",0) - IsNull(" & vDTable.Columns("ZETPereatt").ColumnName & ",0)" 'остаток
        vDTable.Columns("ZETOstIzuch").Expression = GetRoundExpression(vZET)
        vZET = "IsNull(" & vDTable.Columns("HoursItogo").ColumnName & ",0) - IsNull(" & vDTable.Columns("HoursPereatt").ColumnName & ",0)" 'остаток
        vDTable.Columns("HoursOstIzuch").Expression = GetRoundExpression(vZET)
        vDTable.Columns("HoursAudNOstIzuch").Expression = GetRoundExpression(vAliasHAudNBase)
        ' Kaf of 0 or null both show as null.
        vDTable.Columns("KafName").Expression = "IIf(IsNull(Kaf,0)=0,null,Kaf)"
        '  HPlanAudPercent
        vZET = "IIf(IsNull(" & vDTable.Columns("HPlanItogo").ColumnName & ",0)=0,0,IsNull(" & vDTable.Columns("HPlanAud").ColumnName & ",0) / " & vDTable.Columns("HPlanItogo").ColumnName & ")"
        ' Holds the audit share of the total as a ratio: HPlanAud 72 over HPlanItogo 144 gives
        ' 0.5. A zero or missing total yields 0, which the outer IIf turns into null.
        vDTable.Columns("HPlanAudPercent").Expression = "IIf(IsNull(" & vZET & ",0)=0,null," & vZET & ")"

        'Добавляем процент относительно аудиторной нагрузки
        For Each vz As cVidZan In CollVZ
            ' Per-activity whole-plan total over all periods, from interval columns or from
            ' half-period columns when CountS > 0.
            vZET = ""
            ' Activities 107 and 108 get no HPlan column or share here.
            If vz.ID <> 107 And vz.ID <> 108 Then
                For i = 1 To CountC
                    If CountS = 0 Then
                        For j = 1 To CountI
                            vZET = vZET & If(vZET = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & ((i - 1) * CountI + j)).ColumnName & "],0)"
                        Next
                    Else
                        For j = 1 To CountS
                            vZET = vZET & If(vZET = "", "", " + ") & "IsNull([" & vDTable.Columns(vz.AttrH & "_S" & ((i - 1) * CountS + j)).ColumnName & "],0)"
                        Next
                    End If
                Next
                vDTable.Columns("HPlan" & vz.AttrH).Expression = GetRoundExpression(vZET)

                ' Holds the activity's share of HPlanAud: 18 over 72 gives 0.25. A zero share or a
                ' zero audit total shows as null.
                vIstrAliasH = "IIf(IsNull(" & vDTable.Columns("HPlanAud").ColumnName & ",0)=0,0,IsNull(" & vDTable.Columns("HPlan" & vz.AttrH).ColumnName & ",0) / " & vDTable.Columns("HPlanAud").ColumnName & ")"
                ' Columns(name) returns Nothing for a missing column, so only tables that define
                ' this column get the formula.
                If Not vDTable.Columns("HPlanKPercent" & vz.AttrH) Is Nothing Then
                    vDTable.Columns("HPlanKPercent" & vz.AttrH).Expression = "IIf(IsNull(" & vIstrAliasH & ",0)=0,null," & vIstrAliasH & ")"
                End If
            End If
            ' Activity 103 also gets a share of HPlanAudN. It relies on its HPlan column set
            ' earlier in the same iteration.
            If vz.ID = 103 Then
                vIstrAliasH = "IIf(IsNull(" & vDTable.Columns("HPlanAudN").ColumnName & ",0)=0,0,IsNull(" & vDTable.Columns("HPlan" & vz.AttrH).ColumnName & ",0) / " & vDTable.Columns("HPlanAudN").ColumnName & ")"
                If Not vDTable.Columns("HPlanPercent" & vz.AttrH) Is Nothing Then
                    vDTable.Columns("HPlanPercent" & vz.AttrH).Expression = "IIf(IsNull(" & vIstrAliasH & ",0)=0,null," & vIstrAliasH & ")"
                End If
            End If
        Next

        ' Starts from HoursItogo minus VarMaxVar. With EduSPO3pp, the plan hours of each activity
        ' in CollVZInSes are also subtracted.
        Dim VarMaxBase As String = "ISNULL(HoursItogo, 0) - ISNULL(VarMaxVar, 0)"
        If EduSPO3pp Then
            For Each vz In CollVZInSes
                ' Activity 108 maps to HPlanEx; the others use HPlan plus their Abbr.
                Dim NameHAud As String = "HPlan" & If(vz.ID = 108, "Ex", vz.Abbr)
                VarMaxBase = VarMaxBase & " - ISNULL(" & NameHAud & ", 0)"
            Next
        End If
        Dim VarAudBase As String = "ISNULL(HPlanAudN, 0) - ISNULL(VarAudVar, 0)"
        ' The base text appears twice because an expression has no local variables. A base of
        ' exactly zero shows as null.
        vDTable.Columns("VarMaxBase").Expression = "IIF((" & VarMaxBase & ") = 0, Null, " & VarMaxBase & ")"
        vDTable.Columns("VarAudBase").Expression = "IIF((" & VarAudBase & ") = 0, Null, " & VarAudBase & ")"
    End Sub

End Class
