Partial Class DialogPrint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogPrint))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSaveGlobalParam = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkPrintSelect = New System.Windows.Forms.CheckBox()
        Me.chkPrintTitle = New System.Windows.Forms.CheckBox()
        Me.chkPrintCmpt = New System.Windows.Forms.CheckBox()
        Me.chkPrintPractices = New System.Windows.Forms.CheckBox()
        Me.chkPrintPivotTbl = New System.Windows.Forms.CheckBox()
        Me.chkPrintCD = New System.Windows.Forms.CheckBox()
        Me.chkPrintNorms = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkPrintGYP = New System.Windows.Forms.CheckBox()
        Me.chkPrintCmptDistr = New System.Windows.Forms.CheckBox()
        Me.chkPrintKP = New System.Windows.Forms.CheckBox()
        Me.chkPrintIGA = New System.Windows.Forms.CheckBox()
        Me.chkPrintCourses = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.chkPrintKaf = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideEmptyCourses = New System.Windows.Forms.CheckBox()
        Me.chkPrintSpec = New System.Windows.Forms.CheckBox()
        Me.chkPrintReduceTbl = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_Kafedra = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numPrintCopy = New System.Windows.Forms.NumericUpDown()
        Me.chkTitleS_Facultet = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_Odobr = New System.Windows.Forms.CheckBox()
        Me.gbTitleSettings = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkTitleS_Sogl = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_OdobrProtocol = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_Utv = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_HideCheckVD = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_UchYear = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_DateUtv = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_SpecCode = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_HidePS = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_YearBegin = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_Kvalif = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_HideVD = New System.Windows.Forms.CheckBox()
        Me.chkTitleS_HideGrPS = New System.Windows.Forms.CheckBox()
        Me.pSPOProfInfo = New System.Windows.Forms.Panel()
        Me.cmbSPOProfInfoMode = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkTitleS_PrintPrefix = New System.Windows.Forms.CheckBox()
        Me.bAddPDFTitle = New System.Windows.Forms.Button()
        Me.lblPDFTitle = New System.Windows.Forms.Label()
        Me.txtPDFTitle = New System.Windows.Forms.TextBox()
        Me.chkRedact = New System.Windows.Forms.CheckBox()
        Me.chkMilitary = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkPrintPlan = New System.Windows.Forms.CheckBox()
        Me.grbScale = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numWidthPlan = New System.Windows.Forms.NumericUpDown()
        Me.rbWidthPlan = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numScalePlan = New System.Windows.Forms.NumericUpDown()
        Me.rbScalePlan = New System.Windows.Forms.RadioButton()
        Me.chkRowAlignLeft = New System.Windows.Forms.CheckBox()
        Me.chkPrintFooter = New System.Windows.Forms.CheckBox()
        Me.chkPrintNote = New System.Windows.Forms.CheckBox()
        Me.chkPrintCourseFIO = New System.Windows.Forms.CheckBox()
        Me.chkNoExpandAllDetails = New System.Windows.Forms.CheckBox()
        Me.chkPlan_HideСчитатьВПлане = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_PrintSesGr = New System.Windows.Forms.CheckBox()
        Me.chkPivot_Note = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkGYPS_HideSvod = New System.Windows.Forms.CheckBox()
        Me.gbGYP = New System.Windows.Forms.GroupBox()
        Me.rbGYPS_PrintCoursesWithCont = New System.Windows.Forms.CheckBox()
        Me.rbGYPS_PrintActiveCourse = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_PrintNumCourse = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_PrintSvodActiveCourse = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideSvodDO = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideSesWithoutDate = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideContingent = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideDays = New System.Windows.Forms.CheckBox()
        Me.chkGYPS_HideEdu = New System.Windows.Forms.CheckBox()
        Me.chkReadablePDF_GYP = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkPrintReduce_HideOc = New System.Windows.Forms.CheckBox()
        Me.panelPAtt = New System.Windows.Forms.Panel()
        Me.chkPrintReduce_HideNotReduce = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkPrintPSCmpt = New System.Windows.Forms.CheckBox()
        Me.panelCmptPS = New System.Windows.Forms.Panel()
        Me.chkPrintCmptPS_OnlyVisible = New System.Windows.Forms.CheckBox()
        Me.chkPrintCmptPS = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkPrintCmptPS_HideEmpty = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.gbCourses = New System.Windows.Forms.GroupBox()
        Me.chkHideDateTimeCourse = New System.Windows.Forms.CheckBox()
        Me.rbPrintSelectedCourses = New System.Windows.Forms.RadioButton()
        Me.rbPrintNoEmptyCourses = New System.Windows.Forms.RadioButton()
        Me.rbPrintAllCourses = New System.Windows.Forms.RadioButton()
        Me.chkCmbCourses = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.pPrint = New System.Windows.Forms.Panel()
        Me.pCopy = New System.Windows.Forms.Panel()
        Me.chkSavePath = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.bPathForCopy = New System.Windows.Forms.Button()
        Me.txtPathForCopy = New System.Windows.Forms.TextBox()
        Me.pExcel = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.rbXLS = New System.Windows.Forms.RadioButton()
        Me.rbXLSX = New System.Windows.Forms.RadioButton()
        Me.pPlan = New System.Windows.Forms.Panel()
        Me.gbPlanHideSettings = New System.Windows.Forms.GroupBox()
        Me.chkPlan_HideKafName = New System.Windows.Forms.CheckBox()
        Me.chkPlan_HideCmpt = New System.Windows.Forms.CheckBox()
        Me.chkHideVZWithoutHours = New System.Windows.Forms.CheckBox()
        Me.linkPlanHideSettings = New System.Windows.Forms.LinkLabel()
        Me.pAsp2022 = New System.Windows.Forms.Panel()
        Me.chkPrintBasePartAttAsp2022 = New System.Windows.Forms.CheckBox()
        Me.chkPrintNIPartAttAsp2022 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.gbColontitle = New System.Windows.Forms.GroupBox()
        Me.chkHideUserName = New System.Windows.Forms.CheckBox()
        Me.chkHideDateTime = New System.Windows.Forms.CheckBox()
        Me.chkSetColorDiffPr = New System.Windows.Forms.CheckBox()
        Me.chkRepeatIndex = New System.Windows.Forms.CheckBox()
        Me.chkPrintWeekInHeader = New System.Windows.Forms.CheckBox()
        Me.chkPrintPlanSvod = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllProfil = New System.Windows.Forms.CheckBox()
        Me.chkElectSign = New System.Windows.Forms.CheckBox()
        Me.btnElectSignSettings = New System.Windows.Forms.Button()
        Me.btnGYPSign = New System.Windows.Forms.Button()
        Me.bPersGrSettings = New System.Windows.Forms.Button()
        Me.bEduPartSettings = New System.Windows.Forms.Button()
        Me.bNIRPartSettings = New System.Windows.Forms.Button()
        Me.btnEduPartSign = New System.Windows.Forms.Button()
        Me.btnNIPartSign = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkPersonalGYP = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkPrintNote_HideHeader = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkHideHeaderFooter = New System.Windows.Forms.CheckBox()
        Me.pPivotTbl = New System.Windows.Forms.Panel()
        Me.pPivotNote = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkPrintAuds = New System.Windows.Forms.CheckBox()
        Me.chkPrintPrPrep = New System.Windows.Forms.CheckBox()
        Me.chkPrintOPStruct = New System.Windows.Forms.CheckBox()
        Me.pPlSvod = New System.Windows.Forms.Panel()
        Me.chkPSvod_HideKaf = New System.Windows.Forms.CheckBox()
        Me.chkReadablePDF_Title = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkPrintPlanEduPart = New System.Windows.Forms.CheckBox()
        Me.chkPrintPlanNIPart = New System.Windows.Forms.CheckBox()
        Me.pAspFGT2022 = New System.Windows.Forms.Panel()
        Me.chkSavePrintParam = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHidePrintForm = New DevExpress.XtraEditors.CheckEdit()
        Me.NIRPartSettings = New UPVODLL.ucPrintHeaderSettings()
        Me.GrHeadSettings = New UPVODLL.ucPrintHeaderSettings()
        Me.EduPartSettings = New UPVODLL.ucPrintHeaderSettings()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPrintCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTitleSettings.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pSPOProfInfo.SuspendLayout()
        Me.grbScale.SuspendLayout()
        CType(Me.numWidthPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScalePlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGYP.SuspendLayout()
        Me.panelPAtt.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelCmptPS.SuspendLayout()
        Me.gbCourses.SuspendLayout()
        CType(Me.chkCmbCourses.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPrint.SuspendLayout()
        Me.pCopy.SuspendLayout()
        Me.pExcel.SuspendLayout()
        Me.pPlan.SuspendLayout()
        Me.gbPlanHideSettings.SuspendLayout()
        Me.pAsp2022.SuspendLayout()
        Me.gbColontitle.SuspendLayout()
        Me.pPivotTbl.SuspendLayout()
        Me.pPivotNote.SuspendLayout()
        Me.pPlSvod.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pAspFGT2022.SuspendLayout()
        CType(Me.chkSavePrintParam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHidePrintForm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveGlobalParam, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDefault, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(479, 658)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(409, 46)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnSaveGlobalParam
        '
        Me.btnSaveGlobalParam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveGlobalParam.Location = New System.Drawing.Point(3, 3)
        Me.btnSaveGlobalParam.Name = "btnSaveGlobalParam"
        Me.btnSaveGlobalParam.Size = New System.Drawing.Size(145, 40)
        Me.btnSaveGlobalParam.TabIndex = 3
        Me.btnSaveGlobalParam.Text = "Сохранить как глобальные параметры"
        Me.btnSaveGlobalParam.Visible = False
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDefault.Location = New System.Drawing.Point(154, 10)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(88, 25)
        Me.btnDefault.TabIndex = 2
        Me.btnDefault.Text = "По умолчанию"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(250, 10)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(70, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(332, 10)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'chkPrintSelect
        '
        Me.chkPrintSelect.AutoSize = True
        Me.chkPrintSelect.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintSelect.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPrintSelect.Location = New System.Drawing.Point(14, 11)
        Me.chkPrintSelect.Name = "chkPrintSelect"
        Me.chkPrintSelect.Size = New System.Drawing.Size(97, 19)
        Me.chkPrintSelect.TabIndex = 1
        Me.chkPrintSelect.Text = "Все вкладки"
        Me.chkPrintSelect.UseVisualStyleBackColor = False
        '
        'chkPrintTitle
        '
        Me.chkPrintTitle.BackColor = System.Drawing.Color.White
        Me.chkPrintTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintTitle.ForeColor = System.Drawing.Color.Black
        Me.chkPrintTitle.Location = New System.Drawing.Point(14, 57)
        Me.chkPrintTitle.Name = "chkPrintTitle"
        Me.chkPrintTitle.Size = New System.Drawing.Size(61, 19)
        Me.chkPrintTitle.TabIndex = 2
        Me.chkPrintTitle.Tag = "Title"
        Me.chkPrintTitle.Text = "Титул"
        Me.chkPrintTitle.UseVisualStyleBackColor = False
        '
        'chkPrintCmpt
        '
        Me.chkPrintCmpt.AutoSize = True
        Me.chkPrintCmpt.BackColor = System.Drawing.Color.White
        Me.chkPrintCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCmpt.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCmpt.Location = New System.Drawing.Point(6, 17)
        Me.chkPrintCmpt.Name = "chkPrintCmpt"
        Me.chkPrintCmpt.Size = New System.Drawing.Size(95, 19)
        Me.chkPrintCmpt.TabIndex = 4
        Me.chkPrintCmpt.Tag = "CmptList"
        Me.chkPrintCmpt.Text = "Cправочник"
        Me.chkPrintCmpt.UseVisualStyleBackColor = False
        '
        'chkPrintPractices
        '
        Me.chkPrintPractices.AutoSize = True
        Me.chkPrintPractices.BackColor = System.Drawing.Color.White
        Me.chkPrintPractices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPractices.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPractices.Location = New System.Drawing.Point(5, 97)
        Me.chkPrintPractices.Name = "chkPrintPractices"
        Me.chkPrintPractices.Size = New System.Drawing.Size(82, 19)
        Me.chkPrintPractices.TabIndex = 5
        Me.chkPrintPractices.Text = "Практики"
        Me.chkPrintPractices.UseVisualStyleBackColor = False
        '
        'chkPrintPivotTbl
        '
        Me.chkPrintPivotTbl.AutoSize = True
        Me.chkPrintPivotTbl.BackColor = System.Drawing.Color.White
        Me.chkPrintPivotTbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPivotTbl.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPivotTbl.Location = New System.Drawing.Point(2, 5)
        Me.chkPrintPivotTbl.Name = "chkPrintPivotTbl"
        Me.chkPrintPivotTbl.Size = New System.Drawing.Size(55, 19)
        Me.chkPrintPivotTbl.TabIndex = 7
        Me.chkPrintPivotTbl.Tag = "PivotTbl"
        Me.chkPrintPivotTbl.Text = "Свод"
        Me.chkPrintPivotTbl.UseVisualStyleBackColor = False
        '
        'chkPrintCD
        '
        Me.chkPrintCD.AutoSize = True
        Me.chkPrintCD.BackColor = System.Drawing.Color.White
        Me.chkPrintCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCD.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCD.Location = New System.Drawing.Point(238, 51)
        Me.chkPrintCD.Name = "chkPrintCD"
        Me.chkPrintCD.Size = New System.Drawing.Size(134, 19)
        Me.chkPrintCD.TabIndex = 8
        Me.chkPrintCD.Tag = "CD"
        Me.chkPrintCD.Text = "Диаграмма курсов"
        Me.chkPrintCD.UseVisualStyleBackColor = False
        '
        'chkPrintNorms
        '
        Me.chkPrintNorms.AutoSize = True
        Me.chkPrintNorms.BackColor = System.Drawing.Color.White
        Me.chkPrintNorms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintNorms.ForeColor = System.Drawing.Color.Black
        Me.chkPrintNorms.Location = New System.Drawing.Point(441, 51)
        Me.chkPrintNorms.Name = "chkPrintNorms"
        Me.chkPrintNorms.Size = New System.Drawing.Size(67, 19)
        Me.chkPrintNorms.TabIndex = 9
        Me.chkPrintNorms.Text = "Нормы"
        Me.chkPrintNorms.UseVisualStyleBackColor = False
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.BackColor = System.Drawing.Color.White
        Me.chkPrintPreview.Checked = True
        Me.chkPrintPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPreview.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPrintPreview.Location = New System.Drawing.Point(233, 3)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(195, 19)
        Me.chkPrintPreview.TabIndex = 10
        Me.chkPrintPreview.Text = "Предварительный просмотр"
        Me.chkPrintPreview.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.printer
        Me.PictureBox1.InitialImage = My.Resources.Resources.printer
        Me.PictureBox1.Location = New System.Drawing.Point(672, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 27)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'chkPrintGYP
        '
        Me.chkPrintGYP.BackColor = System.Drawing.Color.White
        Me.chkPrintGYP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintGYP.ForeColor = System.Drawing.Color.Black
        Me.chkPrintGYP.Location = New System.Drawing.Point(14, 222)
        Me.chkPrintGYP.Name = "chkPrintGYP"
        Me.chkPrintGYP.Size = New System.Drawing.Size(72, 19)
        Me.chkPrintGYP.TabIndex = 12
        Me.chkPrintGYP.Tag = "GYP"
        Me.chkPrintGYP.Text = "График"
        Me.chkPrintGYP.UseVisualStyleBackColor = False
        '
        'chkPrintCmptDistr
        '
        Me.chkPrintCmptDistr.AutoSize = True
        Me.chkPrintCmptDistr.BackColor = System.Drawing.Color.White
        Me.chkPrintCmptDistr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCmptDistr.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCmptDistr.Location = New System.Drawing.Point(106, 17)
        Me.chkPrintCmptDistr.Name = "chkPrintCmptDistr"
        Me.chkPrintCmptDistr.Size = New System.Drawing.Size(117, 19)
        Me.chkPrintCmptDistr.TabIndex = 13
        Me.chkPrintCmptDistr.Tag = "CmptDistr"
        Me.chkPrintCmptDistr.Text = "Распределение"
        Me.chkPrintCmptDistr.UseVisualStyleBackColor = False
        '
        'chkPrintKP
        '
        Me.chkPrintKP.AutoSize = True
        Me.chkPrintKP.BackColor = System.Drawing.Color.White
        Me.chkPrintKP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintKP.ForeColor = System.Drawing.Color.Black
        Me.chkPrintKP.Location = New System.Drawing.Point(5, 75)
        Me.chkPrintKP.Name = "chkPrintKP"
        Me.chkPrintKP.Size = New System.Drawing.Size(82, 19)
        Me.chkPrintKP.TabIndex = 14
        Me.chkPrintKP.Tag = "KP"
        Me.chkPrintKP.Text = "Курсовые"
        Me.chkPrintKP.UseVisualStyleBackColor = False
        '
        'chkPrintIGA
        '
        Me.chkPrintIGA.AutoSize = True
        Me.chkPrintIGA.BackColor = System.Drawing.Color.White
        Me.chkPrintIGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintIGA.ForeColor = System.Drawing.Color.Black
        Me.chkPrintIGA.Location = New System.Drawing.Point(238, 75)
        Me.chkPrintIGA.Name = "chkPrintIGA"
        Me.chkPrintIGA.Size = New System.Drawing.Size(49, 19)
        Me.chkPrintIGA.TabIndex = 15
        Me.chkPrintIGA.Tag = "IGA"
        Me.chkPrintIGA.Text = "ГИА"
        Me.chkPrintIGA.UseVisualStyleBackColor = False
        '
        'chkPrintCourses
        '
        Me.chkPrintCourses.AutoSize = True
        Me.chkPrintCourses.BackColor = System.Drawing.Color.White
        Me.chkPrintCourses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCourses.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCourses.Location = New System.Drawing.Point(5, 156)
        Me.chkPrintCourses.Name = "chkPrintCourses"
        Me.chkPrintCourses.Size = New System.Drawing.Size(61, 19)
        Me.chkPrintCourses.TabIndex = 16
        Me.chkPrintCourses.Tag = "Plan"
        Me.chkPrintCourses.Text = "Курсы"
        Me.chkPrintCourses.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.zoom
        Me.PictureBox2.InitialImage = My.Resources.Resources.printer
        Me.PictureBox2.Location = New System.Drawing.Point(433, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(26, 27)
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        '
        'chkPrintKaf
        '
        Me.chkPrintKaf.AutoSize = True
        Me.chkPrintKaf.BackColor = System.Drawing.Color.White
        Me.chkPrintKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintKaf.ForeColor = System.Drawing.Color.Black
        Me.chkPrintKaf.Location = New System.Drawing.Point(238, 97)
        Me.chkPrintKaf.Name = "chkPrintKaf"
        Me.chkPrintKaf.Size = New System.Drawing.Size(82, 19)
        Me.chkPrintKaf.TabIndex = 25
        Me.chkPrintKaf.Tag = "CD"
        Me.chkPrintKaf.Text = "Кафедры"
        Me.chkPrintKaf.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideEmptyCourses
        '
        Me.chkGYPS_HideEmptyCourses.AutoSize = True
        Me.chkGYPS_HideEmptyCourses.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideEmptyCourses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideEmptyCourses.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideEmptyCourses.Location = New System.Drawing.Point(5, 11)
        Me.chkGYPS_HideEmptyCourses.Name = "chkGYPS_HideEmptyCourses"
        Me.chkGYPS_HideEmptyCourses.Size = New System.Drawing.Size(164, 19)
        Me.chkGYPS_HideEmptyCourses.TabIndex = 28
        Me.chkGYPS_HideEmptyCourses.Tag = "Gyp"
        Me.chkGYPS_HideEmptyCourses.Text = "Скрывать пустые курсы"
        Me.chkGYPS_HideEmptyCourses.UseVisualStyleBackColor = False
        '
        'chkPrintSpec
        '
        Me.chkPrintSpec.AutoSize = True
        Me.chkPrintSpec.BackColor = System.Drawing.Color.White
        Me.chkPrintSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintSpec.ForeColor = System.Drawing.Color.Black
        Me.chkPrintSpec.Location = New System.Drawing.Point(441, 97)
        Me.chkPrintSpec.Name = "chkPrintSpec"
        Me.chkPrintSpec.Size = New System.Drawing.Size(58, 19)
        Me.chkPrintSpec.TabIndex = 29
        Me.chkPrintSpec.Tag = "SpecA"
        Me.chkPrintSpec.Text = "Спец."
        Me.chkPrintSpec.UseVisualStyleBackColor = False
        '
        'chkPrintReduceTbl
        '
        Me.chkPrintReduceTbl.AutoSize = True
        Me.chkPrintReduceTbl.BackColor = System.Drawing.Color.White
        Me.chkPrintReduceTbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintReduceTbl.ForeColor = System.Drawing.Color.Black
        Me.chkPrintReduceTbl.Location = New System.Drawing.Point(5, 5)
        Me.chkPrintReduceTbl.Name = "chkPrintReduceTbl"
        Me.chkPrintReduceTbl.Size = New System.Drawing.Size(125, 19)
        Me.chkPrintReduceTbl.TabIndex = 30
        Me.chkPrintReduceTbl.Tag = "PivotTbl"
        Me.chkPrintReduceTbl.Text = "Переаттестация"
        Me.chkPrintReduceTbl.UseVisualStyleBackColor = False
        '
        'chkTitleS_Kafedra
        '
        Me.chkTitleS_Kafedra.AutoSize = True
        Me.chkTitleS_Kafedra.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Kafedra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Kafedra.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Kafedra.Location = New System.Drawing.Point(6, 14)
        Me.chkTitleS_Kafedra.Name = "chkTitleS_Kafedra"
        Me.chkTitleS_Kafedra.Size = New System.Drawing.Size(80, 19)
        Me.chkTitleS_Kafedra.TabIndex = 31
        Me.chkTitleS_Kafedra.Tag = "Title"
        Me.chkTitleS_Kafedra.Text = "Кафедра"
        Me.chkTitleS_Kafedra.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(499, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Кол-во копий:"
        '
        'numPrintCopy
        '
        Me.numPrintCopy.Location = New System.Drawing.Point(591, 4)
        Me.numPrintCopy.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPrintCopy.Name = "numPrintCopy"
        Me.numPrintCopy.Size = New System.Drawing.Size(41, 20)
        Me.numPrintCopy.TabIndex = 33
        Me.numPrintCopy.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkTitleS_Facultet
        '
        Me.chkTitleS_Facultet.AutoSize = True
        Me.chkTitleS_Facultet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Facultet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Facultet.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Facultet.Location = New System.Drawing.Point(91, 14)
        Me.chkTitleS_Facultet.Name = "chkTitleS_Facultet"
        Me.chkTitleS_Facultet.Size = New System.Drawing.Size(90, 19)
        Me.chkTitleS_Facultet.TabIndex = 34
        Me.chkTitleS_Facultet.Tag = "Title"
        Me.chkTitleS_Facultet.Text = "Факультет"
        Me.chkTitleS_Facultet.UseVisualStyleBackColor = False
        '
        'chkTitleS_Odobr
        '
        Me.chkTitleS_Odobr.AutoSize = True
        Me.chkTitleS_Odobr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Odobr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Odobr.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Odobr.Location = New System.Drawing.Point(6, 56)
        Me.chkTitleS_Odobr.Name = "chkTitleS_Odobr"
        Me.chkTitleS_Odobr.Size = New System.Drawing.Size(108, 19)
        Me.chkTitleS_Odobr.TabIndex = 36
        Me.chkTitleS_Odobr.Tag = "Title"
        Me.chkTitleS_Odobr.Text = "План одобрен"
        Me.chkTitleS_Odobr.UseVisualStyleBackColor = False
        '
        'gbTitleSettings
        '
        Me.gbTitleSettings.Controls.Add(Me.GroupBox2)
        Me.gbTitleSettings.Controls.Add(Me.pSPOProfInfo)
        Me.gbTitleSettings.Controls.Add(Me.chkTitleS_PrintPrefix)
        Me.gbTitleSettings.Controls.Add(Me.bAddPDFTitle)
        Me.gbTitleSettings.Controls.Add(Me.lblPDFTitle)
        Me.gbTitleSettings.Controls.Add(Me.txtPDFTitle)
        Me.gbTitleSettings.Controls.Add(Me.chkRedact)
        Me.gbTitleSettings.Controls.Add(Me.chkMilitary)
        Me.gbTitleSettings.Location = New System.Drawing.Point(12, 73)
        Me.gbTitleSettings.Name = "gbTitleSettings"
        Me.gbTitleSettings.Size = New System.Drawing.Size(874, 145)
        Me.gbTitleSettings.TabIndex = 37
        Me.gbTitleSettings.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Kafedra)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Sogl)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Facultet)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_OdobrProtocol)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Utv)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_HideCheckVD)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_UchYear)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_DateUtv)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_SpecCode)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_HidePS)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_YearBegin)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Odobr)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_Kvalif)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_HideVD)
        Me.GroupBox2.Controls.Add(Me.chkTitleS_HideGrPS)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 31)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(867, 80)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Скрыть"
        '
        'chkTitleS_Sogl
        '
        Me.chkTitleS_Sogl.AutoSize = True
        Me.chkTitleS_Sogl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Sogl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Sogl.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Sogl.Location = New System.Drawing.Point(559, 56)
        Me.chkTitleS_Sogl.Name = "chkTitleS_Sogl"
        Me.chkTitleS_Sogl.Size = New System.Drawing.Size(139, 19)
        Me.chkTitleS_Sogl.TabIndex = 67
        Me.chkTitleS_Sogl.Tag = "Title"
        Me.chkTitleS_Sogl.Text = "Поля согласования"
        Me.chkTitleS_Sogl.UseVisualStyleBackColor = False
        '
        'chkTitleS_OdobrProtocol
        '
        Me.chkTitleS_OdobrProtocol.AutoSize = True
        Me.chkTitleS_OdobrProtocol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_OdobrProtocol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_OdobrProtocol.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_OdobrProtocol.Location = New System.Drawing.Point(120, 56)
        Me.chkTitleS_OdobrProtocol.Name = "chkTitleS_OdobrProtocol"
        Me.chkTitleS_OdobrProtocol.Size = New System.Drawing.Size(149, 19)
        Me.chkTitleS_OdobrProtocol.TabIndex = 64
        Me.chkTitleS_OdobrProtocol.Tag = "Title"
        Me.chkTitleS_OdobrProtocol.Text = "Протокол одобрения"
        Me.chkTitleS_OdobrProtocol.UseVisualStyleBackColor = False
        '
        'chkTitleS_Utv
        '
        Me.chkTitleS_Utv.AutoSize = True
        Me.chkTitleS_Utv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Utv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Utv.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Utv.Location = New System.Drawing.Point(417, 56)
        Me.chkTitleS_Utv.Name = "chkTitleS_Utv"
        Me.chkTitleS_Utv.Size = New System.Drawing.Size(136, 19)
        Me.chkTitleS_Utv.TabIndex = 66
        Me.chkTitleS_Utv.Tag = "Title"
        Me.chkTitleS_Utv.Text = "Поля утверждения"
        Me.chkTitleS_Utv.UseVisualStyleBackColor = False
        '
        'chkTitleS_HideCheckVD
        '
        Me.chkTitleS_HideCheckVD.AutoSize = True
        Me.chkTitleS_HideCheckVD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_HideCheckVD.Checked = True
        Me.chkTitleS_HideCheckVD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTitleS_HideCheckVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_HideCheckVD.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_HideCheckVD.Location = New System.Drawing.Point(554, 35)
        Me.chkTitleS_HideCheckVD.Name = "chkTitleS_HideCheckVD"
        Me.chkTitleS_HideCheckVD.Size = New System.Drawing.Size(311, 19)
        Me.chkTitleS_HideCheckVD.TabIndex = 63
        Me.chkTitleS_HideCheckVD.Tag = "Title"
        Me.chkTitleS_HideCheckVD.Text = "Столбец ""+"" для выбранных видов деятельности"
        Me.chkTitleS_HideCheckVD.UseVisualStyleBackColor = False
        '
        'chkTitleS_UchYear
        '
        Me.chkTitleS_UchYear.AutoSize = True
        Me.chkTitleS_UchYear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_UchYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_UchYear.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_UchYear.Location = New System.Drawing.Point(187, 14)
        Me.chkTitleS_UchYear.Name = "chkTitleS_UchYear"
        Me.chkTitleS_UchYear.Size = New System.Drawing.Size(99, 19)
        Me.chkTitleS_UchYear.TabIndex = 37
        Me.chkTitleS_UchYear.Tag = "Title"
        Me.chkTitleS_UchYear.Text = "Учебный год"
        Me.chkTitleS_UchYear.UseVisualStyleBackColor = False
        '
        'chkTitleS_DateUtv
        '
        Me.chkTitleS_DateUtv.AutoSize = True
        Me.chkTitleS_DateUtv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_DateUtv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_DateUtv.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_DateUtv.Location = New System.Drawing.Point(275, 56)
        Me.chkTitleS_DateUtv.Name = "chkTitleS_DateUtv"
        Me.chkTitleS_DateUtv.Size = New System.Drawing.Size(136, 19)
        Me.chkTitleS_DateUtv.TabIndex = 60
        Me.chkTitleS_DateUtv.Tag = "Title"
        Me.chkTitleS_DateUtv.Text = "Дата утверждения"
        Me.chkTitleS_DateUtv.UseVisualStyleBackColor = False
        '
        'chkTitleS_SpecCode
        '
        Me.chkTitleS_SpecCode.AutoSize = True
        Me.chkTitleS_SpecCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_SpecCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_SpecCode.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_SpecCode.Location = New System.Drawing.Point(459, 14)
        Me.chkTitleS_SpecCode.Name = "chkTitleS_SpecCode"
        Me.chkTitleS_SpecCode.Size = New System.Drawing.Size(128, 19)
        Me.chkTitleS_SpecCode.TabIndex = 62
        Me.chkTitleS_SpecCode.Tag = "Title"
        Me.chkTitleS_SpecCode.Text = "Код направления"
        Me.chkTitleS_SpecCode.UseVisualStyleBackColor = False
        '
        'chkTitleS_HidePS
        '
        Me.chkTitleS_HidePS.AutoSize = True
        Me.chkTitleS_HidePS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_HidePS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_HidePS.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_HidePS.Location = New System.Drawing.Point(6, 35)
        Me.chkTitleS_HidePS.Name = "chkTitleS_HidePS"
        Me.chkTitleS_HidePS.Size = New System.Drawing.Size(127, 19)
        Me.chkTitleS_HidePS.TabIndex = 59
        Me.chkTitleS_HidePS.Tag = "Title"
        Me.chkTitleS_HidePS.Text = "Проф.стандарты"
        Me.chkTitleS_HidePS.UseVisualStyleBackColor = False
        '
        'chkTitleS_YearBegin
        '
        Me.chkTitleS_YearBegin.AutoSize = True
        Me.chkTitleS_YearBegin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_YearBegin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_YearBegin.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_YearBegin.Location = New System.Drawing.Point(292, 14)
        Me.chkTitleS_YearBegin.Name = "chkTitleS_YearBegin"
        Me.chkTitleS_YearBegin.Size = New System.Drawing.Size(161, 19)
        Me.chkTitleS_YearBegin.TabIndex = 61
        Me.chkTitleS_YearBegin.Tag = "Title"
        Me.chkTitleS_YearBegin.Text = "Год начала подготовки"
        Me.chkTitleS_YearBegin.UseVisualStyleBackColor = False
        '
        'chkTitleS_Kvalif
        '
        Me.chkTitleS_Kvalif.AutoSize = True
        Me.chkTitleS_Kvalif.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_Kvalif.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_Kvalif.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_Kvalif.Location = New System.Drawing.Point(593, 14)
        Me.chkTitleS_Kvalif.Name = "chkTitleS_Kvalif"
        Me.chkTitleS_Kvalif.Size = New System.Drawing.Size(114, 19)
        Me.chkTitleS_Kvalif.TabIndex = 57
        Me.chkTitleS_Kvalif.Tag = "Title"
        Me.chkTitleS_Kvalif.Text = "Квалификация"
        Me.chkTitleS_Kvalif.UseVisualStyleBackColor = False
        '
        'chkTitleS_HideVD
        '
        Me.chkTitleS_HideVD.AutoSize = True
        Me.chkTitleS_HideVD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_HideVD.Checked = True
        Me.chkTitleS_HideVD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTitleS_HideVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_HideVD.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_HideVD.Location = New System.Drawing.Point(320, 35)
        Me.chkTitleS_HideVD.Name = "chkTitleS_HideVD"
        Me.chkTitleS_HideVD.Size = New System.Drawing.Size(228, 19)
        Me.chkTitleS_HideVD.TabIndex = 50
        Me.chkTitleS_HideVD.Tag = "Title"
        Me.chkTitleS_HideVD.Text = "Невыбранные виды деятельности"
        Me.chkTitleS_HideVD.UseVisualStyleBackColor = False
        '
        'chkTitleS_HideGrPS
        '
        Me.chkTitleS_HideGrPS.AutoSize = True
        Me.chkTitleS_HideGrPS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_HideGrPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_HideGrPS.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_HideGrPS.Location = New System.Drawing.Point(139, 35)
        Me.chkTitleS_HideGrPS.Name = "chkTitleS_HideGrPS"
        Me.chkTitleS_HideGrPS.Size = New System.Drawing.Size(175, 19)
        Me.chkTitleS_HideGrPS.TabIndex = 53
        Me.chkTitleS_HideGrPS.Tag = "Title"
        Me.chkTitleS_HideGrPS.Text = "Группы проф.стандартов"
        Me.chkTitleS_HideGrPS.UseVisualStyleBackColor = False
        '
        'pSPOProfInfo
        '
        Me.pSPOProfInfo.Controls.Add(Me.cmbSPOProfInfoMode)
        Me.pSPOProfInfo.Controls.Add(Me.Label15)
        Me.pSPOProfInfo.Location = New System.Drawing.Point(500, 9)
        Me.pSPOProfInfo.Name = "pSPOProfInfo"
        Me.pSPOProfInfo.Size = New System.Drawing.Size(304, 24)
        Me.pSPOProfInfo.TabIndex = 65
        '
        'cmbSPOProfInfoMode
        '
        Me.cmbSPOProfInfoMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPOProfInfoMode.FormattingEnabled = True
        Me.cmbSPOProfInfoMode.Items.AddRange(New Object() {"как в перечне", "как в стандарте", "оба варианта"})
        Me.cmbSPOProfInfoMode.Location = New System.Drawing.Point(197, 1)
        Me.cmbSPOProfInfoMode.Name = "cmbSPOProfInfoMode"
        Me.cmbSPOProfInfoMode.Size = New System.Drawing.Size(102, 21)
        Me.cmbSPOProfInfoMode.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(190, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Печатать наименование профессий"
        '
        'chkTitleS_PrintPrefix
        '
        Me.chkTitleS_PrintPrefix.AutoSize = True
        Me.chkTitleS_PrintPrefix.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkTitleS_PrintPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkTitleS_PrintPrefix.ForeColor = System.Drawing.Color.Black
        Me.chkTitleS_PrintPrefix.Location = New System.Drawing.Point(307, 9)
        Me.chkTitleS_PrintPrefix.Name = "chkTitleS_PrintPrefix"
        Me.chkTitleS_PrintPrefix.Size = New System.Drawing.Size(193, 19)
        Me.chkTitleS_PrintPrefix.TabIndex = 58
        Me.chkTitleS_PrintPrefix.Tag = "Title"
        Me.chkTitleS_PrintPrefix.Text = "Печатать префикс профиля"
        Me.chkTitleS_PrintPrefix.UseVisualStyleBackColor = False
        '
        'bAddPDFTitle
        '
        Me.bAddPDFTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAddPDFTitle.Image = My.Resources.Resources.openHS
        Me.bAddPDFTitle.Location = New System.Drawing.Point(846, 115)
        Me.bAddPDFTitle.Name = "bAddPDFTitle"
        Me.bAddPDFTitle.Size = New System.Drawing.Size(24, 24)
        Me.bAddPDFTitle.TabIndex = 56
        Me.bAddPDFTitle.UseVisualStyleBackColor = True
        '
        'lblPDFTitle
        '
        Me.lblPDFTitle.AutoSize = True
        Me.lblPDFTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPDFTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDFTitle.Location = New System.Drawing.Point(3, 119)
        Me.lblPDFTitle.Name = "lblPDFTitle"
        Me.lblPDFTitle.Size = New System.Drawing.Size(154, 15)
        Me.lblPDFTitle.TabIndex = 55
        Me.lblPDFTitle.Text = "Файл для замены Титула"
        '
        'txtPDFTitle
        '
        Me.txtPDFTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPDFTitle.Location = New System.Drawing.Point(163, 115)
        Me.txtPDFTitle.Multiline = True
        Me.txtPDFTitle.Name = "txtPDFTitle"
        Me.txtPDFTitle.ReadOnly = True
        Me.txtPDFTitle.Size = New System.Drawing.Size(679, 24)
        Me.txtPDFTitle.TabIndex = 54
        '
        'chkRedact
        '
        Me.chkRedact.AutoSize = True
        Me.chkRedact.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkRedact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkRedact.ForeColor = System.Drawing.Color.Black
        Me.chkRedact.Location = New System.Drawing.Point(135, 9)
        Me.chkRedact.Name = "chkRedact"
        Me.chkRedact.Size = New System.Drawing.Size(166, 19)
        Me.chkRedact.TabIndex = 52
        Me.chkRedact.Tag = "Title"
        Me.chkRedact.Text = "Редактируемый шаблон"
        Me.chkRedact.UseVisualStyleBackColor = False
        '
        'chkMilitary
        '
        Me.chkMilitary.AutoSize = True
        Me.chkMilitary.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkMilitary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkMilitary.ForeColor = System.Drawing.Color.Black
        Me.chkMilitary.Location = New System.Drawing.Point(5, 9)
        Me.chkMilitary.Name = "chkMilitary"
        Me.chkMilitary.Size = New System.Drawing.Size(125, 19)
        Me.chkMilitary.TabIndex = 51
        Me.chkMilitary.Tag = "Title"
        Me.chkMilitary.Text = "Военный шаблон"
        Me.chkMilitary.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(433, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(2, 68)
        Me.Panel2.TabIndex = 41
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(230, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(2, 68)
        Me.Panel3.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(391, 318)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(497, 16)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "*Вид плана можно настроить в меню Вид-Настроить вид плана во вкладке План"
        '
        'chkPrintPlan
        '
        Me.chkPrintPlan.BackColor = System.Drawing.Color.White
        Me.chkPrintPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPlan.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPlan.Location = New System.Drawing.Point(14, 316)
        Me.chkPrintPlan.Name = "chkPrintPlan"
        Me.chkPrintPlan.Size = New System.Drawing.Size(58, 19)
        Me.chkPrintPlan.TabIndex = 43
        Me.chkPrintPlan.Tag = "Plan"
        Me.chkPrintPlan.Text = "План"
        Me.chkPrintPlan.UseVisualStyleBackColor = False
        '
        'grbScale
        '
        Me.grbScale.Controls.Add(Me.Label4)
        Me.grbScale.Controls.Add(Me.numWidthPlan)
        Me.grbScale.Controls.Add(Me.rbWidthPlan)
        Me.grbScale.Controls.Add(Me.Label3)
        Me.grbScale.Controls.Add(Me.numScalePlan)
        Me.grbScale.Controls.Add(Me.rbScalePlan)
        Me.grbScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic)
        Me.grbScale.Location = New System.Drawing.Point(3, 3)
        Me.grbScale.Name = "grbScale"
        Me.grbScale.Size = New System.Drawing.Size(330, 71)
        Me.grbScale.TabIndex = 45
        Me.grbScale.TabStop = False
        Me.grbScale.Text = "Масштабирование таблицы План"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(143, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 15)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "ширина страницы"
        '
        'numWidthPlan
        '
        Me.numWidthPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.numWidthPlan.Location = New System.Drawing.Point(96, 46)
        Me.numWidthPlan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numWidthPlan.Name = "numWidthPlan"
        Me.numWidthPlan.Size = New System.Drawing.Size(41, 21)
        Me.numWidthPlan.TabIndex = 37
        Me.numWidthPlan.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbWidthPlan
        '
        Me.rbWidthPlan.AutoSize = True
        Me.rbWidthPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbWidthPlan.ForeColor = System.Drawing.Color.Black
        Me.rbWidthPlan.Location = New System.Drawing.Point(6, 46)
        Me.rbWidthPlan.Name = "rbWidthPlan"
        Me.rbWidthPlan.Size = New System.Drawing.Size(88, 19)
        Me.rbWidthPlan.TabIndex = 36
        Me.rbWidthPlan.Text = "Подогнать"
        Me.rbWidthPlan.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(158, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 15)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "% от нормального размера"
        '
        'numScalePlan
        '
        Me.numScalePlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.numScalePlan.Location = New System.Drawing.Point(111, 18)
        Me.numScalePlan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numScalePlan.Name = "numScalePlan"
        Me.numScalePlan.Size = New System.Drawing.Size(41, 21)
        Me.numScalePlan.TabIndex = 34
        Me.numScalePlan.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'rbScalePlan
        '
        Me.rbScalePlan.AutoSize = True
        Me.rbScalePlan.Checked = True
        Me.rbScalePlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbScalePlan.ForeColor = System.Drawing.Color.Black
        Me.rbScalePlan.Location = New System.Drawing.Point(6, 18)
        Me.rbScalePlan.Name = "rbScalePlan"
        Me.rbScalePlan.Size = New System.Drawing.Size(105, 19)
        Me.rbScalePlan.TabIndex = 27
        Me.rbScalePlan.TabStop = True
        Me.rbScalePlan.Text = "Установить в"
        Me.rbScalePlan.UseVisualStyleBackColor = True
        '
        'chkRowAlignLeft
        '
        Me.chkRowAlignLeft.AutoSize = True
        Me.chkRowAlignLeft.BackColor = System.Drawing.Color.White
        Me.chkRowAlignLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkRowAlignLeft.ForeColor = System.Drawing.Color.Black
        Me.chkRowAlignLeft.Location = New System.Drawing.Point(339, 4)
        Me.chkRowAlignLeft.Name = "chkRowAlignLeft"
        Me.chkRowAlignLeft.Size = New System.Drawing.Size(304, 19)
        Me.chkRowAlignLeft.TabIndex = 46
        Me.chkRowAlignLeft.Tag = "Plan"
        Me.chkRowAlignLeft.Text = "Выравнивать все строки плана по левому краю"
        Me.chkRowAlignLeft.UseVisualStyleBackColor = False
        '
        'chkPrintFooter
        '
        Me.chkPrintFooter.AutoSize = True
        Me.chkPrintFooter.BackColor = System.Drawing.Color.White
        Me.chkPrintFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintFooter.ForeColor = System.Drawing.Color.Black
        Me.chkPrintFooter.Location = New System.Drawing.Point(664, 4)
        Me.chkPrintFooter.Name = "chkPrintFooter"
        Me.chkPrintFooter.Size = New System.Drawing.Size(159, 19)
        Me.chkPrintFooter.TabIndex = 47
        Me.chkPrintFooter.Tag = "Plan"
        Me.chkPrintFooter.Text = "Выводить итоги плана"
        Me.chkPrintFooter.UseVisualStyleBackColor = False
        '
        'chkPrintNote
        '
        Me.chkPrintNote.AutoSize = True
        Me.chkPrintNote.BackColor = System.Drawing.Color.White
        Me.chkPrintNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintNote.ForeColor = System.Drawing.Color.Black
        Me.chkPrintNote.Location = New System.Drawing.Point(441, 75)
        Me.chkPrintNote.Name = "chkPrintNote"
        Me.chkPrintNote.Size = New System.Drawing.Size(99, 19)
        Me.chkPrintNote.TabIndex = 49
        Me.chkPrintNote.Tag = "KP"
        Me.chkPrintNote.Text = "Примечания"
        Me.chkPrintNote.UseVisualStyleBackColor = False
        '
        'chkPrintCourseFIO
        '
        Me.chkPrintCourseFIO.AutoSize = True
        Me.chkPrintCourseFIO.BackColor = System.Drawing.Color.White
        Me.chkPrintCourseFIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCourseFIO.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCourseFIO.Location = New System.Drawing.Point(627, 12)
        Me.chkPrintCourseFIO.Name = "chkPrintCourseFIO"
        Me.chkPrintCourseFIO.Size = New System.Drawing.Size(173, 19)
        Me.chkPrintCourseFIO.TabIndex = 51
        Me.chkPrintCourseFIO.Tag = "Plan"
        Me.chkPrintCourseFIO.Text = "Выводить ФИО студента"
        Me.chkPrintCourseFIO.UseVisualStyleBackColor = False
        Me.chkPrintCourseFIO.Visible = False
        '
        'chkNoExpandAllDetails
        '
        Me.chkNoExpandAllDetails.AutoSize = True
        Me.chkNoExpandAllDetails.BackColor = System.Drawing.Color.White
        Me.chkNoExpandAllDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkNoExpandAllDetails.ForeColor = System.Drawing.Color.Black
        Me.chkNoExpandAllDetails.Location = New System.Drawing.Point(339, 27)
        Me.chkNoExpandAllDetails.Name = "chkNoExpandAllDetails"
        Me.chkNoExpandAllDetails.Size = New System.Drawing.Size(409, 19)
        Me.chkNoExpandAllDetails.TabIndex = 52
        Me.chkNoExpandAllDetails.Tag = "Plan"
        Me.chkNoExpandAllDetails.Text = "Не разворачивать свернутые разделы, модули и блоки по выбору"
        Me.chkNoExpandAllDetails.UseVisualStyleBackColor = False
        '
        'chkPlan_HideСчитатьВПлане
        '
        Me.chkPlan_HideСчитатьВПлане.AutoSize = True
        Me.chkPlan_HideСчитатьВПлане.BackColor = System.Drawing.Color.White
        Me.chkPlan_HideСчитатьВПлане.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPlan_HideСчитатьВПлане.ForeColor = System.Drawing.Color.Black
        Me.chkPlan_HideСчитатьВПлане.Location = New System.Drawing.Point(6, 35)
        Me.chkPlan_HideСчитатьВПлане.Name = "chkPlan_HideСчитатьВПлане"
        Me.chkPlan_HideСчитатьВПлане.Size = New System.Drawing.Size(123, 19)
        Me.chkPlan_HideСчитатьВПлане.TabIndex = 53
        Me.chkPlan_HideСчитатьВПлане.Tag = "Plan"
        Me.chkPlan_HideСчитатьВПлане.Text = "Считать в плане"
        Me.chkPlan_HideСчитатьВПлане.UseVisualStyleBackColor = False
        '
        'chkGYPS_PrintSesGr
        '
        Me.chkGYPS_PrintSesGr.AutoSize = True
        Me.chkGYPS_PrintSesGr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_PrintSesGr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_PrintSesGr.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_PrintSesGr.Location = New System.Drawing.Point(522, 11)
        Me.chkGYPS_PrintSesGr.Name = "chkGYPS_PrintSesGr"
        Me.chkGYPS_PrintSesGr.Size = New System.Drawing.Size(172, 19)
        Me.chkGYPS_PrintSesGr.TabIndex = 54
        Me.chkGYPS_PrintSesGr.Tag = "Gyp"
        Me.chkGYPS_PrintSesGr.Text = "Скрывать график сессий"
        Me.chkGYPS_PrintSesGr.UseVisualStyleBackColor = False
        '
        'chkPivot_Note
        '
        Me.chkPivot_Note.AutoSize = True
        Me.chkPivot_Note.BackColor = System.Drawing.Color.White
        Me.chkPivot_Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPivot_Note.ForeColor = System.Drawing.Color.Black
        Me.chkPivot_Note.Location = New System.Drawing.Point(14, 4)
        Me.chkPivot_Note.Name = "chkPivot_Note"
        Me.chkPivot_Note.Size = New System.Drawing.Size(113, 19)
        Me.chkPivot_Note.TabIndex = 55
        Me.chkPivot_Note.Tag = "PivotTbl"
        Me.chkPivot_Note.Text = "с пояснениями"
        Me.chkPivot_Note.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 18)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "("
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(127, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 18)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = ")"
        '
        'chkGYPS_HideSvod
        '
        Me.chkGYPS_HideSvod.AutoSize = True
        Me.chkGYPS_HideSvod.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideSvod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideSvod.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideSvod.Location = New System.Drawing.Point(5, 31)
        Me.chkGYPS_HideSvod.Name = "chkGYPS_HideSvod"
        Me.chkGYPS_HideSvod.Size = New System.Drawing.Size(184, 19)
        Me.chkGYPS_HideSvod.TabIndex = 58
        Me.chkGYPS_HideSvod.Tag = "Gyp"
        Me.chkGYPS_HideSvod.Text = "Скрывать сводные данные"
        Me.chkGYPS_HideSvod.UseVisualStyleBackColor = False
        '
        'gbGYP
        '
        Me.gbGYP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGYP.Controls.Add(Me.rbGYPS_PrintCoursesWithCont)
        Me.gbGYP.Controls.Add(Me.rbGYPS_PrintActiveCourse)
        Me.gbGYP.Controls.Add(Me.chkGYPS_PrintNumCourse)
        Me.gbGYP.Controls.Add(Me.chkGYPS_PrintSvodActiveCourse)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideSvodDO)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideSesWithoutDate)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideContingent)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideDays)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideEdu)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideEmptyCourses)
        Me.gbGYP.Controls.Add(Me.chkGYPS_HideSvod)
        Me.gbGYP.Controls.Add(Me.chkGYPS_PrintSesGr)
        Me.gbGYP.Location = New System.Drawing.Point(12, 236)
        Me.gbGYP.Name = "gbGYP"
        Me.gbGYP.Size = New System.Drawing.Size(874, 75)
        Me.gbGYP.TabIndex = 59
        Me.gbGYP.TabStop = False
        '
        'rbGYPS_PrintCoursesWithCont
        '
        Me.rbGYPS_PrintCoursesWithCont.AutoSize = True
        Me.rbGYPS_PrintCoursesWithCont.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rbGYPS_PrintCoursesWithCont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbGYPS_PrintCoursesWithCont.ForeColor = System.Drawing.Color.Black
        Me.rbGYPS_PrintCoursesWithCont.Location = New System.Drawing.Point(173, 11)
        Me.rbGYPS_PrintCoursesWithCont.Name = "rbGYPS_PrintCoursesWithCont"
        Me.rbGYPS_PrintCoursesWithCont.Size = New System.Drawing.Size(198, 19)
        Me.rbGYPS_PrintCoursesWithCont.TabIndex = 68
        Me.rbGYPS_PrintCoursesWithCont.Tag = "Gyp"
        Me.rbGYPS_PrintCoursesWithCont.Text = "Только курсы с контингентом"
        Me.rbGYPS_PrintCoursesWithCont.UseVisualStyleBackColor = False
        '
        'rbGYPS_PrintActiveCourse
        '
        Me.rbGYPS_PrintActiveCourse.AutoSize = True
        Me.rbGYPS_PrintActiveCourse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rbGYPS_PrintActiveCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbGYPS_PrintActiveCourse.ForeColor = System.Drawing.Color.Black
        Me.rbGYPS_PrintActiveCourse.Location = New System.Drawing.Point(371, 11)
        Me.rbGYPS_PrintActiveCourse.Name = "rbGYPS_PrintActiveCourse"
        Me.rbGYPS_PrintActiveCourse.Size = New System.Drawing.Size(145, 19)
        Me.rbGYPS_PrintActiveCourse.TabIndex = 67
        Me.rbGYPS_PrintActiveCourse.Tag = "Gyp"
        Me.rbGYPS_PrintActiveCourse.Text = "Только текущий курс"
        Me.rbGYPS_PrintActiveCourse.UseVisualStyleBackColor = False
        '
        'chkGYPS_PrintNumCourse
        '
        Me.chkGYPS_PrintNumCourse.AutoSize = True
        Me.chkGYPS_PrintNumCourse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_PrintNumCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_PrintNumCourse.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_PrintNumCourse.Location = New System.Drawing.Point(577, 51)
        Me.chkGYPS_PrintNumCourse.Name = "chkGYPS_PrintNumCourse"
        Me.chkGYPS_PrintNumCourse.Size = New System.Drawing.Size(157, 19)
        Me.chkGYPS_PrintNumCourse.TabIndex = 68
        Me.chkGYPS_PrintNumCourse.Tag = "Gyp"
        Me.chkGYPS_PrintNumCourse.Text = "Печатать номер курса"
        Me.chkGYPS_PrintNumCourse.UseVisualStyleBackColor = False
        '
        'chkGYPS_PrintSvodActiveCourse
        '
        Me.chkGYPS_PrintSvodActiveCourse.AutoSize = True
        Me.chkGYPS_PrintSvodActiveCourse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_PrintSvodActiveCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_PrintSvodActiveCourse.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_PrintSvodActiveCourse.Location = New System.Drawing.Point(413, 31)
        Me.chkGYPS_PrintSvodActiveCourse.Name = "chkGYPS_PrintSvodActiveCourse"
        Me.chkGYPS_PrintSvodActiveCourse.Size = New System.Drawing.Size(341, 19)
        Me.chkGYPS_PrintSvodActiveCourse.TabIndex = 65
        Me.chkGYPS_PrintSvodActiveCourse.Tag = "Gyp"
        Me.chkGYPS_PrintSvodActiveCourse.Text = "Печатать сводные данные только для текущего курса"
        Me.chkGYPS_PrintSvodActiveCourse.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideSvodDO
        '
        Me.chkGYPS_HideSvodDO.AutoSize = True
        Me.chkGYPS_HideSvodDO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideSvodDO.Checked = True
        Me.chkGYPS_HideSvodDO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGYPS_HideSvodDO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideSvodDO.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideSvodDO.Location = New System.Drawing.Point(194, 31)
        Me.chkGYPS_HideSvodDO.Name = "chkGYPS_HideSvodDO"
        Me.chkGYPS_HideSvodDO.Size = New System.Drawing.Size(213, 19)
        Me.chkGYPS_HideSvodDO.TabIndex = 63
        Me.chkGYPS_HideSvodDO.Tag = "Gyp"
        Me.chkGYPS_HideSvodDO.Text = "Скрывать ДО в сводных данных"
        Me.chkGYPS_HideSvodDO.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideSesWithoutDate
        '
        Me.chkGYPS_HideSesWithoutDate.AutoSize = True
        Me.chkGYPS_HideSesWithoutDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideSesWithoutDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideSesWithoutDate.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideSesWithoutDate.Location = New System.Drawing.Point(700, 11)
        Me.chkGYPS_HideSesWithoutDate.Name = "chkGYPS_HideSesWithoutDate"
        Me.chkGYPS_HideSesWithoutDate.Size = New System.Drawing.Size(173, 19)
        Me.chkGYPS_HideSesWithoutDate.TabIndex = 62
        Me.chkGYPS_HideSesWithoutDate.Tag = "Gyp"
        Me.chkGYPS_HideSesWithoutDate.Text = "Скрывать сессии без дат"
        Me.chkGYPS_HideSesWithoutDate.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideContingent
        '
        Me.chkGYPS_HideContingent.AutoSize = True
        Me.chkGYPS_HideContingent.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideContingent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideContingent.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideContingent.Location = New System.Drawing.Point(274, 51)
        Me.chkGYPS_HideContingent.Name = "chkGYPS_HideContingent"
        Me.chkGYPS_HideContingent.Size = New System.Drawing.Size(154, 19)
        Me.chkGYPS_HideContingent.TabIndex = 61
        Me.chkGYPS_HideContingent.Tag = "Gyp"
        Me.chkGYPS_HideContingent.Text = "Скрывать контингент"
        Me.chkGYPS_HideContingent.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideDays
        '
        Me.chkGYPS_HideDays.AutoSize = True
        Me.chkGYPS_HideDays.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideDays.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideDays.Location = New System.Drawing.Point(430, 51)
        Me.chkGYPS_HideDays.Name = "chkGYPS_HideDays"
        Me.chkGYPS_HideDays.Size = New System.Drawing.Size(139, 19)
        Me.chkGYPS_HideDays.TabIndex = 60
        Me.chkGYPS_HideDays.Tag = "Gyp"
        Me.chkGYPS_HideDays.Text = "Не показывать дни"
        Me.chkGYPS_HideDays.UseVisualStyleBackColor = False
        '
        'chkGYPS_HideEdu
        '
        Me.chkGYPS_HideEdu.AutoSize = True
        Me.chkGYPS_HideEdu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGYPS_HideEdu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkGYPS_HideEdu.ForeColor = System.Drawing.Color.Black
        Me.chkGYPS_HideEdu.Location = New System.Drawing.Point(5, 51)
        Me.chkGYPS_HideEdu.Name = "chkGYPS_HideEdu"
        Me.chkGYPS_HideEdu.Size = New System.Drawing.Size(263, 19)
        Me.chkGYPS_HideEdu.TabIndex = 59
        Me.chkGYPS_HideEdu.Tag = "Gyp"
        Me.chkGYPS_HideEdu.Text = "Скрывать продолжительность обучения"
        Me.chkGYPS_HideEdu.UseVisualStyleBackColor = False
        '
        'chkReadablePDF_GYP
        '
        Me.chkReadablePDF_GYP.AutoSize = True
        Me.chkReadablePDF_GYP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReadablePDF_GYP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkReadablePDF_GYP.ForeColor = System.Drawing.Color.Black
        Me.chkReadablePDF_GYP.Location = New System.Drawing.Point(380, 222)
        Me.chkReadablePDF_GYP.Name = "chkReadablePDF_GYP"
        Me.chkReadablePDF_GYP.Size = New System.Drawing.Size(282, 19)
        Me.chkReadablePDF_GYP.TabIndex = 66
        Me.chkReadablePDF_GYP.Tag = "Gyp"
        Me.chkReadablePDF_GYP.Text = "PDF с возможностью поиска и копирования"
        Me.chkReadablePDF_GYP.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(488, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 18)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = ")"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(126, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 18)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "("
        '
        'chkPrintReduce_HideOc
        '
        Me.chkPrintReduce_HideOc.AutoSize = True
        Me.chkPrintReduce_HideOc.BackColor = System.Drawing.Color.White
        Me.chkPrintReduce_HideOc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintReduce_HideOc.ForeColor = System.Drawing.Color.Black
        Me.chkPrintReduce_HideOc.Location = New System.Drawing.Point(138, 6)
        Me.chkPrintReduce_HideOc.Name = "chkPrintReduce_HideOc"
        Me.chkPrintReduce_HideOc.Size = New System.Drawing.Size(112, 19)
        Me.chkPrintReduce_HideOc.TabIndex = 60
        Me.chkPrintReduce_HideOc.Tag = "PivotTbl"
        Me.chkPrintReduce_HideOc.Text = "скрыть оценки"
        Me.chkPrintReduce_HideOc.UseVisualStyleBackColor = False
        '
        'panelPAtt
        '
        Me.panelPAtt.Controls.Add(Me.chkPrintReduce_HideNotReduce)
        Me.panelPAtt.Controls.Add(Me.chkPrintReduceTbl)
        Me.panelPAtt.Controls.Add(Me.Label7)
        Me.panelPAtt.Controls.Add(Me.chkPrintReduce_HideOc)
        Me.panelPAtt.Controls.Add(Me.Label8)
        Me.panelPAtt.Location = New System.Drawing.Point(0, 119)
        Me.panelPAtt.Name = "panelPAtt"
        Me.panelPAtt.Size = New System.Drawing.Size(508, 28)
        Me.panelPAtt.TabIndex = 63
        '
        'chkPrintReduce_HideNotReduce
        '
        Me.chkPrintReduce_HideNotReduce.AutoSize = True
        Me.chkPrintReduce_HideNotReduce.BackColor = System.Drawing.Color.White
        Me.chkPrintReduce_HideNotReduce.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintReduce_HideNotReduce.ForeColor = System.Drawing.Color.Black
        Me.chkPrintReduce_HideNotReduce.Location = New System.Drawing.Point(258, 6)
        Me.chkPrintReduce_HideNotReduce.Name = "chkPrintReduce_HideNotReduce"
        Me.chkPrintReduce_HideNotReduce.Size = New System.Drawing.Size(234, 19)
        Me.chkPrintReduce_HideNotReduce.TabIndex = 63
        Me.chkPrintReduce_HideNotReduce.Tag = "PivotTbl"
        Me.chkPrintReduce_HideNotReduce.Text = "скрыть строки без переаттестации"
        Me.chkPrintReduce_HideNotReduce.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrintPSCmpt)
        Me.GroupBox1.Controls.Add(Me.panelCmptPS)
        Me.GroupBox1.Controls.Add(Me.chkPrintCmpt)
        Me.GroupBox1.Controls.Add(Me.chkPrintCmptDistr)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(874, 41)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Компетенции"
        '
        'chkPrintPSCmpt
        '
        Me.chkPrintPSCmpt.AutoSize = True
        Me.chkPrintPSCmpt.BackColor = System.Drawing.Color.White
        Me.chkPrintPSCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPSCmpt.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPSCmpt.Location = New System.Drawing.Point(742, 17)
        Me.chkPrintPSCmpt.Name = "chkPrintPSCmpt"
        Me.chkPrintPSCmpt.Size = New System.Drawing.Size(127, 19)
        Me.chkPrintPSCmpt.TabIndex = 65
        Me.chkPrintPSCmpt.Tag = "PSCmpt"
        Me.chkPrintPSCmpt.Text = "Компетенции-ПС"
        Me.chkPrintPSCmpt.UseVisualStyleBackColor = False
        '
        'panelCmptPS
        '
        Me.panelCmptPS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCmptPS.Controls.Add(Me.chkPrintCmptPS_OnlyVisible)
        Me.panelCmptPS.Controls.Add(Me.chkPrintCmptPS)
        Me.panelCmptPS.Controls.Add(Me.Label10)
        Me.panelCmptPS.Controls.Add(Me.chkPrintCmptPS_HideEmpty)
        Me.panelCmptPS.Controls.Add(Me.Label9)
        Me.panelCmptPS.Location = New System.Drawing.Point(228, 14)
        Me.panelCmptPS.Name = "panelCmptPS"
        Me.panelCmptPS.Size = New System.Drawing.Size(505, 22)
        Me.panelCmptPS.TabIndex = 64
        '
        'chkPrintCmptPS_OnlyVisible
        '
        Me.chkPrintCmptPS_OnlyVisible.AutoSize = True
        Me.chkPrintCmptPS_OnlyVisible.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPrintCmptPS_OnlyVisible.Enabled = False
        Me.chkPrintCmptPS_OnlyVisible.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCmptPS_OnlyVisible.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCmptPS_OnlyVisible.Location = New System.Drawing.Point(270, 2)
        Me.chkPrintCmptPS_OnlyVisible.Name = "chkPrintCmptPS_OnlyVisible"
        Me.chkPrintCmptPS_OnlyVisible.Size = New System.Drawing.Size(226, 19)
        Me.chkPrintCmptPS_OnlyVisible.TabIndex = 64
        Me.chkPrintCmptPS_OnlyVisible.Tag = "CmptPS"
        Me.chkPrintCmptPS_OnlyVisible.Text = "Печатать только видимые строки"
        Me.chkPrintCmptPS_OnlyVisible.UseVisualStyleBackColor = False
        '
        'chkPrintCmptPS
        '
        Me.chkPrintCmptPS.AutoSize = True
        Me.chkPrintCmptPS.BackColor = System.Drawing.Color.White
        Me.chkPrintCmptPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCmptPS.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCmptPS.Location = New System.Drawing.Point(4, 2)
        Me.chkPrintCmptPS.Name = "chkPrintCmptPS"
        Me.chkPrintCmptPS.Size = New System.Drawing.Size(127, 19)
        Me.chkPrintCmptPS.TabIndex = 61
        Me.chkPrintCmptPS.Tag = "CmptPS"
        Me.chkPrintCmptPS.Text = "Проф.стандарты"
        Me.chkPrintCmptPS.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(492, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 18)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = ")"
        '
        'chkPrintCmptPS_HideEmpty
        '
        Me.chkPrintCmptPS_HideEmpty.AutoSize = True
        Me.chkPrintCmptPS_HideEmpty.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPrintCmptPS_HideEmpty.Checked = True
        Me.chkPrintCmptPS_HideEmpty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintCmptPS_HideEmpty.Enabled = False
        Me.chkPrintCmptPS_HideEmpty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintCmptPS_HideEmpty.ForeColor = System.Drawing.Color.Black
        Me.chkPrintCmptPS_HideEmpty.Location = New System.Drawing.Point(139, 2)
        Me.chkPrintCmptPS_HideEmpty.Name = "chkPrintCmptPS_HideEmpty"
        Me.chkPrintCmptPS_HideEmpty.Size = New System.Drawing.Size(128, 19)
        Me.chkPrintCmptPS_HideEmpty.TabIndex = 59
        Me.chkPrintCmptPS_HideEmpty.Tag = "CmptPS"
        Me.chkPrintCmptPS_HideEmpty.Text = "Скрывать пустые"
        Me.chkPrintCmptPS_HideEmpty.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(128, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 18)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "("
        '
        'gbCourses
        '
        Me.gbCourses.Controls.Add(Me.chkHideDateTimeCourse)
        Me.gbCourses.Controls.Add(Me.rbPrintSelectedCourses)
        Me.gbCourses.Controls.Add(Me.rbPrintNoEmptyCourses)
        Me.gbCourses.Controls.Add(Me.rbPrintAllCourses)
        Me.gbCourses.Controls.Add(Me.chkCmbCourses)
        Me.gbCourses.Controls.Add(Me.chkPrintCourseFIO)
        Me.gbCourses.Location = New System.Drawing.Point(69, 145)
        Me.gbCourses.Name = "gbCourses"
        Me.gbCourses.Size = New System.Drawing.Size(808, 36)
        Me.gbCourses.TabIndex = 65
        Me.gbCourses.TabStop = False
        '
        'chkHideDateTimeCourse
        '
        Me.chkHideDateTimeCourse.AutoSize = True
        Me.chkHideDateTimeCourse.BackColor = System.Drawing.Color.White
        Me.chkHideDateTimeCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkHideDateTimeCourse.ForeColor = System.Drawing.Color.Black
        Me.chkHideDateTimeCourse.Location = New System.Drawing.Point(456, 11)
        Me.chkHideDateTimeCourse.Name = "chkHideDateTimeCourse"
        Me.chkHideDateTimeCourse.Size = New System.Drawing.Size(164, 19)
        Me.chkHideDateTimeCourse.TabIndex = 67
        Me.chkHideDateTimeCourse.Tag = "Plan"
        Me.chkHideDateTimeCourse.Text = "Выводить дату и время"
        Me.chkHideDateTimeCourse.UseVisualStyleBackColor = False
        '
        'rbPrintSelectedCourses
        '
        Me.rbPrintSelectedCourses.AutoSize = True
        Me.rbPrintSelectedCourses.Location = New System.Drawing.Point(6, 12)
        Me.rbPrintSelectedCourses.Name = "rbPrintSelectedCourses"
        Me.rbPrintSelectedCourses.Size = New System.Drawing.Size(118, 17)
        Me.rbPrintSelectedCourses.TabIndex = 58
        Me.rbPrintSelectedCourses.TabStop = True
        Me.rbPrintSelectedCourses.Text = "Выбранные курсы"
        Me.rbPrintSelectedCourses.UseVisualStyleBackColor = True
        '
        'rbPrintNoEmptyCourses
        '
        Me.rbPrintNoEmptyCourses.AutoSize = True
        Me.rbPrintNoEmptyCourses.Location = New System.Drawing.Point(259, 12)
        Me.rbPrintNoEmptyCourses.Name = "rbPrintNoEmptyCourses"
        Me.rbPrintNoEmptyCourses.Size = New System.Drawing.Size(109, 17)
        Me.rbPrintNoEmptyCourses.TabIndex = 57
        Me.rbPrintNoEmptyCourses.TabStop = True
        Me.rbPrintNoEmptyCourses.Text = "Непустые курсы"
        Me.rbPrintNoEmptyCourses.UseVisualStyleBackColor = True
        '
        'rbPrintAllCourses
        '
        Me.rbPrintAllCourses.AutoSize = True
        Me.rbPrintAllCourses.Location = New System.Drawing.Point(372, 12)
        Me.rbPrintAllCourses.Name = "rbPrintAllCourses"
        Me.rbPrintAllCourses.Size = New System.Drawing.Size(78, 17)
        Me.rbPrintAllCourses.TabIndex = 56
        Me.rbPrintAllCourses.TabStop = True
        Me.rbPrintAllCourses.Text = "Все курсы"
        Me.rbPrintAllCourses.UseVisualStyleBackColor = True
        '
        'chkCmbCourses
        '
        Me.chkCmbCourses.EditValue = ""
        Me.chkCmbCourses.Location = New System.Drawing.Point(130, 10)
        Me.chkCmbCourses.Name = "chkCmbCourses"
        Me.chkCmbCourses.Properties.AllowMultiSelect = True
        Me.chkCmbCourses.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbCourses.Properties.Appearance.Options.UseFont = True
        Me.chkCmbCourses.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbCourses.Properties.DropDownRows = 8
        Me.chkCmbCourses.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbCourses.Size = New System.Drawing.Size(62, 22)
        Me.chkCmbCourses.TabIndex = 41
        '
        'pPrint
        '
        Me.pPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pPrint.Controls.Add(Me.chkPrintPreview)
        Me.pPrint.Controls.Add(Me.PictureBox1)
        Me.pPrint.Controls.Add(Me.PictureBox2)
        Me.pPrint.Controls.Add(Me.Label1)
        Me.pPrint.Controls.Add(Me.numPrintCopy)
        Me.pPrint.Location = New System.Drawing.Point(239, 8)
        Me.pPrint.Name = "pPrint"
        Me.pPrint.Size = New System.Drawing.Size(642, 47)
        Me.pPrint.TabIndex = 66
        '
        'pCopy
        '
        Me.pCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pCopy.Controls.Add(Me.chkSavePath)
        Me.pCopy.Controls.Add(Me.Label11)
        Me.pCopy.Controls.Add(Me.bPathForCopy)
        Me.pCopy.Controls.Add(Me.txtPathForCopy)
        Me.pCopy.Location = New System.Drawing.Point(257, 7)
        Me.pCopy.Name = "pCopy"
        Me.pCopy.Size = New System.Drawing.Size(625, 47)
        Me.pCopy.TabIndex = 67
        '
        'chkSavePath
        '
        Me.chkSavePath.AutoSize = True
        Me.chkSavePath.Checked = True
        Me.chkSavePath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSavePath.Location = New System.Drawing.Point(228, 5)
        Me.chkSavePath.Name = "chkSavePath"
        Me.chkSavePath.Size = New System.Drawing.Size(15, 14)
        Me.chkSavePath.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.chkSavePath, "Сохранить путь для сохранения копии?")
        Me.chkSavePath.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(219, 15)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Укажите путь для сохранения копии"
        '
        'bPathForCopy
        '
        Me.bPathForCopy.Image = My.Resources.Resources.openHS
        Me.bPathForCopy.Location = New System.Drawing.Point(596, 19)
        Me.bPathForCopy.Name = "bPathForCopy"
        Me.bPathForCopy.Size = New System.Drawing.Size(24, 24)
        Me.bPathForCopy.TabIndex = 3
        Me.bPathForCopy.UseVisualStyleBackColor = True
        '
        'txtPathForCopy
        '
        Me.txtPathForCopy.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.txtPathForCopy.Location = New System.Drawing.Point(6, 20)
        Me.txtPathForCopy.Multiline = True
        Me.txtPathForCopy.Name = "txtPathForCopy"
        Me.txtPathForCopy.ReadOnly = True
        Me.txtPathForCopy.Size = New System.Drawing.Size(586, 24)
        Me.txtPathForCopy.TabIndex = 2
        '
        'pExcel
        '
        Me.pExcel.Controls.Add(Me.Label14)
        Me.pExcel.Controls.Add(Me.rbXLS)
        Me.pExcel.Controls.Add(Me.rbXLSX)
        Me.pExcel.Location = New System.Drawing.Point(606, 5)
        Me.pExcel.Name = "pExcel"
        Me.pExcel.Size = New System.Drawing.Size(242, 22)
        Me.pExcel.TabIndex = 78
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(116, 15)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "Формат выгрузки: "
        '
        'rbXLS
        '
        Me.rbXLS.AutoSize = True
        Me.rbXLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbXLS.Location = New System.Drawing.Point(186, 3)
        Me.rbXLS.Name = "rbXLS"
        Me.rbXLS.Size = New System.Drawing.Size(49, 17)
        Me.rbXLS.TabIndex = 1
        Me.rbXLS.Text = "*.xls"
        Me.ToolTip1.SetToolTip(Me.rbXLS, resources.GetString("rbXLS.ToolTip"))
        Me.rbXLS.UseVisualStyleBackColor = True
        '
        'rbXLSX
        '
        Me.rbXLSX.AutoSize = True
        Me.rbXLSX.Checked = True
        Me.rbXLSX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbXLSX.Location = New System.Drawing.Point(125, 3)
        Me.rbXLSX.Name = "rbXLSX"
        Me.rbXLSX.Size = New System.Drawing.Size(55, 17)
        Me.rbXLSX.TabIndex = 0
        Me.rbXLSX.TabStop = True
        Me.rbXLSX.Text = "*.xlsx"
        Me.rbXLSX.UseVisualStyleBackColor = True
        '
        'pPlan
        '
        Me.pPlan.Controls.Add(Me.gbPlanHideSettings)
        Me.pPlan.Controls.Add(Me.linkPlanHideSettings)
        Me.pPlan.Controls.Add(Me.pAsp2022)
        Me.pPlan.Controls.Add(Me.gbColontitle)
        Me.pPlan.Controls.Add(Me.chkSetColorDiffPr)
        Me.pPlan.Controls.Add(Me.chkRepeatIndex)
        Me.pPlan.Controls.Add(Me.chkPrintWeekInHeader)
        Me.pPlan.Controls.Add(Me.grbScale)
        Me.pPlan.Controls.Add(Me.chkRowAlignLeft)
        Me.pPlan.Controls.Add(Me.chkPrintFooter)
        Me.pPlan.Controls.Add(Me.chkNoExpandAllDetails)
        Me.pPlan.Location = New System.Drawing.Point(9, 333)
        Me.pPlan.Name = "pPlan"
        Me.pPlan.Size = New System.Drawing.Size(877, 120)
        Me.pPlan.TabIndex = 68
        '
        'gbPlanHideSettings
        '
        Me.gbPlanHideSettings.Controls.Add(Me.chkPlan_HideKafName)
        Me.gbPlanHideSettings.Controls.Add(Me.chkPlan_HideCmpt)
        Me.gbPlanHideSettings.Controls.Add(Me.chkHideVZWithoutHours)
        Me.gbPlanHideSettings.Controls.Add(Me.chkPlan_HideСчитатьВПлане)
        Me.gbPlanHideSettings.Location = New System.Drawing.Point(576, 18)
        Me.gbPlanHideSettings.Name = "gbPlanHideSettings"
        Me.gbPlanHideSettings.Size = New System.Drawing.Size(178, 97)
        Me.gbPlanHideSettings.TabIndex = 72
        Me.gbPlanHideSettings.TabStop = False
        Me.gbPlanHideSettings.Text = "Скрывать: "
        Me.gbPlanHideSettings.Visible = False
        '
        'chkPlan_HideKafName
        '
        Me.chkPlan_HideKafName.AutoSize = True
        Me.chkPlan_HideKafName.BackColor = System.Drawing.Color.White
        Me.chkPlan_HideKafName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPlan_HideKafName.ForeColor = System.Drawing.Color.Black
        Me.chkPlan_HideKafName.Location = New System.Drawing.Point(6, 73)
        Me.chkPlan_HideKafName.Name = "chkPlan_HideKafName"
        Me.chkPlan_HideKafName.Size = New System.Drawing.Size(162, 19)
        Me.chkPlan_HideKafName.TabIndex = 68
        Me.chkPlan_HideKafName.Tag = "Plan"
        Me.chkPlan_HideKafName.Text = "Наименование кафедр"
        Me.chkPlan_HideKafName.UseVisualStyleBackColor = False
        '
        'chkPlan_HideCmpt
        '
        Me.chkPlan_HideCmpt.AutoSize = True
        Me.chkPlan_HideCmpt.BackColor = System.Drawing.Color.White
        Me.chkPlan_HideCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPlan_HideCmpt.ForeColor = System.Drawing.Color.Black
        Me.chkPlan_HideCmpt.Location = New System.Drawing.Point(6, 54)
        Me.chkPlan_HideCmpt.Name = "chkPlan_HideCmpt"
        Me.chkPlan_HideCmpt.Size = New System.Drawing.Size(106, 19)
        Me.chkPlan_HideCmpt.TabIndex = 67
        Me.chkPlan_HideCmpt.Tag = "Plan"
        Me.chkPlan_HideCmpt.Text = "Компетенции"
        Me.chkPlan_HideCmpt.UseVisualStyleBackColor = False
        '
        'chkHideVZWithoutHours
        '
        Me.chkHideVZWithoutHours.AutoSize = True
        Me.chkHideVZWithoutHours.BackColor = System.Drawing.Color.White
        Me.chkHideVZWithoutHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkHideVZWithoutHours.ForeColor = System.Drawing.Color.Black
        Me.chkHideVZWithoutHours.Location = New System.Drawing.Point(6, 16)
        Me.chkHideVZWithoutHours.Name = "chkHideVZWithoutHours"
        Me.chkHideVZWithoutHours.Size = New System.Drawing.Size(167, 19)
        Me.chkHideVZWithoutHours.TabIndex = 66
        Me.chkHideVZWithoutHours.Tag = "Plan"
        Me.chkHideVZWithoutHours.Text = "Виды занятий без часов"
        Me.chkHideVZWithoutHours.UseVisualStyleBackColor = False
        '
        'linkPlanHideSettings
        '
        Me.linkPlanHideSettings.AutoSize = True
        Me.linkPlanHideSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.linkPlanHideSettings.LinkColor = System.Drawing.Color.MediumBlue
        Me.linkPlanHideSettings.Location = New System.Drawing.Point(339, 98)
        Me.linkPlanHideSettings.Name = "linkPlanHideSettings"
        Me.linkPlanHideSettings.Size = New System.Drawing.Size(293, 15)
        Me.linkPlanHideSettings.TabIndex = 73
        Me.linkPlanHideSettings.TabStop = True
        Me.linkPlanHideSettings.Text = "Принудительно скрывать [нажмите для выбора]:"
        '
        'pAsp2022
        '
        Me.pAsp2022.Controls.Add(Me.chkPrintBasePartAttAsp2022)
        Me.pAsp2022.Controls.Add(Me.chkPrintNIPartAttAsp2022)
        Me.pAsp2022.Controls.Add(Me.Label16)
        Me.pAsp2022.Location = New System.Drawing.Point(575, 75)
        Me.pAsp2022.Name = "pAsp2022"
        Me.pAsp2022.Size = New System.Drawing.Size(307, 22)
        Me.pAsp2022.TabIndex = 70
        '
        'chkPrintBasePartAttAsp2022
        '
        Me.chkPrintBasePartAttAsp2022.AutoSize = True
        Me.chkPrintBasePartAttAsp2022.BackColor = System.Drawing.Color.White
        Me.chkPrintBasePartAttAsp2022.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintBasePartAttAsp2022.ForeColor = System.Drawing.Color.Black
        Me.chkPrintBasePartAttAsp2022.Location = New System.Drawing.Point(151, 4)
        Me.chkPrintBasePartAttAsp2022.Name = "chkPrintBasePartAttAsp2022"
        Me.chkPrintBasePartAttAsp2022.Size = New System.Drawing.Size(15, 14)
        Me.chkPrintBasePartAttAsp2022.TabIndex = 71
        Me.chkPrintBasePartAttAsp2022.Tag = "Plan"
        Me.chkPrintBasePartAttAsp2022.UseVisualStyleBackColor = False
        '
        'chkPrintNIPartAttAsp2022
        '
        Me.chkPrintNIPartAttAsp2022.AutoSize = True
        Me.chkPrintNIPartAttAsp2022.BackColor = System.Drawing.Color.White
        Me.chkPrintNIPartAttAsp2022.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintNIPartAttAsp2022.ForeColor = System.Drawing.Color.Black
        Me.chkPrintNIPartAttAsp2022.Location = New System.Drawing.Point(104, 4)
        Me.chkPrintNIPartAttAsp2022.Name = "chkPrintNIPartAttAsp2022"
        Me.chkPrintNIPartAttAsp2022.Size = New System.Drawing.Size(15, 14)
        Me.chkPrintNIPartAttAsp2022.TabIndex = 69
        Me.chkPrintNIPartAttAsp2022.Tag = "Plan"
        Me.chkPrintNIPartAttAsp2022.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(298, 13)
        Me.Label16.TabIndex = 70
        Me.Label16.Text = "Печатать разделы       1.3 и        2.3, даже если они пусты"
        '
        'gbColontitle
        '
        Me.gbColontitle.Controls.Add(Me.chkHideUserName)
        Me.gbColontitle.Controls.Add(Me.chkHideDateTime)
        Me.gbColontitle.Location = New System.Drawing.Point(3, 76)
        Me.gbColontitle.Name = "gbColontitle"
        Me.gbColontitle.Size = New System.Drawing.Size(330, 41)
        Me.gbColontitle.TabIndex = 68
        Me.gbColontitle.TabStop = False
        Me.gbColontitle.Text = "Не печатать колонтитулы: "
        '
        'chkHideUserName
        '
        Me.chkHideUserName.AutoSize = True
        Me.chkHideUserName.BackColor = System.Drawing.Color.White
        Me.chkHideUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkHideUserName.ForeColor = System.Drawing.Color.Black
        Me.chkHideUserName.Location = New System.Drawing.Point(118, 19)
        Me.chkHideUserName.Name = "chkHideUserName"
        Me.chkHideUserName.Size = New System.Drawing.Size(137, 19)
        Me.chkHideUserName.TabIndex = 56
        Me.chkHideUserName.Tag = "Plan"
        Me.chkHideUserName.Text = "Имя пользователя"
        Me.chkHideUserName.UseVisualStyleBackColor = False
        '
        'chkHideDateTime
        '
        Me.chkHideDateTime.AutoSize = True
        Me.chkHideDateTime.BackColor = System.Drawing.Color.White
        Me.chkHideDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkHideDateTime.ForeColor = System.Drawing.Color.Black
        Me.chkHideDateTime.Location = New System.Drawing.Point(6, 19)
        Me.chkHideDateTime.Name = "chkHideDateTime"
        Me.chkHideDateTime.Size = New System.Drawing.Size(106, 19)
        Me.chkHideDateTime.TabIndex = 54
        Me.chkHideDateTime.Tag = "Plan"
        Me.chkHideDateTime.Text = "Дата и время"
        Me.chkHideDateTime.UseVisualStyleBackColor = False
        '
        'chkSetColorDiffPr
        '
        Me.chkSetColorDiffPr.AutoSize = True
        Me.chkSetColorDiffPr.BackColor = System.Drawing.Color.White
        Me.chkSetColorDiffPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkSetColorDiffPr.ForeColor = System.Drawing.Color.Black
        Me.chkSetColorDiffPr.Location = New System.Drawing.Point(627, 52)
        Me.chkSetColorDiffPr.Name = "chkSetColorDiffPr"
        Me.chkSetColorDiffPr.Size = New System.Drawing.Size(242, 19)
        Me.chkSetColorDiffPr.TabIndex = 67
        Me.chkSetColorDiffPr.Tag = "Plan"
        Me.chkSetColorDiffPr.Text = "Выделить цветом рассред. практики"
        Me.chkSetColorDiffPr.UseVisualStyleBackColor = False
        '
        'chkRepeatIndex
        '
        Me.chkRepeatIndex.AutoSize = True
        Me.chkRepeatIndex.BackColor = System.Drawing.Color.White
        Me.chkRepeatIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkRepeatIndex.ForeColor = System.Drawing.Color.Black
        Me.chkRepeatIndex.Location = New System.Drawing.Point(339, 52)
        Me.chkRepeatIndex.Name = "chkRepeatIndex"
        Me.chkRepeatIndex.Size = New System.Drawing.Size(270, 19)
        Me.chkRepeatIndex.TabIndex = 55
        Me.chkRepeatIndex.Tag = "Plan"
        Me.chkRepeatIndex.Text = "Повторять ""Индекс"" на каждом листе (!**)"
        Me.ToolTip1.SetToolTip(Me.chkRepeatIndex, "** Важно! Столбец ""Индекс"" будет печататься на каждом листе, однако нельзя будет м" & _
        "енять масштаб после того, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "как сформируется печатная форма, иначе столбцы неве" & _
        "рно перераспределяться между листами!")
        Me.chkRepeatIndex.UseVisualStyleBackColor = False
        '
        'chkPrintWeekInHeader
        '
        Me.chkPrintWeekInHeader.AutoSize = True
        Me.chkPrintWeekInHeader.BackColor = System.Drawing.Color.White
        Me.chkPrintWeekInHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintWeekInHeader.ForeColor = System.Drawing.Color.Black
        Me.chkPrintWeekInHeader.Location = New System.Drawing.Point(339, 76)
        Me.chkPrintWeekInHeader.Name = "chkPrintWeekInHeader"
        Me.chkPrintWeekInHeader.Size = New System.Drawing.Size(235, 19)
        Me.chkPrintWeekInHeader.TabIndex = 54
        Me.chkPrintWeekInHeader.Tag = "Plan"
        Me.chkPrintWeekInHeader.Text = "Выводить число недель в семестре"
        Me.chkPrintWeekInHeader.UseVisualStyleBackColor = False
        '
        'chkPrintPlanSvod
        '
        Me.chkPrintPlanSvod.BackColor = System.Drawing.Color.White
        Me.chkPrintPlanSvod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPlanSvod.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPlanSvod.Location = New System.Drawing.Point(3, 0)
        Me.chkPrintPlanSvod.Name = "chkPrintPlanSvod"
        Me.chkPrintPlanSvod.Size = New System.Drawing.Size(89, 19)
        Me.chkPrintPlanSvod.TabIndex = 69
        Me.chkPrintPlanSvod.Tag = "Plan"
        Me.chkPrintPlanSvod.Text = "ПланСвод"
        Me.chkPrintPlanSvod.UseVisualStyleBackColor = False
        '
        'chkAllProfil
        '
        Me.chkAllProfil.AutoSize = True
        Me.chkAllProfil.BackColor = System.Drawing.Color.Transparent
        Me.chkAllProfil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkAllProfil.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkAllProfil.Location = New System.Drawing.Point(123, 11)
        Me.chkAllProfil.Name = "chkAllProfil"
        Me.chkAllProfil.Size = New System.Drawing.Size(103, 19)
        Me.chkAllProfil.TabIndex = 70
        Me.chkAllProfil.Text = "Все профили"
        Me.ToolTip1.SetToolTip(Me.chkAllProfil, "В случае, если план является многопрофильным, то выгружать копии для всех профилей" & _
        "." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Если опция выбрана, то замена титула для PDF-копий не производится!")
        Me.chkAllProfil.UseVisualStyleBackColor = False
        '
        'chkElectSign
        '
        Me.chkElectSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkElectSign.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkElectSign.Location = New System.Drawing.Point(755, 57)
        Me.chkElectSign.Name = "chkElectSign"
        Me.chkElectSign.Size = New System.Drawing.Size(105, 19)
        Me.chkElectSign.TabIndex = 77
        Me.chkElectSign.Tag = "Title"
        Me.chkElectSign.Text = "Добавить ЭП"
        Me.ToolTip1.SetToolTip(Me.chkElectSign, "Добавить электронную подпись")
        Me.chkElectSign.UseVisualStyleBackColor = False
        '
        'btnElectSignSettings
        '
        Me.btnElectSignSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElectSignSettings.Image = My.Resources.Resources.sign_doc
        Me.btnElectSignSettings.Location = New System.Drawing.Point(858, 54)
        Me.btnElectSignSettings.Name = "btnElectSignSettings"
        Me.btnElectSignSettings.Size = New System.Drawing.Size(24, 24)
        Me.btnElectSignSettings.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.btnElectSignSettings, "Настройки электронной подписи")
        Me.btnElectSignSettings.UseVisualStyleBackColor = True
        '
        'btnGYPSign
        '
        Me.btnGYPSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGYPSign.Image = My.Resources.Resources.edit16
        Me.btnGYPSign.Location = New System.Drawing.Point(314, 218)
        Me.btnGYPSign.Name = "btnGYPSign"
        Me.btnGYPSign.Size = New System.Drawing.Size(24, 24)
        Me.btnGYPSign.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.btnGYPSign, "Должностные лица для подписи")
        Me.btnGYPSign.UseVisualStyleBackColor = True
        '
        'bPersGrSettings
        '
        Me.bPersGrSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPersGrSettings.Image = My.Resources.Resources.settings
        Me.bPersGrSettings.Location = New System.Drawing.Point(337, 218)
        Me.bPersGrSettings.Name = "bPersGrSettings"
        Me.bPersGrSettings.Size = New System.Drawing.Size(24, 24)
        Me.bPersGrSettings.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.bPersGrSettings, "Настройка шапки и подвала страницы")
        Me.bPersGrSettings.UseVisualStyleBackColor = True
        '
        'bEduPartSettings
        '
        Me.bEduPartSettings.Image = My.Resources.Resources.settings
        Me.bEduPartSettings.Location = New System.Drawing.Point(291, 0)
        Me.bEduPartSettings.Name = "bEduPartSettings"
        Me.bEduPartSettings.Size = New System.Drawing.Size(24, 24)
        Me.bEduPartSettings.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.bEduPartSettings, "Настройка шапки и подвала страницы")
        Me.bEduPartSettings.UseVisualStyleBackColor = True
        '
        'bNIRPartSettings
        '
        Me.bNIRPartSettings.Image = My.Resources.Resources.settings
        Me.bNIRPartSettings.Location = New System.Drawing.Point(559, 0)
        Me.bNIRPartSettings.Name = "bNIRPartSettings"
        Me.bNIRPartSettings.Size = New System.Drawing.Size(24, 24)
        Me.bNIRPartSettings.TabIndex = 87
        Me.ToolTip1.SetToolTip(Me.bNIRPartSettings, "Настройка шапки и подвала страницы")
        Me.bNIRPartSettings.UseVisualStyleBackColor = True
        '
        'btnEduPartSign
        '
        Me.btnEduPartSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEduPartSign.Image = My.Resources.Resources.edit16
        Me.btnEduPartSign.Location = New System.Drawing.Point(268, 0)
        Me.btnEduPartSign.Name = "btnEduPartSign"
        Me.btnEduPartSign.Size = New System.Drawing.Size(24, 24)
        Me.btnEduPartSign.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.btnEduPartSign, "Должностные лица для подписи")
        Me.btnEduPartSign.UseVisualStyleBackColor = True
        '
        'btnNIPartSign
        '
        Me.btnNIPartSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNIPartSign.Image = My.Resources.Resources.edit16
        Me.btnNIPartSign.Location = New System.Drawing.Point(536, 0)
        Me.btnNIPartSign.Name = "btnNIPartSign"
        Me.btnNIPartSign.Size = New System.Drawing.Size(24, 24)
        Me.btnNIPartSign.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.btnNIPartSign, "Должностные лица для подписи")
        Me.btnNIPartSign.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label17.Location = New System.Drawing.Point(245, 2)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(22, 18)
        Me.Label17.TabIndex = 90
        Me.Label17.Text = "?*"
        Me.ToolTip1.SetToolTip(Me.Label17, "При печати используются настройки Плана")
        '
        'chkPersonalGYP
        '
        Me.chkPersonalGYP.AutoSize = True
        Me.chkPersonalGYP.BackColor = System.Drawing.Color.White
        Me.chkPersonalGYP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPersonalGYP.ForeColor = System.Drawing.Color.Black
        Me.chkPersonalGYP.Location = New System.Drawing.Point(92, 222)
        Me.chkPersonalGYP.Name = "chkPersonalGYP"
        Me.chkPersonalGYP.Size = New System.Drawing.Size(227, 19)
        Me.chkPersonalGYP.TabIndex = 74
        Me.chkPersonalGYP.Tag = "GYP"
        Me.chkPersonalGYP.Text = "Особый вид графика с подписями "
        Me.chkPersonalGYP.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(665, 74)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 18)
        Me.Label12.TabIndex = 73
        Me.Label12.Text = ")"
        '
        'chkPrintNote_HideHeader
        '
        Me.chkPrintNote_HideHeader.AutoSize = True
        Me.chkPrintNote_HideHeader.BackColor = System.Drawing.Color.White
        Me.chkPrintNote_HideHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintNote_HideHeader.ForeColor = System.Drawing.Color.Black
        Me.chkPrintNote_HideHeader.Location = New System.Drawing.Point(546, 75)
        Me.chkPrintNote_HideHeader.Name = "chkPrintNote_HideHeader"
        Me.chkPrintNote_HideHeader.Size = New System.Drawing.Size(123, 19)
        Me.chkPrintNote_HideHeader.TabIndex = 71
        Me.chkPrintNote_HideHeader.Tag = "PivotTbl"
        Me.chkPrintNote_HideHeader.Text = "без колонтитула"
        Me.chkPrintNote_HideHeader.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(535, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 18)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "("
        '
        'chkHideHeaderFooter
        '
        Me.chkHideHeaderFooter.AutoSize = True
        Me.chkHideHeaderFooter.BackColor = System.Drawing.Color.White
        Me.chkHideHeaderFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkHideHeaderFooter.ForeColor = System.Drawing.Color.Black
        Me.chkHideHeaderFooter.Location = New System.Drawing.Point(14, 33)
        Me.chkHideHeaderFooter.Name = "chkHideHeaderFooter"
        Me.chkHideHeaderFooter.Size = New System.Drawing.Size(172, 19)
        Me.chkHideHeaderFooter.TabIndex = 75
        Me.chkHideHeaderFooter.Tag = "Plan"
        Me.chkHideHeaderFooter.Text = "Скрыть все колонтитулы"
        Me.chkHideHeaderFooter.UseVisualStyleBackColor = False
        '
        'pPivotTbl
        '
        Me.pPivotTbl.Controls.Add(Me.pPivotNote)
        Me.pPivotTbl.Controls.Add(Me.chkPrintPivotTbl)
        Me.pPivotTbl.Location = New System.Drawing.Point(3, 45)
        Me.pPivotTbl.Name = "pPivotTbl"
        Me.pPivotTbl.Size = New System.Drawing.Size(207, 26)
        Me.pPivotTbl.TabIndex = 74
        '
        'pPivotNote
        '
        Me.pPivotNote.Controls.Add(Me.chkPivot_Note)
        Me.pPivotNote.Controls.Add(Me.Label6)
        Me.pPivotNote.Controls.Add(Me.Label5)
        Me.pPivotNote.Location = New System.Drawing.Point(60, 1)
        Me.pPivotNote.Name = "pPivotNote"
        Me.pPivotNote.Size = New System.Drawing.Size(147, 25)
        Me.pPivotNote.TabIndex = 75
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(687, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 68)
        Me.Panel1.TabIndex = 42
        '
        'chkPrintAuds
        '
        Me.chkPrintAuds.AutoSize = True
        Me.chkPrintAuds.BackColor = System.Drawing.Color.White
        Me.chkPrintAuds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintAuds.ForeColor = System.Drawing.Color.Black
        Me.chkPrintAuds.Location = New System.Drawing.Point(695, 75)
        Me.chkPrintAuds.Name = "chkPrintAuds"
        Me.chkPrintAuds.Size = New System.Drawing.Size(85, 19)
        Me.chkPrintAuds.TabIndex = 76
        Me.chkPrintAuds.Tag = ""
        Me.chkPrintAuds.Text = "Кабинеты"
        Me.chkPrintAuds.UseVisualStyleBackColor = False
        Me.chkPrintAuds.Visible = False
        '
        'chkPrintPrPrep
        '
        Me.chkPrintPrPrep.AutoSize = True
        Me.chkPrintPrPrep.BackColor = System.Drawing.Color.White
        Me.chkPrintPrPrep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPrPrep.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPrPrep.Location = New System.Drawing.Point(695, 51)
        Me.chkPrintPrPrep.Name = "chkPrintPrPrep"
        Me.chkPrintPrPrep.Size = New System.Drawing.Size(178, 19)
        Me.chkPrintPrPrep.TabIndex = 80
        Me.chkPrintPrPrep.Tag = ""
        Me.chkPrintPrPrep.Text = "Практическая подготовка"
        Me.chkPrintPrPrep.UseVisualStyleBackColor = False
        '
        'chkPrintOPStruct
        '
        Me.chkPrintOPStruct.AutoSize = True
        Me.chkPrintOPStruct.BackColor = System.Drawing.Color.White
        Me.chkPrintOPStruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintOPStruct.ForeColor = System.Drawing.Color.Black
        Me.chkPrintOPStruct.Location = New System.Drawing.Point(695, 97)
        Me.chkPrintOPStruct.Name = "chkPrintOPStruct"
        Me.chkPrintOPStruct.Size = New System.Drawing.Size(106, 19)
        Me.chkPrintOPStruct.TabIndex = 81
        Me.chkPrintOPStruct.Tag = ""
        Me.chkPrintOPStruct.Text = "Структура ОП"
        Me.chkPrintOPStruct.UseVisualStyleBackColor = False
        Me.chkPrintOPStruct.Visible = False
        '
        'pPlSvod
        '
        Me.pPlSvod.Controls.Add(Me.chkPSvod_HideKaf)
        Me.pPlSvod.Controls.Add(Me.chkPrintPlanSvod)
        Me.pPlSvod.Location = New System.Drawing.Point(78, 316)
        Me.pPlSvod.Name = "pPlSvod"
        Me.pPlSvod.Size = New System.Drawing.Size(307, 19)
        Me.pPlSvod.TabIndex = 81
        '
        'chkPSvod_HideKaf
        '
        Me.chkPSvod_HideKaf.BackColor = System.Drawing.Color.White
        Me.chkPSvod_HideKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPSvod_HideKaf.ForeColor = System.Drawing.Color.Black
        Me.chkPSvod_HideKaf.Location = New System.Drawing.Point(98, 0)
        Me.chkPSvod_HideKaf.Name = "chkPSvod_HideKaf"
        Me.chkPSvod_HideKaf.Size = New System.Drawing.Size(209, 19)
        Me.chkPSvod_HideKaf.TabIndex = 70
        Me.chkPSvod_HideKaf.Tag = "Plan"
        Me.chkPSvod_HideKaf.Text = "Скрыть кафедры в ПланСводе"
        Me.chkPSvod_HideKaf.UseVisualStyleBackColor = False
        '
        'chkReadablePDF_Title
        '
        Me.chkReadablePDF_Title.AutoSize = True
        Me.chkReadablePDF_Title.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReadablePDF_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkReadablePDF_Title.ForeColor = System.Drawing.Color.Black
        Me.chkReadablePDF_Title.Location = New System.Drawing.Point(78, 57)
        Me.chkReadablePDF_Title.Name = "chkReadablePDF_Title"
        Me.chkReadablePDF_Title.Size = New System.Drawing.Size(282, 19)
        Me.chkReadablePDF_Title.TabIndex = 82
        Me.chkReadablePDF_Title.Tag = "Gyp"
        Me.chkReadablePDF_Title.Text = "PDF с возможностью поиска и копирования"
        Me.chkReadablePDF_Title.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.chkPrintNote_HideHeader)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.chkPrintPractices)
        Me.Panel4.Controls.Add(Me.chkPrintCD)
        Me.Panel4.Controls.Add(Me.chkPrintNorms)
        Me.Panel4.Controls.Add(Me.chkPrintOPStruct)
        Me.Panel4.Controls.Add(Me.chkPrintKP)
        Me.Panel4.Controls.Add(Me.chkPrintIGA)
        Me.Panel4.Controls.Add(Me.chkPrintPrPrep)
        Me.Panel4.Controls.Add(Me.chkPrintCourses)
        Me.Panel4.Controls.Add(Me.chkPrintKaf)
        Me.Panel4.Controls.Add(Me.chkPrintSpec)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Controls.Add(Me.chkPrintAuds)
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Controls.Add(Me.Panel1)
        Me.Panel4.Controls.Add(Me.chkPrintNote)
        Me.Panel4.Controls.Add(Me.panelPAtt)
        Me.Panel4.Controls.Add(Me.pPivotTbl)
        Me.Panel4.Controls.Add(Me.gbCourses)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Location = New System.Drawing.Point(9, 472)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(879, 183)
        Me.Panel4.TabIndex = 66
        '
        'chkPrintPlanEduPart
        '
        Me.chkPrintPlanEduPart.AutoSize = True
        Me.chkPrintPlanEduPart.BackColor = System.Drawing.Color.White
        Me.chkPrintPlanEduPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPlanEduPart.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPlanEduPart.Location = New System.Drawing.Point(5, 3)
        Me.chkPrintPlanEduPart.Name = "chkPrintPlanEduPart"
        Me.chkPrintPlanEduPart.Size = New System.Drawing.Size(242, 19)
        Me.chkPrintPlanEduPart.TabIndex = 83
        Me.chkPrintPlanEduPart.Tag = "Plan"
        Me.chkPrintPlanEduPart.Text = "План образовательного компонента"
        Me.chkPrintPlanEduPart.UseVisualStyleBackColor = False
        '
        'chkPrintPlanNIPart
        '
        Me.chkPrintPlanNIPart.AutoSize = True
        Me.chkPrintPlanNIPart.BackColor = System.Drawing.Color.White
        Me.chkPrintPlanNIPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintPlanNIPart.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPlanNIPart.Location = New System.Drawing.Point(345, 3)
        Me.chkPrintPlanNIPart.Name = "chkPrintPlanNIPart"
        Me.chkPrintPlanNIPart.Size = New System.Drawing.Size(191, 19)
        Me.chkPrintPlanNIPart.TabIndex = 84
        Me.chkPrintPlanNIPart.Tag = "Plan"
        Me.chkPrintPlanNIPart.Text = "План научной деятельности"
        Me.chkPrintPlanNIPart.UseVisualStyleBackColor = False
        '
        'pAspFGT2022
        '
        Me.pAspFGT2022.Controls.Add(Me.Label17)
        Me.pAspFGT2022.Controls.Add(Me.btnNIPartSign)
        Me.pAspFGT2022.Controls.Add(Me.btnEduPartSign)
        Me.pAspFGT2022.Controls.Add(Me.bEduPartSettings)
        Me.pAspFGT2022.Controls.Add(Me.bNIRPartSettings)
        Me.pAspFGT2022.Controls.Add(Me.chkPrintPlanEduPart)
        Me.pAspFGT2022.Controls.Add(Me.chkPrintPlanNIPart)
        Me.pAspFGT2022.Location = New System.Drawing.Point(9, 454)
        Me.pAspFGT2022.Name = "pAspFGT2022"
        Me.pAspFGT2022.Size = New System.Drawing.Size(879, 24)
        Me.pAspFGT2022.TabIndex = 88
        '
        'chkSavePrintParam
        '
        Me.chkSavePrintParam.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSavePrintParam.EditValue = True
        Me.chkSavePrintParam.Location = New System.Drawing.Point(14, 659)
        Me.chkSavePrintParam.Name = "chkSavePrintParam"
        Me.chkSavePrintParam.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSavePrintParam.Properties.Appearance.Options.UseFont = True
        Me.chkSavePrintParam.Properties.Caption = "Сохранять параметры печати плана"
        Me.chkSavePrintParam.Size = New System.Drawing.Size(328, 19)
        Me.chkSavePrintParam.TabIndex = 91
        '
        'chkHidePrintForm
        '
        Me.chkHidePrintForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkHidePrintForm.Location = New System.Drawing.Point(14, 684)
        Me.chkHidePrintForm.Name = "chkHidePrintForm"
        Me.chkHidePrintForm.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHidePrintForm.Properties.Appearance.Options.UseFont = True
        Me.chkHidePrintForm.Properties.Caption = "Не показывать настройки печати пользователям"
        Me.chkHidePrintForm.Size = New System.Drawing.Size(328, 19)
        Me.chkHidePrintForm.TabIndex = 92
        Me.chkHidePrintForm.Visible = False
        '
        'NIRPartSettings
        '
        Me.NIRPartSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NIRPartSettings.Location = New System.Drawing.Point(520, 465)
        Me.NIRPartSettings.Name = "NIRPartSettings"
        Me.NIRPartSettings.Size = New System.Drawing.Size(324, 92)
        Me.NIRPartSettings.TabIndex = 90
        Me.NIRPartSettings.Visible = False
        '
        'GrHeadSettings
        '
        Me.GrHeadSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrHeadSettings.Location = New System.Drawing.Point(347, 228)
        Me.GrHeadSettings.Name = "GrHeadSettings"
        Me.GrHeadSettings.Size = New System.Drawing.Size(324, 92)
        Me.GrHeadSettings.TabIndex = 89
        Me.GrHeadSettings.Visible = False
        '
        'EduPartSettings
        '
        Me.EduPartSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EduPartSettings.Location = New System.Drawing.Point(270, 465)
        Me.EduPartSettings.Name = "EduPartSettings"
        Me.EduPartSettings.Size = New System.Drawing.Size(324, 92)
        Me.EduPartSettings.TabIndex = 88
        Me.EduPartSettings.Visible = False
        '
        'DialogPrint
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(890, 706)
        Me.Controls.Add(Me.chkHidePrintForm)
        Me.Controls.Add(Me.chkSavePrintParam)
        Me.Controls.Add(Me.NIRPartSettings)
        Me.Controls.Add(Me.GrHeadSettings)
        Me.Controls.Add(Me.EduPartSettings)
        Me.Controls.Add(Me.pAspFGT2022)
        Me.Controls.Add(Me.pExcel)
        Me.Controls.Add(Me.bPersGrSettings)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.btnGYPSign)
        Me.Controls.Add(Me.chkReadablePDF_GYP)
        Me.Controls.Add(Me.chkPrintGYP)
        Me.Controls.Add(Me.chkReadablePDF_Title)
        Me.Controls.Add(Me.pPlSvod)
        Me.Controls.Add(Me.btnElectSignSettings)
        Me.Controls.Add(Me.chkElectSign)
        Me.Controls.Add(Me.pCopy)
        Me.Controls.Add(Me.chkHideHeaderFooter)
        Me.Controls.Add(Me.chkPersonalGYP)
        Me.Controls.Add(Me.chkAllProfil)
        Me.Controls.Add(Me.pPlan)
        Me.Controls.Add(Me.gbGYP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPrintPlan)
        Me.Controls.Add(Me.gbTitleSettings)
        Me.Controls.Add(Me.chkPrintTitle)
        Me.Controls.Add(Me.chkPrintSelect)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Печать"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPrintCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTitleSettings.ResumeLayout(False)
        Me.gbTitleSettings.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pSPOProfInfo.ResumeLayout(False)
        Me.pSPOProfInfo.PerformLayout()
        Me.grbScale.ResumeLayout(False)
        Me.grbScale.PerformLayout()
        CType(Me.numWidthPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScalePlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGYP.ResumeLayout(False)
        Me.gbGYP.PerformLayout()
        Me.panelPAtt.ResumeLayout(False)
        Me.panelPAtt.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panelCmptPS.ResumeLayout(False)
        Me.panelCmptPS.PerformLayout()
        Me.gbCourses.ResumeLayout(False)
        Me.gbCourses.PerformLayout()
        CType(Me.chkCmbCourses.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPrint.ResumeLayout(False)
        Me.pPrint.PerformLayout()
        Me.pCopy.ResumeLayout(False)
        Me.pCopy.PerformLayout()
        Me.pExcel.ResumeLayout(False)
        Me.pExcel.PerformLayout()
        Me.pPlan.ResumeLayout(False)
        Me.pPlan.PerformLayout()
        Me.gbPlanHideSettings.ResumeLayout(False)
        Me.gbPlanHideSettings.PerformLayout()
        Me.pAsp2022.ResumeLayout(False)
        Me.pAsp2022.PerformLayout()
        Me.gbColontitle.ResumeLayout(False)
        Me.gbColontitle.PerformLayout()
        Me.pPivotTbl.ResumeLayout(False)
        Me.pPivotTbl.PerformLayout()
        Me.pPivotNote.ResumeLayout(False)
        Me.pPivotNote.PerformLayout()
        Me.pPlSvod.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pAspFGT2022.ResumeLayout(False)
        Me.pAspFGT2022.PerformLayout()
        CType(Me.chkSavePrintParam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHidePrintForm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
