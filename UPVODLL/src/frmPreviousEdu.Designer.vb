<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreviousEdu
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Delete_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.GridControlPreviousEdu = New DevExpress.XtraGrid.GridControl
        Me.GridViewPreviousEdu = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.gcID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcIDPlan = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcNameDoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.CaseValueMemoEdit = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.gcSeriesDoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcNumberDoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcDateDoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
        Me.gcEduOrg = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcCodeOOP = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcNameOOP = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcCourse = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gcEduForm = New DevExpress.XtraGrid.Columns.GridColumn
        Me.EduFormLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.gcOsnov = New DevExpress.XtraGrid.Columns.GridColumn
        Me.OsnovaLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.CaseLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.LookUpEditNameDoc = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.LookUpEditOsnovIUP = New DevExpress.XtraEditors.LookUpEdit
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtFemale = New System.Windows.Forms.RadioButton
        Me.rbtMale = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPatronymic = New DevExpress.XtraEditors.TextEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtName = New DevExpress.XtraEditors.TextEdit
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSurname = New DevExpress.XtraEditors.TextEdit
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.gcNameProfil = New DevExpress.XtraGrid.Columns.GridColumn
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControlPreviousEdu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPreviousEdu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaseValueMemoEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EduFormLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsnovaLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaseLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditNameDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditOsnovIUP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtPatronymic.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSurname.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Delete_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(606, 343)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(315, 34)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'Delete_Button
        '
        Me.Delete_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Delete_Button.Location = New System.Drawing.Point(4, 4)
        Me.Delete_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(97, 26)
        Me.Delete_Button.TabIndex = 10
        Me.Delete_Button.TabStop = False
        Me.Delete_Button.Text = "Удалить"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(214, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(97, 26)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(109, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(97, 26)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.TabStop = False
        Me.OK_Button.Text = "Сохранить"
        '
        'GridControlPreviousEdu
        '
        Me.GridControlPreviousEdu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPreviousEdu.Location = New System.Drawing.Point(3, 18)
        Me.GridControlPreviousEdu.MainView = Me.GridViewPreviousEdu
        Me.GridControlPreviousEdu.Name = "GridControlPreviousEdu"
        Me.GridControlPreviousEdu.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.CaseLookUpEdit, Me.CaseValueMemoEdit, Me.RepositoryItemDateEdit1, Me.EduFormLookUpEdit, Me.OsnovaLookUpEdit, Me.LookUpEditNameDoc})
        Me.GridControlPreviousEdu.Size = New System.Drawing.Size(914, 165)
        Me.GridControlPreviousEdu.TabIndex = 20
        Me.GridControlPreviousEdu.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPreviousEdu})
        '
        'GridViewPreviousEdu
        '
        Me.GridViewPreviousEdu.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewPreviousEdu.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridViewPreviousEdu.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewPreviousEdu.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewPreviousEdu.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridViewPreviousEdu.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewPreviousEdu.Appearance.Row.Options.UseBackColor = True
        Me.GridViewPreviousEdu.Appearance.Row.Options.UseFont = True
        Me.GridViewPreviousEdu.ColumnPanelRowHeight = 40
        Me.GridViewPreviousEdu.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcID, Me.gcIDPlan, Me.gcNameDoc, Me.gcSeriesDoc, Me.gcNumberDoc, Me.gcDateDoc, Me.gcEduOrg, Me.gcCodeOOP, Me.gcNameOOP, Me.gcNameProfil, Me.gcCourse, Me.gcEduForm, Me.gcOsnov})
        Me.GridViewPreviousEdu.GridControl = Me.GridControlPreviousEdu
        Me.GridViewPreviousEdu.Name = "GridViewPreviousEdu"
        Me.GridViewPreviousEdu.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridViewPreviousEdu.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewPreviousEdu.OptionsView.RowAutoHeight = True
        Me.GridViewPreviousEdu.OptionsView.ShowDetailButtons = False
        Me.GridViewPreviousEdu.OptionsView.ShowGroupPanel = False
        Me.GridViewPreviousEdu.RowHeight = 25
        '
        'gcID
        '
        Me.gcID.Caption = "Код"
        Me.gcID.FieldName = "Код"
        Me.gcID.Name = "gcID"
        Me.gcID.OptionsColumn.FixedWidth = True
        Me.gcID.Width = 30
        '
        'gcIDPlan
        '
        Me.gcIDPlan.Caption = "Код плана"
        Me.gcIDPlan.FieldName = "КодПлана"
        Me.gcIDPlan.Name = "gcIDPlan"
        Me.gcIDPlan.OptionsColumn.FixedWidth = True
        Me.gcIDPlan.Width = 40
        '
        'gcNameDoc
        '
        Me.gcNameDoc.AppearanceCell.Options.UseTextOptions = True
        Me.gcNameDoc.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gcNameDoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcNameDoc.Caption = "Наименование документа"
        Me.gcNameDoc.ColumnEdit = Me.CaseValueMemoEdit
        Me.gcNameDoc.FieldName = "НаименованиеДокумента"
        Me.gcNameDoc.Name = "gcNameDoc"
        Me.gcNameDoc.OptionsColumn.FixedWidth = True
        Me.gcNameDoc.Visible = True
        Me.gcNameDoc.VisibleIndex = 0
        Me.gcNameDoc.Width = 200
        '
        'CaseValueMemoEdit
        '
        Me.CaseValueMemoEdit.AcceptsReturn = False
        Me.CaseValueMemoEdit.Name = "CaseValueMemoEdit"
        '
        'gcSeriesDoc
        '
        Me.gcSeriesDoc.Caption = "Серия"
        Me.gcSeriesDoc.FieldName = "СерияДокумента"
        Me.gcSeriesDoc.Name = "gcSeriesDoc"
        Me.gcSeriesDoc.OptionsColumn.FixedWidth = True
        Me.gcSeriesDoc.Visible = True
        Me.gcSeriesDoc.VisibleIndex = 1
        Me.gcSeriesDoc.Width = 55
        '
        'gcNumberDoc
        '
        Me.gcNumberDoc.Caption = "Номер"
        Me.gcNumberDoc.FieldName = "НомерДокумента"
        Me.gcNumberDoc.Name = "gcNumberDoc"
        Me.gcNumberDoc.OptionsColumn.FixedWidth = True
        Me.gcNumberDoc.Visible = True
        Me.gcNumberDoc.VisibleIndex = 2
        Me.gcNumberDoc.Width = 80
        '
        'gcDateDoc
        '
        Me.gcDateDoc.Caption = "Дата выдачи"
        Me.gcDateDoc.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.gcDateDoc.FieldName = "ДатаВыдачи"
        Me.gcDateDoc.Name = "gcDateDoc"
        Me.gcDateDoc.OptionsColumn.FixedWidth = True
        Me.gcDateDoc.Visible = True
        Me.gcDateDoc.VisibleIndex = 3
        Me.gcDateDoc.Width = 90
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'gcEduOrg
        '
        Me.gcEduOrg.AppearanceCell.Options.UseTextOptions = True
        Me.gcEduOrg.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gcEduOrg.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcEduOrg.Caption = "Кем выдан"
        Me.gcEduOrg.ColumnEdit = Me.CaseValueMemoEdit
        Me.gcEduOrg.FieldName = "ОбразоватОрганизация"
        Me.gcEduOrg.MinWidth = 250
        Me.gcEduOrg.Name = "gcEduOrg"
        Me.gcEduOrg.Visible = True
        Me.gcEduOrg.VisibleIndex = 4
        Me.gcEduOrg.Width = 250
        '
        'gcCodeOOP
        '
        Me.gcCodeOOP.AppearanceCell.Options.UseTextOptions = True
        Me.gcCodeOOP.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcCodeOOP.AppearanceHeader.Options.UseTextOptions = True
        Me.gcCodeOOP.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcCodeOOP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcCodeOOP.Caption = "Код направления"
        Me.gcCodeOOP.FieldName = "КодНаправления"
        Me.gcCodeOOP.Name = "gcCodeOOP"
        Me.gcCodeOOP.OptionsColumn.FixedWidth = True
        Me.gcCodeOOP.Visible = True
        Me.gcCodeOOP.VisibleIndex = 5
        Me.gcCodeOOP.Width = 85
        '
        'gcNameOOP
        '
        Me.gcNameOOP.AppearanceHeader.Options.UseTextOptions = True
        Me.gcNameOOP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcNameOOP.Caption = "Наименование направления"
        Me.gcNameOOP.ColumnEdit = Me.CaseValueMemoEdit
        Me.gcNameOOP.FieldName = "НаименованиеНаправления"
        Me.gcNameOOP.Name = "gcNameOOP"
        Me.gcNameOOP.OptionsColumn.FixedWidth = True
        Me.gcNameOOP.Visible = True
        Me.gcNameOOP.VisibleIndex = 6
        Me.gcNameOOP.Width = 100
        '
        'gcCourse
        '
        Me.gcCourse.AppearanceCell.Options.UseTextOptions = True
        Me.gcCourse.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcCourse.AppearanceHeader.Options.UseTextOptions = True
        Me.gcCourse.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcCourse.Caption = "Курс"
        Me.gcCourse.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcCourse.FieldName = "Курс"
        Me.gcCourse.Name = "gcCourse"
        Me.gcCourse.OptionsColumn.FixedWidth = True
        Me.gcCourse.Visible = True
        Me.gcCourse.VisibleIndex = 8
        Me.gcCourse.Width = 35
        '
        'gcEduForm
        '
        Me.gcEduForm.AppearanceCell.Options.UseTextOptions = True
        Me.gcEduForm.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcEduForm.Caption = "Форма обучения"
        Me.gcEduForm.ColumnEdit = Me.EduFormLookUpEdit
        Me.gcEduForm.FieldName = "КодФормыОбучения"
        Me.gcEduForm.Name = "gcEduForm"
        Me.gcEduForm.OptionsColumn.FixedWidth = True
        Me.gcEduForm.Visible = True
        Me.gcEduForm.VisibleIndex = 9
        Me.gcEduForm.Width = 90
        '
        'EduFormLookUpEdit
        '
        Me.EduFormLookUpEdit.AutoHeight = False
        Me.EduFormLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EduFormLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Имя3", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФормаОбучения", "Имя4")})
        Me.EduFormLookUpEdit.Name = "EduFormLookUpEdit"
        Me.EduFormLookUpEdit.NullText = ""
        Me.EduFormLookUpEdit.ShowFooter = False
        Me.EduFormLookUpEdit.ShowHeader = False
        '
        'gcOsnov
        '
        Me.gcOsnov.AppearanceCell.Options.UseTextOptions = True
        Me.gcOsnov.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcOsnov.Caption = "Основа обучения"
        Me.gcOsnov.ColumnEdit = Me.OsnovaLookUpEdit
        Me.gcOsnov.FieldName = "ОсноваОбучения"
        Me.gcOsnov.Name = "gcOsnov"
        Me.gcOsnov.OptionsColumn.FixedWidth = True
        Me.gcOsnov.Visible = True
        Me.gcOsnov.VisibleIndex = 10
        Me.gcOsnov.Width = 100
        '
        'OsnovaLookUpEdit
        '
        Me.OsnovaLookUpEdit.AutoHeight = False
        Me.OsnovaLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.OsnovaLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "Имя5", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Имя6")})
        Me.OsnovaLookUpEdit.Name = "OsnovaLookUpEdit"
        Me.OsnovaLookUpEdit.NullText = ""
        Me.OsnovaLookUpEdit.ShowFooter = False
        Me.OsnovaLookUpEdit.ShowHeader = False
        '
        'CaseLookUpEdit
        '
        Me.CaseLookUpEdit.AutoHeight = False
        Me.CaseLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CaseLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "Name2", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("CaseName", "Name3", 90, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.CaseLookUpEdit.Name = "CaseLookUpEdit"
        Me.CaseLookUpEdit.NullText = ""
        Me.CaseLookUpEdit.ShowFooter = False
        Me.CaseLookUpEdit.ShowHeader = False
        '
        'LookUpEditNameDoc
        '
        Me.LookUpEditNameDoc.AutoHeight = False
        Me.LookUpEditNameDoc.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditNameDoc.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Наименование")})
        Me.LookUpEditNameDoc.DropDownRows = 8
        Me.LookUpEditNameDoc.Name = "LookUpEditNameDoc"
        Me.LookUpEditNameDoc.NullText = ""
        Me.LookUpEditNameDoc.ShowHeader = False
        Me.LookUpEditNameDoc.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'LookUpEditOsnovIUP
        '
        Me.LookUpEditOsnovIUP.Location = New System.Drawing.Point(410, 22)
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
        Me.LookUpEditOsnovIUP.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Основание", 35, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditOsnovIUP.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditOsnovIUP.Properties.NullText = "[выбрать значение]"
        Me.LookUpEditOsnovIUP.Properties.ShowFooter = False
        Me.LookUpEditOsnovIUP.Properties.ShowHeader = False
        Me.LookUpEditOsnovIUP.Properties.ValueMember = "Код"
        Me.LookUpEditOsnovIUP.Size = New System.Drawing.Size(400, 22)
        Me.LookUpEditOsnovIUP.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(402, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Основание составления индивидуального учебного плана: "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtFemale)
        Me.GroupBox1.Controls.Add(Me.rbtMale)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPatronymic)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSurname)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(920, 78)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Информация о студенте"
        '
        'rbtFemale
        '
        Me.rbtFemale.AutoSize = True
        Me.rbtFemale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbtFemale.Location = New System.Drawing.Point(194, 51)
        Me.rbtFemale.Name = "rbtFemale"
        Me.rbtFemale.Size = New System.Drawing.Size(85, 20)
        Me.rbtFemale.TabIndex = 293
        Me.rbtFemale.Text = "Женский"
        Me.rbtFemale.UseVisualStyleBackColor = True
        '
        'rbtMale
        '
        Me.rbtMale.AutoSize = True
        Me.rbtMale.Checked = True
        Me.rbtMale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbtMale.Location = New System.Drawing.Point(82, 51)
        Me.rbtMale.Name = "rbtMale"
        Me.rbtMale.Size = New System.Drawing.Size(84, 20)
        Me.rbtMale.TabIndex = 292
        Me.rbtMale.TabStop = True
        Me.rbtMale.Text = "Мужской"
        Me.rbtMale.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 291
        Me.Label5.Text = "Пол: "
        '
        'txtPatronymic
        '
        Me.txtPatronymic.EditValue = ""
        Me.txtPatronymic.Location = New System.Drawing.Point(647, 22)
        Me.txtPatronymic.Name = "txtPatronymic"
        Me.txtPatronymic.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtPatronymic.Properties.Appearance.Options.UseFont = True
        Me.txtPatronymic.Size = New System.Drawing.Size(270, 22)
        Me.txtPatronymic.TabIndex = 290
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(567, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 16)
        Me.Label4.TabIndex = 289
        Me.Label4.Text = "Отчество: "
        '
        'txtName
        '
        Me.txtName.EditValue = ""
        Me.txtName.Location = New System.Drawing.Point(400, 22)
        Me.txtName.Name = "txtName"
        Me.txtName.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtName.Properties.Appearance.Options.UseFont = True
        Me.txtName.Size = New System.Drawing.Size(164, 22)
        Me.txtName.TabIndex = 288
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(357, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 287
        Me.Label3.Text = "Имя: "
        '
        'txtSurname
        '
        Me.txtSurname.EditValue = ""
        Me.txtSurname.Location = New System.Drawing.Point(82, 22)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSurname.Properties.Appearance.Options.UseFont = True
        Me.txtSurname.Size = New System.Drawing.Size(270, 22)
        Me.txtSurname.TabIndex = 286
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Фамилия: "
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.GridControlPreviousEdu)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(920, 186)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Предыдущее образование"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.LookUpEditOsnovIUP)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(2, 277)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(920, 58)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Основание ИУП"
        '
        'gcNameProfil
        '
        Me.gcNameProfil.AppearanceHeader.Options.UseTextOptions = True
        Me.gcNameProfil.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gcNameProfil.Caption = "Наименование профиля"
        Me.gcNameProfil.ColumnEdit = Me.CaseValueMemoEdit
        Me.gcNameProfil.FieldName = "НаименованиеПрофиля"
        Me.gcNameProfil.Name = "gcNameProfil"
        Me.gcNameProfil.OptionsColumn.FixedWidth = True
        Me.gcNameProfil.Visible = True
        Me.gcNameProfil.VisibleIndex = 7
        Me.gcNameProfil.Width = 100
        '
        'frmPreviousEdu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(925, 382)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPreviousEdu"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Дополнительная информация о студенте"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControlPreviousEdu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPreviousEdu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseValueMemoEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EduFormLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsnovaLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditNameDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditOsnovIUP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtPatronymic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSurname.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents GridControlPreviousEdu As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPreviousEdu As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcIDPlan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcNameDoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CaseValueMemoEdit As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents gcSeriesDoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcNumberDoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcDateDoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents gcEduOrg As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CaseLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents LookUpEditOsnovIUP As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPatronymic As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSurname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtFemale As System.Windows.Forms.RadioButton
    Friend WithEvents rbtMale As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gcCodeOOP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcNameOOP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcCourse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcEduForm As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents EduFormLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents gcOsnov As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents OsnovaLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents LookUpEditNameDoc As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents gcNameProfil As DevExpress.XtraGrid.Columns.GridColumn

End Class
