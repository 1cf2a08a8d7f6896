' Recalculates hour totals in a multi-level plan grid, where each level is a table reached by
' level number and child rows point to their parent through IDParent. FillImestrHoursVZ sums one
' hour column over a row's children, writes the sum into the row, passes it to UpdateHours and
' repeats the same step for each ancestor up to level 1. FillImestrCtrlHoursZ and
' FillSessionCtrlHours turn the counts of three work kinds (1, 2, 3) into control hours for kind
' 108 by multiplying them by norms. FillRowInfo runs the full recalculation of one row over every
' course, term slot and session, then fills the totals. Column names are a base name, an optional
' kind suffix, an optional "_S" and a flat slot index.
Imports SOLBEFEN.SOLBEFEN
Imports SOLBEFEN.SOLBEFEN.dsSOLBEFEN
Imports NHunspell
Imports DRANOLOR
Imports DRANOLOR.cArrayList


Imports CtrlType = UPVODLL.SOLBEFEN.SOLBEFEN.Global.CtrlType
Imports System.Linq
Imports SOLBEFEN.SOLBEFEN.Global
Imports DRANOLOR.MMIS_Localization
Imports System.Data.Linq.SqlClient
Imports DevExpress.XtraGrid.Views.Layout
Imports System.Runtime.InteropServices


