' Edits the tree of plan blocks and their parts, the rows of ПланыЦиклы, through a TreeList bound
' straight to that table, so every edit lands in the dataset at once. Each change is also written
' through RUP.AddRowChanges into the TableChanges journal. Cancel hands the journal back to
' RUP.SetOldValue newest first. OK runs the deferred work in a fixed order: content for nodes
' tagged "{Added}", then the journaled deletions, then the Факультативы propagation, then
' reindexing. Deleting only hides a node and journals a Deleted record, and UpdateVisibilityNodes
' hides those nodes again after each structural change.
Imports SOLBEFEN
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors

Public Class DialogParamBlocks
    ''' <summary>
    ''' Plan module whose RUP member supplies the dataset (PlanDS), the plan row and the journaling
    ''' helpers used throughout the dialog.
    ''' </summary>
    Private fModPlan As CPlanModule
    ''' <summary>
    ''' Journal of this dialog's edits, one record per change (ID, Date, Status, TableName, IDRow,
    ''' FieldName, NewValue among its columns). It is read by Cancel, DeleteBlocks,
    ''' UpdateVisibilityNodes and UpdateFaculBlock, and cleared when either button closes the
    ''' dialog.
    ''' </summary>
    Private TableChanges As DataTable
    'признак того, были ли восстановлены циклы ОСПО ОДО при редактировании
    Private bRecoverBlockOOP As Boolean
    ''' <summary>
    ''' Set by the recover menu items and exposed through the read-only IsRecover* properties, so
    ''' the caller can tell which standard block sets were rebuilt.
    ''' </summary>
    Private bRecoverBlockPP As Boolean
    Private bRecoverBlockNIPartAsp As Boolean
    Private bRecoverBlockBasePartAsp As Boolean

    Public Sub New(ByVal vModPlan As CPlanModule)
        InitializeComponent()
        ' SPO/NPO plans get the recover commands and "add in current" in place of the part-based
        ' buttons. asAspFGT2022 plans also lose the part-based buttons and get "add in current".
        tsmiRecoverOOP.Visible = vModPlan.RUP.EduSPO_NPO
        tsmiRecoverPP.Visible = vModPlan.RUP.EduSPO_NPO
        tsbAddNewPart.Visible = Not vModPlan.RUP.EduSPO_NPO AndAlso Not vModPlan.RUP.asAspFGT2022
        tsbtNewBlockWithParts.Visible = Not vModPlan.RUP.EduSPO_NPO AndAlso Not vModPlan.RUP.asAspFGT2022
        tsbtNewBlockWithBasePart.Visible = Not vModPlan.RUP.EduSPO_NPO AndAlso Not vModPlan.RUP.asAspFGT2022
        tsbtNewBlockWithVariatePart.Visible = Not vModPlan.RUP.EduSPO_NPO AndAlso Not vModPlan.RUP.asAspFGT2022
        tsmiAddInCurrent.Visible = vModPlan.RUP.EduSPO_NPO OrElse vModPlan.RUP.asAspFGT2022
        If vModPlan.RUP.EduSPO_NPO OrElse vModPlan.RUP.asAspFGT2022 Then
            tsbtNewBlockWithoutParts.Text = "обычный блок"
        End If
        ' The aspirant recover commands appear only when EduAsp is set and OST equals exactly
        ' 3.75.
        tsmiRecoverNIPartAsp.Visible = vModPlan.RUP.EduAsp AndAlso vModPlan.RUP.OST = 3.75
        tsmiRecoverBasePartAsp.Visible = vModPlan.RUP.EduAsp AndAlso vModPlan.RUP.OST = 3.75

        fModPlan = vModPlan
        TableChanges = New DataTable
        ' Clone copies only the schema of DTableChange, so the journal starts empty. The DataTable
        ' created on the previous line is discarded.
        TableChanges = fModPlan.RUP.DTableChange.Clone

        With RepositoryItemLookUpEdit4
            ' The block-type lookup leaves out the row whose Код is 5. Only object types flagged
            ' Составляющий are offered in the next lookup.
            .DataSource = New DataView(fModPlan.RUP.PlanDS.СправочникТипБлока, "([Код]<>" & 5 & ")", "", DataViewRowState.CurrentRows)
            .ValueMember = "Код"
            .DisplayMember = "Название"
        End With
        With RepositoryItemLookUpEdit5
            .DataSource = New DataView(fModPlan.RUP.PlanDS.СправочникТипОбъекта, "([Составляющий]=true)", "", DataViewRowState.CurrentRows)
            .ValueMember = "Код"
            .DisplayMember = "Название"
        End With

        ' The hierarchy comes from Код/КодРодителя, and siblings are ordered by Номер, so
        ' rewriting Номер (ChangeRow, ResetBlockNumIfNeed) reorders the tree.
        TreeList1.DataSource = fModPlan.RUP.PlanDS.ПланыЦиклы
        TreeList1.KeyFieldName = "Код"
        TreeList1.ParentFieldName = "КодРодителя"
        TreeList1.Columns("Номер").SortOrder = SortOrder.Ascending
        TreeList1.ExpandAll()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Additions are materialised first and recorded deletions second. SetIndexOfModAndDisc
        ' then runs over the final set of rows. Clearing the journal afterwards leaves nothing for
        ' a later replay.
        AddBlocks()
        DeleteBlocks()
        UpdateFaculBlock()
        fModPlan.SetIndexOfModAndDisc(1, False, False)
        TableChanges.Clear()
        fModPlan.RUP.needToUpdateCmpt_DistrCmpt = True
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' Makes root nodes and their direct children visible again, which undoes the hiding done
        ' by tsbDeleteBlock_Click.
        For Each tln As TreeListNode In TreeList1.Nodes
            tln.Visible = True
            For Each chtn As TreeListNode In tln.Nodes
                chtn.Visible = True
            Next
        Next
        ' Each journaled change is handed to SetOldValue in the reverse of the order it was
        ' recorded, newest first.
        For Each r As DataRow In TableChanges.Select(Nothing, "Date DESC")
            fModPlan.RUP.SetOldValue(TableChanges, r("ID"))
        Next
        TableChanges.Clear()
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens an edit on the underlying row before the value is written. While that edit is open,
    ''' the row indexer returns the proposed (new) value and DataRowVersion.Current still holds the
    ''' pre-edit value. CellValueChanged relies on this to journal old/new pairs, then closes the
    ''' edit with EndEdit or CancelEdit.
    ''' </summary>
    Private Sub TreeList1_CellValueChanging(ByVal sender As Object, _
                                            ByVal e As CellValueChangedEventArgs) _
                                            Handles TreeList1.CellValueChanging
        fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Find(e.Node("Код")).BeginEdit()
    End Sub

    Private Sub TreeList1_CellValueChanged(ByVal sender As Object, _
                                           ByVal e As CellValueChangedEventArgs) _
                                           Handles TreeList1.CellValueChanged
        Dim oRow As DataRow = fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Find(e.Node("Код"))
        Dim colOldValue As Object
        Dim colNewValue As Object

        ' A new index is pushed into the direct children whose index contains the old one. For
        ' example, renaming block "Б1" to "Б2" turns part "Б1.В" into "Б2.В" and journals each
        ' renamed child with its own old value. Grandchildren are not touched.
        If e.Column.FieldName = "Идентификатор" Then
            Dim rw As DataRow
            colOldValue = oRow("Идентификатор", DataRowVersion.Current)
            fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(oRow("Код")), UPVRecordStatus.Modified, "Идентификатор", colOldValue, oRow("Идентификатор"))
            For Each rw In fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & e.Node("Код"))
                colNewValue = rw("Идентификатор")
                If InStr(colNewValue.ToString, colOldValue) > 0 Then
                    ' String.Replace substitutes every occurrence of the old index in the child's
                    ' identifier, not just the leading one.
                    rw("Идентификатор") = colNewValue.ToString.Replace(colOldValue, e.Node("Идентификатор"))
                    fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rw("Код")), UPVRecordStatus.Modified, "Идентификатор", colNewValue, rw("Идентификатор"))
                End If
            Next
        End If

        If e.Column.FieldName = "Цикл" Then fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(oRow("Код")), UPVRecordStatus.Modified, "Цикл", oRow("Цикл", DataRowVersion.Current), oRow("Цикл"))

        ' A block's object type is forced onto every direct child, whatever the child had before.
        ' Each child change is journaled with that child's own previous value.
        If e.Column.FieldName = "ТипОбъекта" Then
            colOldValue = oRow("ТипОбъекта", DataRowVersion.Current)
            fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(oRow("Код")), UPVRecordStatus.Modified, "ТипОбъекта", colOldValue, oRow("ТипОбъекта"))
            For Each rw As DataRow In fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & e.Node("Код"))
                colOldValue = rw("ТипОбъекта", DataRowVersion.Current)
                rw("ТипОбъекта") = e.Node("ТипОбъекта")
                fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rw("Код")), UPVRecordStatus.Modified, "ТипОбъекта", colOldValue, rw("ТипОбъекта"))
            Next
        End If

        ' Unless the plan is EduDPO, an empty index is refused and CancelEdit restores the row's
        ' values from before the edit. Any other outcome commits the edit opened in
        ' CellValueChanging.
        If oRow("Идентификатор") = "" And Not fModPlan.RUP.EduDPO Then
            MsgBox("Индекс блока не может быть пустым.", MsgBoxStyle.Exclamation, "Внимание")
            oRow.CancelEdit()
        Else
            oRow.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' When the object type of a Modul row is edited, writes the lookup editor's current value
    ''' straight into every direct child row, without journaling it.
    ''' </summary>
    Private Sub RepositoryItemLookUpEdit5_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If TreeList1.FocusedColumn.FieldName = "ТипОбъекта" And nCurrent(("ТипБлока")) = TypeBlock.Modul Then
            For Each r As DataRow In fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & nCurrent("Код"))
                r("ТипОбъекта") = TryCast(sender, LookUpEdit).EditValue
            Next
        End If
    End Sub

    Private Sub tsbtNewComplexBlock_Click(sender As Object, e As EventArgs) Handles tsbtNewComplexBlock.Click
        ' A complex block is created as a root with no parts. AddRows later gives it a single
        ' module.
        AddNewBlock(False, False, TypeBlock.Complex)
    End Sub

    Private Sub tsbtNewBlockWithParts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtNewBlockWithParts.Click
        ' The two flags choose the parts created under the new root block: base and variate, base
        ' only, variate only, or none.
        AddNewBlock(True, True)
    End Sub

    Private Sub tsbtNewBlockWithBasePart_Click(sender As Object, e As EventArgs) Handles tsbtNewBlockWithBasePart.Click
        AddNewBlock(True, False)
    End Sub

    Private Sub tsbtNewBlockWithVariatePart_Click(sender As Object, e As EventArgs) Handles tsbtNewBlockWithVariatePart.Click
        AddNewBlock(False, True)
    End Sub

    Private Sub tsbtNewBlockWithoutParts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtNewBlockWithoutParts.Click
        AddNewBlock(False, False)
    End Sub

    Private Sub tsmiAddInCurrent_Click(sender As Object, e As EventArgs) Handles tsmiAddInCurrent.Click
        ' Only SPO/NPO and asAspFGT2022 plans may nest blocks. This mirrors the visibility set in
        ' the constructor.
        If Not fModPlan.RUP.EduSPO_NPO AndAlso Not fModPlan.RUP.asAspFGT2022 Then Exit Sub
        ' Root blocks are level 1 (see GetLevel). With iMaxLevel = 1 a child may be added under a
        ' root but not under its child, giving 2 levels. With 2, three levels are allowed.
        Dim iMaxLevel As Integer = If(fModPlan.RUP.EduSPO3p OrElse fModPlan.RUP.EduSPO3pp, 2, 1) 'максимальный уровень вложенности блоков 
        Dim tln As TreeListNode = TreeList1.FocusedNode
        If tln Is Nothing Then Exit Sub
        Dim parentRow As dsSOLBEFEN.ПланыЦиклыRow = fModPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(tln("Код")))
        If parentRow Is Nothing Then
            MessageBox.Show("Выберите блок, в который хотите добавить дочерний блок", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Example with iMaxLevel = 1: the focused block sits one level below a root, GetLevel
        ' returns 2, 2 > 1, and the user is told at most 2 levels are supported.
        If GetLevel(parentRow) > iMaxLevel Then
            MessageBox.Show("В указанный блок нельзя добавить дочерний, максимально поддерживается " & (iMaxLevel + 1).ToString() & " уровня", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        AddNewBlock(False, False, TypeBlock.Modul, parentRow)
    End Sub
    ''' <summary>
    ''' Counts levels by walking КодРодителя up to a row whose parent is null. A root returns 1 and
    ''' each step up adds 1, so a child of a root returns 2.
    ''' </summary>
    Private Function GetLevel(parent As dsSOLBEFEN.ПланыЦиклыRow)
        Dim iLevel As Integer = 1
        If parent.IsКодРодителяNull Then
            Return iLevel
        Else
            iLevel += GetLevel(fModPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(parent.КодРодителя))
            Return iLevel
        End If
    End Function

    ''' <summary>
    ''' Creates a block row, optionally under parent, plus optional base and variate part rows. Each
    ''' new row is tagged "{Added}" in the tree and journaled as Added. The plan content for these
    ''' rows is created only on OK, by AddBlocks.
    ''' </summary>
    Private Sub AddNewBlock(ByVal basepart As Boolean, ByVal varpart As Boolean,
                            Optional ByVal type As Integer = TypeBlock.Modul, Optional parent As dsSOLBEFEN.ПланыЦиклыRow = Nothing)
        Dim rBlock As DataRow = fModPlan.RUP.PlanDS.ПланыЦиклы.NewRow
        rBlock("КодРодителя") = If(parent Is Nothing, DBNull.Value, parent.Код)
        rBlock("КодПлана") = fModPlan.RUP.MyPlanRow("Код")
        Dim rPart As DataRow
        ' The number comes from the count of visible root blocks of the same type, even when the
        ' new block is nested under parent.
        Dim iBlockCount As Integer = GetBlockCount(type)
        ' Modul blocks always get symbol + (count + 1). For example, prefix "Б" with three visible
        ' roots gives "Б4". A complex block gets no number while none is counted ("К.М"); with one
        ' counted it becomes "К.М2".
        rBlock("Идентификатор") = GetBlockSymbol(type) & If((type <> TypeBlock.Complex) Or (iBlockCount <> 0), (iBlockCount + 1).ToString, "")

        rBlock("Цикл") = If(type = TypeBlock.Complex, "Комплексные модули", "Блок " & rBlock("Идентификатор"))

        rBlock("ТипБлока") = type
        ' Complex blocks hold modules. Under asAspFGT2022, a block whose parent has СтарыйКод 21
        ' is created with object type Kurs; every other block gets Zach.
        rBlock("ТипОбъекта") = If(type = TypeBlock.Complex, TypeObject.Modul,
             If(fModPlan.RUP.asAspFGT2022 AndAlso parent IsNot Nothing AndAlso Not parent.IsСтарыйКодNull() AndAlso CInt(parent.СтарыйКод) = 21,
                TypeObject.Kurs, TypeObject.Zach))
        rBlock("Факультативы") = False
        fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Add(rBlock)
        ' The node exists only after the row is in the bound table, so the tag must be set after
        ' Rows.Add.
        TreeList1.FindNodeByKeyID(rBlock("Код")).Tag = "{Added}"
        If parent IsNot Nothing Then
            ' Ancestors are tagged too, because AddBlocks starts from root nodes and descends only
            ' into tagged nodes. Without this a nested new block would never receive content.
            SetAdded(TreeList1.FindNodeByKeyID(parent.Код))
        End If
        fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rBlock("Код")), UPVRecordStatus.Added, , Nothing, Nothing)
        If basepart Then
            rPart = fModPlan.RUP.PlanDS.ПланыЦиклы.NewRow
            rPart("КодРодителя") = rBlock("Код")
            rPart("КодПлана") = rBlock("КодПлана")
            ' The base part suffix is ".О" when OST exceeds 3.5 and ".Б" otherwise. For example,
            ' block "Б2" under OST 3 gets base part "Б2.Б".
            rPart("Идентификатор") = rBlock("Идентификатор") & If(fModPlan.RUP.OST > 3.5, ".О", ".Б")
            ' Parts copy the block's object type and the Факультативы value (False) so they match
            ' what CellValueChanged and tsbIsFacult_Click would cascade.
            rPart("Цикл") = fModPlan.RUP.MyWS.PartByDefault(TypePart.Base, fModPlan.RUP.MyPlanRow)
            rPart("ТипБлока") = TypeBlock.PartBasic
            rPart("ТипОбъекта") = rBlock("ТипОбъекта")
            rPart("Факультативы") = rBlock("Факультативы")
            fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Add(rPart)
            TreeList1.FindNodeByKeyID(rPart("Код")).Tag = "{Added}"
            fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rPart("Код")), UPVRecordStatus.Added, , Nothing, Nothing)
        End If
        If varpart Then
            rPart = fModPlan.RUP.PlanDS.ПланыЦиклы.NewRow
            rPart("КодРодителя") = rBlock("Код")
            rPart("КодПлана") = rBlock("КодПлана")
            rPart("Идентификатор") = rBlock("Идентификатор") & ".В"
            rPart("Цикл") = fModPlan.RUP.MyWS.PartByDefault(TypePart.Variate, fModPlan.RUP.MyPlanRow)
            rPart("ТипБлока") = TypeBlock.PartOption
            rPart("ТипОбъекта") = rBlock("ТипОбъекта")
            rPart("Факультативы") = rBlock("Факультативы")
            fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Add(rPart)
            TreeList1.FindNodeByKeyID(rPart("Код")).Tag = "{Added}"
            fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rPart("Код")), UPVRecordStatus.Added, , Nothing, Nothing)
        End If
        ' Every node whose deletion is still pending is hidden again after the tree changed.
        UpdateVisibilityNodes()
    End Sub

    ''' <summary>
    ''' Deletion is deferred. The node is hidden (for a block, its direct children as well) and a
    ''' Deleted record is journaled. Rows are removed only by DeleteBlocks on OK. Cancel shows the
    ''' nodes again and replays the journal.
    ''' </summary>
    Private Sub tsbDeleteBlock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbDeleteBlock.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        If nCurrent(("ТипБлока")) = TypeBlock.Modul Then
            If MsgBox("Вы действительно хотите удалить блок " & nCurrent(("Идентификатор")) & " со всеми его частями и содержимым?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For Each rl As TreeListNode In nCurrent.Nodes
                    rl.Visible = False
                Next
                nCurrent.Visible = False
                fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(nCurrent(("Код"))), UPVRecordStatus.Deleted, "", Nothing, Nothing)
            End If
        Else
            If MsgBox("Вы действительно хотите удалить часть " & nCurrent(("Идентификатор")) & " со всем ее содержимым?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                nCurrent.Visible = False
                fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(nCurrent(("Код"))), UPVRecordStatus.Deleted, "", Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub tsbAddNewPart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbAddNewPart.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        ' The part submenu is enabled only on a Modul row, because parts may only hang under a
        ' block.
        If nCurrent(("ТипБлока")) <> TypeBlock.Modul Then
            tsmBasePart.Enabled = False
            tsmVariatePart.Enabled = False
        Else
            tsmBasePart.Enabled = True
            tsmVariatePart.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a base part under the focused node, numbering it alongside the base parts already
    ''' there.
    ''' </summary>
    Private Sub tsmBasePart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmBasePart.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        ' Counts the existing non-facultative base parts under the focused node. This count drives
        ' the numbering of both the old and the new part.
        Dim cBase As Integer = CInt(fModPlan.RUP.PlanDS.ПланыЦиклы.Compute("Count(Код)", "КодПлана=" & nCurrent(("КодПлана")) & " and КодРодителя=" & nCurrent(("Код")) & " and ТипБлока=" & TypeBlock.PartBasic & " and Факультативы=false"))
        ' When exactly one base part exists, it is renumbered first. "Б1.Б" becomes "Б1.Б.1" and a
        ' Номер change to 1 is journaled. The part added below becomes "Б1.Б.2". With two or more
        ' parts the existing ones keep their names.
        If cBase = 1 Then
            Dim blka() As dsSOLBEFEN.ПланыЦиклыRow = fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & nCurrent(("КодПлана")) & " and КодРодителя=" & nCurrent(("Код")) & " and ТипБлока=" & TypeBlock.PartBasic & " and Факультативы=false")
            Try
                If (InStr(blka(0).Идентификатор, ".Б") > 0) Or (InStr(blka(0).Идентификатор, ".О") > 0) Then
                    Dim ident As String = blka(0).Идентификатор
                    blka(0).Идентификатор = blka(0).Идентификатор & "." & cBase
                    fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(blka(0)("Код")), UPVRecordStatus.Modified, "Идентификатор", ident, blka(0)("Идентификатор"))
                End If
                fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(blka(0)("Код")), UPVRecordStatus.Modified, "Номер", blka(0)("Номер"), cBase)
            Catch ex As Exception
            End Try
        End If
        Dim rBasp As dsSOLBEFEN.ПланыЦиклыRow
        rBasp = fModPlan.RUP.PlanDS.ПланыЦиклы.NewRow
        rBasp.КодРодителя = nCurrent(("Код"))
        rBasp.КодПлана = nCurrent(("КодПлана"))
        ' "." & cBase + 1 adds before concatenating, because + binds tighter than &. With cBase =
        ' 2 this yields ".3". With cBase = 0 no numeric suffix is added.
        rBasp.Идентификатор = nCurrent("Идентификатор") & If(fModPlan.RUP.OST > 3.5, ".О", ".Б") & If(cBase > 0, "." & cBase + 1, "")
        rBasp.Цикл = fModPlan.RUP.MyWS.PartByDefault(TypePart.Base, fModPlan.RUP.MyPlanRow) & " блока " & nCurrent("Идентификатор")
        rBasp.ТипБлока = TypeBlock.PartBasic
        rBasp.ТипОбъекта = nCurrent("ТипОбъекта")
        rBasp.Факультативы = nCurrent("Факультативы")
        fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Add(rBasp)
        TreeList1.FindNodeByKeyID(rBasp("Код")).Tag = "{Added}"
        ' The focused block is tagged as well, because AddRows only descends into tagged children
        ' of a tagged node.
        TreeList1.FindNodeByKeyID(nCurrent("Код")).Tag = "{Added}"
        fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rBasp("Код")), UPVRecordStatus.Added, "", Nothing, Nothing)
        UpdateVisibilityNodes()
    End Sub

    ''' <summary>
    ''' Same scheme as tsmBasePart_Click for variate parts. A single "Б1.В" becomes "Б1.В.1" and the
    ''' new part "Б1.В.2".
    ''' </summary>
    Private Sub tsmVariatePart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmVariatePart.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        Dim cBase As Integer = CInt(fModPlan.RUP.PlanDS.ПланыЦиклы.Compute("Count(Код)", "КодПлана=" & nCurrent(("КодПлана")) & " and КодРодителя=" & nCurrent(("Код")) & " and ТипБлока=" & TypeBlock.PartOption & " and Факультативы=false"))
        If cBase = 1 Then
            Dim blka() As dsSOLBEFEN.ПланыЦиклыRow = fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & nCurrent(("КодПлана")) & " and КодРодителя=" & nCurrent(("Код")) & " and ТипБлока=" & TypeBlock.PartOption & " and Факультативы=false")
            Try
                If InStr(blka(0).Идентификатор, ".В") > 0 Then
                    Dim ident As String = blka(0).Идентификатор
                    blka(0).Идентификатор = blka(0).Идентификатор & "." & cBase
                    fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(blka(0)("Код")), UPVRecordStatus.Modified, "Идентификатор", ident, blka(0)("Идентификатор"))
                End If
                fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(blka(0)("Код")), UPVRecordStatus.Modified, "Номер", blka(0)("Номер"), cBase)
            Catch ex As Exception

            End Try
        End If
        Dim rVarp As DataRow = fModPlan.RUP.PlanDS.ПланыЦиклы.NewRow
        rVarp("КодРодителя") = nCurrent(("Код"))
        rVarp("КодПлана") = nCurrent(("КодПлана"))
        rVarp("Идентификатор") = nCurrent("Идентификатор") & ".В" & If(cBase > 0, "." & cBase + 1, "")
        rVarp("Цикл") = fModPlan.RUP.MyWS.PartByDefault(TypePart.Variate, fModPlan.RUP.MyPlanRow) & " блока " & nCurrent("Идентификатор")
        rVarp("ТипБлока") = TypeBlock.PartOption
        rVarp("ТипОбъекта") = nCurrent("ТипОбъекта")
        rVarp("Факультативы") = nCurrent("Факультативы")
        fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Add(rVarp)
        TreeList1.FindNodeByKeyID(rVarp("Код")).Tag = "{Added}"
        TreeList1.FindNodeByKeyID(nCurrent("Код")).Tag = "{Added}"
        fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(rVarp("Код")), UPVRecordStatus.Added, "", Nothing, Nothing)
        UpdateVisibilityNodes()
    End Sub

    ''' <summary>
    ''' Block rows are shaded green and their read-only type column silver. Part rows grey out both
    ''' type columns, matching what TreeList1_ShowingEditor refuses to edit.
    ''' </summary>
    Private Sub TreeList1_NodeCellStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeList1.NodeCellStyle
        If e.Node IsNot Nothing AndAlso Not IsDBNull(e.Node("Код")) Then
            If e.Node(("ТипБлока")) = TypeBlock.Modul Then
                If (e.Column.FieldName = "ТипБлока") Then
                    e.Appearance.BackColor = Color.Silver
                Else
                    e.Appearance.BackColor = Color.PaleGreen
                End If
            Else
                If (e.Column.FieldName = "ТипБлока") Or (e.Column.FieldName = "ТипОбъекта") Then
                    e.Appearance.BackColor = Color.LightGray
                End If
            End If

        End If
    End Sub

    Private Sub TreeList1_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TreeList1.ShowingEditor
        Dim sd As TreeList = TryCast(sender, TreeList)
        ' Block type is never editable. Object type can be edited only on Modul rows, from which
        ' CellValueChanged cascades it to the parts.
        If (sd.FocusedColumn.FieldName = "ТипБлока") Or (sd.FocusedColumn.FieldName = "ТипОбъекта" And sd.FocusedNode(("ТипБлока")) <> TypeBlock.Modul) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Complex blocks always use "К.М". Otherwise the prefix is "Б", except under OST = 3, where it
    ''' depends on EduForm: 2 gives "Б", 3 gives "М", 1 gives "С", anything else "Блок".
    ''' </summary>
    Private ReadOnly Property GetBlockSymbol(Optional ByVal type As Integer = TypeBlock.Modul) As String
        Get
            If type = TypeBlock.Complex Then Return "К.М"
            Dim ss = "Б"
            If fModPlan.RUP.OST = 3 Then
                Select Case fModPlan.RUP.EduForm
                    Case 2 : ss = "Б"
                    Case 3 : ss = "М"
                    Case 1 : ss = "С"
                    Case Else : ss = "Блок"
                End Select
            End If
            Return ss
        End Get
    End Property


    ''' <summary>
    ''' Counts root rows (КодРодителя null or 0) of the given type that are not facultative and
    ''' whose tree node is visible, so blocks with a pending deletion are skipped. A missing node
    ''' makes ?.Visible Nothing, which If treats as False.
    ''' </summary>
    Private ReadOnly Property GetBlockCount(Optional ByVal type As Integer = TypeBlock.Modul) As Integer
        Get
            Dim i As Integer = 0
            For Each r As dsSOLBEFEN.ПланыЦиклыRow In fModPlan.RUP.PlanDS.ПланыЦиклы.Select("IsNull(КодРодителя,0)=0 and Факультативы=false AND ТипБлока = " & type)
                If TreeList1.FindNodeByKeyID(r.Код)?.Visible Then
                    i += 1
                End If
            Next
            Return i
        End Get
    End Property

    ''' <summary>
    ''' Tags the node and every ancestor up to the root, so the descent in AddBlocks/AddRows can
    ''' reach it.
    ''' </summary>
    Private Sub SetAdded(ByVal node As TreeListNode)
        If node Is Nothing Then Exit Sub
        node.Tag = "{Added}"
        SetAdded(node.ParentNode)
    End Sub

    ''' <summary>
    ''' Only root nodes are scanned here. AddRows handles the nested ones. Clearing each tag keeps a
    ''' node from being processed twice.
    ''' </summary>
    Private Sub AddBlocks()
        For Each t As TreeListNode In TreeList1.Nodes
            If t.Tag = "{Added}" Then
                AddRows(t)
                t.Tag = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' A tagged node with children only recurses into its tagged children and returns. Content is
    ''' therefore created only for leaf nodes: the parts of a block with parts, or the block itself
    ''' when it has none.
    ''' </summary>
    Private Sub AddRows(ByVal node As TreeListNode)
        Dim rBlock As dsSOLBEFEN.ПланыЦиклыRow = fModPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(node("Код"))
        If node.HasChildren Then
            For Each t As TreeListNode In node.Nodes
                If t.Tag = "{Added}" Then
                    AddRows(t)
                    t.Tag = ""
                End If
            Next
            Exit Sub
        End If
        ' The plan's КодООП is the default owner for the new content. Base parts below switch to
        ' КодАктивногоООП when that is set.
        Dim KodActivePlan As Integer = GetValueIsDBNull(fModPlan.RUP.MyPlanRow("КодООП"))
        If GetValueIsDBNull(rBlock.ТипБлока) <> TypeBlock.Modul Then
            ' When a part is materialised and its parent block has exactly one ПланыСтроки row,
            ' that row and its level rows are removed. The block itself is kept (isWithoutBlock =
            ' True).
            If rBlock.ПланыЦиклыRowParent?.GetПланыСтрокиRows.Length = 1 Then DeleteRows(rBlock.ПланыЦиклыRowParent, True)
            If GetValueIsDBNull(rBlock.ТипБлока) = TypeBlock.PartBasic AndAlso Not fModPlan.RUP.MyPlanRow.IsКодАктивногоООПNull Then KodActivePlan = fModPlan.RUP.MyPlanRow.КодАктивногоООП
        End If
        ' A complex block gets one module named "Модуль 1" instead of an object, and the method
        ' stops there.
        If GetValueIsDBNull(rBlock.ТипБлока) = TypeBlock.Complex Then
            fModPlan.AddNewModInTable(CInt(rBlock("Код")), 1, CInt(rBlock("Код")), CInt(rBlock("Код")), 1, 1, TypeBlock.Modul, KodActivePlan, "Модуль 1")
            Exit Sub
        End If
        Dim Kodtypework As Integer = 0
        ' The work kind is chosen only for Kurs blocks in asAspFGT2022 or EduDPO plans. It comes
        ' from the row's own СтарыйКод, then a parent with СтарыйКод 21, falling back to
        ' Theoretic. Everything else passes 0.
        If fModPlan.RUP.asAspFGT2022 OrElse fModPlan.RUP.EduDPO Then
            If rBlock("ТипОбъекта") = TypeObject.Kurs Then
                Dim rBlockParent As dsSOLBEFEN.ПланыЦиклыRow = Nothing
                If rBlock IsNot Nothing AndAlso Not rBlock.IsКодРодителяNull Then
                    rBlockParent = fModPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(rBlock.КодРодителя)
                End If
                If rBlock("СтарыйКод") = CNs.Civil Then
                    Kodtypework = CNs.Civil
                ElseIf rBlock("СтарыйКод") = CNs.EducationalPractic Then
                    Kodtypework = CNs.EducationalPractic
                ElseIf rBlockParent IsNot Nothing AndAlso Not rBlockParent.IsСтарыйКодNull() AndAlso CInt(rBlockParent.СтарыйКод) = 21 Then
                    Kodtypework = CNs.Civil
                Else
                    Kodtypework = CNs.Theoretic
                End If
            End If
        End If
        fModPlan.AddNewObject(0, CInt(rBlock("Код")), KodActivePlan, fModPlan.RUP.MyPlanRow.Код, CInt(rBlock("ТипОбъекта")), 1, 1, "", True, Kodtypework)
    End Sub

    Private Sub UpdateVisibilityNodes()
        ' Runs over every journaled Deleted record, oldest first. Records whose row has no node
        ' are skipped.
        For Each r As DataRow In TableChanges.Select("Status=" & UPVRecordStatus.Deleted, "Date ASC")
            Dim node = TreeList1.FindNodeByKeyID(r("IDRow"))
            If node IsNot Nothing Then
                node.Visible = False
            End If
        Next
    End Sub

    Private Sub DeleteBlocks()
        ' Carries out the journaled deletions in the order they were made, looking up each row in
        ' the table named by the record.
        For Each r As DataRow In TableChanges.Select("Status=" & UPVRecordStatus.Deleted, "Date ASC")
            Dim rBlock As dsSOLBEFEN.ПланыЦиклыRow = fModPlan.RUP.PlanDS.Tables(r("TableName")).FindByКод(r("IDRow"))
            DeleteRows(rBlock)
        Next
    End Sub

    ''' <summary>
    ''' Removes each live ПланыСтроки row of the block together with its level-1 row and all level
    ''' descendants. Rows already Deleted or Detached are skipped. Unless isWithoutBlock is set,
    ''' Modul and Complex blocks first recurse into their child blocks, then the block row itself is
    ''' deleted.
    ''' </summary>
    Private Sub DeleteRows(block_row As dsSOLBEFEN.ПланыЦиклыRow, Optional ByVal isWithoutBlock As Boolean = False)
        ' GetПланыСтрокиRows returns an array, so deleting rows inside the loop does not change
        ' the sequence being walked.
        For Each blr As dsSOLBEFEN.ПланыСтрокиRow In block_row.GetПланыСтрокиRows()
            If CType(blr, dsSOLBEFEN.ПланыСтрокиRow).RowState = DataRowState.Deleted Or CType(blr, dsSOLBEFEN.ПланыСтрокиRow).RowState = DataRowState.Detached Then Continue For
            Dim lr() As DataRow = fModPlan.RUP.myPlanDS.Tables("СтрокиПлана_Уровень1").Select("ID =" & blr("Код"))
            For Each r As DataRow In lr
                DeleteChildRows(r)
            Next
            blr.Delete()
        Next
        If Not isWithoutBlock Then
            If block_row.ТипБлока = TypeBlock.Modul Or block_row.ТипБлока = TypeBlock.Complex Then
                For Each tRow As dsSOLBEFEN.ПланыЦиклыRow In block_row.GetПланыЦиклыRows
                    DeleteRows(tRow)
                Next
            End If
            block_row.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Depth-first: for a row at LevelNum n, the table for level n + 1 returned by fModPlan's
    ''' indexer is searched for IDParent equal to the row's ID. Those children are deleted before
    ''' the row itself.
    ''' </summary>
    Private Sub DeleteChildRows(ByVal parentRow As System.Data.DataRow)
        For Each r As DataRow In fModPlan(parentRow("LevelNum") + 1).Select("IDParent =" & parentRow("ID"))
            DeleteChildRows(r)
        Next
        parentRow.Delete()
    End Sub


    Private Sub TreeList1_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles TreeList1.CustomDrawNodeCell
        Dim r As DataRow = fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Find(e.Node("Код"))
        ' A facultative row's index cell is filled pale green with a 3×3 crimson marker in its
        ' top-left corner. The text is drawn 5 px in from each side, and Handled stops the default
        ' painting.
        If e.Column.FieldName = "Идентификатор" And r("Факультативы") = True Then
            Dim r1 As Rectangle = e.Bounds
            r1.Inflate(-1, -1)
            e.Graphics.FillRectangle(Brushes.PaleGreen, r1)
            Dim r2 As Rectangle = e.Bounds
            r2.Inflate(-1, -1)
            r2.Width = 3
            r2.Height = 3
            e.Graphics.FillRectangle(Brushes.Crimson, r2)
            r1 = e.Bounds
            r1.Inflate(-5, 0)
            e.Appearance.DrawString(e.Cache, e.CellText, r1)
            e.Handled = True
        End If
    End Sub

    Private Sub tsbIsFacult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbIsFacult.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        ' The flag is toggled only on blocks and then copied to every direct child. A null value
        ' counts as False, so the first toggle sets True.
        If nCurrent(("ТипБлока")) <> TypeBlock.Modul Then
            MessageBox.Show("Свойство 'Факультативы' можно сменить только у блока. Перейдите в строку блока.", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim currRow As dsSOLBEFEN.ПланыЦиклыRow = CType(fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Find(nCurrent("Код")), dsSOLBEFEN.ПланыЦиклыRow)
        If currRow Is Nothing Then
            Exit Sub
        End If
        Dim oldValue As Boolean = False
        If Not currRow.IsNull("Факультативы") Then
            oldValue = currRow("Факультативы")
        End If
        currRow.Факультативы = Not oldValue
        fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(currRow("Код")), UPVRecordStatus.Modified, "Факультативы", oldValue, currRow("Факультативы"))
        ' Each child is journaled with its own previous value. UpdateFaculBlock replays these
        ' records on OK.
        For Each r As DataRow In fModPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & currRow("Код"))
            Dim childOldValue As Object = r("Факультативы")
            r!Факультативы = currRow("Факультативы")
            fModPlan.RUP.AddRowChanges(TableChanges, fModPlan.RUP.PlanDS.DataSetName, fModPlan.RUP.PlanDS.ПланыЦиклы.TableName, CInt(r("Код")), UPVRecordStatus.Modified, "Факультативы", childOldValue, r("Факультативы"))
        Next
    End Sub

    Private Sub tsbDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbDown.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        ' Hidden siblings (pending deletions) are skipped. At the last visible sibling the move is
        ' refused with a message.
        Dim nNext As TreeListNode = GetNextVisibleNode(nCurrent)
        If nNext Is Nothing Then
            MessageBox.Show("Перейдите в строку, которую можно опустить", "Не выполнено", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ChangeRow(nCurrent, nNext)
        UpdateVisibilityNodes()
    End Sub

    Private Sub tsbUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbUp.Click
        Dim nCurrent As TreeListNode = TreeList1.FocusedNode
        If nCurrent Is Nothing Then Exit Sub
        Dim nPrev As TreeListNode = GetPrevVisibleNode(nCurrent)
        If nPrev Is Nothing Then
            MessageBox.Show("Перейдите в строку, которую можно поднять", "Не выполнено", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ChangeRow(nCurrent, nPrev)
        UpdateVisibilityNodes()
    End Sub

    ''' <summary>
    ''' Follows PrevNode among siblings until it reaches a visible node or runs out, in which case
    ''' it returns Nothing.
    ''' </summary>
    Private Function GetPrevVisibleNode(cur As TreeListNode) As TreeListNode
        If cur Is Nothing Then Return Nothing
        Dim res As TreeListNode = cur.PrevNode
        If res IsNot Nothing AndAlso Not res.Visible Then
            res = GetPrevVisibleNode(res)
        End If
        Return res
    End Function

    Private Function GetNextVisibleNode(cur As TreeListNode) As TreeListNode
        If cur Is Nothing Then Return Nothing
        Dim res As TreeListNode = cur.NextNode
        If res IsNot Nothing AndAlso Not res.Visible Then
            res = GetNextVisibleNode(res)
        End If
        Return res
    End Function

    ''' <summary>
    ''' Swaps Номер between two siblings and renumbers each one's children from the other's number.
    ''' For example, block 2 with parts moved past block 3: it becomes 3 with parts 4 and 5, and the
    ''' other becomes 2 with parts 3 and 4. These changes are not journaled in TableChanges.
    ''' </summary>
    Private Sub ChangeRow(ByVal ftln As TreeListNode, ByVal ttln As TreeListNode)
        TreeList1.BeginUnboundLoad()
        Dim fs As Integer = 0
        Dim ts As Integer = 0
        Dim fr As DataRow = TreeList1.GetDataRecordByNode(ftln).Row
        Dim tr As DataRow = TreeList1.GetDataRecordByNode(ttln).Row
        fs = GetValueIsDBNull(fr("Номер"))
        ts = GetValueIsDBNull(tr("Номер"))
        ChangeChildRow(ftln, ts)
        ChangeChildRow(ttln, fs)
        fr("Номер") = ts
        tr("Номер") = fs
        TreeList1.EndUnboundLoad()
    End Sub

    ''' <summary>
    ''' Numbers the direct children consecutively from pnum + 1 in their current node order.
    ''' </summary>
    Private Sub ChangeChildRow(ByVal tn As TreeListNode, ByVal pnum As Integer)
        If tn.HasChildren Then
            Dim i As Integer = 0
            For Each ctn As TreeListNode In tn.Nodes
                i += 1
                Dim row As DataRow = TreeList1.GetDataRecordByNode(ctn).Row
                row("Номер") = pnum + i
            Next
        End If
    End Sub


    Private Sub tsbResetSort_Click(sender As Object, e As EventArgs) Handles tsbResetSort.Click
        ' Ordering is rebuilt by RUP.ResetBlockNumIfNeed. Pending deletions are then hidden again,
        ' since the tree may have been redrawn.
        If MessageBox.Show("Действительно хотите установить сортировку блоков по умолчанию?", "Запрос подтверждения", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            fModPlan.RUP.ResetBlockNumIfNeed(True)
            UpdateVisibilityNodes()
        End If
    End Sub

    'признак того, были ли восстановлены циклы ОСПО ОДО при редактировании УП
    Public ReadOnly Property IsRecoverBlockOOP As Boolean
        Get
            Return bRecoverBlockOOP
        End Get
    End Property
    'признак того, были ли восстановлены циклы ОСПО ПП при редактировании УП
    Public ReadOnly Property IsRecoverBlockPP As Boolean
        Get
            Return bRecoverBlockPP
        End Get
    End Property
    'признак того, были ли восстановлены циклы ОП научного компонента  при редактировании УП асп
    Public ReadOnly Property IsRecoverBlockNIPartAsp As Boolean
        Get
            Return bRecoverBlockNIPartAsp
        End Get
    End Property
    'признак того, были ли восстановлены базового блока ОП при редактировании УП асп ФГТ2022
    Public ReadOnly Property IsRecoverBlockBasePartAsp As Boolean
        Get
            Return bRecoverBlockBasePartAsp
        End Get
    End Property


    ''' <summary>
    ''' Snapshots every current node, lets FillBlocksSPO_OOP add the standard rows, and tags each
    ''' node not in the snapshot with its ancestors. AddBlocks then gives them content on OK. The
    ''' same pattern is used by the three other recover handlers.
    ''' </summary>
    Private Sub tsmiRecoverOOP_Click(sender As Object, e As EventArgs) Handles tsmiRecoverOOP.Click
        'запоминаем существующие циклы
        Dim existNodes As New List(Of TreeListNode)
        GetExistNodes(existNodes, TreeList1.Nodes)
        'восстанавливаем циклы ОСПО ОДО при редактировании
        fModPlan.RUP.MyWS.FillBlocksSPO_OOP(fModPlan.RUP.MyPlanRow, False)
        bRecoverBlockOOP = True
        'ищем добавленные циклы
        SetAddedNodes(existNodes, TreeList1.Nodes)
    End Sub

    Private Sub tsmiRecoverPP_Click(sender As Object, e As EventArgs) Handles tsmiRecoverPP.Click
        'запоминаем существующие циклы
        Dim existNodes As New List(Of TreeListNode)
        GetExistNodes(existNodes, TreeList1.Nodes)
        'восстанавливаем циклы ОСПО ПП при редактировании
        fModPlan.RUP.MyWS.FillBlocksSPO_PP(fModPlan.RUP.MyPlanRow)
        bRecoverBlockPP = True
        'ищем добавленные циклы
        SetAddedNodes(existNodes, TreeList1.Nodes)
    End Sub

    'рекурсивное получение узлов циклов
    Private Sub GetExistNodes(ByRef lst As List(Of TreeListNode), nodes As TreeListNodes)
        If lst Is Nothing Then
            lst = New List(Of TreeListNode)
        End If
        For Each tln As TreeListNode In nodes
            lst.Add(tln) 'запоминаем существующий цикл
            'переходим к дочернему узлу
            If tln.Nodes.Count > 0 Then
                GetExistNodes(lst, tln.Nodes)
            End If
        Next
    End Sub

    'рекурсив поиск узлов циклов, которых раньше не было (были добавлены)
    Private Sub SetAddedNodes(ByRef lst As List(Of TreeListNode), nodes As TreeListNodes)
        If lst Is Nothing Then Return
        For Each tln As TreeListNode In nodes
            If Not lst.Contains(tln) Then
                SetAdded(tln)
            End If
            'переходим к дочернему узлу
            If tln.Nodes.Count > 0 Then
                SetAddedNodes(lst, tln.Nodes)
            End If
        Next
    End Sub

    Private Sub tsmiRecoverNIPartAsp_Click(sender As Object, e As EventArgs) Handles tsmiRecoverNIPartAsp.Click
        'запоминаем существующие циклы
        Dim existNodes As New List(Of TreeListNode)
        GetExistNodes(existNodes, TreeList1.Nodes)
        'восстанавливаем блоки НИ компонента при редактировании УП аспиранта
        fModPlan.RUP.MyWS.FillBlocksNIPartAsp(fModPlan.RUP.MyPlanRow)
        bRecoverBlockNIPartAsp = True
        'ищем добавленные циклы
        SetAddedNodes(existNodes, TreeList1.Nodes)
    End Sub

    Private Sub tsmiRecoverBasePartAsp_Click(sender As Object, e As EventArgs) Handles tsmiRecoverBasePartAsp.Click
        'запоминаем существующие циклы
        Dim existNodes As New List(Of TreeListNode)
        GetExistNodes(existNodes, TreeList1.Nodes)
        'восстанавливаем блоки образовательного компонента при редактировании УП аспиранта
        fModPlan.RUP.MyWS.FillBlocksBasePartAsp(fModPlan.RUP.MyPlanRow, False)
        bRecoverBlockBasePartAsp = True
        'ищем добавленные циклы
        SetAddedNodes(existNodes, TreeList1.Nodes)
    End Sub

    ''' <summary>
    ''' Each journaled Факультативы change is passed to ChangeRowFaculInBlock with its row and new
    ''' value. Repeated toggles of one row produce one call per record.
    ''' </summary>
    Private Sub UpdateFaculBlock()
        For Each r As DataRow In TableChanges.Select("TableName='" & fModPlan.RUP.PlanDS.ПланыЦиклы.TableName & "' and Status=" & UPVRecordStatus.Modified & " and FieldName='" & "Факультативы" & "'")
            fModPlan.ChangeRowFaculInBlock(r("IDRow"), r("NewValue"))
        Next
    End Sub

   
End Class
