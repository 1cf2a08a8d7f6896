' Sets up the footer summaries of the plan's banded grid and exposes helpers for finding visible
' columns, rebuilding the layout and binding data. ItogSummary first clears every column's
' summaries, then adds Custom summary items tagged with strings that mostly repeat the column's
' field name. It adds them for the totals columns, for each course-and-interval column and for
' each course total, and ItogSummaryOfSession adds per-semester items when asZaochF is set.
' Because the items are Custom, their values come from the grid's custom-summary calculation,
' which tells them apart by tag. InitDataGrid binds the main grid to a view of the plan DataSet
' and chains detail levels through PopulateDetailTree.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid


Partial Public Class CGDPlanModule


    ''' <summary>
    ''' Clearing every column's summaries first means calling this again after the layout changes
    ''' rebuilds the footer rather than piling up duplicates. Every column named below is looked up
    ''' by field name, so it must exist in the view under the current plan flags.
    ''' </summary>
    Public Sub ItogSummary(ByRef vGrid As BandedGridView)
        Dim gv = vGrid

        For Each gc As GridColumn In vGrid.Columns
            gc.Summary.Clear()
        Next

        gv.Columns("ZETExp").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETExp")
        gv.Columns("ZETFact").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETFact")
        If fRUP.flagUGU Then gv.Columns("ETFact").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ETFact")
        gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursItogo")

        ' Several summary items on one column show as several footer cells under it, one per tag.
        ' The showCtrlFooter flag picks which extra rows appear.
        If Not Me.VisInfoOnCourses AndAlso fRUP.EduSPO_NPO Then
            If Not showCtrlFooter Then
                gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrYItogo")
                gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrOItogo")
                gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrDItogo")
            End If
            If fRUP.EduSPO3pp Then
                gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PAttItogo")
                gv.Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "SPO3ppSumItogo")
            End If
        End If

        gv.Columns("HPlanItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanItogo")
        gv.Columns("HPlanAud").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanAud")
        gv.Columns("HPlanAudN").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanAudN")
        gv.Columns("HPlanSRS").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanSRS")
        gv.Columns("HPlanEx").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanEx")
        gv.Columns("HPlanInter").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanInter")
        gv.Columns("HPlanDist").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanDist")
        gv.Columns("HPlanPrPreparing").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlanPrPreparing")

        gv.Columns("ZETPereatt").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETPereatt")
        gv.Columns("HoursPereatt").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursPereatt")
        If fRUP.EduSPO_NPO Then gv.Columns("HoursAudNPereatt").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursAudNPereatt")

        gv.Columns("ZETOstIzuch").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETOstIzuch")
        gv.Columns("HoursOstIzuch").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursOstIzuch")
        If fRUP.EduSPO_NPO Then gv.Columns("HoursAudNOstIzuch").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursAudNOstIzuch")

        ' Only main columns get a plan-total summary. The two column IDs tested here are left out.
        For Each localColumn As CColumn In fModPlan.ColumnsVZColl
            If localColumn.IsMain AndAlso Not (localColumn.ID = 108 OrElse localColumn.ID = 107) Then
                gv.Columns("HPlan" & localColumn.Name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HPlan" & localColumn.Name)
            End If
        Next

        ' When the plan has no credit units, the per-interval columns use the hours-total prefix
        ' instead of "ZET". The tags below reuse the same prefix.
        Dim strZET As String = If(fRUP.IsWithoutZE, "ЧасовИтого", "ZET")

        Dim CountC As Integer = fRUP.CountC
        Dim i, j As Integer

        ' The columns are numbered by course i and interval j as (i-1)*CountI+j. With CountI = 2,
        ' course 2 interval 1 gives index 3 and course 2 interval 2 gives 4.
        For i = 1 To CountC

            For j = 1 To fModPlan.CountI
                ' The column name takes its index from fModPlan.CountI, while each summary tag
                ' takes it from fRUP.CountI.
                Dim name As String = strZET & CStr((i - 1) * fModPlan.CountI + j)

                gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, strZET & CStr((i - 1) * fRUP.CountI + j))


                If Not Me.VisInfoOnCourses AndAlso fRUP.EduSPO_NPO Then

                    If Not showCtrlFooter Then
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrY" & CStr((i - 1) * fRUP.CountI + j))
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrO" & CStr((i - 1) * fRUP.CountI + j))
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrD" & CStr((i - 1) * fRUP.CountI + j))
                    Else
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlEx" & CStr((i - 1) * fRUP.CountI + j))
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlZ" & CStr((i - 1) * fRUP.CountI + j))
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlZo" & CStr((i - 1) * fRUP.CountI + j))
                    End If

                    If fRUP.EduSPO3pp Then
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PAtt" & CStr((i - 1) * fRUP.CountI + j))
                        gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "SPO3ppSum" & CStr((i - 1) * fRUP.CountI + j))
                    End If

                End If
                gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HinW" & CStr((i - 1) * fRUP.CountI + j))

                ' The auditorium summary is skipped entirely when asZaochF is set. When ZaochF is
                ' set and CountI > 0, it is added only for the first interval of each course (j =
                ' 1); for example, j = 2 gets none.
                If Not fRUP.asZaochF AndAlso Not (fRUP.ZaochF AndAlso fRUP.CountI > 0 AndAlso j > 1) Then gv.Columns(name).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "Aud" & CStr((i - 1) * fRUP.CountI + j))

                If fRUP.flagUGU Then gv.Columns("ET" & CStr((i - 1) * fModPlan.CountI + j)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ET" & CStr((i - 1) * fRUP.CountI + j))

                For Each localColumn As CColumn In fModPlan.ColumnsVZColl

                    ' The ZET/hours prefix column already received its summary above, so it is
                    ' skipped here to avoid a second item with the same tag.
                    If localColumn.Name <> strZET Then
                        Dim name2 As String = localColumn.Name & CStr((i - 1) * fModPlan.CountI + j)

                        gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, localColumn.Name & CStr((i - 1) * fRUP.CountI + j))

                        If fRUP.flagUGU AndAlso Not fRUP.asZaochF AndAlso localColumn.IsMain Then gv.Columns(localColumn.Name & "ET" & CStr((i - 1) * fModPlan.CountI + j)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, localColumn.Name & "ET" & CStr((i - 1) * fRUP.CountI + j))

                        ' The "Empty"-suffixed rows and HinEx are added only when the plan has no
                        ' semesters (CountS = 0), and then only under the column with ID 108.
                        ' Unlike the other tags, HinEx takes its index from fModPlan.CountI.
                        If fRUP.CountS = 0 And (localColumn.ID = 108) Then
                            If fRUP.EduSPO_NPO Then

                                If Not showCtrlFooter Then
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrYEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrOEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PrDEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                Else
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlExEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlZEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "FooCtrlZoEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                End If

                                If fRUP.EduSPO3pp Then
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "PAttEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                    gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "SPO3ppSumEmpty" & CStr((i - 1) * fRUP.CountI + j))
                                End If

                            End If
                            gv.Columns(name2).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HinEx" & CStr((i - 1) * fModPlan.CountI + j))
                        End If
                    End If

                Next
            Next

            ' In asZaochF mode the auditorium summary skipped in the interval loop is placed once
            ' per course, on that course's first interval column.
            If fRUP.asZaochF Then gv.Columns(strZET & CStr((i - 1) * fModPlan.CountI + 1)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "Aud" & CStr((i - 1) * fRUP.CountI + 1))
            If fRUP.CountS = 0 AndAlso Not fRUP.IsWithoutZE Then gv.Columns(strZET & CStr((i - 1) * fModPlan.CountI + 1)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZET_" & CStr((i - 1) * fRUP.CountI + 1))

            ' Each course-total column is tagged "ZET_C" plus the course number, even when strZET
            ' is the hours prefix.
            gv.Columns(strZET & "_C" & i.ToString()).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZET_C" & i.ToString())

            If fRUP.flagUGU Then gv.Columns("ET_C" & i.ToString()).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ET_C" & i.ToString())

            For Each localColumn As CColumn In fModPlan.ColumnsVZColl

                If localColumn.Name <> strZET Then
                    gv.Columns(localColumn.Name & "_C" & i.ToString()).Summary.Add(DevExpress.Data.SummaryItemType.Custom, localColumn.Name & "_C" & i.ToString())
                End If
            Next

        Next

        ' Semester summaries exist only in this mode, so their columns are touched only here.
        If fRUP.asZaochF Then ItogSummaryOfSession(vGrid)

        If fRUP.EduSPO_NPO Then

            gv.Columns("VarMaxBase").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "VarMaxBase")
            ' DisplayFormat is set through the column's SummaryItem right after the single Add, so
            ' it formats that summary as a percentage.
            gv.Columns("VarMaxBase").SummaryItem.DisplayFormat = "{0}%"

            gv.Columns("VarMaxVar").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "VarMaxVar")
            gv.Columns("VarMaxVar").SummaryItem.DisplayFormat = "{0}%"

            gv.Columns("VarAudBase").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "VarAudBase")
            gv.Columns("VarAudBase").SummaryItem.DisplayFormat = "{0}%"

            gv.Columns("VarAudVar").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "VarAudVar")
            gv.Columns("VarAudVar").SummaryItem.DisplayFormat = "{0}%"

        End If

        ' This only clears the local alias; the caller's vGrid is left as it was.
        gv = Nothing
    End Sub

    ''' <summary>
    ''' The clearing pass loops semesters up to fRUP.CountS, and the adding pass loops up to
    ''' fModPlan.CountS. Column names are indexed as (i-1)*fModPlan.CountS+j; with 2 semesters per
    ''' course, course 3 semester 1 is index 5.
    ''' </summary>
    Public Sub ItogSummaryOfSession(ByRef vGrid As BandedGridView, Optional vIsChangeView As Boolean = False)

        Dim CountC As Integer = fRUP.CountC
        Dim CountS As Integer = fRUP.CountS
        Dim SemestrsToCourse As Integer = fModPlan.CountS
        Dim i, j As Integer

        For i = 1 To CountC
            For j = 1 To CountS
                vGrid.Columns("ЧасовИтого_S" & CStr((i - 1) * fModPlan.CountS + j)).Summary.Clear()
                For Each localColumn As CColumn In fModPlan.ColumnsVZColl
                    vGrid.Columns(localColumn.Name & "_S" & CStr((i - 1) * fModPlan.CountS + j)).Summary.Clear()
                Next
            Next
        Next

        For i = 1 To CountC
            For j = 1 To SemestrsToCourse

                For Each localColumn As CColumn In fModPlan.ColumnsVZColl
                    vGrid.Columns(localColumn.Name & "_S" & CStr((i - 1) * fModPlan.CountS + j)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, localColumn.Name & "_S" & CStr((i - 1) * fRUP.CountS + j))
                Next
                ' The per-semester hours-total column carries the "Rezerv_S" tag, not a tag
                ' matching its own name.
                vGrid.Columns("ЧасовИтого_S" & CStr((i - 1) * fModPlan.CountS + j)).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "Rezerv_S" & CStr((i - 1) * fModPlan.CountS + j))
            Next
        Next

    End Sub


    ''' <summary>
    ''' Drops the module's references to the plan objects and grids. Members that read them, such as
    ''' the visibility properties or ItogSummary, cannot run afterwards.
    ''' </summary>
    Public Sub Dispose()
        fModPlan = Nothing
        PDes = Nothing
        fRUP = Nothing

        FMainGrid = Nothing
        FGridChild1 = Nothing
        FGridChild2 = Nothing
        FGridChild3 = Nothing
        fGridHoursDisc = Nothing
    End Sub

    ''' <summary>
    ''' Returns the field name of the first visible column of "gridHoursBand", in the band's
    ''' collection order, or an empty string when none is visible.
    ''' </summary>
    Public ReadOnly Property FirstItogHoursColVisible As String
        Get
            For Each gc As GridColumn In FMainGrid.Bands("gridHoursBand").Columns
                If gc.Visible Then
                    Return gc.FieldName
                End If
            Next
            Return ""

        End Get
    End Property

    ''' <summary>
    ''' Every visible column overwrites the result, so the last visible one in collection order
    ''' wins; the result is an empty string if none is visible.
    ''' </summary>
    Public ReadOnly Property LastItogHoursColVisible As String
        Get
            Dim AllfieldName As String = ""
            For Each gc As GridColumn In FMainGrid.Bands("gridHoursBand").Columns
                If gc.Visible Then
                    AllfieldName = gc.FieldName
                End If
            Next
            Return AllfieldName

        End Get
    End Property

    ''' <summary>
    ''' Returns the literal prefix "ZET" when either the first interval or the first course-total
    ''' credit column is visible, unless flagOnlyHours is set. Otherwise it returns the name of the
    ''' first visible column in ColumnsVZColl, or an empty string.
    ''' </summary>
    Public ReadOnly Property FirstZETorHoursColVisible(Optional ByVal flagOnlyHours As Boolean = False) As String
        Get
            ' And and Or do not short-circuit, so both ZET1 and ZET_C1 are looked up even when
            ' flagOnlyHours is True.
            If Not (flagOnlyHours) And (FMainGrid.Columns("ZET1").Visible Or FMainGrid.Columns("ZET_C1").Visible) Then Return "ZET"

            For Each localColumn As CColumn In fModPlan.ColumnsVZColl
                If localColumn.IsVisible Then Return localColumn.Name
            Next

            Return ""
        End Get
    End Property

    ''' <summary>
    ''' This is the same search as the fallback in FirstZETorHoursColVisible, without the ZET check.
    ''' </summary>
    Public ReadOnly Property FirstHoursSesColVisible() As String
        Get
            For Each localColumn As CColumn In fModPlan.ColumnsVZColl
                If localColumn.IsVisible Then Return localColumn.Name
            Next

            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Each control type's ExtShortName doubles as a column field name in "grControlBand", so every
    ''' control type in the parent plan must have a matching column there.
    ''' </summary>
    Public ReadOnly Property FirstControlColVisible() As String
        Get
            For Each localControlType As CControlType In fModPlan.ParentPlan.ControlsColl
                If FMainGrid.Bands("grControlBand").Columns(localControlType.ExtShortName).Visible Then Return localControlType.ExtShortName
            Next
            Return ""
        End Get
    End Property

    Public Sub Rebuild()

        ' IsVZChange is True only while the designer runs and the fixed columns are reapplied.
        IsVZChange = True

        RunDesigner()
        ' The fixed columns are applied after RunDesigner, so they take effect on the rebuilt
        ' layout.
        FixedColumns(FixedCol)

        IsVZChange = False

    End Sub

    Public Sub InitDataGrid()
        ' fModPlan(1) is passed to CreateDataView, so it must be a table of myPlanDS.
        Dim dataView As DataView = New DataViewManager(fRUP.myPlanDS).CreateDataView(fModPlan(1))
        ' Setting DataSource to Nothing before the new view forces the grid to rebind even if an
        ' equal source was set before.
        FMainGrid.GridControl.DataSource = Nothing
        FMainGrid.GridControl.DataSource = dataView

        ' Each level node's name must match a relation name in the DataSet so the detail grid can
        ' find its child rows.
        Dim lv1 As DevExpress.XtraGrid.GridLevelNode = Me.MainGrid.GridControl.LevelTree.Nodes.Add("Children_1", GridColl(2))

        ' Each pass nests the next grid under the node just created. With CountLevel = 4, the
        ' chain is Children_1 to GridColl(2), Children_2 to GridColl(3) and Children_3 to
        ' GridColl(4). With CountLevel of 2 or less, only the first level exists.
        For i As Integer = 2 To fRUP.CountLevel - 1
            lv1 = PopulateDetailTree(GridColl(i + 1), lv1, "Children_" & i.ToString())
        Next

        ' ForceInitialize makes the grid apply the new source and level tree at once instead of on
        ' first display.
        FMainGrid.GridControl.ForceInitialize()

    End Sub

    ''' <summary>
    ''' Returns the new child node so the caller can hang the next level under it.
    ''' </summary>
    Private Function PopulateDetailTree(ByRef grid As GridView, ByVal node As DevExpress.XtraGrid.GridLevelNode, ByVal RelaitionName As String) As DevExpress.XtraGrid.GridLevelNode
        Return node.Nodes.Add(RelaitionName, grid)

    End Function

End Class
