' Runs a dialog that adds one or more new modules to the plan held by the passed CGD_RUP object,
' either as ordinary modules, as elective blocks with a choice module, or as choice modules inside
' an existing elective block. The constructor and the check-box handler fill the block lookup
' through SetDataSourceBlocks, and choosing a block lets LookUpEditBlock_EditValueChanged enable
' the radio buttons that fit that block's type. OK_Button_Click reads those controls and calls
' RUP.ModulPlan to add the rows, then renumbers them. All of this happens between BeginDataUpdate
' and EndDataUpdate on the module grid. The caller then reads IDModule, HasError and
' isChangeVisiblePart.
Imports SOLBEFEN
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Public Class DialogNewModul

    ''' <summary>
    ''' Supplies both the plan (through the RUP property) and the module grid whose updates and
    ''' IDPart column this dialog controls.
    ''' </summary>
    Private DesignRUP As CGD_RUP
    ''' <summary>
    ''' Stays 0 until OK succeeds. It then holds ModulPlan.ID_Module after the last addition.
    ''' </summary>
    Private IDNewModule As Long
    Dim iTypeObj As Integer = 0, FlagErr As Boolean = False
    ''' <summary>
    ''' Set by OK only when that click is what made the IDPart column visible, so the caller can
    ''' tell the dialog changed the grid layout.
    ''' </summary>
    Public isChangeVisiblePart As Boolean = False

    Public Sub New(ByRef DesignRUP As CGD_RUP, Optional Complex As Boolean = False, Optional iTypeObj As Boolean = False)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.DesignRUP = DesignRUP
        ' NameMod treats this exact placeholder text as an empty name.
        txtNameMod.Text = "Введите название модуля"

        ' For this kind of plan the check box is relabelled and the dialog always opens in complex
        ' mode.
        If DesignRUP.RUP.EduSPO_NPO Then chkNullBlockMod.Text = "Профессиональный модуль" : Complex = True
        ' The for-activities option is offered only for such plans with OST of 4 or more.
        chkForVD.Visible = (DesignRUP.RUP.EduSPO_NPO AndAlso DesignRUP.RUP.OST >= 4F)
        lblLine.Visible = (DesignRUP.RUP.EduSPO_NPO AndAlso DesignRUP.RUP.OST >= 4F)
        lblInfo.Visible = (DesignRUP.RUP.EduSPO_NPO AndAlso DesignRUP.RUP.OST >= 4F)

        If Complex Then
            chkNullBlockMod.Checked = True
        Else
            ' Called directly so the controls are set up for the non-complex state.
            chkNullBlockMod_CheckedChanged(Nothing, Nothing)
        End If
        ' The check-box handler may already have built the block list while this field was still
        ' 0, so the list is rebuilt after the field is set.
        Me.iTypeObj = iTypeObj
        SetDataSourceBlocks()

        LookUpEditElectBlock.Properties.DataSource = RUP.PlanDS.ПланыСтроки
        LookUpEditElectBlock.Properties.DisplayMember = "Дисциплина"
        LookUpEditElectBlock.Properties.ValueMember = "Код"

    End Sub

    ''' <summary>
    ''' Fills the block lookup for the current mode. Base-part blocks that have no child blocks are
    ''' gathered by code; for example, codes 5 and 7 give " OR Код IN (5, 7)". In non-complex mode
    ''' the filter becomes "(ТипБлока=2 OR ТипБлока=3 OR Код IN (5, 7))", plus the ТипОбъекта
    ''' condition when iTypeObj is non-zero. Complex mode ignores both and keeps only type 4 blocks.
    ''' </summary>
    Private Sub SetDataSourceBlocks()
        Dim CountLevel As Integer
        Dim sBlockSelect As String = ""
        For Each RowPlanBl As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & TypeBlock.Базовая_часть)
            Dim RowsBl() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & RowPlanBl.Код)
            If RowsBl.Length = 0 Then ' блок не имеет дочерних блоков 
                ' проверяем принадлежность базовым ОП
                sBlockSelect &= If(sBlockSelect <> "", ", ", "") & RowPlanBl.Код
            End If
        Next
        If sBlockSelect <> "" Then sBlockSelect = " OR Код IN (" & sBlockSelect & ")"
        Dim DV As New DataView(RUP.PlanDS.ПланыЦиклы, "КодПлана=" & RUP.MyPlanRow.Код & If(IsComplex, " AND ТипБлока=" & 4, " AND (ТипБлока=" & 2 & " OR ТипБлока=" & 3 & sBlockSelect & ")" & If(iTypeObj <> 0, " AND ТипОбъекта=" & iTypeObj, "")), "Идентификатор ASC", DataViewRowState.CurrentRows)
        LookUpEditBlock.Properties.DataSource = Nothing
        LookUpEditBlock.Properties.DataSource = DV
        LookUpEditBlock.Properties.DisplayMember = RUP.PlanDS.ПланыЦиклы.ЦиклColumn.ColumnName
        LookUpEditBlock.Properties.ValueMember = RUP.PlanDS.ПланыЦиклы.КодColumn.ColumnName
        ' The drop-down is sized to fit every row. With one row that row is preselected and the
        ' editor is locked. With zero rows the editor stays empty and disabled, which OK accepts
        ' because its check needs a non-empty list.
        CountLevel = CType(LookUpEditBlock.Properties.DataSource, DataView).Count
        LookUpEditBlock.Properties.DropDownRows = CountLevel
        LookUpEditBlock.Enabled = (CountLevel > 1)
        If CountLevel = 1 Then LookUpEditBlock.EditValue = DV(0).Row.Item("Код")
    End Sub

    Private ReadOnly Property RUP() As CRUP
        Get
            Return DesignRUP.RUP
        End Get
    End Property

    ReadOnly Property IDModule() As Long
        Get
            Return IDNewModule
        End Get
    End Property

    ReadOnly Property NameMod() As String
        Get
            Return If(txtNameMod.Text = "Введите название модуля", "", txtNameMod.Text)
        End Get
    End Property

#Region "Public Methods"

    ''' <summary>
    ''' Once a validation message has set this to True, nothing in the dialog resets it.
    ''' </summary>
    ReadOnly Property HasError() As Boolean
        Get
            Return FlagErr
        End Get
    End Property

    ReadOnly Property IsComplex() As Boolean
        Get
            Return chkNullBlockMod.Checked
        End Get
    End Property

