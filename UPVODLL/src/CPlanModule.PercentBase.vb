' Computes percentage indicators for a study plan from the plan dataset: the base-part share of
' the plan's credits, the base or variable block shares, the elective share, the contact-hour
' share and the practice share within one block. Each figure adds up values from ПланыСтроки rows,
' or block totals from ZETBlockItog and related helpers. It then divides by a plan or block total,
' and gives 0 when that total is not positive. Rows are chosen with DataTable.Select filter
' strings built from enum values and the plan row's program codes.
Imports UPVODLL.CRUP
Imports SOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' Builds a filter such as "(IDBlock=5 Or IDBlock=7)" over the non-optional discipline and
    ''' practice child blocks of vIDBlock. A child that has such children of its own is replaced by
    ''' its own bracketed list, so the recursion goes down to leaf blocks.
    ''' </summary>
    Private Function QuaryBlockList(ByVal vIDBlock As Integer) As String
        Dim arrBlocks() As DataRow
        Dim i As Integer, row As DataRow
        QuaryBlockList = ""
        arrBlocks = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vIDBlock & " And (ТипБлока=" & TypeBlock.БлокДисциплин & " Or ТипБлока=" & TypeBlock.БлокПрактик & ") And Факультативы=False")
        For i = 0 To arrBlocks.Length - 1
            row = arrBlocks(i)
            ' Reruns the same child filter with the child's code to decide whether the child is a
            ' leaf or must be expanded recursively.
            If RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & row!Код & " And (ТипБлока=" & TypeBlock.БлокДисциплин & " Or ТипБлока=" & TypeBlock.БлокПрактик & ") And Факультативы=False").Length > 0 Then
                QuaryBlockList = QuaryBlockList & If(QuaryBlockList = "", "(", " Or ") & QuaryBlockList(row!Код)
            Else
                QuaryBlockList = QuaryBlockList & If(QuaryBlockList = "", "(", " Or ") & "IDBlock=" & row!Код
            End If
        Next
        QuaryBlockList = QuaryBlockList & ")"
    End Function

    ''' <summary>
    ''' Returns only the percentage; the three sums are thrown away.
    ''' </summary>
    Function PercentBase(Optional ByVal without_GIA As Boolean = True)
        Dim HDisc As Decimal = 0, HPr As Decimal = 0, HPlan As Decimal = 0
        Return PercentBase(without_GIA, HDisc, HPr, HPlan)
    End Function

    ''' <summary>
    ''' HDisc and HPr add up ЗЕТфакт of counted lines in base-part blocks, with practice blocks
    ''' going to HPr. The divisor is the full plan total, less the GIA discipline blocks when
    ''' without_GIA is set.
    ''' </summary>
    Function PercentBase(ByVal without_GIA As Boolean, ByRef HDisc As Decimal, ByRef HPr As Decimal, ByRef HPlan As Decimal) As Decimal
        Dim j As Integer
        Dim rows() As dsSOLBEFEN.ПланыСтрокиRow
        Dim row As dsSOLBEFEN.ПланыСтрокиRow

        ' Lines that are sections, GIA or classification groups, or that have an empty Дисциплина,
        ' are never counted.
        rows = RUP.PlanDS.ПланыСтроки.Select(RUP.DefFilterOOPCode("КодООП", 0) & " And ТипОбъекта<>" & TypeObject.Раздел & " And ТипОбъекта<>" & TypeObject.ГИА & " And ТипОбъекта<>" & TypeObject.КлассификационнаяГруппа & " And Дисциплина<>'' and СчитатьВПлане = true")
        For j = 0 To rows.Length - 1
            row = rows(j)
            ' A line with no matching block, or whose block is not a base-part block, adds nothing
            ' to either sum.
            If Not RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока)) Is Nothing AndAlso Not RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока))!ТипБлока <> TypeBlock.БазоваяЧасть Then
                If RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока))!ТипОбъекта = TypeObject.Практика Then
                    HPr = HPr + GetValueIsDBNull(row!ЗЕТфакт)
                Else
                    HDisc = HDisc + GetValueIsDBNull(row!ЗЕТфакт)
                End If
            End If
        Next

        ' Resets HPlan, so any value the caller passed in is discarded before the divisor is
        ' built.
        HPlan = 0
        If without_GIA Then
            For Each cicl As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("ТипБлока = " & TypeBlock.БлокДисциплин & " AND ТипОбъекта = " & TypeObject.ГИА)
                HPlan = HPlan + RUP.ModulPlan.ZETBlockItog(cicl.Код, 0, 0, False, False)
            Next
        End If
        HPlan = ZETFullItog(0, 0, False, False) - HPlan
        If HPlan > 0 Then
            ' Keeps one decimal: HDisc 120, HPr 30, HPlan 240 gives 1000*150/240 = 625, then 62.5.
            ' Convert.ToInt32 rounds halves to even.
            PercentBase = Convert.ToInt32(1000 * (HDisc + HPr) / HPlan) / 10
        Else
            PercentBase = 0
        End If
    End Function

    ''' <summary>
    ''' vBlockID picks the base: 0 is the whole plan, 1000 is disciplines, 1001 is practices, and
    ''' any other value is that block with its direct children of vTypeBlock. The result is the
    ''' typed blocks' share as a whole percent, or 0 when OST is below 3.
    ''' </summary>
    Public ReadOnly Property PercentByBorV(ByVal vBlockID As Integer, ByVal vTypeBlock As Integer) As Integer
        Get
            ' Процент дисциплин на базовой подготовки и % дисциплин на вариативной подготовки в рамках одной OOP
            Dim HAll As Decimal = 0
            If ParentPlan.OST >= 3 Then
                Dim arr() As DataRow, i As Integer, row As DataRow
                Dim HBase As Decimal = 0
                Select Case vBlockID
                    Case 0
                        'Дисциплины + Практики + ГИА
                        HBase = ZETFullItog(0, 0, False, False)
                        arr = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & vTypeBlock)
                        For i = 0 To arr.Length - 1
                            row = arr(i)
                            HAll = HAll + ZETBlockItog(row!Код, 0, 0, False, False)
                        Next
                    Case 1000
                        'ДИСЦИПЛИНЫ
                        HBase = ZETItogC123(0, 0, False)
                        arr = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & vTypeBlock & " and ТипОбъекта<>" & TypeObject.Практика)
                        For i = 0 To arr.Length - 1
                            row = arr(i)
                            HAll = HAll + ZETBlockItog(row!Код, 0, 0, False, False)
                        Next
                    Case 1001
                        'ПРАКТИКИ
                        HBase = ZETItogC23(0, 0, False)
                        arr = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & vTypeBlock & " and ТипОбъекта=" & TypeObject.Практика)
                        For i = 0 To arr.Length - 1
                            row = arr(i)
                            HAll = HAll + ZETBlockItog(row!Код, 0, 0, False, False)
                        Next
                    Case Else
                        HBase = ZETBlockItog(vBlockID, 0, 0, False, False)
                        arr = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vBlockID & " and ТипБлока=" & vTypeBlock)
                        For i = 0 To arr.Length - 1
                            row = arr(i)
                            HAll = HAll + ZETBlockItog(row!Код, 0, 0, False, False)
                        Next
                End Select

                If HBase > 0 Then
                    ' For example, 45 credits of a 180 base gives 25.
                    HAll = (HAll / HBase) * 100
                End If
            End If
            ' Convert.ToInt32 rounds halves to even, so 62.5 becomes 62 and 63.5 becomes 64.
            PercentByBorV = Convert.ToInt32(HAll)
        End Get
    End Property

    ''' <summary>
    ''' Rounds the elective share from Value down to one decimal. The else branch is taken when the
    ''' first test fails, e.g. OST 3 with block 1000, OST 3.5 or more with block 1, or OST below 3.
    ''' There, values outside 33–34 are floored to whole numbers and values near one third get fixed
    ''' two-decimal marks.
    ''' </summary>
    Public ReadOnly Property PercentByDV(ByVal vBlockID As Integer) As Decimal
        Get
            ' Процент дисциплин на выбор от всего объёма дисциплин в рамках одной OOP
            Dim vResult As Double
            vResult = 0
            If ParentPlan.OST >= 3 Then
                vResult = Value(vBlockID)
            End If

            ' And/Or here evaluate every operand; only the truth of the whole expression matters.
            If (ParentPlan.OST = 3 And Not vBlockID = 1000) Or (ParentPlan.OST >= 3.5 And Not vBlockID = 1) Then
                vResult = Math.Floor(vResult * 10) / 10
            Else
                If vResult < 33 Or vResult > 34 Then
                    vResult = Math.Floor(vResult)
                Else
                    Dim v As Double
                    ' v is the exact third as a percent, 33.333…, which the marks below are
                    ' compared against.
                    v = CDbl(1 / 3) * 100
                    ' Only values strictly between 33.3 and 34 reach this test. For example, 33.35
                    ' exceeds v and becomes 33.34, while 33.31 becomes 33.32.
                    If vResult > 33.3 And vResult < 33.4 Then
                        If vResult < v Then
                            vResult = 33.32
                        ElseIf vResult > v Then
                            vResult = 33.34
                        Else
                            vResult = 33.33
                        End If
                    Else
                        vResult = Math.Floor(vResult * 10) / 10
                    End If
                End If
            End If
            PercentByDV = vResult
        End Get
    End Property

    ''' <summary>
    ''' k1 adds up the block totals of elective blocks and k2 adds up ЗЕТфакт of their discipline
    ''' lines for the active or plan program. The result is k2 as a percent of k1. Ids 0 and 1000
    ''' take every non-optional elective discipline block; other ids take only the direct elective
    ''' children of vBlockID.
    ''' </summary>
    Private Function Value(ByVal vBlockID As Integer) As Double
        Dim k1 As Decimal = 0
        Dim k2 As Double = 0
        If vBlockID = 0 Or vBlockID = 1000 Then
            Dim i As Integer, arr1() As DataRow
            Dim arr As dsSOLBEFEN.ПланыСтрокиRow()
            arr1 = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & TypeBlock.ДисциплиныНаВыбор & " and ТипОбъекта=" & TypeObject.Дисциплина & " and Факультативы=false")
            For i = 0 To arr1.Length - 1
                k1 = k1 + ZETBlockItog(arr1(i)!Код, 0, 0, False, False)

                ' Descending nesting order only changes the order of summation, since WasteRow
                ' checks the whole array whatever the order.
                arr = RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & arr1(i)!Код & " AND СчитатьВПлане = 1 AND ТипОбъекта<>" & TypeObject.Раздел & " and ВидОбъекта=" & VidObject.Дисциплина & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(RUP.MyPlanRow!КодАктивногоООП) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow!КодООП) & ")", "УровеньВложения DESC")
                For Each elem As dsSOLBEFEN.ПланыСтрокиRow In arr
                    ' Skips lines whose ancestor is also in the selection, so a parent's credits
                    ' are not added again through its children.
                    If Not WasteRow(elem, arr) Then
                        k2 = k2 + GetValueIsDBNull(elem!ЗЕТфакт)
                    End If
                Next
            Next
        Else
            Dim idx As Integer, row As DataRow, arr() As DataRow
            arr = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vBlockID & " and ТипБлока=" & TypeBlock.ДисциплиныНаВыбор)
            For idx = 0 To arr.Length - 1
                row = arr(idx)
                k1 = k1 + ZETBlockItog(row!Код, 0, 0, False, False)

                ' Same line filter as above but unsorted; WasteRow does not depend on order.
                Dim ItemsROJPlan() As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & row!Код & " AND СчитатьВПлане = 1 AND ТипОбъекта<>" & TypeObject.Раздел & " and ВидОбъекта=" & VidObject.Дисциплина & " and (IsNull(КодООП,0) = " & GetValueIsDBNull(RUP.MyPlanRow!КодАктивногоООП) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow!КодООП) & ")")
                For Each elem As dsSOLBEFEN.ПланыСтрокиRow In ItemsROJPlan
                    If Not WasteRow(elem, ItemsROJPlan) Then
                        k2 = k2 + GetValueIsDBNull(elem!ЗЕТфакт)
                    End If
                Next
            Next
        End If

        If k1 > 0 Then
            ' For example, 24 counted credits in blocks totalling 72 gives 33.333…, which
            ' PercentByDV then rounds.
            k2 = k2 / k1 * 100
        End If
        Value = k2
    End Function

    ''' <summary>
    ''' Walks up КодРодителя through FindByКод and returns True as soon as any ancestor's Код is in
    ''' arr. If arr holds A and its child B, B is waste and A is not. The walk ends at a null parent
    ''' code or a parent not found.
    ''' </summary>
    Function WasteRow(ByVal row As dsSOLBEFEN.ПланыСтрокиRow, ByVal arr() As DataRow) As Boolean
        'id строки родителя
        Dim rowParent As dsSOLBEFEN.ПланыСтрокиRow = Nothing, i As Integer
        If Not row.IsКодРодителяNull Then
            rowParent = RUP.PlanDS.ПланыСтроки.FindByКод(row.КодРодителя)
            If Not rowParent Is Nothing Then
                For i = 0 To arr.Length - 1
                    If CType(arr(i), dsSOLBEFEN.ПланыСтрокиRow).Код = rowParent.Код Then
                        WasteRow = True
                        Exit Function
                    End If
                Next
                ' Checks the grandparent and higher levels, since a skipped parent may itself be
                ' outside arr.
                If WasteRow(rowParent, arr) Then
                    WasteRow = True
                    Exit Function
                End If
            End If
        End If
        WasteRow = False
    End Function

    ''' <summary>
    ''' Returns only the percentage; the raw hour sums are thrown away.
    ''' </summary>
    Public Function PercentKontH(Optional ByVal idProf As Integer = 0, Optional ByVal isWithPereattKontR As Boolean = False) As Decimal
        Dim HKont As Decimal = 0, HPlan As Decimal = 0
        Return PercentKontH(HKont, HPlan, idProf, isWithPereattKontR)
    End Function

    ''' <summary>
    ''' HPlan adds up ЧасовПоПлану of counted discipline and pre-attestation lines whose block is
    ''' not optional, practice or GIA. HKont adds up positive quantities of those lines' contact
    ''' work kinds under the assignment-plan hours type. Both ByRef values are reset first.
    ''' </summary>
    Public Function PercentKontH(ByRef HKont As Decimal, ByRef HPlan As Decimal, Optional ByVal idProf As Integer = 0, Optional ByVal isWithPereattKontR As Boolean = False) As Decimal
        Dim strFilter As String = ""
        HKont = 0
        HPlan = 0

        'контактные часы по плану
        Dim ListOfRoles As String = ""
        ' Collects the codes of contact work kinds, leaving out retakes and candidate exams. When
        ' EduSPO3pp is set, two more types are left out as well.
        For Each kk As dsSOLBEFEN.СправочникВидыРаботRow In fRUP.PlanDS.СправочникВидыРабот.Select("КодТипРабот <> " & TypeWorks.Пересдача & " AND КодТипРабот <> " & TypeWorks.ИспытаниеКандидаста)
            If Not kk.IsКонтактныйNull AndAlso kk.Контактный Then
                If (Not RUP.EduSPO3pp OrElse GetValueIsDBNull(kk!КодТипРабот) <> TypeWorks.Внекаф_Прием_психологи_экзамен AndAlso GetValueIsDBNull(kk!КодТипРабот) <> TypeWorks.Срок_написания_курсовой_работыВКР) Then
                    ListOfRoles = ListOfRoles & If(ListOfRoles = "", "", ", ") & kk.Код
                End If
            End If
        Next
        ' " (0)" keeps the IN clause valid when no kind is contact, so that no hours match.
        If ListOfRoles <> "" Then ListOfRoles = " (" & ListOfRoles & ")" Else ListOfRoles = " (0)"

        strFilter = RUP.DefFilterOOPCode("КодООП", idProf) & " and (ТипОбъекта = " & TypeObject.Дисциплина & " or ТипОбъекта = " & TypeObject.Предаттестация & ")" & " and СчитатьВПлане=True and Дисциплина<>''"

        For Each row As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select(strFilter)
            If Not fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока)) Is Nothing AndAlso Not (fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока))!Факультативы Or fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока))!ТипОбъекта = TypeObject.Практика Or fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(row!КодБлока))!ТипОбъекта = TypeObject.ГИА) Then
                HPlan = HPlan + GetValueIsDBNull(row!ЧасовПоПлану)

                ' When CountS is positive, only hours with a null or zero semester are taken.
                For Each HIPR As dsSOLBEFEN.ПланыНовыеЧасыRow In fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Код & " and Количество > 0 and КодВидаРаботы IN " & ListOfRoles & " and КодТипаЧасов=" & TypeHours.ПланУчебныхПоручений & If(fRUP.CountS > 0, " and IsNull(Семестр,0)=0", ""), "КодОбъекта ASC")
                    HKont = HKont + GetValueIsDBNull(HIPR!Количество)
                Next
            End If
        Next

        If isWithPereattKontR Then
            HKont = HKont + GetValueIsDBNull(fRUP.MyPlanRow!ИзученоКонтЧасов)
        End If

        'процент контактной работы
        If HPlan > 0 Then
            ' When the two-decimal percent is a multiple of 0.05 (10000 times the ratio divisible
            ' by 500), the three-decimal form is used. For example, 1000 of 2000 gives 5000 Mod
            ' 500 = 0, so 50. And 333 of 1000 gives 3330, which fails the test, so 33.3.
            If Convert.ToInt32(10000 * HKont / HPlan) Mod 500 = 0 Then
                PercentKontH = Convert.ToInt32(100000 * HKont / HPlan) / 1000
            Else
                PercentKontH = Convert.ToInt32(10000 * HKont / HPlan) / 100
            End If
        Else
            PercentKontH = 0
        End If

    End Function

    ''' <summary>
    ''' Only plans with EduSPO_NPO get a value. The block is the first one whose СтарыйКод matches
    ''' the OST-dependent code. That block and the blocks GetBlocks adds are summed over HPlanItogo
    ''' of selected rows in every level table, and the practice part is returned as a percent.
    ''' </summary>
    Public Function PercentPractInProfC()
        If Not fRUP.EduSPO_NPO Then Return 0
        Dim Arr() As dsSOLBEFEN.ПланыЦиклыRow
        Arr = fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & If(fRUP.OST < 4, ФормаОбучения.Вариативный, ФормаОбучения.ПрактикиПроф))
        If Arr.Length > 0 Then
            Dim bloki As New List(Of Integer)
            ' The list must hold the root block itself as well as its descendants, or the root
            ' block's own rows drop out of the IN filter.
            bloki.Add(Arr(0)!Код.ToString())
            fRUP.ModulPlan.GetBlocks(Arr(0).Код, bloki)
            Dim z_plan As Decimal = 0
            Dim z_prakt As Decimal = 0
            Dim filter As String = "IDBlock IN (" & String.Join(", ", bloki.ToArray) & ") and TypeObject<>" & TypeObject.Раздел & " and TypeObject<>" & TypeObject.КлассификационнаяГруппа
            ' Level tables are indexed from 1 to CountLevel, and each adds its own Compute sums.
            For I As Integer = 1 To fRUP.CountLevel
                z_plan += GetValueIsDBNull(fRUP.ModulPlan.Item(I).Compute("Sum(HPlanItogo)", "IsSelect=true and " & filter & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(fRUP.MyPlanRow!КодАктивногоООП) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(fRUP.MyPlanRow!КодООП) & ")"))
                z_prakt += GetValueIsDBNull(fRUP.ModulPlan.Item(I).Compute("Sum(HPlanItogo)", "IsSelect=true and " & filter & " and TypeObject=" & TypeObject.Практика & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(fRUP.MyPlanRow!КодАктивногоООП) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(fRUP.MyPlanRow!КодООП) & ")"))
            Next
            If z_plan > 0 Then
                ' Truncates to two decimals: 360 of 1200 gives 30, and 29.999 becomes 29.99.
                Return Math.Floor((z_prakt / z_plan * 100) * 100) / 100
            End If
            Return 0
        End If
        Return 0

    End Function
End Class
