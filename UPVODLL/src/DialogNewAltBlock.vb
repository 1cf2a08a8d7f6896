' Dialog that adds one or more elective blocks to the curriculum held in myRUP, under a parent the
' user chooses with one of six radio buttons. OK_Button_Click works out the parent code, nesting
' level and type codes for the chosen option, calls myRUP.ModulPlan.AddNewModInTable once per
' requested block, then renumbers with UpdatePNumberObject. The CheckedChanged handlers keep only
' the lookup that belongs to the checked option enabled. The caller must set myRUP before the form
' loads and DesRUP before OK is pressed in the complex-module case, and can read DialogResult and
' isChangeVisiblePart afterwards.
Imports DevExpress
Imports DevExpress.XtraEditors
Imports SOLBEFEN.Global

Public Class DialogNewAltBlock
    ''' <summary>
    ''' Plan model that supplies every table, row, setting and insert call used here; Load already
    ''' reads it, so it must be assigned before the dialog is shown.
    ''' </summary>
    Public myRUP As CRUP
    ''' <summary>
    ''' Used only in the complex-module branch, to reach the module grid and its column settings.
    ''' </summary>
    Public DesRUP As CGD_RUP
    ''' <summary>
    ''' Set to True only when the complex-module branch shows an IDPart column entry that was
    ''' hidden; nothing in this class reads it back.
    ''' </summary>
    Public isChangeVisiblePart As Boolean = False

    ''' <summary>
    ''' Check state of chkMultiSelectEdit as an integer, passed unchanged as the tenth argument of
    ''' every AddNewModInTable call.
    ''' </summary>
    Private iMultiSelect As Integer

    ''' <summary>
    ''' Handles exactly one option per click. Validation failures show a message and leave the
    ''' dialog open. A missing module parent row closes it with Cancel. Otherwise it closes with OK
    ''' after UpdatePNumberObject.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim idparent As Long = 0
        Dim lvlNUM As Integer = 0
        Dim ParentRowView As DataRow = Nothing
        ' Convert.ToInt32 rounds the decimal spin value. A count of 0 skips every creation loop,
        ' but the dialog still renumbers and returns OK.
        Dim countBlocksToCreate = Convert.ToInt32(numCountBlocks.Value)
        iMultiSelect = chkMultiSelectEdit.CheckState
        If rbAltBlockInVariateBlock.Checked Then
            Dim CodeParent As Long = 0
            Dim TypeObject As Integer = 2
            If LookUpEditBlock.EditValue Is Nothing Then
                MsgBox("Не указано в вариативной части какого блока нужно создать блок дисциплин/практик по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                Exit Sub
            Else
                Try
                    'Определям в базовой ли части блока создаем новый блок по выбору или в вариативной
                    CodeParent = myRUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlock.EditValue)("КодРодителя")
                    TypeObject = myRUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlock.EditValue)("ТипОбъекта")
                    For i = 1 To countBlocksToCreate
                        myRUP.ModulPlan.AddNewModInTable(LookUpEditBlock.EditValue, 1, CodeParent, LookUpEditBlock.EditValue, 5, 2, TypeObject, GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), "", iMultiSelect, 0)
                    Next
                Catch exp As Exception
                    MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Предупреждение")
                    Exit Sub
                End Try
            End If
        ElseIf rbAltBlockInBaseBlock.Checked Then
            Dim CodeParent As Long = 0
            Dim TypeObject As Integer = 2
            If LookUpEditBlockB.EditValue Is Nothing Then
                MsgBox("Не указано в базовой части какого блока нужно создать блок дисциплин/практик по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                Exit Sub
            Else
                Try
                    ' Unlike the variative branch, a top-level block whose parent code is 0
                    ' becomes its own parent. For example, block 15 with parent 0 gives CodeParent
                    ' 15, while block 15 with parent 9 gives CodeParent 9.
                    If GetValueIsDBNull(myRUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlockB.EditValue)("КодРодителя")) = 0 Then
                        CodeParent = LookUpEditBlockB.EditValue
                    Else
                        CodeParent = myRUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlockB.EditValue)("КодРодителя")
                    End If
                    TypeObject = myRUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlockB.EditValue)("ТипОбъекта")
                    For i = 1 To countBlocksToCreate
                        myRUP.ModulPlan.AddNewModInTable(LookUpEditBlockB.EditValue, 1, CodeParent, LookUpEditBlockB.EditValue, 5, 2, TypeObject, GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), "", iMultiSelect, 0)
                    Next
                Catch exp As Exception
                    MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Предупреждение")
                    Exit Sub
                End Try
            End If
        ElseIf rbBlockAltDiscInMod.Checked Then
            If LookUpEditModuls.EditValue Is Nothing Then
                ' The "/блок по выбору" suffix is added only when the plan's FlagDVBinDVB
                ' parameter is set, matching the radio label that Load gives this option.
                MsgBox("Не указан модуль" & If(GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagDVBinDVB")), "/блок по выбору", "") & ", в котором нужно создать блок дисциплин по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                Exit Sub
            End If
            idparent = LookUpEditModuls.EditValue
            ' The nesting level is read from the lookup's data source row at the selected index,
            ' not from the plan table.
            lvlNUM = LookUpEditModuls.Properties.GetDataSourceValue("УровеньВложения", LookUpEditModuls.ItemIndex)
            ' Only levels 1 to CountLevel−1 are accepted, so the new block at lvlNUM + 1 never
            ' goes past CountLevel. For example, with CountLevel 4 a level-4 parent is rejected
            ' and the dialog closes with Cancel.
            If (lvlNUM > 0) And (lvlNUM < myRUP.CountLevel) Then
                ParentRowView = myRUP.ModulPlan(lvlNUM).Rows.Find(idparent)
            End If

            If ParentRowView Is Nothing Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            Dim VidObject As Integer = 2
            Dim aRowParent = myRUP.ModulPlan(lvlNUM).Rows.Find(idparent)
            For i = 1 To countBlocksToCreate
                ' If the parent is a discipline and level lvlNUM + 1 already has a non-empty child
                ' with VidObject 2 under it, the new block gets VidObject 3 instead. VidObject is
                ' never reset inside the loop, so once it becomes 3 it stays 3 for the remaining
                ' blocks.
                If (Not aRowParent Is Nothing) AndAlso aRowParent("TypeObject") = TypeObject.Дисциплина AndAlso myRUP.ModulPlan(lvlNUM + 1).Select("IDParent=" & idparent _
                                                                                                                   & " and VidObject=" & 2 _
                                                                                                                   & " and IsNotEmpty=true").Length > 0 Then
                    VidObject = 3
                End If
                ' The new block inherits IDBlock and IDPart from the parent module row. The
                ' type-object argument is fixed at 2 here, while the practice and control branches
                ' below pass 3 and 4.
                myRUP.ModulPlan.AddNewModInTable(idparent, lvlNUM + 1, ParentRowView("IDBlock"), ParentRowView("IDPart"), 5, VidObject, 2, GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), "", iMultiSelect, 0)
            Next
        ElseIf rbBlockAltPrInMod.Checked Then
            If LookUpEditModulesPr.EditValue Is Nothing Then
                MsgBox("Не указан модуль, в котором нужно создать блок практик по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                Exit Sub
            End If
            idparent = LookUpEditModulesPr.EditValue
            lvlNUM = LookUpEditModulesPr.Properties.GetDataSourceValue("УровеньВложения", LookUpEditModulesPr.ItemIndex)
            If (lvlNUM > 0) And (lvlNUM < myRUP.CountLevel) Then
                ParentRowView = myRUP.ModulPlan(lvlNUM).Rows.Find(idparent)
            End If

            If ParentRowView Is Nothing Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            For i = 1 To countBlocksToCreate
                myRUP.ModulPlan.AddNewModInTable(idparent, lvlNUM + 1, ParentRowView("IDBlock"), ParentRowView("IDPart"), 5, 2, 3, GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), "", iMultiSelect, 0)
            Next
        ElseIf rbBlockAltCtrlInMod.Checked Then
            If LookUpEditModulesVar.EditValue Is Nothing Then
                MsgBox("Не указан модуль, в котором нужно создать блок форм контроля по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                Exit Sub
            End If
            idparent = LookUpEditModulesVar.EditValue
            lvlNUM = LookUpEditModulesVar.Properties.GetDataSourceValue("УровеньВложения", LookUpEditModulesVar.ItemIndex)
            If (lvlNUM > 0) And (lvlNUM < myRUP.CountLevel) Then
                ParentRowView = myRUP.ModulPlan(lvlNUM).Rows.Find(idparent)
            End If

            If ParentRowView Is Nothing Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            For i = 1 To countBlocksToCreate
                myRUP.ModulPlan.AddNewModInTable(idparent, lvlNUM + 1, ParentRowView("IDBlock"), ParentRowView("IDPart"), 5, 2, 4, GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), "", iMultiSelect, 0)
            Next
        Else
            'создаем блок комплексных модулей по выбору
            Dim oldRowM = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Item("Код") & " and ТипБлока=" & TypeBlock.К_М)
            Dim largestOldIdBlock As Integer
            Dim oldIdBlock As Integer
            If oldRowM.Length = 0 Then
                'создаем К.М
                Dim newRowBlockM = myRUP.AddNewBlock(0, myRUP.MyPlanRow.Item("Код"), GetValueIsDBNull(myRUP.MyPlanRow.Item("КодООП")), TypeBlock.К_М, 1, False, "К.М", "Комплексные модули", 11, False)
                largestOldIdBlock = newRowBlockM.Item("Код")
                oldIdBlock = newRowBlockM.Item("Код")
            ElseIf oldRowM.Length = 1 Then
                largestOldIdBlock = oldRowM(0).Item("Код")
                oldIdBlock = oldRowM(0).Item("Код")
            Else
                ' With several К_М rows the largest Код wins. For example, codes 12, 40 and 7 give
                ' 40 for both largestOldIdBlock and oldIdBlock.
                largestOldIdBlock = CInt(oldRowM(0).Item("Код"))
                For Each aRowM In oldRowM
                    If CInt(aRowM.Item("Код")) > largestOldIdBlock Then largestOldIdBlock = CInt(aRowM.Item("Код"))
                Next
                oldIdBlock = largestOldIdBlock
            End If

            For i = 1 To countBlocksToCreate
                ' The new complex-module block is placed at level 1 directly under the chosen К_М
                ' block.
                myRUP.ModulPlan.AddNewModInTable(largestOldIdBlock, 1, oldIdBlock, largestOldIdBlock, 5, 2, 1, CInt(GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП"))), "", iMultiSelect, 0)
            Next


            'Если была отключена видимость части для грида, то включаем видимость для части при создании блока комплексных модулей
            If (DesRUP.DPlanModule.MainGrid.Columns("IDPart").Visible = False) And (myRUP.EduSPO_NPO = False) Then
                With DesRUP.DPlanModule
                    If .ColumnsColl("IDPart").IsVisible = False Then
                        isChangeVisiblePart = True
                    End If
                    .ColumnsColl("IDPart").IsVisible = True
                    .ChangeVisibleColumnsInGrid("IDPart", True)
                End With
            End If
        End If

        ' Runs after every branch that reaches this point, and is skipped by every early Exit Sub
        ' above.
        myRUP.ModulPlan.UpdatePNumberObject()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without adding anything. Blocks added before this point are not removed here.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' When checked, this handler enables only LookUpEditModuls and disables the other four
    ''' lookups. The handlers below follow the same pattern for their own lookup.
    ''' </summary>
    Private Sub rbBlockAltDiscInMod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBlockAltDiscInMod.CheckedChanged
        LookUpEditModuls.Enabled = rbBlockAltDiscInMod.Checked
        LookUpEditBlock.Enabled = Not rbBlockAltDiscInMod.Checked
        LookUpEditBlockB.Enabled = Not rbBlockAltDiscInMod.Checked
        LookUpEditModulesPr.Enabled = Not rbBlockAltDiscInMod.Checked
        LookUpEditModulesVar.Enabled = Not rbBlockAltDiscInMod.Checked
    End Sub

    Private Sub rbAltBlockInVariateBlock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAltBlockInVariateBlock.CheckedChanged
        LookUpEditBlock.Enabled = rbAltBlockInVariateBlock.Checked
        LookUpEditBlockB.Enabled = Not rbAltBlockInVariateBlock.Checked
        LookUpEditModuls.Enabled = Not rbAltBlockInVariateBlock.Checked
        LookUpEditModulesPr.Enabled = Not rbAltBlockInVariateBlock.Checked
        LookUpEditModulesVar.Enabled = Not rbAltBlockInVariateBlock.Checked
    End Sub

    Private Sub rbAltBlockInBaseBlock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAltBlockInBaseBlock.CheckedChanged
        LookUpEditBlockB.Enabled = rbAltBlockInBaseBlock.Checked
        LookUpEditBlock.Enabled = Not rbAltBlockInBaseBlock.Checked
        LookUpEditModuls.Enabled = Not rbAltBlockInBaseBlock.Checked
        LookUpEditModulesPr.Enabled = Not rbAltBlockInBaseBlock.Checked
        LookUpEditModulesVar.Enabled = Not rbAltBlockInBaseBlock.Checked
    End Sub

    Private Sub rbBlockAltPrInMod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBlockAltPrInMod.CheckedChanged
        LookUpEditModulesPr.Enabled = rbBlockAltPrInMod.Checked
        LookUpEditBlock.Enabled = Not rbBlockAltPrInMod.Checked
        LookUpEditBlockB.Enabled = Not rbBlockAltPrInMod.Checked
        LookUpEditModuls.Enabled = Not rbBlockAltPrInMod.Checked
        LookUpEditModulesVar.Enabled = Not rbBlockAltPrInMod.Checked
    End Sub

    Private Sub rbBlockAltCtrlInMod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBlockAltCtrlInMod.CheckedChanged
        LookUpEditModulesVar.Enabled = rbBlockAltCtrlInMod.Checked
        LookUpEditBlock.Enabled = Not rbBlockAltCtrlInMod.Checked
        LookUpEditBlockB.Enabled = Not rbBlockAltCtrlInMod.Checked
        LookUpEditModuls.Enabled = Not rbBlockAltCtrlInMod.Checked
        LookUpEditModulesPr.Enabled = Not rbBlockAltCtrlInMod.Checked
    End Sub

    ''' <summary>
    ''' The complex-module option needs no lookup, so checking it disables all five.
    ''' </summary>
    Private Sub rbBlockAltComplexMod_CheckedChanged(sender As Object, e As EventArgs) Handles rbBlockAltComplexMod.CheckedChanged
        LookUpEditBlock.Enabled = Not rbBlockAltComplexMod.Checked
        LookUpEditBlockB.Enabled = Not rbBlockAltComplexMod.Checked
        LookUpEditModuls.Enabled = Not rbBlockAltComplexMod.Checked
        LookUpEditModulesPr.Enabled = Not rbBlockAltComplexMod.Checked
        LookUpEditModulesVar.Enabled = Not rbBlockAltComplexMod.Checked
    End Sub

    ''' <summary>
    ''' FlagDVBinDVB extends the module option's label with the choice-block wording.
    ''' </summary>
    Private Sub DialogNewAltBlock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagDVBinDVB")) Then
            rbBlockAltDiscInMod.Text = "Блок дисциплин по выбору в модуле/блоке по выбору"
        End If

        ' With TypeNameVB 1, every label is replaced with the elective wording. The module label
        ' adds its own FlagDVBinDVB suffix, so it overrides the text set just above.
        If myRUP.Settings.TypeNameVB = 1 Then
            Me.Text = "Создать новый блок элективных дисциплин/практик"
            rbAltBlockInVariateBlock.Text = "Блок элективных дисциплин/практик в вариативной части блока:"
            rbAltBlockInBaseBlock.Text = "Блок элективных дисциплин/практик в базовой части блока:"
            rbBlockAltDiscInMod.Text = "Блок элективных дисциплин в модуле" & If(GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagDVBinDVB")), "/блоке по выбору", "") & ":"
            rbBlockAltPrInMod.Text = "Блок элективных практик в модуле:"
            rbBlockAltCtrlInMod.Text = "Блок элективных форм контроля в модуле:"
            rbBlockAltComplexMod.Text = "Блок элективных комплексных модулей"
        End If
    End Sub
End Class
