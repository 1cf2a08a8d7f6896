' Computes hour totals for a curriculum plan by summing hour columns of the per-level tables
' returned by Me.Item(1..RUP.CountLevel), using DataTable.Compute with a row filter. The block
' functions filter rows by IDPart and then recurse through child blocks, which they find through
' the FK_ПланыЦиклов_ПланыЦиклов self-relation of ПланыЦиклы. The plan-wide functions either first
' gather block codes into an "(IDBlock=… or …)" clause or apply no block condition at all. Most
' filters keep only selected rows (IsSelect=true), drop Practice and Facultativ objects, add
' RUP.ModulPlan.GetSPO3pFilter and limit IDProfil to 0 or the plan's active or main OOP code.
' Column names encode the period as a whole-plan column, a per-course "_C" column, or a numbered
' per-term or per-session column, and GetColumnNameByVZ builds the same scheme for one lesson
' kind.
Imports System.Data.OleDb
Imports UPVODLL.CRUP
Imports UPVODLL.CPlan
Imports SOLBEFEN.MainClass
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.Utils.Frames
Imports System.Data.SqlClient

Partial Public Class CPlanModule

    ''' <summary>
    ''' Returns the total hours of block vIDBlock and all its descendants for the period picked by
    ''' C, Im and Ses, using the whole-plan column HPlanItogo when C = 0. The block's own sum is
    ''' taken inside the Try, so a failing Compute zeroes only that part and the child walk below
    ''' still runs.
    ''' </summary>
    Public Function HoursBlockItog(ByVal vIDBlock As Long, Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0,
                                   Optional ByVal Ses As Integer = 0) As Decimal
        HoursBlockItog = 0

        'строковая переменная для имения столбца
        Dim Col As String = ""
        Try
            '-------2015
            If (C > 0) And (Ses > 0) Then
                ' Ses takes priority over Im, and the index runs on across courses: C = 2, CountS
                ' = 3, Ses = 1 gives (2-1)*3+1 = 4, so the column is ЧасовИтого_S4.
                Col = "ЧасовИтого_S" + ((C - 1) * Me.CountS + Ses).ToString
            ElseIf (C > 0) And (Im > 0) Then
                ' The same flattening with CountI: C = 2, CountI = 2, Im = 1 gives ЧасовИтого3.
                Col = "ЧасовИтого" + ((C - 1) * Me.CountI + Im).ToString
            ElseIf (C > 0) And (Im = 0) Then
                ' Im = 0 with C > 0 selects the course column, e.g. ЧасовИтого_C2. A C of zero or
                ' less, or a negative Im with no Ses, falls through to the whole-plan column.
                Col = "ЧасовИтого_C" + C.ToString
            Else
                Col = "HPlanItogo"       ' здесь часы в интерактивных формах обучения уже учтены, правильно что не = 0
            End If

            ' GetSPO3pFilter is called with (False, False) in every block total, while the
            ' plan-wide audit totals further down pass True as the first argument.
            Dim VZSelect As String = " and TypeObject<>" & CInt(Global.SOLBEFEN.Global.TypeObject.Practice) & " and TypeObject<>" & CInt(Global.SOLBEFEN.Global.TypeObject.Facultativ) & RUP.ModulPlan.GetSPO3pFilter(False, False)

            'фильтрационная строка
            Dim f As String = "IsSelect=true and IDPart=" & vIDBlock & VZSelect & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")"
            '-----2015

            Dim i As Integer
            ' Compute gives DBNull when no row passes the filter, so each result goes through
            ' GetValueIsDBNull before CDec.
            For i = 1 To RUP.CountLevel
                HoursBlockItog += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", f)))

                'при расчете суммарных нагрузки вычитаем часы экзаменов самостоятельных форм
                If RUP.EduSPO3pp Then
                    'подсчет часов СРС в неделях типового плана (для студентов)
                    For Each vz In RUP.Plan.CollVZInSes
                        'имя столбца в наборе данных для подсчета часов
                        Dim ColumnName As String = GetColumnNameByVZ(vz, C, Im, Ses)
                        ' In SPO3pp plans, the hours of every lesson kind in CollVZInSes are taken
                        ' back out of the total. They use the same level, filter and course, term
                        ' or session as the sum just added.
                        HoursBlockItog -= CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & ColumnName & ")", f)))
                    Next
                End If
            Next
        Catch ex As Exception
            ' Only the block's own sum is reset here, and child totals are still added by the loop
            ' after End Try.
            HoursBlockItog = 0
        End Try

        ' vIDBlock must be a key present in ПланыЦиклы, since the result of Rows.Find is used
        ' directly and this lookup is outside the Try. Each recursive call repeats the filter and
        ' its own child walk, so the result covers the whole subtree.
        For Each rChilds As DataRow In RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
            ' Elective children are skipped only in SPO3p or SPO3pp plans; in all other plans
            ' every child block is included.
            If (Not RUP.EduSPO3p AndAlso Not RUP.EduSPO3pp) OrElse rChilds("ТипОбъекта") <> TypeObject.Elective Then
                ' C, Im and Ses are passed on unchanged, so every block of the subtree is summed
                ' on the same column.
                HoursBlockItog += HoursBlockItog(rChilds("Код"), C, Im, Ses)
            End If
        Next



    End Function

    ''' <summary>
    ''' Sums, for block vIDBlock and its subtree, the columns of every lesson kind in
    ''' RUP.Plan.CollVZInSes for the chosen course and term. These are the same columns
    ''' HoursBlockItog subtracts in SPO3pp plans, but no session argument exists here.
    ''' </summary>
    Public Function HoursBlockItogEx(ByVal vIDBlock As Long, Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0) As Decimal
        HoursBlockItogEx = 0
        'строковая переменная для имения столбца
        Dim Col As String = ""
        Dim VZSelect As String = ""
        Try
            For Each vz In RUP.Plan.CollVZInSes
                Col = GetColumnNameByVZ(vz, C, Im)
                ' VZSelect and f do not depend on vz, so each pass rebuilds them with identical
                ' text.
                VZSelect = " and TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(False, False)
                'фильтрационная строка
                Dim f As String = "IsSelect=true and IDPart=" & vIDBlock & VZSelect & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")"
                Dim i As Integer
                For i = 1 To RUP.CountLevel
                    HoursBlockItogEx += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", f)))
                Next
            Next
        Catch ex As Exception
            ' A failure on any kind drops the sums of all kinds already added for this block, not
            ' only the failing one, while children are still added below.
            HoursBlockItogEx = 0
        End Try
        For Each rChilds As DataRow In RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
            If (Not RUP.EduSPO3p AndAlso Not RUP.EduSPO3pp) OrElse rChilds("ТипОбъекта") <> TypeObject.Elective Then
                HoursBlockItogEx += HoursBlockItogEx(rChilds("Код"), C, Im)
            End If
        Next
    End Function

    ''' <summary>
    ''' Sums the ЧасовАуд/HPlanAud columns for block vIDBlock and its subtree. IsContact = True
    ''' picks the names without "N" and False the "N" names: C = 1, Im = 2, IsContact = False gives
    ''' ЧасовАудN2 whatever CountI is, since (1-1)*CountI = 0.
    ''' </summary>
    Public Function HoursBlockAud(ByVal vIDBlock As Long, Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0,
                                  Optional ByVal Ses As Integer = 0, Optional ByVal IsContact As Boolean = False) As Decimal
        HoursBlockAud = 0

        'строковая переменная для имения столбца
        Dim Col As String = ""

        Try
            '---------2015
            If (C > 0) And (Ses > 0) Then
                Col = "ЧасовАуд" & If(IsContact, "", "N") & "_S" & ((C - 1) * Me.CountS + Ses).ToString
            ElseIf (C > 0) And (Im > 0) Then
                Col = "ЧасовАуд" & If(IsContact, "", "N") & ((C - 1) * Me.CountI + Im).ToString
            ElseIf (C > 0) And (Im = 0) Then
                Col = "ЧасовАуд" & If(IsContact, "", "N") & "_C" & C.ToString
            Else
                Col = "HPlanAud" & If(IsContact, "", "N")
            End If
            Dim VZSelect As String = " and TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(False, False)

            'фильтрационная строка
            Dim f As String = "IsSelect=true and IDPart=" & vIDBlock & VZSelect & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")"
            '---------2015
            Dim i As Integer
            For i = 1 To RUP.CountLevel
                HoursBlockAud += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", f)))
            Next
        Catch ex As Exception
            HoursBlockAud = 0
        End Try

        For Each rChilds As DataRow In RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
            If (Not RUP.EduSPO3p AndAlso Not RUP.EduSPO3pp) OrElse rChilds("ТипОбъекта") <> TypeObject.Elective Then
                ' IsContact is passed on, so the whole subtree uses the same column family.
                HoursBlockAud += HoursBlockAud(rChilds("Код"), C, Im, Ses, IsContact)
            End If
        Next



    End Function

    ''' <summary>
    ''' Sums the fixed column HoursAudNPereatt for block vIDBlock and its subtree, with the same
    ''' filter and child rule as the other block totals. It has no course or term split.
    ''' </summary>
    Public Function HoursBlockAudPereatt(ByVal vIDBlock As Long) As Decimal
        HoursBlockAudPereatt = 0

        'строковая переменная для имения столбца
        Dim Col As String = "HoursAudNPereatt"

        Try
            Dim VZSelect As String = " and TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(False, False)

            'фильтрационная строка
            Dim f As String = "IsSelect=true and IDPart=" & vIDBlock & VZSelect & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")"
            '----------2015

            Dim i As Integer
            For i = 1 To RUP.CountLevel
                HoursBlockAudPereatt += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", f)))
            Next
        Catch ex As Exception
            HoursBlockAudPereatt = 0
        End Try


        For Each rChilds As DataRow In RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
            If (Not RUP.EduSPO3p AndAlso Not RUP.EduSPO3pp) OrElse rChilds("ТипОбъекта") <> TypeObject.Elective Then
                HoursBlockAudPereatt += HoursBlockAudPereatt(rChilds("Код"))
            End If
        Next


    End Function

    ''' <summary>
    ''' Sums HoursPereatt over rows matched by IDBlock rather than IDPart, and it does not walk
    ''' child blocks. vIDBlock = 0 means every ПланыЦиклы row whose ТипБлока is Disciplines or
    ''' ChoiceDisciplines, with no condition on the plan code.
    ''' </summary>
    Public Function Hours_Perezachteno(Optional ByVal vIDBlock As Integer = 0) As Decimal
        Hours_Perezachteno = 0
        'строковая переменная для фильтра
        Dim Fltr As String = ""

        Dim ArrBlocks As DataRow()

        Try
            If vIDBlock = 0 Then
                ArrBlocks = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & TypeBlock.Disciplines & " or ТипБлока=" & TypeBlock.ChoiceDisciplines)
                ' With no such blocks the result stays 0 and Compute is never called.
                If ArrBlocks.Length = 0 Then Exit Function
                For Each rBlock As DataRow In ArrBlocks
                    ' Block codes 5 and 9 give "(IDBlock=5 or IDBlock=9", and the closing bracket
                    ' is added after the loop.
                    Fltr = Fltr & If(Fltr = "", "(", " or ") & "IDBlock=" & rBlock("Код")
                Next
                Fltr = Fltr & ")"
            Else
                Fltr = "IDBlock=" & vIDBlock
            End If

            ' Fltr always holds at least one IDBlock term by this point, so the connective is
            ' always " and ".
            Dim SQLUslVZ As String = If(Fltr = "", "", " and ")

            Fltr = Fltr & SQLUslVZ & "TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(False, False)

            Dim Col As String = "HoursPereatt"

            Dim i As Integer
            For i = 1 To RUP.CountLevel
                Hours_Perezachteno += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", "IsSelect=true and " & Fltr & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")")))
            Next
        Catch ex As Exception
            Hours_Perezachteno = 0
        End Try

    End Function

    ''' <summary>
    ''' Total hours over all lesson kinds in CollVZInSes for the whole plan or for a course and
    ''' term. A non-zero fRUP.Settings.SPOPAttMode switches to the week-based count and ignores
    ''' vQuaryCalculate, withFTD and onlyPP. vQuaryCalculate is appended verbatim after the OOP
    ''' filter, so it must start with its own connective, e.g. " AND …".
    ''' </summary>
    Public Function HoursFullItogEx(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal vQuaryCalculate As String = "", Optional ByVal withFTD As Boolean = True, Optional ByVal onlyPP As Boolean = False) As Decimal
        If fRUP.Settings.SPOPAttMode <> 0 Then
            Return HoursFullItogExByWeek(C, Im)
        End If

        HoursFullItogEx = 0
        'строковая переменная для имения столбца
        Dim Col As String = ""

        ' Blocks are limited to the current plan's code. In SPO_NPO plans, "ТипБлока=Others" is
        ' added to both bracketed groups, so such blocks pass whatever their ТипОбъекта is.
        ' withFTD = False drops blocks flagged Факультативы, and onlyPP appends
        ' GetSPOTotalWithoutOPFilter on the block code.
        Dim ArrBlocks As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & CType(RUP.MyPlanRow, DataRow)("Код") & " and (ТипОбъекта=" & CInt(TypeObject.Disciplines) & " or ТипОбъекта=" & CInt(TypeObject.Modules) & If(RUP.EduSPO_NPO, " OR ТипБлока=" + CInt(TypeBlock.Others).ToString, "") & ") and (ТипБлока=" & CInt(TypeBlock.Disciplines) & If(RUP.EduSPO_NPO, " OR ТипБлока=" + CInt(TypeBlock.Others).ToString, "") & ")" & If(withFTD, "", " AND Факультативы=false") & If(onlyPP, GetSPOTotalWithoutOPFilter("Код"), ""))
        ' With no matching block, 0 is returned rather than building an empty "()" filter.
        If ArrBlocks.Length = 0 Then Exit Function

        Dim Fltr As String = ""
        For Each rBlock As DataRow In ArrBlocks
            Fltr = Fltr & If(Fltr = "", "(", " or ") & "IDBlock=" & rBlock("Код")
        Next
        Fltr = Fltr & ")"
        ' And binds tighter than Or in the filter syntax, so IsDiff=true applies only to the
        ' Modules term. Disciplines and NonOP rows always pass, and Modules rows pass only when
        ' IsDiff is true. In SPO3pp plans the Modules term is left out.
        Fltr = Fltr & If(Fltr = "", "", " and ") & "(TypeObject=" + CStr(CInt(TypeObject.Disciplines)) + " or TypeObject=" + CStr(CInt(TypeObject.NonOP)) +
            If(RUP.EduSPO3pp, ")", " or TypeObject=" + CStr(CInt(TypeObject.Modules)) + " and IsDiff=true)")

        For Each vz In RUP.Plan.CollVZInSes
            Col = GetColumnNameByVZ(vz, C, Im)
            For i As Integer = 1 To RUP.CountLevel
                ' The OOP condition here comes from RUP.DefFilterOOPCode("IDProfil", 0) rather
                ' than the inline IsNull expression used elsewhere.
                HoursFullItogEx += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", "IsSelect=true AND " & Fltr & " AND " & RUP.DefFilterOOPCode("IDProfil", 0) & vQuaryCalculate)))
            Next
        Next
    End Function

    ''' <summary>
    ''' Возвращает название столбца для ВЗ последовательности
    ''' </summary>
    Public Function GetColumnNameByVZ(ByVal vz As cVidZan, Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As String
        GetColumnNameByVZ = ""
        ' Im and Ses are used only when C > 0; Ses wins over Im, as in HoursBlockItog. With C = 0, the
        ' whole-plan column is returned.
        If (C > 0) And (Ses > 0) Then
            GetColumnNameByVZ = ColumnsVZColl(vz.ID).Name & "_S" & ((C - 1) * Me.CountS + Ses).ToString
        ElseIf (C > 0) And (Im > 0) Then
            GetColumnNameByVZ = ColumnsVZColl(vz.ID).Name & ((C - 1) * Me.CountI + Im).ToString
        ElseIf (C > 0) And (Im = 0) Then
            GetColumnNameByVZ = ColumnsVZColl(vz.ID).Name & "_C" & C.ToString
        Else
            ' The whole-plan name is "HPlan" plus the kind's Abbr, except for the kind with ID
            ' 108, which maps to HPlanEx. Per-period names take their base from
            ' ColumnsVZColl(vz.ID).Name, so vz.ID must be a key there whenever C > 0.
            GetColumnNameByVZ = If(vz.ID = 108, "HPlanEx", "HPlan" + vz.Abbr)
        End If
    End Function

    ''' <summary>
    ''' Derives hours from the week and day counts of the schedule rather than from the level
    ''' tables. A course and term read RUP.GYP(C)(Im), a course alone reads RUP.GYP(C), and C = 0
    ''' reads ParentPlan.GYP. Im without C is ignored.
    ''' </summary>
    Public Function HoursFullItogExByWeek(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0) As Decimal

        Dim nW As Integer = 0
        Dim nD As Integer = 0
        If C > 0 AndAlso Im > 0 Then
            nW = RUP.GYP(C)(Im).nW_Ex
            nD = RUP.GYP(C)(Im).nD_Ex
        ElseIf C > 0 Then
            nW = RUP.GYP(C).nW_Ex
            nD = RUP.GYP(C).nD_Ex
        Else
            nW = ParentPlan.GYP.nW_Ex
            nD = ParentPlan.GYP.nD_Ex
        End If

        ' nW = 2, nD = 3 gives (2*6 + 3) * 6 = 90.
        Return (nW * 6 + nD) * 6
    End Function

    ''' <summary>
    ''' Plan-wide "N" audit hours with no block list and no child walk, beyond whatever
    ''' GetSPOTotalWithoutOPFilter("IDBlock") adds. withFTD = False adds "not Elective". There is no
    ''' Try, so a Compute error reaches the caller.
    ''' </summary>
    Public Function HoursAudFullItogWithFTD(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, _
                                            Optional ByVal Ses As Integer = 0, Optional ByVal withFTD As Boolean = True) As Decimal
        HoursAudFullItogWithFTD = 0

        'строковая переменная для фильтра
        Dim Fltr As String = ""

        'строковая переменная для имения столбца
        Dim Col As String = ""

        '----------2015
        If (C > 0) And (Ses > 0) Then
            Col = "ЧасовАудN_S" & ((C - 1) * Me.CountS + Ses).ToString
        ElseIf (C > 0) And (Im > 0) Then
            Col = "ЧасовАудN" & ((C - 1) * Me.CountI + Im).ToString
        ElseIf (C > 0) And (Im = 0) Then
            Col = "ЧасовАудN_C" & C.ToString
        Else
            Col = "HPlanAudN"
        End If
        Fltr = "TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(True, False) + If(withFTD, "", " and not Elective") + GetSPOTotalWithoutOPFilter("IDBlock")

        Dim i As Integer
        For i = 1 To RUP.CountLevel
            ' Fltr is never empty here, so " and " is always inserted before the OOP condition.
            HoursAudFullItogWithFTD += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", "IsSelect=true and " & Fltr & If(Fltr <> "", " and ", "") & "(IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")")))
        Next

    End Function

    ''' <summary>
    ''' Uses the same filter as HoursAudFullItogWithFTD but sums HoursAudNPereatt, which has no
    ''' period split, so no C, Im or Ses parameters exist.
    ''' </summary>
    Public Function HoursAudPereattFullItogWithFTD(Optional ByVal withFTD As Boolean = True) As Decimal
        HoursAudPereattFullItogWithFTD = 0

        'строковая переменная для фильтра
        Dim Fltr As String = ""

        'строковая переменная для имения столбца
        Dim Col As String = "HoursAudNPereatt"

        Fltr = "TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(True, False) + If(withFTD, "", " and not Elective") + GetSPOTotalWithoutOPFilter("IDBlock")

        For i As Integer = 1 To RUP.CountLevel
            HoursAudPereattFullItogWithFTD += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", "IsSelect=true and " & Fltr & If(Fltr <> "", " and ", "") & "(IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")")))
        Next
    End Function

    'на дневном не учитываются часы группы ФТ и факультативов (учтены в ОТА-Ом, при вводе в колонке п/п), для ЗАО в отдельной форме (ОТАЗ-1)
    Public Function HoursSRSC123(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0) As Decimal
        ' Sums the ЧасовСР/HPlanSRS columns over blocks whose ТипОбъекта and ТипБлока are both
        ' Disciplines and that are neither Факультативы nor Физкультура. The block selection has
        ' no plan code condition, there is no session variant and there is no Try.
        HoursSRSC123 = 0
        'строковая переменная для фильтра
        Dim Fltr As String = ""

        'строковая переменная для имения столбца
        Dim Col As String = ""

        Dim ArrBlocks As DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & TypeObject.Disciplines & " and ТипБлока=" & TypeBlock.Disciplines & " and Факультативы=false" & " and Физкультура=false")
        ' When no block qualifies, the result is 0.
        If ArrBlocks.Length = 0 Then Exit Function

        For Each rBlock As DataRow In ArrBlocks
            Fltr = Fltr & If(Fltr = "", "(", " or ") & "IDBlock=" & rBlock("Код")
        Next
        Fltr = Fltr & ")"
        Fltr = Fltr & If(Fltr = "", "", " and ") & "TypeObject<>" & TypeObject.Practice & " and TypeObject<>" & TypeObject.Facultativ & RUP.ModulPlan.GetSPO3pFilter(False, False)


        '-2015
        If (C > 0) And (Im > 0) Then
            ' C = 3, CountI = 2, Im = 2 gives (3-1)*2+2 = 6, so the column is ЧасовСР6.
            Col = "ЧасовСР" & ((C - 1) * Me.CountI + Im).ToString
        ElseIf (C > 0) And (Im = 0) Then
            Col = "ЧасовСР_C" & C.ToString
        Else
            Col = "HPlanSRS"
        End If

        Dim i As Integer
        For i = 1 To RUP.CountLevel
            HoursSRSC123 += CDec(GetValueIsDBNull(Me.Item(i).Compute("Sum(" & Col & ")", "IsSelect=true and " & Fltr & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(CType(RUP.MyPlanRow, DataRow)("КодООП")) & ")")))
        Next

    End Function


End Class
