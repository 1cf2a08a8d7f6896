' Sets which generated columns of the plan grid are visible. Each kind of work in
' fModPlan.ColumnsVZColl has an IsVisible flag, set by InitVisibleVZInfo and
' ChangeVisibleItogoColumns. ChangeVisibleVZColumns and VisibleCourseInGrid then copy that flag to
' grid columns whose names join a kind name, a suffix and a running period number. There are three
' column families: course columns ending in _C plus the course number, interval columns numbered
' (course-1)*CountI+interval, and session columns with _S and (course-1)*CountS+session.
' VisInfoOnCourses picks either the course family or the interval and session families, so the
' kind flags must be set before the copying methods run.
Option Strict Off
Option Explicit On
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Partial Public Class CGDPlanModule

    '-----------------------------------------------------------------
    Private Sub VisibleCourseInGrid(ByVal vNumCourse As Integer)

        Dim vVis As Boolean
        Dim i As Integer

        ' vVis starts from the per-course hide setting. Each interval and session below sets it
        ' again, so a value from one period never carries into the next.
        vVis = Not (fRUP.Settings.HideCourse(vNumCourse))
        ' With SaveParam the optional hour families are read from the plan parameter row. Null
        ' interactive and distance flags are first written back as False, so the reads that follow
        ' get a Boolean. Without SaveParam only those two are cleared, and visPrPreparingH and
        ' visCtrlSes keep whatever they held before.
        If fRUP.Settings.SaveParam Then
            If fRUP.PlanParamRow.IsShowHInterImNull Then fRUP.PlanParamRow.ShowHInterIm = False
            visInterH = fRUP.PlanParamRow("ShowHInterIm")
            If fRUP.PlanParamRow.IsShowHDistImNull Then fRUP.PlanParamRow.ShowHDistIm = False
            visDistH = fRUP.PlanParamRow("ShowHDistIm")

            visPrPreparingH = fRUP.PlanParamRow("ShowHPrPreparingIm")


            visCtrlSes = fRUP.PlanParamRow("ShowCtrlInSession")
        Else
            visDistH = False
            visInterH = False
        End If

        ' A non-empty course filter list overrides the hide setting, and only listed course
        ' numbers stay visible.
        If FListC.Count > 0 Then
            vVis = FListC.Contains(vNumCourse)
        End If

        ' Course-total columns show only in course mode. The ZET one also needs a plan that uses
        ' credit units, and the ET one exists only under flagUGU.
        ColumnsColl("ZET_C" & vNumCourse.ToString).IsVisible = VisInfoOnCourses And fRUP.Settings.VisibleZETPlan And vVis And Not fRUP.IsWithoutZE
        If fRUP.flagUGU Then
            ColumnsColl("ET_C" & vNumCourse.ToString).IsVisible = VisInfoOnCourses And fRUP.Settings.VisibleETPlan And vVis
        End If

        ' A preparation-hours course column reads the visibility just assigned to the kind's own
        ' course column, so it can only show when that column does, and the two assignments must
        ' stay in this order.
        For Each col As CColumn In fModPlan.ColumnsVZColl
            ColumnsColl(col.Name & "_C" & vNumCourse.ToString).IsVisible = col.IsVisible And VisInfoOnCourses And fRUP.Settings.VisibleZETPlan And vVis
            If col.HasPrPreparing Then
                ColumnsColl(col.Name & "PrPreparing_C" & vNumCourse.ToString).IsVisible = col.IsVisible And VisInfoOnCourses And visPrPreparingH And ColumnsColl(col.Name & "_C" & vNumCourse.ToString).IsVisible
            End If
        Next



        ' Interval columns are numbered across the whole plan. With CountI=2, course 2 interval 1
        ' gives number 3, so the names become ZET3, ET3 and so on.
        For i = 1 To fModPlan.CountI
            ' If both filter lists are filled, the interval list wins because it is applied
            ' second. With no lists, the course hide setting applies, and a matching row in
            ' СкрытьПериод with Тип=1 hides that single interval.
            If FListC.Count > 0 Or FListI.Count > 0 Then
                If FListC.Count > 0 Then vVis = FListC.Contains(vNumCourse)
                If FListI.Count > 0 Then vVis = FListI.Contains((vNumCourse - 1) * fModPlan.CountI + i)
            Else
                vVis = Not (fRUP.Settings.HideCourse(vNumCourse))
                If fRUP.Settings.SaveParam And fRUP.PlanDS.СкрытьПериод.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                      " and Номер=" & ((vNumCourse - 1) * fModPlan.CountI + i) & " and Тип=" & 1).Length > 0 Then
                    vVis = False
                End If
            End If
            ' The interval ZET column depends on GetValueIsDBNull of ShowZETIm, not on
            ' VisibleZETPlan, which governs the course column.
            ColumnsColl("ZET" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = Not VisInfoOnCourses And vVis And GetValueIsDBNull(fRUP.PlanParamRow("ShowZETIm")) And Not fRUP.IsWithoutZE
            If fRUP.flagUGU Then
                ColumnsColl("ET" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = IIf(VisInfoOnCourses Or Not CBool(GetValueIsDBNull(fRUP.PlanParamRow("ShowETIm"))), False, vVis)
            End If

            For Each col As CColumn In fModPlan.ColumnsVZColl
                ' The total-hours column has its own session rule. With CountS > 0 it shows when a
                ' course has more than one interval or the plan has no credit units, and with
                ' CountS = 0 the condition is True. Example: CountS=2, CountI=1 with credit units
                ' in use hides it.
                If col.Name = "ЧасовИтого" Then
                    ColumnsColl("ЧасовИтого" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = _
                     col.IsVisible And Not VisInfoOnCourses And fRUP.Settings.VisibleHoursPlan And vVis And IIf(fRUP.CountS <> 0, fRUP.CountS > 0 And fRUP.CountI > 1 Or (fRUP.CountS > 0 And fRUP.IsWithoutZE), True)
                Else
                    ' Other kinds show in interval mode when any hour family is on. When sessions
                    ' exist and a course has only one interval, interval columns are hidden and
                    ' the session columns below carry the hours.
                    ColumnsColl(col.Name & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = _
                     col.IsVisible And (fRUP.Settings.VisibleHoursPlan Or visInterH Or visDistH Or visPrPreparingH) And Not VisInfoOnCourses And vVis And IIf(fRUP.CountS = 0, True, fRUP.CountS > 0 And fRUP.CountI > 1)
                    ' Per-week columns (ВНед) exist only for main classroom kinds. They need
                    ' VisibleHoursInWPlan and are hidden for ZaochF and asZaochF plans.
                    If col.IsAud And col.IsMain Then
                        ColumnsColl(col.Name & "ВНед" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And fRUP.Settings.VisibleHoursInWPlan And Not VisInfoOnCourses And vVis And Not fRUP.ZaochF And Not fRUP.asZaochF
                    End If
                    If col.HasInter Then
                        ColumnsColl(col.Name & "Inter" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And visInterH And Not VisInfoOnCourses And vVis And IIf(fRUP.CountS = 0, True, fRUP.CountS > 0 And fRUP.CountI > 1)
                    End If
                    If col.HasDistH Then
                        ColumnsColl(col.Name & "Dist" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And visDistH And Not VisInfoOnCourses And vVis And IIf(fRUP.CountS = 0, True, fRUP.CountS > 0 And fRUP.CountI > 1)
                    End If
                    If col.HasPrPreparing Then
                        ColumnsColl(col.Name & "PrPreparing" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And visPrPreparingH And Not VisInfoOnCourses And vVis And IIf(fRUP.CountS = 0, True, fRUP.CountS > 0 And fRUP.CountI > 1)
                    End If
                    ' Under flagUGU, main kinds also get an ET column, gated by ShowET_VZ and the
                    ' same form checks.
                    If fRUP.flagUGU And col.IsMain Then
                        ColumnsColl(col.Name & "ET" & ((vNumCourse - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And vVis And Not fRUP.ZaochF And Not fRUP.asZaochF And GetValueIsDBNull(fRUP.PlanParamRow("ShowET_VZ"))
                    End If
                End If
            Next
        Next

        ' Session columns repeat the interval logic, using CountS in the numbering and Тип=2 in
        ' СкрытьПериод. Course 2 session 1 with CountS=2 gives the suffix _S3.
        For i = 1 To fModPlan.CountS
            If FListC.Count > 0 Or FListI.Count > 0 Then
                If FListC.Count > 0 Then vVis = FListC.Contains(vNumCourse)
                If FListI.Count > 0 Then vVis = FListI.Contains((vNumCourse - 1) * fModPlan.CountS + i)
            Else
                vVis = Not (fRUP.Settings.HideCourse(vNumCourse))
                If fRUP.Settings.SaveParam And fRUP.PlanDS.СкрытьПериод.Select("КодПлана=" & fRUP.MyPlanRow.Код & _
                      " and Номер=" & ((vNumCourse - 1) * fModPlan.CountS + i) & " and Тип=" & 2).Length > 0 Then
                    vVis = False
                End If
            End If
            ' Session columns have no CountI condition. A kind shows when plan hours are on, or
            ' when it is a main classroom kind and interactive hours are on.
            ColumnsColl("ЧасовИтого_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = _
          Not VisInfoOnCourses And fRUP.Settings.VisibleHoursPlan And vVis
            For Each col As CColumn In fModPlan.ColumnsVZColl
                ColumnsColl(col.Name & "_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = col.IsVisible And (fRUP.Settings.VisibleHoursPlan Or (col.IsAud And col.IsMain And visInterH)) And Not VisInfoOnCourses And vVis
                If col.HasInter Then
                    ColumnsColl(col.Name & "Inter_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = col.IsVisible And visInterH And Not VisInfoOnCourses And vVis
                End If
                If col.HasDistH Then
                    ColumnsColl(col.Name & "Dist_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = col.IsVisible And visDistH And Not VisInfoOnCourses And vVis
                End If
                If col.HasPrPreparing Then
                    ColumnsColl(col.Name & "PrPreparing_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = col.IsVisible And visPrPreparingH And Not VisInfoOnCourses And vVis
                End If
            Next
            ' The control column follows ShowCtrlInSession, which is read only when SaveParam is
            ' set.
            ColumnsColl("Control_S" & ((vNumCourse - 1) * fModPlan.CountS + i).ToString).IsVisible = Not VisInfoOnCourses And visCtrlSes And vVis
        Next


    End Sub

    ''' <summary>
    ''' Hides collapsed type-4 objects on every grid level from 2 up by adding [ID]&lt;&gt;id terms
    ''' to that level's active filter.
    ''' </summary>
    Public Sub InitVisibleCtrlModInfo()
        Dim st, WhSt As String

        For i = 2 To fRUP.CountLevel
            st = ""
            Dim myRows As DataRow() = fModPlan.LevelColl(i).Select("TypeObject=4")
            For Each row In myRows
                If GetValueIsDBNull(row("IsCollapse")) Then
                    ' Terms are joined with and, so collapsed IDs 5 and 7 build [ID]<>5 and
                    ' [ID]<>7.
                    st = st & IIf(st = "", "", " and ") & "[ID]<>" & row("ID")
                End If
            Next


            ' An existing filter is wrapped in parentheses unless it is empty or already ends with
            ' ), then joined with and. [A]=1 plus [ID]<>5 becomes ([A]=1) and [ID]<>5. With no new
            ' terms, only the wrapped existing filter remains.
            WhSt = CType(GridColl(i), ColumnView).ActiveFilterString

            CType(GridColl(i), ColumnView).ActiveFilterString = _
                                    IIf(WhSt <> "" And Right(WhSt, 1) <> ")", "(", "") & _
                                    WhSt & IIf(WhSt <> "" And Right(WhSt, 1) <> ")", ")", "") & IIf(st <> "" And WhSt <> "", " and ", "") & st

        Next
    End Sub
    ''' <summary>
    ''' Outside course mode, every interval ZET column follows isVisibleCol, and all session ZET
    ''' columns are hidden. Course filters and hide settings are not consulted here.
    ''' </summary>
    Public Sub InitVisibleZETInfo(Optional ByVal isVisibleCol As Boolean = True)


        For i = 1 To fModPlan.CountC
            For ii = 1 To fModPlan.CountI
                ColumnsColl("ZET" & ((i - 1) * fModPlan.CountI + ii).ToString).IsVisible = Not VisInfoOnCourses And isVisibleCol And Not fRUP.IsWithoutZE
            Next
            For ii = 1 To fModPlan.CountS
                ColumnsColl("ZET_S" & ((i - 1) * fModPlan.CountS + ii).ToString).IsVisible = False
            Next
        Next
    End Sub
    ''' <summary>
    ''' Acts only under flagUGU. Interval ET columns follow isVisibleCol and are hidden in course
    ''' mode.
    ''' </summary>
    Public Sub InitVisibleETInfo(Optional ByVal isVisibleCol As Boolean = True)

        If fRUP.flagUGU Then
            For i = 1 To fModPlan.CountC
                For ii = 1 To fModPlan.CountI
                    ColumnsColl("ET" & ((i - 1) * fModPlan.CountI + ii).ToString).IsVisible = IIf(VisInfoOnCourses, False, isVisibleCol)
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Decides IsVisible for each kind of work, then pushes the result to the grid through
    ''' ChangeVisibleVZColumns.
    ''' </summary>
    Public Sub InitVisibleVZInfo()
        Dim myRows As DataRow() = fModPlan.LevelColl(1).Select("TypeObject<>" & 6 _
               & " and TypeObject<>" & 3 & " and IsNotEmpty=true")

        Dim sum As Single
        sum = Main.GetValueIsDBNull(fModPlan.LevelColl(1).Compute("Sum(HPlanItogo)", "IsNotEmpty=true and IsSelect=true"))

        ' An empty plan falls back to defaults. That means no non-empty level-1 rows other than
        ' TypeObject 3 and 6, or zero selected planned hours. Contact hours (1002) show for
        ' EduSPO_NPO, and otherwise 1002 and 1003 are hidden. Kinds without a Plan.GetVZ entry are
        ' hidden, except 1000, which then hides only when CountS is 0 and EduOO is false.
        If myRows.Length = 0 Or sum = 0 Then
            For Each col As CColumn In fModPlan.ColumnsVZColl
                If col.ID = 1002 And fRUP.EduSPO_NPO Then ' для СПО НПО - показываем контактные
                    col.IsVisible = True
                ElseIf col.ID = 1002 Or col.ID = 1003 Or _
                    (fRUP.Plan.GetVZ(col.ID) Is Nothing And (col.ID <> 1000 Or (col.ID = 1000 And fModPlan.CountS = 0 And fRUP.EduOO = False))) Then
                    col.IsVisible = False
                ElseIf fRUP.Plan.GetVZ(col.ID) Is Nothing And col.ID <> 1000 Then
                    col.IsVisible = False
                Else
                    col.IsVisible = True
                End If
            Next
        Else
            ' Otherwise 1002, 1003 and 1000 follow their parameter flags, and every other kind
            ' shows only if it has a row in ВыбранныеВидыРабот.
            Dim myRowsVZ As dsSOLBEFEN.ВыбранныеВидыРаботRow() = fRUP.PlanDS.ВыбранныеВидыРабот.Select

            For Each col As CColumn In fModPlan.ColumnsVZColl
                If col.ID = 1002 Or col.ID = 1003 Or col.ID = 1000 Then
                    Select Case col.ID
                        Case 1002 : col.IsVisible = GetValueIsDBNull(fRUP.PlanParamRow("ShowHKontactIm"))
                        Case 1003 : col.IsVisible = GetValueIsDBNull(fRUP.PlanParamRow("ShowHAudIm"))
                        Case 1000 : col.IsVisible = GetValueIsDBNull(fRUP.PlanParamRow("ShowHItogIm"))
                    End Select
                ElseIf fRUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & col.ID).Length = 0 Then
                    col.IsVisible = False
                Else
                    col.IsVisible = True
                End If
            Next
        End If

        ChangeVisibleVZColumns()
    End Sub
    ''' <summary>
    ''' ZET columns show when at least one kind is visible. Flag b is the same for every interval,
    ''' so each ZET and ZET_C column simply gets the value for the current mode.
    ''' </summary>
    Public Sub ChangeVisibleZETColumns()
        For iZ = 1 To fModPlan.CountC
            For i = 1 To fModPlan.CountI
                Dim b As Boolean = False

                For Each Col As CColumn In fModPlan.ColumnsVZColl
                    If Col.IsVisible Then
                        b = True : Exit For
                    End If

                Next
                ColumnsColl("ZET" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = b And Not VisInfoOnCourses And Not fRUP.IsWithoutZE
                ColumnsColl("ZET_C" & iZ.ToString).IsVisible = b And VisInfoOnCourses And Not fRUP.IsWithoutZE
            Next
        Next
    End Sub
    ''' <summary>
    ''' Copies each kind's IsVisible to its columns for every course, interval and session.
    ''' IsHoursInW swaps the plain hour columns for the per-week ВНед columns. Per-course hide
    ''' settings and filter lists are not applied here.
    ''' </summary>
    Public Sub ChangeVisibleVZColumns()

        For iZ = 1 To fModPlan.CountC
            For i = 1 To fModPlan.CountI
                For Each col As CColumn In fModPlan.ColumnsVZColl
                    ColumnsColl(col.Name & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And (fRUP.CountS = 0 Or (fRUP.CountS > 0 And fRUP.CountI > 1))
                    ' For EduSPO_NPO, the total kind (1000) overwrites the assignment above
                    ' without the IsHoursInW check, so it stays visible in per-week mode.
                    If col.ID = 1000 And fModPlan.RUP.EduSPO_NPO Then
                        ColumnsColl(col.Name & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And (fRUP.CountS = 0 Or (fRUP.CountS > 0 And fRUP.CountI > 1))
                    End If
                    ' The course column gets the same value again on each interval pass.
                    ColumnsColl(col.Name & "_C" & iZ.ToString).IsVisible = col.IsVisible And VisInfoOnCourses
                    If col.IsAud And col.IsMain Then
                        ColumnsColl(col.Name & "ВНед" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And IsHoursInW And Not fRUP.ZaochF And Not fRUP.asZaochF
                    End If
                    If fRUP.flagUGU And col.IsMain Then
                        ColumnsColl(col.Name & "ET" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And Not fRUP.ZaochF And Not fRUP.asZaochF And GetValueIsDBNull(fRUP.PlanParamRow("ShowET_VZ"))
                    End If
                    ' The PrPreparing, Inter and Dist columns use the module flags
                    ' VisPrPreparingHours, VisInterHours and VisDistHours, not the parameter row
                    ' read by VisibleCourseInGrid.
                    If col.HasPrPreparing Then
                        ColumnsColl(col.Name & "PrPreparing" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And VisPrPreparingHours And Not fRUP.ZaochF And Not fRUP.asZaochF

                    End If
                    If col.HasInter Then
                        ColumnsColl(col.Name & "Inter" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And VisInterHours And Not fRUP.ZaochF And Not fRUP.asZaochF
                    End If
                    If col.HasDistH Then
                        ColumnsColl(col.Name & "Dist" & ((iZ - 1) * fModPlan.CountI + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And VisDistHours And Not fRUP.ZaochF And Not fRUP.asZaochF
                    End If
                Next

            Next
            ' Session columns and Control_S depend only on the kind flag and the two mode flags.
            For i = 1 To fModPlan.CountS
                For Each col As CColumn In fModPlan.ColumnsVZColl
                    ColumnsColl(col.Name & "_S" & ((iZ - 1) * fModPlan.CountS + i).ToString).IsVisible = col.IsVisible And Not VisInfoOnCourses And Not IsHoursInW
                Next
                ColumnsColl("Control_S" & ((iZ - 1) * fModPlan.CountS + i).ToString).IsVisible = Not VisInfoOnCourses And Not IsHoursInW
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when it changed the visibility of kind 1000, which tells the caller a
    ''' refresh took place.
    ''' </summary>
    Public Function ChangeVisibleItogoColumns() As Boolean
        ChangeVisibleItogoColumns = False
        Dim myRows As dsSOLBEFEN.ПланыСтрокиRow() = fRUP.PlanDS.ПланыСтроки.Select

        ' Kind 1000 is forced on when any row counts without credit units, any cycle has
        ' Физкультура set, or the plan has sessions. It is forced off when none of these hold. If
        ' the state already matches, the result stays False.
        If (fRUP.PlanDS.ПланыСтроки.Select("СчитатьБезЗЕТ=true").Length > 0 Or fRUP.PlanDS.ПланыЦиклы.Select("Физкультура=true").Length > 0 _
              Or (fRUP.CountS > 0)) And Not fModPlan.ColumnsVZColl(1000).IsVisible Then
            fModPlan.ColumnsVZColl(1000).IsVisible = True
            ChangeVisibleItogoColumns = True
        End If

        If fRUP.PlanDS.ПланыСтроки.Select("СчитатьБезЗЕТ=true").Length = 0 And fRUP.PlanDS.ПланыЦиклы.Select("Физкультура=true").Length = 0 _
              And fRUP.CountS = 0 And fModPlan.ColumnsVZColl(1000).IsVisible Then
            fModPlan.ColumnsVZColl(1000).IsVisible = False : ChangeVisibleItogoColumns = True

        End If

        ' The 1000 columns are refreshed only after a change. Interval columns also need CountS =
        ' 0 and a course not hidden by HideCourse, so a plan with sessions turns 1000 on but keeps
        ' its interval columns hidden.
        If ChangeVisibleItogoColumns Then
            Dim cols = fModPlan.ColumnsVZColl(1000)
            For i = 1 To fModPlan.CountC
                For ii = 1 To fModPlan.CountI
                    ColumnsColl(cols.Name & ((i - 1) * fModPlan.CountI + ii).ToString).IsVisible = _
                       cols.IsVisible And Not VisInfoOnCourses And Not IsHoursInW And fRUP.CountS = 0 And Not fRUP.Settings.HideCourse(i)
                    ColumnsColl(cols.Name & "_C" & i.ToString).IsVisible = cols.IsVisible And VisInfoOnCourses
                Next
                For ii = 1 To fModPlan.CountS
                    ColumnsColl(cols.Name & "_S" & ((i - 1) * fModPlan.CountS + ii).ToString).IsVisible = _
                       cols.IsVisible And Not VisInfoOnCourses And Not IsHoursInW
                Next
            Next
        Else
            ChangeVisibleItogoColumns = False
        End If

    End Function

    Public Sub ChangeVisiblePartColumns(Optional ByVal CallChangeVisibleColumnsInGrid As Boolean = False)

        ' The part column starts hidden. It shows only outside EduSPO_NPO, when some cycle with
        ' ТипБлока=4 has plan rows. The grid is refreshed only then, and only if the caller asks;
        ' otherwise the loop stops at the first match.
        ColumnsColl("IDPart").IsVisible = False

        If Not fRUP.EduSPO_NPO Then
            Dim myRows As DataRow() = fRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & _
              4)
            For Each plCyc As dsSOLBEFEN.ПланыЦиклыRow In myRows
                If fRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & plCyc.Код).Length > 0 Then
                    ColumnsColl("IDPart").IsVisible = True
                    If Not CallChangeVisibleColumnsInGrid Then Exit For

                    ChangeVisibleColumnsInGrid("IDPart", True)
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Public Sub ChangeVisibleSubjectColumns(Optional ByVal CallChangeVisibleColumnsInGrid As Boolean = False)
        Dim cols As CColumn

        ' Hidden by default. It shows when FlagShowSubjectDisc is set and true for EduOO or
        ' EduSPO_NPO plans. A null flag leaves it hidden and skips the grid refresh even when one
        ' is requested.
        cols = ColumnsColl("Subject")


        If cols IsNot Nothing Then
            cols.IsVisible = False
            If Not fRUP.PlanParamRow.IsFlagShowSubjectDiscNull Then
                cols.IsVisible = (GetValueIsDBNull(fRUP.PlanParamRow("FlagShowSubjectDisc")) _
                    And (fRUP.EduOO Or fRUP.EduSPO_NPO))
                If CallChangeVisibleColumnsInGrid Then ChangeVisibleColumnsInGrid("Subject", True)
            End If
        End If
    End Sub

    Public Sub ChangeVisibleLevelColumns(Optional ByVal CallChangeVisibleColumnsInGrid As Boolean = False)
        Dim cols As CColumn
        ' Same rule as the subject column, using FlagShowLevelDisc.
        cols = ColumnsColl("Level")
        If cols IsNot Nothing Then
            cols.IsVisible = False
            If Not fRUP.PlanParamRow.IsFlagShowLevelDiscNull Then
                cols.IsVisible = (GetValueIsDBNull(fRUP.PlanParamRow("FlagShowLevelDisc")) _
              And (fRUP.EduOO Or fRUP.EduSPO_NPO))
                If CallChangeVisibleColumnsInGrid Then ChangeVisibleColumnsInGrid("Level", True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns False outside EduSPO_NPO. Otherwise it returns the VarMaxVar column's visibility, or
    ''' Nothing if ColumnsColl returns Nothing, because the null-conditional call short-circuits.
    ''' </summary>
    Public Function IsVarMaxVisible()
        If Not fRUP.EduSPO_NPO Then
            IsVarMaxVisible = False
        Else
            IsVarMaxVisible = ColumnsColl("VarMaxVar")?.IsVisible
        End If
    End Function
    ''' <summary>
    ''' Same as IsVarMaxVisible, for the VarAudVar column.
    ''' </summary>
    Public Function IsVarAudVisible()
        If Not fRUP.EduSPO_NPO Then
            IsVarAudVisible = False
        Else
            IsVarAudVisible = ColumnsColl("VarAudVar")?.IsVisible
        End If
    End Function
End Class
