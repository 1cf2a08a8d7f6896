' Controls which parts of the plan grids are shown: column sets, totals footers, empty and detail
' rows, and the bands pinned to the left. Most setters store a backing flag and then switch
' IsVisible on entries of ColumnsColl. The entry keys are built from a base column name plus a
' suffix and a course, interval or session number. Most setters then call
' ChangeVisibleColumnsInGrid to apply the result to the grids. The flags also feed each other:
' VisAllControls reads VisSokrColumn, and the extra-hours setters depend on the base hours columns
' already having their visibility set. Band pinning walks FMainGrid, its header and footer views,
' and the level grids 2 to CountLevel inside BeginUpdate/EndUpdate pairs.
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports UPVODLL.UpVoWinUI
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class CGDPlanModule
    ''' <summary>
    ''' Passing Update as False only records the flag in ColumnsColl; the grids keep their old
    ''' layout until ChangeVisibleColumnsInGrid runs again.
    ''' </summary>
    Public Property VisVisibleIndex(Optional Update As Boolean = True) As Boolean
        Get
            Return ColumnsColl("Index").IsVisible
        End Get
        Set(value As Boolean)
            ColumnsColl("Index").IsVisible = value
            If Update Then Call ChangeVisibleColumnsInGrid("Index", True)
        End Set
    End Property
    Public Property VisAllControls() As Boolean
        Get
            Return fFlagAllControls
        End Get
        Set(value As Boolean)
            fFlagAllControls = value
            ' Each control of the parent plan owns a pair of columns, ExtShortName and
            ' ExtShortName+"P". A non-main control shows only when all controls are requested, and
            ' its "P" column also needs VisSokrColumn. For example, a non-main control with the
            ' flag False has both columns hidden.
            Dim ctrl As CControlType
            For Each ctrl In fModPlan.ParentPlan.ControlsColl
                ColumnsColl(ctrl.ExtShortName).IsVisible = ctrl.IsMain Or fFlagAllControls
                ColumnsColl(ctrl.ExtShortName + "P").IsVisible = (ctrl.IsMain Or fFlagAllControls) And VisSokrColumn
            Next
            Call ChangeVisibleColumnsInGrid("", True)
        End Set
    End Property
    ''' <summary>
    ''' IsNotUpdate is untyped and the getter ignores it. The setter uses it to skip the grid
    ''' refresh when the caller will refresh later.
    ''' </summary>
    Public Property VisSokrColumn(Optional ByVal IsNotUpdate = False) As Boolean
        Get
            Return fFlagSokrCol
        End Get
        Set(value As Boolean)
            ' The redraw request is raised only on a real change, so it must be tested before the
            ' field is overwritten.
            If fFlagSokrCol <> value Then fRUP.needToRedrawVisibleColumn = True
            fFlagSokrCol = value
            Dim col As CColumn
            For Each col In fModPlan.ColumnsCntrColl
                ' Each counted column's "P" twin follows its base column's visibility, so base
                ' visibility must already be current.
                ColumnsColl(col.Name + "P").IsVisible = col.IsVisible And fFlagSokrCol
            Next

            ColumnsColl("ZETPereatt").IsVisible = Not PlanMod.RUP.IsWithoutZE And fFlagSokrCol

            ColumnsColl("HoursPereatt").IsVisible = fFlagSokrCol
            ' The NPO auditorium column is only touched for EduSPO_NPO plans; in other plans it
            ' keeps whatever visibility it had.
            If fRUP.EduSPO_NPO Then ColumnsColl("HoursAudNPereatt").IsVisible = fFlagSokrCol

            ColumnsColl("ZETOstIzuch").IsVisible = Not PlanMod.RUP.IsWithoutZE And fFlagSokrCol

            ColumnsColl("HoursOstIzuch").IsVisible = fFlagSokrCol
            If fRUP.EduSPO_NPO Then ColumnsColl("HoursAudNOstIzuch").IsVisible = fFlagSokrCol

            If Not IsNotUpdate Then Call ChangeVisibleColumnsInGrid()
        End Set
    End Property
    ''' <summary>
    ''' The value lives in the plan parameter row, so it persists with the plan. Without that row
    ''' the getter gives False and the setter does nothing.
    ''' </summary>
    Public Property VisInfoOnCourses() As Boolean
        Get
            If fRUP.PlanParamRow Is Nothing Then Return False
            Return GetValueIsDBNull(fRUP.PlanParamRow("FlagInfoOnCourses"))
        End Get
        Set(value As Boolean)
            If fRUP.PlanParamRow IsNot Nothing Then
                fRUP.PlanParamRow("FlagInfoOnCourses") = value
            End If
        End Set
    End Property
    Public Property VisHideItogRows As Boolean
        Get
            Return fHideItogiBlocks
        End Get
        Set(value As Boolean)
            fHideItogiBlocks = value
            ' Hiding uses the group footer mode only. On showing, group summaries are recomputed
            ' because they may be stale after being hidden.
            If fHideItogiBlocks Then
                FMainGrid.OptionsView.GroupFooterShowMode = GroupFooterShowMode.Hidden
            Else
                FMainGrid.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleIfExpanded
                MainGrid.UpdateGroupSummary()
            End If
        End Set
    End Property
    Public Property VisHideItogi As Boolean
        Get
            Return fHideItogi
        End Get
        Set(value As Boolean)
            fHideItogi = value
            FMainGridFooter.OptionsView.ShowFooter = Not fHideItogi

            ' The custom summary handler is attached only while totals are shown, so no custom
            ' totals are computed for a hidden footer. Each False assignment adds another handler.
            If fHideItogi Then
                RemoveHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
            Else
                AddHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
            End If

            ' The splitter is moved so the footer pane keeps only as much height as its rows need:
            ' 19 when totals are hidden, 45 with course info, otherwise a height that depends on
            ' plan type.
            If fHideItogi Then
                TabPlan.SplitContainer2.SplitterDistance = TabPlan.SplitContainer2.Height - 19
            Else
                If VisInfoOnCourses Then
                    TabPlan.SplitContainer2.SplitterDistance = TabPlan.SplitContainer2.Height - 45
                Else
                    ' Worked case: for a plan that is not EduSPO_NPO, is EduDPO and IsWithoutZE,
                    ' and is not EduSPO3pp, the distance is Height - 95. An EduSPO_NPO plan that
                    ' is also EduSPO3pp gets Height - 160 - 45 = Height - 205.
                    TabPlan.SplitContainer2.SplitterDistance = TabPlan.SplitContainer2.Height - IIf(fRUP.EduSPO_NPO, 160, IIf(fRUP.EduDPO AndAlso fRUP.IsWithoutZE, 95, 114)) - IIf(fRUP.EduSPO3pp, 45, 0)
                End If
            End If
        End Set
    End Property
    Public Property VisEmptyRows As Boolean
        Get
            Return fFlagEmptyRowsVis
        End Get
        Set(value As Boolean)
            Dim Grid As GridView
            fFlagEmptyRowsVis = value

            ' The filter change on every grid is batched inside one data update of the main grid.
            MainGrid.BeginDataUpdate()
            For Each Grid In GridColl
                If fFlagEmptyRowsVis Then
                    ' The IsNotEmpty condition is removed in the form added below and in its
                    ' bracketed form, each with and without a leading AND. The parentheses added
                    ' below stay, so filter "A" becomes "(A) AND IsNotEmpty=true" and then "(A) ".
                    Grid.ActiveFilterString = Grid.ActiveFilterString.Replace("AND IsNotEmpty=true", "").Replace("And [IsNotEmpty] = True", "").Replace("IsNotEmpty=true", "").Replace("[IsNotEmpty] = True", "")
                Else
                    ' An existing filter is wrapped in parentheses so its own ORs cannot absorb
                    ' the added condition. An empty filter becomes just "IsNotEmpty=true".
                    Grid.ActiveFilterString = IIf(Grid.ActiveFilterString <> "", "(" & Grid.ActiveFilterString & ") AND ", "") & "IsNotEmpty=true"
                End If
            Next
            MainGrid.EndDataUpdate()
        End Set
    End Property
    Public Property VisInterHours As Boolean
        Get
            Return visInterH
        End Get
        Set(value As Boolean)
            visInterH = value
            Dim col As CColumn
            Dim i As Integer, j As Integer
            ' Showing any kind of extra hours clears VisibleHoursPlan in the settings; hiding them
            ' sets it.
            fRUP.Settings.VisibleHoursPlan = Not value
            ' Interval columns are numbered across courses as (i - 1) * CountI + j; with CountI =
            ' 2, course 2 interval 1 maps to "Inter3". An extra column shows only if its kind is
            ' visible, the flag is set, and the matching hours column (here col.Name & "3") is
            ' visible. Interval columns are handled only when the plan has no sessions; session
            ' columns use the "_S" suffix and CountS in the same way. Column ID 1003 is always
            ' skipped.
            For i = 1 To fModPlan.CountC
                If fRUP.CountS = 0 Then
                    For j = 1 To fModPlan.CountI
                        For Each col In fModPlan.ColumnsVZColl
                            If col.ID <> 1003 Then
                                If col.HasInter Then ColumnsColl(col.Name & "Inter" & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible
                            End If
                        Next
                    Next
                End If
                For j = 1 To fModPlan.CountS
                    For Each col In fModPlan.ColumnsVZColl
                        If col.ID <> 1003 AndAlso col.HasInter Then
                            ColumnsColl(col.Name & "Inter_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & "_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible
                        End If
                    Next
                Next
            Next
            Call ChangeVisibleColumnsInGrid("", True)
        End Set
    End Property
    ''' <summary>
    ''' Same walk as VisInterHours, applied to the "Dist" columns of kinds with HasDistH.
    ''' </summary>
    Public Property VisDistHours As Boolean
        Get
            Return visDistH
        End Get
        Set(value As Boolean)
            visDistH = value
            Dim col As CColumn
            Dim i As Integer, j As Integer
            fRUP.Settings.VisibleHoursPlan = Not value
            For i = 1 To fModPlan.CountC
                If fRUP.CountS = 0 Then
                    For j = 1 To fModPlan.CountI
                        For Each col In fModPlan.ColumnsVZColl
                            If col.ID <> 1003 Then
                                If col.HasDistH Then ColumnsColl(col.Name & "Dist" & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible
                            End If
                        Next
                    Next
                End If
                For j = 1 To fModPlan.CountS
                    For Each col In fModPlan.ColumnsVZColl
                        If col.ID <> 1003 AndAlso col.HasDistH Then
                            ColumnsColl(col.Name & "Dist_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & "_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible
                        End If
                    Next
                Next
            Next
            Call ChangeVisibleColumnsInGrid("", True)
        End Set
    End Property
    Public Property VisPrPreparingHours As Boolean
        Get
            Return visPrPreparingH
        End Get
        Set(value As Boolean)
            visPrPreparingH = value
            Dim col As CColumn
            Dim i As Integer, j As Integer
            fRUP.Settings.VisibleHoursPlan = Not value
            For i = 1 To fModPlan.CountC
                ' With a course filter, only per-course "_C" columns are switched, numbered by
                ' course alone. Interval and session columns are left unchanged in that case.
                If IsFilterCourse Then
                    For Each col In fModPlan.ColumnsVZColl
                        If col.ID <> 1003 Then
                            If col.HasPrPreparing Then ColumnsColl(col.Name & "PrPreparing_C" & i.ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & "_C" & i.ToString).IsVisible
                        End If
                    Next
                Else
                    If fRUP.CountS = 0 Then
                        For j = 1 To fModPlan.CountI
                            For Each col In fModPlan.ColumnsVZColl
                                If col.ID <> 1003 Then
                                    If col.HasPrPreparing Then ColumnsColl(col.Name & "PrPreparing" & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & ((i - 1) * fModPlan.CountI + j).ToString).IsVisible
                                End If
                            Next
                        Next
                    End If
                    For j = 1 To fModPlan.CountS
                        For Each col In fModPlan.ColumnsVZColl
                            If col.ID <> 1003 AndAlso col.HasPrPreparing Then
                                ColumnsColl(col.Name & "PrPreparing_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible = col.IsVisible And value And ColumnsColl(col.Name & "_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible
                            End If
                        Next
                    Next
                End If
            Next
            Call ChangeVisibleColumnsInGrid("", True)
        End Set
    End Property
    ''' <summary>
    ''' The three write-only setters below only store the flag. They change no columns and do not
    ''' touch settings or grids, so they fit restoring state before the columns exist.
    ''' </summary>
    Public WriteOnly Property InterHours As Boolean
        Set(value As Boolean)
            visInterH = value
        End Set
    End Property
    Public WriteOnly Property DistHours As Boolean
        Set(value As Boolean)
            visDistH = value
        End Set
    End Property
    Public WriteOnly Property PrPreparingHours As Boolean
        Set(value As Boolean)
            visPrPreparingH = value
        End Set
    End Property
    Public ReadOnly Property IsDiffHinZET As Boolean
        Get
            If fRUP.PlanParamRow Is Nothing Then
                Return False
            Else
                Return GetValueIsDBNull(fRUP.PlanParamRow("IsDifferentHinZET"))
            End If
        End Get
    End Property
    ''' <summary>
    ''' A number counts as visible if its ZET column or any hour-kind column with that number is
    ''' visible.
    ''' </summary>
    Public ReadOnly Property VisVisibleImestr(ByVal vNumImestr As Integer) As Boolean
        Get
            Dim result = False
            If ColumnsColl("ZET" & vNumImestr).IsVisible Then
                result = True
            Else
                For Each col As CColumn In fModPlan.ColumnsVZColl
                    If ColumnsColl(col.Name & vNumImestr).IsVisible Then
                        result = True
                        Exit For
                    End If
                Next
            End If
            Return result
        End Get
    End Property
    ''' <summary>
    ''' With course info, the "_C" columns for the course are checked. Otherwise every interval of
    ''' the course is checked: with CountI = 2, course 3 checks numbers 5 and 6. The first visible
    ''' column found returns True.
    ''' </summary>
    Public ReadOnly Property VisVisibleCourse(ByVal vNumCourse As Integer) As Boolean
        Get
            Dim result = False
            If VisInfoOnCourses Then
                If ColumnsColl("ZET_C" & vNumCourse).IsVisible Then
                    result = True
                    Return result
                Else
                    For Each col As CColumn In fModPlan.ColumnsVZColl
                        If ColumnsColl(col.Name & "_C" & vNumCourse).IsVisible Then
                            result = True
                            Return result
                        End If
                    Next
                End If
            Else
                For i As Integer = 1 To fRUP.CountI
                    If ColumnsColl("ZET" & (vNumCourse - 1) * fRUP.CountI + i).IsVisible Then
                        result = True
                        Return result
                    Else
                        For Each col As CColumn In fModPlan.ColumnsVZColl
                            If ColumnsColl(col.Name & (vNumCourse - 1) * fRUP.CountI + i).IsVisible Then
                                result = True
                                Return result
                            End If
                        Next
                    End If
                Next
            End If
            Return result
        End Get
    End Property
    Public ReadOnly Property VisVisibleSession(ByVal vNumSes As Integer) As Boolean
        Get
            Dim result = False
            ' Before any columns are built, the answer is False; this avoids looking up missing
            ' keys.
            If ColumnsColl.Count = 0 Then Return result
            ' A session is visible if any hour kind shows its base, Inter, Dist or PrPreparing
            ' column for that session, or if its control column is visible.
            For Each col As CColumn In fModPlan.ColumnsVZColl
                If ColumnsColl(col.Name & "_S" & vNumSes).IsVisible Then
                    result = True
                    Exit For
                ElseIf Not result AndAlso ((col.HasInter AndAlso ColumnsColl(col.Name & "Inter_S" & vNumSes).IsVisible OrElse col.HasDistH AndAlso ColumnsColl(col.Name & "Dist_S" & vNumSes).IsVisible) OrElse (col.HasPrPreparing AndAlso ColumnsColl(col.Name & "PrPreparing_S" & vNumSes).IsVisible)) Then
                    result = True
                    Exit For
                End If
            Next
            If ColumnsColl("Control_S" & vNumSes).IsVisible Then result = True
            Return result
        End Get
    End Property
    Public WriteOnly Property CtrlSession As Boolean
        Set(value As Boolean)
            visCtrlSes = value
        End Set
    End Property
    Public Property VisCtrlSession As Boolean
        Get
            Return visCtrlSes
        End Get
        Set(value As Boolean)
            visCtrlSes = value
            fRUP.Settings.VisibleHoursPlan = Not value
            ' Session control columns exist only when the plan has sessions. Their numbering
            ' matches the session hour columns.
            If fModPlan.CountS > 0 Then
                For i As Integer = 1 To fModPlan.CountC
                    For j As Integer = 1 To fModPlan.CountS
                        ' The new state is applied to every session control column, so this can
                        ' both hide and show them.
                        ColumnsColl("Control_S" & ((i - 1) * fModPlan.CountS + j).ToString).IsVisible = value
                    Next
                Next
            End If
            Call ChangeVisibleColumnsInGrid("", True)
        End Set
    End Property
    Public Property VisDetailRows As Boolean
        Get
            Return fFlagDetailRowsVis
        End Get
        Set(value As Boolean)
            Dim Grid As GridView
            fFlagDetailRowsVis = value
            ' Every grid is frozen for the change. The returned info must be handed back to
            ' AllGridEndUpdates so the same grids are resumed.
            Dim info = AllGridBeginUpdates()
            If fFlagDetailRowsVis Then
                ' Expansion starts from the main grid, while collapsing works on every grid in
                ' GridColl.
                Call ExpandVisibleRows(FMainGrid)
            Else
                For Each Grid In GridColl
                    Grid.CollapseAllDetails()
                Next
            End If
            AllGridEndUpdates(info, False)
            ' The pending expand request is cleared because the rows now reflect this setting.
            fRUP.needToExpendRows = False
        End Set
    End Property
    ''' <summary>
    ''' A non-empty NameFixedBand from the plan parameters is reapplied as the pinned band. With an
    ''' empty name or no row, the current pinning stays.
    ''' </summary>
    Public Sub UpdateFixedColumns()
        If Not fRUP.PlanParamRow Is Nothing Then
            If GetStrValueIsDBNull(fRUP.PlanParamRow("NameFixedBand")) <> "" Then
                FixedCol = fRUP.PlanParamRow.NameFixedBand
                FixedColumns(FixedCol)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Item is a band key of FMainGrid. Bands 1 up to it are pinned left, and bands after it up to
    ''' the one before "grCourseBand1" are unpinned. For example, with item at index 3 and
    ''' grCourseBand1 at 7, bands 1 to 3 are pinned and bands 6, 5 and 4 are released. Band 0 is
    ''' never changed. Header and footer views get the same band states so their columns stay
    ''' aligned with the main grid.
    ''' </summary>
    Public Sub FixedColumns(ByVal item)
        If item Is Nothing Then Exit Sub

        For i As Integer = 2 To fRUP.CountLevel
            GridColl(i).BeginUpdate()
        Next
        For i As Integer = 1 To FMainGrid.Bands(item).Index
            FMainGrid.Bands(i).Fixed = FixedStyle.Left
            FMainGridHeader.Bands(i).Fixed = FixedStyle.Left
            FMainGridFooter.Bands(i).Fixed = FixedStyle.Left
            Call ChangeFixedBandColumns(FMainGrid.Bands(i), FixedStyle.Left)
        Next
        For i As Integer = FMainGrid.Bands("grCourseBand1").Index - 1 To FMainGrid.Bands(item).Index + 1 Step -1
            Call ChangeFixedBandColumns(FMainGrid.Bands(i), FixedStyle.None)
            FMainGrid.Bands(i).Fixed = FixedStyle.None
            FMainGridHeader.Bands(i).Fixed = FixedStyle.None
            FMainGridFooter.Bands(i).Fixed = FixedStyle.None
        Next
        For i As Integer = 2 To fRUP.CountLevel
            GridColl(i).EndUpdate()
        Next
        FixedCol = item
    End Sub
    ''' <summary>
    ''' Propagates a band's pin state to the matching columns, by FieldName, in the level grids 2 to
    ''' CountLevel. It then recurses into child bands, setting each child's own Fixed after its
    ''' subtree is done. Unpinning walks columns and children from last to first, while pinning
    ''' walks them forward.
    ''' </summary>
    Private Sub ChangeFixedBandColumns(ByVal vParentBand As GridBand, ByVal style As FixedStyle)

        If style = FixedStyle.None Then
            For j As Integer = vParentBand.Columns.Count - 1 To 0 Step -1
                For i As Integer = 2 To fRUP.CountLevel
                    GridColl(i).Columns(vParentBand.Columns(j).FieldName).Fixed = style
                Next
            Next
            For j As Integer = vParentBand.Children.Count - 1 To 0 Step -1
                Call ChangeFixedBandColumns(vParentBand.Children(j), style)
                vParentBand.Children(j).Fixed = style
            Next
        Else
            Dim col As GridColumn
            For Each col In vParentBand.Columns
                For i As Integer = 2 To fRUP.CountLevel
                    GridColl(i).Columns(col.FieldName).Fixed = style
                Next
            Next
            Dim itm As GridBand
            For Each itm In vParentBand.Children
                Call ChangeFixedBandColumns(itm, style)
                itm.Fixed = style
            Next
        End If

    End Sub
    ''' <summary>
    ''' With no grid given, every grid in GridColl is re-read; otherwise only the given one.
    ''' </summary>
    Public Sub RefreshGrid(Optional ByVal vGrid As GridView = Nothing)
        If vGrid Is Nothing Then
            Dim Grid As GridView
            For Each Grid In GridColl
                Grid.RefreshData()
            Next
        Else
            vGrid.RefreshData()
        End If
    End Sub
    ''' <summary>
    ''' With no grid given, every grid in GridColl recalculates its layout; otherwise only the given
    ''' one.
    ''' </summary>
    Public Sub LayoutChangedGrid(Optional ByVal vGrid As GridView = Nothing)
        If vGrid Is Nothing Then
            Dim Grid As GridView
            For Each Grid In GridColl
                Grid.LayoutChanged()
            Next
        Else
            vGrid.LayoutChanged()
        End If
    End Sub
End Class
