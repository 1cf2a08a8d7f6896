<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCreateProtokol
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.bEdit = New System.Windows.Forms.Button()
        Me.bSrc = New System.Windows.Forms.Button()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.pTimeComis = New System.Windows.Forms.Panel()
        Me.EndTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.lblEndTime = New System.Windows.Forms.Label()
        Me.StartTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.pSaveInfo = New System.Windows.Forms.Panel()
        Me.txtFileName = New DevExpress.XtraEditors.TextEdit()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.bPathForCopy = New System.Windows.Forms.Button()
        Me.txtPathForCopy = New System.Windows.Forms.TextBox()
        Me.pPlaceInfo = New System.Windows.Forms.Panel()
        Me.numCountZayavl = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.numCountVakant = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pComisAnswer = New System.Windows.Forms.Panel()
        Me.txtAdditionAnswer = New DevExpress.XtraEditors.TextEdit()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LookUpEditComisAnswer = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pLikvidRazn = New System.Windows.Forms.Panel()
        Me.DateEditLikvidRaznL = New DevExpress.XtraEditors.DateEdit()
        Me.lblLikvidRaznUpTo = New System.Windows.Forms.Label()
        Me.DateEditLikvidRaznF = New DevExpress.XtraEditors.DateEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pSrokObuch = New System.Windows.Forms.Panel()
        Me.DateEditLastO = New DevExpress.XtraEditors.DateEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateEditFirstO = New DevExpress.XtraEditors.DateEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pDateComis = New System.Windows.Forms.Panel()
        Me.DateComisEdit = New DevExpress.XtraEditors.DateEdit()
        Me.lblDateComis = New System.Windows.Forms.Label()
        Me.pNumProtokol = New System.Windows.Forms.Panel()
        Me.txtNumVed = New DevExpress.XtraEditors.TextEdit()
        Me.lblNumVed = New System.Windows.Forms.Label()
        Me.txtNumProtokol = New DevExpress.XtraEditors.TextEdit()
        Me.lblNumProtokol = New System.Windows.Forms.Label()
        Me.pOsnovIUP = New System.Windows.Forms.Panel()
        Me.txtGroupName = New DevExpress.XtraEditors.TextEdit()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.LookUpEditOsnova = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblImestr = New System.Windows.Forms.Label()
        Me.cmbImestr = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.cmbCourse = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LookUpEditOsnovIUP = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grbComisInfo = New System.Windows.Forms.GroupBox()
        Me.numCountAll = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.numCountVozderg = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numCountProtiv = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numCountZa = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numCountPresent = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chPredView = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.pTimeComis.SuspendLayout()
        CType(Me.EndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pSaveInfo.SuspendLayout()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPlaceInfo.SuspendLayout()
        CType(Me.numCountZayavl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountVakant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pComisAnswer.SuspendLayout()
        CType(Me.txtAdditionAnswer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditComisAnswer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pLikvidRazn.SuspendLayout()
        CType(Me.DateEditLikvidRaznL.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditLikvidRaznL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditLikvidRaznF.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditLikvidRaznF.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pSrokObuch.SuspendLayout()
        CType(Me.DateEditLastO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditLastO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFirstO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditFirstO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pDateComis.SuspendLayout()
        CType(Me.DateComisEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateComisEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pNumProtokol.SuspendLayout()
        CType(Me.txtNumVed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumProtokol.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pOsnovIUP.SuspendLayout()
        CType(Me.txtGroupName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditOsnova.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbImestr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCourse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditOsnovIUP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbComisInfo.SuspendLayout()
        CType(Me.numCountAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountVozderg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountProtiv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountZa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountPresent, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(374, 644)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox6, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.pTimeComis, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.pSaveInfo, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.pPlaceInfo, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.pComisAnswer, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.pLikvidRazn, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.pSrokObuch, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.pDateComis, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.pNumProtokol, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.pOsnovIUP, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.grbComisInfo, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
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
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(568, 637)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.bEdit)
        Me.GroupBox6.Controls.Add(Me.bSrc)
        Me.GroupBox6.Controls.Add(Me.txtSource)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 533)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(557, 101)
        Me.GroupBox6.TabIndex = 70
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Путь к шаблону протокола"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(11, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(540, 32)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "* При редактировании шаблона под внутренние требования необходимо изменить имя ша" & _
    "блона и указать путь к его местоположению"
        '
        'bEdit
        '
        Me.bEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bEdit.BackgroundImage = My.Resources.Resources.edit16
        Me.bEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bEdit.Location = New System.Drawing.Point(532, 42)
        Me.bEdit.Name = "bEdit"
        Me.bEdit.Size = New System.Drawing.Size(21, 21)
        Me.bEdit.TabIndex = 23
        Me.bEdit.UseVisualStyleBackColor = True
        '
        'bSrc
        '
        Me.bSrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSrc.BackgroundImage = My.Resources.Resources.openHS
        Me.bSrc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrc.Location = New System.Drawing.Point(532, 18)
        Me.bSrc.Name = "bSrc"
        Me.bSrc.Size = New System.Drawing.Size(21, 21)
        Me.bSrc.TabIndex = 22
        Me.bSrc.UseVisualStyleBackColor = True
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSource.Location = New System.Drawing.Point(9, 18)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ReadOnly = True
        Me.txtSource.Size = New System.Drawing.Size(518, 45)
        Me.txtSource.TabIndex = 21
        '
        'pTimeComis
        '
        Me.pTimeComis.Controls.Add(Me.EndTimeEdit)
        Me.pTimeComis.Controls.Add(Me.lblEndTime)
        Me.pTimeComis.Controls.Add(Me.StartTimeEdit)
        Me.pTimeComis.Controls.Add(Me.lblStartTime)
        Me.pTimeComis.Location = New System.Drawing.Point(3, 67)
        Me.pTimeComis.Name = "pTimeComis"
        Me.pTimeComis.Size = New System.Drawing.Size(562, 26)
        Me.pTimeComis.TabIndex = 69
        '
        'EndTimeEdit
        '
        Me.EndTimeEdit.EditValue = New Date(2022, 7, 1, 0, 0, 0, 0)
        Me.EndTimeEdit.Location = New System.Drawing.Point(498, 2)
        Me.EndTimeEdit.Name = "EndTimeEdit"
        Me.EndTimeEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.EndTimeEdit.Properties.Appearance.Options.UseFont = True
        Me.EndTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeEdit.Properties.Mask.EditMask = "HH:mm"
        Me.EndTimeEdit.Size = New System.Drawing.Size(60, 22)
        Me.EndTimeEdit.TabIndex = 62
        '
        'lblEndTime
        '
        Me.lblEndTime.AutoSize = True
        Me.lblEndTime.Location = New System.Drawing.Point(298, 5)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(198, 16)
        Me.lblEndTime.TabIndex = 61
        Me.lblEndTime.Text = "Время окончания заседания:"
        '
        'StartTimeEdit
        '
        Me.StartTimeEdit.EditValue = New Date(2022, 7, 1, 0, 0, 0, 0)
        Me.StartTimeEdit.Location = New System.Drawing.Point(184, 2)
        Me.StartTimeEdit.Name = "StartTimeEdit"
        Me.StartTimeEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.StartTimeEdit.Properties.Appearance.Options.UseFont = True
        Me.StartTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeEdit.Properties.Mask.EditMask = "HH:mm"
        Me.StartTimeEdit.Size = New System.Drawing.Size(60, 22)
        Me.StartTimeEdit.TabIndex = 60
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.Location = New System.Drawing.Point(5, 5)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(176, 16)
        Me.lblStartTime.TabIndex = 59
        Me.lblStartTime.Text = "Время начала заседания:"
        '
        'pSaveInfo
        '
        Me.pSaveInfo.Controls.Add(Me.txtFileName)
        Me.pSaveInfo.Controls.Add(Me.Label17)
        Me.pSaveInfo.Controls.Add(Me.Label16)
        Me.pSaveInfo.Controls.Add(Me.bPathForCopy)
        Me.pSaveInfo.Controls.Add(Me.txtPathForCopy)
        Me.pSaveInfo.Location = New System.Drawing.Point(3, 448)
        Me.pSaveInfo.Name = "pSaveInfo"
        Me.pSaveInfo.Size = New System.Drawing.Size(562, 79)
        Me.pSaveInfo.TabIndex = 68
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.EditValue = ""
        Me.txtFileName.Location = New System.Drawing.Point(166, 2)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtFileName.Properties.Appearance.Options.UseFont = True
        Me.txtFileName.Size = New System.Drawing.Size(390, 22)
        Me.txtFileName.TabIndex = 287
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(159, 16)
        Me.Label17.TabIndex = 286
        Me.Label17.Text = "Имя файла протокола: "
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(278, 16)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Укажите путь для сохранения протокола:"
        '
        'bPathForCopy
        '
        Me.bPathForCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPathForCopy.Image = My.Resources.Resources.openHS
        Me.bPathForCopy.Location = New System.Drawing.Point(532, 51)
        Me.bPathForCopy.Name = "bPathForCopy"
        Me.bPathForCopy.Size = New System.Drawing.Size(24, 24)
        Me.bPathForCopy.TabIndex = 3
        Me.bPathForCopy.UseVisualStyleBackColor = True
        '
        'txtPathForCopy
        '
        Me.txtPathForCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathForCopy.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.txtPathForCopy.Location = New System.Drawing.Point(8, 52)
        Me.txtPathForCopy.Multiline = True
        Me.txtPathForCopy.Name = "txtPathForCopy"
        Me.txtPathForCopy.ReadOnly = True
        Me.txtPathForCopy.Size = New System.Drawing.Size(519, 24)
        Me.txtPathForCopy.TabIndex = 2
        '
        'pPlaceInfo
        '
        Me.pPlaceInfo.Controls.Add(Me.numCountZayavl)
        Me.pPlaceInfo.Controls.Add(Me.Label15)
        Me.pPlaceInfo.Controls.Add(Me.numCountVakant)
        Me.pPlaceInfo.Controls.Add(Me.Label14)
        Me.pPlaceInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pPlaceInfo.Location = New System.Drawing.Point(3, 386)
        Me.pPlaceInfo.Name = "pPlaceInfo"
        Me.pPlaceInfo.Size = New System.Drawing.Size(562, 56)
        Me.pPlaceInfo.TabIndex = 9
        '
        'numCountZayavl
        '
        Me.numCountZayavl.Location = New System.Drawing.Point(435, 31)
        Me.numCountZayavl.Name = "numCountZayavl"
        Me.numCountZayavl.Size = New System.Drawing.Size(49, 22)
        Me.numCountZayavl.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(427, 16)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Количество поданных заявлений о переводе (восстановлении):"
        '
        'numCountVakant
        '
        Me.numCountVakant.Location = New System.Drawing.Point(203, 2)
        Me.numCountVakant.Name = "numCountVakant"
        Me.numCountVakant.Size = New System.Drawing.Size(49, 22)
        Me.numCountVakant.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(195, 16)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Количество вакантных мест:"
        '
        'pComisAnswer
        '
        Me.pComisAnswer.Controls.Add(Me.txtAdditionAnswer)
        Me.pComisAnswer.Controls.Add(Me.Label18)
        Me.pComisAnswer.Controls.Add(Me.LookUpEditComisAnswer)
        Me.pComisAnswer.Controls.Add(Me.Label12)
        Me.pComisAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pComisAnswer.Location = New System.Drawing.Point(3, 328)
        Me.pComisAnswer.Name = "pComisAnswer"
        Me.pComisAnswer.Size = New System.Drawing.Size(562, 52)
        Me.pComisAnswer.TabIndex = 8
        '
        'txtAdditionAnswer
        '
        Me.txtAdditionAnswer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdditionAnswer.EditValue = ""
        Me.txtAdditionAnswer.Location = New System.Drawing.Point(139, 27)
        Me.txtAdditionAnswer.Name = "txtAdditionAnswer"
        Me.txtAdditionAnswer.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtAdditionAnswer.Properties.Appearance.Options.UseFont = True
        Me.txtAdditionAnswer.Size = New System.Drawing.Size(418, 22)
        Me.txtAdditionAnswer.TabIndex = 288
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(48, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "дополнение"
        '
        'LookUpEditComisAnswer
        '
        Me.LookUpEditComisAnswer.Location = New System.Drawing.Point(139, 2)
        Me.LookUpEditComisAnswer.Name = "LookUpEditComisAnswer"
        Me.LookUpEditComisAnswer.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.LookUpEditComisAnswer.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditComisAnswer.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditComisAnswer.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditComisAnswer.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditComisAnswer.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditComisAnswer.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditComisAnswer.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditComisAnswer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditComisAnswer.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Основание", 35, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.LookUpEditComisAnswer.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditComisAnswer.Properties.NullText = "[выбрать значение]"
        Me.LookUpEditComisAnswer.Properties.ShowFooter = False
        Me.LookUpEditComisAnswer.Properties.ShowHeader = False
        Me.LookUpEditComisAnswer.Properties.ValueMember = "Код"
        Me.LookUpEditComisAnswer.Size = New System.Drawing.Size(418, 22)
        Me.LookUpEditComisAnswer.TabIndex = 28
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(131, 16)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Решение комиссии"
        '
        'pLikvidRazn
        '
        Me.pLikvidRazn.Controls.Add(Me.DateEditLikvidRaznL)
        Me.pLikvidRazn.Controls.Add(Me.lblLikvidRaznUpTo)
        Me.pLikvidRazn.Controls.Add(Me.DateEditLikvidRaznF)
        Me.pLikvidRazn.Controls.Add(Me.Label13)
        Me.pLikvidRazn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pLikvidRazn.Location = New System.Drawing.Point(3, 296)
        Me.pLikvidRazn.Name = "pLikvidRazn"
        Me.pLikvidRazn.Size = New System.Drawing.Size(562, 26)
        Me.pLikvidRazn.TabIndex = 7
        '
        'DateEditLikvidRaznL
        '
        Me.DateEditLikvidRaznL.EditValue = Nothing
        Me.DateEditLikvidRaznL.Location = New System.Drawing.Point(352, 2)
        Me.DateEditLikvidRaznL.Name = "DateEditLikvidRaznL"
        Me.DateEditLikvidRaznL.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateEditLikvidRaznL.Properties.Appearance.Options.UseFont = True
        Me.DateEditLikvidRaznL.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditLikvidRaznL.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditLikvidRaznL.Size = New System.Drawing.Size(150, 22)
        Me.DateEditLikvidRaznL.TabIndex = 63
        '
        'lblLikvidRaznUpTo
        '
        Me.lblLikvidRaznUpTo.AutoSize = True
        Me.lblLikvidRaznUpTo.Location = New System.Drawing.Point(326, 5)
        Me.lblLikvidRaznUpTo.Name = "lblLikvidRaznUpTo"
        Me.lblLikvidRaznUpTo.Size = New System.Drawing.Size(24, 16)
        Me.lblLikvidRaznUpTo.TabIndex = 62
        Me.lblLikvidRaznUpTo.Text = "по"
        '
        'DateEditLikvidRaznF
        '
        Me.DateEditLikvidRaznF.EditValue = Nothing
        Me.DateEditLikvidRaznF.Location = New System.Drawing.Point(175, 2)
        Me.DateEditLikvidRaznF.Name = "DateEditLikvidRaznF"
        Me.DateEditLikvidRaznF.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateEditLikvidRaznF.Properties.Appearance.Options.UseFont = True
        Me.DateEditLikvidRaznF.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditLikvidRaznF.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditLikvidRaznF.Size = New System.Drawing.Size(150, 22)
        Me.DateEditLikvidRaznF.TabIndex = 59
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(166, 16)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Ликвидация разницы до"
        '
        'pSrokObuch
        '
        Me.pSrokObuch.Controls.Add(Me.DateEditLastO)
        Me.pSrokObuch.Controls.Add(Me.Label11)
        Me.pSrokObuch.Controls.Add(Me.DateEditFirstO)
        Me.pSrokObuch.Controls.Add(Me.Label10)
        Me.pSrokObuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pSrokObuch.Location = New System.Drawing.Point(3, 264)
        Me.pSrokObuch.Name = "pSrokObuch"
        Me.pSrokObuch.Size = New System.Drawing.Size(562, 26)
        Me.pSrokObuch.TabIndex = 6
        '
        'DateEditLastO
        '
        Me.DateEditLastO.EditValue = Nothing
        Me.DateEditLastO.Location = New System.Drawing.Point(302, 2)
        Me.DateEditLastO.Name = "DateEditLastO"
        Me.DateEditLastO.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateEditLastO.Properties.Appearance.Options.UseFont = True
        Me.DateEditLastO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditLastO.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditLastO.Size = New System.Drawing.Size(150, 22)
        Me.DateEditLastO.TabIndex = 61
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(276, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 16)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "по"
        '
        'DateEditFirstO
        '
        Me.DateEditFirstO.EditValue = Nothing
        Me.DateEditFirstO.Location = New System.Drawing.Point(125, 2)
        Me.DateEditFirstO.Name = "DateEditFirstO"
        Me.DateEditFirstO.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateEditFirstO.Properties.Appearance.Options.UseFont = True
        Me.DateEditFirstO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditFirstO.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditFirstO.Size = New System.Drawing.Size(150, 22)
        Me.DateEditFirstO.TabIndex = 59
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Срок обучения с "
        '
        'pDateComis
        '
        Me.pDateComis.Controls.Add(Me.DateComisEdit)
        Me.pDateComis.Controls.Add(Me.lblDateComis)
        Me.pDateComis.Location = New System.Drawing.Point(3, 35)
        Me.pDateComis.Name = "pDateComis"
        Me.pDateComis.Size = New System.Drawing.Size(562, 26)
        Me.pDateComis.TabIndex = 1
        '
        'DateComisEdit
        '
        Me.DateComisEdit.EditValue = Nothing
        Me.DateComisEdit.Location = New System.Drawing.Point(302, 2)
        Me.DateComisEdit.Name = "DateComisEdit"
        Me.DateComisEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateComisEdit.Properties.Appearance.Options.UseFont = True
        Me.DateComisEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateComisEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateComisEdit.Size = New System.Drawing.Size(150, 22)
        Me.DateComisEdit.TabIndex = 58
        '
        'lblDateComis
        '
        Me.lblDateComis.AutoSize = True
        Me.lblDateComis.Location = New System.Drawing.Point(5, 5)
        Me.lblDateComis.Name = "lblDateComis"
        Me.lblDateComis.Size = New System.Drawing.Size(295, 16)
        Me.lblDateComis.TabIndex = 17
        Me.lblDateComis.Text = "Дата заседания аттестационной комиссии: "
        '
        'pNumProtokol
        '
        Me.pNumProtokol.Controls.Add(Me.txtNumVed)
        Me.pNumProtokol.Controls.Add(Me.lblNumVed)
        Me.pNumProtokol.Controls.Add(Me.txtNumProtokol)
        Me.pNumProtokol.Controls.Add(Me.lblNumProtokol)
        Me.pNumProtokol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pNumProtokol.Location = New System.Drawing.Point(3, 3)
        Me.pNumProtokol.Name = "pNumProtokol"
        Me.pNumProtokol.Size = New System.Drawing.Size(562, 26)
        Me.pNumProtokol.TabIndex = 0
        '
        'txtNumVed
        '
        Me.txtNumVed.EditValue = "  "
        Me.txtNumVed.Location = New System.Drawing.Point(417, 2)
        Me.txtNumVed.Name = "txtNumVed"
        Me.txtNumVed.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtNumVed.Properties.Appearance.Options.UseFont = True
        Me.txtNumVed.Size = New System.Drawing.Size(140, 22)
        Me.txtNumVed.TabIndex = 287
        Me.txtNumVed.Visible = False
        '
        'lblNumVed
        '
        Me.lblNumVed.AutoSize = True
        Me.lblNumVed.Location = New System.Drawing.Point(285, 5)
        Me.lblNumVed.Name = "lblNumVed"
        Me.lblNumVed.Size = New System.Drawing.Size(131, 16)
        Me.lblNumVed.TabIndex = 286
        Me.lblNumVed.Text = "Номер ведомости: "
        Me.lblNumVed.Visible = False
        '
        'txtNumProtokol
        '
        Me.txtNumProtokol.EditValue = "  "
        Me.txtNumProtokol.Location = New System.Drawing.Point(137, 2)
        Me.txtNumProtokol.Name = "txtNumProtokol"
        Me.txtNumProtokol.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtNumProtokol.Properties.Appearance.Options.UseFont = True
        Me.txtNumProtokol.Size = New System.Drawing.Size(140, 22)
        Me.txtNumProtokol.TabIndex = 285
        '
        'lblNumProtokol
        '
        Me.lblNumProtokol.AutoSize = True
        Me.lblNumProtokol.Location = New System.Drawing.Point(5, 5)
        Me.lblNumProtokol.Name = "lblNumProtokol"
        Me.lblNumProtokol.Size = New System.Drawing.Size(130, 16)
        Me.lblNumProtokol.TabIndex = 17
        Me.lblNumProtokol.Text = "Номер протокола: "
        '
        'pOsnovIUP
        '
        Me.pOsnovIUP.Controls.Add(Me.txtGroupName)
        Me.pOsnovIUP.Controls.Add(Me.lblGroupName)
        Me.pOsnovIUP.Controls.Add(Me.LookUpEditOsnova)
        Me.pOsnovIUP.Controls.Add(Me.Label4)
        Me.pOsnovIUP.Controls.Add(Me.Label3)
        Me.pOsnovIUP.Controls.Add(Me.lblImestr)
        Me.pOsnovIUP.Controls.Add(Me.cmbImestr)
        Me.pOsnovIUP.Controls.Add(Me.lblCourse)
        Me.pOsnovIUP.Controls.Add(Me.cmbCourse)
        Me.pOsnovIUP.Controls.Add(Me.Label1)
        Me.pOsnovIUP.Controls.Add(Me.LookUpEditOsnovIUP)
        Me.pOsnovIUP.Controls.Add(Me.Label2)
        Me.pOsnovIUP.Location = New System.Drawing.Point(3, 180)
        Me.pOsnovIUP.Name = "pOsnovIUP"
        Me.pOsnovIUP.Size = New System.Drawing.Size(562, 78)
        Me.pOsnovIUP.TabIndex = 4
        '
        'txtGroupName
        '
        Me.txtGroupName.EditValue = ""
        Me.txtGroupName.Location = New System.Drawing.Point(332, 28)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtGroupName.Properties.Appearance.Options.UseFont = True
        Me.txtGroupName.Size = New System.Drawing.Size(225, 22)
        Me.txtGroupName.TabIndex = 286
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.Location = New System.Drawing.Point(261, 30)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(65, 16)
        Me.lblGroupName.TabIndex = 30
        Me.lblGroupName.Text = "в группу"
        '
        'LookUpEditOsnova
        '
        Me.LookUpEditOsnova.Location = New System.Drawing.Point(35, 52)
        Me.LookUpEditOsnova.Name = "LookUpEditOsnova"
        Me.LookUpEditOsnova.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.LookUpEditOsnova.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditOsnova.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnova.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditOsnova.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnova.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditOsnova.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnova.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditOsnova.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditOsnova.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Основание", 35, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.LookUpEditOsnova.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditOsnova.Properties.NullText = "[выбрать значение]"
        Me.LookUpEditOsnova.Properties.ShowFooter = False
        Me.LookUpEditOsnova.Properties.ShowHeader = False
        Me.LookUpEditOsnova.Properties.ValueMember = "Код"
        Me.LookUpEditOsnova.Size = New System.Drawing.Size(240, 22)
        Me.LookUpEditOsnova.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "на: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(276, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "основе"
        '
        'lblImestr
        '
        Me.lblImestr.AutoSize = True
        Me.lblImestr.Location = New System.Drawing.Point(181, 30)
        Me.lblImestr.Name = "lblImestr"
        Me.lblImestr.Size = New System.Drawing.Size(65, 16)
        Me.lblImestr.TabIndex = 24
        Me.lblImestr.Text = "семестр "
        '
        'cmbImestr
        '
        Me.cmbImestr.EditValue = ""
        Me.cmbImestr.Location = New System.Drawing.Point(127, 28)
        Me.cmbImestr.Name = "cmbImestr"
        Me.cmbImestr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbImestr.Properties.Appearance.Options.UseFont = True
        Me.cmbImestr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbImestr.Properties.Items.AddRange(New Object() {"ДВ", "ДЭ"})
        Me.cmbImestr.Size = New System.Drawing.Size(49, 20)
        Me.cmbImestr.TabIndex = 23
        '
        'lblCourse
        '
        Me.lblCourse.AutoSize = True
        Me.lblCourse.Location = New System.Drawing.Point(87, 30)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(38, 16)
        Me.lblCourse.TabIndex = 22
        Me.lblCourse.Text = "курс"
        '
        'cmbCourse
        '
        Me.cmbCourse.EditValue = ""
        Me.cmbCourse.Location = New System.Drawing.Point(35, 28)
        Me.cmbCourse.Name = "cmbCourse"
        Me.cmbCourse.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbCourse.Properties.Appearance.Options.UseFont = True
        Me.cmbCourse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCourse.Properties.Items.AddRange(New Object() {"ДВ", "ДЭ"})
        Me.cmbCourse.Size = New System.Drawing.Size(49, 20)
        Me.cmbCourse.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "на: "
        '
        'LookUpEditOsnovIUP
        '
        Me.LookUpEditOsnovIUP.Location = New System.Drawing.Point(175, 2)
        Me.LookUpEditOsnovIUP.Name = "LookUpEditOsnovIUP"
        Me.LookUpEditOsnovIUP.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.LookUpEditOsnovIUP.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditOsnovIUP.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnovIUP.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditOsnovIUP.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnovIUP.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditOsnovIUP.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditOsnovIUP.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditOsnovIUP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditOsnovIUP.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Основание", 35, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.LookUpEditOsnovIUP.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditOsnovIUP.Properties.NullText = "[не указано]"
        Me.LookUpEditOsnovIUP.Properties.ReadOnly = True
        Me.LookUpEditOsnovIUP.Properties.ShowFooter = False
        Me.LookUpEditOsnovIUP.Properties.ShowHeader = False
        Me.LookUpEditOsnovIUP.Properties.ValueMember = "Код"
        Me.LookUpEditOsnovIUP.Size = New System.Drawing.Size(382, 22)
        Me.LookUpEditOsnovIUP.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Студент претендует на: "
        '
        'grbComisInfo
        '
        Me.grbComisInfo.Controls.Add(Me.numCountAll)
        Me.grbComisInfo.Controls.Add(Me.Label20)
        Me.grbComisInfo.Controls.Add(Me.Label9)
        Me.grbComisInfo.Controls.Add(Me.numCountVozderg)
        Me.grbComisInfo.Controls.Add(Me.Label8)
        Me.grbComisInfo.Controls.Add(Me.numCountProtiv)
        Me.grbComisInfo.Controls.Add(Me.Label7)
        Me.grbComisInfo.Controls.Add(Me.numCountZa)
        Me.grbComisInfo.Controls.Add(Me.Label6)
        Me.grbComisInfo.Controls.Add(Me.numCountPresent)
        Me.grbComisInfo.Controls.Add(Me.Label5)
        Me.grbComisInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbComisInfo.Location = New System.Drawing.Point(3, 99)
        Me.grbComisInfo.Name = "grbComisInfo"
        Me.grbComisInfo.Size = New System.Drawing.Size(562, 75)
        Me.grbComisInfo.TabIndex = 5
        Me.grbComisInfo.TabStop = False
        Me.grbComisInfo.Text = "Информация о комиссии:"
        '
        'numCountAll
        '
        Me.numCountAll.Location = New System.Drawing.Point(338, 20)
        Me.numCountAll.Name = "numCountAll"
        Me.numCountAll.Size = New System.Drawing.Size(49, 22)
        Me.numCountAll.TabIndex = 36
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(206, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(129, 16)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "общее количество"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(100, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "за"
        '
        'numCountVozderg
        '
        Me.numCountVozderg.Location = New System.Drawing.Point(452, 49)
        Me.numCountVozderg.Name = "numCountVozderg"
        Me.numCountVozderg.Size = New System.Drawing.Size(49, 22)
        Me.numCountVozderg.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(346, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "воздержались"
        '
        'numCountProtiv
        '
        Me.numCountProtiv.Location = New System.Drawing.Point(264, 49)
        Me.numCountProtiv.Name = "numCountProtiv"
        Me.numCountProtiv.Size = New System.Drawing.Size(49, 22)
        Me.numCountProtiv.TabIndex = 31
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(206, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "против"
        '
        'numCountZa
        '
        Me.numCountZa.Location = New System.Drawing.Point(127, 49)
        Me.numCountZa.Name = "numCountZa"
        Me.numCountZa.Size = New System.Drawing.Size(49, 22)
        Me.numCountZa.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 16)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "в том числе"
        '
        'numCountPresent
        '
        Me.numCountPresent.Location = New System.Drawing.Point(127, 20)
        Me.numCountPresent.Name = "numCountPresent"
        Me.numCountPresent.Size = New System.Drawing.Size(49, 22)
        Me.numCountPresent.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "присутствовали"
        '
        'chPredView
        '
        Me.chPredView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chPredView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.chPredView.Location = New System.Drawing.Point(12, 645)
        Me.chPredView.Name = "chPredView"
        Me.chPredView.Size = New System.Drawing.Size(359, 32)
        Me.chPredView.TabIndex = 2
        Me.chPredView.Text = "Выгружать документ из предварительного просмотра FastReport"
        Me.chPredView.UseVisualStyleBackColor = True
        '
        'dlgCreateProtokol
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(572, 687)
        Me.Controls.Add(Me.chPredView)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCreateProtokol"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Данные для создания протокола"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.pTimeComis.ResumeLayout(False)
        Me.pTimeComis.PerformLayout()
        CType(Me.EndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pSaveInfo.ResumeLayout(False)
        Me.pSaveInfo.PerformLayout()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPlaceInfo.ResumeLayout(False)
        Me.pPlaceInfo.PerformLayout()
        CType(Me.numCountZayavl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountVakant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pComisAnswer.ResumeLayout(False)
        Me.pComisAnswer.PerformLayout()
        CType(Me.txtAdditionAnswer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditComisAnswer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pLikvidRazn.ResumeLayout(False)
        Me.pLikvidRazn.PerformLayout()
        CType(Me.DateEditLikvidRaznL.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditLikvidRaznL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditLikvidRaznF.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditLikvidRaznF.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pSrokObuch.ResumeLayout(False)
        Me.pSrokObuch.PerformLayout()
        CType(Me.DateEditLastO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditLastO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFirstO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditFirstO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pDateComis.ResumeLayout(False)
        Me.pDateComis.PerformLayout()
        CType(Me.DateComisEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateComisEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pNumProtokol.ResumeLayout(False)
        Me.pNumProtokol.PerformLayout()
        CType(Me.txtNumVed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumProtokol.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pOsnovIUP.ResumeLayout(False)
        Me.pOsnovIUP.PerformLayout()
        CType(Me.txtGroupName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditOsnova.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbImestr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCourse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditOsnovIUP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbComisInfo.ResumeLayout(False)
        Me.grbComisInfo.PerformLayout()
        CType(Me.numCountAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountVozderg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountProtiv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountZa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountPresent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pNumProtokol As System.Windows.Forms.Panel
    Friend WithEvents lblNumProtokol As System.Windows.Forms.Label
    Friend WithEvents txtNumProtokol As DevExpress.XtraEditors.TextEdit
    Friend WithEvents pDateComis As System.Windows.Forms.Panel
    Friend WithEvents lblDateComis As System.Windows.Forms.Label
    Friend WithEvents DateComisEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents pOsnovIUP As System.Windows.Forms.Panel
    Friend WithEvents LookUpEditOsnovIUP As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents cmbCourse As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblImestr As System.Windows.Forms.Label
    Friend WithEvents cmbImestr As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LookUpEditOsnova As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grbComisInfo As System.Windows.Forms.GroupBox
    Friend WithEvents numCountZa As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numCountPresent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numCountProtiv As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numCountVozderg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pSrokObuch As System.Windows.Forms.Panel
    Friend WithEvents DateEditLastO As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DateEditFirstO As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pLikvidRazn As System.Windows.Forms.Panel
    Friend WithEvents DateEditLikvidRaznF As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pComisAnswer As System.Windows.Forms.Panel
    Friend WithEvents LookUpEditComisAnswer As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pPlaceInfo As System.Windows.Forms.Panel
    Friend WithEvents numCountVakant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numCountZayavl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pSaveInfo As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents bPathForCopy As System.Windows.Forms.Button
    Friend WithEvents txtPathForCopy As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtAdditionAnswer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents numCountAll As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pTimeComis As System.Windows.Forms.Panel
    Friend WithEvents EndTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents lblEndTime As System.Windows.Forms.Label
    Friend WithEvents StartTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents DateEditLikvidRaznL As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblLikvidRaznUpTo As System.Windows.Forms.Label
    Friend WithEvents txtNumVed As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNumVed As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents bEdit As System.Windows.Forms.Button
    Friend WithEvents bSrc As System.Windows.Forms.Button
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents chPredView As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
