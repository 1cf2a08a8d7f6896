' RunDesigner rebuilds the main, header, footer and child grids while grid event handlers are
' detached and view updates are suspended, then restores both at the end. It configures band
' columns and summaries, rebuilds the column collection keyed by field name, applies visibility
' from plan settings, resets focus and binds header and footer to a shared view.
' InitRepositoryEdit prepares the in-place editors used in grid cells: image combo, memo and
' rich-text editors, check boxes, and lookups bound to tables of fRUP.PlanDS. SetExVisibility
' switches the HPlanEx column and the matching ColumnsVZColl entry together, and SetColumnMinWidth
' forces a minimum column width through reflection.
Imports SOLBEFEN
Imports SOLBEFEN.DB
Imports DevExpress.XtraGrid.Columns
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports System.Drawing
Imports DevExpress.XtraEditors.Events
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports System.Drawing.Printing
Imports UPVODLL.MyXtraGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports VB = Microsoft.VisualBasic

Partial Public Class CGDPlanModule

#Region " RepositoryItemEditors description "

    ' Ðåäàêòîðû ñòîëáöîâ
    ' Êàôåäðà

    ' Ïîëå äèñöèïëèíû

    ' Ñîäåðæàíèå

    ' Êîìïåòåíöèè

    ' Âûáîð

    ' Êîíòðîëü

    ' Ñåìåñòð