#End Region


#Region "Actions on Dialog"
    Private Sub OK_Button_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Every exit from this method, including the two validation returns, must reach
        ' EndDataUpdate so the grid is not left suspended.
        DesignRUP.DPlanModule.MainGrid.BeginDataUpdate()
        IDNewModule = 0
        ' A missing block counts as an error only when there were blocks to choose from.
        If (IsDBNull(LookUpEditBlock.EditValue) Or LookUpEditBlock.EditValue Is Nothing) And CType(LookUpEditBlock.Properties.DataSource, DataView).Count > 0 Then
            FlagErr = True
            MsgBox("Не выбран блок, в котором будет создан новый модуль.", MsgBoxStyle.Exclamation, "Предупреждение")
            DesignRUP.DPlanModule.MainGrid.EndDataUpdate()
            Return
        End If
        Dim iKodBlock As Integer = 0, iKodModule As Integer = 0, iModuleSelect As Integer = 0, vid_podch As Integer = 2, vid_blok As Integer = 2
        Dim bComplex As Boolean = False
        If chkNullBlockMod.Checked Then
            ' In complex mode the codes come from GetOrCreateComplexBlock. If both are still 0
            ' afterwards, the selected block is used for both.
            RUP.ModulPlan.GetOrCreateComplexBlock(iKodBlock, iKodModule)
            If iKodModule = 0 AndAlso iKodBlock = 0 Then
                iKodModule = LookUpEditBlock.EditValue
                iKodBlock = LookUpEditBlock.EditValue
            End If
            bComplex = True
        Else
            iKodModule = CType(LookUpEditBlock.EditValue, Integer)
            ' The block code is the selected row's parent, or the row itself when it has no
            ' parent. For example, row 15 with parent 3 gives module 15 in block 3.
            iKodBlock = If(IsDBNull(RUP.PlanDS.ПланыЦиклы.Rows.Find(iKodModule).Item("КодРодителя")), iKodModule, RUP.PlanDS.ПланыЦиклы.Rows.Find(iKodModule).Item("КодРодителя"))
            vid_blok = RUP.PlanDS.ПланыЦиклы.Rows.Find(iKodModule).Item("ТипОбъекта")
        End If
        Dim Count As Integer = Convert.ToInt32(Me.numCount.Value)
        ' Base and variate modules, and complex modules not placed in an elective block, are all
        ' added directly under the chosen block.
        If rbBaseMod.Checked OrElse rbVariateMod.Checked OrElse (chkNullBlockMod.Checked AndAlso Not rbElectModInBlock.Checked) Then
            If chkNullBlockMod.Checked AndAlso chkForVD.Checked Then
                ' добавляем профессиональные модули для всех видов деятельности
                RUP.ModulPlan.AddModulesForVD(iKodBlock, iKodModule)
            Else
                For i As Integer = 1 To Count
                    RUP.ModulPlan.AddNewModInTable(iKodModule, TypeLevelPlanStr.Блок, iKodBlock, iKodModule, 1, vid_podch, vid_blok, CInt(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))), NameMod)
                Next
            End If
            ' Shows the IDPart column after complex modules are added, but only when it is hidden
            ' and the plan is not of the kind handled at construction.
            If chkNullBlockMod.Checked And (Not DesignRUP.DPlanModule.MainGrid.Columns.Item("IDPart").Visible) And (Not DesignRUP.RUP.EduSPO_NPO) Then
                With DesignRUP.DPlanModule
                    If Not .ColumnsColl("IDPart").IsVisible Then isChangeVisiblePart = True
                    .ColumnsColl("IDPart").IsVisible = True
                    .ChangeVisibleColumnsInGrid("IDPart", True)
                End With
            End If
        ElseIf rbElectMod.Checked Then
            ' Each pass first adds an elective block, then adds a choice module under it, using
            ' ID_Module from that new block as the parent. A count of 2 therefore gives two blocks
            ' with one module each.
            For i As Integer = 1 To Count
                ' добавляем элективный блок 
                RUP.ModulPlan.AddNewModInTable(iKodModule, TypeLevelPlanStr.Блок, iKodBlock, iKodModule, TypeBlock.Элективный_модуль, 2, vid_blok, CInt(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))), "")
                iModuleSelect = RUP.ModulPlan.ID_Module
                ' добавляем модуль по выбору 
                RUP.ModulPlan.AddNewModInTable(iModuleSelect, TypeLevelPlanStr.Модуль_по_выбору, iKodBlock, iKodModule, TypeBlock.Вариативная_часть, TypePodch.По_выбору, vid_blok, CInt(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))), NameMod)
            Next
        ElseIf rbElectModInBlock.Checked Then
            If IsDBNull(LookUpEditElectBlock.EditValue) Or LookUpEditElectBlock.EditValue Is Nothing Then
                FlagErr = True
                MsgBox("Не указан элективный блок, в котором будет создан " & If(bComplex, "комплексный ", "") & "модуль по выбору.", MsgBoxStyle.Exclamation, "Предупреждение")
                DesignRUP.DPlanModule.MainGrid.EndDataUpdate()
                Return
            End If
            ' The parent code and nesting level are read from the selected item. New modules go
            ' one level below that item.
            iModuleSelect = CInt(GetValueIsDBNull(LookUpEditElectBlock.Properties.GetDataSourceValue("Код", LookUpEditElectBlock.ItemIndex)))
            Dim lastBlockLevel As Integer = CInt(GetValueIsDBNull(LookUpEditElectBlock.Properties.GetDataSourceValue("УровеньВложения", LookUpEditElectBlock.ItemIndex)))
            ' Looks for existing non-empty practical children of the elective block at the target
            ' level.
            Dim dr() As DataRow = RUP.ModulPlan.Table(lastBlockLevel + 1).Select("IDParent" & "=" & iModuleSelect & " and VidObject=" & TypePodch.Практическое & " and IsNotEmpty=true")

            ' Only the first module added to an elective block with no such child gets
            ' TypePodch.По_выбору. Every other module gets the next value. For example, an empty
            ' block with a count of 3 gives one По_выбору and two По_выбору+1.
            For i As Integer = 1 To Count
                ' добавляем модуль по выбору 
                RUP.ModulPlan.AddNewModInTable(iModuleSelect, lastBlockLevel + 1, iKodBlock, iKodModule, TypeBlock.Элективный_модуль, If(dr.Length = 0 And i = 1, TypePodch.По_выбору, TypePodch.По_выбору + 1), vid_blok, CInt(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))), NameMod)
            Next
        End If
        ' After a loop this holds the ID of the last module added.
        IDNewModule = RUP.ModulPlan.ID_Module
        ' Modules added directly under a block renumber that block's objects. Elective paths
        ' renumber the children of the elective row. Overall numbering is refreshed afterwards in
        ' both cases.
        If iModuleSelect = 0 Then
            RUP.ModulPlan.UpdateNumberBlockObject(iKodModule)
        Else
            RUP.ModulPlan.UpdateNumberChildObject(RUP.PlanDS.ПланыСтроки.FindByКод(iModuleSelect))
        End If
        RUP.ModulPlan.UpdatePNumberObject()

        DesignRUP.DPlanModule.MainGrid.EndDataUpdate()

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the elective-block list so it holds practical rows of the chosen block, then sets
    ''' the radio buttons by block type. If the value does not resolve to a block row, for example
    ''' when it is reset to DBNull, nothing else changes.
    ''' </summary>
    Private Sub LookUpEditBlock_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LookUpEditBlock.EditValueChanged
        Dim sFilter As String = "", aRowsPlan() As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Select(), dsSOLBEFEN.ПланыСтрокиRow())
        Dim TablePlan As DataTable = RUP.PlanDS.ПланыСтроки
        Dim DV As New DataView(TablePlan)
        sFilter = "ТипОбъекта=" & TypePodch.Практическое
        Dim CurrRowBlock As dsSOLBEFEN.ПланыЦиклыRow
        Try
            CurrRowBlock = CType(RUP.PlanDS.ПланыЦиклы.Rows.Find(LookUpEditBlock.EditValue), dsSOLBEFEN.ПланыЦиклыRow)
        Catch ex As Exception
            CurrRowBlock = Nothing
        End Try
        If Not CurrRowBlock Is Nothing Then
            sFilter += " and КодБлока=" & CurrRowBlock.Item("Код")
            Try
                DV.RowFilter = sFilter
            Catch ex As Exception
            End Try
            LookUpEditElectBlock.Properties.DataSource = DV

            Try
                ' Type 3 defaults to variate. Type 4 allows only placement in an elective block,
                ' and only if that block has rows. Any other type defaults to base, and its
                ' elective options follow the plan's ElectDiscInBasePart flag.
                Select Case GetValueIsDBNull(CurrRowBlock.Item("ТипБлока"))
                    Case 3
                        rbVariateMod.Checked = True
                        rbVariateMod.Enabled = True
                        rbElectMod.Enabled = True
                        rbElectModInBlock.Enabled = (DV.Count > 0)
                        rbBaseMod.Enabled = False
                    Case 4
                        rbBaseMod.Enabled = False
                        rbVariateMod.Enabled = False
                        rbElectMod.Enabled = False
                        rbElectModInBlock.Enabled = (DV.Count > 0)
                    Case Else
                        rbBaseMod.Checked = True
                        rbBaseMod.Enabled = True
                        rbVariateMod.Enabled = False
                        rbElectMod.Enabled = False
                        rbElectMod.Enabled = CBool(GetValueIsDBNull(RUP.PlanParamRow.Item("ElectDiscInBasePart")))
                        rbElectModInBlock.Enabled = CBool(GetValueIsDBNull(RUP.PlanParamRow.Item("ElectDiscInBasePart")))
                        LookUpEditElectBlock.Enabled = CBool(GetValueIsDBNull(RUP.PlanParamRow.Item("ElectDiscInBasePart")))
                End Select
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the dialog when complex mode is switched. The block choice and the radio buttons
    ''' are cleared. Placement in an elective block is offered only in complex mode, when the plan
    ''' has type 4 blocks that contain practical rows.
    ''' </summary>
    Private Sub chkNullBlockMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNullBlockMod.CheckedChanged
        GroupBox2.Enabled = Not chkNullBlockMod.Checked
        LookUpEditBlock.EditValue = DBNull.Value
        rbBaseMod.Enabled = False
        rbVariateMod.Enabled = False
        rbElectMod.Enabled = False
        ' ------------- проверяем наличие элективного блока в базовой части
        Dim aRowsPlanBl() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Item("Код") & " and ТипБлока=" & 4)
        If aRowsPlanBl.Length = 0 OrElse Not chkNullBlockMod.Checked Then
            rbElectModInBlock.Enabled = False
            LookUpEditElectBlock.Enabled = False
            rbElectModInBlock.Checked = False
            LookUpEditElectBlock.EditValue = DBNull.Value
        Else
            Dim sFilter As String = ""
            Dim TablePlan As DataTable = RUP.PlanDS.ПланыСтроки
            Dim DV As New DataView(TablePlan)
            sFilter = "ТипОбъекта=" & TypePodch.Практическое
            Dim sBlockSelect As String = ""
            For Each PBlRow As dsSOLBEFEN.ПланыЦиклыRow In aRowsPlanBl
                ' Builds one condition per type 4 block. For example, blocks 10 and 12 give
                ' "КодБлока=10 or КодБлока=12".
                sBlockSelect &= If(sBlockSelect = "", "", " or ") & "КодБлока=" & PBlRow.Код
            Next
            If sBlockSelect <> "" Then sFilter &= " and (" & sBlockSelect & ")"
            Try
                DV.RowFilter = sFilter
            Catch ex As Exception
            End Try
            If chkNullBlockMod.Checked Then
                If DV.Count > 0 Then
                    ' Re-enables the group that complex mode just disabled, so that only the
                    ' elective-block option inside it can be chosen.
                    GroupBox2.Enabled = True
                    rbElectModInBlock.Enabled = True
                    LookUpEditElectBlock.Enabled = True
                    LookUpEditElectBlock.Properties.DataSource = DV
                End If
            End If
        End If
        ' ------------- 
        rbBaseMod.Checked = False
        rbVariateMod.Checked = False
        rbElectMod.Checked = False
        ' Must run after the check state changes, because SetDataSourceBlocks chooses its filter
        ' through IsComplex.
        SetDataSourceBlocks()
        chkForVD.Enabled = chkNullBlockMod.Checked
    End Sub

    Private Sub rbElectModInBlock_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbElectModInBlock.CheckedChanged
        LookUpEditElectBlock.Enabled = rbElectModInBlock.Checked
    End Sub

    Private Sub chkForVD_CheckedChanged(sender As Object, e As EventArgs) Handles chkForVD.CheckedChanged
        numCount.Enabled = Not chkForVD.Checked
    End Sub
#End Region


End Class
