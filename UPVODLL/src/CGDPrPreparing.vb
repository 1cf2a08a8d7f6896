' Builds and drives a DevExpress banded grid of practical-preparation, electronic and interactive
' hours. The grid has one row per plan object, course and semester, and the hours are split by
' kind of work. The constructor keeps the plan (fRUP), the parent designer and the view, and
' RunDesigner fills each hour-form band with one column per kind of work. FillData then builds
' NewTable, whose column names match those grid columns, from the level tables and the hour rows,
' and binds it through ChangeDataFilter. Event handlers draw markers, merge cells, choose styles,
' validate input and block editing, while CellValueChanged writes edits back into the level rows
' and through UpdateHours. Field names made of a kind name plus PrPreparing, Dist or Inter link
' the grid columns, NewTable and the level rows.
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.ButtonBorderStyle
Imports System.ComponentModel
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports System.Drawing.Printing

Public Class CGDPrPreparing
    ''' <summary>
    ''' Source of every value shown: level tables (ModulPlan.Plans), hour rows
    ''' (PlanDS.ПланыНовыеЧасы), kind-of-work column collections and display or print settings.
    ''' </summary>
    Private fRUP As CRUP
    ''' <summary>
    ''' Parent designer. It supplies AddChildColumnInModGrid for band columns, the main grid whose
    ''' Index visibility Print copies, and the form's image list and grid control.
    ''' </summary>
    Private PDes As CGD_RUP = Nothing
    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below attach to whichever view is assigned here,
    ''' and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents fGrid As BandedGridView
    Public ReadOnly Property Grid As BandedGridView
        Get
            Return fGrid
        End Get
    End Property
    ''' <summary>
    ''' The passed view must already hold the columns IDBlock, IsSelect, Index, Name, ZET, Hours,
    ''' PNumber and Imestr, and the bands grBlockBand, grSelectBand, grPrPreparingBand, grDistBand
    ''' and grInterBand, because RunDesigner looks them up by name. Only the layout is set here;
    ''' rows appear after FillData.
    ''' </summary>
    Sub New(ByRef parent_designer As CGD_RUP, ByRef vRUP As CRUP, ByRef vGrid As BandedGridView)
        fRUP = vRUP
        PDes = parent_designer
        ' Keeps NewTable non-Nothing until FillData replaces it through CreateDataTable.
        NewTable = New DataTable
        fGrid = vGrid
        RunDesigner()
    End Sub
    ''' <summary>
    ''' Clears references only; setting the WithEvents field to Nothing also unhooks all grid
    ''' handlers, so no later grid event reaches this instance.
    ''' </summary>
    Sub Dispose()
        fRUP = Nothing
        PDes = Nothing
        fGrid = Nothing
    End Sub
    ''' <summary>
    ''' Editor items are created once per instance, so each Rebuild reconfigures these same objects
    ''' instead of making new ones.
    ''' </summary>
    Private memo As New RepositoryItemMemoEdit
    Private chkSelect As New RepositoryItemCheckEdit
    Private LookUpEditBlockNum As New RepositoryItemLookUpEdit
    ''' <summary>
    ''' True only while Print builds its document; RowCellStyle then skips the edit highlighting and
    ''' paints every cell white.
    ''' </summary>
    Private flagPrinting As Boolean = False
    Private Sub InitRepositoryEdit()
        With memo
            ' Name cells wrap and grow row height; Enter is not accepted, so a name stays one
            ' logical line.
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With
        ' Checked cells display "+" and unchecked ones "-".
        chkSelect.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value
        chkSelect.DisplayValueChecked = "+"
        chkSelect.DisplayValueUnchecked = "-"
        ' Lookup over ПланыЦиклы that shows the block's Номер for the IDBlock value, which holds
        ' the block's Код.
        Dim dview As DataView = New DataView(fRUP.PlanDS.ПланыЦиклы)
        With LookUpEditBlockNum
            .DataSource = dview
            .DisplayMember = "Номер"
            .ValueMember = "Код"
        End With
    End Sub
    Private Sub RunDesigner()
        ' Sorted by key, so these kinds always appear in key order as the third group inside each
        ' hour band.
        Dim ColumnsAttExVZColl As Generic.SortedDictionary(Of Integer, CColumn) = fRUP.ModulPlan.ColumnsAttExVZColl
        InitRepositoryEdit()
        With Grid
            .Columns("IDBlock").ColumnEdit = LookUpEditBlockNum
            .Columns("IsSelect").ColumnEdit = chkSelect
            .Columns("IsSelect").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243)

            .Columns("Index").AppearanceHeader.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
            .Columns("Index").OptionsColumn.AllowEdit = False
            .Columns("Index").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            .Columns("Index").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243)
            .Columns("Index").Width = 80
            '
            .Columns("Name").AppearanceHeader.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
            ' EduSPO3p plans get a 320-pixel Name column instead of 250.
            .Columns("Name").MinWidth = If(fRUP.EduSPO3p, 320, 250)
            .Columns("Name").Width = If(fRUP.EduSPO3p, 320, 250)
            .Columns("Name").ColumnEdit = memo
            .Columns("Name").RealColumnEdit.AutoHeight = True
            .Columns("Name").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            .Columns("Name").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243)
            ' Footer label for the Name column; the value goes through the same custom summary
            ' handler as the hour columns.
            .Columns("Name").Summary.Add(SummaryItemType.Custom, "Itogi", " Итого ")

            .Columns("ZET").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243)
            .Columns("Hours").AppearanceCell.BackColor = Color.FromArgb(255, 255, 255, 243)

            ' Blocks are shown as group rows (IDBlock grouping set at the end of this method), so
            ' the block band is not needed.
            .Bands("grBlockBand").Visible = False

            '------------------
            For i As Integer = 1 To 3
                ' Each of the three passes fills one band: i = 1 gives PrPreparing with code 5, i
                ' = 2 gives Dist with code 4, i = 3 gives Inter with code 2. The code indexes each
                ' CColumn to test whether the kind has that hour form, and FillData uses the same
                ' codes as КодТипаЧасов.
                Dim strHColName As String = ""
                Dim strBandText As String = ""
                Dim StrFirstHColName As String = ""
                Dim TypeH As Integer

                Select Case i
                    Case 1 : strHColName = "PrPreparing" : strBandText = "Объем практической подготовки " : StrFirstHColName = " пр. подгот" : TypeH = 5
                    Case 2 : strHColName = "Dist" : strBandText = "Объем электронных часов " : StrFirstHColName = " электр." : TypeH = 4
                    Case 3 : strHColName = "Inter" : strBandText = "Объем интерактивных часов " : StrFirstHColName = " интер." : TypeH = 2
                End Select
                ' The caption suffix takes the first text when PlanParamRow.TypeHours is null or
                ' 0, and the second for any other value.
                .Bands("gr" & strHColName & "Band").Caption = strBandText & If(GetValueIsDBNull(fRUP.PlanParamRow.TypeHours) = 0, "(акад. час)", "(астр. час)")
                ' Clearing first lets Rebuild run this loop again without stacking duplicate
                ' columns.
                .Bands("gr" & strHColName & "Band").Columns.Clear()
                ' The Itogo column comes first and binds to NewTable's expression column of the
                ' same name.
                PDes.DPlanModule.AddChildColumnInModGrid(Grid, Grid.Bands("gr" & strHColName & "Band"), strHColName & "Itogo", strHColName & "Itogo", "Итого", Nothing, True, 0)
                .Columns(strHColName & "Itogo").AppearanceHeader.Font = New Font(.Columns(strHColName & "Itogo").AppearanceHeader.Font, FontStyle.Bold)
                .Columns(strHColName & "Itogo").Summary.Add(SummaryItemType.Custom, strHColName & "Itogo")
                '1
                For Each cGrad As CColumn In fRUP.ModulPlan.ColumnsVZColl
                    ' Kinds 107 and 108 are skipped here and appended later, which gives the band
                    ' order: ordinary kinds, then 107, then ColumnsAttExVZColl, then 108. Kinds
                    ' whose GetIDTypeVZ type is 11 get no column in any band.
                    If cGrad.ID = 107 Or cGrad.ID = 108 Then Continue For
                    If Main.GetIDTypeVZ(cGrad.ID, fRUP.PlanDS) = 11 Then Continue For 'Консультации
                    If cGrad(TypeH) Then
                        PDes.DPlanModule.AddChildColumnInModGrid(Grid, Grid.Bands("gr" & strHColName & "Band"), cGrad.Name() & strHColName, cGrad.Name() & strHColName, cGrad.Abbr & strFirstHColName, Nothing, True, 0)
                        ' Tag holds the kind ID. RowCellStyle, ShowingEditor and CellValueChanged
                        ' read it back to find the kind and its plan columns.
                        .Columns(cGrad.Name & strHColName).Tag = cGrad.ID
                        .Columns(cGrad.Name & strHColName).Summary.Add(SummaryItemType.Custom, cGrad.Name & strHColName)
                    End If
                Next
                '2'КомПров
                Dim cKomProv As CColumn = fRUP.ModulPlan.ColumnsVZColl(107)
                ' Checked for Nothing before use, because the kind may be absent from the
                ' collection.
                If Not cKomProv Is Nothing AndAlso cKomProv(TypeH) Then
                    PDes.DPlanModule.AddChildColumnInModGrid(Grid, Grid.Bands("gr" & strHColName & "Band"), cKomProv.Name() & strHColName, cKomProv.Name() & strHColName, cKomProv.Abbr & strFirstHColName, Nothing, True, 0)
                    .Columns(cKomProv.Name & strHColName).Tag = cKomProv.ID
                    .Columns(cKomProv.Name & strHColName).Summary.Add(SummaryItemType.Custom, cKomProv.Name & strHColName)
                End If
                '3 'Проч
                For Each cPrVZ As CColumn In ColumnsAttExVZColl.Values
                    If cPrVZ(TypeH) Then
                        PDes.DPlanModule.AddChildColumnInModGrid(Grid, Grid.Bands("gr" & strHColName & "Band"), cPrVZ.Name() & strHColName, cPrVZ.Name() & strHColName, cPrVZ.Abbr & strFirstHColName, Nothing, True, 0)
                        .Columns(cPrVZ.Name & strHColName).Tag = cPrVZ.ID
                        .Columns(cPrVZ.Name & strHColName).Summary.Add(SummaryItemType.Custom, cPrVZ.Name & strHColName)
                    End If
                Next
                '4 'Нагр
                Dim cNagr As CColumn = fRUP.ModulPlan.ColumnsVZColl(108)
                If Not cNagr Is Nothing AndAlso cNagr(TypeH) Then
                    PDes.DPlanModule.AddChildColumnInModGrid(Grid, Grid.Bands("gr" & strHColName & "Band"), cNagr.Name() & strHColName, cNagr.Name() & strHColName, cNagr.Abbr & strFirstHColName, Nothing, True, 0)
                    .Columns(cNagr.Name & strHColName).Tag = cNagr.ID
                    .Columns(cNagr.Name & strHColName).Summary.Add(SummaryItemType.Custom, cNagr.Name & strHColName)
                End If
                '
                For Each col As GridColumn In Grid.Bands("gr" & strHColName & "Band").Columns
                    ' The Itogo column is computed and so never editable. When CountS > 0 every
                    ' column of the band is read-only, which matches RowCellStyle and
                    ' ShowingEditor dropping their per-cell lock rules in that case.
                    col.OptionsColumn.AllowEdit = If(col.Name = strHColName & "Itogo", False, If(fRUP.CountS > 0, False, True))
                    ' All hour columns get the fixed public ClWidth, and column resizing is turned
                    ' off below.
                    col.MinWidth = ClWidth
                    col.Width = ClWidth
                    col.AppearanceCell.ForeColor = Color.Blue
                    col.AppearanceCell.Font = New Font("Tahoma", col.AppearanceCell.Font.Size, FontStyle.Bold Or FontStyle.Underline)
                Next
            Next
            '--------------------
            .GroupFooterShowMode = GroupFooterShowMode.Hidden
            ' HTML header drawing with no wrapping keeps narrow hour headers on one line.
            .OptionsView.AllowHtmlDrawHeaders = True
            .Appearance.HeaderPanel.TextOptions.WordWrap = WordWrap.NoWrap
            .OptionsCustomization.AllowBandResizing = False
            .OptionsCustomization.AllowColumnResizing = False
            .OptionsSelection.EnableAppearanceFocusedCell = False
            .OptionsSelection.EnableAppearanceFocusedRow = False
            .RowHeight = 16
            .FooterPanelHeight = 1
            ' BeginSort/EndSort batch the sort and group changes, so the view re-sorts and
            ' regroups once.
            .BeginSort()
            ' Rows sort by plan position, then by absolute semester number (Imestr), inside each
            ' block group.
            .Columns("PNumber").SortOrder = ColumnSortOrder.Ascending
            .Columns("Imestr").SortOrder = ColumnSortOrder.Ascending
            ' Using the current GroupCount as the index places IDBlock after any grouping already
            ' present.
            .Columns("IDBlock").GroupIndex = .SortInfo.GroupCount
            .Columns("IDBlock").DisplayFormat.FormatType = FormatType.Numeric
            ' Group row text is replaced in fGrid_CustomColumnDisplayText, so this format applies
            ' only where that handler does not run.
            .Columns("IDBlock").DisplayFormat.FormatString = "{0:d8}"
            .EndSort()
        End With
    End Sub

    ''' <summary>
    ''' Enables merging only for IsSelect, Index and Name; the IsSelect decision is refined in
    ''' fGrid_CellMerge, while the other two merge equal values.
    ''' </summary>
    Public Sub ChangeOptionMergeColumns()
        With Grid
            .BeginDataUpdate()
            .OptionsView.AllowCellMerge = True
            For Each col As GridColumn In .Columns
                col.OptionsColumn.AllowMerge = DefaultBoolean.False
            Next
            .Columns("IsSelect").OptionsColumn.AllowMerge = DefaultBoolean.True
            .Columns("Index").OptionsColumn.AllowMerge = DefaultBoolean.True
            .Columns("Name").OptionsColumn.AllowMerge = DefaultBoolean.True
            .EndDataUpdate()
        End With
    End Sub
    '------------- Данные из грида
    Public ClWidth As Integer = 45
    ''' <summary>
    ''' Recreates the hour-band columns from the current kind collections. Data is reloaded only by
    ''' FillData, which also rebuilds NewTable's columns.
    ''' </summary>
    Public Sub Rebuild()
        RunDesigner()
    End Sub
    Private NewTable As DataTable
    ''' <summary>
    ''' Builds a fresh table whose per-kind column names match the field names RunDesigner gives the
    ''' grid columns.
    ''' </summary>
    Private Sub CreateDataTable()
        NewTable = New DataTable
        NewTable.BeginInit()
        '---
        fRUP.AddColumn(NewTable, "ID", Type.GetType("System.Int32"))
        ' ID is only a row identity and primary key; the plan object's ID is stored in IDDisc.
        NewTable.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(NewTable, "IDDisc", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "PNumber", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "IDBlock", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "IDProfil", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "TypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "VidObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "TypePr", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "LevelNum", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "isWithoutZET", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "IsDiff", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "IsNotEmpty", Type.GetType("System.Boolean"))
        '---
        fRUP.AddColumn(NewTable, "IsSelect", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "Index", Type.GetType("System.String"))
        fRUP.AddColumn(NewTable, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(NewTable, "Course", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Im", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Imestr", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "ZET", Type.GetType("System.Single"))
        fRUP.AddColumn(NewTable, "Hours", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Adaptation", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "UseOnlineCourse", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "TypeImgAdaptOnline", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "Number", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "IsDel", Type.GetType("System.Boolean"))
        NewTable.Columns("IsDel").DefaultValue = False

        '--------- По видам итого ----------------
        fRUP.AddColumn(NewTable, "PrPreparingItogo", Type.GetType("System.Decimal"))
        For Each cGrad As CColumn In fRUP.ModulPlan.ColumnsVZColl
            If cGrad.HasPrPreparing Then fRUP.AddColumn(NewTable, cGrad.Name & "PrPreparing", Type.GetType("System.Decimal"))
        Next
        fRUP.AddColumn(NewTable, "DistItogo", Type.GetType("System.Decimal"))
        For Each cGrad As CColumn In fRUP.ModulPlan.ColumnsVZColl
            If cGrad.HasDistH Then fRUP.AddColumn(NewTable, cGrad.Name & "Dist", Type.GetType("System.Decimal"))
        Next
        fRUP.AddColumn(NewTable, "InterItogo", Type.GetType("System.Decimal"))
        For Each cGrad As CColumn In fRUP.ModulPlan.ColumnsVZColl
            If cGrad.HasInter Then fRUP.AddColumn(NewTable, cGrad.Name & "Inter", Type.GetType("System.Decimal"))
        Next

        '---
        NewTable.PrimaryKey = New DataColumn() {NewTable.Columns("ID")}
        NewTable.EndInit()

        ' Each total expression sums the kind columns with nulls treated as 0; for kinds A and B
        ' with Dist hours, CalcStrDist becomes "IsNull(ADist,0) + IsNull(BDist,0)".
        Dim CalcStrCourse As String = ""
        Dim CalcStrDist As String = ""
        Dim CalcStrInter As String = ""
        For Each cGrad As CColumn In fRUP.ModulPlan.ColumnsVZColl
            If cGrad.HasPrPreparing Then CalcStrCourse &= If(CalcStrCourse = "", "", " + ") & "IsNull(" & cGrad.Name & "PrPreparing,0)"
            If cGrad.HasDistH Then CalcStrDist &= If(CalcStrDist = "", "", " + ") & "IsNull(" & cGrad.Name & "Dist,0)"
            If cGrad.HasInter Then CalcStrInter &= If(CalcStrInter = "", "", " + ") & "IsNull(" & cGrad.Name & "Inter,0)"
        Next
        ' Because the totals are expression columns, they recompute whenever a kind cell changes,
        ' so the filter and the Itogo columns need no manual refresh.
        NewTable.Columns("PrPreparingItogo").Expression = fRUP.GetRoundExpression(CalcStrCourse)
        NewTable.Columns("DistItogo").Expression = fRUP.GetRoundExpression(CalcStrDist)
        NewTable.Columns("InterItogo").Expression = fRUP.GetRoundExpression(CalcStrInter)
    End Sub
    ''' <summary>
    ''' Rebuilds NewTable from the plan and rebinds it. It walks levels, then objects, courses and
    ''' semesters, and adds grid rows only where hour data exists.
    ''' </summary>
    Public Sub FillData(isAllRowVisible)
        CreateDataTable()
        For lvl As Integer = 1 To fRUP.CountLevel
            ' Same base filter as ChangeDataFilter: two object types are excluded, empty objects
            ' are dropped, the profile filter from DefFilterOOPCode applies, and rows come in
            ' PNumber order.
            For Each rwDTLvl As DataRow In fRUP.ModulPlan.Plans(lvl).Select("TypeObject<>" & TypeObject.Объединение & " and TypeObject<>" & TypeObject.Максимум & " and IsNotEmpty=true and " & fRUP.DefFilterOOPCode("IDProfil", 0), "PNumber ASC")
                ' vRow is the course number, 1 to CountC.
                For vRow As Integer = 1 To fRUP.CountC
                    ' flDisc becomes True only for a discipline that has no full-time (Очная) hour
                    ' row in this course with a work code above 0 and below Практика.
                    Dim flDisc As Boolean = False
                    If rwDTLvl.Item("TypeObject") = TypeObject.Дисциплина And
                       fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы<" & ViewWorks.Практика & " and КодВидаРаботы>0" & " and Переаттестовано=false and IsNull(Курс,0)=" & vRow & " and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Очная).Length = 0 Then
                        flDisc = True
                    End If
                    ' This check applies when the course has no full-time Индекс row. A discipline
                    ' is skipped only if it also has no hours (flDisc), and any other object type
                    ' is always skipped, because flDisc stays False for it.
                    If fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы=" & HoursType.Индекс & " and Переаттестовано=false and IsNull(Курс,0)=" & vRow & " and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Очная).Length = 0 Then
                        If rwDTLvl.Item("TypeObject") = TypeObject.Дисциплина Then
                            If flDisc Then Continue For
                        Else
                            If Not flDisc Then Continue For
                        End If
                    End If
                    'цикл по семестрам
                    For iIm As Integer = 1 To fRUP.CountI
                        ' Full-time Индекс rows of this course and semester, not re-certified,
                        ' with a positive count; each one produces a grid row.
                        Dim rowsImNewPr As ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы=" & HoursType.Индекс & " and Переаттестовано=false and IsNull(Курс,0)=" & vRow & " and IsNull(Семестр,0)=" & iIm & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Очная, "Курс ASC, Семестр ASC")
                        If rowsImNewPr.Length = 0 Then
                            ' Without an Индекс row, only disciplines can still get a row, through
                            ' the module-form rows below.
                            If rwDTLvl.Item("TypeObject") <> TypeObject.Дисциплина Then Continue For

                            'новая обработка для заплаток (без нагрузки). должно быть только одно значение
                            Dim rowsImNewPrPr As ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы>=" & HoursType.Самост & " and IsNull(Курс,0)=" & vRow & " and IsNull(Семестр,0)=" & iIm & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Модуль, "Курс ASC, Семестр ASC, КодВидаРаботы ASC")
                            If rowsImNewPrPr.Length = 0 Then Continue For

                            ' The row is added to the table before its values are set, so
                            ' expression totals recompute as each kind value is written.
                            Dim NewPrRow As DataRow = NewTable.NewRow()
                            InitNewPPRow(NewPrRow, rwDTLvl, vRow, iIm)
                            NewTable.Rows.Add(NewPrRow)
                            NewPrRow("ZET") = DBNull.Value
                            NewPrRow("Hours") = DBNull.Value

                            For Each rowImNewPrPr As ПланыНовыеЧасыRow In rowsImNewPrPr
                                'цикл по видам работы плана
                                Dim cVZ As CColumn = fRUP.ModulPlan.ColumnsVZColl(rowImNewPrPr.КодВидаРаботы)
                                ' Only the PrPreparing columns are filled here, so such rows never
                                ' show Dist or Inter values.
                                If cVZ.HasPrPreparing Then NewPrRow(cVZ.Name & "PrPreparing") = Main.SetValueIsDBNull(rowImNewPrPr("Количество"))
                            Next
                        End If

                        'цикл по всем строкам по курсу и семестру
                        If rowsImNewPr.Length > 0 Then
                            '-----------------
                            For Each rowImNewPr As ПланыНовыеЧасыRow In rowsImNewPr
                                ' One grid row per Индекс row. Several Индекс rows for the same
                                ' course and semester give several rows with identical copied
                                ' values.
                                Dim NewPrRow As DataRow = NewTable.NewRow()
                                InitNewPPRow(NewPrRow, rwDTLvl, vRow, iIm)
                                NewTable.Rows.Add(NewPrRow)
                                'добавление данных в строку
                                If rwDTLvl.Item("isWithoutZET") = True Then
                                    ' Objects without credit units show only the hour count.
                                    NewPrRow("ZET") = DBNull.Value
                                    NewPrRow("Hours") = Main.SetValueIsDBNull(rowImNewPr.Количество)
                                Else
                                    NewPrRow("Hours") = Main.SetValueIsDBNull(rowImNewPr.Количество)

                                    ' Credit units come from the full-time Практика row of the
                                    ' same course and semester.
                                    Dim rowsZET As ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы=" & ViewWorks.Практика & " and Переаттестовано=false and IsNull(Курс,0)=" & rowImNewPr.Курс & " and IsNull(Семестр,0)=" & rowImNewPr.Семестр & " and КодТипаЧасов=" & HoursForm.Очная)
                                    ' If no such row exists, indexing the empty array throws, and
                                    ' the catch leaves ZET null.
                                    Try
                                        NewPrRow("ZET") = Main.SetValueIsDBNull(rowsZET(0).Количество)
                                    Catch e As Exception
                                        'строка з.е. не найдена
                                        NewPrRow("ZET") = DBNull.Value
                                    End Try
                                End If
                                '--------- По видам итого ----------------
                                For j As Integer = 1 To 3
                                    ' Same code and suffix pairs as in RunDesigner: 5 with
                                    ' PrPreparing, 4 with Dist, 2 with Inter.
                                    Dim HColText As String = ""
                                    Dim HColTypeH As Integer
                                    Select Case j
                                        Case 1 : HColTypeH = 5 : HColText = "PrPreparing"
                                        Case 2 : HColTypeH = 4 : HColText = "Dist"
                                        Case 3 : HColTypeH = 2 : HColText = "Inter"
                                    End Select

                                    ' With CountS = 0, each kind takes the count of its own row
                                    ' for this course and semester in that hour form.
                                    If fRUP.CountS = 0 Then
                                        ' Rows for a kind without that form are read but not
                                        ' written, because of the cVZ(HColTypeH) test below.
                                        Dim ImNewPrAll As ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы>=" & HoursType.Самост & " and IsNull(Курс,0)=" & vRow & " and IsNull(Семестр,0)=" & iIm & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HColTypeH, "Курс ASC, Семестр ASC, КодВидаРаботы ASC")
                                        For Each rImNewPrAll As ПланыНовыеЧасыRow In ImNewPrAll
                                            Dim cVZ As CColumn = fRUP.ModulPlan.ColumnsVZColl(rImNewPrAll.КодВидаРаботы)
                                            If cVZ(HColTypeH) Then NewPrRow(cVZ.Name & HColText) = Main.SetValueIsDBNull(rImNewPrAll("Количество"))
                                        Next
                                    Else
                                        'считаем что  цикл <= 1 и подгруппа >=1
                                        For Each cVZ As CColumn In fRUP.ModulPlan.ColumnsVZColl
                                            If cVZ(HColTypeH) Then
                                                ' With CountS > 0, each kind's value is the sum over
                                                ' all rows of the course that have a session set.
                                                ' When no rows match, Compute returns DBNull and the
                                                ' cell stays empty.
                                                NewPrRow(cVZ.Name & HColText) = fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rwDTLvl.Item("ID") & " and КодВидаРаботы=" & cVZ.ID & " and IsNull(Курс,0)=" & vRow & " and IsNull(Сессия,0)>0 and КодТипаЧасов=" & HColTypeH)
                                            End If
                                        Next
                                    End If
                                Next
                                '-----------------------
                            Next
                        End If

                    Next
                Next
            Next
        Next
        ' Rebinds the grid to a new filtered view of the new table.
        ChangeDataFilter()
    End Sub
    ''' <summary>
    ''' Copies the identity and display fields of a level row and stamps the course and semester.
    ''' </summary>
    Private Sub InitNewPPRow(vNewRow As DataRow, vRow As DataRow, Optional vCourse As Integer = 0, Optional vImestr As Integer = 0)
        vNewRow("IDDisc") = vRow("ID")
        vNewRow("IDBlock") = vRow("IDBlock")
        vNewRow("IDProfil") = vRow("IDProfil")
        vNewRow("TypeObject") = vRow("TypeObject")
        vNewRow("VidObject") = vRow("VidObject")
        vNewRow("TypePr") = vRow("TypePr")
        vNewRow("LevelNum") = vRow("LevelNum")
        vNewRow("isWithoutZET") = vRow("isWithoutZET")
        vNewRow("IsDiff") = vRow("IsDiff")
        vNewRow("IsNotEmpty") = vRow("IsNotEmpty")
        vNewRow("IsSelect") = vRow("IsSelect")
        vNewRow("Index") = vRow("Index")
        vNewRow("Name") = vRow("Name")
        vNewRow("Course") = vCourse
        '
        vNewRow("Im") = vImestr
        ' Imestr numbers semesters across courses: with CountI = 2, course 3 semester 1 gives (3 -
        ' 1) * 2 + 1 = 5. CellValueChanged and RowCellStyle append this number to kind names to
        ' address level-row columns.
        vNewRow("Imestr") = (vCourse - 1) * fRUP.CountI + vImestr

        vNewRow("Adaptation") = vRow("Adaptation")
        vNewRow("UseOnlineCourse") = vRow("UseOnlineCourse")
        vNewRow("TypeImgAdaptOnline") = vRow("TypeImgAdaptOnline")
        vNewRow("PNumber") = vRow("PNumber")
    End Sub
    ''' <summary>
    ''' Custom painting covers the Index cell (selection, mismatch, status and icon markers) and a
    ''' left separator line before the ZET, Itogo and first kind columns.
    ''' </summary>
    Private Sub fGrid_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles fGrid.CustomDrawCell
        Dim gView As GridView = TryCast(sender, GridView)
        Dim r As DataRow = gView.GetDataRow(e.RowHandle)
        '
        If e.Column.VisibleIndex = 0 And gView.IsMasterRowEmpty(e.RowHandle) Then _
           CType(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty

        'Обработка закраски параметров
        Dim rectF As Rectangle
        'Index
        If e.Column.FieldName = "Index" Then
            'Выделяем строку
            rectF = e.Bounds
            rectF.Inflate(1, 1)
            ' Selection tint is painted only while this view holds focus, so a selected row in an
            ' unfocused grid is not highlighted.
            If gView.IsRowSelected(e.RowHandle) And gView.Equals(gView.GridControl.FocusedView) Then
                rectF.Inflate(-1, -1)
                e.Graphics.FillRectangle(If(gView.IsRowSelected(e.RowHandle), Brushes.MistyRose, Brushes.MintCream), rectF)
            End If
            'Заполнение номера строки

            rectF = e.Bounds
            ' rectF is the text area; each marker below moves it right so the text does not
            ' overlap.
            rectF.Inflate(-1, 0)
            'Выставление шрифта и выравнивания
            e.Appearance.Font = New Font("Tahoma", 7)
            e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
            ' IsDiff rows get a turquoise fill with a 3x3 crimson square in the top-left corner,
            ' and the text moves 5 pixels right.
            If r("IsDiff") Then
                'Закраска строки рассогласования
                rectF = e.Bounds
                rectF.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.Turquoise, rectF)

                Dim rectFF As Rectangle = e.Bounds
                rectFF.Inflate(-1, -1)
                rectFF.Width = 3
                rectFF.Height = 3
                e.Graphics.FillRectangle(Brushes.Crimson, rectFF)

                rectF = e.Bounds
                rectF.Inflate(-5, 0)
            End If
            ' A plan row flagged НеСчитатьКонтроль gets a lime-green fill and a small blue square.
            ' The fill is inset 10 pixels when an IsDiff marker is already present.
            Dim rwRUPZapr As ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(r("IDDisc"))
            If Not rwRUPZapr Is Nothing AndAlso GetValueIsDBNull(rwRUPZapr("НеСчитатьКонтроль")) Then 'Проверка на статус План-контроль
                rectF = e.Bounds
                If r("IsDiff") Then
                    rectF.Inflate(-10, -1)
                Else
                    rectF.Inflate(-1, -1)
                End If
                e.Graphics.FillRectangle(Brushes.LimeGreen, rectF)

                Dim rectFF As Rectangle = e.Bounds
                rectFF.Inflate(-1, -6)
                rectFF.Width = 3
                rectFF.Height = 3
                e.Graphics.FillRectangle(Brushes.Blue, rectFF)

                rectF = e.Bounds
                rectF.Inflate(-5, 0)
            End If
            If GetValueIsDBNull(r("Adaptation")) Then
                rectF = e.Bounds
                ' Inflate(-1, -Height \ 2 + 5) moves the icon's top down; with a 16-pixel row it
                ' sits 3 pixels below the cell top, and the box is then cut to 10x10.
                rectF.Inflate(-1, -rectF.Height \ 2 + 5)
                rectF.Height = 10
                rectF.Width = 10
                e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(3), rectF)
                '
                rectF = e.Bounds
                rectF.Inflate(-12, 0)
                rectF.Width = e.Bounds.Width - 12
                ' When both flags are set, the text is drawn by the UseOnlineCourse branch
                ' instead, with a wider offset.
                If Not GetValueIsDBNull(r("UseOnlineCourse")) Then e.Appearance.DrawString(e.Cache, e.DisplayText, rectF)
                e.Handled = True
            End If

            If GetValueIsDBNull(r("UseOnlineCourse")) Then
                rectF = e.Bounds
                ' With an Adaptation icon present, the online-course icon moves 10 pixels right,
                ' and the text then starts 23 pixels in instead of 12.
                rectF.Inflate(If(GetValueIsDBNull(r("Adaptation")), -11, -1), -rectF.Height \ 2 + 4)
                rectF.Height = 10
                rectF.Width = 10
                e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(8), rectF)
                '
                rectF = e.Bounds
                rectF.Inflate(If(GetValueIsDBNull(r("Adaptation")), -23, -12), 0)
                rectF.Width = e.Bounds.Width - (If(GetValueIsDBNull(r("Adaptation")), 23, 12))
                e.Appearance.DrawString(e.Cache, e.DisplayText, rectF)
                e.Handled = True
            End If
            ' Plain rows draw the text in rectF, which already carries any shift from the IsDiff
            ' or status markers.
            If Not GetValueIsDBNull(r("Adaptation")) AndAlso Not GetValueIsDBNull(r("UseOnlineCourse")) Then e.Appearance.DrawString(e.Cache, e.DisplayText, rectF)
            ' The Index cell is always fully custom-drawn, so the grid's default text never
            ' appears under the markers.
            e.Handled = True
        End If

        ' A black line at the left edge of these columns separates ZET and each band's total and
        ' first kind column from the columns before them.
        If e.Column.FieldName = "ZET" OrElse e.Column.FieldName = "PrPreparingItogo" OrElse e.Column.FieldName = FirstHColName(5) _
            OrElse e.Column.FieldName = "DistItogo" OrElse e.Column.FieldName = FirstHColName(4) _
            OrElse e.Column.FieldName = "InterItogo" OrElse e.Column.FieldName = FirstHColName(2) Then
            'обводка для подчета
            rectF = e.Bounds
            rectF.Inflate(1, 1)
            e.Appearance.FillRectangle(e.Cache, rectF)
            '
            e.Graphics.DrawLine(Pens.Black, e.Bounds.Left - 1, e.Bounds.Top - 1, e.Bounds.Left - 1, e.Bounds.Bottom + 1)
            e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Group rows for IDBlock show the block's identifier, a dot and Цикл. The dot is left out when
    ''' the identifier is empty, and "-" is shown when the value is empty or the block is not found.
    ''' </summary>
    Private Sub fGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles fGrid.CustomColumnDisplayText
        If e.IsForGroupRow AndAlso e.Column.FieldName = "IDBlock" Then
            Dim rwBlock As ПланыЦиклыRow = Nothing
            If e.Value Is Nothing OrElse e.Value.ToString = "" Then
                e.DisplayText = "-"
                Exit Sub
            Else
                rwBlock = fRUP.PlanDS.ПланыЦиклы.FindByКод(e.Value)
                If rwBlock Is Nothing Then
                    e.DisplayText = "-"
                    Exit Sub
                End If
            End If
            '
            If fRUP.OST > 3 Then
                ' When OST > 3, the identifier is first passed through GetGosIndexBlock.
                e.DisplayText = GetGosIndexBlock(rwBlock("Идентификатор")) & If(rwBlock("Идентификатор") <> "", ".", "") & rwBlock("Цикл")
            Else
                e.DisplayText = rwBlock("Идентификатор") & If(rwBlock("Идентификатор") <> "", ".", "") & rwBlock("Цикл")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adjacent IsSelect cells merge only when both the select value and the Name match, so one
    ''' selection cell spans the semester rows of one object.
    ''' </summary>
    Private Sub fGrid_CellMerge(ByVal sender As Object, ByVal e As CellMergeEventArgs) Handles fGrid.CellMerge
        Dim gView As GridView = TryCast(sender, GridView)
        Try
            If e.Column.FieldName = "IsSelect" Then
                ' GetValueIsDBNull turns the Boolean into a number, so null and False compare
                ' equal.
                Dim Select1 As Integer = GetValueIsDBNull(gView.GetRowCellValue(e.RowHandle1, e.Column))
                Dim Select2 As Integer = GetValueIsDBNull(gView.GetRowCellValue(e.RowHandle2, e.Column))
                Dim Name1 As String = Convert.ToString(gView.GetRowCellValue(e.RowHandle1, gView.Columns("Name")))
                Dim Name2 As String = Convert.ToString(gView.GetRowCellValue(e.RowHandle2, gView.Columns("Name")))
                e.Merge = (Select1 = Select2) And (Name1 = Name2)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets fonts and backgrounds per cell. No styling applies when there is no data row or CountS
    ''' &gt; 0.
    ''' </summary>
    Private Sub fGrid_RowCellStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Handles fGrid.RowCellStyle
        Dim gView As GridView = TryCast(sender, GridView)
        Dim rwDisp As DataRow = gView.GetDataRow(e.RowHandle)
        If rwDisp Is Nothing OrElse fRUP.CountS > 0 Then Exit Sub

        Dim rwLvl As DataRow = fRUP.ModulPlan.Plans(rwDisp("LevelNum")).Rows.Find(rwDisp("IDDisc"))
        Dim GrAdd As String = ""
        ' Objects that are a Специализация, or that have one as an ancestor in ПланыСтроки, are
        ' shown in gray italics; columns right of Hours are also underlined.
        If (rwDisp("VidObject") = VidObject.Специализация) OrElse (NotSelectObject(fRUP.PlanDS.ПланыСтроки.FindByКод(rwDisp("IDDisc")))) Then
            e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Italic)
            If (e.Column.VisibleIndex > gView.Columns("Hours").VisibleIndex) Then
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Italic Or FontStyle.Underline)
            End If
            e.Appearance.ForeColor = Color.DimGray
        End If
        ' Only columns with a kind ID in Tag are highlighted. While printing this is skipped, and
        ' the white background set below wins.
        If e.Column.Tag <> 0 AndAlso Not flagPrinting Then
            ' GrAdd names the level-row column holding this kind's plan hours for this absolute
            ' semester, for example kind name plus "5".
            GrAdd = fRUP.ModulPlan.ColumnsVZColl(e.Column.Tag).Name & rwDisp("Imestr")
            e.Appearance.BackColor = Constants.cPaleGreen
            ' These are the same conditions under which fGrid_ShowingEditor cancels editing, so a
            ' cell painted with the pale default color is the one that cannot be edited. A change
            ' to one list needs the same change in the other.
            If Not rwLvl Is Nothing AndAlso ((GetValueIsDBNull(rwDisp("VidObject")) = VidObject.Специализация AndAlso Not fRUP.ModulPlan.IsMultiselect(rwLvl) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(rwLvl) AndAlso Not fRUP.PlanParamRow.IsNotEqualsVZ AndAlso Not fRUP.ModulPlan.RUP.PlanParamRow.IsNotEqualsOther) _
                OrElse GetValueIsDBNull(rwLvl(GrAdd)) = 0 OrElse
                fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rwLvl("ID") & " and (КодЗапрета=" & LockType.РазницаОбъемы & " or КодЗапрета=" & LockType.ВыбордлаВз & ")").Length > 0) Then
                e.Appearance.BackColor = Color.FromArgb(255, 255, 255, 243)
            End If
        End If
        If flagPrinting Then e.Appearance.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Walks up КодРодителя links and returns True as soon as this row or any ancestor is a
    ''' Специализация. It returns False at a root or a missing row.
    ''' </summary>
    Private Function NotSelectObject(ByVal beg_obj As ПланыСтрокиRow) As Boolean
        If beg_obj Is Nothing Then
            Return False
        ElseIf beg_obj.ВидОбъекта = VidObject.Специализация Then
            Return True
        ElseIf Not beg_obj.IsКодРодителяNull() Then
            Return NotSelectObject(fRUP.PlanDS.ПланыСтроки.FindByКод(beg_obj.КодРодителя))
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes an edited hour cell back to the plan: it caps the value, stores it in the level row,
    ''' updates hour rows, copies it to sibling choice objects and refreshes the parent level.
    ''' </summary>
    Private Sub fGrid_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles fGrid.CellValueChanged
        Dim dRow As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If dRow Is Nothing Then Exit Sub

        Dim rwDT As DataRow = fRUP.ModulPlan.Plans(dRow("LevelNum")).Rows.Find(dRow("IDDisc"))
        If Not rwDT Is Nothing Then
            Dim colName As String = e.Column.FieldName
            Dim intTH As Integer = 0
            ' The suffix sets the hour-form code and is stripped, so colName becomes the bare kind
            ' name whose per-semester column holds the plan hours.
            If InStr(colName, "Inter") Then intTH = TypeH.Интер : colName = Replace(colName, "Inter", "")
            If InStr(colName, "Dist") Then intTH = TypeH.Дист : colName = Replace(colName, "Dist", "")
            If InStr(colName, "PrPreparing") Then intTH = TypeH.ПрПреп : colName = Replace(colName, "PrPreparing", "")

            ' The entered value is capped at the plan's hours for that kind and semester; entering
            ' 40 where the plan has 34 stores 34.
            If GetValueIsDBNull(dRow(e.Column.FieldName)) > GetValueIsDBNull(rwDT(colName & dRow("Imestr"))) Then
                dRow(e.Column.FieldName) = rwDT(colName & dRow("Imestr"))
            End If
            ' The capped value is stored in the level row's column named field name plus Imestr.
            rwDT(e.Column.FieldName & dRow("Imestr")) = dRow(e.Column.FieldName)

            ' UpdateHours receives the course and the semester within the course (Im), not the
            ' absolute Imestr.
            fRUP.ModulPlan.UpdateHours(dRow("IDDisc"), e.Column.Tag, GetValueIsDBNull(dRow(e.Column.FieldName)), GetValueIsDBNull(dRow("Course")), GetValueIsDBNull(dRow("Im")), intTH, False, Nothing, False)

            '---------заполнение по семестрам в объекте
            If (rwDT("VidObject") = VidObject.ПоВыбору AndAlso Not fRUP.PlanParamRow.IsNotEqualsVZ AndAlso Not fRUP.ModulPlan.IsMultiselect(rwDT) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(rwDT) AndAlso GetValueIsDBNull(rwDT("PzType")) = PzType.ПустышкаДисцеплина) Then
                ' For a ПоВыбору placeholder discipline with shared volumes, every other non-empty
                ' sibling under the same parent (Объединение excluded) gets the same value in its
                ' level row, in its hour rows and in its visible grid row.
                Dim rowsObjRUPNewPrIm As DataRow() = fRUP.ModulPlan.Plans(dRow("LevelNum")).Select("ID<>" & rwDT("ID") & " and IDParent=" & rwDT("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Объединение) 'неявно
                For j As Integer = 0 To rowsObjRUPNewPrIm.Length - 1
                    Dim rowObjRUPNewPrIm As DataRow = rowsObjRUPNewPrIm(j)
                    rowObjRUPNewPrIm(e.Column.FieldName & dRow("Imestr")) = dRow(e.Column.FieldName)
                    '-- таблица НовыхПР.
                    fRUP.ModulPlan.UpdateHours(rowObjRUPNewPrIm("ID"), e.Column.Tag, GetValueIsDBNull(dRow(e.Column.FieldName)), GetValueIsDBNull(dRow("Course")), GetValueIsDBNull(dRow("Im")), intTH, False, Nothing, False)
                    '-- таблица строк грида
                    Dim rowsNewTable As DataRow() = NewTable.Select("IDDisc=" & rowObjRUPNewPrIm("ID") & " and Course=" & GetValueIsDBNull(dRow("Course")) & " and Im=" & GetValueIsDBNull(dRow("Im")))
                    ' Only the first grid row with the same object, course and semester is
                    ' updated; other rows for it keep their old value.
                    If rowsNewTable.Length > 0 Then
                        rowsNewTable(0)(e.Column.FieldName) = dRow(e.Column.FieldName)
                    End If
                Next
            End If
            ' Below the top level, the parent level's semester hours are recomputed from the
            ' children, except for Специализация objects.
            If dRow("LevelNum") > 1 And rwDT("VidObject") <> VidObject.Специализация Then
                fRUP.ModulPlan.FillImestrHoursVZ(rwDT("IDParent"), rwDT("LevelNum") - 1, fRUP.Plan.GetVZ(e.Column.Tag), GetValueIsDBNull(dRow("Course")), GetValueIsDBNull(dRow("Im")), intTH, False, fRUP.CountS > 0)
            End If
        End If
        ' Commits the changes made to the edited row during this handler.
        dRow.EndEdit()
    End Sub
    ''' <summary>
    ''' Normalizes hour input: Boolean values pass unchanged, a comma becomes a dot, non-numeric or
    ''' empty text counts as 0, and 0 is stored as null. So "1,5" becomes "1.5" and "abc" becomes an
    ''' empty cell.
    ''' </summary>
    Private Sub fGrid_ValidatingEditor(ByVal sender As Object, ByVal e As BaseContainerValidateEditorEventArgs) Handles fGrid.ValidatingEditor
        If TypeOf e.Value Is Boolean Then Exit Sub
        Dim str2 As String = If(IsDBNull(e.Value), "", e.Value)
        If Not str2 = "" Then
            str2 = Replace(str2, ",", ".")
            If Not IsNumeric(str2) Then str2 = "0"
        Else
            str2 = "0"
        End If
        If CDbl(str2) = 0 Then
            e.Value = DBNull.Value
        Else
            e.Value = str2
        End If
    End Sub
    ''' <summary>
    ''' Blocks editing of locked hour cells. When CountS &gt; 0 nothing is blocked here, and the
    ''' band columns are already read-only.
    ''' </summary>
    Private Sub fGrid_ShowingEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles fGrid.ShowingEditor
        Dim gView As GridView = TryCast(sender, GridView)
        '
        Dim dRow As DataRow = TryCast(gView.GridControl.FocusedView, GridView).GetFocusedDataRow()
        If dRow Is Nothing OrElse fRUP.CountS > 0 Then
            Exit Sub
        End If
        Dim rwLvl As DataRow = fRUP.ModulPlan.Plans(dRow("LevelNum")).Rows.Find(dRow("IDDisc"))
        ' Same level-row column name as in RowCellStyle: kind name plus absolute semester.
        Dim GrAdd As String = fRUP.ModulPlan.ColumnsVZColl(gView.FocusedColumn.Tag).Name & dRow("Imestr")
        ' Editing is cancelled for an unshared Специализация under these plan settings, when the
        ' plan has 0 hours for the kind and semester, or when the row has a РазницаОбъемы or
        ' ВыбордлаВз lock.
        If Not rwLvl Is Nothing AndAlso ((GetValueIsDBNull(dRow("VidObject")) = VidObject.Специализация AndAlso Not fRUP.ModulPlan.IsMultiselect(rwLvl) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(rwLvl) AndAlso Not fRUP.PlanParamRow.IsNotEqualsVZ AndAlso Not fRUP.ModulPlan.RUP.PlanParamRow.IsNotEqualsOther) _
            OrElse GetValueIsDBNull(rwLvl(GrAdd)) = 0 OrElse
            fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rwLvl("ID") & " and (КодЗапрета=" & LockType.РазницаОбъемы & " or КодЗапрета=" & LockType.ВыбордлаВз & ")").Length > 0) Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Default property returning the field name of the first kind, in ColumnsVZColl order, that
    ''' has the given form: 5 gives PrPreparing, 4 Dist, 2 Inter. It returns "" for any other code
    ''' or when no kind has the form.
    ''' </summary>
    Default Public ReadOnly Property FirstHColName(ByVal vHoursForm As Integer) As String
        Get
            For Each cVZ As CColumn In fRUP.ModulPlan.ColumnsVZColl
                If vHoursForm = 5 AndAlso cVZ.HasPrPreparing Then
                    Return cVZ.Name & "PrPreparing"
                ElseIf vHoursForm = 4 AndAlso cVZ.HasDistH Then
                    Return cVZ.Name & "Dist"
                ElseIf vHoursForm = 2 AndAlso cVZ.HasInter Then
                    Return cVZ.Name & "Inter"
                End If
            Next
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Creates a new view over NewTable each time and binds it, so any change in settings takes
    ''' effect only when this method runs.
    ''' </summary>
    Public Sub ChangeDataFilter()
        Dim dView As DataView = New DataView(NewTable)
        Dim fltStr = ""
        ' When not everything is shown, a row is kept only if its total is above 0 for at least
        ' one visible hours form. With no visible hours form, the totals do not restrict the rows.
        If Not fRUP.ShowAllPrPrep Then
            If fRUP.Settings.VisibleOnlyHoursForm(5) Then fltStr = "IsNull(PrPreparingItogo,0)>0"
            If fRUP.Settings.VisibleOnlyHoursForm(4) Then fltStr = fltStr & If(fltStr = "", "", " or ") & "IsNull(DistItogo,0)>0"
            If fRUP.Settings.VisibleOnlyHoursForm(2) Then fltStr = fltStr & If(fltStr = "", "", " or ") & "IsNull(InterItogo,0)>0"
        End If
        dView.RowFilter = "TypeObject<>" & TypeObject.Объединение & " and TypeObject<>" & TypeObject.Максимум & " and IsNotEmpty=true" & If(fRUP.ShowAllPrPrep OrElse fltStr = "", "", " and (" & fltStr & ")")
        ' Setting the DataSource makes the grid reload from the new view.
        Grid.GridControl.DataSource = dView
    End Sub
    ''' <summary>
    ''' Prints or exports the grid with a header and footer, and temporarily changes the grid's
    ''' appearance for the output.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim PCL As PrintableComponentLink = Main.GetPrintableComponentLink()
        Dim ShName = "ПРАКТИЧЕСКАЯ ПОДГОТОВКА     " + fRUP.RUPInfoForPrint(False, True)
        Dim PageHF As PageHeaderFooter = TryCast(PCL.PageHeaderFooter, PageHeaderFooter)
        FillPageHeaderFooter(PageHF, fRUP, CopyT, ShName, "", "")
        If fRUP.Settings.Print.HideHeaderFooter Then
            PageHF.Header.Content.Clear()
            PageHF.Footer.Content.Clear()
        End If
        '
        flagPrinting = True
        ' Hiding IsSelect for the output is undone after the document is produced.
        If fRUP.Settings.Print.Plan_HideColIsSelect Then
            Grid.Bands("grSelectBand").Visible = False
            Grid.Columns("IsSelect").Visible = False
        End If
        ' Index visibility follows the main designer grid for the output; afterwards it is always
        ' turned back on.
        Grid.Columns("Index").Visible = PDes.DPlanModule.MainGrid.Columns("Index").Visible
        ' LevelIndent 0 aligns rows left; -1 after output returns to the grid's default indent.
        If fRUP.Settings.Print.Plan_RowAlignLeft Then Grid.LevelIndent = 0
        PCL.Landscape = True
        ' The component printed is the form's grid control, which must be the control showing this
        ' view for the output to match.
        PCL.Component = PDes.Form.UcPrPrepHours1.GridControlPrPrep
        PCL.CreateDocument()
        ' Scale 1.0 keeps the document at its natural size.
        PCL.PrintingSystem.Document.ScaleFactor = 1.0F
        ' CopyT 1 exports to a single XLS file and CopyT 2 exports to PDF. Any other value
        ' previews or prints to the default printer, and print errors are shown to the user.
        If CopyT = 1 Then
            Dim XlsOptions As New XlsExportOptions
            XlsOptions.ExportMode = XlsExportMode.SingleFile
            PCL.ExportToXls(CorPath(fileSheetName), XlsOptions)
        ElseIf CopyT = 2 Then
            PCL.ExportToPdf(CorPath(fileSheetName))
        Else
            If flagPreview Then
                PCL.ShowPreviewDialog()
            Else
                Try
                    PCL.Print(New PrinterSettings().PrinterName)
                Catch ex As Exception
                    XtraMessageBox.Show(ex.Message)
                End Try
            End If
        End If
        ' Restoration happens after the export, preview or print call returns, so the preview
        ' shows the print styling.
        flagPrinting = False
        If fRUP.Settings.Print.Plan_RowAlignLeft Then Grid.LevelIndent = -1
        If fRUP.Settings.Print.Plan_HideColIsSelect Then
            Grid.Bands("grSelectBand").Visible = True
            Grid.Columns("IsSelect").Visible = True
            ' Restores IsSelect as the first visible column and Index as the second.
            Grid.Columns("IsSelect").VisibleIndex = 0
        End If
        Grid.Columns("Index").Visible = True
        Grid.Columns("Index").VisibleIndex = 1
    End Sub
    ''' <summary>
    ''' Shows or hides each band and its kind columns from the settings; the Itogo columns follow
    ''' their band's visibility.
    ''' </summary>
    Public Sub ChangeVisibleHoursForm()
        Dim VisInter As Boolean = fRUP.Settings.VisibleOnlyHoursForm(TypeH.Интер)
        Dim VisDist As Boolean = fRUP.Settings.VisibleOnlyHoursForm(TypeH.Дист)
        Dim VisPrPreparing As Boolean = fRUP.Settings.VisibleOnlyHoursForm(TypeH.ПрПреп)
        '
        For Each cVZ As CColumn In fRUP.ModulPlan.ColumnsVZColl
            If cVZ.HasPrPreparing Then Grid.Columns(cVZ.Name & "PrPreparing").Visible = VisPrPreparing
            If cVZ.HasDistH Then Grid.Columns(cVZ.Name & "Dist").Visible = VisDist
            If cVZ.HasInter Then Grid.Columns(cVZ.Name & "Inter").Visible = VisInter
        Next
        Grid.Bands("grPrPreparingBand").Visible = VisPrPreparing
        Grid.Bands("grDistBand").Visible = VisDist
        Grid.Bands("grInterBand").Visible = VisInter
    End Sub
    ''' <summary>
    ''' Footer cells get a vertical gradient, a dark gray border and centered text, except Name,
    ''' which is left-aligned.
    ''' </summary>
    Private Sub fGrid_CustomDrawFooterCell(sender As Object, e As DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs) Handles fGrid.CustomDrawFooterCell
        Dim r As Rectangle = e.Bounds
        e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center
        e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
        If e.Column.FieldName = "Name" Then
            e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Near
        End If
        e.Info.Appearance.BackColor = Constants.cColorGroupRow
        e.Info.Appearance.BackColor2 = Constants.cColorGroupRow2
        e.Info.Appearance.GradientMode = LinearGradientMode.Vertical
        e.Info.BackAppearance.DrawBackground(e.Cache, r)
        ControlPaint.DrawBorder(e.Graphics, r, Color.DarkGray, Solid)
        e.Appearance.DrawString(e.Cache, e.Info.DisplayText, e.Bounds)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Running total shared by all custom summaries; it relies on each summary completing Start,
    ''' Calculate and Finalize before the next one begins.
    ''' </summary>
    Private sumfield As Decimal
    ''' <summary>
    ''' Sums a column over selected rows of the active or main profile only. For a row in a block
    ''' with Факультативы set, the value counts in group footers but not in the total footer.
    ''' </summary>
    Private Sub fGrid_CustomSummaryCalculate(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs) Handles fGrid.CustomSummaryCalculate
        Dim gView As GridView = TryCast(sender, GridView)
        Dim aColumn As GridColumn = TryCast(gView.GridControl.FocusedView, GridView).FocusedColumn
        Dim Item As GridColumnSummaryItem = e.Item
        ' Rows without a data row, such as group rows, add nothing.
        If e.SummaryProcess = CustomSummaryProcess.Calculate AndAlso gView.GetDataRow(e.RowHandle) Is Nothing Then Exit Sub
        Select Case e.SummaryProcess
            Case CustomSummaryProcess.Start
                sumfield = 0

            Case CustomSummaryProcess.Calculate
                Dim flagFac As Boolean = False
                ' The block row tells whether the row belongs to an elective block.
                Dim rwPlan As ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(gView.GetDataRow(e.RowHandle)("IDBlock")))
                flagFac = gView.GetDataRow(e.RowHandle)("IsSelect") AndAlso
                    (GetValueIsDBNull(gView.GetDataRow(e.RowHandle)("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) OrElse
                     GetValueIsDBNull(gView.GetDataRow(e.RowHandle)("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодООП")))
                ' Example: a selected row with 4 hours in such a block adds 4 to its group footer
                ' and 0 to the total.
                If Not rwPlan Is Nothing Then
                    'считаем итого в строке 
                    flagFac = flagFac And (Not rwPlan.Факультативы Or (rwPlan.Факультативы And e.IsGroupSummary))
                End If
                If Not flagFac Then Exit Sub

                ' Null cells are skipped; with TotalValueReady the value is already final, so
                ' nothing is added.
                If Not IsDBNull(e.FieldValue) AndAlso Not e.TotalValueReady Then
                    sumfield += CSng(e.FieldValue)
                End If

            Case CustomSummaryProcess.Finalize

                ' Finalize stores the sum through SetValueIsDBNull.
                e.TotalValue = Main.SetValueIsDBNull(sumfield)
        End Select
    End Sub
End Class
