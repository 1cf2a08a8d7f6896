' Decides which columns of the curriculum plan grids are shown and applies that choice to the
' DevExpress views. Visibility is first stored as IsVisible on CColumn entries: in ColumnsColl,
' and in the plan module's control (ColumnsCntrColl) and hours-status (ColumnsVZColl) collections.
' It comes from plan parameter flags, the hidden work-type table, hour sums and the plan's
' education type. ChangeVisibleColumnsInGrid then copies these flags into every view of GridColl
' and into the header and footer banded views. ChangeVisibleBand hides any band left with no
' visible column or child band, so flags must be set before the grid methods run.
Imports SOLBEFEN
Imports SOLBEFEN.MainDB

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.Utils

Partial Public Class CGDPlanModule

#Region "Ширины столбцов в таблицах учебного плана"

#End Region

#Region "Видимость и ширина столбцов"
    ''' <summary>
    ''' Does nothing unless the plan is EduSPO_NPO. In that case the VarMax pair is always shown,
    ''' and the VarAud pair is shown only for EduSPO3p or EduSPO3pp plans.
    ''' </summary>
    Private Sub ChangeVisibleVarSPOColumns()
        If fRUP.EduSPO_NPO Then
            ColumnsColl("VarMaxBase").IsVisible = fRUP.EduSPO_NPO
            ColumnsColl("VarMaxVar").IsVisible = fRUP.EduSPO_NPO
            ColumnsColl("VarAudBase").IsVisible = fRUP.EduSPO3p Or fRUP.EduSPO3pp
            ColumnsColl("VarAudVar").IsVisible = fRUP.EduSPO3p Or fRUP.EduSPO3pp
        End If
    End Sub
    ''' <summary>
    ''' Shows the interactive and distance total columns only when the plan actually holds hours of
    ''' those types, and only when parameter saving is off.
    ''' </summary>
    Public Sub ChangeVisibleInterElectItogColumns()
        Dim fSaveParam As Boolean = False
        ' A failure while reading the settings is swallowed and leaves fSaveParam False, so the
        ' hour-based visibility below is then applied.
        Try
            fSaveParam = fRUP.Settings.SaveParam
        Catch expErr As Exception
        End Try
        If Not fSaveParam Then
            ' DataTable.Compute returns DBNull when no row matches the filter, so the sum goes
            ' through GetValueIsDBNull before it is compared with zero.
            ColumnsColl("HPlanInter").IsVisible = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & HoursTypes.ИнтеракПрактика)) > 0
            ColumnsColl("HPlanDist").IsVisible = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & HoursTypes.ДистанционнаяРабота)) > 0
        End If
    End Sub
    ''' <summary>
    ''' Функция устанавливает видимость столбцов таблицы для показа информации (не Контроля)
    ''' </summary>
    ''' <param name="PlanParamRow"></param>
    ''' <remarks></remarks>
    Public Sub InitVisibleInfo(ByVal PlanParamRow As dsSOLBEFEN.ПараметрыПланаRow)

        ' Each Show flag of the parameter row is passed through GetValueIsDBNull, so a null
        ' database field does not reach IsVisible directly.
        ColumnsColl("Index").IsVisible = GetValueIsDBNull(PlanParamRow("ShowIndex"))

        ColumnsColl("Cmpt").IsVisible = GetValueIsDBNull(PlanParamRow("ShowCmpt"))

        ColumnsColl("Kaf").IsVisible = GetValueIsDBNull(PlanParamRow("ShowKafCode"))

        ColumnsColl("KafName").IsVisible = GetValueIsDBNull(PlanParamRow("ShowKafName"))
        ' Level and Subject need both the parameter flag and an EduOO or EduSPO_NPO plan, so they
        ' stay hidden for other education types whatever the flag says.
        ColumnsColl("Level").IsVisible = GetValueIsDBNull(PlanParamRow("FlagShowLevelDisc")) AndAlso (fRUP.EduOO OrElse fRUP.EduSPO_NPO)
        ColumnsColl("Subject").IsVisible = GetValueIsDBNull(PlanParamRow("FlagShowSubjectDisc")) AndAlso (fRUP.EduOO OrElse fRUP.EduSPO_NPO)
        ' Every credit-unit (ZET) column below is also forced hidden when the plan is IsWithoutZE.
        ColumnsColl("ZETExp").IsVisible = GetValueIsDBNull(PlanParamRow("ShowZETExp")) AndAlso Not fRUP.IsWithoutZE
        ColumnsColl("ZETFact").IsVisible = GetValueIsDBNull(PlanParamRow("ShowZETFact")) AndAlso Not fRUP.IsWithoutZE
        ' ET Fact по умолчанию видимы
        If fRUP.flagJALNETIX Then
            ' ETFact is visible when the setting is null, and only plans with flagJALNETIX touch
            ' this column.
            ColumnsColl("ETFact").IsVisible = If(PlanParamRow.IsShowETFactNull, True, PlanParamRow("ShowETFact"))
        End If
        ColumnsColl("HinZET").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHinZET")) AndAlso Not fRUP.IsWithoutZE
        ColumnsColl("HoursItogo").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHFromZET"))
        ColumnsColl("HPlanItogo").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHFromPlan"))
        ColumnsColl("HPlanAud").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoKontact"))
        ColumnsColl("HPlanAudN").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoAud"))
        ColumnsColl("HPlanSRS").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoSRS"))
        ColumnsColl("HPlanEx").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoCtrl"))
        ColumnsColl("HPlanInter").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoInter"))
        ColumnsColl("HPlanDist").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoDist"))
        ColumnsColl("HPlanPrPreparing").IsVisible = GetValueIsDBNull(PlanParamRow("ShowItogoPrPreparing"))

        ' Re-attestation and remaining-study columns also need VisSokrColumn. The SPO/NPO-only
        ' auditorium variants are set only for such plans and keep their previous state otherwise.
        ColumnsColl("ZETPereatt").IsVisible = GetValueIsDBNull(PlanParamRow("ShowZETPereatt")) AndAlso VisSokrColumn AndAlso Not fRUP.IsWithoutZE
        ColumnsColl("HoursPereatt").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHoursPereatt")) And VisSokrColumn
        If fRUP.EduSPO_NPO Then ColumnsColl("HoursAudNPereatt").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHoursAudNPereatt")) And VisSokrColumn
        ColumnsColl("ZETOstIzuch").IsVisible = GetValueIsDBNull(PlanParamRow("ShowZETOstIzuch")) AndAlso VisSokrColumn AndAlso Not fRUP.IsWithoutZE
        ColumnsColl("HoursOstIzuch").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHoursOstIzuch")) And VisSokrColumn
        If fRUP.EduSPO_NPO Then ColumnsColl("HoursAudNOstIzuch").IsVisible = GetValueIsDBNull(PlanParamRow("ShowHoursAudNOstIzuch")) And VisSokrColumn
        ' The inner And fRUP.EduSPO_NPO always holds here, so each Var column follows only its
        ' ShowVarMax or ShowVarAud flag. Each flag drives a base/var pair.
        If fRUP.EduSPO_NPO Then
            ColumnsColl("VarMaxBase").IsVisible = GetValueIsDBNull(PlanParamRow("ShowVarMax")) And fRUP.EduSPO_NPO
            ColumnsColl("VarMaxVar").IsVisible = GetValueIsDBNull(PlanParamRow("ShowVarMax")) And fRUP.EduSPO_NPO
            ColumnsColl("VarAudBase").IsVisible = GetValueIsDBNull(PlanParamRow("ShowVarAud")) And fRUP.EduSPO_NPO
            ColumnsColl("VarAudVar").IsVisible = GetValueIsDBNull(PlanParamRow("ShowVarAud")) And fRUP.EduSPO_NPO
        End If
        ' Stores two display-mode flags from the parameter row in fields rather than in column
        ' visibility.
        IsHoursInW = GetValueIsDBNull(PlanParamRow("ViewHinWeek"))
        VisInfoOnCourses = GetValueIsDBNull(PlanParamRow("FlagInfoOnCourses"))
        Dim r() As dsSOLBEFEN.СкрытьВидыРаботRow = Nothing
        Dim iVal As Integer = 0
        Dim fExists As Boolean = False
        ' For each control column, r holds the rows of the hidden work-types table that match this
        ' column, and iVal is the total hours recorded for its work type.
        For Each vColumn As CColumn In fModPlan.ColumnsCntrColl
            r = fRUP.PlanDS.СкрытьВидыРабот.Select(fModPlan.GetQueryVisWork(vColumn.ID, False))
            iVal = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодВидаРаботы=" & vColumn.ID))
            ' fExists is True for a non-main control column with no hours, despite its name. It
            ' matters only for plans saved by older application versions.
            fExists = Not vColumn.IsMain AndAlso iVal = 0
            ' For plans at or above this application version, only the hide table decides. Older
            ' plans also hide non-main columns with zero hours. Both the control collection and
            ' ColumnsColl are updated so they agree.
            If GetValueIsDBNull(fRUP.MyPlanRow("НомерВерсииПриложения")) >= 40233 Then
                vColumn.IsVisible = r.Length = 0
                ColumnsColl(vColumn.Name).IsVisible = r.Length = 0
            Else
                vColumn.IsVisible = (r.Length = 0 AndAlso Not fExists)
                ColumnsColl(vColumn.Name).IsVisible = (r.Length = 0 AndAlso Not fExists)
            End If
            ' The companion column named with a trailing P is shown only when the work is not
            ' hidden, re-attestation columns are enabled, and ShowCtrlPereatt is set.
            ColumnsColl(vColumn.Name & "P").IsVisible = r.Length = 0 AndAlso VisSokrColumn AndAlso GetValueIsDBNull(PlanParamRow("ShowCtrlPereatt"))
        Next
        ' КонтактнаяРабота is skipped here because its visibility is set from the parameter row
        ' after the loop.
        For Each vColumn As CColumn In fModPlan.ColumnsVZColl
            If vColumn.ID = СтатусыЧасов.КонтактнаяРабота Then Continue For

            ' Main statuses other than independent work and practical training also have an
            ' HPlan-prefixed total column, driven by the hide query with the True argument.
            If vColumn.IsMain And vColumn.ID <> СтатусыЧасов.СамостоятельнаяРабота And vColumn.ID <> СтатусыЧасов.ПрактическаяПодготовка Then
                r = fModPlan.RUP.PlanDS.СкрытьВидыРабот.Select(fModPlan.GetQueryVisWork(vColumn.ID, True))
                ColumnsColl("HPlan" & vColumn.Name).IsVisible = r.Length = 0
            End If
            r = fModPlan.RUP.PlanDS.СкрытьВидыРабот.Select(fModPlan.GetQueryVisWork(vColumn.ID, False))
            vColumn.IsVisible = r.Length = 0
        Next
        ' These three assignments run after the loop and overwrite whatever the loop set for those
        ' statuses, so they must stay below it.
        fModPlan.ColumnsVZColl(СтатусыЧасов.ГрупповыеКонсультации).IsVisible = GetValueIsDBNull(PlanParamRow("ShowHItogIm"))
        fModPlan.ColumnsVZColl(СтатусыЧасов.АудиторныеЗанятия).IsVisible = GetValueIsDBNull(PlanParamRow("ShowHKontactIm"))
        fModPlan.ColumnsVZColl(СтатусыЧасов.КонтактнаяРабота).IsVisible = GetValueIsDBNull(PlanParamRow("ShowHAudIm"))
        ' The ZET and ET display flags go to separate methods rather than to ColumnsColl entries.
        InitVisibleZETInfo(GetValueIsDBNull(PlanParamRow("ShowZETIm")))
        InitVisibleETInfo(GetValueIsDBNull(PlanParamRow("ShowETIm")))

    End Sub
    ''' <summary>
    ''' Функция устанавливает видимость столбцов по работе с Контролем
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitVisibleContrlInfo(Optional ByVal isInitSokr As Boolean = False)
        ' Checks whether the plan module has any non-empty object of a type other than 6 in the
        ' exam item. With none, a default layout is used: main control columns only, and none at
        ' all for EduOO plans.
        If fModPlan(WorksIDs.ЭкзаменВЭС).Select("TypeObject<>" & 6 & " and IsNotEmpty=true").Length = 0 Then
            For Each vColumn As CColumn In fModPlan.ColumnsCntrColl
                If vColumn.IsMain And Not fRUP.EduOO Then
                    vColumn.IsVisible = True
                Else
                    vColumn.IsVisible = False
                End If
            Next
        Else
            For Each vColumn As CColumn In fModPlan.ColumnsCntrColl
                ' Otherwise each control column is shown only when it has data, and EduOO plans
                ' still hide all of them.
                If fModPlan.IsEmptyContrlColumn(vColumn.ID) Or fRUP.EduOO Then
                    vColumn.IsVisible = False
                Else
                    vColumn.IsVisible = True
                End If

            Next
        End If
        ' The choices above live only in ColumnsCntrColl until this call copies them into
        ' ColumnsColl.
        ChangeVisibleCtrlColumns(isInitSokr)
    End Sub
    ''' <summary>
    ''' Функция показывает столбцы по работе с Контролем в соответствии с их видимостью
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangeVisibleCtrlColumns(ByVal isChangeSokr As Boolean)
        ' Copies each control column's flag to the ColumnsColl entry with the same name. The P
        ' companion is touched only on request and also needs VisSokrColumn.
        For Each vColumn As CColumn In fModPlan.ColumnsCntrColl
            ColumnsColl(vColumn.Name).IsVisible = vColumn.IsVisible
            If isChangeSokr Then ColumnsColl(vColumn.Name & "P").IsVisible = vColumn.IsVisible And VisSokrColumn
        Next
    End Sub
#End Region

#Region "Показ таблицы по видимым столбцам и строкам"
    ''' <summary>
    ''' Функция изменяет видимость столбцов в таблице и последующее
    ''' перераспределение ширин столбцов таблицы
    ''' </summary>
    ''' <param name="vColumnName">Имя столбца (по нему характеризуется, какой элемент выделить)</param>
    ''' <remarks></remarks>
    Public Sub ChangeVisibleColumnsInGrid(Optional ByVal vColumnName As String = "", Optional ByVal UpdateVisDetails As Boolean = True)
        ' With an empty vColumnName every column of every view is re-laid out. Otherwise only the
        ' named column is moved in or out.
        Dim IndexVisible As Integer = -1
        Dim VisDetailsCurState As Boolean
        ' BeginUpdate/EndUpdate batch all changes, so the grid lays itself out once at EndUpdate
        ' rather than after each column.
        FMainGridControl.BeginUpdate()

        VisDetailsCurState = VisDetailRows
        ' Detail rows are switched off during the relayout. They are switched back on at the end
        ' only if they were on before and were switched off here.
        If UpdateVisDetails Then VisDetailRows = False


        For Each vGridMain As GridView In GridColl

            IndexVisible = -1
            If vColumnName = "" Then

                ' Устанавливаем видимость колонок ядра
                For Each vColumn As CColumn In ColumnsColl
                    If vGridMain.Columns(vColumn.Name) IsNot Nothing Then
                        ' Views tagged 1 are handled as BandedGridView (see the TryCast below).
                        ' Their columns get Visible, and band visibility is recomputed afterwards.
                        If vGridMain.Tag = 1 Then
                            vGridMain.Columns(vColumn.Name).Visible = vColumn.IsVisible
                        Else
                            ' Other views get consecutive VisibleIndex values in ColumnsColl
                            ' order. Example: A visible, B hidden, C visible gives A=0, C=1, B=-1.
                            If vColumn.IsVisible Then
                                IndexVisible += 1
                                vGridMain.Columns(vColumn.Name).VisibleIndex = IndexVisible
                            Else
                                vGridMain.Columns(vColumn.Name).Visible = vColumn.IsVisible
                                vGridMain.Columns(vColumn.Name).VisibleIndex = -1
                            End If
                            ' Like with # matches one digit, so names such as ЧасовИтого3 or
                            ' ЧасовИтого12 match. Under flagForELNENO their paired ZET3 or ZET12
                            ' column gets width ClColWidth.
                            If (vColumn.Name Like "ЧасовИтого#" Or vColumn.Name Like "ЧасовИтого##") And fRUP.flagForELNENO Then
                                vGridMain.Columns("ZET" & Replace(vColumn.Name, "ЧасовИтого", "")).Width = ClColWidth
                            End If
                        End If
                    End If
                Next

                If vGridMain.Tag = 1 Then
                    For Each curBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand In TryCast(vGridMain, BandedGridView).Bands
                        ChangeVisibleBand(curBand)
                    Next
                End If
            ElseIf vGridMain.Columns(vColumnName) IsNot Nothing Then
                If vGridMain.Tag = 1 Then
                    vGridMain.Columns(vColumnName).Visible = ColumnsColl(vColumnName).IsVisible
                    ' The owner band is recomputed and then assigned back to the column, so the
                    ' column stays in the band it was in.
                    Dim curBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand = TryCast(vGridMain, BandedGridView).Columns(vColumnName).OwnerBand
                    ChangeVisibleBand(curBand)
                    TryCast(vGridMain, BandedGridView).Columns(vColumnName).OwnerBand = curBand
                Else
                    ' A newly shown column is placed right after the nearest visible column to its
                    ' left in absolute order. Example: column at absolute index 5, nearest visible
                    ' is column 3 at VisibleIndex 2, so the result is 3. With no visible column to
                    ' its left, it goes first at 0.
                    If ColumnsColl(vColumnName).IsVisible Then
                        IndexVisible = 0
                        For i As Integer = vGridMain.Columns(vColumnName).AbsoluteIndex - 1 To 0 Step -1
                            If vGridMain.Columns(i).Visible Then
                                IndexVisible = vGridMain.Columns(i).VisibleIndex
                                IndexVisible += 1
                                Exit For
                            End If
                        Next
                        vGridMain.Columns(vColumnName).VisibleIndex = IndexVisible
                    Else
                        vGridMain.Columns(vColumnName).VisibleIndex = -1
                    End If
                End If
            End If
        Next
        FMainGridControl.EndUpdate()

        ' Header and footer views get the same change so their columns stay lined up with the main
        ' grid.
        ChangeVisibleColumnsInGridHeaderFooter(FMainGridHeader, vColumnName)
        ChangeVisibleColumnsInGridHeaderFooter(FMainGridFooter, vColumnName)

        If VisDetailsCurState And UpdateVisDetails Then VisDetailRows = VisDetailsCurState
    End Sub
    ''' <summary>
    ''' Функция изменяет видимость столбцов в верхней строке таблицы (грид или футер) по переданной переменной табл.
    ''' </summary>
    ''' <param name="vGrid">Верхняя строка таблицы</param>
    ''' <param name="vColumnName">Имя столбца (по нему характеризуется, какой элемент выделить)</param>
    ''' <remarks></remarks>
    Public Sub ChangeVisibleColumnsInGridHeaderFooter(ByRef vGrid As BandedGrid.BandedGridView, Optional ByVal vColumnName As String = "")

        ' Same batching as the main grid, on the header's or footer's own control.
        vGrid.GridControl.BeginUpdate()

        With vGrid
            If vColumnName = "" Then

                ' Устанавливаем видимость колонок ядра
                For Each vColumn As CColumn In ColumnsColl
                    If vGrid.Columns(vColumn.Name) IsNot Nothing Then
                        ' Unlike the main non-banded views, only Visible is set here. Column order
                        ' is left to the bands.
                        vGrid.Columns(vColumn.Name).Visible = vColumn.IsVisible
                    End If
                Next

                ' Bands are recomputed after all columns, because a band's visibility depends on
                ' its columns' final state.
                For Each curBand As BandedGrid.GridBand In vGrid.Bands
                    ChangeVisibleBand(curBand)
                Next
            ElseIf vGrid.Columns(vColumnName) IsNot Nothing Then
                vGrid.Columns(vColumnName).Visible = ColumnsColl(vColumnName).IsVisible
                Dim curBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand = vGrid.Columns(vColumnName).OwnerBand
                ChangeVisibleBand(curBand)
                vGrid.Columns(vColumnName).OwnerBand = curBand
            End If
        End With
        vGrid.GridControl.EndUpdate()
    End Sub
    ''' <summary>
    ''' Функция изменяет видимость строки в зависимости от видимости столбцов в ее группе
    ''' </summary>
    ''' <param name="ParentBand">Строка, видимость которой меняется</param>
    ''' <remarks></remarks>
    Public Sub ChangeVisibleBand(ByRef ParentBand As BandedGrid.GridBand)
        ' Recursive, post-order. A band starts hidden and becomes visible if any child band ends
        ' up visible or any of its own columns is visible. Example: a band whose only child band
        ' has all columns hidden, and which has no visible column itself, stays hidden.
        ParentBand.Visible = False
        For Each CurrentBand As BandedGrid.GridBand In ParentBand.Children
            ' Every child is recomputed even after the parent is already known to be visible, so
            ' nested bands are never left in a stale state.
            ChangeVisibleBand(CurrentBand)
            If CurrentBand.Visible Then ParentBand.Visible = True
        Next
        For Each CurrentColumn As BandedGrid.BandedGridColumn In ParentBand.Columns
            If CurrentColumn.Visible Then
                ParentBand.Visible = True
                ' One visible column is enough, so the scan stops at the first one found.
                Return
            End If
        Next
    End Sub

#End Region
End Class
