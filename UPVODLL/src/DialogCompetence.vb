' A modal dialog that edits the links between competences and plan rows kept in
' ПланыКомпетенцииДисциплины. At load it picks one of three modes from its caption: a competence
' card listing plan rows for one competence, the competences formed by one plan row, or a plain
' competence picker. Each mode clones a source table from PlanMod.RUP.PlanDS, adds a Boolean
' "Select" column, imports the matching rows, pre-ticks existing links and binds a DataView to
' GridListCmpt. Grid clicks and toolbar buttons change only that private copy. On OK the mode's
' Apply method compares the ticks with stored links and calls PlanMod.UpdateInfoCmpt or
' DeleteCmpt, or it collects the ticked codes into IDCmptSelected; the caption must therefore be
' set before the form loads and must match the constructor used.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Public Class DialogCompetence

    ''' <summary>
    ''' Copied into lblDiscName when the form loads.
    ''' </summary>
    Public sName As String
    Public PlanMod As CPlanModule
    Public IDObject As Long
    ''' <summary>
    ''' Nesting level of IDObject; it indexes PlanMod and is passed to FillCmptList and DeleteCmpt.
    ''' </summary>
    Public LevelNum As Integer = 0

    ''' <summary>
    ''' Competence code for card mode, set only by the two-argument constructor; the card grid is
    ''' pre-ticked from links carrying this code.
    ''' </summary>
    Public IDCmpt As Integer
    ''' <summary>
    ''' Filled only by FilterCmptApply on OK; codes are appended and the list is never cleared here,
    ''' so each OK in picker mode adds to what is already there.
    ''' </summary>
    Public IDCmptSelected As List(Of Integer) = New List(Of Integer)

    ''' <summary>
    ''' Working copy bound to the grid; the "Select" column exists only here, so ticks never reach
    ''' PlanDS until an Apply method runs.
    ''' </summary>
    Private dtable As DataTable
    ''' <summary>
    ''' Grid row handles gathered by SelectionChanged, replaced by the current selection on each
    ''' click, and read by tsbSelSel, tsbUnselSel and the Lavender highlight.
    ''' </summary>
    Private fSelectedRowHandle() As Integer
    ''' <summary>
    ''' 1 = competence card, 2 = competences of a row, 3 = picker; set in Load from the caption and
    ''' read by RowCellStyle.
    ''' </summary>
    Private TypeDialog As Integer

    ''' <summary>
    ''' Used for the "competences of a row" mode: the row vIDObj is looked up at level vLevelNum, so
    ''' it must exist there or the ID read fails.
    ''' </summary>
    Public Sub New(ByVal vPlanMod As CPlanModule, ByVal vIDObj As Long, ByVal vLevelNum As Integer)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        PlanMod = vPlanMod
        IDObject = PlanMod(vLevelNum).Rows.Find(vIDObj)("ID")
        LevelNum = vLevelNum

        ' Expertise work mode groups the grid by parent competence.
        If PlanMod.RUP.TypeWorkIndicator = Global.SOLBEFEN.Global.TypeWork.EXPERTISE_M_OOP_P_OOP Then ChangeViewGrid()

    End Sub

    ''' <summary>
    ''' Card mode constructor; IDObject stays 0, so the child-content button and the row-lock check
    ''' in Load look at no real row.
    ''' </summary>
    Public Sub New(ByVal vPlanMod As CPlanModule, ByVal vIDCmpt As Long)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        PlanMod = vPlanMod
        IDCmpt = vIDCmpt

    End Sub

    ''' <summary>
    ''' Constructor without an object: the name labels are hidden, and the toolbar and grid move up
    ''' 64 pixels while the grid grows by 64, so its bottom edge stays put.
    ''' </summary>
    Public Sub New(ByVal vPlanMod As CPlanModule)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        PlanMod = vPlanMod

        lblDiscName.Visible = False
        Label1.Visible = False
        ToolStrip1.Location = New Point(ToolStrip1.Location.X, ToolStrip1.Location.Y - 64)
        GridControl1.Location = New Point(GridControl1.Location.X, GridControl1.Location.Y - 64)
        With GridControl1
            .Height = .Height + 64
        End With

    End Sub

    ''' <summary>
    ''' Groups rows by parent number as the last grouping level; "{0:d8}" zero-pads, e.g. 12 becomes
    ''' 00000012, but CustomColumnDisplayText replaces the group caption with the parent's cipher.
    ''' </summary>
    Private Sub ChangeViewGrid()

        With GridListCmpt

            .Columns("ШифрКомпетенции").Visible = False
            .Columns("Шифр").VisibleIndex = 1

            .Columns("НомерРодителя").GroupIndex = .SortInfo.GroupCount
            .Columns("НомерРодителя").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            .Columns("НомерРодителя").DisplayFormat.FormatString = "{0:d8}"

            .Appearance.GroupRow.BackColor = cColorGroupRow
            .Appearance.GroupRow.BackColor2 = cColorGroupRow2
            .Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical

        End With

    End Sub

    ''' <summary>
    ''' Dispatches on the same caption strings as Load, so both must change together.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If Me.Text = "Карточка компетенции" Then
            CmptCardApply()
        ElseIf Me.Text = "Формируемые компетенции" Then
            DiscCmptApply()
            ' Refreshes the row's competence list after links were added or removed.
            PlanMod.FillCmptList(IDObject, LevelNum, True)
        Else
            FilterCmptApply()
        End If
        ' The flag is raised in all three modes, even when the picker changed no data.
        PlanMod.RUP.needToUpdateCmpt_DistrCmpt = True

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the mode from the caption and builds the matching grid; any caption other than the
    ''' two known ones falls to picker mode.
    ''' </summary>
    Private Sub DialogCompetence_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblDiscName.Text = sName

        If Me.Text = "Карточка компетенции" Then

            TypeDialog = 1
            CmptCardDesigner()

        ElseIf Me.Text = "Формируемые компетенции" Then

            TypeDialog = 2
            InitDiscCmptGrid()

        Else

            TypeDialog = 3
            InitCmptGrid()

        End If

        ' The second statement overrides the first whenever IDObject is set: the button then shows
        ' only if the row has child rows in the active OOP, whatever the mode.
        tsbSelByChildsContent.Visible = TypeDialog = 2
        If IDObject <> 0 Then tsbSelByChildsContent.Visible = PlanMod.RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & IDObject & " AND " & PlanMod.RUP.DefFilterOOPCode("КодООП", 0)).Length > 0

        GridListCmpt.ExpandAllGroups()

        ' A lock of type Компетенции on the row makes the whole Select column read-only.
        If PlanMod.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & IDObject & " and КодЗапрета=" & LockType.Компетенции).Length > 0 Then
            GridListCmpt.Columns("Select").OptionsColumn.AllowEdit = False
        End If

    End Sub

