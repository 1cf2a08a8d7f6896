<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOpenFile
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
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOpenFile))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbSPO = New System.Windows.Forms.RadioButton()
        Me.rbNPO = New System.Windows.Forms.RadioButton()
        Me.rbDPO = New System.Windows.Forms.RadioButton()
        Me.LookUpExtEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.rbeOrd = New System.Windows.Forms.RadioButton()
        Me.rbeInt = New System.Windows.Forms.RadioButton()
        Me.rbeA = New System.Windows.Forms.RadioButton()
        Me.rbeZ = New System.Windows.Forms.RadioButton()
        Me.rbeM = New System.Windows.Forms.RadioButton()
        Me.rbeB = New System.Windows.Forms.RadioButton()
        Me.rbeI = New System.Windows.Forms.RadioButton()
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBoxFileInfo = New System.Windows.Forms.GroupBox()
        Me.mPrimechEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblUPInfo = New System.Windows.Forms.Label()
        Me.lblSaveInfo = New System.Windows.Forms.Label()
        Me.lblApplicationName = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblYearBegin = New System.Windows.Forms.Label()
        Me.lblSpec = New System.Windows.Forms.Label()
        Me.lblEduForm = New System.Windows.Forms.Label()
        Me.lblEduType = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gridCoursesInfo = New FlexCell.Grid()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSpecCode = New System.Windows.Forms.Label()
        Me.GroupBoxSearcher = New System.Windows.Forms.GroupBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.txtSearchText = New System.Windows.Forms.TextBox()
        Me.CheckBoxWithRegistr = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbNetPathServer = New System.Windows.Forms.RadioButton()
        Me.rbNetPathUO = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnOpenUserFile = New System.Windows.Forms.Button()
        Me.rbPathMain = New System.Windows.Forms.RadioButton()
        Me.btnSelectUsersFolder = New System.Windows.Forms.Button()
        Me.rbPathUsers = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxFolder = New System.Windows.Forms.GroupBox()
        Me.ComboBoxYears = New System.Windows.Forms.ComboBox()
        Me.rbYearFolder = New System.Windows.Forms.RadioButton()
        Me.rbRoot = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnDelFile = New System.Windows.Forms.Button()
        Me.btnNewFile = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Timers.Timer()
        Me.ListViewFiles = New System.Windows.Forms.ListBox()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.LookUpExtEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFileInfo.SuspendLayout()
        CType(Me.mPrimechEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSearcher.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBoxFolder.SuspendLayout()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.rbSPO)
        Me.GroupBox1.Controls.Add(Me.rbNPO)
        Me.GroupBox1.Controls.Add(Me.rbDPO)
        Me.GroupBox1.Controls.Add(Me.LookUpExtEdit)
        Me.GroupBox1.Controls.Add(Me.rbeOrd)
        Me.GroupBox1.Controls.Add(Me.rbeInt)
        Me.GroupBox1.Controls.Add(Me.rbeA)
        Me.GroupBox1.Controls.Add(Me.rbeZ)
        Me.GroupBox1.Controls.Add(Me.rbeM)
        Me.GroupBox1.Controls.Add(Me.rbeB)
        Me.GroupBox1.Controls.Add(Me.rbeI)
        Me.GroupBox1.Location = New System.Drawing.Point(543, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(281, 171)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Тип файла"
        '
        'rbSPO
        '
        Me.rbSPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbSPO.ForeColor = System.Drawing.Color.Black
        Me.rbSPO.Location = New System.Drawing.Point(147, 113)
        Me.rbSPO.Name = "rbSPO"
        Me.rbSPO.Size = New System.Drawing.Size(125, 20)
        Me.rbSPO.TabIndex = 273
        Me.rbSPO.Text = "СПО (спец.)"
        Me.rbSPO.UseVisualStyleBackColor = False
        '
        'rbNPO
        '
        Me.rbNPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbNPO.ForeColor = System.Drawing.Color.Black
        Me.rbNPO.Location = New System.Drawing.Point(6, 113)
        Me.rbNPO.Name = "rbNPO"
        Me.rbNPO.Size = New System.Drawing.Size(125, 20)
        Me.rbNPO.TabIndex = 272
        Me.rbNPO.Text = "СПО (проф.)"
        Me.rbNPO.UseVisualStyleBackColor = False
        '
        'rbDPO
        '
        Me.rbDPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbDPO.ForeColor = System.Drawing.Color.Black
        Me.rbDPO.Location = New System.Drawing.Point(147, 87)
        Me.rbDPO.Name = "rbDPO"
        Me.rbDPO.Size = New System.Drawing.Size(125, 20)
        Me.rbDPO.TabIndex = 271
        Me.rbDPO.Text = "ДПО"
        Me.rbDPO.UseVisualStyleBackColor = False
        '
        'LookUpExtEdit
        '
        Me.LookUpExtEdit.Location = New System.Drawing.Point(6, 141)
        Me.LookUpExtEdit.Name = "LookUpExtEdit"
        Me.LookUpExtEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.LookUpExtEdit.Properties.Appearance.Options.UseFont = True
        Me.LookUpExtEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpExtEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Ext", "Name1")})
        Me.LookUpExtEdit.Properties.NullText = ""
        Me.LookUpExtEdit.Properties.ShowFooter = False
        Me.LookUpExtEdit.Properties.ShowHeader = False
        Me.LookUpExtEdit.Size = New System.Drawing.Size(266, 22)
        Me.LookUpExtEdit.TabIndex = 270
        '
        'rbeOrd
        '
        Me.rbeOrd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeOrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeOrd.ForeColor = System.Drawing.Color.Black
        Me.rbeOrd.Location = New System.Drawing.Point(147, 62)
        Me.rbeOrd.Name = "rbeOrd"
        Me.rbeOrd.Size = New System.Drawing.Size(125, 20)
        Me.rbeOrd.TabIndex = 268
        Me.rbeOrd.Text = "Ординаторы"
        Me.rbeOrd.UseVisualStyleBackColor = False
        '
        'rbeInt
        '
        Me.rbeInt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeInt.ForeColor = System.Drawing.Color.Black
        Me.rbeInt.Location = New System.Drawing.Point(147, 38)
        Me.rbeInt.Name = "rbeInt"
        Me.rbeInt.Size = New System.Drawing.Size(125, 20)
        Me.rbeInt.TabIndex = 267
        Me.rbeInt.Text = "Интерны"
        Me.rbeInt.UseVisualStyleBackColor = False
        '
        'rbeA
        '
        Me.rbeA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeA.ForeColor = System.Drawing.Color.Black
        Me.rbeA.Location = New System.Drawing.Point(147, 15)
        Me.rbeA.Name = "rbeA"
        Me.rbeA.Size = New System.Drawing.Size(125, 20)
        Me.rbeA.TabIndex = 266
        Me.rbeA.Text = "Аспиранты"
        Me.rbeA.UseVisualStyleBackColor = False
        '
        'rbeZ
        '
        Me.rbeZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeZ.ForeColor = System.Drawing.Color.Black
        Me.rbeZ.Location = New System.Drawing.Point(6, 87)
        Me.rbeZ.Name = "rbeZ"
        Me.rbeZ.Size = New System.Drawing.Size(125, 20)
        Me.rbeZ.TabIndex = 265
        Me.rbeZ.Text = "Заочники"
        Me.rbeZ.UseVisualStyleBackColor = False
        '
        'rbeM
        '
        Me.rbeM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeM.ForeColor = System.Drawing.Color.Black
        Me.rbeM.Location = New System.Drawing.Point(6, 39)
        Me.rbeM.Name = "rbeM"
        Me.rbeM.Size = New System.Drawing.Size(125, 20)
        Me.rbeM.TabIndex = 264
        Me.rbeM.Text = "Магистры"
        Me.rbeM.UseVisualStyleBackColor = False
        '
        'rbeB
        '
        Me.rbeB.Checked = True
        Me.rbeB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeB.ForeColor = System.Drawing.Color.Black
        Me.rbeB.Location = New System.Drawing.Point(6, 16)
        Me.rbeB.Name = "rbeB"
        Me.rbeB.Size = New System.Drawing.Size(125, 20)
        Me.rbeB.TabIndex = 263
        Me.rbeB.TabStop = True
        Me.rbeB.Text = "Бакалавры"
        Me.rbeB.UseVisualStyleBackColor = False
        '
        'rbeI
        '
        Me.rbeI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbeI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbeI.ForeColor = System.Drawing.Color.Black
        Me.rbeI.Location = New System.Drawing.Point(6, 63)
        Me.rbeI.Name = "rbeI"
        Me.rbeI.Size = New System.Drawing.Size(125, 20)
        Me.rbeI.TabIndex = 262
        Me.rbeI.Text = "Специалисты"
        Me.rbeI.UseVisualStyleBackColor = False
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnOpenFile.Location = New System.Drawing.Point(668, 567)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(74, 30)
        Me.btnOpenFile.TabIndex = 4
        Me.btnOpenFile.Text = "Открыть"
        Me.btnOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(7, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 15)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Форма обучения"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 15)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Уровень образования"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnCancel.Location = New System.Drawing.Point(748, 567)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 30)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxFileInfo
        '
        Me.GroupBoxFileInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxFileInfo.Controls.Add(Me.mPrimechEdit)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblFileName)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblUPInfo)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblSaveInfo)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblApplicationName)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label14)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label15)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblYearBegin)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblSpec)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblEduForm)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblEduType)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label5)
        Me.GroupBoxFileInfo.Controls.Add(Me.gridCoursesInfo)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label3)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblSpecCode)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label1)
        Me.GroupBoxFileInfo.Controls.Add(Me.Label2)
        Me.GroupBoxFileInfo.Location = New System.Drawing.Point(4, 237)
        Me.GroupBoxFileInfo.Name = "GroupBoxFileInfo"
        Me.GroupBoxFileInfo.Size = New System.Drawing.Size(533, 307)
        Me.GroupBoxFileInfo.TabIndex = 26
        Me.GroupBoxFileInfo.TabStop = False
        Me.GroupBoxFileInfo.Text = "Файл учебного плана"
        '
        'mPrimechEdit
        '
        Me.mPrimechEdit.Location = New System.Drawing.Point(9, 204)
        Me.mPrimechEdit.Name = "mPrimechEdit"
        Me.mPrimechEdit.Size = New System.Drawing.Size(516, 96)
        Me.mPrimechEdit.TabIndex = 260
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.Color.White
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblFileName.ForeColor = System.Drawing.Color.Black
        Me.lblFileName.Location = New System.Drawing.Point(11, 18)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(514, 18)
        Me.lblFileName.TabIndex = 259
        '
        'lblUPInfo
        '
        Me.lblUPInfo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblUPInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUPInfo.ForeColor = System.Drawing.Color.Black
        Me.lblUPInfo.Location = New System.Drawing.Point(8, 145)
        Me.lblUPInfo.Name = "lblUPInfo"
        Me.lblUPInfo.Size = New System.Drawing.Size(517, 33)
        Me.lblUPInfo.TabIndex = 258
        '
        'lblSaveInfo
        '
        Me.lblSaveInfo.BackColor = System.Drawing.Color.LightGray
        Me.lblSaveInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSaveInfo.ForeColor = System.Drawing.Color.Black
        Me.lblSaveInfo.Location = New System.Drawing.Point(153, 65)
        Me.lblSaveInfo.Name = "lblSaveInfo"
        Me.lblSaveInfo.Size = New System.Drawing.Size(372, 18)
        Me.lblSaveInfo.TabIndex = 255
        '
        'lblApplicationName
        '
        Me.lblApplicationName.BackColor = System.Drawing.Color.LightGray
        Me.lblApplicationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblApplicationName.ForeColor = System.Drawing.Color.Black
        Me.lblApplicationName.Location = New System.Drawing.Point(153, 45)
        Me.lblApplicationName.Name = "lblApplicationName"
        Me.lblApplicationName.Size = New System.Drawing.Size(372, 18)
        Me.lblApplicationName.TabIndex = 254
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(7, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 15)
        Me.Label14.TabIndex = 253
        Me.Label14.Text = "Сохранен"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(7, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 15)
        Me.Label15.TabIndex = 252
        Me.Label15.Text = "Приложение"
        '
        'lblYearBegin
        '
        Me.lblYearBegin.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblYearBegin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblYearBegin.ForeColor = System.Drawing.Color.Black
        Me.lblYearBegin.Location = New System.Drawing.Point(442, 125)
        Me.lblYearBegin.Name = "lblYearBegin"
        Me.lblYearBegin.Size = New System.Drawing.Size(83, 18)
        Me.lblYearBegin.TabIndex = 249
        '
        'lblSpec
        '
        Me.lblSpec.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSpec.ForeColor = System.Drawing.Color.Black
        Me.lblSpec.Location = New System.Drawing.Point(153, 125)
        Me.lblSpec.Name = "lblSpec"
        Me.lblSpec.Size = New System.Drawing.Size(137, 18)
        Me.lblSpec.TabIndex = 248
        '
        'lblEduForm
        '
        Me.lblEduForm.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblEduForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblEduForm.ForeColor = System.Drawing.Color.Black
        Me.lblEduForm.Location = New System.Drawing.Point(153, 105)
        Me.lblEduForm.Name = "lblEduForm"
        Me.lblEduForm.Size = New System.Drawing.Size(372, 18)
        Me.lblEduForm.TabIndex = 246
        '
        'lblEduType
        '
        Me.lblEduType.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblEduType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblEduType.ForeColor = System.Drawing.Color.Black
        Me.lblEduType.Location = New System.Drawing.Point(153, 85)
        Me.lblEduType.Name = "lblEduType"
        Me.lblEduType.Size = New System.Drawing.Size(372, 18)
        Me.lblEduType.TabIndex = 245
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(5, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(260, 15)
        Me.Label5.TabIndex = 244
        Me.Label5.Text = "Информация о плане (примечание к плану)"
        '
        'gridCoursesInfo
        '
        Me.gridCoursesInfo.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridCoursesInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gridCoursesInfo.BackColorBkg = System.Drawing.Color.WhiteSmoke
        Me.gridCoursesInfo.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridCoursesInfo.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridCoursesInfo.BackColorSel = System.Drawing.Color.Transparent
        Me.gridCoursesInfo.BoldFixedCell = False
        Me.gridCoursesInfo.BorderColor = System.Drawing.Color.DarkGray
        Me.gridCoursesInfo.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridCoursesInfo.CellBorderColor = System.Drawing.Color.Gray
        Me.gridCoursesInfo.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridCoursesInfo.CheckedImage = CType(resources.GetObject("gridCoursesInfo.CheckedImage"), System.Drawing.Bitmap)
        Me.gridCoursesInfo.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridCoursesInfo.DrawMode = FlexCell.DrawModeEnum.OwnerDraw
        Me.gridCoursesInfo.EnterKeyMoveTo = FlexCell.MoveToEnum.East
        Me.gridCoursesInfo.FixedRows = 2
        Me.gridCoursesInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridCoursesInfo.GridColor = System.Drawing.Color.DimGray
        Me.gridCoursesInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridCoursesInfo.Location = New System.Drawing.Point(8, 203)
        Me.gridCoursesInfo.Margin = New System.Windows.Forms.Padding(5)
        Me.gridCoursesInfo.Name = "gridCoursesInfo"
        Me.gridCoursesInfo.Rows = 5
        Me.gridCoursesInfo.Size = New System.Drawing.Size(517, 97)
        Me.gridCoursesInfo.TabIndex = 243
        Me.gridCoursesInfo.TopRow = 2
        Me.gridCoursesInfo.UncheckedImage = CType(resources.GetObject("gridCoursesInfo.UncheckedImage"), System.Drawing.Bitmap)
        Me.gridCoursesInfo.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(296, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 15)
        Me.Label3.TabIndex = 240
        Me.Label3.Text = "Год начала подготовки"
        '
        'lblSpecCode
        '
        Me.lblSpecCode.AutoSize = True
        Me.lblSpecCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSpecCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSpecCode.ForeColor = System.Drawing.Color.Black
        Me.lblSpecCode.Location = New System.Drawing.Point(7, 126)
        Me.lblSpecCode.Name = "lblSpecCode"
        Me.lblSpecCode.Size = New System.Drawing.Size(121, 15)
        Me.lblSpecCode.TabIndex = 236
        Me.lblSpecCode.Text = "Код специальности"
        '
        'GroupBoxSearcher
        '
        Me.GroupBoxSearcher.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSearcher.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxSearcher.Controls.Add(Me.btnFind)
        Me.GroupBoxSearcher.Controls.Add(Me.txtSearchText)
        Me.GroupBoxSearcher.Controls.Add(Me.CheckBoxWithRegistr)
        Me.GroupBoxSearcher.Location = New System.Drawing.Point(4, 549)
        Me.GroupBoxSearcher.Name = "GroupBoxSearcher"
        Me.GroupBoxSearcher.Size = New System.Drawing.Size(533, 48)
        Me.GroupBoxSearcher.TabIndex = 27
        Me.GroupBoxSearcher.TabStop = False
        Me.GroupBoxSearcher.Text = "Поиск"
        '
        'btnFind
        '
        Me.btnFind.BackgroundImage = My.Resources.zoom
        Me.btnFind.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnFind.Location = New System.Drawing.Point(366, 15)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(25, 25)
        Me.btnFind.TabIndex = 239
        Me.btnFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'txtSearchText
        '
        Me.txtSearchText.BackColor = System.Drawing.Color.PaleGreen
        Me.txtSearchText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSearchText.ForeColor = System.Drawing.Color.Black
        Me.txtSearchText.Location = New System.Drawing.Point(10, 16)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(350, 23)
        Me.txtSearchText.TabIndex = 238
        '
        'CheckBoxWithRegistr
        '
        Me.CheckBoxWithRegistr.AutoSize = True
        Me.CheckBoxWithRegistr.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxWithRegistr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBoxWithRegistr.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxWithRegistr.Location = New System.Drawing.Point(397, 19)
        Me.CheckBoxWithRegistr.Name = "CheckBoxWithRegistr"
        Me.CheckBoxWithRegistr.Size = New System.Drawing.Size(134, 19)
        Me.CheckBoxWithRegistr.TabIndex = 237
        Me.CheckBoxWithRegistr.Text = "С учетом регистра"
        Me.CheckBoxWithRegistr.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.rbNetPathServer)
        Me.GroupBox4.Controls.Add(Me.rbNetPathUO)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.btnOpenUserFile)
        Me.GroupBox4.Controls.Add(Me.rbPathMain)
        Me.GroupBox4.Controls.Add(Me.btnSelectUsersFolder)
        Me.GroupBox4.Controls.Add(Me.rbPathUsers)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.GroupBoxFolder)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(534, 227)
        Me.GroupBox4.TabIndex = 239
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Каталог"
        '
        'rbNetPathServer
        '
        Me.rbNetPathServer.BackColor = System.Drawing.Color.Transparent
        Me.rbNetPathServer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNetPathServer.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbNetPathServer.ForeColor = System.Drawing.Color.Black
        Me.rbNetPathServer.Image = My.Resources.check
        Me.rbNetPathServer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbNetPathServer.Location = New System.Drawing.Point(6, 88)
        Me.rbNetPathServer.Name = "rbNetPathServer"
        Me.rbNetPathServer.Size = New System.Drawing.Size(419, 33)
        Me.rbNetPathServer.TabIndex = 247
        Me.rbNetPathServer.Text = "Путь к ресурсу основного сервера"
        Me.rbNetPathServer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbNetPathServer.UseVisualStyleBackColor = False
        '
        'rbNetPathUO
        '
        Me.rbNetPathUO.BackColor = System.Drawing.Color.Transparent
        Me.rbNetPathUO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNetPathUO.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbNetPathUO.ForeColor = System.Drawing.Color.Black
        Me.rbNetPathUO.Image = My.Resources.check
        Me.rbNetPathUO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbNetPathUO.Location = New System.Drawing.Point(6, 54)
        Me.rbNetPathUO.Name = "rbNetPathUO"
        Me.rbNetPathUO.Size = New System.Drawing.Size(418, 34)
        Me.rbNetPathUO.TabIndex = 246
        Me.rbNetPathUO.Text = "Путь к ресурсу учебного отдела"
        Me.rbNetPathUO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbNetPathUO.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(236, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(235, 15)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "Открыть файл с помощью Проводника"
        '
        'btnOpenUserFile
        '
        Me.btnOpenUserFile.Image = My.Resources.folder_open
        Me.btnOpenUserFile.Location = New System.Drawing.Point(471, 184)
        Me.btnOpenUserFile.Name = "btnOpenUserFile"
        Me.btnOpenUserFile.Size = New System.Drawing.Size(52, 35)
        Me.btnOpenUserFile.TabIndex = 244
        Me.btnOpenUserFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpenUserFile.UseVisualStyleBackColor = True
        '
        'rbPathMain
        '
        Me.rbPathMain.BackColor = System.Drawing.Color.Transparent
        Me.rbPathMain.Checked = True
        Me.rbPathMain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPathMain.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPathMain.ForeColor = System.Drawing.Color.Black
        Me.rbPathMain.Image = My.Resources.check
        Me.rbPathMain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbPathMain.Location = New System.Drawing.Point(6, 16)
        Me.rbPathMain.Name = "rbPathMain"
        Me.rbPathMain.Size = New System.Drawing.Size(419, 39)
        Me.rbPathMain.TabIndex = 0
        Me.rbPathMain.TabStop = True
        Me.rbPathMain.Text = "путь1"
        Me.rbPathMain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbPathMain.UseVisualStyleBackColor = False
        '
        'btnSelectUsersFolder
        '
        Me.btnSelectUsersFolder.Image = My.Resources.folder_add
        Me.btnSelectUsersFolder.Location = New System.Drawing.Point(472, 136)
        Me.btnSelectUsersFolder.Name = "btnSelectUsersFolder"
        Me.btnSelectUsersFolder.Size = New System.Drawing.Size(52, 34)
        Me.btnSelectUsersFolder.TabIndex = 242
        Me.btnSelectUsersFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectUsersFolder.UseVisualStyleBackColor = True
        '
        'rbPathUsers
        '
        Me.rbPathUsers.BackColor = System.Drawing.Color.Transparent
        Me.rbPathUsers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPathUsers.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPathUsers.ForeColor = System.Drawing.Color.Black
        Me.rbPathUsers.Image = My.Resources.check
        Me.rbPathUsers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbPathUsers.Location = New System.Drawing.Point(6, 135)
        Me.rbPathUsers.Name = "rbPathUsers"
        Me.rbPathUsers.Size = New System.Drawing.Size(465, 35)
        Me.rbPathUsers.TabIndex = 241
        Me.rbPathUsers.Text = "путь1"
        Me.rbPathUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbPathUsers.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Location = New System.Drawing.Point(1, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(534, 2)
        Me.GroupBox2.TabIndex = 242
        Me.GroupBox2.TabStop = False
        '
        'GroupBoxFolder
        '
        Me.GroupBoxFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxFolder.Controls.Add(Me.ComboBoxYears)
        Me.GroupBoxFolder.Controls.Add(Me.rbYearFolder)
        Me.GroupBoxFolder.Controls.Add(Me.rbRoot)
        Me.GroupBoxFolder.Location = New System.Drawing.Point(431, 8)
        Me.GroupBoxFolder.Name = "GroupBoxFolder"
        Me.GroupBoxFolder.Size = New System.Drawing.Size(97, 113)
        Me.GroupBoxFolder.TabIndex = 240
        Me.GroupBoxFolder.TabStop = False
        '
        'ComboBoxYears
        '
        Me.ComboBoxYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ComboBoxYears.FormattingEnabled = True
        Me.ComboBoxYears.Items.AddRange(New Object() {"1990-1991", "1991-1992", "1992-1993", "1993-1994", "1994-1995", "1995-1996", "1996-1997", "1997-1998", "1998-1999", "1999-2000", "2000-2001", "2001-2002", "2002-2003", "2003-2004", "2004-2005", "2005-2006", "2006-2007", "2007-2008", "2008-2009", "2009-2010", "2010-2011", "2011-2012", "2012-2013", "2013-2014", "2014-2015", "2015-2016", "2016-2017", "2017-2018"})
        Me.ComboBoxYears.Location = New System.Drawing.Point(5, 80)
        Me.ComboBoxYears.Name = "ComboBoxYears"
        Me.ComboBoxYears.Size = New System.Drawing.Size(87, 21)
        Me.ComboBoxYears.TabIndex = 22
        '
        'rbYearFolder
        '
        Me.rbYearFolder.BackColor = System.Drawing.Color.Transparent
        Me.rbYearFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbYearFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbYearFolder.ForeColor = System.Drawing.Color.Black
        Me.rbYearFolder.Image = My.Resources.tree
        Me.rbYearFolder.Location = New System.Drawing.Point(6, 43)
        Me.rbYearFolder.Name = "rbYearFolder"
        Me.rbYearFolder.Size = New System.Drawing.Size(38, 24)
        Me.rbYearFolder.TabIndex = 1
        Me.rbYearFolder.Text = "  "
        Me.rbYearFolder.UseVisualStyleBackColor = False
        '
        'rbRoot
        '
        Me.rbRoot.BackColor = System.Drawing.Color.Transparent
        Me.rbRoot.Checked = True
        Me.rbRoot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbRoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbRoot.ForeColor = System.Drawing.Color.Black
        Me.rbRoot.Location = New System.Drawing.Point(6, 11)
        Me.rbRoot.Name = "rbRoot"
        Me.rbRoot.Size = New System.Drawing.Size(96, 20)
        Me.rbRoot.TabIndex = 0
        Me.rbRoot.TabStop = True
        Me.rbRoot.Text = "Корень"
        Me.rbRoot.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox3.Location = New System.Drawing.Point(3, 180)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(534, 2)
        Me.GroupBox3.TabIndex = 243
        Me.GroupBox3.TabStop = False
        '
        'btnDelFile
        '
        Me.btnDelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnDelFile.Image = My.Resources.clear_t
        Me.btnDelFile.Location = New System.Drawing.Point(543, 566)
        Me.btnDelFile.Name = "btnDelFile"
        Me.btnDelFile.Size = New System.Drawing.Size(39, 30)
        Me.btnDelFile.TabIndex = 246
        Me.btnDelFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelFile.UseVisualStyleBackColor = True
        '
        'btnNewFile
        '
        Me.btnNewFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnNewFile.Location = New System.Drawing.Point(588, 567)
        Me.btnNewFile.Name = "btnNewFile"
        Me.btnNewFile.Size = New System.Drawing.Size(74, 30)
        Me.btnNewFile.TabIndex = 245
        Me.btnNewFile.Text = "Новый"
        Me.btnNewFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewFile.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.SynchronizingObject = Me
        '
        'ListViewFiles
        '
        Me.ListViewFiles.BackColor = System.Drawing.Color.White
        Me.ListViewFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.ListViewFiles.FormattingEnabled = True
        Me.ListViewFiles.ItemHeight = 15
        Me.ListViewFiles.Location = New System.Drawing.Point(543, 181)
        Me.ListViewFiles.Name = "ListViewFiles"
        Me.ListViewFiles.Size = New System.Drawing.Size(281, 379)
        Me.ListViewFiles.TabIndex = 252
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = My.Resources.loading22
        Me.PictureEdit1.Location = New System.Drawing.Point(645, 333)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Size = New System.Drawing.Size(73, 60)
        Me.PictureEdit1.TabIndex = 253
        '
        'DialogOpenFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(830, 601)
        Me.Controls.Add(Me.PictureEdit1)
        Me.Controls.Add(Me.ListViewFiles)
        Me.Controls.Add(Me.btnDelFile)
        Me.Controls.Add(Me.btnNewFile)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBoxSearcher)
        Me.Controls.Add(Me.GroupBoxFileInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogOpenFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Открытие файла учебного плана"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.LookUpExtEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFileInfo.ResumeLayout(False)
        Me.GroupBoxFileInfo.PerformLayout()
        CType(Me.mPrimechEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSearcher.ResumeLayout(False)
        Me.GroupBoxSearcher.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBoxFolder.ResumeLayout(False)
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFileInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSpecCode As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gridCoursesInfo As FlexCell.Grid
    Friend WithEvents lblSpec As System.Windows.Forms.Label
    Friend WithEvents lblEduForm As System.Windows.Forms.Label
    Friend WithEvents lblEduType As System.Windows.Forms.Label
    Friend WithEvents lblUPInfo As System.Windows.Forms.Label
    Friend WithEvents lblSaveInfo As System.Windows.Forms.Label
    Friend WithEvents lblApplicationName As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSearcher As System.Windows.Forms.GroupBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents txtSearchText As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxWithRegistr As System.Windows.Forms.CheckBox
    Friend WithEvents lblYearBegin As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPathMain As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxFolder As System.Windows.Forms.GroupBox
    Friend WithEvents rbYearFolder As System.Windows.Forms.RadioButton
    Friend WithEvents rbRoot As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxYears As System.Windows.Forms.ComboBox
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectUsersFolder As System.Windows.Forms.Button
    Friend WithEvents rbPathUsers As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenUserFile As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbNetPathServer As System.Windows.Forms.RadioButton
    Friend WithEvents rbNetPathUO As System.Windows.Forms.RadioButton
    Friend WithEvents btnDelFile As System.Windows.Forms.Button
    Friend WithEvents btnNewFile As System.Windows.Forms.Button
    Friend WithEvents rbeOrd As System.Windows.Forms.RadioButton
    Friend WithEvents rbeInt As System.Windows.Forms.RadioButton
    Friend WithEvents rbeA As System.Windows.Forms.RadioButton
    Friend WithEvents rbeZ As System.Windows.Forms.RadioButton
    Friend WithEvents rbeM As System.Windows.Forms.RadioButton
    Friend WithEvents rbeB As System.Windows.Forms.RadioButton
    Friend WithEvents rbeI As System.Windows.Forms.RadioButton
    Friend WithEvents LookUpExtEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents mPrimechEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents ListViewFiles As System.Windows.Forms.ListBox
    Friend WithEvents rbDPO As System.Windows.Forms.RadioButton
    Friend WithEvents rbSPO As System.Windows.Forms.RadioButton
    Friend WithEvents rbNPO As System.Windows.Forms.RadioButton
End Class
