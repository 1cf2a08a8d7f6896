<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogPlanSettings
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте её в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogPlanSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBoxDV = New System.Windows.Forms.GroupBox()
        Me.chkCollapseBlkInOtherTab = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbBlockIndex = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkDVBInDVB = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbBlockName = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkNoCmptInHeadDVB = New DevExpress.XtraEditors.CheckEdit()
        Me.chkElectDiscInBasePart = New DevExpress.XtraEditors.CheckEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkNotEqualVZ = New DevExpress.XtraEditors.CheckEdit()
        Me.chkNotEqualCtrl = New DevExpress.XtraEditors.CheckEdit()
        Me.chkNotEqualAny = New DevExpress.XtraEditors.CheckEdit()
        Me.rbtNotEqual = New System.Windows.Forms.RadioButton()
        Me.rbtEqual = New System.Windows.Forms.RadioButton()
        Me.GroupBoxNagr = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkNotIncludeFacult = New DevExpress.XtraEditors.CheckEdit()
        Me.chkNotIncludePhizk = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHinW54OldSPO = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxDiffPr = New System.Windows.Forms.GroupBox()
        Me.chkPractInPr = New DevExpress.XtraEditors.CheckEdit()
        Me.chkYPrWithTO = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowDatePract = New DevExpress.XtraEditors.CheckEdit()
        Me.chkImportKafFromPlan = New DevExpress.XtraEditors.CheckEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDiffPrInSes = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxGIA = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkOnlyGinGYP = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxReserve = New System.Windows.Forms.GroupBox()
        Me.chkNotIncludeDistH = New DevExpress.XtraEditors.CheckEdit()
        Me.rbtKontactHAndCtrlH = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDownDay = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rbtAudH = New System.Windows.Forms.RadioButton()
        Me.rbtKontactH = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbtOnlyAudHAndCtrlH = New System.Windows.Forms.RadioButton()
        Me.GroupBoxOST = New System.Windows.Forms.GroupBox()
        Me.rbtSUOS = New System.Windows.Forms.RadioButton()
        Me.rbtFGOS = New System.Windows.Forms.RadioButton()
        Me.chkCmptParentFromChild = New DevExpress.XtraEditors.CheckEdit()
        Me.TabControlPlanSetting = New System.Windows.Forms.TabControl()
        Me.tpDV = New System.Windows.Forms.TabPage()
        Me.tpPrAndGIA = New System.Windows.Forms.TabPage()
        Me.tpNagrHours = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkSPOPAttMode = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIsDifferentHinZET = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxKontR = New System.Windows.Forms.GroupBox()
        Me.chkKontRInSvod = New DevExpress.XtraEditors.CheckEdit()
        Me.chkKontRSumInSvod = New DevExpress.XtraEditors.CheckEdit()
        Me.tpOther = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkRedactEduType = New DevExpress.XtraEditors.CheckEdit()
        Me.grbNameStud = New System.Windows.Forms.GroupBox()
        Me.txtNameStud = New DevExpress.XtraEditors.TextEdit()
        Me.chkUseNotCalcInNagr = New DevExpress.XtraEditors.CheckEdit()
        Me.gbEduPartCaption = New System.Windows.Forms.GroupBox()
        Me.txtEduPartCaption = New DevExpress.XtraEditors.TextEdit()
        Me.chkMarkingCxcFK = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowHideProgramm = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxEduTypeAsp = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbEduTypeAsp = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GroupBoxPeriodName = New System.Windows.Forms.GroupBox()
        Me.txtPeriodAbbr = New DevExpress.XtraEditors.TextEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPeriodName = New DevExpress.XtraEditors.TextEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBoxIndex = New System.Windows.Forms.GroupBox()
        Me.rbtIndexRedact = New System.Windows.Forms.RadioButton()
        Me.rbtIndexWithoutZero = New System.Windows.Forms.RadioButton()
        Me.rbtIndexWithZero = New System.Windows.Forms.RadioButton()
        Me.chkNotAutoSortIndex = New DevExpress.XtraEditors.CheckEdit()
        Me.grFooterSettings = New System.Windows.Forms.GroupBox()
        Me.chkWithoutOP = New DevExpress.XtraEditors.CheckEdit()
        Me.chkWithoutPAtt = New DevExpress.XtraEditors.CheckEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxDV.SuspendLayout()
        CType(Me.chkCollapseBlkInOtherTab.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBlockIndex.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDVBInDVB.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBlockName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNoCmptInHeadDVB.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkElectDiscInBasePart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNotEqualVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNotEqualCtrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNotEqualAny.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxNagr.SuspendLayout()
        CType(Me.chkNotIncludeFacult.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNotIncludePhizk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHinW54OldSPO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDiffPr.SuspendLayout()
        CType(Me.chkPractInPr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkYPrWithTO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowDatePract.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkImportKafFromPlan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDiffPrInSes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxGIA.SuspendLayout()
        CType(Me.chkOnlyGinGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxReserve.SuspendLayout()
        CType(Me.chkNotIncludeDistH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOST.SuspendLayout()
        CType(Me.chkCmptParentFromChild.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPlanSetting.SuspendLayout()
        Me.tpDV.SuspendLayout()
        Me.tpPrAndGIA.SuspendLayout()
        Me.tpNagrHours.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.chkSPOPAttMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsDifferentHinZET.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxKontR.SuspendLayout()
        CType(Me.chkKontRInSvod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKontRSumInSvod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOther.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.chkRedactEduType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbNameStud.SuspendLayout()
        CType(Me.txtNameStud.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseNotCalcInNagr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbEduPartCaption.SuspendLayout()
        CType(Me.txtEduPartCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMarkingCxcFK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowHideProgramm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxEduTypeAsp.SuspendLayout()
        CType(Me.cmbEduTypeAsp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPeriodName.SuspendLayout()
        CType(Me.txtPeriodAbbr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriodName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxIndex.SuspendLayout()
        CType(Me.chkNotAutoSortIndex.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grFooterSettings.SuspendLayout()
        CType(Me.chkWithoutOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWithoutPAtt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(484, 429)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'GroupBoxDV
        '
        Me.GroupBoxDV.Controls.Add(Me.chkCollapseBlkInOtherTab)
        Me.GroupBoxDV.Controls.Add(Me.cmbBlockIndex)
        Me.GroupBoxDV.Controls.Add(Me.Label10)
        Me.GroupBoxDV.Controls.Add(Me.chkDVBInDVB)
        Me.GroupBoxDV.Controls.Add(Me.cmbBlockName)
        Me.GroupBoxDV.Controls.Add(Me.Label9)
        Me.GroupBoxDV.Controls.Add(Me.chkNoCmptInHeadDVB)
        Me.GroupBoxDV.Controls.Add(Me.chkElectDiscInBasePart)
        Me.GroupBoxDV.Controls.Add(Me.Label2)
        Me.GroupBoxDV.Controls.Add(Me.LabelControl1)
        Me.GroupBoxDV.Controls.Add(Me.chkNotEqualVZ)
        Me.GroupBoxDV.Controls.Add(Me.chkNotEqualCtrl)
        Me.GroupBoxDV.Controls.Add(Me.chkNotEqualAny)
        Me.GroupBoxDV.Controls.Add(Me.rbtNotEqual)
        Me.GroupBoxDV.Controls.Add(Me.rbtEqual)
        Me.GroupBoxDV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDV.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxDV.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxDV.Name = "GroupBoxDV"
        Me.GroupBoxDV.Size = New System.Drawing.Size(620, 391)
        Me.GroupBoxDV.TabIndex = 1
        Me.GroupBoxDV.TabStop = False
        Me.GroupBoxDV.Text = "Настройки для дисциплин по выбору "
        '
        'chkCollapseBlkInOtherTab
        '
        Me.chkCollapseBlkInOtherTab.Location = New System.Drawing.Point(10, 242)
        Me.chkCollapseBlkInOtherTab.Name = "chkCollapseBlkInOtherTab"
        Me.chkCollapseBlkInOtherTab.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCollapseBlkInOtherTab.Properties.Appearance.Options.UseFont = True
        Me.chkCollapseBlkInOtherTab.Properties.Appearance.Options.UseTextOptions = True
        Me.chkCollapseBlkInOtherTab.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkCollapseBlkInOtherTab.Properties.AutoHeight = False
        Me.chkCollapseBlkInOtherTab.Properties.Caption = "Если блок по выбору свернут в плане, то отображать только его заголовок в других " & _
    "вкладках"
        Me.chkCollapseBlkInOtherTab.Size = New System.Drawing.Size(571, 25)
        Me.chkCollapseBlkInOtherTab.TabIndex = 20
        '
        'cmbBlockIndex
        '
        Me.cmbBlockIndex.EditValue = "ДВ"
        Me.cmbBlockIndex.Location = New System.Drawing.Point(115, 300)
        Me.cmbBlockIndex.Name = "cmbBlockIndex"
        Me.cmbBlockIndex.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbBlockIndex.Properties.Appearance.Options.UseFont = True
        Me.cmbBlockIndex.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlockIndex.Properties.Items.AddRange(New Object() {"ДВ", "ДЭ"})
        Me.cmbBlockIndex.Size = New System.Drawing.Size(145, 20)
        Me.cmbBlockIndex.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 303)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 14)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Индекс блока:"
        '
        'chkDVBInDVB
        '
        Me.chkDVBInDVB.Location = New System.Drawing.Point(10, 196)
        Me.chkDVBInDVB.Name = "chkDVBInDVB"
        Me.chkDVBInDVB.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDVBInDVB.Properties.Appearance.Options.UseFont = True
        Me.chkDVBInDVB.Properties.Appearance.Options.UseTextOptions = True
        Me.chkDVBInDVB.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkDVBInDVB.Properties.AutoHeight = False
        Me.chkDVBInDVB.Properties.Caption = "Блок дисциплин по выбору может располагаться внутри блока по выбору"
        Me.chkDVBInDVB.Size = New System.Drawing.Size(456, 24)
        Me.chkDVBInDVB.TabIndex = 17
        '
        'cmbBlockName
        '
        Me.cmbBlockName.EditValue = "Блок ... по выбору"
        Me.cmbBlockName.Location = New System.Drawing.Point(115, 271)
        Me.cmbBlockName.Name = "cmbBlockName"
        Me.cmbBlockName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbBlockName.Properties.Appearance.Options.UseFont = True
        Me.cmbBlockName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlockName.Properties.Items.AddRange(New Object() {"Блок ... по выбору", "Блок элективных ..."})
        Me.cmbBlockName.Size = New System.Drawing.Size(145, 20)
        Me.cmbBlockName.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 274)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 14)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Название блока:"
        '
        'chkNoCmptInHeadDVB
        '
        Me.chkNoCmptInHeadDVB.Location = New System.Drawing.Point(10, 219)
        Me.chkNoCmptInHeadDVB.Name = "chkNoCmptInHeadDVB"
        Me.chkNoCmptInHeadDVB.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNoCmptInHeadDVB.Properties.Appearance.Options.UseFont = True
        Me.chkNoCmptInHeadDVB.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNoCmptInHeadDVB.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNoCmptInHeadDVB.Properties.AutoHeight = False
        Me.chkNoCmptInHeadDVB.Properties.Caption = "Не отображать компетенции в заголовках блоков по выбору"
        Me.chkNoCmptInHeadDVB.Size = New System.Drawing.Size(531, 25)
        Me.chkNoCmptInHeadDVB.TabIndex = 14
        '
        'chkElectDiscInBasePart
        '
        Me.chkElectDiscInBasePart.Location = New System.Drawing.Point(10, 173)
        Me.chkElectDiscInBasePart.Name = "chkElectDiscInBasePart"
        Me.chkElectDiscInBasePart.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkElectDiscInBasePart.Properties.Appearance.Options.UseFont = True
        Me.chkElectDiscInBasePart.Properties.Appearance.Options.UseTextOptions = True
        Me.chkElectDiscInBasePart.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkElectDiscInBasePart.Properties.AutoHeight = False
        Me.chkElectDiscInBasePart.Properties.Caption = "Блок дисциплин по выбору может располагаться в любой части ОП"
        Me.chkElectDiscInBasePart.Size = New System.Drawing.Size(466, 24)
        Me.chkElectDiscInBasePart.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 14)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Дисциплины по выбору:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Appearance.Options.UseForeColor = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl1.Location = New System.Drawing.Point(9, 153)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(440, 24)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Примечание: Данные настройки не относятся к модулям по выбору."
        '
        'chkNotEqualVZ
        '
        Me.chkNotEqualVZ.Location = New System.Drawing.Point(26, 84)
        Me.chkNotEqualVZ.Name = "chkNotEqualVZ"
        Me.chkNotEqualVZ.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotEqualVZ.Properties.Appearance.Options.UseFont = True
        Me.chkNotEqualVZ.Properties.Caption = "Видами и объемом аудиторных занятий"
        Me.chkNotEqualVZ.Size = New System.Drawing.Size(269, 19)
        Me.chkNotEqualVZ.TabIndex = 6
        '
        'chkNotEqualCtrl
        '
        Me.chkNotEqualCtrl.Location = New System.Drawing.Point(26, 109)
        Me.chkNotEqualCtrl.Name = "chkNotEqualCtrl"
        Me.chkNotEqualCtrl.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotEqualCtrl.Properties.Appearance.Options.UseFont = True
        Me.chkNotEqualCtrl.Properties.Caption = "Формами контроля"
        Me.chkNotEqualCtrl.Size = New System.Drawing.Size(215, 19)
        Me.chkNotEqualCtrl.TabIndex = 5
        '
        'chkNotEqualAny
        '
        Me.chkNotEqualAny.Location = New System.Drawing.Point(26, 134)
        Me.chkNotEqualAny.Name = "chkNotEqualAny"
        Me.chkNotEqualAny.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotEqualAny.Properties.Appearance.Options.UseFont = True
        Me.chkNotEqualAny.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNotEqualAny.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNotEqualAny.Properties.Caption = "Любыми показателями (в том числе общей трудоемкостью, семестрами изучения)"
        Me.chkNotEqualAny.Size = New System.Drawing.Size(515, 19)
        Me.chkNotEqualAny.TabIndex = 4
        '
        'rbtNotEqual
        '
        Me.rbtNotEqual.AutoSize = True
        Me.rbtNotEqual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtNotEqual.Location = New System.Drawing.Point(9, 65)
        Me.rbtNotEqual.Name = "rbtNotEqual"
        Me.rbtNotEqual.Size = New System.Drawing.Size(179, 18)
        Me.rbtNotEqual.TabIndex = 1
        Me.rbtNotEqual.Text = "Могут отличаться в блоке:"
        Me.rbtNotEqual.UseVisualStyleBackColor = True
        '
        'rbtEqual
        '
        Me.rbtEqual.AutoSize = True
        Me.rbtEqual.Checked = True
        Me.rbtEqual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtEqual.Location = New System.Drawing.Point(9, 41)
        Me.rbtEqual.Name = "rbtEqual"
        Me.rbtEqual.Size = New System.Drawing.Size(141, 18)
        Me.rbtEqual.TabIndex = 0
        Me.rbtEqual.TabStop = True
        Me.rbtEqual.Text = "Идентичны в  блоке"
        Me.rbtEqual.UseVisualStyleBackColor = True
        '
        'GroupBoxNagr
        '
        Me.GroupBoxNagr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxNagr.Controls.Add(Me.Label1)
        Me.GroupBoxNagr.Controls.Add(Me.chkNotIncludeFacult)
        Me.GroupBoxNagr.Controls.Add(Me.chkNotIncludePhizk)
        Me.GroupBoxNagr.Controls.Add(Me.chkHinW54OldSPO)
        Me.GroupBoxNagr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxNagr.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxNagr.Name = "GroupBoxNagr"
        Me.GroupBoxNagr.Size = New System.Drawing.Size(620, 82)
        Me.GroupBoxNagr.TabIndex = 10
        Me.GroupBoxNagr.TabStop = False
        Me.GroupBoxNagr.Text = "Настройки для расчета учебной нагрузки"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(189, 14)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Не включать в расчет нагрузки:"
        '
        'chkNotIncludeFacult
        '
        Me.chkNotIncludeFacult.Location = New System.Drawing.Point(7, 37)
        Me.chkNotIncludeFacult.Name = "chkNotIncludeFacult"
        Me.chkNotIncludeFacult.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotIncludeFacult.Properties.Appearance.Options.UseFont = True
        Me.chkNotIncludeFacult.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNotIncludeFacult.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNotIncludeFacult.Properties.AutoHeight = False
        Me.chkNotIncludeFacult.Properties.Caption = "часы по факультативным дисциплинам"
        Me.chkNotIncludeFacult.Size = New System.Drawing.Size(289, 20)
        Me.chkNotIncludeFacult.TabIndex = 10
        '
        'chkNotIncludePhizk
        '
        Me.chkNotIncludePhizk.Location = New System.Drawing.Point(7, 56)
        Me.chkNotIncludePhizk.Name = "chkNotIncludePhizk"
        Me.chkNotIncludePhizk.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotIncludePhizk.Properties.Appearance.Options.UseFont = True
        Me.chkNotIncludePhizk.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNotIncludePhizk.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNotIncludePhizk.Properties.AutoHeight = False
        Me.chkNotIncludePhizk.Properties.Caption = "часы по Элективным курсам по физической культуре"
        Me.chkNotIncludePhizk.Size = New System.Drawing.Size(338, 23)
        Me.chkNotIncludePhizk.TabIndex = 9
        '
        'chkHinW54OldSPO
        '
        Me.chkHinW54OldSPO.Location = New System.Drawing.Point(7, 56)
        Me.chkHinW54OldSPO.Name = "chkHinW54OldSPO"
        Me.chkHinW54OldSPO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinW54OldSPO.Properties.Appearance.Options.UseFont = True
        Me.chkHinW54OldSPO.Properties.Appearance.Options.UseTextOptions = True
        Me.chkHinW54OldSPO.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkHinW54OldSPO.Properties.AutoHeight = False
        Me.chkHinW54OldSPO.Properties.Caption = "Считать максимальную недельную нагрузку в среднем по семестру"
        Me.chkHinW54OldSPO.Size = New System.Drawing.Size(465, 23)
        Me.chkHinW54OldSPO.TabIndex = 12
        '
        'GroupBoxDiffPr
        '
        Me.GroupBoxDiffPr.Controls.Add(Me.chkPractInPr)
        Me.GroupBoxDiffPr.Controls.Add(Me.chkYPrWithTO)
        Me.GroupBoxDiffPr.Controls.Add(Me.chkShowDatePract)
        Me.GroupBoxDiffPr.Controls.Add(Me.chkImportKafFromPlan)
        Me.GroupBoxDiffPr.Controls.Add(Me.Label6)
        Me.GroupBoxDiffPr.Controls.Add(Me.Label3)
        Me.GroupBoxDiffPr.Controls.Add(Me.chkDiffPrInSes)
        Me.GroupBoxDiffPr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxDiffPr.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxDiffPr.Name = "GroupBoxDiffPr"
        Me.GroupBoxDiffPr.Size = New System.Drawing.Size(612, 192)
        Me.GroupBoxDiffPr.TabIndex = 11
        Me.GroupBoxDiffPr.TabStop = False
        Me.GroupBoxDiffPr.Text = "Настройки для практик"
        '
        'chkPractInPr
        '
        Me.chkPractInPr.Location = New System.Drawing.Point(6, 160)
        Me.chkPractInPr.Name = "chkPractInPr"
        Me.chkPractInPr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPractInPr.Properties.Appearance.Options.UseFont = True
        Me.chkPractInPr.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPractInPr.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPractInPr.Properties.AutoHeight = False
        Me.chkPractInPr.Properties.Caption = "При указании трудоемкости практик по умолчанию относить часы к практическим заня" & _
    "тиям"
        Me.chkPractInPr.Size = New System.Drawing.Size(600, 23)
        Me.chkPractInPr.TabIndex = 17
        '
        'chkYPrWithTO
        '
        Me.chkYPrWithTO.Location = New System.Drawing.Point(6, 135)
        Me.chkYPrWithTO.Name = "chkYPrWithTO"
        Me.chkYPrWithTO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkYPrWithTO.Properties.Appearance.Options.UseFont = True
        Me.chkYPrWithTO.Properties.Appearance.Options.UseTextOptions = True
        Me.chkYPrWithTO.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkYPrWithTO.Properties.AutoHeight = False
        Me.chkYPrWithTO.Properties.Caption = "считать учебные практики вместе с обучением по циклам"
        Me.chkYPrWithTO.Size = New System.Drawing.Size(547, 23)
        Me.chkYPrWithTO.TabIndex = 16
        '
        'chkShowDatePract
        '
        Me.chkShowDatePract.Location = New System.Drawing.Point(6, 110)
        Me.chkShowDatePract.Name = "chkShowDatePract"
        Me.chkShowDatePract.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkShowDatePract.Properties.Appearance.Options.UseFont = True
        Me.chkShowDatePract.Properties.Appearance.Options.UseTextOptions = True
        Me.chkShowDatePract.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkShowDatePract.Properties.AutoHeight = False
        Me.chkShowDatePract.Properties.Caption = "отображать период проведения практик"
        Me.chkShowDatePract.Size = New System.Drawing.Size(276, 23)
        Me.chkShowDatePract.TabIndex = 15
        '
        'chkImportKafFromPlan
        '
        Me.chkImportKafFromPlan.Location = New System.Drawing.Point(6, 85)
        Me.chkImportKafFromPlan.Name = "chkImportKafFromPlan"
        Me.chkImportKafFromPlan.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkImportKafFromPlan.Properties.Appearance.Options.UseFont = True
        Me.chkImportKafFromPlan.Properties.Appearance.Options.UseTextOptions = True
        Me.chkImportKafFromPlan.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkImportKafFromPlan.Properties.AutoHeight = False
        Me.chkImportKafFromPlan.Properties.Caption = "переносить кафедру из Плана в Практики"
        Me.chkImportKafFromPlan.Size = New System.Drawing.Size(289, 23)
        Me.chkImportKafFromPlan.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 14)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Для практик:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(244, 14)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Показывать рассредоточенные практики:"
        '
        'chkDiffPrInSes
        '
        Me.chkDiffPrInSes.Location = New System.Drawing.Point(6, 37)
        Me.chkDiffPrInSes.Name = "chkDiffPrInSes"
        Me.chkDiffPrInSes.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiffPrInSes.Properties.Appearance.Options.UseFont = True
        Me.chkDiffPrInSes.Properties.Appearance.Options.UseTextOptions = True
        Me.chkDiffPrInSes.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkDiffPrInSes.Properties.AutoHeight = False
        Me.chkDiffPrInSes.Properties.Caption = "в графике только в межсессионный период"
        Me.chkDiffPrInSes.Size = New System.Drawing.Size(289, 23)
        Me.chkDiffPrInSes.TabIndex = 10
        '
        'GroupBoxGIA
        '
        Me.GroupBoxGIA.Controls.Add(Me.Label4)
        Me.GroupBoxGIA.Controls.Add(Me.chkOnlyGinGYP)
        Me.GroupBoxGIA.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxGIA.Location = New System.Drawing.Point(6, 204)
        Me.GroupBoxGIA.Name = "GroupBoxGIA"
        Me.GroupBoxGIA.Size = New System.Drawing.Size(612, 65)
        Me.GroupBoxGIA.TabIndex = 12
        Me.GroupBoxGIA.TabStop = False
        Me.GroupBoxGIA.Text = "Настройки для ГИА"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "При отсутствии детализации:"
        '
        'chkOnlyGinGYP
        '
        Me.chkOnlyGinGYP.Location = New System.Drawing.Point(7, 39)
        Me.chkOnlyGinGYP.Name = "chkOnlyGinGYP"
        Me.chkOnlyGinGYP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOnlyGinGYP.Properties.Appearance.Options.UseFont = True
        Me.chkOnlyGinGYP.Properties.Appearance.Options.UseTextOptions = True
        Me.chkOnlyGinGYP.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkOnlyGinGYP.Properties.AutoHeight = False
        Me.chkOnlyGinGYP.Properties.Caption = "в графике оставлять только символ ""Г"" - ГИА"
        Me.chkOnlyGinGYP.Size = New System.Drawing.Size(289, 20)
        Me.chkOnlyGinGYP.TabIndex = 9
        '
        'GroupBoxReserve
        '
        Me.GroupBoxReserve.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxReserve.Controls.Add(Me.chkNotIncludeDistH)
        Me.GroupBoxReserve.Controls.Add(Me.rbtKontactHAndCtrlH)
        Me.GroupBoxReserve.Controls.Add(Me.Label8)
        Me.GroupBoxReserve.Controls.Add(Me.NumericUpDownDay)
        Me.GroupBoxReserve.Controls.Add(Me.Label7)
        Me.GroupBoxReserve.Controls.Add(Me.rbtAudH)
        Me.GroupBoxReserve.Controls.Add(Me.rbtKontactH)
        Me.GroupBoxReserve.Controls.Add(Me.Label5)
        Me.GroupBoxReserve.Controls.Add(Me.rbtOnlyAudHAndCtrlH)
        Me.GroupBoxReserve.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxReserve.Location = New System.Drawing.Point(3, 287)
        Me.GroupBoxReserve.Name = "GroupBoxReserve"
        Me.GroupBoxReserve.Size = New System.Drawing.Size(620, 144)
        Me.GroupBoxReserve.TabIndex = 13
        Me.GroupBoxReserve.TabStop = False
        Me.GroupBoxReserve.Text = "Резерв времени для сессий"
        '
        'chkNotIncludeDistH
        '
        Me.chkNotIncludeDistH.Location = New System.Drawing.Point(7, 115)
        Me.chkNotIncludeDistH.Name = "chkNotIncludeDistH"
        Me.chkNotIncludeDistH.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotIncludeDistH.Properties.Appearance.Options.UseFont = True
        Me.chkNotIncludeDistH.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNotIncludeDistH.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNotIncludeDistH.Properties.AutoHeight = False
        Me.chkNotIncludeDistH.Properties.Caption = "Не учитывать часы в электронной форме при подсчете резерва времени"
        Me.chkNotIncludeDistH.Size = New System.Drawing.Size(507, 20)
        Me.chkNotIncludeDistH.TabIndex = 20
        '
        'rbtKontactHAndCtrlH
        '
        Me.rbtKontactHAndCtrlH.AutoSize = True
        Me.rbtKontactHAndCtrlH.Checked = True
        Me.rbtKontactHAndCtrlH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtKontactHAndCtrlH.Location = New System.Drawing.Point(9, 39)
        Me.rbtKontactHAndCtrlH.Name = "rbtKontactHAndCtrlH"
        Me.rbtKontactHAndCtrlH.Size = New System.Drawing.Size(272, 18)
        Me.rbtKontactHAndCtrlH.TabIndex = 19
        Me.rbtKontactHAndCtrlH.TabStop = True
        Me.rbtKontactHAndCtrlH.Tag = ""
        Me.rbtKontactHAndCtrlH.Text = "контактные (аудиторные) часы и контроль"
        Me.rbtKontactHAndCtrlH.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(376, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 14)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "часов"
        '
        'NumericUpDownDay
        '
        Me.NumericUpDownDay.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.NumericUpDownDay.Location = New System.Drawing.Point(321, 82)
        Me.NumericUpDownDay.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDownDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownDay.Name = "NumericUpDownDay"
        Me.NumericUpDownDay.Size = New System.Drawing.Size(49, 22)
        Me.NumericUpDownDay.TabIndex = 17
        Me.NumericUpDownDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownDay.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(313, 18)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Емкость одного дня при рассчете резерва времени:"
        '
        'rbtAudH
        '
        Me.rbtAudH.AutoSize = True
        Me.rbtAudH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtAudH.Location = New System.Drawing.Point(321, 60)
        Me.rbtAudH.Name = "rbtAudH"
        Me.rbtAudH.Size = New System.Drawing.Size(167, 18)
        Me.rbtAudH.TabIndex = 15
        Me.rbtAudH.Tag = ""
        Me.rbtAudH.Text = "только аудиторные часы"
        Me.rbtAudH.UseVisualStyleBackColor = True
        '
        'rbtKontactH
        '
        Me.rbtKontactH.AutoSize = True
        Me.rbtKontactH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtKontactH.Location = New System.Drawing.Point(321, 39)
        Me.rbtKontactH.Name = "rbtKontactH"
        Me.rbtKontactH.Size = New System.Drawing.Size(165, 18)
        Me.rbtKontactH.TabIndex = 14
        Me.rbtKontactH.Tag = ""
        Me.rbtKontactH.Text = "только контактные часы"
        Me.rbtKontactH.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(226, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Включать в рассчет резерва времени:"
        '
        'rbtOnlyAudHAndCtrlH
        '
        Me.rbtOnlyAudHAndCtrlH.AutoSize = True
        Me.rbtOnlyAudHAndCtrlH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtOnlyAudHAndCtrlH.Location = New System.Drawing.Point(9, 60)
        Me.rbtOnlyAudHAndCtrlH.Name = "rbtOnlyAudHAndCtrlH"
        Me.rbtOnlyAudHAndCtrlH.Size = New System.Drawing.Size(235, 18)
        Me.rbtOnlyAudHAndCtrlH.TabIndex = 1
        Me.rbtOnlyAudHAndCtrlH.Tag = ""
        Me.rbtOnlyAudHAndCtrlH.Text = "только аудиторные часы и контроль"
        Me.rbtOnlyAudHAndCtrlH.UseVisualStyleBackColor = True
        '
        'GroupBoxOST
        '
        Me.GroupBoxOST.Controls.Add(Me.rbtSUOS)
        Me.GroupBoxOST.Controls.Add(Me.rbtFGOS)
        Me.GroupBoxOST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOST.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxOST.Location = New System.Drawing.Point(3, 47)
        Me.GroupBoxOST.Name = "GroupBoxOST"
        Me.GroupBoxOST.Size = New System.Drawing.Size(613, 62)
        Me.GroupBoxOST.TabIndex = 14
        Me.GroupBoxOST.TabStop = False
        Me.GroupBoxOST.Text = "Образовательный стандарт"
        '
        'rbtSUOS
        '
        Me.rbtSUOS.AutoSize = True
        Me.rbtSUOS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtSUOS.Location = New System.Drawing.Point(6, 40)
        Me.rbtSUOS.Name = "rbtSUOS"
        Me.rbtSUOS.Size = New System.Drawing.Size(412, 18)
        Me.rbtSUOS.TabIndex = 3
        Me.rbtSUOS.Tag = ""
        Me.rbtSUOS.Text = "Самостоятельно установленный образовательный стандарт (СУОС)"
        Me.rbtSUOS.UseVisualStyleBackColor = True
        '
        'rbtFGOS
        '
        Me.rbtFGOS.AutoSize = True
        Me.rbtFGOS.Checked = True
        Me.rbtFGOS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFGOS.Location = New System.Drawing.Point(6, 18)
        Me.rbtFGOS.Name = "rbtFGOS"
        Me.rbtFGOS.Size = New System.Drawing.Size(410, 18)
        Me.rbtFGOS.TabIndex = 2
        Me.rbtFGOS.TabStop = True
        Me.rbtFGOS.Tag = ""
        Me.rbtFGOS.Text = "Федеральный государственный образовательный стандарт (ФГОС)"
        Me.rbtFGOS.UseVisualStyleBackColor = True
        '
        'chkCmptParentFromChild
        '
        Me.chkCmptParentFromChild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCmptParentFromChild.Location = New System.Drawing.Point(3, 3)
        Me.chkCmptParentFromChild.Name = "chkCmptParentFromChild"
        Me.chkCmptParentFromChild.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmptParentFromChild.Properties.Appearance.Options.UseFont = True
        Me.chkCmptParentFromChild.Properties.Appearance.Options.UseTextOptions = True
        Me.chkCmptParentFromChild.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkCmptParentFromChild.Properties.AutoHeight = False
        Me.chkCmptParentFromChild.Properties.Caption = "Строго соотносить компетенции родительских объектов с компетенциями их составляющ" & _
    "их"
        Me.chkCmptParentFromChild.Size = New System.Drawing.Size(613, 16)
        Me.chkCmptParentFromChild.TabIndex = 9
        '
        'TabControlPlanSetting
        '
        Me.TabControlPlanSetting.Controls.Add(Me.tpDV)
        Me.TabControlPlanSetting.Controls.Add(Me.tpPrAndGIA)
        Me.TabControlPlanSetting.Controls.Add(Me.tpNagrHours)
        Me.TabControlPlanSetting.Controls.Add(Me.tpOther)
        Me.TabControlPlanSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlPlanSetting.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControlPlanSetting.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPlanSetting.Name = "TabControlPlanSetting"
        Me.TabControlPlanSetting.SelectedIndex = 0
        Me.TabControlPlanSetting.Size = New System.Drawing.Size(634, 424)
        Me.TabControlPlanSetting.TabIndex = 16
        '
        'tpDV
        '
        Me.tpDV.Controls.Add(Me.GroupBoxDV)
        Me.tpDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpDV.Location = New System.Drawing.Point(4, 23)
        Me.tpDV.Name = "tpDV"
        Me.tpDV.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDV.Size = New System.Drawing.Size(626, 397)
        Me.tpDV.TabIndex = 0
        Me.tpDV.Text = "Дисциплины по выбору "
        Me.tpDV.UseVisualStyleBackColor = True
        '
        'tpPrAndGIA
        '
        Me.tpPrAndGIA.Controls.Add(Me.GroupBoxDiffPr)
        Me.tpPrAndGIA.Controls.Add(Me.GroupBoxGIA)
        Me.tpPrAndGIA.Location = New System.Drawing.Point(4, 23)
        Me.tpPrAndGIA.Name = "tpPrAndGIA"
        Me.tpPrAndGIA.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPrAndGIA.Size = New System.Drawing.Size(626, 397)
        Me.tpPrAndGIA.TabIndex = 1
        Me.tpPrAndGIA.Text = "Практики и ГИА"
        Me.tpPrAndGIA.UseVisualStyleBackColor = True
        '
        'tpNagrHours
        '
        Me.tpNagrHours.Controls.Add(Me.TableLayoutPanel3)
        Me.tpNagrHours.Location = New System.Drawing.Point(4, 23)
        Me.tpNagrHours.Name = "tpNagrHours"
        Me.tpNagrHours.Size = New System.Drawing.Size(626, 397)
        Me.tpNagrHours.TabIndex = 2
        Me.tpNagrHours.Text = "Учебная нагрузка и часы"
        Me.tpNagrHours.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.grFooterSettings, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.chkSPOPAttMode, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxReserve, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.chkIsDifferentHinZET, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxKontR, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxNagr, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(626, 397)
        Me.TableLayoutPanel3.TabIndex = 16
        '
        'chkSPOPAttMode
        '
        Me.chkSPOPAttMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSPOPAttMode.Location = New System.Drawing.Point(3, 189)
        Me.chkSPOPAttMode.Name = "chkSPOPAttMode"
        Me.chkSPOPAttMode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSPOPAttMode.Properties.Appearance.Options.UseFont = True
        Me.chkSPOPAttMode.Properties.Appearance.Options.UseTextOptions = True
        Me.chkSPOPAttMode.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkSPOPAttMode.Properties.AutoHeight = False
        Me.chkSPOPAttMode.Properties.Caption = "Не детализировать часы промежуточной аттестации в плане, рассчитывать часы на ос" & _
    "нове недель промежуточной аттестации в Графике"
        Me.chkSPOPAttMode.Size = New System.Drawing.Size(620, 30)
        Me.chkSPOPAttMode.TabIndex = 16
        '
        'chkIsDifferentHinZET
        '
        Me.chkIsDifferentHinZET.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIsDifferentHinZET.Location = New System.Drawing.Point(3, 153)
        Me.chkIsDifferentHinZET.Name = "chkIsDifferentHinZET"
        Me.chkIsDifferentHinZET.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsDifferentHinZET.Properties.Appearance.Options.UseFont = True
        Me.chkIsDifferentHinZET.Properties.Appearance.Options.UseTextOptions = True
        Me.chkIsDifferentHinZET.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkIsDifferentHinZET.Properties.AutoHeight = False
        Me.chkIsDifferentHinZET.Properties.Caption = "Отдельно задавать объем часов в з.е. для элементов образовательной программы (не " & _
    "для образовательных организаций РФ)"
        Me.chkIsDifferentHinZET.Size = New System.Drawing.Size(620, 30)
        Me.chkIsDifferentHinZET.TabIndex = 15
        '
        'GroupBoxKontR
        '
        Me.GroupBoxKontR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxKontR.Controls.Add(Me.chkKontRInSvod)
        Me.GroupBoxKontR.Controls.Add(Me.chkKontRSumInSvod)
        Me.GroupBoxKontR.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxKontR.Location = New System.Drawing.Point(3, 91)
        Me.GroupBoxKontR.Name = "GroupBoxKontR"
        Me.GroupBoxKontR.Size = New System.Drawing.Size(620, 56)
        Me.GroupBoxKontR.TabIndex = 14
        Me.GroupBoxKontR.TabStop = False
        Me.GroupBoxKontR.Text = "Контактная работа в листе Свод"
        '
        'chkKontRInSvod
        '
        Me.chkKontRInSvod.Location = New System.Drawing.Point(6, 35)
        Me.chkKontRInSvod.Name = "chkKontRInSvod"
        Me.chkKontRInSvod.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontRInSvod.Properties.Appearance.Options.UseFont = True
        Me.chkKontRInSvod.Properties.Appearance.Options.UseTextOptions = True
        Me.chkKontRInSvod.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkKontRInSvod.Properties.AutoHeight = False
        Me.chkKontRInSvod.Properties.Caption = "отображать контактную работу в неделю в период ТО "
        Me.chkKontRInSvod.Size = New System.Drawing.Size(608, 16)
        Me.chkKontRInSvod.TabIndex = 16
        '
        'chkKontRSumInSvod
        '
        Me.chkKontRSumInSvod.Location = New System.Drawing.Point(6, 15)
        Me.chkKontRSumInSvod.Name = "chkKontRSumInSvod"
        Me.chkKontRSumInSvod.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontRSumInSvod.Properties.Appearance.Options.UseFont = True
        Me.chkKontRSumInSvod.Properties.Appearance.Options.UseTextOptions = True
        Me.chkKontRSumInSvod.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkKontRSumInSvod.Properties.AutoHeight = False
        Me.chkKontRSumInSvod.Properties.Caption = "отображать суммарную контактную работу детально по каждому блоку"
        Me.chkKontRSumInSvod.Size = New System.Drawing.Size(608, 18)
        Me.chkKontRSumInSvod.TabIndex = 15
        '
        'tpOther
        '
        Me.tpOther.Controls.Add(Me.TableLayoutPanel2)
        Me.tpOther.Location = New System.Drawing.Point(4, 23)
        Me.tpOther.Name = "tpOther"
        Me.tpOther.Size = New System.Drawing.Size(626, 397)
        Me.tpOther.TabIndex = 3
        Me.tpOther.Text = "Прочие"
        Me.tpOther.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkRedactEduType, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.grbNameStud, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCmptParentFromChild, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkUseNotCalcInNagr, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.gbEduPartCaption, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.chkMarkingCxcFK, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkShowHideProgramm, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxEduTypeAsp, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxPeriodName, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxOST, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBoxIndex, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkNotAutoSortIndex, 0, 4)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 13
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(619, 412)
        Me.TableLayoutPanel2.TabIndex = 23
        '
        'chkRedactEduType
        '
        Me.chkRedactEduType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkRedactEduType.Location = New System.Drawing.Point(3, 447)
        Me.chkRedactEduType.Name = "chkRedactEduType"
        Me.chkRedactEduType.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkRedactEduType.Properties.Appearance.Options.UseFont = True
        Me.chkRedactEduType.Properties.Appearance.Options.UseTextOptions = True
        Me.chkRedactEduType.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkRedactEduType.Properties.AutoHeight = False
        Me.chkRedactEduType.Properties.Caption = "Ручное редактирование наименования программы уровня образования"
        Me.chkRedactEduType.Size = New System.Drawing.Size(613, 16)
        Me.chkRedactEduType.TabIndex = 24
        '
        'grbNameStud
        '
        Me.grbNameStud.Controls.Add(Me.txtNameStud)
        Me.grbNameStud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbNameStud.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbNameStud.Location = New System.Drawing.Point(3, 396)
        Me.grbNameStud.Name = "grbNameStud"
        Me.grbNameStud.Size = New System.Drawing.Size(613, 45)
        Me.grbNameStud.TabIndex = 23
        Me.grbNameStud.TabStop = False
        Me.grbNameStud.Text = "Наименование обучающегося в родительном падеже множественного числа"
        Me.grbNameStud.Visible = False
        '
        'txtNameStud
        '
        Me.txtNameStud.EditValue = "Обучающихся"
        Me.txtNameStud.Location = New System.Drawing.Point(6, 17)
        Me.txtNameStud.Name = "txtNameStud"
        Me.txtNameStud.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtNameStud.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtNameStud.Properties.Appearance.Options.UseBackColor = True
        Me.txtNameStud.Properties.Appearance.Options.UseFont = True
        Me.txtNameStud.Size = New System.Drawing.Size(566, 22)
        Me.txtNameStud.TabIndex = 285
        '
        'chkUseNotCalcInNagr
        '
        Me.chkUseNotCalcInNagr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseNotCalcInNagr.Location = New System.Drawing.Point(3, 374)
        Me.chkUseNotCalcInNagr.Name = "chkUseNotCalcInNagr"
        Me.chkUseNotCalcInNagr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUseNotCalcInNagr.Properties.Appearance.Options.UseFont = True
        Me.chkUseNotCalcInNagr.Properties.Appearance.Options.UseTextOptions = True
        Me.chkUseNotCalcInNagr.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkUseNotCalcInNagr.Properties.AutoHeight = False
        Me.chkUseNotCalcInNagr.Properties.Caption = "Использовать опцию ""Не включать в расчет нагрузки"""
        Me.chkUseNotCalcInNagr.Size = New System.Drawing.Size(613, 16)
        Me.chkUseNotCalcInNagr.TabIndex = 20
        '
        'gbEduPartCaption
        '
        Me.gbEduPartCaption.Controls.Add(Me.txtEduPartCaption)
        Me.gbEduPartCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbEduPartCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gbEduPartCaption.Location = New System.Drawing.Point(3, 324)
        Me.gbEduPartCaption.Name = "gbEduPartCaption"
        Me.gbEduPartCaption.Size = New System.Drawing.Size(613, 44)
        Me.gbEduPartCaption.TabIndex = 21
        Me.gbEduPartCaption.TabStop = False
        Me.gbEduPartCaption.Text = "Наименование документа для образовательного компонента"
        '
        'txtEduPartCaption
        '
        Me.txtEduPartCaption.EditValue = "План образовательной деятельности "
        Me.txtEduPartCaption.Location = New System.Drawing.Point(6, 17)
        Me.txtEduPartCaption.Name = "txtEduPartCaption"
        Me.txtEduPartCaption.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtEduPartCaption.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtEduPartCaption.Properties.Appearance.Options.UseBackColor = True
        Me.txtEduPartCaption.Properties.Appearance.Options.UseFont = True
        Me.txtEduPartCaption.Size = New System.Drawing.Size(566, 22)
        Me.txtEduPartCaption.TabIndex = 285
        '
        'chkMarkingCxcFK
        '
        Me.chkMarkingCxcFK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMarkingCxcFK.Location = New System.Drawing.Point(3, 202)
        Me.chkMarkingCxcFK.Name = "chkMarkingCxcFK"
        Me.chkMarkingCxcFK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMarkingCxcFK.Properties.Appearance.Options.UseFont = True
        Me.chkMarkingCxcFK.Properties.Appearance.Options.UseTextOptions = True
        Me.chkMarkingCxcFK.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkMarkingCxcFK.Properties.AutoHeight = False
        Me.chkMarkingCxcFK.Properties.Caption = "В Плане помечать * формы контроля, используемые в комплексных"
        Me.chkMarkingCxcFK.Size = New System.Drawing.Size(613, 16)
        Me.chkMarkingCxcFK.TabIndex = 22
        '
        'chkShowHideProgramm
        '
        Me.chkShowHideProgramm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowHideProgramm.Location = New System.Drawing.Point(3, 25)
        Me.chkShowHideProgramm.Name = "chkShowHideProgramm"
        Me.chkShowHideProgramm.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkShowHideProgramm.Properties.Appearance.Options.UseFont = True
        Me.chkShowHideProgramm.Properties.Appearance.Options.UseTextOptions = True
        Me.chkShowHideProgramm.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkShowHideProgramm.Properties.AutoHeight = False
        Me.chkShowHideProgramm.Properties.Caption = "Показать программу подготовки на Титуле"
        Me.chkShowHideProgramm.Size = New System.Drawing.Size(613, 16)
        Me.chkShowHideProgramm.TabIndex = 19
        '
        'GroupBoxEduTypeAsp
        '
        Me.GroupBoxEduTypeAsp.Controls.Add(Me.Label11)
        Me.GroupBoxEduTypeAsp.Controls.Add(Me.cmbEduTypeAsp)
        Me.GroupBoxEduTypeAsp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxEduTypeAsp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxEduTypeAsp.Location = New System.Drawing.Point(3, 274)
        Me.GroupBoxEduTypeAsp.Name = "GroupBoxEduTypeAsp"
        Me.GroupBoxEduTypeAsp.Size = New System.Drawing.Size(613, 44)
        Me.GroupBoxEduTypeAsp.TabIndex = 16
        Me.GroupBoxEduTypeAsp.TabStop = False
        Me.GroupBoxEduTypeAsp.Text = "Наименование программы подготовки"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 14)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "по программе"
        '
        'cmbEduTypeAsp
        '
        Me.cmbEduTypeAsp.EditValue = "АСПИРАНТУРЫ"
        Me.cmbEduTypeAsp.Location = New System.Drawing.Point(99, 17)
        Me.cmbEduTypeAsp.Name = "cmbEduTypeAsp"
        Me.cmbEduTypeAsp.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbEduTypeAsp.Properties.Appearance.Options.UseFont = True
        Me.cmbEduTypeAsp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbEduTypeAsp.Properties.Items.AddRange(New Object() {"АСПИРАНТУРЫ", "подготовки научно-педагогических кадров в аспирантуре", "подготовки научных и научно-педагогических кадров в аспирантуре"})
        Me.cmbEduTypeAsp.Size = New System.Drawing.Size(473, 20)
        Me.cmbEduTypeAsp.TabIndex = 18
        '
        'GroupBoxPeriodName
        '
        Me.GroupBoxPeriodName.Controls.Add(Me.txtPeriodAbbr)
        Me.GroupBoxPeriodName.Controls.Add(Me.Label13)
        Me.GroupBoxPeriodName.Controls.Add(Me.txtPeriodName)
        Me.GroupBoxPeriodName.Controls.Add(Me.Label12)
        Me.GroupBoxPeriodName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxPeriodName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxPeriodName.Location = New System.Drawing.Point(3, 224)
        Me.GroupBoxPeriodName.Name = "GroupBoxPeriodName"
        Me.GroupBoxPeriodName.Size = New System.Drawing.Size(613, 44)
        Me.GroupBoxPeriodName.TabIndex = 18
        Me.GroupBoxPeriodName.TabStop = False
        Me.GroupBoxPeriodName.Text = "Наименование периодов обучения в печатной форме"
        '
        'txtPeriodAbbr
        '
        Me.txtPeriodAbbr.EditValue = "Сем."
        Me.txtPeriodAbbr.Location = New System.Drawing.Point(384, 18)
        Me.txtPeriodAbbr.Name = "txtPeriodAbbr"
        Me.txtPeriodAbbr.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtPeriodAbbr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtPeriodAbbr.Properties.Appearance.Options.UseBackColor = True
        Me.txtPeriodAbbr.Properties.Appearance.Options.UseFont = True
        Me.txtPeriodAbbr.Size = New System.Drawing.Size(121, 22)
        Me.txtPeriodAbbr.TabIndex = 286
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(304, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 14)
        Me.Label13.TabIndex = 285
        Me.Label13.Text = "Сокращение"
        '
        'txtPeriodName
        '
        Me.txtPeriodName.EditValue = "Семестр"
        Me.txtPeriodName.Location = New System.Drawing.Point(103, 18)
        Me.txtPeriodName.Name = "txtPeriodName"
        Me.txtPeriodName.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtPeriodName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtPeriodName.Properties.Appearance.Options.UseBackColor = True
        Me.txtPeriodName.Properties.Appearance.Options.UseFont = True
        Me.txtPeriodName.Size = New System.Drawing.Size(178, 22)
        Me.txtPeriodName.TabIndex = 284
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 14)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Наименование"
        '
        'GroupBoxIndex
        '
        Me.GroupBoxIndex.Controls.Add(Me.rbtIndexRedact)
        Me.GroupBoxIndex.Controls.Add(Me.rbtIndexWithoutZero)
        Me.GroupBoxIndex.Controls.Add(Me.rbtIndexWithZero)
        Me.GroupBoxIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxIndex.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxIndex.Location = New System.Drawing.Point(3, 115)
        Me.GroupBoxIndex.Name = "GroupBoxIndex"
        Me.GroupBoxIndex.Size = New System.Drawing.Size(613, 59)
        Me.GroupBoxIndex.TabIndex = 15
        Me.GroupBoxIndex.TabStop = False
        Me.GroupBoxIndex.Text = "Вид индекса дисциплин/модулей/практик/ГИА"
        '
        'rbtIndexRedact
        '
        Me.rbtIndexRedact.AutoSize = True
        Me.rbtIndexRedact.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIndexRedact.Location = New System.Drawing.Point(227, 21)
        Me.rbtIndexRedact.Name = "rbtIndexRedact"
        Me.rbtIndexRedact.Size = New System.Drawing.Size(220, 18)
        Me.rbtIndexRedact.TabIndex = 4
        Me.rbtIndexRedact.Tag = ""
        Me.rbtIndexRedact.Text = "редактируемый в ручном режиме"
        Me.rbtIndexRedact.UseVisualStyleBackColor = True
        '
        'rbtIndexWithoutZero
        '
        Me.rbtIndexWithoutZero.AutoSize = True
        Me.rbtIndexWithoutZero.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIndexWithoutZero.Location = New System.Drawing.Point(6, 39)
        Me.rbtIndexWithoutZero.Name = "rbtIndexWithoutZero"
        Me.rbtIndexWithoutZero.Size = New System.Drawing.Size(178, 18)
        Me.rbtIndexWithoutZero.TabIndex = 3
        Me.rbtIndexWithoutZero.Tag = ""
        Me.rbtIndexWithoutZero.Text = "без нуля (например, Б1.1)"
        Me.rbtIndexWithoutZero.UseVisualStyleBackColor = True
        '
        'rbtIndexWithZero
        '
        Me.rbtIndexWithZero.AutoSize = True
        Me.rbtIndexWithZero.Checked = True
        Me.rbtIndexWithZero.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIndexWithZero.Location = New System.Drawing.Point(6, 20)
        Me.rbtIndexWithZero.Name = "rbtIndexWithZero"
        Me.rbtIndexWithZero.Size = New System.Drawing.Size(180, 18)
        Me.rbtIndexWithZero.TabIndex = 2
        Me.rbtIndexWithZero.TabStop = True
        Me.rbtIndexWithZero.Tag = ""
        Me.rbtIndexWithZero.Text = "с нулем (например, Б1.01)"
        Me.rbtIndexWithZero.UseVisualStyleBackColor = True
        '
        'chkNotAutoSortIndex
        '
        Me.chkNotAutoSortIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNotAutoSortIndex.Location = New System.Drawing.Point(3, 180)
        Me.chkNotAutoSortIndex.Name = "chkNotAutoSortIndex"
        Me.chkNotAutoSortIndex.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNotAutoSortIndex.Properties.Appearance.Options.UseFont = True
        Me.chkNotAutoSortIndex.Properties.Appearance.Options.UseTextOptions = True
        Me.chkNotAutoSortIndex.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkNotAutoSortIndex.Properties.AutoHeight = False
        Me.chkNotAutoSortIndex.Properties.Caption = "Отключить автоматическую сортировку дисциплин/практик/ГИА"
        Me.chkNotAutoSortIndex.Size = New System.Drawing.Size(613, 16)
        Me.chkNotAutoSortIndex.TabIndex = 17
        '
        'grFooterSettings
        '
        Me.grFooterSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grFooterSettings.Controls.Add(Me.chkWithoutOP)
        Me.grFooterSettings.Controls.Add(Me.chkWithoutPAtt)
        Me.grFooterSettings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grFooterSettings.Location = New System.Drawing.Point(3, 225)
        Me.grFooterSettings.Name = "grFooterSettings"
        Me.grFooterSettings.Size = New System.Drawing.Size(620, 56)
        Me.grFooterSettings.TabIndex = 17
        Me.grFooterSettings.TabStop = False
        Me.grFooterSettings.Text = "Особенности расчетов в ""подвале"""
        Me.grFooterSettings.Visible = False
        '
        'chkWithoutOP
        '
        Me.chkWithoutOP.Location = New System.Drawing.Point(6, 34)
        Me.chkWithoutOP.Name = "chkWithoutOP"
        Me.chkWithoutOP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkWithoutOP.Properties.Appearance.Options.UseFont = True
        Me.chkWithoutOP.Properties.Appearance.Options.UseTextOptions = True
        Me.chkWithoutOP.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkWithoutOP.Properties.AutoHeight = False
        Me.chkWithoutOP.Properties.Caption = "не учитывать часы общеобразовательной подготовки в общем объеме ОП"
        Me.chkWithoutOP.Size = New System.Drawing.Size(608, 18)
        Me.chkWithoutOP.TabIndex = 16
        '
        'chkWithoutPAtt
        '
        Me.chkWithoutPAtt.Location = New System.Drawing.Point(6, 15)
        Me.chkWithoutPAtt.Name = "chkWithoutPAtt"
        Me.chkWithoutPAtt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkWithoutPAtt.Properties.Appearance.Options.UseFont = True
        Me.chkWithoutPAtt.Properties.Appearance.Options.UseTextOptions = True
        Me.chkWithoutPAtt.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkWithoutPAtt.Properties.AutoHeight = False
        Me.chkWithoutPAtt.Properties.Caption = "не учитывать часы промежуточной аттестации в общем объеме ОП"
        Me.chkWithoutPAtt.Size = New System.Drawing.Size(608, 18)
        Me.chkWithoutPAtt.TabIndex = 15
        '
        'DialogPlanSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(634, 461)
        Me.Controls.Add(Me.TabControlPlanSetting)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogPlanSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настройки для плана"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxDV.ResumeLayout(False)
        Me.GroupBoxDV.PerformLayout()
        CType(Me.chkCollapseBlkInOtherTab.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBlockIndex.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDVBInDVB.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBlockName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNoCmptInHeadDVB.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkElectDiscInBasePart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNotEqualVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNotEqualCtrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNotEqualAny.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxNagr.ResumeLayout(False)
        Me.GroupBoxNagr.PerformLayout()
        CType(Me.chkNotIncludeFacult.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNotIncludePhizk.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHinW54OldSPO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDiffPr.ResumeLayout(False)
        Me.GroupBoxDiffPr.PerformLayout()
        CType(Me.chkPractInPr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkYPrWithTO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowDatePract.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkImportKafFromPlan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDiffPrInSes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxGIA.ResumeLayout(False)
        Me.GroupBoxGIA.PerformLayout()
        CType(Me.chkOnlyGinGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxReserve.ResumeLayout(False)
        Me.GroupBoxReserve.PerformLayout()
        CType(Me.chkNotIncludeDistH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOST.ResumeLayout(False)
        Me.GroupBoxOST.PerformLayout()
        CType(Me.chkCmptParentFromChild.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPlanSetting.ResumeLayout(False)
        Me.tpDV.ResumeLayout(False)
        Me.tpPrAndGIA.ResumeLayout(False)
        Me.tpNagrHours.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.chkSPOPAttMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsDifferentHinZET.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxKontR.ResumeLayout(False)
        CType(Me.chkKontRInSvod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKontRSumInSvod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOther.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.chkRedactEduType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbNameStud.ResumeLayout(False)
        CType(Me.txtNameStud.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseNotCalcInNagr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbEduPartCaption.ResumeLayout(False)
        CType(Me.txtEduPartCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMarkingCxcFK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowHideProgramm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxEduTypeAsp.ResumeLayout(False)
        Me.GroupBoxEduTypeAsp.PerformLayout()
        CType(Me.cmbEduTypeAsp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPeriodName.ResumeLayout(False)
        Me.GroupBoxPeriodName.PerformLayout()
        CType(Me.txtPeriodAbbr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriodName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxIndex.ResumeLayout(False)
        Me.GroupBoxIndex.PerformLayout()
        CType(Me.chkNotAutoSortIndex.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grFooterSettings.ResumeLayout(False)
        CType(Me.chkWithoutOP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWithoutPAtt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDV As System.Windows.Forms.GroupBox
    Friend WithEvents chkNotEqualVZ As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNotEqualCtrl As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNotEqualAny As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents rbtNotEqual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEqual As System.Windows.Forms.RadioButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupBoxNagr As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkNotIncludeFacult As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNotIncludePhizk As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDiffPr As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiffPrInSes As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGIA As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkOnlyGinGYP As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkElectDiscInBasePart As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNoCmptInHeadDVB As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupBoxReserve As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAudH As System.Windows.Forms.RadioButton
    Friend WithEvents rbtKontactH As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbtOnlyAudHAndCtrlH As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxOST As System.Windows.Forms.GroupBox
    Friend WithEvents rbtSUOS As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFGOS As System.Windows.Forms.RadioButton
    Friend WithEvents chkImportKafFromPlan As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkCmptParentFromChild As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TabControlPlanSetting As System.Windows.Forms.TabControl
    Friend WithEvents tpDV As System.Windows.Forms.TabPage
    Friend WithEvents tpPrAndGIA As System.Windows.Forms.TabPage
    Friend WithEvents tpNagrHours As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxKontR As System.Windows.Forms.GroupBox
    Friend WithEvents tpOther As System.Windows.Forms.TabPage
    Friend WithEvents chkKontRInSvod As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkKontRSumInSvod As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbBlockName As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupBoxIndex As System.Windows.Forms.GroupBox
    Friend WithEvents rbtIndexWithoutZero As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIndexWithZero As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxEduTypeAsp As System.Windows.Forms.GroupBox
    Friend WithEvents cmbEduTypeAsp As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rbtIndexRedact As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowDatePract As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNotAutoSortIndex As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkYPrWithTO As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDVBInDVB As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsDifferentHinZET As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents rbtKontactHAndCtrlH As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBlockIndex As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxPeriodName As System.Windows.Forms.GroupBox
    Friend WithEvents txtPeriodAbbr As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkCollapseBlkInOtherTab As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowHideProgramm As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHinW54OldSPO As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUseNotCalcInNagr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents gbEduPartCaption As System.Windows.Forms.GroupBox
    Friend WithEvents txtEduPartCaption As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkMarkingCxcFK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNotIncludeDistH As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grbNameStud As System.Windows.Forms.GroupBox
    Friend WithEvents txtNameStud As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkPractInPr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRedactEduType As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkSPOPAttMode As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grFooterSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkWithoutOP As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkWithoutPAtt As DevExpress.XtraEditors.CheckEdit
End Class