Partial Public Class CPlanModule

    ''' <summary>
    ''' Sums one hour column for a row from its children, then walks up the tree. The slot index is
    ''' (C - 1) * countPerCourse + Im. For example, with C = 2, CountI = 2 and Im = 1 the index is
    ''' 3, so the column is base &amp; "3", or base &amp; "_S3" when isFlagSes is set and CountS =
    ''' 2.
    ''' </summary>
    Public Sub FillImestrHoursVZ(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal VZ As cVidZan, ByVal C As Integer, ByVal Im As Integer, ByVal vTypeHours As Integer, Optional ByVal isNoFillParent As Boolean = False, Optional ByVal isFlagSes As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)
        Dim sumHours As Decimal = 0
        ' Session columns are numbered by CountS and term columns by CountI, so the flag must
        ' match the kind of slot passed in Im.
        Dim countPerCourse As Integer = If(isFlagSes, CountS, CountI)
        Dim colName As String = ColumnsVZColl(VZ.ID).Name & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
        ' The block lookup runs twice. When no ПланыЦиклы row matches, the result is False.
        ' Otherwise it is True only when ТипБлока = 4, which adds the OOP profile filter further
        ' down.
        Dim isOOPBlock As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDBlock"))) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDBlock"))).ТипБлока = 4, False)
        ' vTypeHours 1, and any value not listed here, keeps the plain column name. Values 2 to 6
        ' insert Inter, Pj, Dist, PrPreparing or ET between the base name and the "_S" part.
        Select Case vTypeHours
            Case 3
                colName = ColumnsVZColl(VZ.ID).Name & "Pj" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
            Case 2
                colName = ColumnsVZColl(VZ.ID).Name & "Inter" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
            Case 4
                colName = ColumnsVZColl(VZ.ID).Name & "Dist" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
            Case 5
                colName = ColumnsVZColl(VZ.ID).Name & "PrPreparing" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
            Case 6
                colName = ColumnsVZColl(VZ.ID).Name & "ET" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
        End Select
        ' The deepest level (RUP.CountLevel) has no child table to sum, so rows at that level are
        ' left as they are.
        If Not (row Is Nothing Or vLevelNum = RUP.CountLevel) Then
            ' Sums the column over child rows of vID at the next level and leaves out rows with
            ' VidObject 3. For a discipline row the SPO filter is appended, and for a type-4 block
            ' the OOP code filter on IDProfil is appended as well. Compute returns DBNull when
            ' nothing matches, and that result goes through Main.GetValueIsDBNull before CDec.
            sumHours = CDec(Main.GetValueIsDBNull(Me(vLevelNum + 1).Compute("Sum([" & colName & "])", "IDParent=" & vID & " and VidObject<>" & 3 & If(row("TypeObject") = TypeObject.Discipline, GetSPO3pFilter(False, False) & If(isOOPBlock, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""), ""))))
            row(colName) = Main.SetValueIsDBNull(sumHours)
            ' The same sum, kind and session flag are passed on, so the stored hours stay in line
            ' with the grid cell.
            UpdateHours(CInt(row("ID")), VZ.ID, sumHours, C, Im, vTypeHours, isFlagSes, Nothing, False)
            row.EndEdit()
            ' For plain hours the ЧасовСР value of kind 107 is sent again, whichever kind was just
            ' summed.
            If vTypeHours = 1 Then
                UpdateHours(CInt(row("ID")), 107, CDec(Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im))), C, Im, 1, isFlagSes, Nothing, False)
                ' For each sub-column that kind 107 has (Inter, Dist, PrPreparing), a value above
                ' ЧасовСР is cut back and sent with types 2, 4 or 5. For example, ЧасовСР = 10 and
                ' Inter = 14 sets Inter to 10. If ЧасовСР is not positive, the value becomes 0
                ' instead.
                If ParentPlan.GetVZ(107) IsNot Nothing Then
                    colName = "ЧасовСРInter" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
                    If ParentPlan.GetVZ(107).HasInter Then
                        If Main.GetValueIsDBNull(row(colName)) > Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) Then
                            row(colName) = Main.SetValueIsDBNull(If(Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) > 0, Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)), 0))
                            UpdateHours(CInt(row("ID")), 107, CDec(Main.GetValueIsDBNull(row(colName))), C, Im, 2, isFlagSes, Nothing, False)
                        End If
                    End If
                    ' Same limit for the distance sub-column, sent with type 4.
                    colName = "ЧасовСРDist" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
                    If ParentPlan.GetVZ(107).HasDistH Then
                        If Main.GetValueIsDBNull(row(colName)) > Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) Then
                            row(colName) = Main.SetValueIsDBNull(If(Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) > 0, Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)), 0))
                            UpdateHours(CInt(row("ID")), 107, CDec(Main.GetValueIsDBNull(row(colName))), C, Im, 4, isFlagSes, Nothing, False)
                        End If
                    End If
                    ' Same limit for the PrPreparing sub-column, sent with type 5.
                    colName = "ЧасовСРPrPreparing" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im
                    If ParentPlan.GetVZ(107).HasPrPreparing Then
                        If Main.GetValueIsDBNull(row(colName)) > Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) Then
                            row(colName) = Main.SetValueIsDBNull(If(Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)) > 0, Main.GetValueIsDBNull(row("ЧасовСР" & If(isFlagSes, "_S", "") & (C - 1) * countPerCourse + Im)), 0))
                            UpdateHours(CInt(row("ID")), 107, CDec(Main.GetValueIsDBNull(row(colName))), C, Im, 5, isFlagSes, Nothing, False)
                        End If
                    End If
                End If
            End If
            ' Each call re-sums the parent at the level above with the same arguments, so every
            ' ancestor down to level 1 is rebuilt after its child. isNoFillParent = True keeps the
            ' change to this row only.
            If Main.GetValueIsDBNull(row("LevelNum")) > 1 AndAlso Not isNoFillParent Then
                FillImestrHoursVZ(CInt(Main.GetValueIsDBNull(row("IDParent"))), CInt(Main.GetValueIsDBNull(row("LevelNum")) - 1), VZ, C, Im, vTypeHours, isNoFillParent, isFlagSes)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Control hours for course C and term Im. The Количество values of kinds 1, 2 and 3 are added
    ''' up per kind and multiplied by NormHoursInEx, NormHoursInZach and NormHoursInZachO. For
    ''' example, one exam and two credits give NormHoursInEx + 2 * NormHoursInZach.
    ''' </summary>
    Public Sub FillImestrCtrlHoursZ(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)
        Dim objectID As Integer = CInt(row("ID"))
        Dim ctrlCount As Integer = 0
        Dim hours As Decimal = 0
        ' IsNull(Семестр,0) lets rows with no term match a call made with Im = 0.
        Dim examRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 1 & " and Курс=" & C & " and IsNull(Семестр,0)=" & Im), ПланыНовыеЧасыRow())
        For Each hourRow As ПланыНовыеЧасыRow In examRows
            ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
        Next
        hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInEx)
        Dim creditRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 2 & " and Курс=" & C & " and IsNull(Семестр,0)=" & Im), ПланыНовыеЧасыRow())
        ' The counter is reset so each kind is multiplied only by its own norm.
        ctrlCount = 0
        For Each hourRow As ПланыНовыеЧасыRow In creditRows
            ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
        Next
        hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInZach)
        Dim gradedCreditRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 3 & " and Курс=" & C & " and IsNull(Семестр,0)=" & Im), ПланыНовыеЧасыRow())
        ctrlCount = 0
        For Each hourRow As ПланыНовыеЧасыRow In gradedCreditRows
            ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
        Next
        hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInZachO)
        ' Hours are stored as kind 108 with type 1 in term numbering (isFlagSes False). The grid
        ' cell below uses the CountI index to match.
        UpdateHours(objectID, 108, hours, C, Im, 1, False, Nothing, False)
        If row IsNot Nothing Then
            row(ColumnsVZColl(108).Name & (C - 1) * CountI + Im) = Main.SetValueIsDBNull(hours)
            row.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Session version of the control-hour calculation, run only when AutoRaspControlHours is on.
    ''' Rows are matched on Сессия instead of Семестр, and the result goes to the "_S" column of
    ''' kind 108.
    ''' </summary>
    Public Sub FillSessionCtrlHours(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal S As Integer, Optional ByVal isNotUpdate As Boolean = False)
        If RUP.Settings.AutoRaspControlHours Then
            Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)
            Dim objectID As Integer = CInt(row("ID"))
            Dim ctrlCount As Integer = 0
            Dim hours As Decimal = 0
            Dim examRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 1 & " and Курс=" & C & " and IsNull(Сессия,0)=" & S), ПланыНовыеЧасыRow())
            For Each hourRow As ПланыНовыеЧасыRow In examRows
                ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
            Next
            hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInEx)
            Dim creditRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 2 & " and Курс=" & C & " and IsNull(Сессия,0)=" & S), ПланыНовыеЧасыRow())
            ctrlCount = 0
            For Each hourRow As ПланыНовыеЧасыRow In creditRows
                ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
            Next
            hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInZach)
            Dim gradedCreditRows As ПланыНовыеЧасыRow() = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objectID & " and КодВидаРаботы=" & 3 & " and Курс=" & C & " and IsNull(Сессия,0)=" & S), ПланыНовыеЧасыRow())
            ctrlCount = 0
            For Each hourRow As ПланыНовыеЧасыRow In gradedCreditRows
                ctrlCount = CInt(ctrlCount + Main.GetValueIsDBNull(hourRow("Количество")))
            Next
            hours = CDec(hours + ctrlCount * RUP.Norms.NormHoursInZachO)
            UpdateHours(objectID, 108, hours, C, S, 1, True, Nothing, False)
            If row IsNot Nothing Then
                ' After writing the session cell, the term cell at index C * CountI (the last term
                ' of course C) is sent again with Im = CountI. For example, with CountI = 2 and C
                ' = 1 that is column base & "2".
                row(ColumnsVZColl(108).Name & "_S" & (C - 1) * CountS + S) = Main.SetValueIsDBNull(hours)
                row.EndEdit()
                UpdateHours(objectID, 108, CDec(Main.GetValueIsDBNull(row(ColumnsVZColl(108).Name & C * CountI))), C, CountI, 1, False, Nothing, False)
            End If
            ' A session before the last one also triggers a recalculation of the last session, S =
            ' CountS. That call does not recurse again. For example, with CountS = 3 and S = 1
            ' there is one extra call for S = 3, and session 2 is not touched.
            If S < CountS Then
                FillSessionCtrlHours(vID, vLevelNum, C, CountS, isNotUpdate)
            End If
            ' Rolls kind 108 up the tree for session S with isFlagSes True, so the parent sums use
            ' the "_S" columns. This runs in the recursive call as well.
            If row("LevelNum") > 1 Then
                FillImestrHoursVZ(CInt(row("IDParent")), CInt(row("LevelNum") - 1), ParentPlan.GetVZ(108), C, S, 1, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Full recalculation of one row. Controls, ZET and, for SPO/NPO plans, variable hours come
    ''' first. Then, for each course, the term slots and the sessions are filled, and last the row
    ''' totals and the cmpt list. Later steps read values written by earlier ones, so the order
    ''' matters.
    ''' </summary>
    Public Sub FillRowInfo(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNoFillParent As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)
        FillControls(vID, vLevelNum, isNoFillParent)
        FillZETExpert(vID, vLevelNum, isNoFillParent)
        FillZETPereatt(vID, vLevelNum, isNoFillParent)
        If RUP.EduSPO_NPO Then
            FillVarSPO(vID, vLevelNum, "VarMaxVar", "ЧасыВарМакс", False)
            FillVarSPO(vID, vLevelNum, "VarAudVar", "ЧасыВарАуд", False)
        End If
        For courseNum As Integer = 1 To CountC
            For imestr As Integer = 1 To CountI
                ' A term slot is recalculated only when the ZET, 107 or 1000 columns have
                ' non-empty children, or when the row's own 107 or 1000 value is non-zero.
                If Not IsEmptyChild(vID, vLevelNum, "ZET" & (courseNum - 1) * CountI + imestr) OrElse Not IsEmptyChild(vID, vLevelNum, ColumnsVZColl(107).Name & (courseNum - 1) * CountI + imestr) OrElse Not IsEmptyChild(vID, vLevelNum, ColumnsVZColl(1000).Name & (courseNum - 1) * CountI + imestr) OrElse Not Main.GetValueIsDBNull(row(ColumnsVZColl(107).Name & (courseNum - 1) * CountI + imestr)) = 0 OrElse Not Main.GetValueIsDBNull(row(ColumnsVZColl(1000).Name & (courseNum - 1) * CountI + imestr)) = 0 Then
                    FillZETImestr(vID, vLevelNum, courseNum, imestr, isNoFillParent)
                    FillETImestr(vID, vLevelNum, courseNum, imestr, isNoFillParent)
                    FillImestrItogHours(vID, vLevelNum, courseNum, imestr, isNoFillParent)
                    FillImestrItogHoursPj(vID, vLevelNum, courseNum, imestr, isNoFillParent)
                    ' The per-kind hour roll-ups run here only for plans without sessions. With
                    ' sessions they run in the session loop below.
                    If CountS = 0 Then
                        For Each vz As cVidZan In ParentPlan.CollVZ
                            ' Kind 107 gets no plain roll-up, but its Pj, Inter, Dist and
                            ' PrPreparing columns are still summed when its flags allow.
                            If vz.ID <> 107 Then
                                FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, imestr, 1, isNoFillParent, False)
                            End If
                            If vz.InAudN Then
                                FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, imestr, 3, isNoFillParent, False)
                            End If
                            If vz.HasInter Then
                                FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, imestr, 2, isNoFillParent, False)
                            End If
                            If vz.HasDistH Then
                                FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, imestr, 4, isNoFillParent, False)
                            End If
                            If vz.HasPrPreparing Then
                                FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, imestr, 5, isNoFillParent, False)
                            End If
                        Next
                        ' Runs after every kind for the slot has been summed, so it sees the
                        ' current totals.
                        UpdateAddonHoursSRS(row, courseNum, imestr, False)
                    End If
                End If
            Next
            ' Runs inside each course. With CountS = 0 the loop body never executes.
            For session As Integer = 1 To CountS
                ' A session is skipped only when all four checks find empty children and zero own
                ' values for 107 and 1000.
                If Not (IsEmptyChild(vID, vLevelNum, ColumnsVZColl(107).Name & "_S" & (courseNum - 1) * CountS + session) And IsEmptyChild(vID, vLevelNum, ColumnsVZColl(1000).Name & "_S" & (courseNum - 1) * CountS + session) And Main.GetValueIsDBNull(row(ColumnsVZColl(107).Name & "_S" & (courseNum - 1) * CountS + session)) = 0 And Main.GetValueIsDBNull(row(ColumnsVZColl(1000).Name & "_S" & (courseNum - 1) * CountS + session)) = 0) Then
                    ' Session control updates apply only to discipline and practice rows.
                    If row("TypeObject") = TypeObject.Discipline Or row("TypeObject") = TypeObject.Practice Then
                        For Each ctrl As CControlType In ParentPlan.ControlsColl
                            UpdateControlsSesMod(ctrl, row, courseNum, session)
                        Next
                    End If
                    FillSessionItogHours(vID, vLevelNum, courseNum, session, isNoFillParent)
                    FillSessionItogHoursPj(vID, vLevelNum, courseNum, session, isNoFillParent)
                    For Each vz As cVidZan In ParentPlan.CollVZ
                        If vz.ID <> 107 Then
                            FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, session, 1, isNoFillParent, True)
                        End If
                        If vz.InAudN Then
                            FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, session, 3, isNoFillParent, True)
                        End If
                        If vz.HasInter Then
                            FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, session, 2, isNoFillParent, True)
                        End If
                        If vz.HasDistH Then
                            FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, session, 4, isNoFillParent, True)
                        End If
                        If vz.HasPrPreparing Then
                            FillImestrHoursVZ(vID, vLevelNum, vz, courseNum, session, 5, isNoFillParent, True)
                        End If
                    Next
                    UpdateAddonHoursSRS(row, courseNum, session, True)
                End If
            Next
        Next
        ' Totals over all slots are filled after every course has been processed.
        FillItogHoursParent(vID, vLevelNum, isNoFillParent)
        FillItogHoursPereattParent(vID, vLevelNum, isNoFillParent)
        ' The plan parameter FlagCmptParentByChilds decides whether the parent structure's cmpt
        ' info is rebuilt from its children.
        If CBool(Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagCmptParentByChilds"))) Then
            UpdateInfoCmptForParentStructureByChildsContent(vID)
        End If
        ' The flag is inverted here, so the cmpt list is passed on to parents exactly when hour
        ' totals were.
        FillCmptList(vID, vLevelNum, Not isNoFillParent)
    End Sub

End Class