#End Region

    Public Sub RunDesigner()
        ' Handlers come off first so clearing and rebuilding columns fires no grid events. The
        ' returned list goes back to AddAllHandler_Grid as the last step, after every EndUpdate,
        ' so handlers see only the finished layout.
        Dim handlerList As SortedDictionary(Of String, String) = RemoveAllHandler_Grid(False)
        Dim updateState As String = AllGridBeginUpdates()
        FMainGridHeader.BeginUpdate()
        FMainGridFooter.BeginUpdate()

        ' Rup is assigned only when the main view is a MyBandedGridView; any other view type skips
        ' this step.
        Dim myGrid As MyBandedGridView = TryCast(FMainGrid, MyBandedGridView)
        If myGrid IsNot Nothing Then
            myGrid.Rup = fRUP
        End If

        ClearMainGrid(FMainGrid)
        ClearMainGrid(FMainGridHeader)
        ClearMainGrid(FMainGridFooter)

        Dim dv As DataView

        For Each gv As GridView In GridColl
            gv.UserCellPadding = New Padding(-1, 0, -1, 0)
        Next

        ' The main grid is built with True and header and footer with False. Only the main grid
        ' and the footer get totals from ItogSummary.
        RunDesignerBandColumns(FMainGrid, True)
        ItogSummary(FMainGrid)
        AddFormatConditionsInGrid(FMainGrid)
        RunDesignerBandColumns(FMainGridHeader, False)
        RunDesignerBandColumns(FMainGridFooter, False)
        ItogSummary(FMainGridFooter)

        ' All three child grids share the memo and memo2 editors. Only the first two get a child
        ' level name.
        RunDesignerChildGrid(FGridChild1, memo, memo2)
        FGridChild1.ChildGridLevelName = "Children_2"
        RunDesignerChildGrid(FGridChild2, memo, memo2)
        FGridChild2.ChildGridLevelName = "Children_3"
        RunDesignerChildGrid(FGridChild3, memo, memo2)

        With FMainGrid
            ' The collection is rebuilt from scratch and keyed by FieldName, so two columns with
            ' the same field name make Collection.Add raise an error. The fifth argument is True
            ' when the column's Tag maps to no parent plan or to one whose IsMain is set.
            fColumnsColl = New VB.Collection
            For Each col As Object In .Columns
                fColumnsColl.Add(New CColumn(CInt(col.AbsoluteIndex), CStr(col.Name), CStr(col.FieldName), CStr(col.FieldName), fModPlan.ParentPlan(CInt(col.tag)) Is Nothing OrElse fModPlan.ParentPlan(CInt(col.tag)).IsMain, CBool(col.Visible), False, False, False, False), CStr(col.FieldName))
            Next
            VisVisibleIndex(False) = True
            .GroupPanelText = ""
            .OptionsView.GroupFooterShowMode = GroupFooterShowMode.Hidden
            .ExpandAllGroups()
            ' Hides rows whose IDPart is null or 0 and rows flagged IsNotVisible. If FMainGrid is
            ' among GridColl, the loop further down replaces this filter with one that tests
            ' IDPart only.
            .ActiveFilterString = "IsNull([IDPart],0)<>0 and [IsNotVisible]=false"
        End With

        ' Selects the cells in row handle 1 that span the IsSelect through Cmpt columns.
        FGridChild1.SelectCells(1, FGridChild1.Columns("IsSelect"), 1, FGridChild1.Columns("Cmpt"))

        UpdateSummaryName(FMainGrid)
        UpdateSummaryName(FMainGridFooter)

        InitVisibleZETInfo(True)
        InitVisibleETInfo(True)
        InitVisibleVZInfo()
        InitVisibleContrlInfo(False)
        InitVisibleCtrlModInfo()
        VisSokrColumn(True) = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
        ChangeVisiblePartColumns(False)
        ChangeVisibleItogoColumns()
        ChangeVisibleInterElectItogColumns()
        ChangeVisibleVarSPOColumns()
        ' Runs after the default visibility calls, so saved plan parameters override them when
        ' SaveParam is on.
        If fRUP.Settings.SaveParam Then
            InitVisibleInfo(fRUP.PlanParamRow)
        End If
        SetExInvisibleInSPO3p()
        VisibleCourse()
        ChangeVisibleColumnsInGrid("", False)

        ' asZaoch chooses which filter flag is switched on: IsFilterSession or IsFilterImestr.
        If asZaoch Then
            IsFilterSession = True
        Else
            IsFilterImestr = True
        End If

        For Each gv As GridView In GridColl
            gv.OptionsView.RowAutoHeight = False
            gv.ActiveFilterString = "IsNull([IDPart],0)<>0"
        Next

        FMainGridHeader.CollapseAllDetails()
        FMainGridHeader.CollapseAllGroups()
        FMainGridFooter.CollapseAllDetails()
        FMainGridFooter.CollapseAllGroups()

        ' With KeepFocusedRowOnUpdate off, focus goes to row 0 and the Index column, and the
        ' vertical scroll bar returns to the top.
        FMainGrid.OptionsBehavior.KeepFocusedRowOnUpdate = False
        FMainGrid.FocusedRowHandle = 0
        FMainGrid.FocusedColumn = FMainGrid.Columns("Index")
        FVScrollBar.Value = 0

        InitDataGrid()

        ' Header and footer are bound after InitDataGrid to one shared DataView over the
        ' fModPlan(1) table.
        dv = New DataViewManager(fRUP.PlanDS).CreateDataView(fModPlan(1))
        FMainGridHeader.GridControl.DataSource = dv
        FMainGridFooter.GridControl.DataSource = dv

        VisDetailRows = True

        FMainGridHeader.EndUpdate()
        FMainGridFooter.EndUpdate()
        AllGridEndUpdates(updateState, False)
        AddAllHandler_Grid(handlerList)
    End Sub

    Public Sub SetExInvisibleInSPO3p()
        ' Hides the columns only when AllowPAtt is off. When it is on, their current visibility is
        ' left unchanged.
        If Not fModPlan.RUP.Settings.AllowPAtt Then
            SetExVisibility(False)
        End If
    End Sub

    Public Sub SetExVisibility(ByVal vis As Boolean)
        ' Both columns change only when ColumnsVZColl has an entry for 108. Otherwise HPlanEx is
        ' left as it is.
        Dim colVZ As CColumn = fModPlan.ColumnsVZColl(108)
        If colVZ IsNot Nothing Then
            ColumnsColl("HPlanEx").IsVisible = vis
            colVZ.IsVisible = vis
        End If
    End Sub

    Private Sub SetColumnMinWidth(ByRef vGrid As BandedGridView)

        ' Writes the non-public minWidth field of each column, setting it to 20. If GridColumn has
        ' no such field, GetField returns Nothing and SetValue throws.
        Dim fld As System.Reflection.FieldInfo = GetType(GridColumn).GetField("minWidth", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        For Each col As GridColumn In vGrid.Columns
            fld.SetValue(col, 20)
        Next
    End Sub

    Private Sub InitRepositoryEdit()

        ' Images are indexed 0 to 3 in the order added. Each item is (description, value, image
        ' index), so "i" stores value 1 but shows image 0, while "w" stores 0 and shows image 1.
        Dim images As New DevExpress.Utils.ImageCollection
        images.ImageSize = New System.Drawing.Size(12, 12)
        images.Images.Add(My.Resources.invalid)
        images.Images.Add(My.Resources.white)
        images.Images.Add(My.Resources.e_learn1)
        images.Images.Add(My.Resources.invalid_online)

        With Me.imageCombo
            .SmallImages = images
            .Items.Add(New ImageComboBoxItem("i", 1, 0))
            .Items.Add(New ImageComboBoxItem("w", 0, 1))
            .Items.Add(New ImageComboBoxItem("o", 2, 2))
            .Items.Add(New ImageComboBoxItem("io", 3, 3))
            .GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        End With

        ' memo is left-aligned and memo2 is centred, including while focused. Both grow in height,
        ' wrap text, show no scroll bars and do not take Enter as a new line.
        With Me.memo
            .AutoHeight = True
            .WordWrap = True
            .Appearance.Font = Me.DiscFont
            .Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center

            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With

        With Me.memo2
            .AutoHeight = True
            .WordWrap = True
            .Appearance.Font = Me.DiscFont
            .Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            .Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center

            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False

            .AppearanceFocused.Options.UseTextOptions = True
            .AppearanceFocused.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            .AppearanceFocused.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center

        End With

        With Me.rtCmpt
            .Appearance.Font = Me.DiscFont
            .Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
            .Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
            ' Cell content for this editor is read as HTML and shown on one line.
            .DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        End With

        ' Both check editors export their display text, "+" or "-". Grayed is disabled, and for
        ' chkCtrlPereatt a grayed value would also show "-".
        With Me.chkSelect
            .ExportMode = ExportMode.DisplayText
            .DisplayValueChecked = "+"
            .DisplayValueUnchecked = "-"
            .AllowGrayed = False
            .ValueGrayed = False
        End With

        With Me.chkCtrlPereatt
            .ExportMode = ExportMode.DisplayText
            .AllowGrayed = False
            .ValueGrayed = False
            .DisplayValueChecked = "+"
            .DisplayValueGrayed = "-"
            .DisplayValueUnchecked = "-"
        End With

        ' Èíèöèàëèçàöèÿ LookUpEditBlock ïî ÏëàíûÖèêëû ñ òèïîì áëîêà "Äèñöèïëèíû"
        Dim dv As DataView = New DataView(fRUP.PlanDS.ПланыЦиклы)
        Dim strParentBlock As String = ""
        Dim FilterPodblock As String
        ' Collects the Код of each block of type 1 that no row names as its parent. For example,
        ' leaf blocks 5 and 7 give "5,7".
        For Each rData As dsSOLBEFEN.ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("[ТипБлока] = " & 1)
            If fRUP.PlanDS.ПланыЦиклы.Select("[КодРодителя] = " & rData.Код).Length = 0 Then
                strParentBlock &= If(strParentBlock = "", "", ",") & rData.Код
            End If
        Next
        ' With leaves 5 and 7 this gives "[ТипБлока]<>1 OR Код IN (5,7)". The IN clause is left
        ' out when there are no leaves, since an empty list is not valid filter syntax. Type 1
        ' rows with ТипОбъекта 6 are added when OST is 3.75 and EduSPO_NPO is off. Type 1 rows
        ' with ТипОбъекта 3 are added when EduSPO_NPO is on.
        FilterPodblock = "[ТипБлока]<>" & 1 & If(strParentBlock <> "", " OR Код IN (" & strParentBlock & ")", "") & If(Me.PlanMod.RUP.OST = 3.75F And Not Me.PlanMod.RUP.EduSPO_NPO, " OR ([ТипБлока]=" & 1 & " AND [ТипОбъекта]=" & 6 & ")", If(Me.PlanMod.RUP.EduSPO_NPO, " OR ([ТипБлока]=" & 1 & " AND [ТипОбъекта]=" & 3 & ")", ""))
        dv.RowFilter = FilterPodblock

        With LookUpEditBlock
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New LookUpColumnInfo("Идентификатор"))
            .BestFitMode = Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dv
            .DisplayMember = "Идентификатор"
            .ValueMember = "Код"
        End With

        ' LookUpEditBlockNum gets its own unfiltered view of the same table, so numbers can show
        ' for every row, including the ones hidden from LookUpEditBlock.
        dv = New DataView(fRUP.PlanDS.ПланыЦиклы)

        With LookUpEditBlockNum
            .DataSource = dv
            .DisplayMember = "Номер"
            .ValueMember = "Код"
        End With

        ' Àáîíåìåíòñêèé îòäåë
        ' Êàôåäðà
        With Me.LookUpEditKaf
            .BestFitMode = BestFitMode.BestFit
            .Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
            .NullText = ""
            .DataSource = fRUP.PlanDS.Кафедры
            ' The display column is WithFakulAbbr only when the database is online and
            ' KafNameWithFaculty is on; otherwise it is Название. The same rule picks the second
            ' column of LookUpEditKafNum.
            .DisplayMember = If(Not Constants.OfflineDB AndAlso SOLBEFEN.[Global].KafNameWithFaculty(), "WithFakulAbbr", "Название")
            .ValueMember = "Код"
        End With
        Dim vDV As DataView

        'Àáîíåìåíòñêèé îòäåë
        ' Êàôåäðà
        With Me.LookUpEditKafNum
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New LookUpColumnInfo("Номер", 30))
            .Columns.Add(New LookUpColumnInfo(If(Not Constants.OfflineDB AndAlso SOLBEFEN.[Global].KafNameWithFaculty(), "WithFakulAbbr", "Название")))

            .BestFitMode = Controls.BestFitMode.BestFitResizePopup
            .NullText = ""

            .DisplayMember = "Номер"
            .ValueMember = "Код"

            ' Unlike LookUpEditKaf, which binds the whole table, this list is limited by
            ' KafFilter. Column 0, Номер, is the one searched while typing.
            vDV = New DataView(fRUP.PlanDS.Кафедры)
            vDV.RowFilter = fRUP.KafFilter()
            .DataSource = vDV
            .SearchMode = SearchMode.AutoFilter
            ' Óñòàíîâêà âèäèìîé êîëîíêè äëÿ ïîèñêà ïî íàçâàíèþ
            .AutoSearchColumnIndex = 0
        End With

        ' ñïèñê äèñöèïëèí
        If Not Constants.OfflineDB AndAlso SOLBEFEN.[Global].NameFromList() Then
            ' This editor is set up only online and only when NameFromList is on. Its column is
            ' added only if none exists, whereas the other lookups add columns on every call.
            With Me.LookUpEditNameDisc
                .Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                .Appearance.Options.UseTextOptions = True
                .NullText = ""
                .ShowHeader = False
                .ShowFooter = True
                If .Columns.Count = 0 Then
                    .Columns.Add(New LookUpColumnInfo("Дисциплина"))
                End If

                Try
                    ' A failed query leaves this editor without a data source. The error is shown
                    ' to the user.
                    Dim tbl As DataTable = SOLBEFEN.[Global].FillDT("Select * From ПланыДисциплины Order by Дисциплина ASC")
                    vDV = New DataView(tbl)
                    ' Rows are filtered out by Удалена only when the table has that column.
                    If tbl.Columns("Удалена") IsNot Nothing Then
                        vDV.RowFilter = "ISNULL(Удалена, 0) = 0"
                    End If
                    .DataSource = vDV
                    .DisplayMember = "Дисциплина"
                    .ValueMember = "Дисциплина"
                Catch ex As Exception
                    XtraMessageBox.Show(ex.Message)
                End Try
            End With
        End If

        ' Óðîâåíü
        With Me.LookUpEditLevelDisc

            .ShowHeader = False
            .ShowFooter = False
            ' The editor shows Abbr but stores ID. DropDownRows equals the table's row count, so
            ' the whole list opens without scrolling.
            .Columns.Add(New LookUpColumnInfo("Abbr", 10))
            .Columns.Add(New LookUpColumnInfo("Name"))
            .BestFitMode = Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Abbr"
            .ValueMember = "ID"
            vDV = New DataView(fRUP.tlbLevelDisc)
            .DataSource = vDV
            .SearchMode = SearchMode.AutoFilter
            ' Óñòàíîâêà âèäèìîé êîëîíêè äëÿ ïîèñêà ïî íàçâàíèþ
            .AutoSearchColumnIndex = 0
            .DropDownRows = fRUP.tlbLevelDisc.Rows.Count

        End With

        ' Äèñöèïëèíà
        With Me.LookUpEditSubjectDisc
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New LookUpColumnInfo("Name"))
            .BestFitMode = Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Name"
            ' Name is both shown and stored as the value. The standard text style together with
            ' AcceptEditorTextAsNewValue lets the user type a name that is not in tlbSubjectDisc.
            .ValueMember = "Name"
            vDV = New DataView(fRUP.tlbSubjectDisc)
            .DataSource = vDV
            .SearchMode = SearchMode.AutoFilter
            ' Óñòàíîâêà âèäèìîé êîëîíêè äëÿ ïîèñêà ïî íàçâàíèþ
            .AutoSearchColumnIndex = 0
            .DropDownRows = 7
            .TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
            .AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True
        End With

    End Sub

End Class
