Partial Class dlgGeneralOPOP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgGeneralOPOP))
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btnImportFromRUP = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.gcEmployer = New DevExpress.XtraGrid.GridControl()
        Me.gvEmployer = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repLookUpEditExtOff = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn22 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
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
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcPS_OPOP = New DevExpress.XtraGrid.GridControl()
        Me.gvPS_OPOP = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BandedGridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.memoOPOP = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.BandedGridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repLookUpEditVD = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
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
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.gcPractTarget = New DevExpress.XtraGrid.GridControl()
        Me.gvPractTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn37 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn20 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridColumn21 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn23 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn24 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn25 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn26 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn27 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn29 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView7 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView8 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn30 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn31 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn32 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn34 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn35 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn36 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numWork = New System.Windows.Forms.NumericUpDown()
        Me.numDegree = New System.Windows.Forms.NumericUpDown()
        Me.numProfDisc = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.numObPart = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkNetworkForm = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ndMZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOF = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ndGZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOF = New System.Windows.Forms.NumericUpDown()
        Me.chZF = New System.Windows.Forms.CheckBox()
        Me.chOZF = New System.Windows.Forms.CheckBox()
        Me.chOF = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bEdit = New System.Windows.Forms.Button()
        Me.bSrc = New System.Windows.Forms.Button()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.gcEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditExtOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcPS_OPOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPS_OPOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoOPOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.gcPractTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPractTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDegree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numProfDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numObPart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnImportFromRUP, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(534, 543)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(349, 29)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Cancel_Button.Location = New System.Drawing.Point(265, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.OK_Button.Location = New System.Drawing.Point(177, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'btnImportFromRUP
        '
        Me.btnImportFromRUP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnImportFromRUP.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnImportFromRUP.Location = New System.Drawing.Point(3, 3)
        Me.btnImportFromRUP.Name = "btnImportFromRUP"
        Me.btnImportFromRUP.Size = New System.Drawing.Size(168, 23)
        Me.btnImportFromRUP.TabIndex = 2
        Me.btnImportFromRUP.Text = "Импорт из другого плана"
        '
        'GroupBox3
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBox3, 2)
        Me.GroupBox3.Controls.Add(Me.gcEmployer)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(864, 114)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Работодатели"
        '
        'gcEmployer
        '
        Me.gcEmployer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcEmployer.Location = New System.Drawing.Point(3, 18)
        Me.gcEmployer.MainView = Me.gvEmployer
        Me.gcEmployer.Name = "gcEmployer"
        Me.gcEmployer.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemCheckEdit1, Me.repLookUpEditExtOff})
        Me.gcEmployer.Size = New System.Drawing.Size(858, 93)
        Me.gcEmployer.TabIndex = 37
        Me.gcEmployer.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvEmployer, Me.GridView2, Me.GridView3, Me.GridView4, Me.GridView1})
        '
        'gvEmployer
        '
        Me.gvEmployer.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvEmployer.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvEmployer.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvEmployer.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvEmployer.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvEmployer.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvEmployer.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvEmployer.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvEmployer.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvEmployer.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvEmployer.Appearance.GroupRow.Options.UseFont = True
        Me.gvEmployer.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvEmployer.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvEmployer.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvEmployer.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvEmployer.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvEmployer.Appearance.Row.Options.UseFont = True
        Me.gvEmployer.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvEmployer.Appearance.VertLine.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvEmployer.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvEmployer.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvEmployer.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvEmployer.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvEmployer.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvEmployer.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvEmployer.AppearancePrint.Row.Options.UseFont = True
        Me.gvEmployer.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn4, Me.GridColumn22, Me.GridColumn2, Me.GridColumn3})
        Me.gvEmployer.DetailHeight = 54
        Me.gvEmployer.GridControl = Me.gcEmployer
        Me.gvEmployer.Name = "gvEmployer"
        Me.gvEmployer.OptionsDetail.ShowDetailTabs = False
        Me.gvEmployer.OptionsNavigation.AutoFocusNewRow = True
        Me.gvEmployer.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvEmployer.OptionsPrint.PrintDetails = True
        Me.gvEmployer.OptionsPrint.PrintFooter = False
        Me.gvEmployer.OptionsPrint.PrintGroupFooter = False
        Me.gvEmployer.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvEmployer.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvEmployer.OptionsSelection.MultiSelect = True
        Me.gvEmployer.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvEmployer.OptionsView.ColumnAutoWidth = False
        Me.gvEmployer.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvEmployer.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvEmployer.OptionsView.RowAutoHeight = True
        Me.gvEmployer.OptionsView.ShowDetailButtons = False
        Me.gvEmployer.OptionsView.ShowGroupPanel = False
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
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn4.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn4.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn4.AppearanceHeader.Options.UseFont = True
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.Caption = "Организация"
        Me.GridColumn4.ColumnEdit = Me.repLookUpEditExtOff
        Me.GridColumn4.FieldName = "IdExtOfficials"
        Me.GridColumn4.MinWidth = 23
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 0
        Me.GridColumn4.Width = 320
        '
        'repLookUpEditExtOff
        '
        Me.repLookUpEditExtOff.AutoHeight = False
        Me.repLookUpEditExtOff.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditExtOff.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Id", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Company", "Организация")})
        Me.repLookUpEditExtOff.Name = "repLookUpEditExtOff"
        Me.repLookUpEditExtOff.NullText = ""
        Me.repLookUpEditExtOff.ShowFooter = False
        Me.repLookUpEditExtOff.ShowHeader = False
        '
        'GridColumn22
        '
        Me.GridColumn22.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn22.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn22.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn22.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn22.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn22.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn22.AppearanceHeader.Options.UseFont = True
        Me.GridColumn22.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn22.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn22.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn22.Caption = "Организация"
        Me.GridColumn22.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn22.FieldName = "Company"
        Me.GridColumn22.MinWidth = 23
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.Width = 320
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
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
        Me.GridColumn2.Caption = "ФИО"
        Me.GridColumn2.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn2.FieldName = "Name"
        Me.GridColumn2.MinWidth = 23
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        Me.GridColumn2.Width = 260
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
        Me.GridColumn3.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn3.FieldName = "Post"
        Me.GridColumn3.MinWidth = 23
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        Me.GridColumn3.Width = 255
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
        Me.GridView2.DetailHeight = 10769
        Me.GridView2.GridControl = Me.gcEmployer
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
        Me.GridColumn8.MinWidth = 23
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsColumn.AllowEdit = False
        Me.GridColumn8.OptionsColumn.FixedWidth = True
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 1
        Me.GridColumn8.Width = 512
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
        Me.GridView3.DetailHeight = 377
        Me.GridView3.GridControl = Me.gcEmployer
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
        Me.GridView4.DetailHeight = 538
        Me.GridView4.GridControl = Me.gcEmployer
        Me.GridView4.LevelIndent = 12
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
        Me.GridColumn15.MinWidth = 23
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.FixedWidth = True
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 2
        Me.GridColumn15.Width = 583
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
        Me.GridColumn18.MinWidth = 23
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 5
        Me.GridColumn18.Width = 23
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
        'GridView1
        '
        Me.GridView1.DetailHeight = 377
        Me.GridView1.GridControl = Me.gcEmployer
        Me.GridView1.Name = "GridView1"
        '
        'gcPS_OPOP
        '
        Me.gcPS_OPOP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPS_OPOP.Location = New System.Drawing.Point(3, 3)
        Me.gcPS_OPOP.MainView = Me.gvPS_OPOP
        Me.gcPS_OPOP.Name = "gcPS_OPOP"
        Me.gcPS_OPOP.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.memoOPOP, Me.RepositoryItemCheckEdit2, Me.repLookUpEditVD})
        Me.gcPS_OPOP.Size = New System.Drawing.Size(870, 505)
        Me.gcPS_OPOP.TabIndex = 36
        Me.gcPS_OPOP.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPS_OPOP, Me.gvSpecDisc, Me.GridView9, Me.GridView5})
        '
        'gvPS_OPOP
        '
        Me.gvPS_OPOP.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvPS_OPOP.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvPS_OPOP.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvPS_OPOP.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvPS_OPOP.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvPS_OPOP.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS_OPOP.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvPS_OPOP.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPS_OPOP.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvPS_OPOP.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvPS_OPOP.Appearance.GroupRow.Options.UseFont = True
        Me.gvPS_OPOP.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvPS_OPOP.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvPS_OPOP.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvPS_OPOP.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS_OPOP.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPS_OPOP.Appearance.Row.Options.UseFont = True
        Me.gvPS_OPOP.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvPS_OPOP.Appearance.VertLine.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvPS_OPOP.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvPS_OPOP.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvPS_OPOP.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvPS_OPOP.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvPS_OPOP.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPS_OPOP.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvPS_OPOP.AppearancePrint.Row.Options.UseFont = True
        Me.gvPS_OPOP.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.BandedGridColumn33, Me.BandedGridColumn38, Me.BandedGridColumn39, Me.BandedGridColumn40, Me.BandedGridColumn41})
        Me.gvPS_OPOP.DetailHeight = 54
        Me.gvPS_OPOP.GridControl = Me.gcPS_OPOP
        Me.gvPS_OPOP.Name = "gvPS_OPOP"
        Me.gvPS_OPOP.OptionsDetail.ShowDetailTabs = False
        Me.gvPS_OPOP.OptionsNavigation.AutoFocusNewRow = True
        Me.gvPS_OPOP.OptionsPrint.PrintDetails = True
        Me.gvPS_OPOP.OptionsPrint.PrintFooter = False
        Me.gvPS_OPOP.OptionsPrint.PrintGroupFooter = False
        Me.gvPS_OPOP.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvPS_OPOP.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvPS_OPOP.OptionsSelection.MultiSelect = True
        Me.gvPS_OPOP.OptionsView.AllowCellMerge = True
        Me.gvPS_OPOP.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvPS_OPOP.OptionsView.ColumnAutoWidth = False
        Me.gvPS_OPOP.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvPS_OPOP.OptionsView.RowAutoHeight = True
        Me.gvPS_OPOP.OptionsView.ShowGroupPanel = False
        Me.gvPS_OPOP.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn38, DevExpress.Data.ColumnSortOrder.Ascending)})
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
        Me.BandedGridColumn33.Caption = "IdGroupPS"
        Me.BandedGridColumn33.FieldName = "IdGroupPS"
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
        Me.BandedGridColumn38.ColumnEdit = Me.memoOPOP
        Me.BandedGridColumn38.FieldName = "Obl"
        Me.BandedGridColumn38.MinWidth = 23
        Me.BandedGridColumn38.Name = "BandedGridColumn38"
        Me.BandedGridColumn38.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn38.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.BandedGridColumn38.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn38.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        Me.BandedGridColumn38.Visible = True
        Me.BandedGridColumn38.VisibleIndex = 0
        Me.BandedGridColumn38.Width = 180
        '
        'memoOPOP
        '
        Me.memoOPOP.AcceptsReturn = False
        Me.memoOPOP.Name = "memoOPOP"
        Me.memoOPOP.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'BandedGridColumn39
        '
        Me.BandedGridColumn39.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.BandedGridColumn39.ColumnEdit = Me.repLookUpEditVD
        Me.BandedGridColumn39.FieldName = "IdVD"
        Me.BandedGridColumn39.MinWidth = 23
        Me.BandedGridColumn39.Name = "BandedGridColumn39"
        Me.BandedGridColumn39.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.BandedGridColumn39.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn39.Visible = True
        Me.BandedGridColumn39.VisibleIndex = 1
        Me.BandedGridColumn39.Width = 190
        '
        'repLookUpEditVD
        '
        Me.repLookUpEditVD.AutoHeight = False
        Me.repLookUpEditVD.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditVD.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодВидаДеятельности", "Имя3", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Имя4")})
        Me.repLookUpEditVD.Name = "repLookUpEditVD"
        Me.repLookUpEditVD.NullText = ""
        Me.repLookUpEditVD.ShowFooter = False
        Me.repLookUpEditVD.ShowHeader = False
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
        Me.BandedGridColumn40.ColumnEdit = Me.memoOPOP
        Me.BandedGridColumn40.FieldName = "Task"
        Me.BandedGridColumn40.MinWidth = 23
        Me.BandedGridColumn40.Name = "BandedGridColumn40"
        Me.BandedGridColumn40.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn40.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn40.Visible = True
        Me.BandedGridColumn40.VisibleIndex = 2
        Me.BandedGridColumn40.Width = 240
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
        Me.BandedGridColumn41.ColumnEdit = Me.memoOPOP
        Me.BandedGridColumn41.FieldName = "Object"
        Me.BandedGridColumn41.MinWidth = 23
        Me.BandedGridColumn41.Name = "BandedGridColumn41"
        Me.BandedGridColumn41.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn41.Visible = True
        Me.BandedGridColumn41.VisibleIndex = 3
        Me.BandedGridColumn41.Width = 240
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
        Me.gvSpecDisc.DetailHeight = 10769
        Me.gvSpecDisc.GridControl = Me.gcPS_OPOP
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
        Me.GridColumn49.ColumnEdit = Me.memoOPOP
        Me.GridColumn49.FieldName = "Наименование"
        Me.GridColumn49.MinWidth = 23
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.OptionsColumn.AllowEdit = False
        Me.GridColumn49.OptionsColumn.FixedWidth = True
        Me.GridColumn49.Visible = True
        Me.GridColumn49.VisibleIndex = 1
        Me.GridColumn49.Width = 512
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
        Me.GridView9.DetailHeight = 377
        Me.GridView9.GridControl = Me.gcPS_OPOP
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
        Me.GridView5.DetailHeight = 538
        Me.GridView5.GridControl = Me.gcPS_OPOP
        Me.GridView5.LevelIndent = 12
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
        Me.GridColumn54.ColumnEdit = Me.memoOPOP
        Me.GridColumn54.FieldName = "Наименование"
        Me.GridColumn54.MinWidth = 23
        Me.GridColumn54.Name = "GridColumn54"
        Me.GridColumn54.OptionsColumn.FixedWidth = True
        Me.GridColumn54.Visible = True
        Me.GridColumn54.VisibleIndex = 2
        Me.GridColumn54.Width = 583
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
        Me.GridColumn50.MinWidth = 23
        Me.GridColumn50.Name = "GridColumn50"
        Me.GridColumn50.Visible = True
        Me.GridColumn50.VisibleIndex = 5
        Me.GridColumn50.Width = 23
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
        'GroupBox4
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBox4, 2)
        Me.GroupBox4.Controls.Add(Me.gcPractTarget)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 123)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(864, 173)
        Me.GroupBox4.TabIndex = 40
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Практики"
        '
        'gcPractTarget
        '
        Me.gcPractTarget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPractTarget.Location = New System.Drawing.Point(3, 18)
        Me.gcPractTarget.MainView = Me.gvPractTarget
        Me.gcPractTarget.Name = "gcPractTarget"
        Me.gcPractTarget.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit2, Me.RepositoryItemCheckEdit3})
        Me.gcPractTarget.Size = New System.Drawing.Size(858, 152)
        Me.gcPractTarget.TabIndex = 37
        Me.gcPractTarget.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPractTarget, Me.GridView6, Me.GridView7, Me.GridView8})
        '
        'gvPractTarget
        '
        Me.gvPractTarget.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvPractTarget.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvPractTarget.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvPractTarget.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvPractTarget.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvPractTarget.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPractTarget.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvPractTarget.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPractTarget.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvPractTarget.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvPractTarget.Appearance.GroupRow.Options.UseFont = True
        Me.gvPractTarget.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvPractTarget.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvPractTarget.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvPractTarget.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPractTarget.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvPractTarget.Appearance.Row.Options.UseFont = True
        Me.gvPractTarget.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvPractTarget.Appearance.VertLine.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvPractTarget.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvPractTarget.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvPractTarget.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvPractTarget.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvPractTarget.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPractTarget.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvPractTarget.AppearancePrint.Row.Options.UseFont = True
        Me.gvPractTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn5, Me.GridColumn37, Me.GridColumn20, Me.GridColumn21})
        Me.gvPractTarget.DetailHeight = 54
        Me.gvPractTarget.GridControl = Me.gcPractTarget
        Me.gvPractTarget.Name = "gvPractTarget"
        Me.gvPractTarget.OptionsDetail.ShowDetailTabs = False
        Me.gvPractTarget.OptionsNavigation.AutoFocusNewRow = True
        Me.gvPractTarget.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvPractTarget.OptionsPrint.PrintDetails = True
        Me.gvPractTarget.OptionsPrint.PrintFooter = False
        Me.gvPractTarget.OptionsPrint.PrintGroupFooter = False
        Me.gvPractTarget.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvPractTarget.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvPractTarget.OptionsSelection.MultiSelect = True
        Me.gvPractTarget.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvPractTarget.OptionsView.ColumnAutoWidth = False
        Me.gvPractTarget.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvPractTarget.OptionsView.RowAutoHeight = True
        Me.gvPractTarget.OptionsView.ShowDetailButtons = False
        Me.gvPractTarget.OptionsView.ShowGroupPanel = False
        '
        'GridColumn5
        '
        Me.GridColumn5.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn5.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn5.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn5.AppearanceHeader.Options.UseFont = True
        Me.GridColumn5.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn5.Caption = "Код"
        Me.GridColumn5.MinWidth = 12
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowEdit = False
        Me.GridColumn5.OptionsColumn.FixedWidth = True
        Me.GridColumn5.Width = 33
        '
        'GridColumn37
        '
        Me.GridColumn37.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn37.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn37.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn37.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.GridColumn37.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn37.AppearanceHeader.Options.UseFont = True
        Me.GridColumn37.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn37.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn37.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn37.Caption = "Индекс"
        Me.GridColumn37.FieldName = "ДисциплинаКод"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.OptionsColumn.AllowEdit = False
        Me.GridColumn37.OptionsColumn.FixedWidth = True
        Me.GridColumn37.Visible = True
        Me.GridColumn37.VisibleIndex = 0
        Me.GridColumn37.Width = 100
        '
        'GridColumn20
        '
        Me.GridColumn20.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn20.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn20.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn20.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn20.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn20.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn20.AppearanceHeader.Options.UseFont = True
        Me.GridColumn20.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn20.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn20.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn20.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn20.Caption = "Наименование практики"
        Me.GridColumn20.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn20.FieldName = "Дисциплина"
        Me.GridColumn20.MinWidth = 23
        Me.GridColumn20.Name = "GridColumn20"
        Me.GridColumn20.OptionsColumn.AllowEdit = False
        Me.GridColumn20.OptionsColumn.FixedWidth = True
        Me.GridColumn20.Visible = True
        Me.GridColumn20.VisibleIndex = 1
        Me.GridColumn20.Width = 320
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        Me.RepositoryItemMemoEdit2.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'GridColumn21
        '
        Me.GridColumn21.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn21.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn21.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn21.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn21.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn21.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn21.AppearanceHeader.Options.UseFont = True
        Me.GridColumn21.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn21.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn21.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn21.Caption = "Цели и задачи практики"
        Me.GridColumn21.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn21.FieldName = "ЦелиОсвоения"
        Me.GridColumn21.MinWidth = 23
        Me.GridColumn21.Name = "GridColumn21"
        Me.GridColumn21.Visible = True
        Me.GridColumn21.VisibleIndex = 2
        Me.GridColumn21.Width = 415
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        Me.RepositoryItemCheckEdit3.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit3.ValueGrayed = "False"
        '
        'GridView6
        '
        Me.GridView6.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridView6.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView6.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView6.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.GridView6.Appearance.Row.Options.UseBackColor = True
        Me.GridView6.Appearance.Row.Options.UseBorderColor = True
        Me.GridView6.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridView6.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView6.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridView6.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridView6.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridView6.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridView6.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridView6.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridView6.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn23, Me.GridColumn24, Me.GridColumn25, Me.GridColumn26, Me.GridColumn27, Me.GridColumn28, Me.GridColumn29})
        Me.GridView6.DetailHeight = 10769
        Me.GridView6.GridControl = Me.gcPractTarget
        Me.GridView6.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.GridView6.LevelIndent = 0
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsBehavior.Editable = False
        Me.GridView6.OptionsDetail.ShowDetailTabs = False
        Me.GridView6.OptionsPrint.PrintFooter = False
        Me.GridView6.OptionsPrint.PrintGroupFooter = False
        Me.GridView6.OptionsPrint.PrintHeader = False
        Me.GridView6.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView6.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView6.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView6.OptionsView.ColumnAutoWidth = False
        Me.GridView6.OptionsView.ShowColumnHeaders = False
        Me.GridView6.OptionsView.ShowDetailButtons = False
        Me.GridView6.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView6.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        Me.GridView6.OptionsView.ShowIndicator = False
        Me.GridView6.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn27, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.GridView6.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridColumn23
        '
        Me.GridColumn23.Caption = "КодСтроки"
        Me.GridColumn23.FieldName = "КодСтроки"
        Me.GridColumn23.Name = "GridColumn23"
        '
        'GridColumn24
        '
        Me.GridColumn24.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn24.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn24.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn24.Caption = "Индекс"
        Me.GridColumn24.FieldName = "Индекс"
        Me.GridColumn24.Name = "GridColumn24"
        Me.GridColumn24.OptionsColumn.AllowEdit = False
        Me.GridColumn24.OptionsColumn.FixedWidth = True
        Me.GridColumn24.Visible = True
        Me.GridColumn24.VisibleIndex = 0
        Me.GridColumn24.Width = 100
        '
        'GridColumn25
        '
        Me.GridColumn25.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn25.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn25.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn25.Caption = "Наименование"
        Me.GridColumn25.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn25.FieldName = "Наименование"
        Me.GridColumn25.MinWidth = 23
        Me.GridColumn25.Name = "GridColumn25"
        Me.GridColumn25.OptionsColumn.AllowEdit = False
        Me.GridColumn25.OptionsColumn.FixedWidth = True
        Me.GridColumn25.Visible = True
        Me.GridColumn25.VisibleIndex = 1
        Me.GridColumn25.Width = 512
        '
        'GridColumn26
        '
        Me.GridColumn26.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn26.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn26.Caption = "Курс"
        Me.GridColumn26.FieldName = "Курс"
        Me.GridColumn26.Name = "GridColumn26"
        Me.GridColumn26.OptionsColumn.AllowEdit = False
        Me.GridColumn26.OptionsColumn.FixedWidth = True
        Me.GridColumn26.Visible = True
        Me.GridColumn26.VisibleIndex = 2
        Me.GridColumn26.Width = 60
        '
        'GridColumn27
        '
        Me.GridColumn27.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn27.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn27.Caption = "Семестр"
        Me.GridColumn27.FieldName = "Семестр"
        Me.GridColumn27.Name = "GridColumn27"
        Me.GridColumn27.OptionsColumn.AllowEdit = False
        Me.GridColumn27.OptionsColumn.FixedWidth = True
        Me.GridColumn27.Visible = True
        Me.GridColumn27.VisibleIndex = 3
        Me.GridColumn27.Width = 60
        '
        'GridColumn28
        '
        Me.GridColumn28.Caption = "GridColumn75"
        Me.GridColumn28.Name = "GridColumn28"
        Me.GridColumn28.OptionsColumn.AllowEdit = False
        Me.GridColumn28.OptionsColumn.FixedWidth = True
        Me.GridColumn28.Visible = True
        Me.GridColumn28.VisibleIndex = 4
        Me.GridColumn28.Width = 20
        '
        'GridColumn29
        '
        Me.GridColumn29.Caption = "Delete"
        Me.GridColumn29.FieldName = "Delete"
        Me.GridColumn29.Name = "GridColumn29"
        Me.GridColumn29.OptionsColumn.AllowEdit = False
        Me.GridColumn29.OptionsColumn.FixedWidth = True
        Me.GridColumn29.Visible = True
        Me.GridColumn29.VisibleIndex = 5
        Me.GridColumn29.Width = 20
        '
        'GridView7
        '
        Me.GridView7.DetailHeight = 377
        Me.GridView7.GridControl = Me.gcPractTarget
        Me.GridView7.Name = "GridView7"
        '
        'GridView8
        '
        Me.GridView8.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView8.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridView8.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridView8.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView8.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridView8.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView8.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridView8.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView8.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridView8.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridView8.Appearance.GroupRow.Options.UseFont = True
        Me.GridView8.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridView8.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridView8.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView8.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView8.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView8.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView8.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView8.Appearance.Row.Options.UseBackColor = True
        Me.GridView8.Appearance.Row.Options.UseFont = True
        Me.GridView8.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridView8.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridView8.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridView8.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridView8.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridView8.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridView8.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridView8.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridView8.AppearancePrint.Row.Options.UseFont = True
        Me.GridView8.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36})
        Me.GridView8.DetailHeight = 538
        Me.GridView8.GridControl = Me.gcPractTarget
        Me.GridView8.LevelIndent = 12
        Me.GridView8.Name = "GridView8"
        Me.GridView8.OptionsCustomization.AllowGroup = False
        Me.GridView8.OptionsDetail.ShowDetailTabs = False
        Me.GridView8.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView8.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridView8.OptionsPrint.PrintDetails = True
        Me.GridView8.OptionsPrint.PrintFooter = False
        Me.GridView8.OptionsPrint.PrintGroupFooter = False
        Me.GridView8.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView8.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView8.OptionsSelection.MultiSelect = True
        Me.GridView8.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView8.OptionsView.ColumnAutoWidth = False
        Me.GridView8.OptionsView.RowAutoHeight = True
        Me.GridView8.OptionsView.ShowGroupPanel = False
        '
        'GridColumn30
        '
        Me.GridColumn30.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn30.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn30.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn30.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn30.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn30.AppearanceHeader.Options.UseFont = True
        Me.GridColumn30.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn30.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn30.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn30.Caption = "Код"
        Me.GridColumn30.MinWidth = 12
        Me.GridColumn30.Name = "GridColumn30"
        Me.GridColumn30.OptionsColumn.AllowEdit = False
        Me.GridColumn30.OptionsColumn.FixedWidth = True
        Me.GridColumn30.Visible = True
        Me.GridColumn30.VisibleIndex = 0
        Me.GridColumn30.Width = 33
        '
        'GridColumn31
        '
        Me.GridColumn31.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn31.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn31.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn31.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn31.AppearanceHeader.Options.UseFont = True
        Me.GridColumn31.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn31.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn31.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn31.Caption = "Вид"
        Me.GridColumn31.FieldName = "КодВидаРабот"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.OptionsColumn.FixedWidth = True
        Me.GridColumn31.Visible = True
        Me.GridColumn31.VisibleIndex = 1
        Me.GridColumn31.Width = 50
        '
        'GridColumn32
        '
        Me.GridColumn32.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn32.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn32.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn32.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn32.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn32.AppearanceHeader.Options.UseFont = True
        Me.GridColumn32.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn32.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn32.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn32.Caption = "Наименование"
        Me.GridColumn32.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn32.FieldName = "Наименование"
        Me.GridColumn32.MinWidth = 23
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.OptionsColumn.FixedWidth = True
        Me.GridColumn32.Visible = True
        Me.GridColumn32.VisibleIndex = 2
        Me.GridColumn32.Width = 583
        '
        'GridColumn33
        '
        Me.GridColumn33.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn33.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn33.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn33.AppearanceHeader.Options.UseFont = True
        Me.GridColumn33.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn33.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn33.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn33.Caption = "Курс"
        Me.GridColumn33.FieldName = "Курс"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.OptionsColumn.FixedWidth = True
        Me.GridColumn33.Visible = True
        Me.GridColumn33.VisibleIndex = 3
        Me.GridColumn33.Width = 60
        '
        'GridColumn34
        '
        Me.GridColumn34.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn34.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn34.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn34.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn34.AppearanceHeader.Options.UseFont = True
        Me.GridColumn34.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn34.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn34.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn34.Caption = "Семестр"
        Me.GridColumn34.FieldName = "Семестр"
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.OptionsColumn.FixedWidth = True
        Me.GridColumn34.Visible = True
        Me.GridColumn34.VisibleIndex = 4
        Me.GridColumn34.Width = 60
        '
        'GridColumn35
        '
        Me.GridColumn35.AppearanceHeader.Options.UseImage = True
        Me.GridColumn35.Caption = "+"
        Me.GridColumn35.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.GridColumn35.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn35.ImageOptions.ImageIndex = 1
        Me.GridColumn35.MinWidth = 23
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.Visible = True
        Me.GridColumn35.VisibleIndex = 5
        Me.GridColumn35.Width = 23
        '
        'GridColumn36
        '
        Me.GridColumn36.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn36.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn36.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn36.AppearanceHeader.Options.UseImage = True
        Me.GridColumn36.Caption = "х"
        Me.GridColumn36.FieldName = "Delete"
        Me.GridColumn36.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn36.ImageOptions.ImageIndex = 0
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.OptionsColumn.AllowEdit = False
        Me.GridColumn36.OptionsColumn.FixedWidth = True
        Me.GridColumn36.ToolTip = "Удалить"
        Me.GridColumn36.Visible = True
        Me.GridColumn36.VisibleIndex = 6
        Me.GridColumn36.Width = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numWork)
        Me.GroupBox1.Controls.Add(Me.numDegree)
        Me.GroupBox1.Controls.Add(Me.numProfDisc)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(344, 302)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 94)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Кадровое обеспечеие"
        '
        'numWork
        '
        Me.numWork.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numWork.Location = New System.Drawing.Point(433, 65)
        Me.numWork.Name = "numWork"
        Me.numWork.Size = New System.Drawing.Size(49, 22)
        Me.numWork.TabIndex = 33
        Me.numWork.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numWork.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'numDegree
        '
        Me.numDegree.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numDegree.Location = New System.Drawing.Point(433, 41)
        Me.numDegree.Name = "numDegree"
        Me.numDegree.Size = New System.Drawing.Size(49, 22)
        Me.numDegree.TabIndex = 32
        Me.numDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numDegree.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'numProfDisc
        '
        Me.numProfDisc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numProfDisc.Location = New System.Drawing.Point(433, 17)
        Me.numProfDisc.Name = "numProfDisc"
        Me.numProfDisc.Size = New System.Drawing.Size(49, 22)
        Me.numProfDisc.TabIndex = 31
        Me.numProfDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numProfDisc.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(6, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(427, 17)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Процент НПР, имеющий ученую степень и (или) ученое звание"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label18.Location = New System.Drawing.Point(484, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(19, 14)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "%"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label17.Location = New System.Drawing.Point(484, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(19, 14)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "%"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label16.Location = New System.Drawing.Point(485, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(19, 14)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "%"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(6, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(426, 17)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Процент руководителей или представителей работодателей"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(6, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(427, 18)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Процент НПР, соответствующий профилю преподаваемой дисциплины"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 529.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox6, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(870, 505)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.numObPart)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chkNetworkForm)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 402)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(335, 67)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        '
        'numObPart
        '
        Me.numObPart.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numObPart.Location = New System.Drawing.Point(238, 36)
        Me.numObPart.Name = "numObPart"
        Me.numObPart.Size = New System.Drawing.Size(49, 22)
        Me.numObPart.TabIndex = 33
        Me.numObPart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numObPart.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(291, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 14)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "%"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 17)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Объем обязательной части, не менее"
        '
        'chkNetworkForm
        '
        Me.chkNetworkForm.AutoSize = True
        Me.chkNetworkForm.Checked = True
        Me.chkNetworkForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNetworkForm.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chkNetworkForm.Location = New System.Drawing.Point(7, 13)
        Me.chkNetworkForm.Name = "chkNetworkForm"
        Me.chkNetworkForm.Size = New System.Drawing.Size(289, 18)
        Me.chkNetworkForm.TabIndex = 2
        Me.chkNetworkForm.Text = "ОП может реализовываться с сетевой форме"
        Me.chkNetworkForm.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.ndMZF)
        Me.GroupBox5.Controls.Add(Me.ndMOZF)
        Me.GroupBox5.Controls.Add(Me.ndMOF)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.ndGZF)
        Me.GroupBox5.Controls.Add(Me.ndGOZF)
        Me.GroupBox5.Controls.Add(Me.ndGOF)
        Me.GroupBox5.Controls.Add(Me.chZF)
        Me.GroupBox5.Controls.Add(Me.chOZF)
        Me.GroupBox5.Controls.Add(Me.chOF)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 302)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(335, 94)
        Me.GroupBox5.TabIndex = 45
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Форма и срок обучения"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(246, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 14)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "месяцев"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(246, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 14)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "месяцев"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(246, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 14)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "месяцев"
        '
        'ndMZF
        '
        Me.ndMZF.Enabled = False
        Me.ndMZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMZF.Location = New System.Drawing.Point(200, 67)
        Me.ndMZF.Name = "ndMZF"
        Me.ndMZF.Size = New System.Drawing.Size(40, 22)
        Me.ndMZF.TabIndex = 36
        Me.ndMZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOZF
        '
        Me.ndMOZF.Enabled = False
        Me.ndMOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMOZF.Location = New System.Drawing.Point(200, 42)
        Me.ndMOZF.Name = "ndMOZF"
        Me.ndMOZF.Size = New System.Drawing.Size(40, 22)
        Me.ndMOZF.TabIndex = 35
        Me.ndMOZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOF
        '
        Me.ndMOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMOF.Location = New System.Drawing.Point(200, 17)
        Me.ndMOF.Name = "ndMOF"
        Me.ndMOF.Size = New System.Drawing.Size(40, 22)
        Me.ndMOF.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(162, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 14)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "года"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(162, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 14)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "года"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(162, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 14)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "года"
        '
        'ndGZF
        '
        Me.ndGZF.Enabled = False
        Me.ndGZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGZF.Location = New System.Drawing.Point(116, 67)
        Me.ndGZF.Name = "ndGZF"
        Me.ndGZF.Size = New System.Drawing.Size(40, 22)
        Me.ndGZF.TabIndex = 30
        Me.ndGZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOZF
        '
        Me.ndGOZF.Enabled = False
        Me.ndGOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGOZF.Location = New System.Drawing.Point(116, 42)
        Me.ndGOZF.Name = "ndGOZF"
        Me.ndGOZF.Size = New System.Drawing.Size(40, 22)
        Me.ndGOZF.TabIndex = 29
        Me.ndGOZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOF
        '
        Me.ndGOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGOF.Location = New System.Drawing.Point(116, 17)
        Me.ndGOF.Name = "ndGOF"
        Me.ndGOF.Size = New System.Drawing.Size(40, 22)
        Me.ndGOF.TabIndex = 26
        Me.ndGOF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chZF
        '
        Me.chZF.AutoSize = True
        Me.chZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chZF.Location = New System.Drawing.Point(9, 68)
        Me.chZF.Name = "chZF"
        Me.chZF.Size = New System.Drawing.Size(71, 18)
        Me.chZF.TabIndex = 28
        Me.chZF.Text = "заочная"
        Me.chZF.UseVisualStyleBackColor = True
        '
        'chOZF
        '
        Me.chOZF.AutoSize = True
        Me.chOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chOZF.Location = New System.Drawing.Point(9, 44)
        Me.chOZF.Name = "chOZF"
        Me.chOZF.Size = New System.Drawing.Size(103, 18)
        Me.chOZF.TabIndex = 27
        Me.chOZF.Text = "очно-заочная"
        Me.chOZF.UseVisualStyleBackColor = True
        '
        'chOF
        '
        Me.chOF.AutoSize = True
        Me.chOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chOF.Location = New System.Drawing.Point(9, 19)
        Me.chOF.Name = "chOF"
        Me.chOF.Size = New System.Drawing.Size(60, 18)
        Me.chOF.TabIndex = 25
        Me.chOF.Text = "очная"
        Me.chOF.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.bEdit)
        Me.GroupBox6.Controls.Add(Me.bSrc)
        Me.GroupBox6.Controls.Add(Me.txtSource)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox6.Location = New System.Drawing.Point(344, 402)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(520, 100)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Путь к шаблону ОПОП"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(9, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(505, 30)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "* При редактировании шаблона под внутренние требования необходимо изменить имя шаб" & _
    "лона и указать путь к его местоположению"
        '
        'bEdit
        '
        Me.bEdit.BackgroundImage = CType(resources.GetObject("bEdit.BackgroundImage"), System.Drawing.Image)
        Me.bEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bEdit.Location = New System.Drawing.Point(493, 42)
        Me.bEdit.Name = "bEdit"
        Me.bEdit.Size = New System.Drawing.Size(21, 21)
        Me.bEdit.TabIndex = 23
        Me.bEdit.UseVisualStyleBackColor = True
        '
        'bSrc
        '
        Me.bSrc.BackgroundImage = CType(resources.GetObject("bSrc.BackgroundImage"), System.Drawing.Image)
        Me.bSrc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrc.Location = New System.Drawing.Point(493, 18)
        Me.bSrc.Name = "bSrc"
        Me.bSrc.Size = New System.Drawing.Size(21, 21)
        Me.bSrc.TabIndex = 22
        Me.bSrc.UseVisualStyleBackColor = True
        '
        'txtSource
        '
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSource.Location = New System.Drawing.Point(9, 18)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ReadOnly = True
        Me.txtSource.Size = New System.Drawing.Size(480, 45)
        Me.txtSource.TabIndex = 21
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TabControl1.Location = New System.Drawing.Point(2, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(884, 538)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(876, 511)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Работодатели, практики и др."
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gcPS_OPOP)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(876, 511)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Задачи и объекты профессиональной деятельности"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dlgGeneralOPOP
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(886, 576)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Name = "dlgGeneralOPOP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Выгрузка шаблона для ОПОП"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.gcEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditExtOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcPS_OPOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPS_OPOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoOPOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.gcPractTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPractTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDegree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numProfDisc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numObPart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
