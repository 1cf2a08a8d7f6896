' Sets up the editors, column and band visibility, footer caption and backing table of a banded
' grid (Grid) whose layout depends on fRUP.TypeReduce. InitRepositoryEdit configures memo, check
' and lookup editors and binds the lookups to plan tables, so those tables must exist before it
' runs. ChangeVisibleColumns switches between the ReduceControls layout (selection and control
' columns) and the ReduceImestrs layout (Imestr, control type and session columns with cell
' merging), and calls ChangeVisibleCtrlColumns inside one data-update batch. CreateDataTable
' rebuilds NewTable with the fields the grid shows, and every column or band looked up by name
' here must exist in the grid.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Partial Public Class CGDReduceNew

    ''' <summary>
    ''' Run once before the grid is used, because each call adds another column to every lookup's
    ''' Columns collection.
    ''' </summary>
    Private Sub InitRepositoryEdit()
        ' AutoHeight with WordWrap lets rows grow to show wrapped text. AcceptsReturn False keeps
        ' Enter from inserting a line break. memo is left-aligned and memo2 is centred.
        With memo
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With
        With memo2
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = HorzAlignment.Center
            .Appearance.TextOptions.VAlignment = VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With
        ' DisplayText export writes "+" or "-" to exported files instead of the raw True/False
        ' values.
        chkSelect.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
        chkSelect.DisplayValueChecked = "+"
        chkSelect.DisplayValueUnchecked = "-"

        chkCtrlPereatt.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
        chkCtrlPereatt.DisplayValueChecked = "+"
        chkCtrlPereatt.DisplayValueUnchecked = "-"


        Dim dvBlocks As New DataView(fRUP.PlanDS.ПланыЦиклы)
        ' The filter hides every block whose ТипБлока equals the integer value of BlockTypes.DPP,
        ' so DPP blocks cannot be picked.
        Dim str As String = "[ТипБлока]<>" & CInt(BlockTypes.DPP)
        dvBlocks.RowFilter = str
        With LookUpEditBlock
            .ShowHeader = False
            .ShowFooter = False
            ' Each lookup follows the same pattern: one popup column, no header or footer, a popup
            ' sized to its content, and a blank cell when no value is set. The lookup shows
            ' Идентификатор but stores Код.
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dvBlocks
            .DisplayMember = "Идентификатор"
            .ValueMember = "Код"
        End With

        With LookUpEditPzType
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dtPzType
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        With LookUpEditPzCtrlType
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dtPzCtrlType
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        With LookUpEditMark
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = fRUP.dtPzOcenka
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        Dim dvControls As New DataView(fRUP.PlanDS.СправочникВидыРабот)
        ' Only work types with Код below 50 are offered as control types.
        Dim str4 As String = "[Код]<50"
        dvControls.RowFilter = str4

        With LookUpEditControl
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dvControls
            .DisplayMember = "Название"
            .ValueMember = "Код"
        End With

        With LookUpEditImestr
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Imestr"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dtImestrs
            .DisplayMember = "Imestr"
            ' Display and value members are both Imestr, so the cell stores the same number it
            ' shows.
            .ValueMember = "Imestr"
        End With
    End Sub

    ''' <summary>
    ''' Each entry in ColumnsCntrColl has two grid columns, Name and Name &amp; "P". Both are shown
    ''' only when the entry's IsVisible is True and the mode is ReduceControls. For example,
    ''' IsVisible True in ReduceImestrs mode still hides both columns.
    ''' </summary>
    Public Sub ChangeVisibleCtrlColumns()
        For Each collctrl As CColumn In fRUP.ModulPlan.ColumnsCntrColl
            Grid.Columns.Item(collctrl.Name).Visible = collctrl.IsVisible And fRUP.TypeReduce = TypeReduce.ReduceControls
            Grid.Columns.Item(collctrl.Name & "P").Visible = collctrl.IsVisible And fRUP.TypeReduce = TypeReduce.ReduceControls
        Next
        Grid.Bands.Item("ControlBand").Visible = (fRUP.TypeReduce = TypeReduce.ReduceControls)

        ' The CtrlPereattBand is a child of PereattBand, so it is toggled through its parent
        ' band's Children.
        Grid.Bands.Item("PereattBand").Children.Item("CtrlPereattBand").Visible = (fRUP.TypeReduce = TypeReduce.ReduceControls)
    End Sub

    Public Sub ChangeVisibleColumns()

        With Me.Grid
            ' BeginDataUpdate and EndDataUpdate group the many visibility, width and merge changes
            ' into a single refresh.
            .BeginDataUpdate()

            .Columns.Item("IsSelect").Visible = (fRUP.TypeReduce = TypeReduce.ReduceControls)
            ' The owning band follows the column, so no empty band header is left when the column
            ' is hidden. The same pairing is repeated for the columns below.
            .Columns.Item("IsSelect").OwnerBand.Visible = .Columns.Item("IsSelect").Visible

            ChangeVisibleCtrlColumns()

            If fRUP.TypeReduce = TypeReduce.ReduceImestrs Then
                ' These widths are set only when entering ReduceImestrs mode and are not restored
                ' in the other mode.
                .Columns.Item("ZETPereatt").Width = 52
                .Columns.Item("HoursPereatt").Width = 53
            End If
            .Columns.Item("Imestr").Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)
            .Columns.Item("Imestr").OwnerBand.Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)

            .Columns.Item("ControlType").Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)
            .Columns.Item("ControlType").OwnerBand.Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)

            Dim flagVidimSesPzType As Boolean
            ' The session column is shown only if all of these hold: the mode is ReduceImestrs,
            ' CountS is above 0, and Not of the FlagHideSessionInReduceTbl value from
            ' GetValueIsDBNull is true. In addition, ПереаттестацияДетали must be empty or have no
            ' row with КодВидаРабот strictly between 0 and WorkTypes.ControlTypes whose Сессия is
            ' null or 0. AndAlso stops at the first false part, so the parameter row and the
            ' Select run only when needed.
            flagVidimSesPzType = (fRUP.TypeReduce = TypeReduce.ReduceImestrs) AndAlso (fRUP.CountS > 0) AndAlso Not Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagHideSessionInReduceTbl")) AndAlso ((fRUP.PlanDS.ПереаттестацияДетали.Rows.Count = 0) OrElse (fRUP.PlanDS.ПереаттестацияДетали.Select("КодВидаРабот>0 and КодВидаРабот<" & WorkTypes.ControlTypes & " and IsNull(Сессия,0)=0").Length = 0))
            .Columns.Item("SessionName").Visible = flagVidimSesPzType
            .Columns.Item("SessionName").OwnerBand.Visible = flagVidimSesPzType
            .Columns.Item("PzTypeControl").Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)
            .Columns.Item("PzTypeControl").OwnerBand.Visible = (fRUP.TypeReduce = TypeReduce.ReduceImestrs)
            If (fRUP.TypeReduce = TypeReduce.ReduceImestrs) Then

                ' Cell merging must be enabled on the view as well as on each column before
                ' adjacent equal cells are joined.
                CType(.OptionsView, GridOptionsView).AllowCellMerge = True

                ' Every column is first allowed to merge. The lines after it then switch merging
                ' off for per-row values such as the index, name, semester and hour or ZET
                ' figures.
                For Each col As GridColumn In .Columns
                    col.OptionsColumn.AllowMerge = DefaultBoolean.True
                Next

                .Columns.Item("Index").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("Name").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("Imestr").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("ZETExp").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("HoursItogo").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("PzType").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("ZETPereatt").OptionsColumn.AllowMerge = DefaultBoolean.False
                .Columns.Item("HoursPereatt").OptionsColumn.AllowMerge = DefaultBoolean.False
                ' These columns are set to True explicitly even though the loop already did it, so
                ' each merge setting is listed in one place.
                .Columns.Item("ControlType").OptionsColumn.AllowMerge = DefaultBoolean.True
                .Columns.Item("Session").OptionsColumn.AllowMerge = DefaultBoolean.True
                .Columns.Item("SessionName").OptionsColumn.AllowMerge = DefaultBoolean.True
                .Columns.Item("PzTypeControl").OptionsColumn.AllowMerge = DefaultBoolean.True
                .Columns.Item("PzOcenka").OptionsColumn.AllowMerge = DefaultBoolean.True
                .Columns.Item("OrigImestr").OptionsColumn.AllowMerge = DefaultBoolean.True
            End If
            .EndDataUpdate()
        End With

    End Sub

    ''' <summary>
    ''' The ZET columns are hidden when the plan has no credit units. HoursItogo is resized in both
    ''' cases.
    ''' </summary>
    Public Sub ChangeVisibleZETColumns()
        With Grid
            .Columns.Item("ZETExp").Visible = Not fRUP.IsWithoutZE
            .Columns.Item("ZETPereatt").Visible = Not fRUP.IsWithoutZE
            .Columns.Item("HoursItogo").Width = 53
        End With
    End Sub

    ''' <summary>
    ''' The summary list is cleared first so repeated calls do not stack captions. A Custom summary
    ''' gets its value from the view's custom summary handling.
    ''' </summary>
    Public Sub UpdateSummaryName()
        CType(Grid.Columns.Item("Name"), GridColumn).Summary.Clear()
        ' TypeHours 0 gives "акад.", and any other value gives "астр.". EduSPO3p appends a
        ' practice clause, with " пр." added when YPrWithTO is set. For example, TypeHours 0,
        ' EduSPO3p True and YPrWithTO False give " Итого з.е./акад.часов (без факультативов и
        ' практик)".
        CType(Grid.Columns.Item("Name"), GridColumn).Summary.Add(DevExpress.Data.SummaryItemType.Custom, "Itogi", " Итого з.е./" & If(GetValueIsDBNull(fRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "часов (без факультативов" & If(fRUP.EduSPO3p, " и" & If(fRUP.YPrWithTO, " пр.", "") & " практик", "") & ")")
    End Sub

    ''' <summary>
    ''' Each call replaces NewTable with an empty table, so the grid must be rebound and refilled
    ''' afterwards. BeginInit and EndInit wrap the schema setup.
    ''' </summary>
    Private Sub CreateDataTable()

        NewTable = New DataTable
        NewTable.BeginInit()

        fRUP.AddColumn(NewTable, "ID", Type.GetType("System.Int32"))
        ' With the default seed 0 and step 1, new rows get IDs 0, 1, 2 and so on unless an ID is
        ' supplied.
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
        fRUP.AddColumn(NewTable, "IsSelect", Type.GetType("System.Boolean"))

        fRUP.AddColumn(NewTable, "Index", Type.GetType("System.String"))
        fRUP.AddColumn(NewTable, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(NewTable, "Course", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Im", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Imestr", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "PzType", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "HinZET", Type.GetType("System.Int32"))

        ' ZET values are Single so they can hold fractional credits, while hour columns stay
        ' Int32.
        fRUP.AddColumn(NewTable, "ZETExp", Type.GetType("System.Single"))
        fRUP.AddColumn(NewTable, "HoursItogo", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "ZETPereatt", Type.GetType("System.Single"))

        fRUP.AddColumn(NewTable, "HoursPereatt", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "ControlType", Type.GetType("System.Int32"))


        fRUP.AddColumn(NewTable, "Session", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "SessionName", Type.GetType("System.String"))
        fRUP.AddColumn(NewTable, "PzTypeControl", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "PzOcenka", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "Adaptation", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "UseOnlineCourse", Type.GetType("System.Boolean"))
        fRUP.AddColumn(NewTable, "TypeImgAdaptOnline", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "Number", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "IDPereatt", Type.GetType("System.Int32"))

        ' The Orig columns hold course, Im and semester values separate from Course, Im and
        ' Imestr. OrigImestr is one of the merge-enabled columns in ReduceImestrs mode.
        fRUP.AddColumn(NewTable, "OrigCourse", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "OrigIm", Type.GetType("System.Int32"))
        fRUP.AddColumn(NewTable, "OrigImestr", Type.GetType("System.Int32"))

        fRUP.AddColumn(NewTable, "IsDel", Type.GetType("System.Boolean"))
        ' With a default of False, new rows start as False rather than DBNull, so Boolean tests on
        ' IsDel need no null check.
        NewTable.Columns("IsDel").DefaultValue = False

        ' The primary key on ID enforces unique IDs and allows Rows.Find by ID.
        NewTable.PrimaryKey = New DataColumn() {NewTable.Columns("ID")}
        NewTable.EndInit()
    End Sub

End Class
