' Edits one КомплексныеФКRow, a special control form that groups either whole plan rows
' (ПланыСтроки) or single control-form hour rows (ПланыНовыеЧасы), all read from RUP.PlanDS. The
' constructor binds the lookups, and Load copies an existing record into the editors before
' FillTree builds the tree. In the tree, each plan row gets its child rows as nodes, and a row
' without children gets its control-form hour rows as leaves. Check and filter handlers limit what
' can be selected. On closing with OK, CheckData collects the checked nodes into lObj and
' validates them, then the record and its Строки_КомплексныеФК link rows are rewritten to match.
' SpecCtrl, lObj, ShowFK and UseFilterFK are shared by all these steps.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Public Class dlgSpecCtrl

    ''' <summary>
    ''' Класс дисциплин - объектов ГИА
    ''' </summary>
    Public Class CxCGiaRow

        ''' <summary>
        ''' The wrapped row is read on every property access; lookGIA binds to Id as value and Name
        ''' as display text through this wrapper.
        ''' </summary>
        Private GiaRow As dsSOLBEFEN.ПланыСтрокиRow

        Public Sub New(giaRow As dsSOLBEFEN.ПланыСтрокиRow)
            Me.GiaRow = giaRow
        End Sub

        Public ReadOnly Property Id As Integer
            Get
                Return GiaRow.Код
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                ' Joins the code and the title with a space, e.g. code "A1" and title "T" give "A1
                ' T"; GetGIAList picks only rows whose Дисциплина is not empty.
                Return GiaRow.ДисциплинаКод & " " & GiaRow.Дисциплина
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plan context; when it is Nothing, InitData, Load, FillTree and the OK closing path all do
    ''' nothing.
    ''' </summary>
    Private RUP As CRUP = Nothing
    Private WithEvents LookFK As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    ''' <summary>
    ''' Nothing means add mode; closing with OK creates the row and keeps it here, and ContainsObj
    ''' never pre-checks nodes while it is Nothing.
    ''' </summary>
    Private SpecCtrl As dsSOLBEFEN.КомплексныеФКRow = Nothing
    ''' <summary>
    ''' Filled by CheckData from the checked visible nodes; the closing code walks it right after
    ''' CheckData has passed, and the helpers that read it return False or Nothing while it is
    ''' unset.
    ''' </summary>
    Private lObj As List(Of DataRow) = Nothing
    ''' <summary>
    ''' Background colours used by tList_NodeCellStyle for block and module rows.
    ''' </summary>
    Private blockcolor As Color = Color.FromArgb(255, 255, 190, 162)
    Private modcolor As Color = Color.Bisque

    ''' <summary>
    ''' Controls whether control-form leaf nodes are shown; FillTree may overwrite it, and
    ''' tsbVisCtrl toggles it.
    ''' </summary>
    Public ShowFK As Boolean = False
    ''' <summary>
    ''' When on together with ShowFK, FilterNodes keeps only leaves that match the chosen work type,
    ''' course and period, and the editors' change handlers refilter the tree.
    ''' </summary>
    Public UseFilterFK As Boolean = False

    ''' <summary>
    ''' Runs before Load. The edit-mode values are applied in Load because they need the lookups
    ''' that InitData binds here.
    ''' </summary>
    Public Sub New(ByVal RUP As CRUP, Optional SpecCtrl As dsSOLBEFEN.КомплексныеФКRow = Nothing)
        InitializeComponent()
        Me.RUP = RUP
        Me.SpecCtrl = SpecCtrl
        If IsNothing(SpecCtrl) Then Me.Text = "Добавить специальную форму контроля"
        ' The profile panel appears only when the plan has profile rows, and pData gets its own
        ' border only when that panel is hidden.
        Me.pProfil.Visible = RUP.PlanDS.ПланыПрофили.Rows.Count > 0
        Me.pData.BorderStyle = If(pProfil.Visible, BorderStyle.None, BorderStyle.FixedSingle)
        ' With EduSPO_NPO the special-type selector and its label are hidden, and chkNoUseInNagr
        ' starts checked; in edit mode Load replaces that check with the stored value.
        Me.TypeCxC.Visible = Not RUP.EduSPO_NPO
        Me.Label4.Visible = Not RUP.EduSPO_NPO
        Me.chkNoUseInNagr.Checked = RUP.EduSPO_NPO
        Me.chkNotIncludeInSum.Visible = Not RUP.EduSPO_NPO
        InitData()
    End Sub

    ''' <summary>
    ''' Binds every lookup and limit to the plan data. It must run before Load, whose assignments to
    ''' EditValue need the data sources in place.
    ''' </summary>
    Private Sub InitData()
        If Not RUP Is Nothing Then
            Dim lCxCGia = GetGIAList()
            Me.lookGIA.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Наименование"))
            Me.lookGIA.Properties.DataSource = lCxCGia
            Me.lookGIA.Properties.ValueMember = "Id"
            Me.lookGIA.Properties.DisplayMember = "Name"
            ' Caps the drop-down at 8 rows, e.g. 3 candidate rows give 3 and 12 give 8.
            Me.lookGIA.Properties.DropDownRows = If(lCxCGia.Length > 8, 8, lCxCGia.Length)
            Dim src As New DataView(Me.RUP.PlanDS.СправочникВидыРабот)
            ' Only work types with Код strictly between 0 and 50 are offered; AddNewNode builds
            ' leaves from the same range, so every leaf's type can be picked here.
            src.RowFilter = "Код > 0 AND Код < 50"
            With TypeCtrl
                .Properties.DataSource = src
                .Properties.DisplayMember = "Аббревиатура"
                .Properties.ValueMember = "Код"
                ' The popup is as wide as the two designer columns together, looked up by field
                ' name.
                .Properties.PopupWidth = .Properties.Columns("Аббревиатура").Width +
                    .Properties.Columns("Название").Width
            End With

            src = New DataView(Me.RUP.PlanDS.ООП)
            ' Restricts the profile list to the row whose Код equals the plan's КодАктивногоООП,
            ' and DropDownRows matches the filtered count.
            src.RowFilter = "[Код]=" & GetValueIsDBNull(Me.RUP.MyPlanRow("КодАктивногоООП"))

            With ProfilEdit.Properties
                .DataSource = src
                .DisplayMember = "Название"
                .ValueMember = "Код"
                .DropDownRows = src.Count
            End With
            ' Options for TypeCxC. The ФК column holds the work type a special type requires;
            ' TCtrl_EditValueChanged filters on it, and a row with ФК left DBNull passes every
            ' filter.
            Dim dSource As New DataTable
            dSource.Columns.Add("Код", System.Type.GetType("System.Int32"))
            dSource.Columns.Add("Тип", System.Type.GetType("System.String"))
            dSource.Columns.Add("ФК", System.Type.GetType("System.Int32"))
            ' Only two values are given, so ФК stays DBNull and the "-" row stays visible for any
            ' work type.
            dSource.Rows.Add({CxCType.Normal, "-"})
            ' Both special types require the exam work type; GosEx is added only when RUP.OST is
            ' at least 3.5, and KandEx only for EduAsp plans.
            If RUP.OST >= 3.5 Then dSource.Rows.Add({CxCType.GosEx, "Государственный экзамен", ControlsType.Экзамен})
            If RUP.EduAsp Then dSource.Rows.Add({CxCType.KandEx, "Кандидатский экзамен", ControlsType.Экзамен})
            With TypeCxC.Properties
                .PopupFormMinSize = New Size(TypeCxC.Width, 15)
                .DataSource = dSource
                .ValueMember = "Код"
                .DisplayMember = "Тип"
            End With
            ' Setting the value fires TypeCxC_EditValueChanged, which hides pGIA because Normal is
            ' not GosEx.
            Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)
            Me.numC.Maximum = RUP.CountC
            Me.NumI.Maximum = RUP.CountI
            Me.lblI.Text = RUP.Settings.PeriodName
            ' When the plan counts sessions, the second number field counts sessions: its label
            ' changes and its maximum becomes CountS instead of CountI.
            If RUP.CountS > 0 Then
                Me.lblI.Text = "Сессия"
                Me.NumI.Maximum = RUP.CountS
            End If
        End If
    End Sub

    ''' <summary>
    ''' The edit-mode values are copied in an order that matters. TypeCtrl is set while txtName is
    ''' still empty, so its handler may write a default name or switch TypeCxC; the stored Тип and
    ''' Наименование assigned afterwards replace those.
    ''' </summary>
    Private Sub dlgSpecCtrl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not RUP Is Nothing Then
            If Not IsNothing(SpecCtrl) Then
                If Not SpecCtrl.IsКодВидаРаботNull Then
                    Me.TypeCtrl.EditValue = SpecCtrl.КодВидаРабот
                End If
                ' Clamps the stored value into the editor's range, because NumericUpDown throws
                ' when Value is set outside Minimum..Maximum; e.g. Курс 7 with maximum 4 shows 4.
                If Not SpecCtrl.IsКурсNull Then Me.numC.Value = If(SpecCtrl.Курс > Me.numC.Maximum, Me.numC.Maximum, If(SpecCtrl.Курс < Me.numC.Minimum, Me.numC.Minimum, SpecCtrl.Курс))
                If Not SpecCtrl.IsСеместрNull Then Me.NumI.Value = If(SpecCtrl.Семестр > Me.NumI.Maximum, Me.NumI.Maximum, If(SpecCtrl.Семестр < Me.NumI.Minimum, Me.NumI.Minimum, SpecCtrl.Семестр))
                If Not SpecCtrl.IsТипNull Then
                    Me.TypeCxC.EditValue = SpecCtrl.Тип
                Else
                    Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)
                End If
                If Not SpecCtrl.IsНаименованиеNull Then
                    Me.txtName.Text = SpecCtrl.Наименование
                End If
                If Not SpecCtrl.IsNoUseInNagrFKinPlanNull Then
                    Me.chkNoUseInNagr.Checked = SpecCtrl.NoUseInNagrFKinPlan
                Else
                    Me.chkNoUseInNagr.Checked = False
                End If
                If Not SpecCtrl.IsNotIncludeInSumNull Then
                    Me.chkNotIncludeInSum.Checked = SpecCtrl.NotIncludeInSum
                Else
                    Me.chkNotIncludeInSum.Checked = False
                End If

                ' An empty profile means the record's КодООП equals the plan's own; the closing
                ' code maps an empty profile back to the plan's КодООП.
                Me.ProfilEdit.EditValue = If(GetValueIsDBNull(RUP.MyPlanRow("КодООП")) = GetValueIsDBNull(SpecCtrl("КодООП")),
                    DBNull.Value, SpecCtrl("КодООП"))

                ' Assigned even for non-GosEx records; the closing code stores КодСтроки only when
                ' TypeCxC is GosEx.
                If Not SpecCtrl.IsКодСтрокиNull Then Me.lookGIA.EditValue = SpecCtrl.КодСтроки
            End If
            ' Excludes top-level rows of object type 6, the type GetGIAList offers through
            ' lookGIA.
            FillTree({6})
            SetEditableTree()
        End If
    End Sub

    Private Sub SetEditableTree()
        ' Check boxes are shown only after a non-zero work type is chosen, so nothing can be
        ' selected before the type that CheckData and ChangeCtrlType compare against.
        Me.tList.OptionsView.ShowCheckBoxes = Not (Me.TypeCtrl.EditValue Is Nothing OrElse GetValueIsDBNull(Me.TypeCtrl.EditValue) = 0)
    End Sub

    Public Sub FillTree(Optional ByVal arrHide() As Integer = Nothing)
        With tList
            If Not RUP Is Nothing Then
                ' In edit mode, ShowFK is forced on if any link row of the record has a non-zero
                ' Курс or Семестр, since such links point at leaf nodes. In add mode ShowFK
                ' follows EduSPO_NPO. Otherwise it keeps its current value.
                If Not IsNothing(SpecCtrl) AndAlso RUP.PlanDS.Строки_КомплексныеФК.Select(
                    "КодКомплекснойФК = " & SpecCtrl.Код & " AND (ISNULL(Курс, 0) > 0 OR ISNULL(Семестр, 0) > 0)").Length > 0 Then
                    ShowFK = True
                ElseIf IsNothing(SpecCtrl) Then
                    ShowFK = RUP.EduSPO_NPO
                End If
                ' Nodes are rebuilt inside BeginUpdate/EndUpdate so the tree repaints once.
                .BeginUpdate()
                .ClearNodes()

                ' Each control type gets one hidden 30-pixel column keyed by ExtShortName, with
                ' Code in Tag. The column is created only on the first call and reused on later
                ' rebuilds, and AddNewNode shows it once a row has hours for it.
                For Each Ctrl As CControlType In RUP.Plan.ControlsColl
                    If .Columns.Item(Ctrl.ExtShortName) Is Nothing Then
                        .Columns.AddField(Ctrl.ExtShortName)
                        .Columns.Item(Ctrl.ExtShortName).Caption = Ctrl.ExtShortName
                        .Columns.Item(Ctrl.ExtShortName).Tag = Ctrl.Code
                        .Columns.Item(Ctrl.ExtShortName).Width = 30
                        .Columns.Item(Ctrl.ExtShortName).OptionsColumn.FixedWidth = True
                        .Columns.Item(Ctrl.ExtShortName).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                        .Columns.Item(Ctrl.ExtShortName).AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                        .Columns.Item(Ctrl.ExtShortName).AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                        .Columns.Item(Ctrl.ExtShortName).Visible = False
                    End If
                Next

                ' Turns the array into a clause, e.g. {6} gives "AND ТипОбъекта NOT IN (6)"; a
                ' Nothing or empty array adds no clause.
                Dim hS As String = ""
                If Not (arrHide Is Nothing) Then
                    For Each num As Integer In arrHide
                        hS += If(hS = "", "", ",") & num
                    Next
                End If
                If hS <> "" Then hS = "AND ТипОбъекта NOT IN (" & hS & ")"

                ' Remembers where Дисциплина sits. After the columns are shown it is put back, and
                ' the visible control columns follow it in ControlsColl order; e.g. Дисциплина at
                ' 3 with two visible columns puts them at 4 and 5.
                Dim cc As Integer = tList.Columns("Дисциплина").VisibleIndex
                ' Top-level nodes are this plan's rows at nesting level 1 with a non-empty
                ' Дисциплина that pass the profile filter and the type exclusion, in Порядок
                ' order.
                Dim DiscModules As dsSOLBEFEN.ПланыСтрокиRow() = CType(RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код &
                    " AND УровеньВложения=1 AND Дисциплина <> '' AND " & RUP.DefFilterOOPCode("КодООП", 0) & hS, "Порядок ASC"), dsSOLBEFEN.ПланыСтрокиRow())
                For Each DiscModule As dsSOLBEFEN.ПланыСтрокиRow In DiscModules
                    AddNewNode(Nothing, DiscModule, hS)
                Next

                tList.Columns("Дисциплина").VisibleIndex = cc

                For Each Ctrl As CControlType In RUP.Plan.ControlsColl
                    If tList.Columns(Ctrl.ExtShortName).Visible Then
                        cc += 1
                        .Columns.Item(Ctrl.ExtShortName).VisibleIndex = cc
                    End If
                Next

                ' Edit mode filters by the current work type. Add mode turns the filter on for
                ' EduSPO_NPO when leaves are shown. VisCtrl below filters again and refreshes the
                ' button texts.
                If Not IsNothing(SpecCtrl) Then
                    SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
                ElseIf RUP.EduSPO_NPO AndAlso ShowFK Then
                    UseFilterFK = True
                    UseFilter()
                End If

                .EndUpdate()
                .ExpandAll()
                VisCtrl()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends one node for a plan row, then recurses into its child rows. When the row has no
    ''' children, its qualifying hour rows are appended as leaves. Tag keeps the source row;
    ''' selection, check handling, filtering and styling tell nodes apart by the Tag's type.
    ''' </summary>
    Private Sub AddNewNode(ByVal ptn As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vRow As dsSOLBEFEN.ПланыСтрокиRow, ByVal hideType As String)
        With tList
            ' The values follow the tree's column order: Код, parent code, block, object type,
            ' level, СчитатьВПлане, code without spaces, Дисциплина.
            Dim tn As DevExpress.XtraTreeList.Nodes.TreeListNode = .AppendNode(
                New Object() {vRow.Код,
                GetValueIsDBNull(vRow("КодРодителя")),
                vRow.КодБлока,
                vRow.ТипОбъекта,
                vRow.УровеньВложения,
                vRow.СчитатьВПлане,
                GetStrValueIsDBNull(vRow("ДисциплинаКод")).Replace(" ", ""),
                vRow.Дисциплина}, ptn, CheckState.Unchecked)
            tn.Tag = vRow

            ' Pre-checks the row if the record links it as a whole.
            If ContainsObj(vRow) Then
                tn.Checked = True
            End If

            ' Optional numeric cells are filled only when non-zero, so zeros stay blank.
            If GetValueIsDBNull(vRow("ЗЕТфакт")) <> 0 Then
                tn.Item("ЗЕТфакт") = vRow.ЗЕТфакт
            End If

            If GetValueIsDBNull(vRow("ЧасовПоПлану")) <> 0 Then
                tn.Item("ЧасовПоПлану") = vRow.ЧасовПоПлану
            End If

            If GetValueIsDBNull(vRow("КодКафедры")) <> 0 Then
                tn.Item("КодКафедры") = vRow.КодКафедры
            End If

            ' For each control type, builds a string with one period symbol per unit of
            ' Количество. The period number is (Курс-1)*CountI+Семестр; e.g. CountI 2, Курс 3,
            ' Семестр 1 give 5, and Количество 2 repeats that symbol twice.
            Dim st As String = ""
            Dim ch As Integer = 0
            For Each ctrl As CControlType In RUP.Plan.ControlsColl
                st = ""
                Dim rowsCtrl() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow.Код & " and КодВидаРаботы=" & ctrl.Code & " and Переаттестовано=false and Количество > 0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                For Each row As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsCtrl
                    ch = (GetValueIsDBNull(row("Курс")) - 1) * RUP.CountI + GetValueIsDBNull(row("Семестр"))
                    For j As Integer = 1 To GetValueIsDBNull(row("Количество"))
                        st &= GetStrImestrNum(ch)
                    Next
                Next
                tn.Item(ctrl.ExtShortName) = st
                ' A column is made visible once any row has content for it and stays visible for
                ' the rest of the build.
                If st <> "" And Not tList.Columns(ctrl.ExtShortName).Visible Then
                    tList.Columns(ctrl.ExtShortName).Visible = True
                End If
            Next

            ' Child rows are those whose КодРодителя is this row, below level 1 and with a name.
            ' The recursion follows the hierarchy to any depth.
            Dim sc() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & vRow.Код & " AND УровеньВложения>1 AND Дисциплина <> ''", "Порядок ASC")
            For Each r As dsSOLBEFEN.ПланыСтрокиRow In sc
                AddNewNode(tn, r, hideType)
            Next

            ' добавляем ветки с формами контроля отдельно при отсутствии базового тематического плана
            If sc.Length = 0 Then
                Dim currTn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                ' Leaves come from hour rows of this object: work type 1 to 49, not re-certified,
                ' Количество above 0, КодТипаЧасов 1, no session. They are ordered by Курс,
                ' Семестр and work type.
                Dim rowsCtrl() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUP.PlanDS.ПланыНовыеЧасы.Select(
                    "КодОбъекта=" & vRow.Код &
                    " and КодВидаРаботы > 0 and КодВидаРаботы < 50 and Переаттестовано=false and Количество > 0 and КодТипаЧасов = 1 AND ISNULL(Сессия,0) = 0",
                    "Курс ASC, Семестр ASC, КодВидаРаботы ASC"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                For Each row As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsCtrl
                    ch = (GetValueIsDBNull(row("Курс")) - 1) * RUP.CountI + GetValueIsDBNull(row("Семестр"))

                    ' In a leaf the ТипОбъекта column holds КодВидаРаботы, which FilterNodes
                    ' compares with GetCtrlType. The code column shows the period number, and the
                    ' name gets the count in brackets when it exceeds 1, e.g. "Name (2)".
                    currTn = .AppendNode(New Object() {row.Код,
                        GetValueIsDBNull(row("КодОбъекта")),
                        "",
                        row.КодВидаРаботы,
                        "",
                        "",
                        If(RUP.CountS > 0, "Курс", "Сем.") & " " & ch.ToString,
                        RUP.PlanDS.СправочникВидыРабот.FindByКод(row.КодВидаРаботы).Название &
                            If(row.Количество > 1, " (" & row.Количество & ")", "")}, tn, CheckState.Unchecked)
                    currTn.Tag = row
                    If ContainsObj(row) Then
                        currTn.Checked = True
                    End If
                Next
            End If
        End With
    End Sub

    Public Function GetCtrlType() As Integer
        ' Returns 0 when no work type is chosen; CheckData rejects 0, and SetEditableTree hides
        ' the check boxes for it.
        If IsDBNull(Me.TypeCtrl.EditValue) OrElse Me.TypeCtrl.EditValue Is Nothing Then
            GetCtrlType = 0
        Else
            GetCtrlType = GetValueIsDBNull(Me.TypeCtrl.EditValue)
        End If
    End Function

    Public Function GetNumC() As Integer
        ' FilterNodes reads this; 0 means no restriction on Курс.
        GetNumC = Convert.ToInt32(Me.numC.Value)
    End Function
    ''' <summary>
    ''' FilterNodes reads this, and only without sessions; 0 means no restriction on Семестр.
    ''' </summary>
    Public Function GetNumI() As Integer
        GetNumI = Convert.ToInt32(Me.NumI.Value)
    End Function

    ''' <summary>
    ''' Проверяет наличие строки в модуле
    ''' </summary>
    ''' <param name="row">Проверяемая строка (форма контроля по семестрам/по курсам)</param>
    Private Function ContainsObj(ByVal row As DataRow) As Boolean
        ' Mirrors what the closing code writes. A whole row is linked through a link row with null
        ' Курс and Семестр. A leaf needs the record's work type and a link row to its owner row
        ' with the same Курс, and also the same Семестр when the plan has no sessions.
        If IsNothing(SpecCtrl) Then Return False
        Dim mPerRowsFilter As String = ""
        If TypeOf (row) Is dsSOLBEFEN.ПланыСтрокиRow Then
            mPerRowsFilter = "КодКомплекснойФК = " & SpecCtrl.Код & " AND Курс is null and Семестр is null and КодСтроки = " & CType(row, dsSOLBEFEN.ПланыСтрокиRow).Код
        ElseIf TypeOf (row) Is dsSOLBEFEN.ПланыНовыеЧасыRow Then
            If CType(row, dsSOLBEFEN.ПланыНовыеЧасыRow).КодВидаРаботы <> SpecCtrl.КодВидаРабот Then Return False
            mPerRowsFilter = "КодКомплекснойФК = " & SpecCtrl.Код & " AND Курс = " & CInt(CType(row, dsSOLBEFEN.ПланыНовыеЧасыRow).Курс) & If(RUP.CountS > 0, "", " AND Семестр = " & CType(row, dsSOLBEFEN.ПланыНовыеЧасыRow).Семестр) & " AND КодСтроки = " & CType(row, dsSOLBEFEN.ПланыНовыеЧасыRow).КодОбъекта
        End If
        ' Rows of any other type are never reported as contained.
        If mPerRowsFilter = "" Then Return False
        Return RUP.PlanDS.Строки_КомплексныеФК.Select(mPerRowsFilter).Length > 0
    End Function

    ''' <summary>
    ''' Runs only when closing with OK. A failed CheckData cancels the close so the user can correct
    ''' the input, and every write happens after validation passes.
    ''' </summary>
    Private Sub dlgSpecCtrl_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK AndAlso Not RUP Is Nothing Then
            If Not CheckData() Then
                e.Cancel = True
                Exit Sub
            End If
            ' Add mode creates the record row and adds it to the table; SpecCtrl.Код from this row
            ' is used below for every link row and filter.
            If IsNothing(SpecCtrl) Then
                SpecCtrl = RUP.PlanDS.КомплексныеФК.NewКомплексныеФКRow
                RUP.PlanDS.КомплексныеФК.AddКомплексныеФКRow(SpecCtrl)
            End If
            SpecCtrl.КодПлана = RUP.MyPlanRow.Код
            ' An empty profile is stored as the plan's own КодООП, the inverse of the mapping in
            ' Load.
            If IsDBNull(SetValueIsDBNull(Me.ProfilEdit.EditValue)) Then
                SpecCtrl("КодООП") = RUP.MyPlanRow("КодООП")
            Else
                SpecCtrl("КодООП") = SetValueIsDBNull(Me.ProfilEdit.EditValue)
            End If
            ' CheckData has already rejected an empty or zero work type.
            SpecCtrl.КодВидаРабот = Me.TypeCtrl.EditValue
            SpecCtrl.Курс = Convert.ToInt32(Me.numC.Value)
            SpecCtrl.Семестр = Convert.ToInt32(Me.NumI.Value)
            If Not IsDBNull(Me.TypeCxC.EditValue) Then
                SpecCtrl.Тип = Me.TypeCxC.EditValue
            Else
                SpecCtrl.Тип = Convert.ToInt32(CxCType.Normal)
            End If
            SpecCtrl.NoUseInNagrFKinPlan = Me.chkNoUseInNagr.Checked
            SpecCtrl.NotIncludeInSum = Me.chkNotIncludeInSum.Checked
            SpecCtrl.Наименование = Me.txtName.Text
            ' КодСтроки is kept only for GosEx with a lookGIA value; otherwise it is cleared, so a
            ' value set under another type is not saved.
            If Not Me.lookGIA.EditValue Is Nothing AndAlso Me.TypeCxC.EditValue = CxCType.GosEx Then
                SpecCtrl.КодСтроки = Me.lookGIA.EditValue
            Else
                SpecCtrl.SetКодСтрокиNull()
            End If

            ' s collects the КодСтроки of every selected object; the deletion step uses it.
            Dim s As String = ""
            Dim row As dsSOLBEFEN.Строки_КомплексныеФКRow = Nothing
            Dim disc As dsSOLBEFEN.ПланыСтрокиRow = Nothing
            Dim ser As DataRow() = Nothing


            ' There is one link row per record and owner row: an existing one is reused, otherwise
            ' one is added. ChangeChecked keeps one checked leaf per parent, so each owner row
            ' normally contributes one object.
            For Each obj As DataRow In lObj
                disc = GetDiscFromObj(obj)
                ser = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК = " & SpecCtrl.Код & " AND КодСтроки = " & disc.Код)
                If ser.Length = 0 Then
                    row = RUP.PlanDS.Строки_КомплексныеФК.NewСтроки_КомплексныеФКRow
                    row.КодКомплекснойФК = SpecCtrl.Код
                    row.КодСтроки = disc.Код
                    RUP.PlanDS.Строки_КомплексныеФК.AddСтроки_КомплексныеФКRow(row)
                Else
                    row = TryCast(ser(0), dsSOLBEFEN.Строки_КомплексныеФКRow)
                End If
                ' A leaf sets the link's Курс and Семестр, with Семестр null in session mode. A
                ' whole row nulls both. This is the shape ContainsObj looks for when the dialog is
                ' reopened.
                If TypeOf (obj) Is dsSOLBEFEN.ПланыНовыеЧасыRow Then
                    row.Курс = CType(obj, dsSOLBEFEN.ПланыНовыеЧасыRow).Курс
                    If RUP.CountS > 0 Then
                        row.SetСеместрNull()
                    Else
                        row.Семестр = CType(obj, dsSOLBEFEN.ПланыНовыеЧасыRow).Семестр
                    End If
                ElseIf TypeOf (obj) Is dsSOLBEFEN.ПланыСтрокиRow Then
                    row("Курс") = DBNull.Value
                    row("Семестр") = DBNull.Value
                End If
                ' When MarkingCxcFK is on, every linked owner row, added or updated, is passed to
                ' RUP.ModulPlan.ChangeControls; removed rows below get the same call.
                If RUP.Settings.MarkingCxcFK Then
                    RUP.ModulPlan.ChangeControls(RUP.ModulPlan.ParentPlan(SpecCtrl.КодВидаРабот), disc.Код)
                End If
                s &= If(s = "", "", ", ") & disc.Код.ToString
            Next

            ' Finds the record's link rows that are no longer selected, e.g. s "10, 12" gives
            ' "КодСтроки NOT IN (10, 12)".
            ser = Me.RUP.PlanDS.Строки_КомплексныеФК.Select(
                "КодКомплекснойФК = " & SpecCtrl.Код &
                If(s = "", "", " AND КодСтроки NOT IN (" & s & ")"))

            For i As Integer = ser.Length - 1 To 0 Step -1
                ' The code is read before Delete, because a deleted row's current values can no
                ' longer be read.
                Dim CodeStr As Integer = GetValueIsDBNull(ser(i)("КодСтроки"))
                ser(i).Delete()
                If RUP.Settings.MarkingCxcFK Then
                    RUP.ModulPlan.ChangeControls(RUP.ModulPlan.ParentPlan(SpecCtrl.КодВидаРабот), CodeStr)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure shows its message and returns False. lObj is
    ''' refreshed first because the later checks and the closing code read it.
    ''' </summary>
    Private Function CheckData() As Boolean
        If Not Me.RUP Is Nothing Then
            lObj = GetSelectedObject()

            If lObj.Count = 0 Then
                MessageBox.Show("Должен быть выбран по крайней мере один объект!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' Если выбраны объекты из обоих типов, то выдаём ошибку
            If HasSelectedObj(1) And HasSelectedObj(2) Then
                MessageBox.Show("Смешанные объекты не допустимы! Объединять можно только либо формы контроля, либо дисциплины/практики", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' Проверяем чтобы все формы контроля были одного типа (чтобы не оказалось 2 разных экзамена объединенных)
            If Not ChangeCtrlType() Then
                MessageBox.Show("Вы пытаетесь объединить формы контроля, отличающиеся от выбранного вида!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If GetCtrlType() = 0 Then
                MessageBox.Show("Не указан вид контроля!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Dim disc As dsSOLBEFEN.ПланыСтрокиRow = Nothing
            ' With an empty profile, each discipline's КодООП must be null or equal to the plan's.
            ' With a chosen profile it may also equal that profile; e.g. plan 1, profile 2:
            ' discipline 2 passes, discipline 3 fails.
            For Each obj In lObj
                disc = GetDiscFromObj(obj)
                If IsDBNull(SetValueIsDBNull(Me.ProfilEdit.EditValue)) Then
                    If Not IsDBNull(disc("КодООП")) And GetValueIsDBNull(disc("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Then
                        MessageBox.Show("Вы не можете отнести данную специальную форму контроля ко всем профилям, т.к. одна или несколько выбранных дисциплин относится к определенному профилю!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                Else
                    If Not IsDBNull(disc("КодООП")) Then
                        If GetValueIsDBNull(disc("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) AndAlso
                            GetValueIsDBNull(disc("КодООП")) <> GetValueIsDBNull(Me.ProfilEdit.EditValue) Then
                            MessageBox.Show("Вы не можете отнести данную специальную форму контроля к указанному профилю, т.к. одна или несколько выбранных дисциплин относится к другому профилю!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                End If
            Next
            ' Course 0, or period 0 in a plan without sessions, needs the user's confirmation;
            ' answering No keeps the dialog open.
            If Me.numC.Value = 0 OrElse (Me.NumI.Value = 0 AndAlso RUP.CountS = 0) Then
                If MessageBox.Show("Обратите внимание! Значение полей Курс или " & If(RUP.CountS = 0, "Семестр", "Сессия") & " равно 0. Это верное значение?", "Внимание", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
            Return True
        End If
        Return False
    End Function

    Private Function ChangeCtrlType() As Boolean
        If lObj Is Nothing Then Return False
        For Each row As DataRow In lObj
            ' Only leaves are compared; whole plan rows pass.
            If TypeOf (row) Is dsSOLBEFEN.ПланыНовыеЧасыRow AndAlso CType(row, dsSOLBEFEN.ПланыНовыеЧасыRow).КодВидаРаботы <> GetCtrlType() Then Return False
        Next
        Return True
    End Function

    Private Function HasSelectedObj(ByVal opt As Integer) As Boolean
        If lObj Is Nothing Then Return False
        For Each row As DataRow In lObj
            ' opt 1 asks for whole plan rows and opt 2 for control-form leaves.
            If ((opt = 1) AndAlso (TypeOf (row) Is dsSOLBEFEN.ПланыСтрокиRow)) Or ((opt = 2) AndAlso (TypeOf (row) Is dsSOLBEFEN.ПланыНовыеЧасыRow)) Then Return True
        Next
        Return False
    End Function

    Private Function GetDiscFromObj(ByVal dr As DataRow) As dsSOLBEFEN.ПланыСтрокиRow
        If lObj Is Nothing Or dr Is Nothing Then Return Nothing
        If TypeOf (dr) Is dsSOLBEFEN.ПланыСтрокиRow Then Return CType(dr, dsSOLBEFEN.ПланыСтрокиRow)
        ' A leaf resolves to its owner plan row through КодОбъекта.
        If TypeOf (dr) Is dsSOLBEFEN.ПланыНовыеЧасыRow Then Return RUP.PlanDS.ПланыСтроки.FindByКод(CType(dr, dsSOLBEFEN.ПланыНовыеЧасыRow).КодОбъекта)
        Return Nothing
    End Function

    Private Function GetProfil() As Integer
        If IsDBNull(SetValueIsDBNull(Me.ProfilEdit.EditValue)) Then
            GetProfil = 0
        Else
            GetProfil = GetValueIsDBNull(Me.ProfilEdit.EditValue)
        End If
    End Function

    ''' <summary>
    ''' Narrows TypeCxC to the types whose ФК is null or equal to the new work type; e.g. any type
    ''' other than exam leaves only "-". If the current value is filtered out it falls back to
    ''' Normal. The check repeats the filter with Select because DefaultView's filter does not
    ''' affect Select.
    ''' </summary>
    Private Sub TCtrl_EditValueChanged(sender As Object, e As System.EventArgs) Handles TypeCtrl.EditValueChanged
        If Me.TypeCxC.Properties.DataSource IsNot Nothing Then
            Dim s As String = "(ISNULL([ФК], 0) = 0 OR ISNULL([ФК], 0) = " & GetValueIsDBNull(Me.TypeCtrl.EditValue) & ")"
            Me.TypeCxC.Properties.DataSource.DefaultView.RowFilter = s
            Dim ds As DataTable = TryCast(Me.TypeCxC.Properties.DataSource, DataTable)
            If Not IsDBNull(Me.TypeCxC.EditValue) And ds IsNot Nothing Then
                If ds.Select("Код = " & GetValueIsDBNull(Me.TypeCxC.EditValue) & " AND " & s).Length = 0 Then
                    Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)
                End If
            End If
        End If
        ' Default names are written only into an empty box, so a typed name survives. For an
        ' EduAsp exam a Normal value becomes KandEx, and its handler then renames the form to
        ' "Кандидатский экзамен".
        If Me.txtName.Text = "" Then
            Select Case Me.TypeCtrl.EditValue
                Case ControlsType.Экзамен
                    Me.txtName.Text = "Комплексный экзамен"
                    If RUP.EduAsp AndAlso (IsDBNull(Me.TypeCxC.EditValue) OrElse Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)) Then
                        Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.KandEx)
                    End If
                Case ControlsType.Зачет
                    Me.txtName.Text = "Комплексный зачет"
                Case ControlsType.ДифЗачет
                    Me.txtName.Text = "Комплексный зачет с оценкой"
                Case ControlsType.КурсПроект
                    Me.txtName.Text = "Комплексный курсовой проект"
                Case ControlsType.КурсРабота
                    Me.txtName.Text = "Комплексная курсовая работа"
            End Select
            ' Moving an EduAsp plan off the exam type drops KandEx back to Normal.
            If RUP.EduAsp AndAlso Not IsDBNull(Me.TypeCtrl.EditValue) AndAlso Me.TypeCtrl.EditValue <> ControlsType.Экзамен Then
                If Not IsDBNull(Me.TypeCxC.EditValue) AndAlso Me.TypeCxC.EditValue = CxCType.KandEx Then
                    Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)
                End If
            End If
        End If
        ' Refilters only while the filter is on; check boxes follow the new type either way.
        If UseFilterFK Then SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
        SetEditableTree()
    End Sub

    Private Sub TypeCxC_EditValueChanged(sender As Object, e As System.EventArgs) Handles TypeCxC.EditValueChanged
        ' A null value is reset to Normal, which fires this handler once more with a valid value.
        If Not IsDBNull(Me.TypeCxC.EditValue) Then
            If Me.TypeCxC.EditValue = CxCType.KandEx Then
                Me.txtName.Text = "Кандидатский экзамен"
            End If
        Else
            Me.TypeCxC.EditValue = Convert.ToInt32(CxCType.Normal)
        End If
        ' GiA holds the Boolean result of the comparison. pGIA is shown only for GosEx, and any
        ' other type clears the lookGIA choice.
        Dim GiA As Object = Me.TypeCxC.EditValue = CxCType.GosEx
        Me.pGIA.Visible = GiA
        If Not GiA Then Me.lookGIA.EditValue = Nothing
    End Sub

    Private Function GetGIAList() As CxCGiaRow()
        Dim result As New List(Of CxCGiaRow)
        ' Candidates are rows of object type 6 with a name that pass the profile filter; with
        ' DetailGiA they also need ВидПрактики 16.
        Dim allGIAs = RUP.PlanDS.ПланыСтроки.Select(
            "ТипОбъекта = " & 6 & " AND ISNULL(Дисциплина,'') <> '' AND " & RUP.DefFilterOOPCode("КодООП", 0) &
            If(RUP.DetailGiA, " AND ISNULL(ВидПрактики, 0) = " & 16, ""))
        For Each r As dsSOLBEFEN.ПланыСтрокиRow In allGIAs
            result.Add(New CxCGiaRow(r))
        Next
        Return result.ToArray
    End Function

    Private Sub Edit_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ProfilEdit.KeyDown
        ' Delete clears the profile to DBNull, which the closing code saves as the plan's own
        ' КодООП.
        If e.KeyCode = Keys.Delete Then
            TryCast(sender, DevExpress.XtraEditors.LookUpEdit).EditValue = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Изменение значения галки с распространением внутрь блока
    ''' </summary>
    Private Sub ChangeChecked(ByVal pn As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal isChecked As Boolean)
        ' In EduSPO_NPO plans with leaves shown, whole rows cannot be checked, and the check is
        ' undone at once.
        If TypeOf pn.Tag Is dsSOLBEFEN.ПланыСтрокиRow AndAlso RUP.EduSPO_NPO AndAlso isChecked AndAlso ShowFK Then
            pn.Checked = False
            Exit Sub
        End If
        ' Checking or unchecking a row passes the state down through its descendant rows. Checking
        ' also clears checked leaves directly under it, so a row and its own leaves are never both
        ' selected.
        If TypeOf pn.Tag Is dsSOLBEFEN.ПланыСтрокиRow Then
            For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In pn.Nodes
                If TypeOf n.Tag Is dsSOLBEFEN.ПланыСтрокиRow Then
                    n.Checked = isChecked
                    ChangeChecked(n, isChecked)
                End If
                If isChecked AndAlso TypeOf n.Tag Is dsSOLBEFEN.ПланыНовыеЧасыRow AndAlso n.Checked Then
                    n.Checked = False
                End If
            Next
        ElseIf TypeOf pn.Tag Is dsSOLBEFEN.ПланыНовыеЧасыRow And isChecked Then
            'сузим выбор до одной формы контроля только на уровне форм контроля:
            If pn.ParentNode Is Nothing Then Exit Sub
            ' Checking a leaf unchecks all its ancestors and its sibling leaves, leaving one
            ' checked leaf per parent.
            Me.SetParentChecked(pn, False)
            For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In pn.ParentNode.Nodes
                If Not n.Equals(pn) AndAlso n.Checked Then
                    n.Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks up to the root, setting each ancestor in turn.
    ''' </summary>
    Private Sub SetParentChecked(ByVal cur As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal value As Boolean)
        If cur Is Nothing Then Exit Sub
        If cur.ParentNode Is Nothing Then Exit Sub
        cur.ParentNode.Checked = value
        SetParentChecked(cur.ParentNode, value)
    End Sub

    Private Sub AfterCheckDisc(ByVal disc As dsSOLBEFEN.ПланыСтрокиRow)
        If Not disc Is Nothing Then
            If Not IsDBNull(Me.TypeCtrl.EditValue) Then
                If numC.Value <= 0 OrElse NumI.Value <= 0 Then
                    Dim maxVal As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта = " & disc.Код & " AND КодТипаЧасов = 1"))
                    If numC.Value < maxVal Then numC.Value = maxVal
                    maxVal = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Max(" & If(RUP.CountS = 0, "Семестр", "Сессия") & ")", "КодОбъекта = " & disc.Код & " AND Курс = " & numC.Value.ToString & " AND КодТипаЧасов = 1"))
                    If NumI.Value < maxVal Then NumI.Value = maxVal
                End If
            End If
        End If
    End Sub

    Private Sub tList_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles tList.AfterCheckNode
        ' Every user check goes through ChangeChecked, which enforces the selection rules.
        ChangeChecked(e.Node, e.Node.Checked)
    End Sub

    Private Sub tList_NodeCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles tList.NodeCellStyle
        Dim t As Integer = 0
        ' Leaves get -1 so they fall into the default branch and skip the plan-row lookup, which
        ' needs t above 0.
        If TypeOf e.Node.Tag Is dsSOLBEFEN.ПланыНовыеЧасыRow Then
            t = -1
        Else
            ' If parsing fails, t stays 0 and the node gets the default colour.
            Integer.TryParse(e.Node.Item("ТипОбъекта"), t)
        End If
        If t = TlpTypes.Модуль Then
            e.Appearance.BackColor = modcolor
            e.Appearance.Font = New System.Drawing.Font(e.Appearance.Font, System.Drawing.FontStyle.Bold)
        ElseIf t = TlpTypes.Блок Then
            e.Appearance.BackColor = blockcolor
            e.Appearance.Font = New System.Drawing.Font(e.Appearance.Font, System.Drawing.FontStyle.Bold)
        Else
            e.Appearance.BackColor = Color.OldLace
            ' Plan rows whose ВидОбъекта is 3 are drawn white instead of OldLace.
            If t > 0 AndAlso RUP.PlanDS.ПланыСтроки.FindByКод(e.Node.Item("Код")).ВидОбъекта = 3 Then
                e.Appearance.BackColor = Color.White
            End If
        End If
    End Sub

    Public Function GetSelectedObject() As List(Of DataRow)
        Dim l As New List(Of DataRow)
        ' Nothing starts the walk at the root nodes, so the whole tree is searched depth-first in
        ' display order.
        ViewChildNodes(Nothing, l)
        Return l
    End Function

    ''' <summary>
    ''' Получаем список выбранных объектов для распределения (рекурсивная процедура)
    ''' </summary>
    ''' <param name="pn">Минимальный блок, с которого начинаем искать (обычно нужно начинать сразу с дерева)</param>
    ''' <param name="l">Список параметров в виде объектов DataRow (форма контроля или дисциплина)</param>
    Private Sub ViewChildNodes(ByVal pn As DevExpress.XtraTreeList.Nodes.TreeListNode, ByRef l As List(Of DataRow))
        ' находим потомков дерева
        Dim n As DevExpress.XtraTreeList.Nodes.TreeListNodes = Nothing
        If pn Is Nothing Then
            ' поищем корневые элементы дерева в строках
            n = tList.Nodes
        Else
            ' добавим ветки строк
            n = pn.Nodes
        End If
        ' проходимся по потомкам
        For Each tn As DevExpress.XtraTreeList.Nodes.TreeListNode In n
            ' Если элемент не в модуле, то добавляем его на распределение
            If tn.Visible AndAlso tn.Checked AndAlso Not tn.Tag Is Nothing Then
                ' Only visible checked nodes count, so leaves hidden by the filter are never
                ' selected; FilterNodes also unchecks whatever it hides.
                l.Add(tn.Tag)
            End If
            ' добавляем потомков - рекурсивно
            ViewChildNodes(tn, l)
        Next
    End Sub

    ''' <summary>
    ''' Определяем количество отмеченных строк/модулей в ветке
    ''' </summary>
    ''' <param name="tn">Текущий проверяемый блок</param>
    Private ReadOnly Property CountChecked(ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode) As Object
        Get
            Dim checkedCount As Integer = 0
            If tn Is Nothing Then
                ' если нет текущего узла дерева - пробегаем рут и проходим по всем его потомкам
                For Each rutn As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.tList.Nodes
                    ' проверяем сам рут
                    If rutn.Checked AndAlso rutn.Visible Then
                        checkedCount += 1
                    End If
                    ' проверяем рекурсивно каждую ветку
                    checkedCount += CountChecked(rutn)
                Next
            Else
                ' проходимся по текущей ветке
                For Each ctn As DevExpress.XtraTreeList.Nodes.TreeListNode In tn.Nodes
                    ' проверяем каждый ее блок в отдельности
                    If ctn.Checked AndAlso ctn.Visible Then checkedCount += 1
                    ' проверяем блоки внутри текущего блока рекурсивно
                    checkedCount += CountChecked(ctn)
                Next
            End If
            Return checkedCount
        End Get
    End Property

    Public Sub SetFilter(Ctrl As dsSOLBEFEN.СправочникВидыРаботRow)
        ' The tree stays in init mode while visibility changes, so it updates once at the end.
        tList.BeginInit()
        FilterNodes(Ctrl)
        tList.EndInit()
    End Sub

    Private Sub FilterNodes(Ctrl As dsSOLBEFEN.СправочникВидыРаботRow, Optional ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing)
        ' A node with children is first made visible so its children's visibility can be worked
        ' out under it.
        If tn IsNot Nothing Then
            If tn.HasChildren Then tn.Visible = True
        End If
        ' Post-order: children are decided before their parent, and HasVisible then reads their
        ' final state.
        For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In If(tn Is Nothing, tList.Nodes, tn.Nodes)
            FilterNodes(Ctrl, n)
        Next
        If tn IsNot Nothing Then
            If TypeOf tn.Tag Is dsSOLBEFEN.ПланыСтрокиRow Then
                If tn.HasChildren Then
                    ' A plan row with children stays visible if any child is visible, or always
                    ' while leaves are hidden.
                    tn.Visible = HasVisible(tn) Or Not ShowFK
                Else
                    tn.Visible = True
                End If
            ElseIf TypeOf tn.Tag Is dsSOLBEFEN.ПланыНовыеЧасыRow Then
                If tn.HasChildren Then
                    tn.Visible = HasVisible(tn)
                Else
                    Dim r As dsSOLBEFEN.ПланыНовыеЧасыRow = TryCast(tn.Tag, dsSOLBEFEN.ПланыНовыеЧасыRow)
                    ' With leaves shown and the filter off, every leaf is visible. With the filter
                    ' on, a leaf needs the chosen type (when one is found), Курс equal to numC
                    ' when numC is above 0, and, without sessions, Семестр equal to NumI when NumI
                    ' is above 0. With leaves hidden it is hidden. E.g. exam, numC 2 and NumI 0
                    ' keep exam leaves of course 2 in any period.
                    tn.Visible = If(ShowFK AndAlso Not UseFilterFK, True,
                        If(ShowFK AndAlso If(IsNothing(Ctrl), True, tn.Item("ТипОбъекта").ToString = GetCtrlType().ToString()) AndAlso If(GetNumC() > 0, r.Курс = GetNumC(), True),
                            If(RUP.CountS <> 0, True, If(GetNumI() > 0, r.Семестр = GetNumI(), True)), False))
                End If
            End If
            ' Hiding a node unchecks it, so a filter change can drop earlier selections.
            If tn.Visible = False Then tn.Checked = False
        End If
    End Sub

    Private Function HasVisible(ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean
        ' Looks only at direct children, whose visibility FilterNodes has already set.
        For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In tn.Nodes
            If n.Visible Then Return True
        Next
        Return False
    End Function

    Private Sub tsbVisCtrl_Click(sender As Object, e As System.EventArgs) Handles tsbVisCtrl.Click
        ShowFK = Not ShowFK
        VisCtrl()
    End Sub

    Private Sub VisCtrl()
        ' Hiding leaves also turns the filter off, since the filter applies only to leaves.
        If Not ShowFK Then
            UseFilterFK = False
            SetUseFilterText()
        End If
        SetVisCtrlText()
        SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
    End Sub

    Private Sub SetVisCtrlText()
        tsbVisCtrl.Text = If(ShowFK, "Скрыть формы контроля", "Отобразить формы контроля")
        tsbVisCtrl.Image = If(ShowFK, My.Resources.Resources.hide_table_row, My.Resources.Resources.show_table_row)
    End Sub

    Private Sub sbUseFilter_Click(sender As Object, e As System.EventArgs) Handles sbUseFilter.Click
        ' Toggles the filter and reapplies it with the current work type.
        UseFilterFK = Not UseFilterFK
        UseFilter()
    End Sub

    Private Sub UseFilter()
        SetUseFilterText()
        SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
    End Sub

    Private Sub SetUseFilterText()
        sbUseFilter.Text = If(UseFilterFK, "Отключить", "Включить") & " фильтр по форме контроля и периоду обучения"
        sbUseFilter.Image = If(UseFilterFK, My.Resources.Resources.FilterClear, My.Resources.Resources.Filter)
    End Sub

    Private Sub numC_ValueChanged(sender As Object, e As System.EventArgs) Handles numC.ValueChanged
        If Not RUP Is Nothing AndAlso UseFilterFK Then SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
    End Sub

    Private Sub NumI_ValueChanged(sender As Object, e As System.EventArgs) Handles NumI.ValueChanged
        ' The period affects filtering only in plans without sessions, so other plans skip the
        ' refilter.
        If Not RUP Is Nothing AndAlso RUP.CountS = 0 AndAlso UseFilterFK Then SetFilter(RUP.PlanDS.СправочникВидыРабот.FindByКод(GetCtrlType()))
    End Sub
End Class
