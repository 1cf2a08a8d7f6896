' Sets up a banded grid view for editing a plan's reduction rows. The constructor copies counts
' from the CRUP object, stores the grid and calls RunDesigner. RunDesigner builds the lookup
' tables through InitDataTable, configures the fixed columns, and rebuilds one column per control
' type in two bands. It then adds custom summaries and sets the sort order. The control-type
' collection from fRUP.ModulPlan.ParentPlan drives both column bands, and later passes index that
' collection by position, so each band's column order must match the collection order. AddSummary
' places the contact-hours summary according to the plan row's reduction type.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports SOLBEFEN.Global
Imports DevExpress.Utils

Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraCharts

Partial Public Class CGDReduceNew

    Private fRUP As CRUP

    Private PDes As CGD_RUP = Nothing

    ''' <summary>
    ''' Declared WithEvents so the grid's events can be handled with Handles clauses in this class.
    ''' </summary>
    Private WithEvents fGrid As BandedGridView


    ''' <summary>
    ''' Editors are created once per instance and attached as column editors in RunDesigner.
    ''' </summary>
    Private LookUpEditBlock As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private LookUpEditPzType As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private LookUpEditPzCtrlType As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private LookUpEditMark As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private LookUpEditControl As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private LookUpEditImestr As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit
    Private memo As RepositoryItemMemoEdit = New RepositoryItemMemoEdit
    Private memo2 As RepositoryItemMemoEdit = New RepositoryItemMemoEdit
    Private chkSelect As RepositoryItemCheckEdit = New RepositoryItemCheckEdit  'Выбор строки
    ''' <summary>
    ''' One check editor is shared by every column of the CtrlPereattBand band.
    ''' </summary>
    Private chkCtrlPereatt As RepositoryItemCheckEdit = New RepositoryItemCheckEdit

    Private WithEvents edit As DevExpress.XtraEditors.MemoEdit = Nothing
    Private WithEvents edit_list As DevExpress.XtraEditors.LookUpEdit = Nothing
    '---------------------------------------------------------
    Private CountI As Integer
    Private CountC As Integer
    Private View As Integer = 1

    Private ColorZET As Color = Color.FromArgb(255, 155, 223, 225)
    Private ColorH As Color = Color.FromArgb(255, 217, 248, 252)
    Private ColorHItogo As Color = Color.FromArgb(255, 243, 237, 248)
    Private ColorZETItogo As Color = Color.FromArgb(255, 220, 204, 234)
    Private ColorCtrl As Color = Color.FromArgb(255, 217, 248, 252)
    Private ColorKaf As Object = Color.FromArgb(255, 255, 250, 215)

    Private ColorDivName As Color = Constants.cLightGray

    Private flagPrinting As Boolean

    Private flagVisPrItemsRow As Boolean = True
    Private flagVisPrGenRow As Boolean = False

    ''' <summary>
    ''' dtPzType and dtPzCtrlType are filled in InitDataTable, while NewTable is only created in the
    ''' constructor.
    ''' </summary>
    Private dtPzType, dtPzCtrlType, NewTable As DataTable
    ''' <summary>
    ''' Created in the constructor and then replaced by InitDataTable.
    ''' </summary>
    Dim dtImestrs As DataTable
    Private isVisibleOrigIm As Boolean = False
    ''' <summary>
    ''' Read only while RunDesigner runs from the constructor, so changing it afterwards does not
    ''' resize columns already built.
    ''' </summary>
    Public ClContrWidth As Integer = 35

    Dim sumfield As Decimal

    '---------------------------------------------------------------------------------------
    Public Sub New(ByRef parent_designer As CGD_RUP, ByRef vRUP As CRUP, ByRef vGrid As BandedGridView)
        ' fRUP and fGrid must both be set before RunDesigner, because it reads the plan through
        ' fRUP and reaches the view through the Grid property.
        fRUP = vRUP
        PDes = parent_designer

        CountI = fRUP.CountI
        CountC = fRUP.CountC

        NewTable = New DataTable

        dtImestrs = New DataTable

        fGrid = vGrid
        ' All grid configuration happens here, so a new instance is fully set up once the
        ' constructor returns.
        RunDesigner()

    End Sub

    ''' <summary>
    ''' Only clears the three references; the repository editors and tables remain held by this
    ''' instance.
    ''' </summary>
    Public Sub Dispose()
        fRUP = Nothing
        PDes = Nothing
        fGrid = Nothing
    End Sub


    '---------------------------------------------------------------------------------------
    Public ReadOnly Property Grid() As BandedGridView
        Get
            Return fGrid
        End Get
    End Property

    '---------------------------------------------------------------------------------------
    Public Sub AddSummary()
        With Grid

            ' The reduction type decides placement. Detail puts the contact-hours caption on
            ' ControlType and its total on PzTypeControl. General puts the caption on the "P"
            ' column of ParentPlan(1) and the total on PzOcenka. Any other value adds nothing.
            ' Custom summaries get their values from the view's CustomSummaryCalculate event,
            ' which can tell them apart by the field-name strings given here.
            Select Case GetValueIsDBNull(fRUP.MyPlanRow("ТипПереаттестации"))
                Case ReduceType.Detail
                    .Columns("ControlType").Summary.Add(Global.DevExpress.Data.SummaryItemType.Custom, "ItogiKontR", ", в том числе контактных часов")
                    .Columns("PzTypeControl").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "KontRItogo")
                Case ReduceType.General
                    ' The column name is built with the same "P" suffix as in RunDesigner's second
                    ' loop, so that loop must already have created the column.
                    .Bands("PereattBand").Children("CtrlPereattBand").Columns(fRUP.ModulPlan.ParentPlan(1).ExtShortName & "P").Summary.Add(Global.DevExpress.Data.SummaryItemType.Custom, "ItogiKontR", ", в том числе контактных часов")
                    .Columns("PzOcenka").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "KontRItogo")
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Walks the control types in collection order and returns the ExtShortName of the first
    ''' visible ControlBand column. It returns an empty string when TypeReduce is not 1 or when no
    ''' column is visible.
    ''' </summary>
    Public ReadOnly Property FirstControlColVisible() As String
        Get
            If fRUP.TypeReduce <> 1 Then Return ""
            For Each CtrlColl As CControlType In fRUP.ModulPlan.ParentPlan.ControlsColl
                If Grid.Bands("ControlBand").Columns(CtrlColl.ExtShortName).Visible Then
                    Return CtrlColl.ExtShortName
                End If
            Next
            Return ""
        End Get
    End Property

    '---------------------------------------------------------------------------------------
    Private Sub RunDesigner()
        ' Counts loop passes so ControlsColl can also be read by position, starting at 1.
        Dim Cnt As Integer = 0
        ' Runs first so the lookup tables exist before InitRepositoryEdit is called.
        InitDataTable()
        InitRepositoryEdit()
        With Grid
            Dim NameIndex As Integer = .Columns("Name").VisibleIndex

            ' The result is reused below to show or hide OriginImBand; InitDataTable calls the
            ' same function again for the Dosdacha label.
            isVisibleOrigIm = isFileExistsDorreVan()

            ' Настройки Column Visible и Width у Field: 'Выбор строки'
            With .Columns("IsSelect")
                .ColumnEdit = chkSelect
                .AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый
            End With

            'Настраиваем колонку индекса строки
            With .Columns("Index")
                .AppearanceHeader.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                .OptionsColumn.AllowEdit = False
                .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                .AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый
                .Width = 80
            End With

            ' Настраиваем колонку Name
            With .Columns("Name")
                .AppearanceHeader.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                ' The Name column gets 320 when EduSPO3p is set and 250 otherwise, as both minimum
                ' and current width.
                .MinWidth = If(fRUP.EduSPO3p, 320, 250)
                .Width = If(fRUP.EduSPO3p, 320, 250)
                .ColumnEdit = memo
                .RealColumnEdit.AutoHeight = True
                .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                .AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый
            End With

            .Columns("ZETExp").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый
            .Columns("HoursItogo").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый

            .Bands("BlockBand").Visible = False

            .Columns("IDPart").ColumnEdit = LookUpEditBlock

            .Columns("PzType").ColumnEdit = LookUpEditPzType

            .Columns("PzTypeControl").ColumnEdit = LookUpEditPzCtrlType

            .Columns("ControlType").ColumnEdit = LookUpEditControl

            .Columns("PzOcenka").ColumnEdit = LookUpEditMark

            ' "Семестр" is used only when there are no sessions and more than one Imestr per
            ' course. For example, CountS 0 with CountI 2 gives "Семестр", while CountS 0 with
            ' CountI 1 gives "Курс".
            .Columns("Imestr").Caption = If(fRUP.CountS = 0 AndAlso CountI > 1, "Семестр", "Курс")

            .Columns("OrigImestr").Caption = "Исходный " & If(fRUP.CountS = 0 AndAlso CountI > 1, "семестр", "курс")
            .Columns("OrigImestr").ColumnEdit = LookUpEditImestr

            .Bands("OriginImBand").Visible = isVisibleOrigIm

            'Векторы формирования нагрузки 
            .Bands("ControlBand").Columns.Clear()
            ' Each control type gets one read-only, left-pinned column named by its ExtShortName.
            ' The last argument is -1 for main controls and 0 for the rest.
            For Each CtrlColl As CControlType In fRUP.ModulPlan.ParentPlan.ControlsColl
                Cnt = Cnt + 1
                PDes.DPlanModule.AddChildColumnInModGrid(Grid, .Bands("ControlBand"), CtrlColl.ExtShortName, CtrlColl.ExtShortName, CtrlColl.Caption, Nothing, True, -If(CtrlColl.IsMain, 1, 0))

                With .Columns(CtrlColl.ExtShortName)
                    ' The Tag keeps the control code so handlers can map a column back to its
                    ' control type.
                    .Tag = CtrlColl.Code
                    .Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
                    .AppearanceHeader.Options.UseTextOptions = True
                    .AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                    .AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243) 'Желтоватый
                    .OptionsColumn.AllowEdit = False
                    ' FieldName is set from the item at position Cnt, which matches CtrlColl as
                    ' long as For Each visits the collection in index order.
                    .FieldName = CType(fRUP.ModulPlan.ParentPlan.ControlsColl(Cnt), CControlType).ExtShortName
                    .MinWidth = ClContrWidth
                    .Width = ClContrWidth
                    .AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                    .ColumnEdit = memo2
                    .ToolTip = CtrlColl.InfName
                End With
            Next
            Cnt = 0
            ' Rebuilt the same way with a "P" suffix, but these columns stay editable through the
            ' shared check editor and are not pinned.
            .Bands("PereattBand").Children("CtrlPereattBand").Columns.Clear()
            For Each ZColl As CControlType In fRUP.ModulPlan.ParentPlan.ControlsColl
                Cnt = Cnt + 1
                PDes.DPlanModule.AddChildColumnInModGrid(Grid, .Bands("PereattBand").Children("CtrlPereattBand"), ZColl.ExtShortName & "P", ZColl.ExtShortName & "P", ZColl.Caption, Nothing, True, 0)

                With .Columns(ZColl.ExtShortName & "P")
                    .Tag = ZColl.Code
                    .AppearanceHeader.Options.UseTextOptions = True
                    .AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                    .AppearanceCell.BackColor = Constants.cPaleGreen
                    .FieldName = CType(fRUP.ModulPlan.ParentPlan.ControlsColl(Cnt), CControlType).ExtShortName & "P"
                    .MinWidth = ClContrWidth
                    .Width = ClContrWidth
                    .ColumnEdit = chkCtrlPereatt
                    .ToolTip = ZColl.InfName
                End With
            Next
            'Endof Векторы формирования нагрузки 

            .Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "Itogi", " Итого з.е./" & If(GetValueIsDBNull(fRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "часов (без факультативов" & If(fRUP.EduSPO3p, " и" & If(fRUP.YPrWithTO, " пр.", "") & " практик", "") & ")")
            ' Total summaries and the group summaries below use matching names, so one custom
            ' calculation can serve both.
            .Columns("ZETExp").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETExp")
            .Columns("HoursItogo").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursItogo")
            .Columns("ZETPereatt").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETPereatt")
            .Columns("HoursPereatt").Summary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursPereatt")
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETExp", .Columns("ZETExp"))
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursItogo", .Columns("HoursItogo"))
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Custom, "ZETPereatt", .Columns("ZETPereatt"))
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Custom, "HoursPereatt", .Columns("HoursPereatt"))

            ' Called only after the "P" columns exist, because the General case looks one of them
            ' up by name.
            AddSummary()

            Dim Item As Integer = 0
            ' Pairs the n-th column with item n of ControlsColl. This is correct only because both
            ' bands were just cleared and filled in collection order. A column is shown when its
            ' control is main or when VisAllControls is set.
            For Each Col As GridColumn In .Bands("ControlBand").Columns
                Item = Item + 1
                Col.Visible = CType(fRUP.ModulPlan.ParentPlan.ControlsColl(Item), CControlType).IsMain Or PDes.DPlanModule.VisAllControls
            Next
            Item = 0
            For Each Col As GridColumn In .Bands("PereattBand").Children("CtrlPereattBand").Columns
                Item = Item + 1
                Col.Visible = CType(fRUP.ModulPlan.ParentPlan.ControlsColl(Item), CControlType).IsMain Or PDes.DPlanModule.VisAllControls
            Next

            .GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
            .OptionsView.AllowHtmlDrawHeaders = True

            .Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap

            ' Resizing is turned off so the fixed widths set above stay in place.
            .OptionsCustomization.AllowBandResizing = False
            .OptionsCustomization.AllowColumnResizing = False

            .OptionsSelection.EnableAppearanceFocusedCell = False
            .OptionsSelection.EnableAppearanceFocusedRow = False

            .RowHeight = 16

            .FooterPanelHeight = 1
            ' BeginSort and EndSort batch the sort changes so the view re-sorts once. Rows are
            ' ordered by PNumber, then Imestr, then Session when sessions exist.
            .BeginSort()

            .Columns("PNumber").SortOrder = Global.DevExpress.Data.ColumnSortOrder.Ascending

            .Columns("Imestr").SortOrder = Global.DevExpress.Data.ColumnSortOrder.Ascending


            If fRUP.CountS > 0 Then
                .Columns("Session").SortOrder = Global.DevExpress.Data.ColumnSortOrder.Ascending
            End If

            .EndSort()
        End With
    End Sub

    ''' <summary>
    ''' Builds the data behind the lookups. There are two ID/Name lists of reduction kinds and a
    ''' table that maps each flat Imestr number to its course and its position within that course.
    ''' </summary>
    Private Sub InitDataTable()
        '----------------------------
        '-------------------
        dtPzType = New DataTable
        fRUP.AddColumn(dtPzType, "ID", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtPzType, "Name", Type.GetType("System.String"))

        ' Starts with the Empty entry and a blank name, so a cell can show no reduction kind.
        dtPzType.Rows.Add(New Object() {PzType.Empty, ""})
        dtPzType.Rows.Add(New Object() {PzType.Razn0_100, "Перезачтено(полностью)"})
        dtPzType.Rows.Add(New Object() {PzType.Razn0_50, "Перезачтено(частично)"})
        dtPzType.Rows.Add(New Object() {PzType.Razn51_100, "Переаттестовано(полностью)"})
        dtPzType.Rows.Add(New Object() {PzType.Razn50_100, "Переаттестовано(частично)"})
        ' The Dosdacha label gains "(разница)" only when isFileExistsDorreVan returns True.
        dtPzType.Rows.Add(New Object() {PzType.Dosdacha, "Досдача" & If(isFileExistsDorreVan(), "(разница)", "")})


        dtPzCtrlType = New DataTable
        fRUP.AddColumn(dtPzCtrlType, "ID", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtPzCtrlType, "Name", Type.GetType("System.String"))

        ' The list for control rows has no partial variants; Razn0_50 and Razn50_100 are left out.
        dtPzCtrlType.Rows.Add(New Object() {PzType.Empty, ""})
        dtPzCtrlType.Rows.Add(New Object() {PzType.Razn0_100, "Перезачтено"})
        dtPzCtrlType.Rows.Add(New Object() {PzType.Razn51_100, "Переаттестовано"})
        dtPzCtrlType.Rows.Add(New Object() {PzType.Dosdacha, "Досдача"})

        dtImestrs = New DataTable
        fRUP.AddColumn(dtImestrs, "Imestr", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtImestrs, "Course", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtImestrs, "Im", Type.GetType("System.Int32"))
        ' Imestr is the primary key, so each flat number appears once and can be looked up
        ' directly.
        dtImestrs.PrimaryKey = New DataColumn() {dtImestrs.Columns("Imestr")}

        For ic As Integer = 1 To fRUP.CountC
            For iim As Integer = 1 To fRUP.CountI
                ' The flat number is (ic - 1) * CountI + iim. For example, with CountI 2 and
                ' CountC 3 the numbers run 1 to 6, and course 2, second Imestr gives (2 - 1) * 2 +
                ' 2 = 4. If either count is 0, the table stays empty.
                dtImestrs.Rows.Add(New Object() {(ic - 1) * fRUP.CountI + iim, ic, iim})
            Next
        Next

    End Sub

End Class