#Region "DiscCmpt"

    ''' <summary>
    ''' Builds the list of competences that row IDObject can form and ticks those already linked to
    ''' it.
    ''' </summary>
    Public Sub InitDiscCmptGrid()

        dtable = Nothing

        ' Columns 4 and 5 are rebound to competence fields because the designer layout is shared
        ' with card mode.
        GridListCmpt.Columns(4).FieldName = "ШифрКомпетенции"
        GridListCmpt.Columns(5).FieldName = "Наименование"
        GridListCmpt.Columns("Наименование").Caption = "Содержание"

        ' Clone copies the schema and primary key, so Rows.Find below works on dtable.
        dtable = PlanMod.RUP.PlanDS.ПланыКомпетенции.Clone

        dtable.Columns.Add("Select", Type.GetType("System.Boolean"))
        dtable.Columns("Select").DefaultValue = False

        ' Example: with activity types 3 and 5 selected the filter becomes "<OOP filter> and
        ' КодРодителя is null and (IsNull([КодВидаДеятельности],0)=0 or ...=3 or ...=5)"; with
        ' ShowAllCmpt set, only the OOP filter is applied.
        Dim FilterStr As String = PlanMod.RUP.DefFilterOOPCode("КодООП", 0)
        If Not PlanMod.RUP.ShowAllCmpt Then
            FilterStr &= " and КодРодителя is null and (IsNull([КодВидаДеятельности],0)=0"
            ' Selected activity types are read for the active OOP when the plan row has one,
            ' otherwise for the plan's own OOP.
            Dim dr_VidDeyat() As DataRow = PlanMod.RUP.PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & If(PlanMod.RUP.MyPlanRow.IsКодАктивногоООПNull, Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодООП")), Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодАктивногоООП"))) & " and IsSelect=true")
            For Each r As dsSOLBEFEN.ПланыВидыДеятельностиRow In dr_VidDeyat
                FilterStr &= " or IsNull([КодВидаДеятельности],0)=" & r.КодВидаДеятельности
            Next
            FilterStr &= ")"
        End If

        For Each dr In PlanMod.RUP.PlanDS.ПланыКомпетенции
            If dr.RowState <> DataRowState.Deleted Then
                If dr.IsНаименованиеNull Then dr.Наименование = STrim(dr.Наименование)
            End If
        Next

        ' In expertise mode the top-level rows are not imported themselves; only their children
        ' are, in Номер then КодКомпетенции order.
        Dim rows As DataRow() = PlanMod.RUP.PlanDS.ПланыКомпетенции.Select(FilterStr, "Номер, КодКомпетенции ASC")
        For Each dr In rows
            If PlanMod.RUP.TypeWorkIndicator <> Global.SOLBEFEN.Global.TypeWork.EXPERTISE_M_OOP_P_OOP Then
                dtable.ImportRow(dr)
            Else
                Dim rows_cmpt_child() As DataRow = PlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & dr("Код"), "Номер, КодКомпетенции ASC")
                For Each dr_cmpt_child In rows_cmpt_child
                    dtable.ImportRow(dr_cmpt_child)
                Next
            End If
        Next

        ' Existing links of the row count when their profile is empty, the active OOP or the
        ' plan's OOP; links to competences not in dtable are ignored.
        Dim dr_cmpt_dis() As DataRow = PlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" + IDObject.ToString + " and (IsNull(КодПрофиля,0)=0 or IsNull(КодПрофиля,0)=" & _
                                                                                   Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодПрофиля,0)=" & Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодООП")) & ")")
        For Each r In dr_cmpt_dis
            Dim dr_cmpt As DataRow = dtable.Rows.Find(r("КодКомпетенции"))
            If Not dr_cmpt Is Nothing Then dr_cmpt("Select") = True
        Next

        Dim dv As New DataView(dtable)
        Me.GridListCmpt.GridControl.DataSource = dv
    End Sub

    ''' <summary>
    ''' For each competence, the stored link count for row IDObject in the current OOP is compared
    ''' with its tick: count 1 and unticked calls DeleteCmpt, count 0 and ticked calls
    ''' UpdateInfoCmpt, anything else is left as it is.
    ''' </summary>
    Private Sub DiscCmptApply()

        For Each dr As DataRow In dtable.Rows
            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                Dim numDC As Integer = PlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Compute("Count(Код)", "КодСтроки=" & IDObject & " and КодКомпетенции=" & dr("Код") & " and " & PlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0))
                If numDC > 0 And Not dr.Item("Select") Then
                    PlanMod.DeleteCmpt(IDObject, LevelNum, dr("Код"))
                ElseIf numDC = 0 And dr.Item("Select") Then
                    PlanMod.UpdateInfoCmpt(IDObject, dr("Код"))
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Toggles Select by hand only when the Select column is focused, the focused row's master row
    ''' is expanded and the row has no competence lock; at level 0 the row's own ID is checked,
    ''' otherwise IDObject.
    ''' </summary>
    Private Sub GridListCmpt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridListCmpt.Click
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = view.GetFocusedDataRow()

        ' Resets the tracked selection to exactly what the grid has selected now.
        fSelectedRowHandle = view.GetSelectedRows()

        If view.FocusedColumn.FieldName = "Select" AndAlso Not dr Is Nothing Then
            If view.GetMasterRowExpanded(view.FocusedRowHandle) Then
                If PlanMod.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & If(LevelNum = 0, dr("ID"), IDObject) & " and КодЗапрета=" & LockType.Компетенции).Length = 0 Then
                    dr.Item("Select") = Not dr.Item("Select")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rules run in order and later ones override earlier ones: ticked rows, then focused-column
    ''' cells of tracked rows, then top-level competences in expertise mode outside card mode, then
    ''' locked rows in card mode.
    ''' </summary>
    Private Sub GridListCmpt_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridListCmpt.RowCellStyle

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = view.GetDataRow(e.RowHandle)

        If Not dr Is Nothing Then

            If dr("Select") Then
                e.Appearance.BackColor = Color.LemonChiffon
            End If

            If Not fSelectedRowHandle Is Nothing Then
                If e.Column.Equals(view.FocusedColumn) And Array.IndexOf(Of Integer)(fSelectedRowHandle, e.RowHandle) >= 0 Then
                    e.Appearance.BackColor = Color.Lavender
                End If
            End If

            If IsDBNull(dr("КодРодителя")) And PlanMod.RUP.TypeWorkIndicator = Global.SOLBEFEN.Global.TypeWork.EXPERTISE_M_OOP_P_OOP And TypeDialog <> 1 Then
                ' A fixed opaque background with bold text marks parent competences as headers.
                e.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
                e.Appearance.Font = New System.Drawing.Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size, System.Drawing.FontStyle.Bold)
            End If

            If TypeDialog = 1 Then
                ' Card mode rows are plan rows, so their Код is checked against the lock table on
                ' every paint.
                If PlanMod.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & Main.GetValueIsDBNull(dr("Код")) & " and КодЗапрета=" & LockType.Компетенции).Length > 0 Then
                    e.Appearance.BackColor = System.Drawing.Color.Gainsboro
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds a union of handles: selecting rows 2 and 3 and then row 5 leaves {2, 3, 5}; handles
    ''' are dropped only when the selection becomes empty.
    ''' </summary>
    Private Sub GridListCmpt_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridListCmpt.SelectionChanged

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        If view.GetSelectedRows.Length = 0 Then fSelectedRowHandle = Nothing

        For Each rowHandle As Integer In view.GetSelectedRows()

            If fSelectedRowHandle Is Nothing Then
                ReDim fSelectedRowHandle(0)
                fSelectedRowHandle(0) = rowHandle
            ElseIf Array.IndexOf(Of Integer)(fSelectedRowHandle, rowHandle) < 0 Then
                Array.Resize(fSelectedRowHandle, fSelectedRowHandle.Length + 1)
                fSelectedRowHandle(fSelectedRowHandle.Length - 1) = rowHandle
            End If
        Next

    End Sub

#End Region

#Region "CmptCard"

    ''' <summary>
    ''' Card mode: rebinds columns 1, 4 and 6 to plan-row fields and lists the plan rows that can
    ''' carry competence IDCmpt.
    ''' </summary>
    Private Sub CmptCardDesigner()

        GridListCmpt.Columns(1).FieldName = "Порядок"
        GridListCmpt.Columns(4).FieldName = "ДисциплинаКод"
        GridListCmpt.Columns(6).FieldName = "Дисциплина"
        GridListCmpt.Columns("Дисциплина").Caption = "Наименование"

        ' One view of ПланыЦиклы feeds both lookups, one showing Идентификатор and one showing
        ' Номер, both keyed by Код.
        Dim dw As New DataView(PlanMod.RUP.PlanDS.ПланыЦиклы)

        With LookUpEditBlockName
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dw
            .DisplayMember = "Идентификатор"
            .ValueMember = "Код"
        End With

        dtable = Nothing

        dtable = PlanMod.RUP.PlanDS.ПланыСтроки.Clone

        dtable.Columns.Add("Select", Type.GetType("System.Boolean"))
        dtable.Columns("Select").DefaultValue = False
        dtable.Columns.Add("BlockNum", Type.GetType("System.Int32"))
        ' Rows without a block show block 0 instead of null.
        dtable.Columns("BlockNum").Expression = "IsNull(" & dtable.Columns("КодБлока").ColumnName & ",0)"


        With LookUpEditBlockNum
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .DataSource = dw
            .DisplayMember = "Номер"
            .ValueMember = "Код"
        End With
        GridListCmpt.Columns("BlockNum").ColumnEdit = LookUpEditBlockNum

        ' Takes plan rows that are not form-type rows, restricted to the active OOP; the semester
        ' clause depends on FlagCmptParentByChilds.
        Dim rowsT() As DataRow = PlanMod.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & FormObjectType.ТипОбъекта & If(Main.GetValueIsDBNull(PlanMod.RUP.PlanParamRow("FlagCmptParentByChilds")), " and ТипОбъекта<>" & FormObjectType.Семестр, 0) & " and " & String.IsNullOrEmpty("Название") & "=false" & " AND " & PlanMod.RUP.DefFilterOOPCode("КодООП", 0))
        For Each r In rowsT
            Dim FlagChilds As Boolean = False
            ' Only rows with a level from 1 to CountLevel whose level table marks them IsNotEmpty
            ' are imported; all others, including level 0, are skipped.
            If Main.GetValueIsDBNull(r("УровеньВложения")) > 0 And _
               Main.GetValueIsDBNull(r("УровеньВложения")) <= PlanMod.RUP.CountLevel Then
                If PlanMod(r("УровеньВложения")).Rows.Find(r("Код"))("IsNotEmpty") Then FlagChilds = True
            End If
            If FlagChilds Then dtable.ImportRow(r)
        Next

        ' Pre-ticks every listed row already linked to competence IDCmpt.
        Dim dr_cmpt_dis() As DataRow = PlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" + IDCmpt.ToString)
        For Each r In dr_cmpt_dis
            Dim dr_str As DataRow = dtable.Rows.Find(r("КодСтроки"))
            If Not dr_str Is Nothing Then
                dr_str("Select") = True
            End If
        Next

        Dim Text = ""

        ' Marks the pre-ticks as unchanged, so CmptCardApply, which reads only ModifiedCurrent
        ' rows, sees just the user's edits.
        dtable.AcceptChanges()
        Dim dv As New DataView(dtable)
        ' Repeats the import filter on the view; Text is empty here, so no extra clause is added.
        dv.RowFilter = "ТипОбъекта<>" & FormObjectType.ТипОбъекта & If(Main.GetValueIsDBNull(PlanMod.RUP.PlanParamRow("FlagCmptParentByChilds")), " and ТипОбъекта<>" & FormObjectType.Семестр, 0) & " and " & String.IsNullOrEmpty("Название") & "=false" & " AND " & PlanMod.RUP.DefFilterOOPCode("КодООП", 0) & If(Text = "", "", " and " + Text)

        Me.GridListCmpt.GridControl.DataSource = dv

        ' When the plan has a block of type БлокМ, the block column is shown in position 2 with
        ' taller headers.
        If PlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & PlanMod.RUP.MyPlanRow.Код & " and ТипБлока=" & Global.SOLBEFEN.Global.ТипБлока.БлокМ).Length > 0 Then
            GridListCmpt.Columns("КодБлока").VisibleIndex = 2
            GridListCmpt.ColumnPanelRowHeight = 40
        End If

        GridListCmpt.Columns("Порядок").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

    End Sub

    ''' <summary>
    ''' Handles only rows the user changed. A row ticked and then unticked is still Modified but its
    ''' count matches, so nothing happens; real changes add or delete the link and then refresh that
    ''' row's competence list.
    ''' </summary>
    Private Sub CmptCardApply()

        Dim rows() As DataRow = dtable.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
        For Each dr As DataRow In rows
            Dim numDC As Integer = PlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Compute("Count(Код)", "КодСтроки=" & dr("Код") & " and КодКомпетенции=" & IDCmpt)
            If numDC = 0 And dr.Item("Select") Then
                PlanMod.UpdateInfoCmpt(dr("Код"), IDCmpt)
                PlanMod.FillCmptList(dr("Код"), dr("УровеньВложения"), True)
            End If
            If numDC > 0 And Not dr.Item("Select") Then
                PlanMod.DeleteCmpt(dr("Код"), dr("УровеньВложения"), IDCmpt)
                PlanMod.FillCmptList(dr("Код"), dr("УровеньВложения"), True)
            End If
        Next

    End Sub

