<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCALVOVIO_OPOP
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
        Me.gcPS = New DevExpress.XtraGrid.GridControl()
        Me.gvPS = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BandedGridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.memoTORLATIA = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.BandedGridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn40 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn41 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gvSpecDisc = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn51 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn48 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn49 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn79 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn76 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn75 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn47 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn52 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn53 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn54 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn57 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn56 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn50 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn67 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.gcDolgSignM = New DevExpress.XtraGrid.GridControl()
        Me.gvDolgSignM = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repLookUpEditDolgSignFIO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repLookUpEditDolgSignD = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repLookUpEditDolgSignZv = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn14 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn19 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNumDoc = New System.Windows.Forms.TextBox()
        Me.dDateDoc = New DevExpress.XtraEditors.DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNameDoc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.gcPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoTORLATIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.gcDolgSignM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDolgSignM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditDolgSignFIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditDolgSignD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditDolgSignZv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dDateDoc.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDateDoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(694, 441)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(194, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.OK_Button.Location = New System.Drawing.Point(6, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(85, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.61556!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.38444!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.gcPS, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 47.73663!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 52.26337!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 192.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(887, 436)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'gcPS
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.gcPS, 2)
        Me.gcPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPS.Location = New System.Drawing.Point(3, 246)
        Me.gcPS.MainView = Me.gvPS
        Me.gcPS.Name = "gcPS"
        Me.gcPS.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.memoTORLATIA, Me.RepositoryItemCheckEdit2})
        Me.gcPS.Size = New System.Drawing.Size(881, 187)
        Me.gcPS.TabIndex = 41
        Me.gcPS.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPS, Me.gvSpecDisc, Me.GridView9, Me.GridView5})
        '
        'gvPS
        '
        Me.gvPS.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvPS.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvPS.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvPS.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvPS.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvPS.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvPS.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPS.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvPS.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvPS.Appearance.GroupRow.Options.UseFont = True
        Me.gvPS.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvPS.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvPS.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvPS.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPS.Appearance.Row.Options.UseFont = True
        Me.gvPS.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvPS.Appearance.VertLine.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvPS.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvPS.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvPS.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvPS.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvPS.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvPS.AppearancePrint.Row.Options.UseFont = True
        Me.gvPS.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.BandedGridColumn33, Me.BandedGridColumn38, Me.BandedGridColumn39, Me.BandedGridColumn40, Me.BandedGridColumn41})
        Me.gvPS.DetailHeight = 50
        Me.gvPS.GridControl = Me.gcPS
        Me.gvPS.Name = "gvPS"
        Me.gvPS.OptionsDetail.ShowDetailTabs = False
        Me.gvPS.OptionsNavigation.AutoFocusNewRow = True
        Me.gvPS.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvPS.OptionsPrint.PrintDetails = True
        Me.gvPS.OptionsPrint.PrintFooter = False
        Me.gvPS.OptionsPrint.PrintGroupFooter = False
        Me.gvPS.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvPS.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvPS.OptionsSelection.MultiSelect = True
        Me.gvPS.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvPS.OptionsView.ColumnAutoWidth = False
        Me.gvPS.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvPS.OptionsView.RowAutoHeight = True
        Me.gvPS.OptionsView.ShowGroupPanel = False
        '
        'BandedGridColumn33
        '
        Me.BandedGridColumn33.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.BandedGridColumn33.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn33.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn33.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn33.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn33.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn33.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn33.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn33.Caption = "Код"
        Me.BandedGridColumn33.MinWidth = 12
        Me.BandedGridColumn33.Name = "BandedGridColumn33"
        Me.BandedGridColumn33.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn33.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn33.Width = 33
        '
        'BandedGridColumn38
        '
        Me.BandedGridColumn38.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.BandedGridColumn38.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn38.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn38.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn38.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn38.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn38.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn38.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn38.Caption = "Область профессиональной деятельности"
        Me.BandedGridColumn38.ColumnEdit = Me.memoTORLATIA
        Me.BandedGridColumn38.FieldName = "Oblast"
        Me.BandedGridColumn38.Name = "BandedGridColumn38"
        Me.BandedGridColumn38.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn38.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn38.Visible = True
        Me.BandedGridColumn38.VisibleIndex = 0
        Me.BandedGridColumn38.Width = 215
        '
        'memoTORLATIA
        '
        Me.memoTORLATIA.AcceptsReturn = False
        Me.memoTORLATIA.Name = "memoTORLATIA"
        Me.memoTORLATIA.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'BandedGridColumn39
        '
        Me.BandedGridColumn39.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.BandedGridColumn39.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn39.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn39.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn39.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn39.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn39.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn39.Caption = "Типы задач профессиональной деятельности"
        Me.BandedGridColumn39.ColumnEdit = Me.memoTORLATIA
        Me.BandedGridColumn39.FieldName = "TypeZad"
        Me.BandedGridColumn39.Name = "BandedGridColumn39"
        Me.BandedGridColumn39.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn39.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn39.Visible = True
        Me.BandedGridColumn39.VisibleIndex = 1
        Me.BandedGridColumn39.Width = 215
        '
        'BandedGridColumn40
        '
        Me.BandedGridColumn40.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandedGridColumn40.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn40.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn40.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn40.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn40.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn40.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn40.Caption = "Задачи профессиональной деятельности"
        Me.BandedGridColumn40.FieldName = "Zad"
        Me.BandedGridColumn40.Name = "BandedGridColumn40"
        Me.BandedGridColumn40.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn40.Visible = True
        Me.BandedGridColumn40.VisibleIndex = 2
        Me.BandedGridColumn40.Width = 215
        '
        'BandedGridColumn41
        '
        Me.BandedGridColumn41.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandedGridColumn41.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn41.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn41.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn41.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn41.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn41.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn41.Caption = "Объекты профессиональной деятельности"
        Me.BandedGridColumn41.FieldName = "Object"
        Me.BandedGridColumn41.Name = "BandedGridColumn41"
        Me.BandedGridColumn41.Visible = True
        Me.BandedGridColumn41.VisibleIndex = 3
        Me.BandedGridColumn41.Width = 215
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        Me.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit2.ValueGrayed = "False"
        '
        'gvSpecDisc
        '
        Me.gvSpecDisc.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecDisc.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvSpecDisc.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpecDisc.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.gvSpecDisc.Appearance.Row.Options.UseBackColor = True
        Me.gvSpecDisc.Appearance.Row.Options.UseBorderColor = True
        Me.gvSpecDisc.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecDisc.Appearance.VertLine.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvSpecDisc.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvSpecDisc.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvSpecDisc.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvSpecDisc.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn51, Me.GridColumn48, Me.GridColumn49, Me.GridColumn79, Me.GridColumn76, Me.GridColumn75, Me.GridColumn47})
        Me.gvSpecDisc.DetailHeight = 10000
        Me.gvSpecDisc.GridControl = Me.gcPS
        Me.gvSpecDisc.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gvSpecDisc.LevelIndent = 0
        Me.gvSpecDisc.Name = "gvSpecDisc"
        Me.gvSpecDisc.OptionsBehavior.Editable = False
        Me.gvSpecDisc.OptionsDetail.ShowDetailTabs = False
        Me.gvSpecDisc.OptionsPrint.PrintFooter = False
        Me.gvSpecDisc.OptionsPrint.PrintGroupFooter = False
        Me.gvSpecDisc.OptionsPrint.PrintHeader = False
        Me.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvSpecDisc.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvSpecDisc.OptionsView.ColumnAutoWidth = False
        Me.gvSpecDisc.OptionsView.ShowColumnHeaders = False
        Me.gvSpecDisc.OptionsView.ShowDetailButtons = False
        Me.gvSpecDisc.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvSpecDisc.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.gvSpecDisc.OptionsView.ShowGroupPanel = False
        Me.gvSpecDisc.OptionsView.ShowIndicator = False
        Me.gvSpecDisc.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn76, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.gvSpecDisc.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridColumn51
        '
        Me.GridColumn51.Caption = "КодСтроки"
        Me.GridColumn51.FieldName = "КодСтроки"
        Me.GridColumn51.Name = "GridColumn51"
        '
        'GridColumn48
        '
        Me.GridColumn48.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn48.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn48.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn48.Caption = "Индекс"
        Me.GridColumn48.FieldName = "Индекс"
        Me.GridColumn48.Name = "GridColumn48"
        Me.GridColumn48.OptionsColumn.AllowEdit = False
        Me.GridColumn48.OptionsColumn.FixedWidth = True
        Me.GridColumn48.Visible = True
        Me.GridColumn48.VisibleIndex = 0
        Me.GridColumn48.Width = 100
        '
        'GridColumn49
        '
        Me.GridColumn49.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn49.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn49.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn49.Caption = "Наименование"
        Me.GridColumn49.ColumnEdit = Me.memoTORLATIA
        Me.GridColumn49.FieldName = "Наименование"
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.OptionsColumn.AllowEdit = False
        Me.GridColumn49.OptionsColumn.FixedWidth = True
        Me.GridColumn49.Visible = True
        Me.GridColumn49.VisibleIndex = 1
        Me.GridColumn49.Width = 439
        '
        'GridColumn79
        '
        Me.GridColumn79.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn79.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn79.Caption = "Курс"
        Me.GridColumn79.FieldName = "Курс"
        Me.GridColumn79.Name = "GridColumn79"
        Me.GridColumn79.OptionsColumn.AllowEdit = False
        Me.GridColumn79.OptionsColumn.FixedWidth = True
        Me.GridColumn79.Visible = True
        Me.GridColumn79.VisibleIndex = 2
        Me.GridColumn79.Width = 60
        '
        'GridColumn76
        '
        Me.GridColumn76.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn76.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn76.Caption = "Семестр"
        Me.GridColumn76.FieldName = "Семестр"
        Me.GridColumn76.Name = "GridColumn76"
        Me.GridColumn76.OptionsColumn.AllowEdit = False
        Me.GridColumn76.OptionsColumn.FixedWidth = True
        Me.GridColumn76.Visible = True
        Me.GridColumn76.VisibleIndex = 3
        Me.GridColumn76.Width = 60
        '
        'GridColumn75
        '
        Me.GridColumn75.Caption = "GridColumn75"
        Me.GridColumn75.Name = "GridColumn75"
        Me.GridColumn75.OptionsColumn.AllowEdit = False
        Me.GridColumn75.OptionsColumn.FixedWidth = True
        Me.GridColumn75.Visible = True
        Me.GridColumn75.VisibleIndex = 4
        Me.GridColumn75.Width = 20
        '
        'GridColumn47
        '
        Me.GridColumn47.Caption = "Delete"
        Me.GridColumn47.FieldName = "Delete"
        Me.GridColumn47.Name = "GridColumn47"
        Me.GridColumn47.OptionsColumn.AllowEdit = False
        Me.GridColumn47.OptionsColumn.FixedWidth = True
        Me.GridColumn47.Visible = True
        Me.GridColumn47.VisibleIndex = 5
        Me.GridColumn47.Width = 20
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.gcPS
        Me.GridView9.Name = "GridView9"
        '
        'GridView5
        '
        Me.GridView5.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView5.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridView5.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridView5.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView5.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridView5.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView5.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridView5.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView5.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridView5.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridView5.Appearance.GroupRow.Options.UseFont = True
        Me.GridView5.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridView5.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridView5.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView5.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView5.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView5.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView5.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView5.Appearance.Row.Options.UseBackColor = True
        Me.GridView5.Appearance.Row.Options.UseFont = True
        Me.GridView5.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridView5.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridView5.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridView5.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridView5.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridView5.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridView5.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView5.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridView5.AppearancePrint.Row.Options.UseFont = True
        Me.GridView5.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn52, Me.GridColumn53, Me.GridColumn54, Me.GridColumn57, Me.GridColumn56, Me.GridColumn50, Me.GridColumn67})
        Me.GridView5.DetailHeight = 500
        Me.GridView5.GridControl = Me.gcPS
        Me.GridView5.LevelIndent = 10
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsCustomization.AllowGroup = False
        Me.GridView5.OptionsDetail.ShowDetailTabs = False
        Me.GridView5.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView5.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridView5.OptionsPrint.PrintDetails = True
        Me.GridView5.OptionsPrint.PrintFooter = False
        Me.GridView5.OptionsPrint.PrintGroupFooter = False
        Me.GridView5.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView5.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView5.OptionsSelection.MultiSelect = True
        Me.GridView5.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView5.OptionsView.ColumnAutoWidth = False
        Me.GridView5.OptionsView.RowAutoHeight = True
        Me.GridView5.OptionsView.ShowGroupPanel = False
        '
        'GridColumn52
        '
        Me.GridColumn52.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn52.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn52.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn52.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn52.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn52.AppearanceHeader.Options.UseFont = True
        Me.GridColumn52.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn52.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn52.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn52.Caption = "Код"
        Me.GridColumn52.MinWidth = 12
        Me.GridColumn52.Name = "GridColumn52"
        Me.GridColumn52.OptionsColumn.AllowEdit = False
        Me.GridColumn52.OptionsColumn.FixedWidth = True
        Me.GridColumn52.Visible = True
        Me.GridColumn52.VisibleIndex = 0
        Me.GridColumn52.Width = 33
        '
        'GridColumn53
        '
        Me.GridColumn53.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn53.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn53.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn53.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn53.AppearanceHeader.Options.UseFont = True
        Me.GridColumn53.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn53.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn53.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn53.Caption = "Вид"
        Me.GridColumn53.FieldName = "КодВидаРабот"
        Me.GridColumn53.Name = "GridColumn53"
        Me.GridColumn53.OptionsColumn.FixedWidth = True
        Me.GridColumn53.Visible = True
        Me.GridColumn53.VisibleIndex = 1
        Me.GridColumn53.Width = 50
        '
        'GridColumn54
        '
        Me.GridColumn54.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn54.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn54.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn54.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn54.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn54.AppearanceHeader.Options.UseFont = True
        Me.GridColumn54.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn54.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn54.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn54.Caption = "Наименование"
        Me.GridColumn54.ColumnEdit = Me.memoTORLATIA
        Me.GridColumn54.FieldName = "Наименование"
        Me.GridColumn54.Name = "GridColumn54"
        Me.GridColumn54.OptionsColumn.FixedWidth = True
        Me.GridColumn54.Visible = True
        Me.GridColumn54.VisibleIndex = 2
        Me.GridColumn54.Width = 500
        '
        'GridColumn57
        '
        Me.GridColumn57.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn57.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn57.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn57.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn57.AppearanceHeader.Options.UseFont = True
        Me.GridColumn57.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn57.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn57.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn57.Caption = "Курс"
        Me.GridColumn57.FieldName = "Курс"
        Me.GridColumn57.Name = "GridColumn57"
        Me.GridColumn57.OptionsColumn.FixedWidth = True
        Me.GridColumn57.Visible = True
        Me.GridColumn57.VisibleIndex = 3
        Me.GridColumn57.Width = 60
        '
        'GridColumn56
        '
        Me.GridColumn56.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn56.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn56.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn56.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn56.AppearanceHeader.Options.UseFont = True
        Me.GridColumn56.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn56.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn56.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn56.Caption = "Семестр"
        Me.GridColumn56.FieldName = "Семестр"
        Me.GridColumn56.Name = "GridColumn56"
        Me.GridColumn56.OptionsColumn.FixedWidth = True
        Me.GridColumn56.Visible = True
        Me.GridColumn56.VisibleIndex = 4
        Me.GridColumn56.Width = 60
        '
        'GridColumn50
        '
        Me.GridColumn50.AppearanceHeader.Options.UseImage = True
        Me.GridColumn50.Caption = "+"
        Me.GridColumn50.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.GridColumn50.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn50.ImageOptions.ImageIndex = 1
        Me.GridColumn50.Name = "GridColumn50"
        Me.GridColumn50.Visible = True
        Me.GridColumn50.VisibleIndex = 5
        Me.GridColumn50.Width = 20
        '
        'GridColumn67
        '
        Me.GridColumn67.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn67.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn67.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn67.AppearanceHeader.Options.UseImage = True
        Me.GridColumn67.Caption = "х"
        Me.GridColumn67.FieldName = "Delete"
        Me.GridColumn67.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn67.ImageOptions.ImageIndex = 0
        Me.GridColumn67.Name = "GridColumn67"
        Me.GridColumn67.OptionsColumn.AllowEdit = False
        Me.GridColumn67.OptionsColumn.FixedWidth = True
        Me.GridColumn67.ToolTip = "Удалить"
        Me.GridColumn67.Visible = True
        Me.GridColumn67.VisibleIndex = 6
        Me.GridColumn67.Width = 20
        '
        'GroupBox3
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBox3, 2)
        Me.GroupBox3.Controls.Add(Me.gcDolgSignM)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 119)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(881, 121)
        Me.GroupBox3.TabIndex = 40
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Руководители и согласующие"
        '
        'gcDolgSignM
        '
        Me.gcDolgSignM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcDolgSignM.Location = New System.Drawing.Point(3, 18)
        Me.gcDolgSignM.MainView = Me.gvDolgSignM
        Me.gcDolgSignM.Name = "gcDolgSignM"
        Me.gcDolgSignM.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemCheckEdit1, Me.repLookUpEditDolgSignFIO, Me.repLookUpEditDolgSignD, Me.repLookUpEditDolgSignZv})
        Me.gcDolgSignM.Size = New System.Drawing.Size(875, 100)
        Me.gcDolgSignM.TabIndex = 37
        Me.gcDolgSignM.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDolgSignM, Me.GridView2, Me.GridView3, Me.GridView4})
        '
        'gvDolgSignM
        '
        Me.gvDolgSignM.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvDolgSignM.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvDolgSignM.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvDolgSignM.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvDolgSignM.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvDolgSignM.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvDolgSignM.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvDolgSignM.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDolgSignM.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvDolgSignM.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvDolgSignM.Appearance.GroupRow.Options.UseFont = True
        Me.gvDolgSignM.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvDolgSignM.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvDolgSignM.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvDolgSignM.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvDolgSignM.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDolgSignM.Appearance.Row.Options.UseFont = True
        Me.gvDolgSignM.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvDolgSignM.Appearance.VertLine.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvDolgSignM.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvDolgSignM.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvDolgSignM.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvDolgSignM.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvDolgSignM.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvDolgSignM.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvDolgSignM.AppearancePrint.Row.Options.UseFont = True
        Me.gvDolgSignM.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn5, Me.GridColumn4, Me.GridColumn3, Me.GridColumn2})
        Me.gvDolgSignM.DetailHeight = 50
        Me.gvDolgSignM.GridControl = Me.gcDolgSignM
        Me.gvDolgSignM.Name = "gvDolgSignM"
        Me.gvDolgSignM.OptionsDetail.ShowDetailTabs = False
        Me.gvDolgSignM.OptionsNavigation.AutoFocusNewRow = True
        Me.gvDolgSignM.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvDolgSignM.OptionsPrint.PrintDetails = True
        Me.gvDolgSignM.OptionsPrint.PrintFooter = False
        Me.gvDolgSignM.OptionsPrint.PrintGroupFooter = False
        Me.gvDolgSignM.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvDolgSignM.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvDolgSignM.OptionsSelection.MultiSelect = True
        Me.gvDolgSignM.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvDolgSignM.OptionsView.ColumnAutoWidth = False
        Me.gvDolgSignM.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvDolgSignM.OptionsView.RowAutoHeight = True
        Me.gvDolgSignM.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn1.AppearanceHeader.Options.UseFont = True
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn1.Caption = "Код"
        Me.GridColumn1.MinWidth = 12
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Width = 33
        '
        'GridColumn5
        '
        Me.GridColumn5.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn5.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn5.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn5.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn5.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn5.AppearanceHeader.Options.UseFont = True
        Me.GridColumn5.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn5.Caption = "Наименование"
        Me.GridColumn5.FieldName = "NameUtv"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.FixedWidth = True
        Me.GridColumn5.OptionsColumn.ReadOnly = True
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 0
        Me.GridColumn5.Width = 205
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridColumn4.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn4.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn4.AppearanceHeader.Options.UseFont = True
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.Caption = "ФИО"
        Me.GridColumn4.ColumnEdit = Me.repLookUpEditDolgSignFIO
        Me.GridColumn4.FieldName = "IdDolgSign"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 1
        Me.GridColumn4.Width = 250
        '
        'repLookUpEditDolgSignFIO
        '
        Me.repLookUpEditDolgSignFIO.AutoHeight = False
        Me.repLookUpEditDolgSignFIO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditDolgSignFIO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Id", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность")})
        Me.repLookUpEditDolgSignFIO.Name = "repLookUpEditDolgSignFIO"
        Me.repLookUpEditDolgSignFIO.NullText = ""
        Me.repLookUpEditDolgSignFIO.ShowFooter = False
        Me.repLookUpEditDolgSignFIO.ShowHeader = False
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn3.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn3.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn3.AppearanceHeader.Options.UseFont = True
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn3.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn3.Caption = "Должность"
        Me.GridColumn3.ColumnEdit = Me.repLookUpEditDolgSignD
        Me.GridColumn3.FieldName = "IdDolgSign"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.OptionsColumn.ReadOnly = True
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        Me.GridColumn3.Width = 200
        '
        'repLookUpEditDolgSignD
        '
        Me.repLookUpEditDolgSignD.AutoHeight = False
        Me.repLookUpEditDolgSignD.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditDolgSignD.Name = "repLookUpEditDolgSignD"
        Me.repLookUpEditDolgSignD.NullText = ""
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn2.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn2.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn2.AppearanceHeader.Options.UseFont = True
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn2.Caption = "Уч.степень, уч.звание"
        Me.GridColumn2.ColumnEdit = Me.repLookUpEditDolgSignZv
        Me.GridColumn2.FieldName = "IdDolgSign"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.OptionsColumn.ReadOnly = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 3
        Me.GridColumn2.Width = 200
        '
        'repLookUpEditDolgSignZv
        '
        Me.repLookUpEditDolgSignZv.AutoHeight = False
        Me.repLookUpEditDolgSignZv.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditDolgSignZv.Name = "repLookUpEditDolgSignZv"
        Me.repLookUpEditDolgSignZv.NullText = ""
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit1.ValueGrayed = "False"
        '
        'GridView2
        '
        Me.GridView2.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridView2.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView2.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView2.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.GridView2.Appearance.Row.Options.UseBackColor = True
        Me.GridView2.Appearance.Row.Options.UseBorderColor = True
        Me.GridView2.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridView2.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView2.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridView2.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridView2.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridView2.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridView2.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridView2.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn9, Me.GridColumn10, Me.GridColumn11, Me.GridColumn12})
        Me.GridView2.DetailHeight = 10000
        Me.GridView2.GridControl = Me.gcDolgSignM
        Me.GridView2.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.GridView2.LevelIndent = 0
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsDetail.ShowDetailTabs = False
        Me.GridView2.OptionsPrint.PrintFooter = False
        Me.GridView2.OptionsPrint.PrintGroupFooter = False
        Me.GridView2.OptionsPrint.PrintHeader = False
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView2.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowColumnHeaders = False
        Me.GridView2.OptionsView.ShowDetailButtons = False
        Me.GridView2.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView2.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.OptionsView.ShowIndicator = False
        Me.GridView2.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn10, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.GridView2.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "КодСтроки"
        Me.GridColumn6.FieldName = "КодСтроки"
        Me.GridColumn6.Name = "GridColumn6"
        '
        'GridColumn7
        '
        Me.GridColumn7.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn7.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn7.Caption = "Индекс"
        Me.GridColumn7.FieldName = "Индекс"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.AllowEdit = False
        Me.GridColumn7.OptionsColumn.FixedWidth = True
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 0
        Me.GridColumn7.Width = 100
        '
        'GridColumn8
        '
        Me.GridColumn8.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn8.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn8.Caption = "Наименование"
        Me.GridColumn8.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn8.FieldName = "Наименование"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsColumn.AllowEdit = False
        Me.GridColumn8.OptionsColumn.FixedWidth = True
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 1
        Me.GridColumn8.Width = 439
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.Caption = "Курс"
        Me.GridColumn9.FieldName = "Курс"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.AllowEdit = False
        Me.GridColumn9.OptionsColumn.FixedWidth = True
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 2
        Me.GridColumn9.Width = 60
        '
        'GridColumn10
        '
        Me.GridColumn10.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.Caption = "Семестр"
        Me.GridColumn10.FieldName = "Семестр"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.OptionsColumn.AllowEdit = False
        Me.GridColumn10.OptionsColumn.FixedWidth = True
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 3
        Me.GridColumn10.Width = 60
        '
        'GridColumn11
        '
        Me.GridColumn11.Caption = "GridColumn75"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.AllowEdit = False
        Me.GridColumn11.OptionsColumn.FixedWidth = True
        Me.GridColumn11.Visible = True
        Me.GridColumn11.VisibleIndex = 4
        Me.GridColumn11.Width = 20
        '
        'GridColumn12
        '
        Me.GridColumn12.Caption = "Delete"
        Me.GridColumn12.FieldName = "Delete"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.AllowEdit = False
        Me.GridColumn12.OptionsColumn.FixedWidth = True
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 5
        Me.GridColumn12.Width = 20
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.gcDolgSignM
        Me.GridView3.Name = "GridView3"
        '
        'GridView4
        '
        Me.GridView4.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView4.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridView4.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridView4.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView4.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridView4.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView4.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridView4.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView4.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridView4.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridView4.Appearance.GroupRow.Options.UseFont = True
        Me.GridView4.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridView4.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridView4.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView4.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView4.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView4.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView4.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView4.Appearance.Row.Options.UseBackColor = True
        Me.GridView4.Appearance.Row.Options.UseFont = True
        Me.GridView4.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridView4.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridView4.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridView4.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridView4.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridView4.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridView4.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView4.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridView4.AppearancePrint.Row.Options.UseFont = True
        Me.GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.GridColumn17, Me.GridColumn18, Me.GridColumn19})
        Me.GridView4.DetailHeight = 500
        Me.GridView4.GridControl = Me.gcDolgSignM
        Me.GridView4.LevelIndent = 10
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsCustomization.AllowGroup = False
        Me.GridView4.OptionsDetail.ShowDetailTabs = False
        Me.GridView4.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView4.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridView4.OptionsPrint.PrintDetails = True
        Me.GridView4.OptionsPrint.PrintFooter = False
        Me.GridView4.OptionsPrint.PrintGroupFooter = False
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView4.OptionsSelection.MultiSelect = True
        Me.GridView4.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView4.OptionsView.ColumnAutoWidth = False
        Me.GridView4.OptionsView.RowAutoHeight = True
        Me.GridView4.OptionsView.ShowGroupPanel = False
        '
        'GridColumn13
        '
        Me.GridColumn13.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn13.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn13.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn13.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn13.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn13.AppearanceHeader.Options.UseFont = True
        Me.GridColumn13.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn13.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn13.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn13.Caption = "Код"
        Me.GridColumn13.MinWidth = 12
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.AllowEdit = False
        Me.GridColumn13.OptionsColumn.FixedWidth = True
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 0
        Me.GridColumn13.Width = 33
        '
        'GridColumn14
        '
        Me.GridColumn14.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn14.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn14.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn14.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn14.AppearanceHeader.Options.UseFont = True
        Me.GridColumn14.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn14.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn14.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn14.Caption = "Вид"
        Me.GridColumn14.FieldName = "КодВидаРабот"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.FixedWidth = True
        Me.GridColumn14.Visible = True
        Me.GridColumn14.VisibleIndex = 1
        Me.GridColumn14.Width = 50
        '
        'GridColumn15
        '
        Me.GridColumn15.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn15.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn15.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn15.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn15.AppearanceHeader.Options.UseFont = True
        Me.GridColumn15.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn15.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn15.Caption = "Наименование"
        Me.GridColumn15.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn15.FieldName = "Наименование"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.FixedWidth = True
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 2
        Me.GridColumn15.Width = 500
        '
        'GridColumn16
        '
        Me.GridColumn16.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn16.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn16.AppearanceHeader.Options.UseFont = True
        Me.GridColumn16.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn16.Caption = "Курс"
        Me.GridColumn16.FieldName = "Курс"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.FixedWidth = True
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 3
        Me.GridColumn16.Width = 60
        '
        'GridColumn17
        '
        Me.GridColumn17.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn17.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn17.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn17.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn17.AppearanceHeader.Options.UseFont = True
        Me.GridColumn17.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn17.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn17.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn17.Caption = "Семестр"
        Me.GridColumn17.FieldName = "Семестр"
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.OptionsColumn.FixedWidth = True
        Me.GridColumn17.Visible = True
        Me.GridColumn17.VisibleIndex = 4
        Me.GridColumn17.Width = 60
        '
        'GridColumn18
        '
        Me.GridColumn18.AppearanceHeader.Options.UseImage = True
        Me.GridColumn18.Caption = "+"
        Me.GridColumn18.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.GridColumn18.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn18.ImageOptions.ImageIndex = 1
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 5
        Me.GridColumn18.Width = 20
        '
        'GridColumn19
        '
        Me.GridColumn19.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn19.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn19.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn19.AppearanceHeader.Options.UseImage = True
        Me.GridColumn19.Caption = "х"
        Me.GridColumn19.FieldName = "Delete"
        Me.GridColumn19.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn19.ImageOptions.ImageIndex = 0
        Me.GridColumn19.Name = "GridColumn19"
        Me.GridColumn19.OptionsColumn.AllowEdit = False
        Me.GridColumn19.OptionsColumn.FixedWidth = True
        Me.GridColumn19.ToolTip = "Удалить"
        Me.GridColumn19.Visible = True
        Me.GridColumn19.VisibleIndex = 6
        Me.GridColumn19.Width = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtNumDoc)
        Me.GroupBox1.Controls.Add(Me.dDateDoc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNameDoc)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 110)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ОПОП одобрена на заседании"
        '
        'txtNumDoc
        '
        Me.txtNumDoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNumDoc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtNumDoc.Location = New System.Drawing.Point(169, 79)
        Me.txtNumDoc.Name = "txtNumDoc"
        Me.txtNumDoc.Size = New System.Drawing.Size(180, 23)
        Me.txtNumDoc.TabIndex = 61
        '
        'dDateDoc
        '
        Me.dDateDoc.EditValue = Nothing
        Me.dDateDoc.Location = New System.Drawing.Point(169, 48)
        Me.dDateDoc.Name = "dDateDoc"
        Me.dDateDoc.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dDateDoc.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dDateDoc.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.dDateDoc.Properties.Appearance.Options.UseBackColor = True
        Me.dDateDoc.Properties.Appearance.Options.UseFont = True
        Me.dDateDoc.Properties.Appearance.Options.UseForeColor = True
        Me.dDateDoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dDateDoc.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dDateDoc.Size = New System.Drawing.Size(180, 22)
        Me.dDateDoc.TabIndex = 60
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 17)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Номер документа"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 17)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Дата документа"
        '
        'txtNameDoc
        '
        Me.txtNameDoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNameDoc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtNameDoc.Location = New System.Drawing.Point(169, 17)
        Me.txtNameDoc.Name = "txtNameDoc"
        Me.txtNameDoc.Size = New System.Drawing.Size(180, 23)
        Me.txtNameDoc.TabIndex = 33
        Me.txtNameDoc.Text = "Протокол"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 17)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Наименование документа"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.Location = New System.Drawing.Point(381, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(503, 110)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Кадровое обеспечеие"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(6, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(427, 17)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Процент НПР, имеющий ученую степень и (или) ученое звание"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TextBox3.Location = New System.Drawing.Point(434, 48)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(35, 22)
        Me.TextBox3.TabIndex = 27
        Me.TextBox3.Text = "60"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label18.Location = New System.Drawing.Point(468, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(19, 14)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "%"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label17.Location = New System.Drawing.Point(468, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(19, 14)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "%"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label16.Location = New System.Drawing.Point(469, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(19, 14)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "%"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TextBox2.Location = New System.Drawing.Point(433, 79)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(35, 22)
        Me.TextBox2.TabIndex = 25
        Me.TextBox2.Text = "5"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(6, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(426, 17)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Процент руководителей или представителей работодателей"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TextBox1.Location = New System.Drawing.Point(434, 17)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(35, 22)
        Me.TextBox1.TabIndex = 23
        Me.TextBox1.Text = "70"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(6, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(427, 18)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Процент НПР, соответствующий профилю преподаваемой дисциплины"
        '
        'dlgCALVOVIO_OPOP
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(889, 474)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCALVOVIO_OPOP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Выгрузка шаблона ALNOREX для ОПОП"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.gcPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoTORLATIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.gcDolgSignM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDolgSignM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditDolgSignFIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditDolgSignD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditDolgSignZv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dDateDoc.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDateDoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents gcDolgSignM As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDolgSignM As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repLookUpEditDolgSignFIO As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn13 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn14 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn15 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn17 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn18 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn19 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repLookUpEditDolgSignD As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents repLookUpEditDolgSignZv As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents gcPS As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPS As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BandedGridColumn33 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn38 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents memoTORLATIA As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents BandedGridColumn39 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn40 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn41 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gvSpecDisc As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn51 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn48 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn49 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn79 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn76 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn75 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn47 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView9 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView5 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn52 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn53 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn54 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn57 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn56 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn50 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn67 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNameDoc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumDoc As System.Windows.Forms.TextBox
    Friend WithEvents dDateDoc As DevExpress.XtraEditors.DateEdit
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
