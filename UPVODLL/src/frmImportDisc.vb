' Imports plan lines from a second curriculum plan (ImpRUP) into the plan being edited (RUP),
' together with their hours, department splits and reattestation details. The source is opened
' from a file or from the database. Its lines are shown as a checkable tree, grouped by ООП when
' the plan has child ООП rows. On OK, the checked nodes are walked top-down. ImportInfo creates
' each target line, then finds or creates a matching block for it. It then remaps hour rows
' between the two plans' course, semester and session layouts, and recurses into checked children
' so they nest under the new line. RUP is handed back to the owning form when the dialog closes.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Public Class frmImportDisc

    ''' <summary>
    ''' Source plan. Both open handlers set it, and it stays Nothing until one of them succeeds.
    ''' Every tree, styling and import method reads from its PlanDS.
    ''' </summary>
    Dim ImpRUP As CRUP = Nothing
    ''' <summary>
    ''' Target plan passed in by the owner. ImportInfo adds rows only to its PlanDS, and FormClosing
    ''' hands it back to the owner.
    ''' </summary>
    Public RUP As CRUP = Nothing
    ''' <summary>
    ''' Owner form; its myRUP is overwritten with RUP when this dialog closes.
    ''' </summary>
    Dim form As frnMain
    ''' <summary>
    ''' Read by ImportInfo: when True, the plan line and its block are still created, but no hour,
    ''' split or reattestation rows are copied.
    ''' </summary>
    Public OnlyName As Boolean
    ''' <summary>
    ''' Fill colours for block and module rows in the tree; the legend boxes pbAlt and pbMod get the
    ''' same colours so they match the tree.
    ''' </summary>
    Dim blockcolor As Color = Color.FromArgb(255, 255, 190, 162)
    Dim modcolor As Color = Color.Bisque
    ''' <summary>
    ''' Number of nodes imported so far, used only to drive the progress bar; btnOK_Click resets it
    ''' before each run.
    ''' </summary>
    Dim count As Integer = 0
    ''' <summary>
    ''' Keeps the passed plan as the import target. OK stays disabled until CreateTreeList finds at
    ''' least one top-level line to show.
    ''' </summary>
    Public Sub New(ByVal frm As frnMain, ByVal vRup As CRUP)
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        pbAlt.BackColor = blockcolor
        pbMod.BackColor = modcolor
        form = frm
        RUP = vRup

        btnOK.Enabled = False

        'Offline mode - disable btnOpenFromDB
        If Constants.OfflineDB Then
            ' With an offline database there is no plan list to pick from, so the file button
            ' takes the DB button's place and the path box grows by 23 pixels to fill the gap.
            btnOpenFromDB.Visible = False
            btnOpen.Location = btnOpenFromDB.Location
            txtPath.Width += 23
        End If
        txtPath.Focus()
    End Sub
    ''' <summary>
    ''' Lets the user pick a plan file, loads it as ImpRUP, then shows a short summary of it and
    ''' builds the tree. The file filter depends on the target plan's education flags, so only files
    ''' of a compatible kind are offered.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim wsImp As SOLBEFEN.clsWorkSpace = Nothing
        'Выбираем план для импорта
        Dim DialogOpen As New OpenFileDialog
        'Обновляем фильтр для "Открыть".
        If RUP.EduAsp OrElse RUP.EduAssist Then
            ' The filter branches are checked in order, so a plan with both EduAsp or EduAssist
            ' and another flag gets the first matching filter.
            DialogOpen.Filter = "Файлы учебных планов аспирантов (*.plax, *.plx)|*.plax;*.plx;"

        ElseIf RUP.EduOrd Then
            DialogOpen.Filter = "Файлы учебных планов ординаторов (*.plox, *.plx)|*.plox;*.plx;"

        ElseIf RUP.EduInt Then
            DialogOpen.Filter = "Файлы учебных планов интернов (*.plex)|*.plex;"
        ElseIf RUP.EduSPO_NPO Then
            DialogOpen.Filter = "Файлы учебных планов (*.onf, *.osf, *.zsf, *.plx)|*.onf;*.osf;*.zsf;*.plx;|Старый формат учебных планов СПО (*.onf, *.osf, *.zsf)|*.onf;*.osf;*.zsf;|Новый формат учебных планов (*.plx) |*.plx;"
        Else
            DialogOpen.Filter = "Файлы учебных планов ВО (*.plz.xml, *.pli.xml, *.plm.xml, *.plx)|*.plz.xml;*.pli.xml;*.plm.xml;*.plx;|Файлы учебных планов ВО очная/очно-заочная ф.о. (*.pli.xml, *.plm.xml, *.plx)|*.pli.xml;*.plm.xml;*.plx;|Файлы учебных планов ВО заочная ф.о. (*.plz.xml, *.plx)|*.plz.xml;*.plx;|Новый формат учебных планов (*.plx) |*.plx;"
        End If
        DialogOpen.Multiselect = False
        'Если в диалоге "Открыть" нажата кнопка "Да" - грузим файл XML
        If DialogOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Проверяем чтобы текущий XML был читаемый
            Dim objXml As New SOLBEFEN.RUPInfo(DialogOpen.FileName, Nothing, False, False)
            ' RUPInfo parses the file first; a workspace and ImpRUP are built only when it reports
            ' no error and has a document, so an unreadable file leaves ImpRUP as it was.
            If Not objXml.FError And Not objXml.Document Is Nothing Then
                'Если есть выбранный файл, то выводим его в текстовую панель.
                txtPath.Text = DialogOpen.FileName
                txtPath.TextAlign = HorizontalAlignment.Left
                ' The workspace is built from the chosen file plus the competence and department
                ' data files resolved through CorPath, and honours the offline setting.
                wsImp = New SOLBEFEN.clsWorkSpace(DialogOpen.FileName, True, CorPath("Dat\CompetenceTbl.mdb"), CorPath("Dat\DepNames.dat"), "", Constants.OfflineDB, Nothing)

                ' The plan's dimensions (course, semester and session counts and the other counts)
                ' come from RUPInfo. The .PLX flag is computed case-insensitively by upper-casing
                ' the extension.
                ImpRUP = New CRUP(wsImp, objXml.EduForm, objXml.FormType, objXml.GOS, objXml.CountC, objXml.CountI, objXml.CountD, objXml.CountS, objXml.MagM3, False, _
                    IO.Path.GetExtension(DialogOpen.FileName).ToUpper = ".PLX", objXml.Military, False, False, 0, 0)
            End If
        End If
        ' ImpRUP keeps any previously loaded plan when the dialog is cancelled or the file fails
        ' to parse, so in that case the summary and tree are rebuilt from that earlier plan.
        If Not ImpRUP Is Nothing Then
            ' Select() with no filter returns every Планы row; the first one becomes the source
            ' plan row that all later filters use via its Код.
            Dim rows As dsSOLBEFEN.ПланыRow() = CType(ImpRUP.PlanDS.Планы.Select, dsSOLBEFEN.ПланыRow())
            If rows.Length > 0 Then
                ImpRUP.MyPlanRow = rows(0)
            End If
            Dim sAdd As String = ""
            ' Any exception here, such as a missing ООП row, is swallowed and leaves the summary
            ' empty, so the remaining lines can still be appended.
            Try
                sAdd = ImpRUP.PlanDS.ООП.FindByКод(ImpRUP.MyPlanRow.КодООП).Шифр
            Catch ex As Exception
            End Try
            ' Only the parameter row belonging to this plan is kept. ImportInfo and btnOK_Click
            ' check ImpRUP.PlanParamRow for Nothing before comparing TypeHours.
            Dim pparamr As dsSOLBEFEN.ПараметрыПланаRow() = CType(If(ImpRUP.MyPlanRow Is Nothing, Nothing, ImpRUP.PlanDS.ПараметрыПлана.Select("КодПлана=" & ImpRUP.MyPlanRow.Код.ToString)), dsSOLBEFEN.ПараметрыПланаRow())
            If pparamr.Length > 0 Then
                ImpRUP.PlanParamRow = pparamr(0)
            End If
            If Not ImpRUP.MyPlanRow.IsТитулNull Then
                sAdd = sAdd & " '" & ImpRUP.MyPlanRow.Титул & "'"
            End If
            If Not ImpRUP.MyPlanRow.IsКодУровняОбразованияNull Then
                sAdd = sAdd & vbNewLine & "Уровень обучения: " & ImpRUP.PlanDS.Уровень_образования.FindByКод_записи(ImpRUP.MyPlanRow.КодУровняОбразования)("ВидПлана").ToString
            End If
            ' The heading is added when either duration column is set, and each part is appended
            ' only if its value is positive. For example, 4 years and 6 months gives "4 г. 6
            ' мес.", and 5 years alone gives "5 лет".
            If Not ImpRUP.MyPlanRow.IsСрокОбученияNull Or Not ImpRUP.MyPlanRow.IsСрокОбученияМесяцевNull Then
                sAdd = sAdd & vbNewLine & "Срок обучения: "
                If GetValueIsDBNull(ImpRUP.MyPlanRow("СрокОбучения")) > 0 Then
                    sAdd = sAdd & ImpRUP.MyPlanRow.СрокОбучения & If(ImpRUP.MyPlanRow.СрокОбучения < 5, " г.", " лет")
                End If
                If GetValueIsDBNull(ImpRUP.MyPlanRow("СрокОбученияМесяцев")) > 0 Then
                    sAdd = sAdd & " " & ImpRUP.MyPlanRow.СрокОбученияМесяцев & " мес."
                End If
            End If
            txtInfo.Text = sAdd
            ' Fills the ООП radio group and builds the tree from the plan that was just loaded.
            Loading()
        End If
    End Sub
    ''' <summary>
    ''' Same as btnOpen_Click, but the source plan is chosen from the database plan list. Only the
    ''' first selected row is used.
    ''' </summary>
    Private Sub btnOpenFromDB_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenFromDB.Click
        Dim wsImp As SOLBEFEN.clsWorkSpace = Nothing
        Dim frmdb As New DRANOLOR.frmPlans(False)
        If frmdb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' _GetPlans returns the rows chosen in the list; an empty result leaves ImpRUP
            ' unchanged.
            Dim dr As DataRow() = frmdb._GetPlans()
            If dr.Length > 0 Then
                Dim MyPlanRow = DirectCast(dr(0), SOLBEFEN.dsSOLBEFEN.ПланыRow)

                ' The path box shows server and database names followed by the plan's file name,
                ' because there is no file path in this mode.
                txtPath.Text = "[ " & SOLBEFEN.Global.servName & ": " & SOLBEFEN.Global.dbName & " ] " & Main.GetStrValueIsDBNull(MyPlanRow("ИмяФайла"))
                txtPath.TextAlign = HorizontalAlignment.Left
                wsImp = New SOLBEFEN.clsWorkSpace(MyPlanRow.Код)
                ' Unlike the file route, the dimensions come straight from the plan row's columns,
                ' and the .PLX flag is passed as True.
                ImpRUP = New CRUP(wsImp, MyPlanRow.КодУровняОбразования, MyPlanRow.КодФормыОбучения, MyPlanRow.ТипГОСа, MyPlanRow.ЧислоКурсов, MyPlanRow.СеместровНаКурсе, 6, MyPlanRow.ЧислоСессий, False, False, True, MyPlanRow.Военные, False, False, 0, 0)
            End If
        End If
        ' Builds the same summary text as the file handler; any change to the summary has to be
        ' made in both handlers.
        If Not ImpRUP Is Nothing Then
            Dim rows As dsSOLBEFEN.ПланыRow() = CType(ImpRUP.PlanDS.Планы.Select, dsSOLBEFEN.ПланыRow())
            If rows.Length > 0 Then
                ImpRUP.MyPlanRow = rows(0)
            End If
            Dim sAdd As String = ""
            Try
                sAdd = ImpRUP.PlanDS.ООП.FindByКод(ImpRUP.MyPlanRow.КодООП).Шифр
            Catch ex As Exception
            End Try
            Dim pparamr As dsSOLBEFEN.ПараметрыПланаRow() = CType(If(ImpRUP.MyPlanRow Is Nothing, Nothing, ImpRUP.PlanDS.ПараметрыПлана.Select("КодПлана=" & ImpRUP.MyPlanRow.Код.ToString)), dsSOLBEFEN.ПараметрыПланаRow())
            If pparamr.Length > 0 Then
                ImpRUP.PlanParamRow = pparamr(0)
            End If
            If Not ImpRUP.MyPlanRow.IsТитулNull Then
                sAdd = sAdd & " '" & ImpRUP.MyPlanRow.Титул & "'"
            End If
            If Not ImpRUP.MyPlanRow.IsКодУровняОбразованияNull Then
                sAdd = sAdd & vbNewLine & "Уровень обучения: " & ImpRUP.PlanDS.Уровень_образования.FindByКод_записи(ImpRUP.MyPlanRow.КодУровняОбразования)("ВидПлана").ToString
            End If
            If Not ImpRUP.MyPlanRow.IsСрокОбученияNull Or Not ImpRUP.MyPlanRow.IsСрокОбученияМесяцевNull Then
                sAdd = sAdd & vbNewLine & "Срок обучения: "
                If GetValueIsDBNull(ImpRUP.MyPlanRow("СрокОбучения")) > 0 Then
                    sAdd = sAdd & ImpRUP.MyPlanRow.СрокОбучения & If(ImpRUP.MyPlanRow.СрокОбучения < 5, " г.", " лет")
                End If
                If GetValueIsDBNull(ImpRUP.MyPlanRow("СрокОбученияМесяцев")) > 0 Then
                    sAdd = sAdd & " " & ImpRUP.MyPlanRow.СрокОбученияМесяцев & " мес."
                End If
            End If
            txtInfo.Text = sAdd
            Loading()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the ООП radio group and the tree for the current ImpRUP. The radio group is filled
    ''' first because CreateTreeList filters the tree rows by RadioGroup1.EditValue.
    ''' </summary>
    Private Sub Loading()
        If Not ImpRUP Is Nothing Then
            With RadioGroup1.Properties
                .Items.Clear()
                Dim ooprr() As dsSOLBEFEN.ООПRow = Nothing
                ' The plan's own ООП is looked up, and its child ООП rows become the choices; with
                ' no ООП row the group stays empty and is hidden below.
                Dim o As dsSOLBEFEN.ООПRow = ImpRUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(ImpRUP.MyPlanRow("КодООП")))
                If Not o Is Nothing Then
                    ooprr = o.GetООПRows()

                    For Each oo As dsSOLBEFEN.ООПRow In ooprr
                        ' A child ООП is offered only if this plan has at least one line tagged
                        ' with it, so the user is never offered a choice that would show nothing.
                        If ImpRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & ImpRUP.MyPlanRow.Код & " and IsNull(КодООП,0)=" & oo.Код).Length > 0 Then
                            Dim itmoop As New DevExpress.XtraEditors.Controls.RadioGroupItem
                            itmoop.Description = oo.Название
                            itmoop.Value = oo.Код
                            .Items.Add(itmoop)
                            ' The plan's active ООП is preselected when it is among the offered
                            ' items.
                            If oo.Код = GetValueIsDBNull(ImpRUP.MyPlanRow("КодАктивногоООП")) Then
                                RadioGroup1.EditValue = itmoop.Value
                            End If
                        End If
                    Next
                End If
                ' With no active ООП matched, the first item is selected so the tree is filtered
                ' by some ООП whenever choices exist.
                If IsDBNull(RadioGroup1.EditValue) Then
                    If .Items.Count > 0 Then
                        RadioGroup1.EditValue = .Items(0).Value
                    End If
                End If
            End With
            ' Rebuilds the whole tree with the selected ООП. ExpandAll and the first-node
            ' selection assume the tree has at least one node.
            CreateTreeList()
            TreeListImportObj.ExpandAll()
            TreeListImportObj.Nodes.FirstNode.Selected = True
            RadioGroup1.Visible = (RadioGroup1.Properties.Items.Count > 0)
            ' The reattestation checkbox is shown only for source plans flagged as Индивидуальный
            ' or Сокращённое.
            chkImportPereatt.Visible = GetValueIsDBNull(ImpRUP.MyPlanRow("Индивидуальный")) OrElse GetValueIsDBNull(ImpRUP.MyPlanRow("Сокращённое"))
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from ImpRUP. For each control type it adds one hidden column, keyed by
    ''' ExtShortName and tagged with the control's Code; the tooltip handler reads that Tag.
    ''' AddNewNode reveals a column as soon as any row has data for it. Top-level lines are then
    ''' added recursively, and the revealed columns are placed directly after the Дисциплина column.
    ''' </summary>
    Private Sub CreateTreeList()
        With TreeListImportObj
            .BeginUpdate()
            .ClearNodes()

            Dim IndexColVI As Integer
            ' Columns persist across rebuilds, so a control type is added only the first time its
            ' ExtShortName is seen; duplicates in ControlsColl map to one column.
            For Each ctrl As CControlType In ImpRUP.Plan.ControlsColl
                If .Columns.Item(ctrl.ExtShortName) Is Nothing Then
                    .Columns.AddField(ctrl.ExtShortName)
                    .Columns.Item(ctrl.ExtShortName).Caption = ctrl.ExtShortName
                    .Columns.Item(ctrl.ExtShortName).Tag = ctrl.Code
                    .Columns.Item(ctrl.ExtShortName).Width = 30
                    .Columns.Item(ctrl.ExtShortName).OptionsColumn.FixedWidth = True
                    .Columns.Item(ctrl.ExtShortName).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    .Columns.Item(ctrl.ExtShortName).AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    .Columns.Item(ctrl.ExtShortName).AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                    .Columns.Item(ctrl.ExtShortName).Visible = False
                End If
            Next
            ' The starting visible index for the control columns, so that they follow the
            ' Дисциплина column in ControlsColl order.
            IndexColVI = .Columns("Дисциплина").VisibleIndex
            Dim oppsRows As dsSOLBEFEN.ПланыСтрокиRow() = Nothing
            ' If any line has an empty or zero Номер but a non-empty Дисциплина, lines are ordered
            ' by ДисциплинаКод; otherwise they follow Порядок. AddNewNode uses the same rule for
            ' child lines.
            Dim sort As String = If(ImpRUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Порядок ASC")
            oppsRows = CType(ImpRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & ImpRUP.MyPlanRow.Код.ToString & " and УровеньВложения=1", sort), dsSOLBEFEN.ПланыСтрокиRow())
            If Not RadioGroup1.EditValue Is Nothing Then
                ' With an ООП selected, the level-1 lines are limited to those of the plan's own
                ' ООП or of the selected one; rows with a null КодООП match only when one of those
                ' values is 0.
                oppsRows = CType(ImpRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & ImpRUP.MyPlanRow.Код.ToString & " and УровеньВложения=1 and (IsNull(КодООП,0)=" & GetValueIsDBNull(ImpRUP.MyPlanRow("КодООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RadioGroup1.EditValue) & ")", sort), dsSOLBEFEN.ПланыСтрокиRow())
            End If
            For Each oppsr As dsSOLBEFEN.ПланыСтрокиRow In oppsRows
                AddNewNode(Nothing, oppsr)
            Next
            ' Columns revealed by AddNewNode are given consecutive visible indexes; hidden ones
            ' keep their positions out of view.
            For Each ctrl As CControlType In ImpRUP.Plan.ControlsColl
                If TreeListImportObj.Columns(ctrl.ExtShortName).Visible Then
                    IndexColVI += 1
                    .Columns.Item(ctrl.ExtShortName).VisibleIndex = IndexColVI
                End If
            Next
            .EndUpdate()
            .ExpandAll()
            ' OK is enabled only when some top-level line was shown. It is not disabled again on a
            ' later empty rebuild.
            If oppsRows.Length > 0 Then btnOK.Enabled = True
        End With
    End Sub
    ''' <summary>
    ''' Appends one tree node for a plan line and then recurses into its children, so the tree
    ''' mirrors the КодРодителя hierarchy. The node starts unchecked. Credits, hours and department
    ''' are set only when they are non-zero, so empty cells stay blank instead of showing 0.
    ''' </summary>
    Private Sub AddNewNode(ByVal vParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vRow As dsSOLBEFEN.ПланыСтрокиRow)
        Dim NewNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListImportObj.AppendNode(New Object() {vRow.Код, GetValueIsDBNull(vRow("КодРодителя")), GetValueIsDBNull(vRow("КодБлока")), vRow.ТипОбъекта, vRow.УровеньВложения, vRow.СчитатьВПлане, GetStrValueIsDBNull(vRow("Порядок")), GetStrValueIsDBNull(vRow("ДисциплинаКод")), vRow.Дисциплина}, vParentNode, CheckState.Unchecked)
        ' Each value is read with GetValueIsDBNull first, so DBNull columns do not reach the typed
        ' property getters, which would throw.
        If GetValueIsDBNull(vRow("ЗЕТфакт")) <> 0 Then NewNode("ЗЕТфакт") = vRow.ЗЕТфакт
        If GetValueIsDBNull(vRow("ЧасовПоПлану")) <> 0 Then NewNode("ЧасовПоПлану") = vRow.ЧасовПоПлану
        If GetValueIsDBNull(vRow("КодКафедры")) <> 0 Then NewNode("КодКафедры") = vRow.КодКафедры
        Dim ВидыКонтр As String = ""

        ' For each control type, a cell string is built from the line's non-reattested hour rows
        ' of that work kind, one semester label per unit of Количество.
        For Each ctrl As CControlType In ImpRUP.Plan.ControlsColl
            ВидыКонтр = ""
            Dim rowsНЧ As dsSOLBEFEN.ПланыНовыеЧасыRow() = CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow.Код.ToString & " and КодВидаРаботы=" & ctrl.Code.ToString & " and Переаттестовано=false"), dsSOLBEFEN.ПланыНовыеЧасыRow())
            For Each ncr As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsНЧ
                ' Converts course and semester into an absolute semester number. For example, with
                ' CountI = 2, course 2 semester 1 gives (2-1)*2+1 = 3, and Количество 2 appends
                ' the label for 3 twice.
                Dim semPer As Integer = (GetValueIsDBNull(ncr("Курс")) - 1) * ImpRUP.CountI + GetValueIsDBNull(ncr("Семестр"))
                For q As Integer = 1 To GetValueIsDBNull(ncr("Количество"))
                    ВидыКонтр = ВидыКонтр & GetStrImestrNum(semPer)
                Next
            Next
            ' Every control cell is written, even as an empty string, and a column becomes visible
            ' once any line has a non-empty value for it.
            NewNode(ctrl.ExtShortName) = ВидыКонтр
            If ВидыКонтр <> "" And Not TreeListImportObj.Columns(ctrl.ExtShortName).Visible Then
                TreeListImportObj.Columns(ctrl.ExtShortName).Visible = True
            End If
        Next

        Dim rowsP As DataRow()
        ' Children are found by КодРодителя alone, not by plan or ООП, and are ordered by the same
        ' ДисциплинаКод/Порядок rule used for the top level.
        Dim sort As String = If(ImpRUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Порядок ASC")
        rowsP = ImpRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & vRow("Код").ToString & " and УровеньВложения>1", sort)

        For Each rP As DataRow In rowsP
            AddNewNode(NewNode, DirectCast(rP, dsSOLBEFEN.ПланыСтрокиRow))
        Next
    End Sub
    ''' <summary>
    ''' Checks the direct children (one level only) of the given node whose block has ТипБлока 3;
    ''' nodes without a block row are skipped.
    ''' </summary>
    Public Sub ChackedVPart(ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ParentNode.Nodes
            Dim prow As dsSOLBEFEN.ПланыЦиклыRow = ImpRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(node("КодБлока")))
            If Not prow Is Nothing Then
                If prow.ТипБлока = 3 Then
                    node.Checked = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets the check state recursively on every descendant of the given node; the node itself is
    ''' left as it is.
    ''' </summary>
    Public Sub ChangeChacked(ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal isChecked As Boolean)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ParentNode.Nodes
            node.Checked = isChecked
            ChangeChacked(node, isChecked)
        Next
    End Sub
    ''' <summary>
    ''' Checking or unchecking a node in the tree carries the same state down to its whole subtree.
    ''' </summary>
    Private Sub TreeListImportObj_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles TreeListImportObj.AfterCheckNode
        ChangeChacked(e.Node, e.Node.Checked)
    End Sub
    ''' <summary>
    ''' Module and block rows get the legend colours and a bold font. Other rows are OldLace, or
    ''' white when the source plan line has ВидОбъекта 3. The ДисциплинаКод column always uses a
    ''' smaller font.
    ''' </summary>
    Private Sub TreeListImportObj_NodeCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeListImportObj.NodeCellStyle
        Select Case e.Node("ТипОбъекта")
            Case TypeObject.Module
                e.Appearance.BackColor = modcolor
                e.Appearance.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
            Case TypeObject.Block
                e.Appearance.BackColor = blockcolor
                e.Appearance.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
            Case Else
                e.Appearance.BackColor = Drawing.Color.OldLace
                ' The plan line is looked up again by the node's Код to read ВидОбъекта, which is
                ' not among the node's values.
                If ImpRUP.PlanDS.ПланыСтроки.FindByКод(e.Node("Код")).ВидОбъекта = 3 Then
                    e.Appearance.BackColor = Drawing.Color.White
                End If
                e.Appearance.Font = New Drawing.Font("Tahoma", 8, FontStyle.Regular)
        End Select
        If e.Column.FieldName = "ДисциплинаКод" Then
            e.Appearance.Font = New Drawing.Font("Times New Roman", 7, FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' Runs the import of every checked node into RUP. Two compatibility checks can stop it first
    ''' and close the dialog with No. After the import, the target plan's object numbering is
    ''' refreshed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'проверка на совпадение сокращённых сроков обучения
        'устанавливаем границы для ProgressBar
        ProgressBarControl1.Properties.Minimum = 0
        ' The maximum is the total number of checked nodes at every depth, which matches the
        ' number of ImportInfo calls made through ViewChildNodes.
        ProgressBarControl1.Properties.Maximum = CountChecked(Nothing)
        ProgressBarControl1.EditValue = 0
        count = 0
        ' The warning appears only when the source plan is shortened or individual and the target
        ' is neither. Declining closes the dialog without importing anything.
        If (GetValueIsDBNull(ImpRUP.MyPlanRow("Сокращённое")) OrElse GetValueIsDBNull(ImpRUP.MyPlanRow("Индивидуальный")) = 1) AndAlso Not RUP.Settings.Sokr AndAlso Not RUP.Settings.Indiv Then
            If MsgBox(If(ImpRUP.Settings.Indiv, "Учебный план, из которого производится импорт дисциплин, является индивидуальным", "Учебный план, из которого производится импорт дисциплин, имеет сокращенный срок обучения") + ". Этот же признак будет установлен для текущего учебного плана. Продолжить импорт дисциплин?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Внимание!") = MsgBoxResult.No Then
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Close()
                Exit Sub
            Else
                ' On consent, the target takes over the source's Сокращённое, Индивидуальный and
                ' ТипПереаттестации values, both in its settings and in its plan row.
                RUP.Settings.Sokr = ImpRUP.MyPlanRow("Сокращённое")
                RUP.Settings.Indiv = ImpRUP.MyPlanRow("Индивидуальный")
                RUP.MyPlanRow("Сокращённое") = ImpRUP.MyPlanRow("Сокращённое")
                RUP.MyPlanRow("Индивидуальный") = ImpRUP.MyPlanRow("Индивидуальный")
                RUP.MyPlanRow("ТипПереаттестации") = ImpRUP.MyPlanRow("ТипПереаттестации")
            End If
        End If

        If Not ImpRUP.PlanParamRow Is Nothing Then
            ' Import is refused when the two plans' TypeHours differ and the target's value is 0.
            ' The reverse case, source 0 and target 1, is allowed; ImportInfo handles it by
            ' scaling by 0.75.
            If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) <> GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 0 Then
                MsgBox("В учебном плане, из которого производится импорт дисциплин, используются астрономические часы, а в текущем учебном плане - академические, поэтому импорт дисциплин невозможно выполнить.", MsgBoxStyle.Exclamation, "Внимание!")
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Close()
                Exit Sub
            End If
        End If

        ' Starts at the root with parent 0, so checked top-level nodes become level-1 lines of the
        ' target plan.
        ViewChildNodes(Nothing, 0)
        RUP.ModulPlan.UpdatePNumberObject()
    End Sub
    ''' <summary>
    ''' Imports every checked node under the given parent (or the roots when ParentNode is Nothing).
    ''' ImportInfo imports a checked node's subtree itself, by calling back here with the new line's
    ''' key. For an unchecked node, only its children are searched, and IDParent falls back to 0, so
    ''' their checked descendants become top-level lines in the target.
    ''' </summary>
    Private Sub ViewChildNodes(ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, Optional ByVal IDParent As Integer = 0)
        For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In If(ParentNode Is Nothing, TreeListImportObj.Nodes, ParentNode.Nodes)
            If Node.Checked Then
                ' ImportInfo recurses into this node's children, so the progress counter is bumped
                ' only after the whole subtree is done.
                ImportInfo(Node, IDParent)
                count += 1
                ProgressBarControl1.EditValue = count
                lblComment.Text = GetStrValueIsDBNull(Node("Дисциплина"))
                ' Percentage of checked nodes done, e.g. 3 of 12 shows "25%". DoEvents lets the
                ' label and bar repaint during the long-running loop.
                lblProc.Text = Format(count / ProgressBarControl1.Properties.Maximum, "0%")
                Application.DoEvents()
            Else
                ViewChildNodes(Node)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checks every root and all its descendants.
    ''' </summary>
    Private Sub tsmiSlctAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSlctAll.Click
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListImportObj.Nodes
            node.Checked = True
            ChangeChacked(node, True)
        Next
    End Sub
    ''' <summary>
    ''' Checks roots whose block has ТипБлока 3, and the direct children with that block type under
    ''' any root that has a block row.
    ''' </summary>
    Private Sub tsmiSlctVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSlctVar.Click
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListImportObj.Nodes
            Dim prow As dsSOLBEFEN.ПланыЦиклыRow = ImpRUP.PlanDS.ПланыЦиклы.FindByКод(node("КодБлока"))
            If Not prow Is Nothing Then
                If prow.ТипБлока = 3 Then node.Checked = True
                ChackedVPart(node)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears the check state of every root and all its descendants.
    ''' </summary>
    Private Sub tsbRemAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRemAll.Click
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListImportObj.Nodes
            node.Checked = False
            ChangeChacked(node, False)
        Next
    End Sub
    Private Sub tsbInverSlct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInverSlct.Click
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListImportObj.Nodes
            node.Checked = Not node.Checked
            ChangeChacked(node, Not node.Checked)
        Next
    End Sub
    ''' <summary>
    ''' Counts checked nodes at every depth below ParentNode, or below the roots when it is Nothing.
    ''' Each node counts itself if checked, and its subtree is counted either way.
    ''' </summary>
    Private ReadOnly Property CountChecked(ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode) As Object
        Get
            Dim reccount As Integer = 0
            If ParentNode Is Nothing Then
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListImportObj.Nodes
                    If node.Checked Then reccount += 1
                    reccount += CountChecked(node)
                Next
            Else
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ParentNode.Nodes
                    If node.Checked Then reccount += 1
                    reccount += CountChecked(node)
                Next
            End If
            Return reccount
        End Get
    End Property
    ''' <summary>
    ''' Rebuilding clears all nodes, so any checks made before switching ООП are lost.
    ''' </summary>
    Private Sub RadioGroup1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioGroup1.EditValueChanged
        CreateTreeList()
    End Sub
    ''' <summary>
    ''' Only stores the checkbox state; ImportInfo reads it while importing.
    ''' </summary>
    Private Sub chkOnlyName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlyName.CheckedChanged
        'Если импортируется только название дисциплины, то ни часы, ни виды контролей не переносятся
        OnlyName = chkOnlyName.Checked
    End Sub

    ''' <summary>
    ''' Hands the possibly modified target plan back to the owner however the dialog is closed,
    ''' including after a refused import.
    ''' </summary>
    Private Sub frmImportDisc_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        form.myRUP = RUP
    End Sub