#End Region

#Region "FilterCmpt"

    ''' <summary>
    ''' Picker mode: lists competences allowed for the active OOP and activity types, each parent
    ''' followed by its children in expertise mode.
    ''' </summary>
    Public Sub InitCmptGrid()

        dtable = Nothing

        GridListCmpt.Columns(4).FieldName = "ШифрКомпетенции"
        GridListCmpt.Columns(5).FieldName = "Наименование"
        GridListCmpt.Columns("Наименование").Caption = "Содержание"

        dtable = PlanMod.RUP.PlanDS.ПланыКомпетенции.Clone

        dtable.Columns.Add("Select", Type.GetType("System.Boolean"))
        dtable.Columns("Select").DefaultValue = False

        Dim FilterStr As String = PlanMod.RUP.DefFilterOOPCode("КодООП", 0) & _
                                  If(PlanMod.RUP.TypeWorkIndicator = Global.SOLBEFEN.Global.TypeWork.EXPERTISE_M_OOP_P_OOP, " and КодРодителя is null", "")
        If Not PlanMod.RUP.ShowAllCmpt Then
            FilterStr &= " and (IsNull([КодВидаДеятельности],0)=0"
            ' Activity types come only from КодАктивногоООП here, without the fallback used in
            ' InitDiscCmptGrid.
            Dim dr_VidDeyat() As DataRow = PlanMod.RUP.PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
            For Each r As dsSOLBEFEN.ПланыВидыДеятельностиRow In dr_VidDeyat
                FilterStr &= " or IsNull([КодВидаДеятельности],0)=" & r.КодВидаДеятельности
            Next
            FilterStr &= ")"
        End If

        Dim rows As DataRow() = PlanMod.RUP.PlanDS.ПланыКомпетенции.Select(FilterStr, "Номер, КодКомпетенции ASC")
        For Each dr In rows
            dtable.ImportRow(dr)
            If PlanMod.RUP.TypeWorkIndicator = Global.SOLBEFEN.Global.TypeWork.EXPERTISE_M_OOP_P_OOP Then
                Dim rows_cmpt_child() As DataRow = PlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & dr("Код"), "Номер, КодКомпетенции ASC")
                For Each dr_cmpt_child In rows_cmpt_child
                    dtable.ImportRow(dr_cmpt_child)
                Next
            End If
        Next

        Dim dv As New DataView(dtable)
        ' The view is sorted by Шифр, so the parent-then-children import order is not what the
        ' grid shows.
        dv.Sort = "Шифр"
        Me.GridListCmpt.GridControl.DataSource = dv

    End Sub

    ''' <summary>
    ''' Collects the codes of all ticked competences in dtable order.
    ''' </summary>
    Private Sub FilterCmptApply()

        For Each dr As DataRow In dtable.Rows
            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                If dr.Item("Select") Then
                    IDCmptSelected.Add(dr("Код"))
                End If
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Acts on every live row of dtable, including rows that the card mode's RowFilter hides from
    ''' the grid.
    ''' </summary>
    Private Sub tsbSelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSelAll.Click

        For Each dr As DataRow In dtable.Rows
            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                dr.Item("Select") = True
            End If
        Next

    End Sub

    Private Sub tsbUnselAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUnselAll.Click

        For Each dr As DataRow In dtable.Rows
            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                dr.Item("Select") = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Handles are resolved through the grid, so group-row handles give no data row and are
    ''' skipped.
    ''' </summary>
    Private Sub tsbSelSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSelSel.Click

        If Not Me.fSelectedRowHandle Is Nothing Then
            For Each rowHandle As Integer In fSelectedRowHandle
                Dim dr As DataRow = GridListCmpt.GetDataRow(rowHandle)
                If Not dr Is Nothing Then
                    If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                        dr.Item("Select") = True
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub tsbUnselSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUnselSel.Click

        If Not Me.fSelectedRowHandle Is Nothing Then
            For Each rowHandle As Integer In fSelectedRowHandle
                Dim dr As DataRow = GridListCmpt.GetDataRow(rowHandle)
                If Not dr Is Nothing Then
                    If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                        dr.Item("Select") = False
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Ticks every competence linked to any child row of IDObject in the current profile; it only
    ''' adds ticks and never clears existing ones.
    ''' </summary>
    Private Sub tsbSelByChildsContent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSelByChildsContent.Click

        If IDObject <> 0 AndAlso Not dtable Is Nothing Then
            Dim rows() As DataRow = PlanMod.RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & IDObject & " AND " & PlanMod.RUP.DefFilterOOPCode("КодООП", 0))
            For Each r As dsSOLBEFEN.ПланыСтрокиRow In rows
                Dim c_rows() As DataRow = PlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & r.Код & " and " & PlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0))
                For Each cd_row As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In c_rows
                    Dim d_rows() As DataRow = dtable.Select("Код = " & cd_row.КодКомпетенции)
                    For Each d_row As DataRow In d_rows
                        d_row.Item("Select") = True
                    Next
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Called per cell; in card mode dr("Код") is a plan row code, so the lock is checked per
    ''' listed row.
    ''' </summary>
    Private Sub GridListCmpt_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles GridListCmpt.CustomRowCellEdit

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = view.GetDataRow(e.RowHandle)

        If dr IsNot Nothing Then

            Dim RepositoryCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
            RepositoryCheckEdit.Enabled = False
            RepositoryCheckEdit.ReadOnly = True

            ' When the cell's row is locked, the Select cell gets a disabled, read-only check box
            ' instead of the shared editor.
            If e.Column.FieldName = "Select" And _
              PlanMod.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & dr("Код") & " and КодЗапрета=" & LockType.Компетенции).Length > 0 Then
                e.RepositoryItem = RepositoryCheckEdit
            End If

        End If

    End Sub

    ''' <summary>
    ''' Group rows for НомерРодителя show the parent's cipher taken from the first data row of the
    ''' group instead of the zero-padded number.
    ''' </summary>
    Private Sub GridListCmpt_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridListCmpt.CustomColumnDisplayText
        If e.IsForGroupRow Then
            Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            If e.Column.FieldName = "НомерРодителя" Then
                Dim dr As DataRow = grid.GetDataRow(grid.GetDataRowHandleByGroupRowHandle(e.GroupRowHandle))
                If Not dr Is Nothing Then
                    e.DisplayText = "Компетенция: " & dr("ШифрРодителя")
                End If
            End If
        End If
    End Sub

End Class
