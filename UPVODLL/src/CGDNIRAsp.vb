' Builds and maintains a DevExpress tree of research-plan rows, their themes and the themes'
' period rows, grouped either under course and period terms or by plan row and theme. GetModel
' reads the plan dataset into NIRPlanItem, NIRTheme and NIRComponent objects. FillData turns that
' model into nodes through FillNode, and UpdateData refreshes cells and rebuilds component nodes
' for one edited theme without reloading the whole tree. The display settings live in the plan
' parameter row, so FillNode, UpdateData and MoveTheme all branch on the same stored ViewMode.
' Each node's Tag holds its model object, which GetTerm, the cell styler and MoveTheme read back;
' the class also prints or exports the tree with page headers.
Imports System.Drawing
Imports System.Windows.Forms

Public Class CGDNIRAsp
    ''' <summary>
    ''' Every plan access goes through this designer's RUP, so the class is usable only between
    ''' construction and Dispose.
    ''' </summary>
    Private PDes As CGD_RUP = Nothing

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on tNIR_NodeCellStyle attaches when the
    ''' constructor assigns the tree and detaches when Dispose sets it to Nothing.
    ''' </summary>
    Private WithEvents tNIR As DevExpress.XtraTreeList.TreeList

    Private flagPrinting As Boolean = False

    ''' <summary>
    ''' Both arguments are only stored; assigning tNIR here is what hooks up the cell-style handler.
    ''' </summary>
    Public Sub New(ByRef parent_designer As CGD_RUP, ByRef tNIR As DevExpress.XtraTreeList.TreeList)
        Me.PDes = parent_designer
        Me.tNIR = tNIR
    End Sub

    Protected ReadOnly Property RUP() As CRUP
        Get
            Return Me.PDes.RUP
        End Get
    End Property

    ''' <summary>
    ''' Clearing tNIR also unhooks NodeCellStyle, because assigning a WithEvents field removes its
    ''' Handles-clause handlers. Any later call that reaches RUP fails because PDes is gone.
    ''' </summary>
    Public Sub Dispose()
        PDes = Nothing
        tNIR = Nothing
    End Sub

    ''' <summary>
    ''' A null column reads as 0, the period view. FillData treats any nonzero value as the theme
    ''' view, while FillNode, UpdateData and MoveTheme test for 0 and 1 explicitly.
    ''' </summary>
    Public Property ViewMode() As Integer
        Get
            If Me.RUP.PlanParamRow.IsnirViewModeNull() Then
                Return 0
            Else
                Return Me.RUP.PlanParamRow.nirViewMode
            End If
        End Get
        Set(ByVal value As Integer)
            Me.RUP.PlanParamRow.nirViewMode = value
        End Set
    End Property

    ''' <summary>
    ''' Null reads as False; the setter writes straight to the parameter row, so the choice is kept
    ''' with the plan.
    ''' </summary>
    Public Property ShowTrud() As Boolean
        Get
            If Me.RUP.PlanParamRow.IsnirShowTrudNull Then
                Return False
            Else
                Return Me.RUP.PlanParamRow.nirShowTrud
            End If
        End Get
        Set(ByVal value As Boolean)
            Me.RUP.PlanParamRow.nirShowTrud = value
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0, the mode that TrudInZE treats as counting in ZE.
    ''' </summary>
    Public Property TrudMode As Integer
        Get
            If Me.RUP.PlanParamRow.IsnirTrudModeNull Then
                Return 0
            Else
                Return Me.RUP.PlanParamRow.nirTrudMode
            End If
        End Get
        Set(ByVal value As Integer)
            Me.RUP.PlanParamRow.nirTrudMode = value
        End Set
    End Property

    ''' <summary>
    ''' True only when TrudMode is 0 and the plan is not IsWithoutZE; for example, TrudMode 1 gives
    ''' False whatever the plan.
    ''' </summary>
    Public ReadOnly Property TrudInZE As Boolean
        Get
            Return Me.TrudMode = 0 AndAlso Not Me.RUP.IsWithoutZE
        End Get
    End Property

    Public Property ShowSrok As Boolean
        Get
            If Me.RUP.PlanParamRow.IsnirShowSrokNull() Then
                Return False
            Else
                Return Me.RUP.PlanParamRow.nirShowSrok
            End If
        End Get
        Set(ByVal value As Boolean)
            Me.RUP.PlanParamRow.nirShowSrok = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike ShowTrud and ShowSrok, a null column here reads as True, so results are shown by
    ''' default.
    ''' </summary>
    Public Property ShowResults As Boolean
        Get
            If Me.RUP.PlanParamRow.IsnirShowResultsNull() Then
                Return True
            Else
                Return Me.RUP.PlanParamRow.nirShowResults
            End If
        End Get
        Set(ByVal value As Boolean)
            Me.RUP.PlanParamRow.nirShowResults = value
        End Set
    End Property

    ''' <summary>
    ''' Also defaults to True when the column is null.
    ''' </summary>
    Public Property ShowIndex As Boolean
        Get
            If Me.RUP.PlanParamRow.IsnirShowIndexNull() Then
                Return True
            Else
                Return Me.RUP.PlanParamRow.nirShowIndex
            End If
        End Get
        Set(ByVal value As Boolean)
            Me.RUP.PlanParamRow.nirShowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Renumbers only when some ПланыРазделы row lacks Номер, and then overwrites every non-deleted
    ''' row's number with its position in table order. For example, numbers 3, null, 1 become 1, 2,
    ''' 3. Deleted rows are skipped because their fields cannot be read or written.
    ''' </summary>
    Public Sub CorrectionData()
        Dim cnt As Integer
        If Me.RUP.PlanDS.ПланыРазделы.Select("Номер is null").Length > 0 Then
            cnt = 0
            For Each trow In Me.RUP.PlanDS.ПланыРазделы
                If trow.RowState <> DataRowState.Deleted Then
                    cnt = cnt + 1
                    trow.Номер = cnt
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the dataset. BeginUpdate and BeginUnboundLoad batch the appends
    ''' and must be paired with the End calls below. ExpandAll runs before the load ends so every
    ''' level starts open.
    ''' </summary>
    Public Sub FillData()
        Me.tNIR.BeginUpdate()
        Me.tNIR.BeginUnboundLoad()
        Me.tNIR.ClearNodes()

        Dim list_pi As List(Of NIRPlanItem) = GetModel()

        If Me.ViewMode = 0 Then
            Me.FillDataByPeriods(list_pi)
        Else
            Me.FillDataByThemes(list_pi)
        End If

        Me.tNIR.ExpandAll()
        Me.tNIR.EndUnboundLoad()
        Me.tNIR.EndUpdate()
        Me.tNIR.ForceInitialize()
    End Sub

    ''' <summary>
    ''' Builds the model from plan rows in the blocks given by GetANIPartBlocks and GetGIABlocks, in
    ''' Порядок order, and attaches themes and period components to each row.
    ''' </summary>
    Private Function GetModel() As List(Of NIRPlanItem)
        Dim lst_blocks_id As List(Of Integer) = Me.RUP.ModulPlan.GetANIPartBlocks.ToList
        lst_blocks_id.AddRange(Me.RUP.ModulPlan.GetGIABlocks)
        Dim nir_adds As DataRow() = Nothing

        ' Returning early with no blocks also keeps the filter below from holding an empty IN
        ' list, which DataTable.Select rejects as a syntax error.
        If lst_blocks_id.Count = 0 Then Return New List(Of NIRPlanItem)

        ' Keeps rows with a non-empty Дисциплина, excludes ТипОбъекта values 5 and 1, and
        ' restricts the result to the block list and to the DefFilterOOPCode filter on КодООП.
        nir_adds = Me.RUP.PlanDS.ПланыСтроки.Select("ISNULL(Дисциплина, '') <> '' AND ТипОбъекта <> " & 5 _
                                                    & " AND ТипОбъекта <> " & 1 _
                                                    & " AND КодБлока IN (" & String.Join(",", lst_blocks_id) & ")" _
                                                    & " AND " & Me.RUP.DefFilterOOPCode("КодООП", 0), "Порядок ASC")
        If nir_adds.Length = 0 Then Return New List(Of NIRPlanItem)

        '' Сбор всех подчиненных строк, к какой-либо строке иэнр
        Dim lst_childRows As List(Of Integer) = (From nir In nir_adds Let nir_row = CType(nir, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow) Select nir_row.Код).ToList
        Dim list_pi As New List(Of NIRPlanItem)

        For Each nir In nir_adds
            Dim nir_row = CType(nir, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
            Dim rowC As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = (From p In Me.RUP.PlanDS.ПланыЦиклы Where p.Код = nir_row.КодБлока).FirstOrDefault
            ' A row whose block has no ПланыЦиклы row is dropped from the model entirely.
            If rowC Is Nothing Then Continue For
            Dim pi As New NIRPlanItem(rowC, nir_row)
            list_pi.Add(pi)
            ' Only non-deleted ПланыРазделы rows linked by КодСтроки become themes, and only their
            ' non-deleted period rows become components. Neither object is kept by this method;
            ' later code reads them only through pi.Themes and th.Components.
            Call (From r In Me.RUP.PlanDS.ПланыРазделы Where r.RowState <> DataRowState.Deleted AndAlso r.КодСтроки = nir_row.Код).ToList.ForEach(Sub(it)
                                                                                                                                              Dim th As New NIRTheme(it, pi)
                                                                                                                                              it.GetПланыРазделыПериодыRows().Where(Function(per) Not (per.RowState = DataRowState.Deleted)). _
                                                                                                                                                 ToList.ForEach(Sub(per)
                                                                                                                                                                    Dim nirc As New NIRComponent(th, per)
                                                                                                                                                                End Sub)
                                                                                                                                          End Sub)
        Next

        Return list_pi
    End Function

    ''' <summary>
    ''' Creates one course term for each of CountC courses. When CountI exceeds 1, each course gets
    ''' CountI sub-terms and every plan item goes into every sub-term; otherwise the course itself
    ''' holds the plan items. For example, CountC 4 and CountI 2 give 4 course nodes with 2 period
    ''' nodes each, and each plan item appears under all 8 period nodes. FillNode hides it wherever
    ''' it has no data.
    ''' </summary>
    Private Sub FillDataByPeriods(ByVal list_pi As List(Of NIRPlanItem))
        Dim list_t As New List(Of NIRTerm)

        For i = 1 To Me.RUP.CountC
            Dim t As New NIRTerm(i, True)
            list_t.Add(t)
            If Me.RUP.CountI > 1 Then
                For j = 1 To Me.RUP.CountI
                    Dim st As New NIRTerm(j, False)
                    st.PlanItems.AddRange(list_pi)
                    t.AddTerm(st)
                Next
            Else
                t.PlanItems.AddRange(list_pi)
            End If
        Next

        ' Sub-term nodes are filled before the course's own items. Here a course's list receives
        ' plan items only when it has no sub-terms, so the later call adds nothing under a course
        ' that has them.
        list_t.ForEach(Sub(ct)
                           Dim cn As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(Me.tNIR.AppendNode("", Nothing), ct)
                           ct.Terms.ForEach(Sub(sem)
                                                Dim sn As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(Me.tNIR.AppendNode("", cn), sem)
                                                Me.FillTermPlanItems(sem, sn)
                                            End Sub)
                           Me.FillTermPlanItems(ct, cn)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Theme view: plan items sit at the root, themes ordered by Number sit beneath them, and
    ''' components ordered by course then semester sit beneath each theme. No term nodes exist, so
    ''' GetTerm returns Nothing for every node in this view.
    ''' </summary>
    Private Sub FillDataByThemes(ByVal list_pi As List(Of NIRPlanItem))
        list_pi.ForEach(Sub(pi)
                            Dim pin As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(Me.tNIR.AppendNode("", Nothing), pi)
                            pi.Themes.OrderBy(Function(th) th.Number).ToList.ForEach(Sub(th)
                                                                                         Dim thn As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(Me.tNIR.AppendNode("", pin), th)
                                                                                         th.Components.OrderBy(Function(cm) cm.Course).ThenBy(Function(cm) cm.Semester).ToList.ForEach(Sub(cm)
                                                                                                                                                                                          Me.FillNode(Me.tNIR.AppendNode("", thn), cm)
                                                                                                                                                                                      End Sub)
                                                                                     End Sub)
                        End Sub)
    End Sub

    ''' <summary>
    ''' Appends plan items under a term node and, under each plan item, the components of its themes
    ''' whose Course and Semester equal the term's, taken in theme Number order. Components hang
    ''' directly on the plan-item node, not on a theme node. UpdateData repeats this same matching
    ''' when it rebuilds a plan item.
    ''' </summary>
    Private Sub FillTermPlanItems(ByVal t As NIRTerm, ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode)
        '' Вывод строк таблицы планов
        t.PlanItems.ForEach(Sub(pi)
                                Dim pin As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(Me.tNIR.AppendNode("", tn), pi)
                                pi.Themes.OrderBy(Function(th) th.Number).ToList.ForEach(Sub(th)
                                                                                             Dim cpml As List(Of NIRComponent) = th.Components.Where(Function(cm) cm.Course = t.Course And cm.Semester = t.Semester).ToList
                                                                                             cpml.ForEach(Sub(cpm) Me.FillNode(Me.tNIR.AppendNode("", pin), cpm))
                                                                                         End Sub)
                            End Sub)
    End Sub

    ''' <summary>
    ''' Sets the node's Tag and fills its cells according to the Tag's type, then returns the same
    ''' node so the call can wrap AppendNode. Column positions are looked up by field name on every
    ''' call, so the tree must have columns with these names.
    ''' </summary>
    Private Function FillNode(ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal obj As Object) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim index_col_idx As Integer = Me.tNIR.Columns("Index").AbsoluteIndex
        Dim name_col_idx As Integer = Me.tNIR.Columns("Name").AbsoluteIndex
        Dim crs_col_idx As Integer = Me.tNIR.Columns("Course").AbsoluteIndex
        Dim sem_col_idx As Integer = Me.tNIR.Columns("Semester").AbsoluteIndex
        Dim ze_col_idx As Integer = Me.tNIR.Columns("ZE").AbsoluteIndex
        Dim hours_col_idx As Integer = Me.tNIR.Columns("Hours").AbsoluteIndex
        Dim result_col_idx As Integer = Me.tNIR.Columns("Result").AbsoluteIndex
        Dim date_b_col_idx As Integer = Me.tNIR.Columns("PeriodBegin").AbsoluteIndex
        Dim date_e_col_idx As Integer = Me.tNIR.Columns("PeriodEnd").AbsoluteIndex

        ' The Tag is set first because GetTerm starts from this node's own Tag before climbing to
        ' its parents.
        tn.Tag = obj

        If TypeOf (tn.Tag) Is NIRTerm Then
            Dim t As NIRTerm = TryCast(tn.Tag, NIRTerm)
            tn.SetValue(name_col_idx, t.Name)
            tn.SetValue(ze_col_idx, Me.GetValue(t.ZE))
            tn.SetValue(hours_col_idx, Me.GetValue(t.Hours))
            ' Terms with no data are hidden rather than removed.
            tn.Visible = t.HasData
        ElseIf TypeOf (tn.Tag) Is NIRPlanItem Then
            Dim pi As NIRPlanItem = TryCast(tn.Tag, NIRPlanItem)
            ' Under a term, a plan item shows that term's ZE and hours and is hidden when it has
            ' nothing there. With no enclosing term, as in the theme view, it shows totals and
            ' stays visible.
            Dim t As NIRTerm = Me.GetTerm(tn)
            tn.SetValue(index_col_idx, pi.Index)
            tn.SetValue(name_col_idx, pi.Name)
            If Not t Is Nothing Then
                tn.SetValue(ze_col_idx, Me.GetValue(pi.GetZEInTerm(t)))
                tn.SetValue(hours_col_idx, Me.GetValue(pi.GetHoursInTerm(t)))
                tn.Visible = pi.HasInTerm(t)
            Else
                tn.SetValue(ze_col_idx, Me.GetValue(pi.GetZETotal))
                tn.SetValue(hours_col_idx, Me.GetValue(pi.GetHoursTotal))
            End If
        ElseIf TypeOf (tn.Tag) Is NIRTheme Then
            Dim th As NIRTheme = TryCast(tn.Tag, NIRTheme)
            ' A deleted theme row leaves the node with no Tag and no refreshed values; UpdateData
            ' treats a Nothing Tag as a node to delete.
            If th.Theme.RowState = DataRowState.Deleted Then
                tn.Tag = Nothing
                Return tn
            End If

            Dim t As NIRTerm = Me.GetTerm(tn)
            tn.SetValue(name_col_idx, th.Name)
            If Not t Is Nothing Then
                tn.SetValue(ze_col_idx, Me.GetValue(th.GetZEInTerm(t)))
                tn.SetValue(hours_col_idx, Me.GetValue(th.GetHoursInTerm(t)))
            Else
                tn.SetValue(ze_col_idx, Me.GetValue(th.GetZETotal))
                tn.SetValue(hours_col_idx, Me.GetValue(th.GetHoursTotal))
            End If
        ElseIf TypeOf (tn.Tag) Is NIRComponent Then
            Dim cpm As NIRComponent = TryCast(tn.Tag, NIRComponent)
            ' A deleted period row is handled the same way, so its node is removed on the next
            ' UpdateData.
            If cpm.ThemePeriod.RowState = DataRowState.Deleted Then
                tn.Tag = Nothing
                Return tn
            End If

            ' In the period view, the theme name, course and semester go in separate columns. In
            ' the theme view, the name column carries the term instead: course 2, semester 1 with
            ' PeriodName "Семестр" gives "Курс 2, семестр 1", and with CountI of 1 it gives just
            ' "Курс 2".
            If Me.ViewMode = 0 Then
                tn.SetValue(name_col_idx, cpm.NameTheme)
                tn.SetValue(crs_col_idx, cpm.Course)
                tn.SetValue(sem_col_idx, cpm.Semester)
            Else
                tn.SetValue(name_col_idx, "Курс " & cpm.Course & If(Me.RUP.CountI > 1, ", " & Me.RUP.PlanParamRow.PeriodName.ToLower & " " & cpm.Semester, ""))
            End If

            tn.SetValue(ze_col_idx, Me.GetValue(cpm.ZE))
            tn.SetValue(hours_col_idx, Me.GetValue(cpm.Hours))
            tn.SetValue(result_col_idx, cpm.Results)

            tn.SetValue(date_b_col_idx, Me.GetValue(cpm.DateBeg))
            tn.SetValue(date_e_col_idx, Me.GetValue(cpm.DateEnd))
        End If

        Return tn
    End Function

    ''' <summary>
    ''' Zero becomes an empty cell, so 0 hours shows blank while 1.5 stays 1.5.
    ''' </summary>
    Private Function GetValue(ByVal v As Decimal) As Object
        Return If(v <> 0, v, "")
    End Function

    ''' <summary>
    ''' A missing date becomes an empty cell; a present one uses the current culture's short date
    ''' format.
    ''' </summary>
    Private Function GetValue(ByVal d As Nullable(Of Date)) As Object
        Return If(d.HasValue, d.Value.ToShortDateString, "")
    End Function

    ''' <summary>
    ''' Refreshes the tree after one theme changed; a Nothing theme leaves it untouched. The
    ''' recursive overload collects nodes, and deletions are applied only after the walk so the
    ''' collections being enumerated are not altered. Queued nodes are expanded after EndUpdate.
    ''' </summary>
    Public Sub UpdateData(ByVal th As NIRTheme)
        If th Is Nothing Then Exit Sub
        Me.tNIR.BeginUpdate()
        Me.tNIR.BeginUnboundLoad()
        Dim del_list As New List(Of DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim exp_list As New List(Of DevExpress.XtraTreeList.Nodes.TreeListNode)
        Me.UpdateData(th, Me.tNIR.Nodes, del_list, exp_list)
        del_list.ForEach(Sub(tn) Me.tNIR.DeleteNode(tn))
        Me.tNIR.EndUnboundLoad()
        Me.tNIR.EndUpdate()
        exp_list.ForEach(Sub(tn) tn.Expand())
    End Sub

    ''' <summary>
    ''' Rewrites each node's cells and queues nodes whose Tag was cleared for deletion. It then
    ''' rebuilds the component children tied to th, by view mode, before recursing into the node's
    ''' children.
    ''' </summary>
    Public Sub UpdateData(ByVal th As NIRTheme, ByVal nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes, ByRef del_list As List(Of DevExpress.XtraTreeList.Nodes.TreeListNode), ByRef exp_list As List(Of DevExpress.XtraTreeList.Nodes.TreeListNode))
        For Each tn As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
            '' Обновляем ячейки
            Me.FillNode(tn, tn.Tag)
            '' Помечаем на удаление
            If tn.Tag Is Nothing Then
                del_list.Add(tn)
            ElseIf TypeOf (tn.Tag) Is NIRPlanItem AndAlso Me.ViewMode = 0 Then
                Dim pi As NIRPlanItem = TryCast(tn.Tag, NIRPlanItem)
                If pi.PlanItem.Код = th.PlanItem.PlanItem.Код Then
                    For Each sn As DevExpress.XtraTreeList.Nodes.TreeListNode In tn.Nodes
                        If TypeOf (sn.Tag) Is NIRComponent Then del_list.Add(sn)
                    Next
                    Dim p As NIRTerm = Me.GetTerm(tn)
                    If Not p Is Nothing Then
                        pi.Themes.OrderBy(Function(thi) thi.Number).ToList.ForEach(Sub(thi)
                                                                                       Dim cpml As List(Of NIRComponent) = thi.Components.Where(Function(cm) cm.Course = p.Course And cm.Semester = p.Semester).ToList
                                                                                       cpml.ForEach(Sub(cpm) Me.FillNode(Me.tNIR.AppendNode("", tn), cpm))
                                                                                   End Sub)
                    End If
                    exp_list.Add(tn)
                End If
            ElseIf TypeOf (tn.Tag) Is NIRPlanItem AndAlso Me.ViewMode = 1 AndAlso th.Theme.RowState = DataRowState.Added Then
                Dim pi As NIRPlanItem = TryCast(tn.Tag, NIRPlanItem)
                If pi.PlanItem.Код = th.PlanItem.PlanItem.Код Then
                    Dim new_thn As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.FillNode(tNIR.AppendNode("", tn), th)
                    exp_list.Add(tn)
                    exp_list.Add(new_thn)
                End If
            ElseIf TypeOf (tn.Tag) Is NIRTheme AndAlso Me.ViewMode = 1 AndAlso (TryCast(tn.Tag, NIRTheme).Theme Is th.Theme) Then
                For Each sn As DevExpress.XtraTreeList.Nodes.TreeListNode In tn.Nodes
                    If TypeOf (sn.Tag) Is NIRComponent Then del_list.Add(sn)
                Next
                Dim cpml As IOrderedEnumerable(Of NIRComponent) = th.Components.OrderBy(Function(cm) cm.Course).ThenBy(Function(cm) cm.Semester)
                cpml.ToList.ForEach(Sub(cpm)
                                        Me.FillNode(Me.tNIR.AppendNode("", tn), cpm)
                                    End Sub)
                exp_list.Add(tn)
            End If

            ' Recursion also visits children just appended and those queued for deletion; FillNode
            ' on them only rewrites their cells.
            If tn.Nodes.Count > 0 Then
                Me.UpdateData(th, tn.Nodes, del_list, exp_list)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the NIRTerm found in the node's Tag or in the nearest ancestor's, or Nothing when
    ''' there is none, as in the theme view.
    ''' </summary>
    Friend Function GetTerm(ByVal tn As DevExpress.XtraTreeList.Nodes.TreeListNode) As NIRTerm
        If TypeOf (tn.Tag) Is NIRTerm Then
            Return CType(tn.Tag, NIRTerm)
        Else
            If Not tn.ParentNode Is Nothing Then
                Return Me.GetTerm(tn.ParentNode)
            Else
                Return Nothing
            End If
        End If
    End Function

#Region "Печать"

    ''' <summary>
    ''' The report title is built from the plan's education type in lower case.
    ''' </summary>
    Private Sub PCL_CreateReportHeaderArea(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
        PrintHeaderFooter.CreateReportHeaderArea(sender, e, PDes, "План научной деятельности программы " & Me.RUP.Settings.EduType.ToLower)
    End Sub
    Private Sub PCL_CreateReportFooterArea(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
        PrintHeaderFooter.CreateReportFooterArea(sender, e, PDes)
    End Sub

    ''' <summary>
    ''' CopyT picks the output: 1 exports a single-file XLS and 2 exports a PDF to the path from
    ''' CorPath(fileSheetName). Any other value previews when flagPreview is set and otherwise
    ''' prints directly. CopyT is also passed to FillPageHeaderFooter.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim p As DevExpress.XtraPrinting.PrintableComponentLink = Main.GetPrintableComponentLink
        AddHandler p.CreateReportHeaderArea, AddressOf PCL_CreateReportHeaderArea
        AddHandler p.CreateReportFooterArea, AddressOf PCL_CreateReportFooterArea
        Dim doc_num As String = "План научной деятельности  " & Me.RUP.RUPInfoForPrint(False, True)
        Dim hf As DevExpress.XtraPrinting.PageHeaderFooter = TryCast(p.PageHeaderFooter, DevExpress.XtraPrinting.PageHeaderFooter)
        Main.FillPageHeaderFooter(hf, RUP, CopyT, doc_num, "", "")

        ' When PrintColontitle is off, the page header and footer filled above are emptied; the
        ' report header and footer area handlers stay attached.
        If Not Me.RUP.Settings.Print.NIRPart_HeaderSettings.PrintColontitle Then
            hf.Header.Content.Clear()
            hf.Footer.Content.Clear()
        End If

        Me.flagPrinting = True

        ' The document is built, in landscape, from the tree as it is currently shown.
        p.Landscape = True
        p.Component = Me.tNIR
        p.CreateDocument()

        ' The document scale is set back to 100% after creation.
        CType(p.PrintingSystem, DevExpress.XtraPrinting.PrintingSystemBase).Document.ScaleFactor = 1.0F

        If CopyT = 1 Then
            Dim o As New DevExpress.XtraPrinting.XlsExportOptions
            o.ExportMode = DevExpress.XtraPrinting.XlsExportMode.SingleFile
            p.ExportToXls(Main.CorPath(fileSheetName), o)
        ElseIf CopyT = 2 Then
            p.ExportToPdf(Main.CorPath(fileSheetName))
        ElseIf flagPreview = True Then
            p.ShowPreviewDialog()
        Else
            ' Only direct printing is caught and reported; exceptions from the exports reach the
            ' caller. A new PrinterSettings names the default printer.
            Try
                Dim ps As New System.Drawing.Printing.PrinterSettings
                p.Print(ps.PrinterName)
            Catch ex As Exception
                MessageBox.Show("Не удалось выполнить печать: " & ex.Message)
            End Try
        End If

        Me.flagPrinting = False
    End Sub
#End Region

    #Region "Раскраска дерева"
    ''' <summary>
    ''' Styles each cell by its node's Tag: course terms in bold with a vertical gradient, sub-terms
    ''' with a lighter gradient, and plan rows, themes and components with flat fills.
    ''' </summary>
    Private Sub tNIR_NodeCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles tNIR.NodeCellStyle
        Dim draw_color0 As Color = Color.FromArgb(255, 221, 236, 254) '' Заполнение курса
        Dim draw_color1 As Color = Color.FromArgb(255, 132, 171, 228) '' Обводка курса
        Dim draw_color2 As Color = Color.FromArgb(255, 247, 251, 255) '' Заполнение семестра
        Dim draw_color3 As Color = Color.FromArgb(255, 154, 190, 243) '' Обводка семестра
        Dim draw_color4 As Color = Color.FromArgb(255, 193, 216, 247) '' Заполнение цикла
        Dim draw_color5 As Color = Color.FromArgb(255, 221, 236, 254) '' Заполнение дисциплин

        ' A value of 2 swaps in a second palette for the same roles.
        If DRANOLOR.Global.UpVOColorStyle = 2 Then
            draw_color0 = Color.FromArgb(255, 244, 247, 222)
            draw_color1 = Color.FromArgb(255, 184, 199, 146)
            draw_color2 = Color.FromArgb(255, 254, 255, 244)
            draw_color3 = Color.FromArgb(255, 197, 207, 170)
            draw_color4 = Color.FromArgb(255, 223, 230, 195)
            draw_color5 = Color.FromArgb(255, 244, 247, 222)
        End If

        If TypeOf (e.Node.Tag) Is NIRTerm AndAlso CType(e.Node.Tag, NIRTerm).IsCourse Then
            e.Appearance.BackColor = draw_color0
            e.Appearance.BackColor2 = draw_color1
            e.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Bold)
        ElseIf TypeOf (e.Node.Tag) Is NIRTerm AndAlso Not CType(e.Node.Tag, NIRTerm).IsCourse Then
            e.Appearance.BackColor = draw_color2
            e.Appearance.BackColor2 = draw_color3
            e.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical
            e.Appearance.Font = New Font("Tahoma", 8)
        ElseIf TypeOf (e.Node.Tag) Is SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow Then
            e.Appearance.BackColor = draw_color4
            e.Appearance.Font = New Font("Tahoma", 8)
        ElseIf TypeOf (e.Node.Tag) Is NIRPlanItem Then
            Dim pi As NIRPlanItem = TryCast(e.Node.Tag, NIRPlanItem)
            e.Appearance.BackColor = draw_color5
            e.Appearance.Font = New Font("Tahoma", 8)
            If Not pi Is Nothing Then
                ' A plan item's ZE and Hours cells get a coral gradient when GetErrorInfo reports
                ' a problem for the node's term. The flag tells it which of the two columns is
                ' being checked, and in the theme view GetTerm passes Nothing.
                If (e.Column.FieldName = "ZE" OrElse e.Column.FieldName = "Hours") AndAlso pi.GetErrorInfo(Me.GetTerm(e.Node), e.Column.FieldName = "ZE") <> "" Then
                    e.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical
                    e.Appearance.BackColor2 = Color.Coral
                    Exit Sub
                End If
            End If
        ElseIf TypeOf (e.Node.Tag) Is NIRTheme Then
            e.Appearance.BackColor = Color.Lavender
            e.Appearance.Font = New Font("Tahoma", 8)
        ElseIf TypeOf (e.Node.Tag) Is NIRComponent Then
            e.Appearance.BackColor = Color.WhiteSmoke
            e.Appearance.Font = New Font("Tahoma", 8)
        End If
    End Sub

	#End Region

    Public Sub MoveThemeUp()
        Me.MoveTheme(-1)
    End Sub

    Public Sub MoveThemeDown()
        Me.MoveTheme(1)
    End Sub

    ''' <summary>
    ''' Swaps the Number of the focused theme with its neighbour's, using st of -1 for up and 1 for
    ''' down; for example, numbers 2 and 3 become 3 and 2. In the theme view the theme node is moved
    ''' by st in place. In the period view the neighbour is the adjacent component under the same
    ''' plan-item node, and UpdateData rebuilds the components in the new order.
    ''' </summary>
    Public Sub MoveTheme(ByVal st As Integer)
        Dim selNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.tNIR.FocusedNode
        If selNode Is Nothing OrElse Not (TypeOf (selNode.Tag) Is NIRComponent OrElse TypeOf (selNode.Tag) Is NIRTheme) Then
            MessageBox.Show("Выберите тему, которую необходимо переместить")
            Exit Sub
        End If
        Dim th_obj_1 As Object = Nothing
        Dim th_obj_2 As Object = Nothing

        ' In the theme view, a focused component stands for its parent theme node, which is the
        ' node that moves. In the period view only components are accepted. A ViewMode other than
        ' 0 or 1 leaves th_obj_1 empty and ends with the error message.
        If TypeOf (selNode.Tag) Is NIRComponent AndAlso Me.ViewMode = 1 Then
            selNode = selNode.ParentNode
            th_obj_1 = TryCast(selNode.Tag, NIRTheme)
        ElseIf TypeOf (selNode.Tag) Is NIRTheme AndAlso Me.ViewMode = 1 Then
            th_obj_1 = TryCast(selNode.Tag, NIRTheme)
        ElseIf Me.ViewMode = 0 Then
            Dim cm As NIRComponent = TryCast(selNode.Tag, NIRComponent)
            If Not cm Is Nothing Then
                th_obj_1 = cm.Theme
            End If
        End If

        If th_obj_1 Is Nothing Then
            MessageBox.Show("Ошибка операции. Не удалось получить исходные данные по выбранной теме")
            Exit Sub
        End If

        If st > 0 Then
            If selNode.NextNode Is Nothing Then
                MessageBox.Show("Выбранную тему нельзя опустить")
                Exit Sub
            End If
            If Me.ViewMode = 1 Then
                th_obj_2 = TryCast(selNode.NextNode.Tag, NIRTheme)
            ElseIf Me.ViewMode = 0 Then
                Dim cm As NIRComponent = TryCast(selNode.NextNode.Tag, NIRComponent)
                If Not cm Is Nothing Then
                    th_obj_2 = cm.Theme
                End If
            End If
        ElseIf st < 0 Then
            If selNode.PrevNode Is Nothing Then
                MessageBox.Show("Выбранную тему нельзя поднять")
                Exit Sub
            End If
            If Me.ViewMode = 1 Then
                th_obj_2 = TryCast(selNode.PrevNode.Tag, NIRTheme)
            ElseIf Me.ViewMode = 0 Then
                Dim cm As NIRComponent = TryCast(selNode.PrevNode.Tag, NIRComponent)
                If Not cm Is Nothing Then
                    th_obj_2 = cm.Theme
                End If
            End If
        End If

        If th_obj_2 Is Nothing Then
            MessageBox.Show("Ошибка операции. Не удалось получить исходные данные по теме, с которой меняем местами текущую")
            Exit Sub
        End If

        ' Both objects are typed as Object, so Number is reached through late binding.
        Dim tmp_num_1 = th_obj_1.Number
        Dim tmp_num_2 = th_obj_2.Number

        th_obj_1.Number = tmp_num_2
        th_obj_2.Number = tmp_num_1

        ' Moving by st matches the Number swap only while theme nodes are siblings ordered by
        ' Number, which is how FillDataByThemes and UpdateData create them.
        If Me.ViewMode = 1 Then
            Me.tNIR.SetNodeIndex(selNode, Me.tNIR.GetNodeIndex(selNode) + st)
        ElseIf Me.ViewMode = 0 Then
            Dim pn As DevExpress.XtraTreeList.Nodes.TreeListNode = selNode.ParentNode
            Dim selTag As Object = selNode.Tag
            Me.UpdateData(CType(th_obj_1, NIRTheme))
            ' The component nodes are recreated, so focus goes to the new node with the same tag.
            If Not pn Is Nothing Then
                For Each sn As DevExpress.XtraTreeList.Nodes.TreeListNode In pn.Nodes
                    If sn.Tag Is selTag Then selNode = sn
                Next
            End If
        End If

        ' In the theme view this focuses the theme node, even when a component had been selected.
        Me.tNIR.FocusedNode = selNode
    End Sub
End Class