#Region "Подсказки..."
    ''' <summary>
    ''' Shows a control column's full name when the mouse is over its header. The lookup key is the
    ''' column's Tag, which CreateTreeList set to the control type's Code.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If e.SelectedControl.Equals(TreeListImportObj) Then
            Dim info As DevExpress.XtraTreeList.TreeListHitInfo = TreeListImportObj.CalcHitInfo(e.ControlMousePosition)
            If info.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Column AndAlso Not info.Column.Tag Is Nothing Then
                ' Columns without a Tag, such as the fixed ones, get no tooltip because of the
                ' check above.
                e.Info = New DevExpress.Utils.ToolTipControlInfo(info.Column, ImpRUP.Plan.ControlsColl(info.Column.Tag).Name)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Copies one source plan line into RUP as a new line under IdParent, and finds or creates a
    ''' target block for it. Unless OnlyName is set, it copies hour rows, remapping them when the
    ''' plans' semester or session layouts differ, along with their department splits and
    ''' reattestation details. It then imports the node's checked children and adds the structural
    ''' rows that modules and blocks need. A source line with no КодБлока is skipped together with
    ''' its subtree.
    ''' </summary>
    Private Sub ImportInfo(ByVal vNode As DevExpress.XtraTreeList.Nodes.TreeListNode, Optional ByVal IdParent As Integer = 0)
        ' The node's Код is the source line's key in ImpRUP, as set by AddNewNode.
        Dim sRows As dsSOLBEFEN.ПланыСтрокиRow = ImpRUP.PlanDS.ПланыСтроки.FindByКод(CInt(vNode("Код")))
        Dim skRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.NewПланыСтрокиRow
        ' The key the new target row receives from NewПланыСтрокиRow is captured here.
        ' ImportDataRow is told to skip Код, so the key survives and later links hour rows,
        ' reattestation rows and child lines to this line.
        Dim importRowCode As Integer = skRow.Код

        ' Only lines that belong to a block are imported; otherwise nothing is added and the
        ' node's children are not visited.
        If Not sRows.IsКодБлокаNull Then
            ImportDataRow(sRows, skRow, New String() {"Код"})
            skRow.КодПлана = RUP.MyPlanRow.Код
            ' Level is derived from the target parent: no parent (IdParent 0 or not found) means
            ' level 1, otherwise the parent's level plus 1. A parent with a null level is first
            ' set to 1, so its child becomes level 2.
            Dim prow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(IdParent)
            If prow Is Nothing Then
                IdParent = 0
                skRow.УровеньВложения = 1
            Else
                If prow.IsУровеньВложенияNull Then prow.УровеньВложения = 1
                skRow.УровеньВложения = prow.УровеньВложения + 1
            End If
            ' The source's parent key is replaced by the target parent, and КодООП is taken from
            ' the target plan; for some block types this is overridden with the active ООП below.
            skRow("КодРодителя") = SetValueIsDBNull(IdParent)
            skRow("КодООП") = RUP.MyPlanRow("КодООП")
            ' A department that does not exist in the target plan is cleared rather than left as a
            ' dangling key.
            If RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(skRow("КодКафедры"))) Is Nothing Then
                skRow("КодКафедры") = DBNull.Value
            End If
            ' The existing note applies: for this object type in plans with asAspFGT2022, the
            ' practice kind is cleared.
            If skRow.ТипОбъекта = 6 AndAlso RUP.asAspFGT2022 = True Then
                '361/ОД-15
                'Для дисциплин, практик, ГИА и курсовых проектов (работ)отсутствуют.
                skRow("видПрактики") = DBNull.Value
            End If

            ' The source line's block. Its СтарыйКод, type, object type, Факультативы and
            ' Идентификатор are used to find the corresponding block in the target plan.
            Dim CRow As dsSOLBEFEN.ПланыЦиклыRow = ImpRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(sRows("КодБлока")))
            Dim bRows() As dsSOLBEFEN.ПланыЦиклыRow

            ' Blocks with an СтарыйКод are matched by that code. Title blocks are excluded from
            ' the match unless the target is EduSPO_NPO or asAspFGT2022.
            If Not CRow.IsСтарыйКодNull Then
                bRows = CType(RUP.PlanDS.ПланыЦиклы.Select("СтарыйКод=" & CRow.СтарыйКод & If(RUP.EduSPO_NPO OrElse RUP.asAspFGT2022, "", " and ТипБлока<>" & TypeBlock.Титульный)), dsSOLBEFEN.ПланыЦиклыRow())
            Else
                ' Without an СтарыйКод, the match is on type, object type, Факультативы and
                ' Идентификатор, and falls back to ignoring Идентификатор when that finds nothing.
                bRows = CType(RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CRow.ТипБлока & " and ТипОбъекта=" & CRow.ТипОбъекта & " and Факультативы=" & CRow.Факультативы & " and Идентификатор='" & CRow.Идентификатор & "'"), dsSOLBEFEN.ПланыЦиклыRow())
                If bRows.Length = 0 Then
                    bRows = CType(RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CRow.ТипБлока & " and ТипОбъекта=" & CRow.ТипОбъекта & " and Факультативы=" & CRow.Факультативы), dsSOLBEFEN.ПланыЦиклыRow())
                End If
            End If

            ' The first match wins. A block with ТипБлока 3 also moves the line to the target's
            ' active ООП.
            If bRows.Length > 0 Then
                skRow.КодБлока = bRows(0).Код
                If CRow.ТипБлока = 3 Then skRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
            Else
                ' No match yet, so the looser match without Идентификатор is tried; when СтарыйКод
                ' was used above, this is the first time that match is tried.
                bRows = CType(RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CRow.ТипБлока & " and ТипОбъекта=" & CRow.ТипОбъекта & " and Факультативы=" & CRow.Факультативы), dsSOLBEFEN.ПланыЦиклыRow())
                If bRows.Length = 0 Then
                    ' With still no target block: ТипБлока 4 gets a copy of the source block,
                    ' ТипБлока 1 abandons this line, and any other type is attached to or created
                    ' under a title block.
                    If CRow.ТипБлока = 4 Then
                        Dim NewBlk As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.NewПланыЦиклыRow
                        Dim kkey As Integer = NewBlk.Код
                        ImportDataRow(CRow, NewBlk, New String() {"Код"})
                        If NewBlk.IsNull("КодРодителя") Then
                            ' Top-level copies are numbered 1000 past the current maximum, e.g.
                            ' max 2000 gives 3000; nested copies take the parent's maximum plus 1.
                            NewBlk("Номер") = GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("MAX(Номер)", "КодРодителя is null")) + 1000
                        Else
                            NewBlk("Номер") = GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("MAX(Номер)", "КодРодителя = " & NewBlk("КодРодителя"))) + 1
                        End If
                        NewBlk.КодПлана = RUP.MyPlanRow.Код
                        RUP.PlanDS.ПланыЦиклы.AddПланыЦиклыRow(NewBlk)
                        skRow.КодБлока = kkey
                    ElseIf CRow.ТипБлока = 1 Then
                        ' Leaves before the row is added, so neither this line nor its children
                        ' are imported.
                        Exit Sub
                    Else
                        Dim shrow() As dsSOLBEFEN.ПланыЦиклыRow
                        ' Looks for an existing title block in the target with the same object
                        ' type and Факультативы to hang the new block under.
                        shrow = CType(RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & TypeBlock.Титульный & " and ТипОбъекта=" & CRow.ТипОбъекта & " and Факультативы=" & CRow.Факультативы), dsSOLBEFEN.ПланыЦиклыRow())
                        If shrow.Length > 0 Then
                            ' Lines with Факультативы are attached directly to the title block;
                            ' other lines get a new sub-block created under it.
                            If CRow.Факультативы Then
                                skRow.КодБлока = shrow(0).Код
                            Else
                                ' The new sub-block's identifier is the title's identifier plus a
                                ' suffix. For ДисциплиныПоВыбору the suffix is ".О" when OST is
                                ' above 3.5, otherwise ".Б"; all other block types get ".В".
                                ' AddNewObject then adds an object row for the block.
                                Dim eRow As dsSOLBEFEN.ПланыЦиклыRow = RUP.AddNewBlock(shrow(0).Код, shrow(0).КодПлана, GetValueIsDBNull(shrow(0)("КодООП")), CRow.ТипБлока, CRow.ТипОбъекта, CRow.Факультативы, GetStrValueIsDBNull(shrow(0)("Идентификатор")) & If(CRow.ТипБлока = TypeBlock.ДисциплиныПоВыбору, If(RUP.OST > 3.5, ".О", ".Б"), ".В"), RUP.MyWS.PartByDefault(CRow.ТипБлока, RUP.MyPlanRow))
                                RUP.ModulPlan.AddNewObject(0, eRow.Код, GetValueIsDBNull(eRow("КодООП")), RUP.MyPlanRow.Код, eRow.ТипОбъекта, 1, 1, "", True, If(eRow.ТипОбъекта = TypeObject.Practice, 6, 0), 0)

                                skRow.КодБлока = eRow.Код
                                If eRow.ТипБлока = TypeBlock.Вариативный Then
                                    skRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
                                End If
                            End If
                        Else
                            ' No title block exists, so one is created first. Its identifier and
                            ' part come from the source block's parent when it has one; otherwise
                            ' they come from the workspace defaults based on СтарыйКод. The
                            ' sub-block is then built under it exactly as above.
                            Dim tRow As dsSOLBEFEN.ПланыЦиклыRow = RUP.AddNewBlock(Nothing, RUP.MyPlanRow.Код, GetValueIsDBNull(RUP.MyPlanRow("КодООП")), TypeBlock.Титульный, CRow.ТипОбъекта, CRow.Факультативы, If(CRow.ПланыЦиклыRowParent Is Nothing, RUP.MyWS.BlockIndexByDefault(GetValueIsDBNull(CRow("СтарыйКод")), RUP.MyPlanRow), GetStrValueIsDBNull(CRow.ПланыЦиклыRowParent("Идентификатор"))), If(CRow.ПланыЦиклыRowParent Is Nothing, RUP.MyWS.PartByDefault(TypeBlock.Титульный, RUP.MyPlanRow), GetStrValueIsDBNull(CRow.ПланыЦиклыRowParent("Цикл"))))
                            Dim eRow As dsSOLBEFEN.ПланыЦиклыRow = RUP.AddNewBlock(tRow.Код, tRow.КодПлана, GetValueIsDBNull(tRow("КодООП")), CRow.ТипБлока, CRow.ТипОбъекта, CRow.Факультативы, GetStrValueIsDBNull(tRow("Идентификатор")) & If(CRow.ТипБлока = TypeBlock.ДисциплиныПоВыбору, If(RUP.OST > 3.5, ".О", ".Б"), ".В"), RUP.MyWS.PartByDefault(CRow.ТипБлока, RUP.MyPlanRow))
                            RUP.ModulPlan.AddNewObject(0, eRow.Код, GetValueIsDBNull(eRow("КодООП")), RUP.MyPlanRow.Код, eRow.ТипОбъекта, 1, 1, "", True, If(eRow.ТипОбъекта = TypeObject.Practice, 6, 0), 0)

                            skRow.КодБлока = eRow.Код
                            If eRow.ТипБлока = TypeBlock.Вариативный Then
                                skRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
                            End If
                        End If
                    End If
                Else
                    skRow.КодБлока = bRows(0).Код
                    If bRows(0).ТипБлока = 3 Then skRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
                End If
            End If

            ' Номер continues after the highest sibling's. Siblings are the lines with the same
            ' КодРодителя, or with the same КодБлока when there is no parent. Unless
            ' FlagNotAutoSortIndex is set, object type 5 and other types are numbered separately.
            ' For example, sibling maximum 4 gives 5. The new row is not yet in the table, so it
            ' is not counted.
            If GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")) Then
                skRow.Номер = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(skRow.IsКодРодителяNull, "КодБлока= " & skRow.КодБлока, "КодРодителя=" & skRow.КодРодителя))) + 1
            ElseIf skRow.ТипОбъекта = 5 Then
                skRow.Номер = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(skRow.IsКодРодителяNull, "КодБлока= " & skRow.КодБлока, "КодРодителя=" & skRow.КодРодителя) & " and ТипОбъекта=" & 5)) + 1
            Else
                skRow.Номер = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(skRow.IsКодРодителяNull, "КодБлока= " & skRow.КодБлока, "КодРодителя=" & skRow.КодРодителя) & " and ТипОбъекта<>" & 5)) + 1
            End If
            If Not ImpRUP.PlanParamRow Is Nothing Then
                ' When the source TypeHours is 0 and the target's is 1, and the line has
                ' СчитатьБезЗЕТ set to False, both ЗЕТ hour fields are scaled by 0.75. For
                ' example, 36 becomes 27.
                If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 AndAlso Not skRow.IsСчитатьБезЗЕТNull AndAlso Not skRow.СчитатьБезЗЕТ Then
                    'в академич. час
                    skRow.ЧасовПоЗЕТ = CSng(GetValueIsDBNull(skRow("ЧасовПоЗЕТ")) * 0.75)
                    skRow.ЧасовВЗЕТ = CInt(GetValueIsDBNull(skRow("ЧасовВЗЕТ")) * 0.75)
                End If
            End If
            ' The row is added before any hour or reattestation rows, which refer to it through
            ' importRowCode.
            RUP.PlanDS.ПланыСтроки.AddПланыСтрокиRow(skRow)
            ' The branches below pick how hours are mapped: a one-to-one copy when semesters per
            ' course and sessions both match, a semester-based redistribution when the target has
            ' no sessions, and otherwise a session-based one.
            If Not OnlyName Then
                ' Same layout, so each hour row is copied as it is, with only its owner key
                ' changed.
                If ImpRUP.CountI = RUP.CountI And ImpRUP.CountS = RUP.CountS Then
                    'Возможно одинаковые сроки
                    For Each skcr As dsSOLBEFEN.ПланыНовыеЧасыRow In sRows.GetПланыНовыеЧасыRows
                        ' Work kinds that fail ValidVZ are dropped, together with their splits.
                        If ValidVZ(skcr.КодВидаРаботы) Then
                            Dim skc As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                            ImportDataRow(skcr, skc, New String() {"Код"})
                            skc.КодОбъекта = importRowCode
                            If Not ImpRUP.PlanParamRow Is Nothing Then
                                ' Hour quantities get the same 0.75 scaling, except for work types
                                ' Аттестация and ПодготовкаКВыпускнойКвалификационнойРаботе and
                                ' work kinds 50 and 90.
                                If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 AndAlso Not GetValueIsDBNull(skRow("СчитатьБезЗЕТ")) AndAlso Not (GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skc.КодВидаРаботы)("КодТипРабот")) = TypeWorks.Аттестация OrElse GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skc.КодВидаРаботы)("КодТипРабот")) = TypeWorks.ПодготовкаКВыпускнойКвалификационнойРаботе) AndAlso skc.КодВидаРаботы <> 50 AndAlso skc.КодВидаРаботы <> 90 Then
                                    'в академич. час
                                    skc("Количество") = GetValueIsDBNull(skc("Количество")) * 0.75
                                End If
                            End If
                            RUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(skc)
                            ' Department splits are copied only for departments that exist in the
                            ' target, and are re-pointed at the new hour row's key.
                            For Each skrr As dsSOLBEFEN.ПланыРазбиенияRow In skcr.GetПланыРазбиенияRows
                                If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(skrr("КодКафедры"))) Is Nothing Then
                                    Dim rk As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                    ImportDataRow(skrr, rk, New String() {"Код"})
                                    rk.КодПланыНовыеЧасы = skc.Код
                                    RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rk)
                                End If
                            Next
                        End If
                    Next
                    ' Reattestation details are copied as they are; КодСтроки is skipped during
                    ' the copy and then set to the new line.
                    If ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код).Length > 0 Then
                        For Each imppr As dsSOLBEFEN.ПереаттестацияДеталиRow In ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код)
                            Dim pdk As dsSOLBEFEN.ПереаттестацияДеталиRow = RUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
                            ImportDataRow(imppr, pdk, New String() {"КодСтроки"})
                            pdk.КодСтроки = importRowCode
                            RUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(pdk)
                        Next
                    End If
                ElseIf RUP.CountS = 0 Then
                    'Два года на три с зачетными единицами и часами
                    For imestr As Integer = 1 To RUP.CountC
                        ' For each target course and semester, the code builds a filter on source
                        ' semesters so that the source's semester count fits the target's.
                        For sem As Integer = 1 To RUP.CountI
                            Dim strUpdate As String = ""
                            ' With fewer or equal target semesters, the last target semester
                            ' absorbs all later source ones. For example, target 2 and source 3
                            ' per course: semester 1 takes source 1, and semester 2 takes source
                            ' semesters 2 and above.
                            If RUP.CountI <= ImpRUP.CountI Then
                                strUpdate = If(sem < RUP.CountI, " and IsNull(Семестр,0)=" & sem, " and IsNull(Семестр,0)>=" & sem)
                            Else
                                ' With more target semesters, source semesters are shifted up by
                                ' the difference. For example, target 3 and source 2: semester 1
                                ' matches rows with no semester, semester 2 takes source 1, and
                                ' semester 3 takes source 2.
                                strUpdate = " and IsNull(Семестр,0)=" & sem - (RUP.CountI - ImpRUP.CountI)
                            End If
                            ' Only rows outside any session are considered in this branch.
                            strUpdate &= " and IsNull(Сессия,0)=0"
                            For Each sknr As dsSOLBEFEN.ПланыНовыеЧасыRow In CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & sRows.Код & " and IsNull(Курс,0)=" & imestr & strUpdate), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                If ValidVZ(sknr.КодВидаРаботы) Then
                                    ' At most one target row is made per work kind, hours type,
                                    ' course and semester. Later source rows for the same key only
                                    ' contribute through the sum and the splits below.
                                    If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & importRowCode & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)=" & sem).Length <= 0 Then
                                        Dim skn As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                                        ' Other source rows that are merged into this target row;
                                        ' their department splits are also attached to it below.
                                        Dim row As dsSOLBEFEN.ПланыНовыеЧасыRow() = CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("Код<>" & sknr.Код & " and КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & strUpdate), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                        ImportDataRow(sknr, skn, New String() {"Код"})
                                        skn.КодОбъекта = importRowCode
                                        skn("Семестр") = sem
                                        ' The quantity is the sum over every source row merged
                                        ' into this slot, not the value of the row being copied.
                                        skn.Количество = CSng(GetValueIsDBNull(ImpRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & strUpdate)))
                                        If Not ImpRUP.PlanParamRow Is Nothing Then
                                            If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 AndAlso Not GetValueIsDBNull(skRow("СчитатьБезЗЕТ")) AndAlso Not (GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.Аттестация OrElse GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.ПодготовкаКВыпускнойКвалификационнойРаботе) AndAlso skn.КодВидаРаботы <> 50 AndAlso skn.КодВидаРаботы <> 90 Then
                                                'в академич. час
                                                skn("Количество") = GetValueIsDBNull(skn("Количество")) * 0.75
                                            End If
                                        End If
                                        RUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(skn)
                                        ' Splits are copied from the source row itself here, and
                                        ' from the other merged rows in the loop that follows;
                                        ' only departments that exist in the target are kept.
                                        For Each sknrr As dsSOLBEFEN.ПланыРазбиенияRow In sknr.GetПланыРазбиенияRows
                                            If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(sknrr("КодКафедры"))) Is Nothing Then
                                                Dim rn As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                ImportDataRow(sknrr, rn, New String() {"Код"})
                                                rn.КодПланыНовыеЧасы = skn.Код
                                                RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rn)
                                            End If
                                        Next
                                        For Each sknrrow As dsSOLBEFEN.ПланыНовыеЧасыRow In row
                                            For Each nchr As dsSOLBEFEN.ПланыРазбиенияRow In sknrrow.GetПланыРазбиенияRows
                                                If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(nchr("КодКафедры"))) Is Nothing Then
                                                    Dim rdk As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                    ImportDataRow(nchr, rdk, New String() {"Код"})
                                                    rdk.КодПланыНовыеЧасы = skn.Код
                                                    RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rdk)
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ' Reattestation rows for this course and semester slot are copied with
                            ' their old and studied quantities summed over the same work kind
                            ' within the slot.
                            If ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код).Length > 0 Then
                                For Each imppr As dsSOLBEFEN.ПереаттестацияДеталиRow In ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код & " and IsNull(Курс,0)=" & imestr & strUpdate)
                                    Dim pdk As dsSOLBEFEN.ПереаттестацияДеталиRow = RUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
                                    ImportDataRow(imppr, pdk, New String() {"КодСтроки"})
                                    pdk.КодСтроки = importRowCode
                                    pdk.Семестр = sem
                                    ' Compute returns DBNull when nothing matches, and
                                    ' GetValueIsDBNull is applied to that result before the value
                                    ' is stored.
                                    pdk.КоличествоБыло = CType(GetValueIsDBNull(ImpRUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)", "КодСтроки=" & sRows.Код & " and КодВидаРабот=" & imppr.КодВидаРабот & " and IsNull(Курс,0)=" & imestr & strUpdate)), Single)
                                    pdk.КоличествоИзучено = CType(GetValueIsDBNull(ImpRUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & sRows.Код & " and КодВидаРабот=" & imppr.КодВидаРабот & " and IsNull(Курс,0)=" & imestr & strUpdate)), Single)
                                    RUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(pdk)
                                Next
                            End If
                        Next
                    Next
                ElseIf RUP.CountS > 0 Then
                    'Три года на два с сессиями
                    For imestr As Integer = 1 To RUP.CountC
                        ' Semester part for a target with sessions: per course, source semester
                        ' rows of hours type 1 with work kind 50, 51 or below 50 are collapsed
                        ' into a single row in semester 1.
                        For Each sknr As dsSOLBEFEN.ПланыНовыеЧасыRow In CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & sRows.Код & " and (КодВидаРаботы=" & 50 & " or КодВидаРаботы=" & 51 & " or КодВидаРаботы<50) and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0 and КодТипаЧасов=" & 1), dsSOLBEFEN.ПланыНовыеЧасыRow())
                            If ValidVZ(sknr.КодВидаРаботы) Then
                                ' Skipped when a semester row for this work kind and hours type
                                ' already exists in the course, so repeated source rows produce
                                ' one target row.
                                If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & importRowCode & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0").Length <= 0 Then
                                    Dim skn As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                                    ImportDataRow(sknr, skn, New String() {"Код"})
                                    skn.КодОбъекта = importRowCode
                                    skn.Семестр = 1
                                    skn("Сессия") = DBNull.Value
                                    ' Quantity, weeks and days are each summed over all of the
                                    ' course's semester rows for this work kind and hours type.
                                    skn.Количество = CSng(GetValueIsDBNull(ImpRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")))
                                    skn.Недель = CInt(GetValueIsDBNull(ImpRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")))
                                    skn.Дней = CInt(GetValueIsDBNull(ImpRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")))
                                    ' Days above 5 are carried into weeks at 6 days per week. For
                                    ' example, 1 week and 14 days becomes 3 weeks and 2 days.
                                    If GetValueIsDBNull(skn("Дней")) > 5 Then
                                        skn.Недель = GetValueIsDBNull(skn("Недель")) + skn.Дней \ 6
                                        skn.Дней = skn.Дней Mod 6
                                    End If

                                    If Not ImpRUP.PlanParamRow Is Nothing Then
                                        ' Same scaling rule as above; work kinds 50 and 90 are
                                        ' also left unscaled here.
                                        If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 AndAlso Not GetValueIsDBNull(skRow("СчитатьБезЗЕТ")) AndAlso Not (GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.Аттестация OrElse GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.ПодготовкаКВыпускнойКвалификационнойРаботе) AndAlso skn.КодВидаРаботы <> 50 AndAlso skn.КодВидаРаботы <> 90 Then 'в академич. час
                                            skn("Количество") = GetValueIsDBNull(skn("Количество")) * 0.75
                                        End If
                                    End If
                                    RUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(skn)
                                    ' For practice that is not РассредПрактика, and for
                                    ' ГосИспытание, department splits go with the semester row;
                                    ' for other lines they go with the session rows below.
                                    If (sRows.ТипОбъекта = TypeObject.Practice And Not sRows.РассредПрактика) Or sRows.ТипОбъекта = TypeObject.ГосИспытание Then
                                        For Each sknrr As dsSOLBEFEN.ПланыРазбиенияRow In sknr.GetПланыРазбиенияRows()
                                            If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(sknrr("КодКафедры"))) Is Nothing Then
                                                Dim rk As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                ImportDataRow(sknrr, rk, New String() {"Код"})
                                                rk.КодПланыНовыеЧасы = skn.Код
                                                RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rk)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next

                        ' Each target session is filled from source sessions, or from source
                        ' semesters when the source has none. The same rule is used as for
                        ' semesters: fewer target slots absorb the later source slots, and more
                        ' target slots shift the source slots up.
                        For imsess As Integer = 1 To RUP.CountS
                            Dim strUpdate As String = ""
                            ' For example, with target sessions 3 and a source without sessions
                            ' but with 2 semesters, session 1 matches rows with no semester,
                            ' session 2 takes semester 1, and session 3 takes semester 2.
                            If ImpRUP.CountS = 0 Then
                                If RUP.CountS <= ImpRUP.CountI Then
                                    strUpdate = If(imsess < RUP.CountS, "and IsNull(Семестр,0)=" & imsess, "and IsNull(Семестр,0)>=" & imsess)
                                Else
                                    strUpdate = "and IsNull(Семестр,0)=" & imsess - (RUP.CountS - ImpRUP.CountI)
                                End If
                            Else
                                If RUP.CountS <= ImpRUP.CountS Then
                                    strUpdate = If(imsess < RUP.CountS, "and IsNull(Сессия,0)=" & imsess, "and IsNull(Сессия,0)>=" & imsess)
                                Else
                                    strUpdate = "and IsNull(Сессия,0)=" & imsess - (RUP.CountS - ImpRUP.CountS)
                                End If
                            End If
                            ' Work kinds 50 and 51 are excluded here because the semester part
                            ' above already handled them.
                            For Each sknr As dsSOLBEFEN.ПланыНовыеЧасыRow In CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & sRows.Код & " and КодВидаРаботы<>" & 50 & " and КодВидаРаботы<>" & 51 & " and IsNull(Курс,0)=" & imestr & strUpdate), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                If ValidVZ(sknr.КодВидаРаботы) Then
                                    ' One target row per work kind, hours type, course and
                                    ' session; the other merged source rows only add to the sum
                                    ' and the splits.
                                    If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & importRowCode & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & " and IsNull(Сессия,0)=" & imsess).Length <= 0 Then
                                        Dim skn As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                                        Dim row As dsSOLBEFEN.ПланыНовыеЧасыRow() = CType(ImpRUP.PlanDS.ПланыНовыеЧасы.Select("Код<>" & sknr.Код & " and КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & strUpdate), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                        ImportDataRow(sknr, skn, New String() {"Код"})
                                        skn.КодОбъекта = importRowCode
                                        ' Session rows carry semester 0 and the session number as
                                        ' a byte.
                                        skn("Семестр") = 0
                                        skn.Сессия = CByte(imsess)
                                        skn.Количество = CSng(GetValueIsDBNull(ImpRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & sRows.Код & " and КодВидаРаботы=" & sknr.КодВидаРаботы & " and КодТипаЧасов=" & sknr.КодТипаЧасов & " and IsNull(Курс,0)=" & imestr & strUpdate)))
                                        If Not ImpRUP.PlanParamRow Is Nothing Then
                                            If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 AndAlso Not GetValueIsDBNull(skRow("СчитатьБезЗЕТ")) AndAlso Not (GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.Аттестация OrElse GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(skn("КодВидаРаботы"))("КодТипРабот")) = TypeWorks.ПодготовкаКВыпускнойКвалификационнойРаботе) Then 'в академич. час
                                                skn("Количество") = GetValueIsDBNull(skn("Количество")) * 0.75
                                            End If
                                        End If
                                        RUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(skn)
                                        ' The complement of the earlier condition, so each line's
                                        ' splits are copied into either the semester part or the
                                        ' session part, not both.
                                        If Not ((sRows.ТипОбъекта = TypeObject.Practice And Not sRows.РассредПрактика) Or sRows.ТипОбъекта = TypeObject.ГосИспытание) Then
                                            For Each sknrr As dsSOLBEFEN.ПланыРазбиенияRow In sknr.GetПланыРазбиенияRows
                                                If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(sknrr("КодКафедры"))) Is Nothing Then
                                                    Dim rk As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                    ImportDataRow(sknrr, rk, New String() {"Код"})
                                                    rk.КодПланыНовыеЧасы = skn.Код
                                                    RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rk)
                                                End If
                                            Next
                                            For Each sknrrow As dsSOLBEFEN.ПланыНовыеЧасыRow In row
                                                For Each nchr As dsSOLBEFEN.ПланыРазбиенияRow In sknrrow.GetПланыРазбиенияRows
                                                    If Not RUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(nchr("КодКафедры"))) Is Nothing Then
                                                        Dim rdk As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                        ImportDataRow(nchr, rdk, New String() {"Код"})
                                                        rdk.КодПланыНовыеЧасы = skn.Код
                                                        RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rdk)
                                                    End If
                                                Next
                                            Next
                                        End If
                                    End If
                                End If
                            Next
                        Next
                        ' Reattestation rows are collapsed per course into semester 1 with summed
                        ' quantities; here they are scaled whenever the source TypeHours is 0 and
                        ' the target's is 1, with no work-type exceptions.
                        If ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код).Length > 0 Then
                            For Each imppr As dsSOLBEFEN.ПереаттестацияДеталиRow In ImpRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & sRows.Код & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")
                                Dim pdk As dsSOLBEFEN.ПереаттестацияДеталиRow = RUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
                                ImportDataRow(imppr, pdk, New String() {"КодСтроки"})
                                pdk.КодСтроки = importRowCode
                                pdk.Семестр = 1
                                pdk.КоличествоБыло = CType(GetValueIsDBNull(ImpRUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)", "КодСтроки=" & sRows.Код & " and КодВидаРабот=" & imppr.КодВидаРабот & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")), Single)
                                pdk.КоличествоИзучено = CType(GetValueIsDBNull(ImpRUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & sRows.Код & " and КодВидаРабот=" & imppr.КодВидаРабот & " and IsNull(Курс,0)=" & imestr & " and IsNull(Семестр,0)>0")), Single)
                                If Not ImpRUP.PlanParamRow Is Nothing Then
                                    ' Both the old and the studied quantities are scaled by 0.75.
                                    If GetValueIsDBNull(ImpRUP.PlanParamRow("TypeHours")) = 0 AndAlso GetValueIsDBNull(RUP.PlanParamRow("TypeHours")) = 1 Then 'в академич. час
                                        pdk("КоличествоБыло") = GetValueIsDBNull(pdk("КоличествоБыло")) * 0.75
                                        pdk("КоличествоИзучено") = GetValueIsDBNull(pdk("КоличествоИзучено")) * 0.75
                                    End If
                                End If
                                RUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(pdk)
                            Next
                        End If
                    Next
                End If
            End If

            ' Placing a block under a block sets FlagDVBinDVB on the target plan's parameters.
            If Not prow Is Nothing Then
                If prow.ТипОбъекта = TypeObject.Block AndAlso skRow.ТипОбъекта = TypeObject.Block Then RUP.PlanParamRow.FlagDVBinDVB = True
            End If

            ' The new line is registered with ModulPlan before its children are imported;
            ' ViewChildNodes then nests them under importRowCode.
            RUP.ModulPlan.ImportRowInTbl(skRow)
            ' Imports the checked children of this node under the new line, so nesting is kept for
            ' checked subtrees.
            ViewChildNodes(vNode, importRowCode)

            ' After its children are in place, a module or block gets its info filled in and an
            ' empty trailing row of a suitable object type.
            If skRow.ТипОбъекта = TypeObject.Module Or skRow.ТипОбъекта = TypeObject.Block Then
                RUP.ModulPlan.FillRowInfo(skRow.Код, skRow.УровеньВложения)
                Dim currrOBJ = 0
                ' The empty row's type is derived from the children. The first child's type is
                ' taken; a later child of a different, non-structural type replaces it; in every
                ' other case the block's object type is used. Lookup failures are swallowed and
                ' leave the previous value.
                For Each row As dsSOLBEFEN.ПланыСтрокиRow In skRow.GetПланыСтрокиRows
                    If currrOBJ = 0 Then
                        currrOBJ = row.ТипОбъекта
                    ElseIf currrOBJ <> row.ТипОбъекта And row.ТипОбъекта <> TypeObject.Section And row.ТипОбъекта <> TypeObject.Block And row.ТипОбъекта <> TypeObject.Module Then
                        currrOBJ = row.ТипОбъекта
                    Else
                        Try
                            currrOBJ = RUP.PlanDS.ПланыЦиклы.FindByКод(skRow.КодБлока).ТипОбъекта
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ' When no plain object type was found, block type Дисциплина gives type 2 and any
                ' other block gives the block's object type. A missing block row leaves the value
                ' unchanged.
                If currrOBJ = TypeObject.Block Or currrOBJ = TypeObject.Module Or currrOBJ = 0 Then
                    Try
                        If RUP.PlanDS.ПланыЦиклы.FindByКод(skRow.КодБлока).ТипБлока = TypeBlock.Дисциплина Then
                            currrOBJ = 2
                        Else
                            currrOBJ = RUP.PlanDS.ПланыЦиклы.FindByКод(skRow.КодБлока).ТипОбъекта
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' The empty row sits one level below the line. The last argument is 1 for modules
                ' and 3 for blocks.
                RUP.ModulPlan.AddNewEmptyRow(skRow.Код, skRow.УровеньВложения + 1, currrOBJ, If(skRow.ТипОбъекта = TypeObject.Module, 1, 3))
            End If
            ' Renumbers the objects of the block the new line was placed in.
            RUP.ModulPlan.UpdateNumberBlockObject(skRow.КодБлока, True)
        End If
    End Sub
    ''' <summary>
    ''' Decides whether hour rows of a work kind may be imported into the target plan.
    ''' </summary>
    Private Function ValidVZ(ByVal codeVZ As Integer) As Boolean
        ' Codes below 101 or from 999 upward are always accepted. Codes 101 to 998 must be listed
        ' in the target's ВыбранныеВидыРабот; for example, 150 passes only if it is listed there.
        If codeVZ < 101 Or codeVZ >= 999 Then Return True

        ' Scans every selected work kind row. When there is no match, the loop ends and the
        ' Function returns its default, False.
        For Each vqRow As dsSOLBEFEN.ВыбранныеВидыРаботRow In RUP.PlanDS.ВыбранныеВидыРабот.Select
            If vqRow.КодВидаРабот = codeVZ Then
                Return True
            End If
        Next
    End Function

End Class
