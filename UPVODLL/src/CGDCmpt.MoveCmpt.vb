' Reorders, renumbers, deletes, clears and prints the rows of the ПланыКомпетенции table in
' myPlanMod.RUP.PlanDS. These rows are shown either in the flat grid GridList (TypeWorkIndicator =
' 0) or in the tree TlCmpt, where competences have indicator children. Reordering works by
' exchanging "Номер" values between neighbours, and it calls ResetNumCmpt first so that every
' top-level row has a number to exchange. The move, sort and delete methods end by raising three
' needToUpdate flags on RUP, and clearing raises two of them, so that dependent data is rebuilt
' later. Printing changes column widths, handlers and filters on the live controls and restores
' them after the document is built.
Imports UPVODLL.CGDHelper
Imports UPVODLL.CRupDS
Imports UPVODLL.Rup
Imports UPVODLL.CGD_Rup
Imports UPVODLL.CPlanModule
Imports UPVODLL.PlanCommandDS
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports UPVODLL.MainModule
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Spreadsheet
Imports UPVODLL.CPrintData
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraGrid.Columns


Partial Public Class CGDCmpt

#Region "Компетенции. Общие процедуры"
    ''' <summary>
    ''' Перемещение компетенции в гриде
    ''' </summary>
    ''' <param name="stp">Перемещение вверх(-1) или вниз(+1), от этого зависит значение смещения объекта</param>
    Public Sub MoveCmpt(ByVal stp As Integer)
        ' The move applies only when the focused view is the competence list itself; focus in any
        ' other view of the same control is refused with a message.
        Dim fGrid As GridView = TryCast(GridList.GridControl.FocusedView, GridView)
        If Not fGrid.Equals(GridList) Then
            MessageBox.Show("Выберите компетенцию для перемещения", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Passing False renumbers only when some top-level row has no number, so the swaps below
        ' always have integers to exchange.
        ResetNumCmpt(False)
        Dim fCurRow As Integer = fGrid.FocusedRowHandle
        Dim SwapRow As Integer = 0
        Dim vd As Integer = 0
        Dim vdSwap As Integer = 0
        ' Group rows have negative handles, so the neighbouring group is looked up by subtracting
        ' stp. For example, handle -1 with stp = +1 gives -2.
        If fGrid.IsGroupRow(fCurRow) Then
            SwapRow = fCurRow - stp
            If fGrid.IsGroupRow(SwapRow) Then
                ' Any swap that pairs handles -1 and -2 is refused, whichever direction is
                ' requested, with a message that names the direction.
                If (fCurRow = -1 And stp > 0) Or (SwapRow = -1 And stp < 0) Then
                    MessageBox.Show("Указанную группу нельзя переместить " & If(stp > 0, "вниз", "вверх"), "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim CurVD As Integer = 0
                Dim SwapVD As Integer = 0
                ' Group values are parsed as activity type codes. If either parse fails, no number
                ' changes, but the update flags at the end are still raised.
                If Integer.TryParse(fGrid.GetGroupRowValue(fCurRow), CurVD) And Integer.TryParse(fGrid.GetGroupRowValue(SwapRow), SwapVD) Then
                    ' Both selections hold only top-level rows, sorted by number, so element 0
                    ' carries the lowest number of its group.
                    Dim dr() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null And КодВидаДеятельности = " & CurVD.ToString, "Номер ASC")
                    Dim drsw() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null And КодВидаДеятельности = " & SwapVD.ToString, "Номер ASC")
                    ' Each group's block start is its first row's number. The two groups trade
                    ' starts and renumber consecutively from them.
                    vd = Main.GetValueIsDBNull(dr(0)("Номер"))
                    vdSwap = Main.GetValueIsDBNull(drsw(0)("Номер"))
                    ' Example: group A at 1, 2, 3 and group B at 1001, 1002 become A at 1001,
                    ' 1002, 1003 and B at 1, 2.
                    For i As Integer = 0 To dr.Length - 1
                        dr(i)("Номер") = vdSwap + i
                    Next

                    For i As Integer = 0 To drsw.Length - 1
                        drsw(i)("Номер") = vd + i
                    Next
                    fGrid.RefreshData()
                End If
            End If
        ElseIf fGrid.IsDataRow(fCurRow) Then
            ' Data rows have non-negative handles, and the neighbour in the requested direction is
            ' fCurRow + stp.
            SwapRow = fCurRow + stp
            If fGrid.IsDataRow(SwapRow) Then
                Dim CurRow As DataRow = fGrid.GetDataRow(fCurRow)
                Dim SwapedRow As DataRow = fGrid.GetDataRow(SwapRow)
                ' Rows are swapped only inside the same activity type. "And" makes both TryParse
                ' calls run, so vd and vdSwap are both filled. Example: numbers 3 and 4 exchange
                ' to 4 and 3.
                If CurRow.Item("КодВидаДеятельности").ToString = SwapedRow.Item("КодВидаДеятельности").ToString AndAlso Integer.TryParse(CurRow.Item("Номер").ToString, vd) And Integer.TryParse(SwapedRow.Item("Номер").ToString, vdSwap) Then
                    CurRow.Item("Номер") = vdSwap
                    SwapedRow.Item("Номер") = vd

                    fGrid.RefreshData()
                End If
            End If
        End If
        ' These flags are raised even when no swap happened, as long as no early exit was taken.
        myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        myPlanMod.RUP.needToUpdateCmpt_CmptPS = True
        myPlanMod.RUP.needToUpdatePlan_Competence = True
    End Sub

    ''' <summary>
    ''' Перемещение компетенции в древн. таблице
    ''' </summary>
    ''' <param name="stp">Перемещение вверх(-1) или вниз(+1), от этого зависит значение смещения объекта</param>
    Public Sub MoveCmptInTreeList(ByVal stp As Integer)
        ' Tree nodes are told apart by their Tag values "{Object}", "{VD}", "{Cmpt}" and
        ' "{Indicator}".
        Dim fTlNode As TreeListNode = TlCmpt.FocusedNode
        Dim fTlNodeSwap As TreeListNode = Nothing
        If fTlNode Is Nothing Then Exit Sub
        ' Nodes tagged "{Object}" cannot be moved.
        If fTlNode.Tag = "{Object}" Then
            MessageBox.Show("Выберите компетенцию для перемещения", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ResetNumCmpt(False)
        Dim level As Integer = fTlNode.Level
        Dim curNum As Integer = 0
        Dim swapNum As Integer = 0
        ' stp = 1 takes the next sibling, and any other value takes the previous one.
        If stp = 1 Then
            fTlNodeSwap = fTlNode.NextNode
        Else
            fTlNodeSwap = fTlNode.PrevNode
        End If

        ' A move is refused when there is no sibling in that direction, or when a "{VD}" node
        ' would trade places with a node of another kind.
        If fTlNodeSwap Is Nothing OrElse (fTlNode.Tag = "{VD}" AndAlso fTlNodeSwap.Tag <> fTlNode.Tag) Then
            MessageBox.Show("Выбранный элемент нельзя переместить " & If(stp > 0, "вниз", "вверх"), "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Select Case fTlNode.Tag
            Case "{VD}"
                ' For activity type nodes, only the node values are swapped. No data row is
                ' changed in this branch.
                curNum = Main.GetValueIsDBNull(fTlNode("Номер"))
                swapNum = Main.GetValueIsDBNull(fTlNodeSwap("Номер"))
                fTlNode("Номер") = swapNum
                fTlNodeSwap("Номер") = curNum
            Case "{Cmpt}"
                ' Node "ID" holds the key of the table row, so both nodes are resolved to their
                ' ПланыКомпетенции rows.
                Dim rowCmpt As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(CType(fTlNode("ID"), Integer))
                Dim rowCmptSwap As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(CType(fTlNodeSwap("ID"), Integer))

                ' Competences swap only within the same activity type. Both the table rows and the
                ' nodes are updated, so the tree shows the change without a reload.
                If rowCmpt.Item("КодВидаДеятельности").ToString = rowCmptSwap.Item("КодВидаДеятельности").ToString AndAlso Integer.TryParse(rowCmpt.Item("Номер").ToString, curNum) And Integer.TryParse(rowCmptSwap.Item("Номер").ToString, swapNum) Then
                    rowCmpt.Item("Номер") = swapNum
                    rowCmptSwap.Item("Номер") = curNum
                    fTlNode("Номер") = swapNum
                    fTlNodeSwap("Номер") = curNum

                End If
            Case "{Indicator}"
                Dim rowIndic As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(CType(fTlNode("ID"), Integer))
                Dim rowIndicSwap As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(CType(fTlNodeSwap("ID"), Integer))
                ' Indicators swap only under the same parent competence.
                If rowIndic.Item("КодРодителя").ToString = rowIndicSwap.Item("КодРодителя").ToString AndAlso Integer.TryParse(rowIndic.Item("Номер").ToString, curNum) And Integer.TryParse(rowIndicSwap.Item("Номер").ToString, swapNum) Then
                    rowIndic.Item("Номер") = swapNum
                    rowIndicSwap.Item("Номер") = curNum
                    fTlNode("Номер") = swapNum
                    fTlNodeSwap("Номер") = curNum

                    ' After IndexIndicator runs for both rows, their "Шифр" values are copied into
                    ' the nodes' ШифрКомпетенции column so the tree matches the table.
                    Call myPlanMod.IndexIndicator(myPlanMod.RUP.PlanDS, CInt(rowIndic("Код")))
                    Call myPlanMod.IndexIndicator(myPlanMod.RUP.PlanDS, CInt(rowIndicSwap("Код")))
                    fTlNode("ШифрКомпетенции") = rowIndic("Шифр")
                    fTlNodeSwap("ШифрКомпетенции") = rowIndicSwap("Шифр")
                End If

        End Select
        TlCmpt.Refresh()
        ' Focus is put back on the node that was moved, so repeated calls keep moving the same
        ' item.
        TlCmpt.FocusedNode = fTlNode
        myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        myPlanMod.RUP.needToUpdateCmpt_CmptPS = True
        myPlanMod.RUP.needToUpdatePlan_Competence = True
    End Sub

    ''' <summary>
    ''' Сбрасывает нумерацию для НЕГРУППИРОВАННЫХ компетенций в списке
    ''' </summary>
    Public Sub ResetNumCmpt(Optional ByVal forcibly As Boolean = False)
        ' Only top-level rows are considered. Indicators, which have a parent code, are never
        ' renumbered here.
        Dim rows() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null And Номер Is null")
        ' "Or" lets forcibly = True renumber all top-level rows even when every row already has a
        ' number.
        If rows.Length > 0 Or forcibly Then
            Dim i As Integer = 0
            Dim iRow As Integer = 1
            Dim KodVD As Integer = 0
            Dim dSortVodStart As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
            ' Each activity type gets a block of 1000 in ascending code order, and rows count from
            ' 1 inside it. Example: types 2 and 5 with three and two rows get 1, 2, 3 and 1001,
            ' 1002. Blocks stay apart only while a group holds at most 1000 rows. Within a group,
            ' rows keep the order of their old numbers.
            For Each dr As ПланыКомпетенцииRow In myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "КодВидаДеятельности ASC, Номер ASC")
                KodVD = Main.GetValueIsDBNull(dr("КодВидаДеятельности"))
                If Not dSortVodStart.ContainsKey(KodVD) Then
                    iRow = 1
                    ' The block offset grows by 1000 each time a new activity type code is met in
                    ' the sorted sequence.
                    dSortVodStart.Add(KodVD, i * 1000)
                    i += 1
                End If
                dr.Номер = iRow + dSortVodStart(KodVD)
                iRow += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Автоматическая сортировка компетенций (присваивание номеров)
    ''' </summary>
    Public Sub AutoSortCmpt()
        ' Anything other than Cancel goes ahead with the sort.
        If MessageBox.Show("Вы действительно хотите запустить процедуру автоматической сортировки компетенций?", "Подтвердите операцию", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
            Exit Sub
        End If
        ' The numbering itself is handed to SOLBEFEN.Global.CorrectNumForCmpt, which works
        ' directly on the competence table.
        Call SOLBEFEN.Global.CorrectNumForCmpt(myPlanMod.RUP.PlanDS.ПланыКомпетенции)
        ' In tree mode, indicators are updated after the competences are renumbered.
        If RUP.TypeWorkIndicator <> 0 Then
            RUP.ModulPlan.UpdateIndicatorForCmpt(RUP.PlanDS, True)
        End If
        ' The grid only needs a data refresh, while the tree is rebuilt from the data.
        If RUP.TypeWorkIndicator = 0 Then
            GridList.RefreshData()
        Else
            Call FillDataForTreeList(RUP.ShowAllCmpt, True)
        End If
        myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        myPlanMod.RUP.needToUpdateCmpt_CmptPS = True
        myPlanMod.RUP.needToUpdatePlan_Competence = True
    End Sub

    ''' <summary>
    ''' Удаляем элемент из списка компетенций с перерисовкой гридов
    ''' </summary>
    Public Sub ListDeleteItems()
        Dim rowCmpt As ПланыКомпетенцииRow = Nothing
        ' Grid mode. In this mode a competence is deleted together with all its links to plan
        ' lines.
        If RUP.TypeWorkIndicator = 0 Then
            'Справочник данных
            rowCmpt = CType(GridList.GetFocusedDataRow(), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow)
            ' Nothing happens when no row is focused or the user answers No.
            If rowCmpt Is Nothing OrElse MsgBox("Вы действительно хотите удалить из списка компетенцию " & rowCmpt.ШифрКомпетенции & "?", MsgBoxStyle.YesNo, "Подтверждение") = MsgBoxResult.No Then Exit Sub

            'Проверяем запреты на редактирование для компетенции, реализуемой в дисциплинах/практиках, которые не входят в набор сформированный во вкладке "Содержание"
            Dim rowsCD() As ПланыКомпетенцииДисциплиныRow = rowCmpt.GetПланыКомпетенцииДисциплиныRows
            Dim flagError As Boolean = False
            For Each r As ПланыКомпетенцииДисциплиныRow In rowsCD
                Dim rowPS As ПланыСтрокиRow = r.ПланыСтрокиRow
                ' A link whose plan line has a ban with code 3 blocks the whole deletion before
                ' anything is removed.
                If RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rowPS.Код & " and КодЗапрета=" & 3).Length > 0 Then
                    flagError = True
                    Exit For
                End If
            Next
            If flagError Then
                MsgBox("Невозможно удалить из списка компетенцию " & rowCmpt.ШифрКомпетенции & ", так как на некоторые дисциплины/практики, которые ее реализуют, наложен запрет на редактирование.", MsgBoxStyle.OkOnly, "Сообщение")
                Exit Sub
            End If
            ' Each link is deleted first, and then FillCmptList is called for its plan line with
            ' that line's nesting level. The competence row is removed last.
            For Each rowCD As ПланыКомпетенцииДисциплиныRow In rowsCD

                Dim ps As ПланыСтрокиRow = rowCD.ПланыСтрокиRow
                rowCD.Delete()

                Call myPlanMod.FillCmptList(ps.Код, ps.УровеньВложения, True)
            Next
            rowCmpt.Delete()
        Else
            'Древовидный грид с индикаторами
            If TlCmpt.FocusedNode.Tag = "{VD}" Or TlCmpt.FocusedNode.Tag = "{Object}" Then Exit Sub
            rowCmpt = RUP.PlanDS.ПланыКомпетенции.FindByКод(CType(TlCmpt.FocusedNode("ID"), Integer))
            ' The prompt names either a competence with its indicators or an indicator together
            ' with its parent's code.
            If MsgBox("Вы действительно хотите удалить из списка " & If(TlCmpt.FocusedNode.Tag = "{Cmpt}", "компетенцию с индикаторами ", "индикатор ") & rowCmpt.ШифрКомпетенции & If(TlCmpt.FocusedNode.Tag = "{Indicator}", " компетенции " & TlCmpt.FocusedNode.ParentNode("ШифрКомпетенции"), "") & "?", MsgBoxStyle.YesNo, "Подтверждение") = MsgBoxResult.No Then Exit Sub
            Dim flagError As Boolean = False
            Dim fNodeObj As TreeListNode = Nothing
            'Проверяем запреты на редактирование для элементов, реализуемых в дисциплинах/практиках, которые не входят в набор сформированный во вкладке "Содержание"
            Dim rowsCD1() As ПланыКомпетенцииДисциплиныRow = rowCmpt.GetПланыКомпетенцииДисциплиныRows()
            Dim flagError1 As Boolean = False
            For Each r As ПланыКомпетенцииДисциплиныRow In rowsCD1
                Dim rowPS As ПланыСтрокиRow = r.ПланыСтрокиRow
                If RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rowPS.Код & " and КодЗапрета=" & 3).Length > 0 Then
                    flagError1 = True
                    Exit For
                End If
            Next
            ' For a competence, the links of each of its indicators, the rows whose parent code
            ' equals this code, are checked as well.
            If TlCmpt.FocusedNode.Tag = "{Cmpt}" Then
                'Проверяем запреты на редактирование для компетенций, реализуемой в дисциплинах/практиках, которые не входят в набор сформированный во вкладке "Содержание"
                Dim row() As DataRow = RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowCmpt.Код)
                For Each itemCmpt As ПланыКомпетенцииRow In row
                    Dim rowsCD() As ПланыКомпетенцииДисциплиныRow = itemCmpt.GetПланыКомпетенцииДисциплиныRows
                    For Each r As ПланыКомпетенцииДисциплиныRow In rowsCD
                        Dim rowPS As ПланыСтрокиRow = r.ПланыСтрокиRow
                        If RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rowPS.Код & " and КодЗапрета=" & 3).Length > 0 Then
                            flagError = True
                            Exit For
                        End If
                    Next
                    ' The inner Exit For leaves only the link loop, so the flag is tested again to
                    ' stop the indicator loop.
                    If flagError Then Exit For
                Next
                ' Indicators are removed only when neither check failed. Their links, the matching
                ' "{Object}" nodes and the indicator nodes go with them.
                If Not flagError And Not flagError1 Then

                    Dim rows() As DataRow = RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowCmpt.Код)
                    For Each itemCmpt As ПланыКомпетенцииRow In rows
                        Dim rowsCD() As ПланыКомпетенцииДисциплиныRow = itemCmpt.GetПланыКомпетенцииДисциплиныRows
                        For Each rowCD As ПланыКомпетенцииДисциплиныRow In rowsCD
                            Dim ps As ПланыСтрокиRow = rowCD.ПланыСтрокиRow
                            rowCD.Delete()
                            fNodeObj = FindNode(TlCmpt, "ID", ps.Код, "{Object}")
                            If fNodeObj IsNot Nothing Then
                                TlCmpt.DeleteNode(fNodeObj)
                            End If
                            Call myPlanMod.FillCmptList(ps.Код, ps.УровеньВложения, True)
                        Next
                        fNodeObj = FindNode(TlCmpt, "ID", itemCmpt.Код, "{Indicator}")
                        If fNodeObj IsNot Nothing Then
                            TlCmpt.DeleteNode(fNodeObj)
                        End If
                        itemCmpt.Delete()
                    Next
                End If
            End If

            ' The focused item's own links are deleted next, and for each one the affected plan
            ' line's list is rebuilt through FillCmptList.
            If Not flagError And Not flagError1 Then
                For Each rowCD As ПланыКомпетенцииДисциплиныRow In rowsCD1

                    Dim ps As ПланыСтрокиRow = rowCD.ПланыСтрокиRow
                    rowCD.Delete()
                    fNodeObj = FindNode(TlCmpt, "ID", ps.Код, "{Object}")
                    If fNodeObj IsNot Nothing Then
                        TlCmpt.DeleteNode(fNodeObj)
                    End If
                    Call myPlanMod.FillCmptList(ps.Код, ps.УровеньВложения, True)
                Next

                ' An indicator removes only its own node, while a competence removes its child
                ' nodes and then its own node.
                If TlCmpt.FocusedNode.Tag = "{Indicator}" Then
                    fNodeObj = FindNode(TlCmpt, "ID", rowCmpt.Код, "{Indicator}")
                    If fNodeObj IsNot Nothing Then
                        TlCmpt.DeleteNode(fNodeObj)
                    End If
                Else
                    ' Child nodes are copied into a list first, so the loop that deletes them does
                    ' not run over the collection it is changing.
                    Dim lst As New List(Of TreeListNode)
                    For Each itm As TreeListNode In TlCmpt.FocusedNode.Nodes
                        lst.Add(itm)
                    Next
                    For Each itm As TreeListNode In lst
                        TlCmpt.DeleteNode(itm)
                    Next
                    fNodeObj = FindNode(TlCmpt, "ID", rowCmpt.Код, "{Cmpt}")
                    If fNodeObj IsNot Nothing Then
                        TlCmpt.DeleteNode(fNodeObj)
                    End If
                End If
                ' The table row is deleted only after its dependants and its tree nodes are gone.
                rowCmpt.Delete()
            Else
                ' When a ban was found, nothing has been deleted. The message wording follows the
                ' node kind.
                MsgBox("Невозможно удалить из списка " & If(TlCmpt.FocusedNode.Tag = "{Cmpt}", "компетенцию с индикаторами ", "индикатор ") & rowCmpt.ШифрКомпетенции & ", так как на некоторые дисциплины/практики, которые " & If(TlCmpt.FocusedNode.Tag = "{Cmpt}", "ее", "его") & " реализуют, наложен запрет на редактирование.", MsgBoxStyle.OkOnly, "Сообщение")
                Exit Sub
            End If
        End If
        myPlanMod.RUP.needToUpdatePlan_Competence = True
        myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        myPlanMod.RUP.needToUpdateCmpt_CmptPS = True
    End Sub

    ''' <summary>
    ''' Очистка списка компетенций
    ''' </summary>
    Public Sub CmptListClear()
        ' The prompt appears only when the table has rows, and only a No answer cancels the clear.
        If myPlanMod.RUP.PlanDS.ПланыКомпетенции.Rows.Count <> 0 AndAlso MsgBox("Вы действительно хотите удалить все компетенции из списка?", MsgBoxStyle.YesNo, "Подтверждение") <> MsgBoxResult.No Then
            ' The cursor is saved so it can be restored. DoEvents lets the status text paint
            ' before the long operation starts.
            Dim cr As Cursor = PDes.Form.Cursor
            PDes.Form.Cursor = Cursors.WaitCursor
            PDes.Form.tsStatus.Text = "Выполняется процесс... Пожалуйста, подождите..."
            Application.DoEvents()

            If RUP.TypeWorkIndicator = 0 Then
                ' In grid mode, repainting is suspended until EndUpdate, so the grid is not
                ' redrawn for every deleted row.
                GridList.BeginUpdate()
            End If
            myPlanMod.ClearCmpt()
            For Each dr As ПланыКомпетенцииRow In myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null")
                ' Children are found with Isnull(КодРодителя,0), and each parent's children are
                ' deleted before the parent itself.
                For Each r As ПланыКомпетенцииRow In myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("Isnull(КодРодителя,0)=" & dr.Код)
                    r.Delete()
                Next
                dr.Delete()
            Next
            If RUP.TypeWorkIndicator = 0 Then
                GridList.EndUpdate()
            Else
                ' In tree mode, the tree is rebuilt from the now empty table.
                FillDataForTreeList(RUP.ShowAllCmpt, True)
            End If
            ' Only two of the three update flags are raised here.
            myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
            myPlanMod.RUP.needToUpdateCmpt_CmptPS = True

            ' The saved cursor is restored and the status bar shows that the work is finished.
            PDes.Form.Cursor = cr
            PDes.Form.tsStatus.Text = "Готово"
            Application.DoEvents()
        End If
    End Sub

#End Region

#Region "Печать"
    ''' <summary>
    ''' CopyT = 1 exports to XLS at fileSheetName, CopyT = 2 exports to PDF at a path corrected by
    ''' CorPath, and otherwise the document is previewed or printed. CopyT is also passed on when
    ''' the header and footer are filled.
    ''' </summary>
    Public Sub PrintCmpt(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim printableComponentLink1 As PrintableComponentLink = Main.GetPrintableComponentLink
        Dim strTitle As String = "СПРАВОЧНИК КОМПЕТЕНЦИЙ" & Space(5) & RUP.RUPInfoForPrint(False, True)
        Dim pageHF As PageHeaderFooter = TryCast(printableComponentLink1.PageHeaderFooter, PageHeaderFooter)

        ' flagPrinting stays True from here until the end of the method.
        flagPrinting = True
        Call Main.FillPageHeaderFooter(pageHF, RUP, CopyT, strTitle, "", "")

        ' When the print setting asks to hide them, the header and footer content filled above is
        ' removed.
        If RUP.Settings.Print.HideHeaderFooter Then
            pageHF.Header.Content.Clear()
            pageHF.Footer.Content.Clear()
        End If
        Dim flagOpendForm As Boolean = True
        ' Grid mode narrows the code column, sets the note column to 250, detaches both cell-style
        ' handlers and filters out rows with an empty code. All of these are undone after
        ' printing.
        If RUP.TypeWorkIndicator = 0 Then
            Dim col As GridColumn = fGridList.Columns("ШифрКомпетенции")
            col.Width -= 1
            fGridList.Columns("Примечание").Width = 250
            RemoveHandler fGridObject.RowCellStyle, AddressOf Me.fGridObject_RowCellStyle
            RemoveHandler fGridList.RowCellStyle, AddressOf Me.fGridList_RowCellStyle
            fGridList.ActiveFilter.Add(fGridList.Columns("ШифрКомпетенции"), New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[ШифрКомпетенции] <> ''", ""))
        Else


            ' The tree is printed from the form's control, so a hidden form is shown first and
            ' hidden again once the document is built.
            If Not (PDes.Form.Visible) Then
                flagOpendForm = False
                PDes.Form.Show()
            End If
            ' Automatic width is turned off so that the fixed widths for the name and note columns
            ' take effect.
            PDes.Form.tlCmptList.OptionsView.AutoWidth = False
            PDes.Form.tlCmptList.Columns("Наименование").OptionsColumn.FixedWidth = True
            PDes.Form.tlCmptList.Columns("Наименование").Width = 650
            PDes.Form.tlCmptList.Columns("Примечание").Width = 250
        End If
        With printableComponentLink1
            ' The component is chosen by mode, so the tree is printed when indicators are in use
            ' and the grid control otherwise.
            .Component = If(RUP.TypeWorkIndicator <> 0, PDes.Form.tlCmptList, PDes.Form.GridControlCmpt)
            .Landscape = True
            .CreateDocument()
        End With
        ' The document is scaled to fit one page across.
        printableComponentLink1.PrintingSystem.Document.AutoFitToPagesWidth = 1

        If Not (flagOpendForm) Then
            flagOpendForm = True
            PDes.Form.Hide()
        End If
        If CopyT = 1 Then
            Dim options As XlsExportOptions = New XlsExportOptions()
            options.ExportMode = XlsExportMode.SingleFile
            printableComponentLink1.ExportToXls(fileSheetName, options)
        ElseIf CopyT = 2 Then
            printableComponentLink1.ExportToPdf(Main.CorPath(fileSheetName))
        ElseIf flagPreview Then
            printableComponentLink1.ShowPreviewDialog()
        Else
            Try
                ' A new PrinterSettings gives the default printer. Printing errors are shown to the user.
                Dim PrinterSettings1 As New System.Drawing.Printing.PrinterSettings
                printableComponentLink1.Print(PrinterSettings1.PrinterName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Ошибка печати", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' The grid widths, filter and handlers, or the tree width settings, are restored to their
        ' on-screen values.
        If RUP.TypeWorkIndicator = 0 Then
            Dim col As GridColumn = fGridList.Columns("ШифрКомпетенции")
            col.Width += 1
            fGridList.Columns("Примечание").Width = 400
            fGridList.ActiveFilter.Clear()
            AddHandler fGridObject.RowCellStyle, AddressOf Me.fGridObject_RowCellStyle
            AddHandler fGridList.RowCellStyle, AddressOf Me.fGridList_RowCellStyle
        Else
            PDes.Form.tlCmptList.OptionsView.AutoWidth = True
            PDes.Form.tlCmptList.Columns("Наименование").OptionsColumn.FixedWidth = False
            PDes.Form.tlCmptList.Columns("Примечание").Width = 400
        End If
        flagPrinting = False
    End Sub
#End Region

End Class
