''' <summary>
''' A dialog for choosing which groups and individual standards from a catalogue are linked to the
''' current plan. On load it fills its own dataset psds from the offline or online source and ticks
''' the rows already linked in MyRUP.PlanDS.ПланыПрофСтандарты. It then builds a two-level tree with
''' a group node above its standards, and each node's Tag holds the row whose sel column the
''' checkbox edits. OK restores unticks that would leave competence links behind, rebuilds the link
''' rows for the filtered ООП, prunes unused catalogue rows and writes the difference back. Cancel
''' replays TableChanges through MyRUP.SetOldValue.
''' </summary>
Public Class DialogPSList
    Private MyRUP As CRUP
    ''' <summary>
    ''' Cancel reads this table's rows oldest first by the Date column and passes each ID to
    ''' SetOldValue; both buttons empty it before closing.
    ''' </summary>
    Dim TableChanges As DataTable
    ''' <summary>
    ''' The dialog's working copy of the catalogue; tick state lives in the sel columns of псГруппы
    ''' and псСтандарты until OK copies it into MyRUP.PlanDS.
    ''' </summary>
    Private psds As SOLBEFEN.dsSOLBEFEN = Nothing
    ''' <summary>
    ''' Holds the first ticked node met while the tree is built; it is set only while still Nothing,
    ''' and FillTree focuses it afterwards.
    ''' </summary>
    Private fnode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

    Public Sub New(ByVal rup As CRUP)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте код инициализации после вызова InitializeComponent().
        MyRUP = rup

        ' Создаем таблицу изменений
        TableChanges = New DataTable
        ' Clone copies the columns and constraints but no rows, so the table starts empty with the
        ' same layout as rup.DTableChange.
        TableChanges = rup.DTableChange.Clone

    End Sub

    Private Sub Dialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If OfflineDB Then
            psds = SOLBEFEN.Global.ImportPSFromMDB_Short("", 0)
        Else
            psds = SOLBEFEN.Global.ImportPSFromDB_Short()
        End If

        Dim psrow As DataRow = Nothing
        ' Устанавливаем галочки
        If psds.псГруппы.Columns("sel") IsNot Nothing And psds.псСтандарты.Columns("sel") IsNot Nothing Then
            ' A link row with КодПС ticks that standard; a row with only КодГруппыПС ticks the
            ' group; a row with both ticks only the standard because of the ElseIf.
            Dim drplps() As DataRow = MyRUP.PlanDS.ПланыПрофСтандарты.Select(MyRUP.DefFilterOOPCode("КодООП", 0))
            For Each rw As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In drplps
                If Not rw.IsКодПСNull Then
                    psrow = psds.псСтандарты.FindByКод(rw.КодПС)
                    If psrow IsNot Nothing Then
                        psrow("sel") = 1
                    End If
                ElseIf Not rw.IsКодГруппыПСNull Then
                    psrow = psds.псГруппы.FindByКод(rw.КодГруппыПС)
                    If psrow IsNot Nothing Then
                        psrow("sel") = 1
                    End If
                End If
            Next
        End If

        ' Accepting here makes the load-time ticks the baseline, so the ModifiedCurrent filters in
        ' CheckData see only rows the user changed afterwards.
        psds.псСтандарты.AcceptChanges()
        psds.псГруппы.AcceptChanges()

        FillTree()

    End Sub

    Private Sub FillTree()
        ' Batching the node creation between these calls lets the tree redraw once after all nodes
        ' are appended.
        tList.BeginUpdate()
        tList.ClearNodes()
        tList.BeginUnboundLoad()
        OverloadGr()
        tList.EndUnboundLoad()
        tList.EndUpdate()

        If fnode IsNot Nothing Then
            tList.FocusedNode = fnode
        Else
            tList.MoveFirst()
        End If
    End Sub

    ''' <summary>
    ''' Called without a parent, so every group becomes a root node whose columns are sel, КодГруппы
    ''' and Группа, plus two blank cells that only standard rows fill.
    ''' </summary>
    Private Sub OverloadGr(Optional ByVal ptn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing)
        Dim tn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        For Each row As SOLBEFEN.dsSOLBEFEN.псГруппыRow In psds.псГруппы.Select
            If row.RowState <> DataRowState.Deleted Then
                tn = tList.AppendNode(New Object() {row("sel"), row.КодГруппы, row.Группа, "", ""}, ptn)
                tn.Tag = row
                If row("sel") And fnode Is Nothing Then fnode = tn
                ' Builds the child filter from the group's key; for example, Код 12 gives
                ' "КодГруппы = 12", so only that group's standards are appended beneath it.
                OverloadPS("КодГруппы = " & row.Код.ToString, tn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends each standard matching query under ptn; a ticked standard also ticks its parent
    ''' group's row and cell, so a group always shows ticked when any child is.
    ''' </summary>
    Private Sub OverloadPS(Optional ByVal query As String = "", Optional ByVal ptn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing)
        Dim tn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim issel As Boolean = False

        For Each row As SOLBEFEN.dsSOLBEFEN.псСтандартыRow In psds.псСтандарты.Select(query)
            If row.RowState <> DataRowState.Deleted Then
                tn = tList.AppendNode(New Object() {row("sel"), row.НомерВГруппе, row.НаименованиеСтандарта, row("МинюстНомер").ToString, row("МинюстДата").ToString}, ptn)
                tn.Tag = row
                If row("sel") Then
                    If fnode Is Nothing Then fnode = tn
                    issel = True
                    TryCast(tn.ParentNode.Tag, DataRow)("sel") = True
                    tn.ParentNode.Item(0) = True
                End If
            End If
        Next

        ' Only groups holding at least one ticked standard are left expanded.
        If ptn IsNot Nothing Then ptn.Expanded = issel
    End Sub


    ''' <summary>
    ''' Runs three passes over psds before saving. Every group owning a ticked standard is ticked;
    ''' for example, ticked standards in groups 3, 3 and 7 give the distinct keys 3 and 7. Then
    ''' standards and groups the user unticked that still have rows in ПланыКомпетенцииПрофСтандарты
    ''' are ticked again. issel is shared by the last two passes, so the warning appears at most
    ''' once.
    ''' </summary>
    Private Sub CheckData()
        Dim issel As Boolean = False
        Dim viwPS_del As New DataView(psds.псСтандарты, "sel = 1", "", DataViewRowState.CurrentRows)

        ' Проверяем наличие профессиональных стандартов в Планах
        Dim gr As SOLBEFEN.dsSOLBEFEN.псГруппыRow = Nothing
        For Each rw As DataRow In viwPS_del.ToTable(True, "КодГруппы").Rows
            gr = psds.псГруппы.FindByКод(GetValueIsDBNull(rw("КодГруппы")))
            If gr IsNot Nothing Then
                gr("sel") = True
            End If
        Next

        ' Если отменили выборку стандарта, то проверяем, может за ним закреплены компетенции
        For Each psrw As SOLBEFEN.dsSOLBEFEN.псСтандартыRow In psds.псСтандарты.Select("sel = 0", "", DataViewRowState.ModifiedCurrent)

            If MyRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодПС = " & psrw.Код.ToString).Length > 0 Then
                If Not issel Then
                    MessageBox.Show("За некоторыми профессиональными стандартами, с которых снята отметка, уже есть закрепление компетенций. Сначала уберите их, после измените набор профессиональных стандартов.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    issel = True
                End If
                psrw("sel") = True
            End If
        Next

        ' Если отменили выборку группы, то проверяем, может за ней закреплены компетенции
        For Each grrw As SOLBEFEN.dsSOLBEFEN.псГруппыRow In psds.псГруппы.Select("sel = 0", "", DataViewRowState.ModifiedCurrent)

            If MyRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодГруппыПС = " & grrw.Код.ToString).Length > 0 Then
                If Not issel Then
                    MessageBox.Show("За некоторыми профессиональными стандартами, с которых снята отметка, уже есть закрепление компетенций. Сначала уберите их, после измените набор профессиональных стандартов.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    issel = True
                End If
                grrw("sel") = True
            End If
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Commits any open checkbox edit into its row before CheckData reads sel.
        tList.CloseEditor()
        tList.EndCurrentEdit()

        CheckData()

        ' ****** Сохраняем профессиональные стандарты в БД ********

        ' 1 - Удаляем все строки данной ООП
        Dim drpss() As DataRow = MyRUP.PlanDS.ПланыПрофСтандарты.Select(MyRUP.DefFilterOOPCode("КодООП", 0))

        For i As Integer = drpss.Length - 1 To 0 Step -1
            drpss(i).Delete()
        Next

        ' 2 - Добавляем строки со стандартами
        If psds.псГруппы.Columns("sel") IsNot Nothing Then
            Dim rowplps As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow = Nothing
            For Each rwg As SOLBEFEN.dsSOLBEFEN.псГруппыRow In psds.псГруппы
                If GetValueIsDBNull(rwg("sel")) <> 0 Then
                    ' Группа может быть не выбрана, например, если у нее есть только стандарты для других УГС/2 УГС
                    If MyRUP.PlanDS.псГруппы.FindByКод(rwg.Код) Is Nothing Then
                        ' Добавляем группу в основную таблицу
                        MyRUP.PlanDS.псГруппы.ImportRow(rwg)
                    End If
                    rowplps = MyRUP.PlanDS.ПланыПрофСтандарты.NewПланыПрофСтандартыRow
                    rowplps.КодПлана = MyRUP.MyPlanRow.Код
                    rowplps.КодГруппыПС = rwg.Код
                    ' КодООП comes from the plan's КодООП when IsEqualsProfSt is set, otherwise
                    ' from КодАктивногоООП; the same rule is used for standard rows below.
                    rowplps.КодООП = If(MyRUP.PlanParamRow.IsEqualsProfSt, GetValueIsDBNull(MyRUP.MyPlanRow("КодООП")), MyRUP.MyPlanRow("КодАктивногоООП"))
                    MyRUP.PlanDS.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(rowplps)
                End If
            Next
        End If

        Dim rs() As DataRow
        Dim rws As SOLBEFEN.dsSOLBEFEN.псСтандартыRow = Nothing
        ' Добавляем отдельные стандарты
        If psds.псСтандарты.Columns("sel") IsNot Nothing Then
            Dim rowplps As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow = Nothing
            For Each rwg As SOLBEFEN.dsSOLBEFEN.псСтандартыRow In psds.псСтандарты
                If GetValueIsDBNull(rwg("sel")) <> 0 Then
                    rws = MyRUP.PlanDS.псСтандарты.FindByКод(rwg.Код)
                    If rws Is Nothing Then
                        MyRUP.PlanDS.псСтандарты.ImportRow(rwg)
                    Else
                        ' A standard already present in the plan keeps its row and gets only a
                        ' missing group key filled in.
                        If rws.IsКодГруппыNull Then
                            rws("КодГруппы") = rwg("КодГруппы")
                        End If

                    End If

                    ' Поскольку по стандарту может быть несколько записей в разных видах программ, то его добавляем только один раз, а затем настраиваем
                    rs = MyRUP.PlanDS.ПланыПрофСтандарты.Select(MyRUP.DefFilterOOPCode("КодООП", 0) & " AND КодГруппыПС = " & rwg.КодГруппы.ToString & " AND КодПС is null")
                    If rs.Length = 0 Then
                        rowplps = MyRUP.PlanDS.ПланыПрофСтандарты.NewПланыПрофСтандартыRow
                    Else
                        rowplps = rs(0)
                    End If

                    rowplps.КодПлана = MyRUP.MyPlanRow.Код
                    rowplps.КодГруппыПС = rwg.КодГруппы
                    rowplps.КодПС = rwg.Код
                    rowplps.КодООП = If(MyRUP.PlanParamRow.IsEqualsProfSt, GetValueIsDBNull(MyRUP.MyPlanRow("КодООП")), MyRUP.MyPlanRow("КодАктивногоООП"))
                    If rs.Length = 0 Then MyRUP.PlanDS.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(rowplps)
                End If
            Next
        End If

        ' удаляем все лишние ПС из таблицы "Исходные основные ПС"
        Dim dtr As DataView = New DataView(MyRUP.PlanDS.ПланыПрофСтандарты)
        ' The distinct КодПС values of the current link rows, for example 40 and 41, give "not
        ' (Код IN (40,41))"; when there are no link rows the filter stays empty and Select
        ' returns, then deletes, every standard.
        Dim rPlPS As DataTable = dtr.ToTable(True, "КодПС")
        Dim str2 As String = ""
        For Each rwplps As DataRow In rPlPS.Rows
            str2 = str2 & (If(str2 <> "", ",", "") & GetValueIsDBNull(rwplps("КодПС")))
        Next
        If str2 <> "" Then str2 = "not (Код IN (" & str2 & "))"

        rs = MyRUP.PlanDS.псСтандарты.Select(str2)
        For i As Integer = rs.Length - 1 To 0 Step -1
            rs(i).Delete()
        Next
        ' Accepting removes the deleted catalogue rows from the table outright instead of leaving
        ' them marked Deleted.
        MyRUP.PlanDS.псСтандарты.AcceptChanges()

        ' удаляем все лишние группы ПС из таблицы "Все ГПС"
        Dim dtrs As DataView = New DataView(MyRUP.PlanDS.ПланыПрофСтандарты)
        ' Groups are pruned in the same way, keyed on the КодГруппыПС values still referenced by
        ' link rows.
        Dim rPlProfStandard As DataTable = dtrs.ToTable(True, "КодГруппыПС")
        Dim strs As String = ""
        For Each rwplps As DataRow In rPlProfStandard.Rows
            strs = strs & (If(strs <> "", ",", "") & GetValueIsDBNull(rwplps("КодГруппыПС")))
        Next
        If strs <> "" Then strs = "not (Код IN (" & strs & "))"

        rs = MyRUP.PlanDS.псГруппы.Select(strs)
        For i As Integer = rs.Length - 1 To 0 Step -1
            rs(i).Delete()
        Next
        MyRUP.PlanDS.псГруппы.AcceptChanges()

        ' Если все хорошо - записываем изменения в БД 
        If OfflineDB Then
            ' The offline or online diff import is chosen by the same flag used when loading.
            SOLBEFEN.Global.ImportPSFromMDB_Diff(MyRUP.PlanDS, "", 0)
        Else
            SOLBEFEN.Global.ImportPSFromDB_Diff(MyRUP.PlanDS)
        End If


        ' Очищаем таблицу изменений
        TableChanges.Clear()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Changes are undone oldest first, in ascending Date order; psds edits are simply dropped
        ' with the dialog.
        Dim ro() As DataRow = TableChanges.Select(Nothing, "Date ASC")
        For Each rw As DataRow In ro
            MyRUP.SetOldValue(TableChanges, rw("ID"))
        Next

        ' Очищаем таблицу изменений
        TableChanges.Clear()

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each edit writes the new value into the Tag row's sel and into column 0. Ticking a standard
    ''' also ticks its parent group, but unticking never clears the group.
    ''' </summary>
    Private Sub tList_CellValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles tList.CellValueChanging
        If e.Node.Tag IsNot Nothing Then
            TryCast(e.Node.Tag, DataRow)("sel") = e.Value
            e.Node.Item(0) = e.Value

            If e.Node.Tag.GetType Is GetType(SOLBEFEN.dsSOLBEFEN.псСтандартыRow) And e.Value Then
                TryCast(e.Node.ParentNode.Tag, DataRow)("sel") = e.Value
                e.Node.ParentNode.Item(0) = True
            End If

            ' Closing the editor right away commits the tick without the user leaving the cell.
            tList.CloseEditor()
            tList.EndCurrentEdit()
        End If
    End Sub
End Class
