<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCALROMEX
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
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ndMZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOF = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ndGZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOF = New System.Windows.Forms.NumericUpDown()
        Me.chZF = New System.Windows.Forms.CheckBox()
        Me.chOZF = New System.Windows.Forms.CheckBox()
        Me.chOF = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txbTaget = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txbObject = New System.Windows.Forms.TextBox()
        Me.gcCALROMEX = New DevExpress.XtraGrid.GridControl()
        Me.gvCALROMEX = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BandedGridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.memoSpecFKName = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.BandedGridColumn40 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BandedGridColumn41 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.memoCALROMEX = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.nRazr = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txbVosp = New System.Windows.Forms.TextBox()
        Me.txbFac = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.gcCALROMEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCALROMEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoSpecFKName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoCALROMEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.nRazr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(762, 625)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.TabStop = False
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
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.TextBox3)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.TextBox2)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.TextBox1)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(329, 265)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(447, 103)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Данные по кадровым условиям реализации программы"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(332, 17)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Процент НПР, имеющий ученую степень и (или) ученое звание"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(377, 47)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(35, 20)
        Me.TextBox3.TabIndex = 13
        Me.TextBox3.Text = "60"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(411, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 15)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "%"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(411, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 15)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "%"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(412, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 15)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "%"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(376, 75)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(35, 20)
        Me.TextBox2.TabIndex = 11
        Me.TextBox2.Text = "5"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(363, 17)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Процент руководителей или представителей работодателей"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(377, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(35, 20)
        Me.TextBox1.TabIndex = 9
        Me.TextBox1.Text = "70"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(373, 18)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Процент НПР, соответствующий профилю преподаваемой дисциплины"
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
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.ndGZF)
        Me.GroupBox5.Controls.Add(Me.ndGOZF)
        Me.GroupBox5.Controls.Add(Me.ndGOF)
        Me.GroupBox5.Controls.Add(Me.chZF)
        Me.GroupBox5.Controls.Add(Me.chOZF)
        Me.GroupBox5.Controls.Add(Me.chOF)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(6, 264)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(308, 104)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Формы и срок обучения"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(235, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "месяцев"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(235, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "месяцев"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(235, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "месяцев"
        '
        'ndMZF
        '
        Me.ndMZF.Enabled = False
        Me.ndMZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndMZF.Location = New System.Drawing.Point(189, 76)
        Me.ndMZF.Name = "ndMZF"
        Me.ndMZF.Size = New System.Drawing.Size(40, 20)
        Me.ndMZF.TabIndex = 21
        Me.ndMZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOZF
        '
        Me.ndMOZF.Enabled = False
        Me.ndMOZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndMOZF.Location = New System.Drawing.Point(189, 45)
        Me.ndMOZF.Name = "ndMOZF"
        Me.ndMOZF.Size = New System.Drawing.Size(40, 20)
        Me.ndMOZF.TabIndex = 20
        Me.ndMOZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOF
        '
        Me.ndMOF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndMOF.Location = New System.Drawing.Point(189, 16)
        Me.ndMOF.Name = "ndMOF"
        Me.ndMOF.Size = New System.Drawing.Size(40, 20)
        Me.ndMOF.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(151, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "года"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(151, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "года"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(151, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "года"
        '
        'ndGZF
        '
        Me.ndGZF.Enabled = False
        Me.ndGZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndGZF.Location = New System.Drawing.Point(105, 76)
        Me.ndGZF.Name = "ndGZF"
        Me.ndGZF.Size = New System.Drawing.Size(40, 20)
        Me.ndGZF.TabIndex = 12
        Me.ndGZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOZF
        '
        Me.ndGOZF.Enabled = False
        Me.ndGOZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndGOZF.Location = New System.Drawing.Point(105, 45)
        Me.ndGOZF.Name = "ndGOZF"
        Me.ndGOZF.Size = New System.Drawing.Size(40, 20)
        Me.ndGOZF.TabIndex = 11
        Me.ndGOZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOF
        '
        Me.ndGOF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ndGOF.Location = New System.Drawing.Point(105, 16)
        Me.ndGOF.Name = "ndGOF"
        Me.ndGOF.Size = New System.Drawing.Size(40, 20)
        Me.ndGOF.TabIndex = 6
        Me.ndGOF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chZF
        '
        Me.chZF.AutoSize = True
        Me.chZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chZF.Location = New System.Drawing.Point(9, 77)
        Me.chZF.Name = "chZF"
        Me.chZF.Size = New System.Drawing.Size(67, 17)
        Me.chZF.TabIndex = 10
        Me.chZF.Text = "заочная"
        Me.chZF.UseVisualStyleBackColor = True
        '
        'chOZF
        '
        Me.chOZF.AutoSize = True
        Me.chOZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chOZF.Location = New System.Drawing.Point(9, 48)
        Me.chOZF.Name = "chOZF"
        Me.chOZF.Size = New System.Drawing.Size(93, 17)
        Me.chOZF.TabIndex = 9
        Me.chOZF.Text = "очно-заочная"
        Me.chOZF.UseVisualStyleBackColor = True
        '
        'chOF
        '
        Me.chOF.AutoSize = True
        Me.chOF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chOF.Location = New System.Drawing.Point(9, 19)
        Me.chOF.Name = "chOF"
        Me.chOF.Size = New System.Drawing.Size(55, 17)
        Me.chOF.TabIndex = 0
        Me.chOF.Text = "очная"
        Me.chOF.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txbTaget)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(911, 118)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Цель (миссия) ООП бакалавриата/магистратуры по направлению подготовки:"
        '
        'txbTaget
        '
        Me.txbTaget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txbTaget.Location = New System.Drawing.Point(6, 19)
        Me.txbTaget.Multiline = True
        Me.txbTaget.Name = "txbTaget"
        Me.txbTaget.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbTaget.Size = New System.Drawing.Size(899, 93)
        Me.txbTaget.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txbObject)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(6, 130)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(911, 118)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Перечень основных объектов (или областей знания) профессиональной деятельности вы" & _
    "пускников:"
        '
        'txbObject
        '
        Me.txbObject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txbObject.Location = New System.Drawing.Point(6, 19)
        Me.txbObject.Multiline = True
        Me.txbObject.Name = "txbObject"
        Me.txbObject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbObject.Size = New System.Drawing.Size(899, 93)
        Me.txbObject.TabIndex = 0
        '
        'gcCALROMEX
        '
        Me.gcCALROMEX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcCALROMEX.Location = New System.Drawing.Point(3, 3)
        Me.gcCALROMEX.MainView = Me.gvCALROMEX
        Me.gcCALROMEX.Name = "gcCALROMEX"
        Me.gcCALROMEX.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.memoSpecFKName, Me.RepositoryItemLookUpEdit3, Me.RepositoryItemCheckEdit2, Me.RepositoryItemImageEdit1, Me.memoCALROMEX})
        Me.gcCALROMEX.Size = New System.Drawing.Size(917, 568)
        Me.gcCALROMEX.TabIndex = 35
        Me.gcCALROMEX.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCALROMEX, Me.gvSpecDisc, Me.GridView9, Me.GridView5})
        '
        'gvCALROMEX
        '
        Me.gvCALROMEX.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvCALROMEX.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvCALROMEX.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvCALROMEX.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvCALROMEX.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvCALROMEX.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCALROMEX.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvCALROMEX.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvCALROMEX.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvCALROMEX.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvCALROMEX.Appearance.GroupRow.Options.UseFont = True
        Me.gvCALROMEX.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvCALROMEX.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvCALROMEX.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvCALROMEX.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCALROMEX.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvCALROMEX.Appearance.Row.Options.UseFont = True
        Me.gvCALROMEX.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvCALROMEX.Appearance.VertLine.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvCALROMEX.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvCALROMEX.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvCALROMEX.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvCALROMEX.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvCALROMEX.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCALROMEX.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvCALROMEX.AppearancePrint.Row.Options.UseFont = True
        Me.gvCALROMEX.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.BandedGridColumn33, Me.BandedGridColumn38, Me.BandedGridColumn39, Me.BandedGridColumn40, Me.BandedGridColumn41, Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4})
        Me.gvCALROMEX.DetailHeight = 50
        Me.gvCALROMEX.GridControl = Me.gcCALROMEX
        Me.gvCALROMEX.Name = "gvCALROMEX"
        Me.gvCALROMEX.OptionsDetail.ShowDetailTabs = False
        Me.gvCALROMEX.OptionsNavigation.AutoFocusNewRow = True
        Me.gvCALROMEX.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvCALROMEX.OptionsPrint.PrintDetails = True
        Me.gvCALROMEX.OptionsPrint.PrintFooter = False
        Me.gvCALROMEX.OptionsPrint.PrintGroupFooter = False
        Me.gvCALROMEX.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvCALROMEX.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvCALROMEX.OptionsSelection.MultiSelect = True
        Me.gvCALROMEX.OptionsView.AllowCellMerge = True
        Me.gvCALROMEX.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvCALROMEX.OptionsView.ColumnAutoWidth = False
        Me.gvCALROMEX.OptionsView.RowAutoHeight = True
        Me.gvCALROMEX.OptionsView.ShowGroupPanel = False
        Me.gvCALROMEX.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn4, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn3, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn2, DevExpress.Data.ColumnSortOrder.Ascending)})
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
        Me.BandedGridColumn38.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn38.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn38.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn38.Caption = "Область"
        Me.BandedGridColumn38.FieldName = "Oblast"
        Me.BandedGridColumn38.Name = "BandedGridColumn38"
        Me.BandedGridColumn38.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn38.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn38.Visible = True
        Me.BandedGridColumn38.VisibleIndex = 0
        Me.BandedGridColumn38.Width = 60
        '
        'BandedGridColumn39
        '
        Me.BandedGridColumn39.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandedGridColumn39.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn39.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn39.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn39.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn39.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn39.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn39.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn39.Caption = "Типы задач"
        Me.BandedGridColumn39.ColumnEdit = Me.memoSpecFKName
        Me.BandedGridColumn39.FieldName = "TypeZad"
        Me.BandedGridColumn39.Name = "BandedGridColumn39"
        Me.BandedGridColumn39.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn39.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn39.Visible = True
        Me.BandedGridColumn39.VisibleIndex = 1
        Me.BandedGridColumn39.Width = 200
        '
        'memoSpecFKName
        '
        Me.memoSpecFKName.AcceptsReturn = False
        Me.memoSpecFKName.Name = "memoSpecFKName"
        Me.memoSpecFKName.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'BandedGridColumn40
        '
        Me.BandedGridColumn40.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandedGridColumn40.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn40.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn40.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn40.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn40.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn40.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn40.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn40.Caption = "Задачи"
        Me.BandedGridColumn40.FieldName = "Zad"
        Me.BandedGridColumn40.Name = "BandedGridColumn40"
        Me.BandedGridColumn40.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn40.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn40.Visible = True
        Me.BandedGridColumn40.VisibleIndex = 2
        Me.BandedGridColumn40.Width = 200
        '
        'BandedGridColumn41
        '
        Me.BandedGridColumn41.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandedGridColumn41.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn41.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn41.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn41.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn41.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn41.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn41.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn41.Caption = "Объекты"
        Me.BandedGridColumn41.FieldName = "Object"
        Me.BandedGridColumn41.Name = "BandedGridColumn41"
        Me.BandedGridColumn41.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn41.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn41.Visible = True
        Me.BandedGridColumn41.VisibleIndex = 3
        Me.BandedGridColumn41.Width = 200
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn1.Caption = "ТД"
        Me.GridColumn1.ColumnEdit = Me.memoCALROMEX
        Me.GridColumn1.FieldName = "TD"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 4
        Me.GridColumn1.Width = 200
        '
        'memoCALROMEX
        '
        Me.memoCALROMEX.AcceptsReturn = False
        Me.memoCALROMEX.Name = "memoCALROMEX"
        Me.memoCALROMEX.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn2.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn2.Caption = "ТФ"
        Me.GridColumn2.ColumnEdit = Me.memoCALROMEX
        Me.GridColumn2.FieldName = "TF"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 5
        Me.GridColumn2.Width = 200
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn3.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn3.Caption = "ОТФ"
        Me.GridColumn3.ColumnEdit = Me.memoCALROMEX
        Me.GridColumn3.FieldName = "OTF"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 6
        Me.GridColumn3.Width = 200
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn4.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.Caption = "ПС"
        Me.GridColumn4.ColumnEdit = Me.memoCALROMEX
        Me.GridColumn4.FieldName = "PS"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.OptionsColumn.FixedWidth = True
        Me.GridColumn4.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 7
        Me.GridColumn4.Width = 200
        '
        'RepositoryItemLookUpEdit3
        '
        Me.RepositoryItemLookUpEdit3.AutoHeight = False
        Me.RepositoryItemLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit3.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3"
        Me.RepositoryItemLookUpEdit3.NullText = ""
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        Me.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit2.ValueGrayed = "False"
        '
        'RepositoryItemImageEdit1
        '
        Me.RepositoryItemImageEdit1.AutoHeight = False
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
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
        Me.gvSpecDisc.GridControl = Me.gcCALROMEX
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
        Me.GridColumn49.ColumnEdit = Me.memoSpecFKName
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
        Me.GridView9.GridControl = Me.gcCALROMEX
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
        Me.GridView5.GridControl = Me.gcCALROMEX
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
        Me.GridColumn54.ColumnEdit = Me.memoSpecFKName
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(931, 600)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.nRazr)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(923, 574)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Настройки"
        '
        'nRazr
        '
        Me.nRazr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.nRazr.Location = New System.Drawing.Point(214, 524)
        Me.nRazr.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nRazr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nRazr.Name = "nRazr"
        Me.nRazr.Size = New System.Drawing.Size(40, 20)
        Me.nRazr.TabIndex = 25
        Me.nRazr.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txbVosp)
        Me.GroupBox1.Controls.Add(Me.txbFac)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 375)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(905, 138)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Воспитательная работа"
        '
        'txbVosp
        '
        Me.txbVosp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txbVosp.Location = New System.Drawing.Point(3, 39)
        Me.txbVosp.Multiline = True
        Me.txbVosp.Name = "txbVosp"
        Me.txbVosp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbVosp.Size = New System.Drawing.Size(896, 93)
        Me.txbVosp.TabIndex = 1
        '
        'txbFac
        '
        Me.txbFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txbFac.Location = New System.Drawing.Point(249, 13)
        Me.txbFac.Name = "txbFac"
        Me.txbFac.Size = New System.Drawing.Size(509, 20)
        Me.txbFac.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Воспитательная деятельность на факультете "
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 527)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(211, 17)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Число разработчиков ОПОП ВО"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.gcCALROMEX)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(923, 574)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Объекты и задачи"
        '
        'FormCALROMEX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(947, 661)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FormCALROMEX"
        Me.Text = "Выгрузка шаблона КИУ для ОПОП"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.gcCALROMEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCALROMEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoSpecFKName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoCALROMEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.nRazr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ndMZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndMOZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndMOF As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ndGZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndGOZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndGOF As System.Windows.Forms.NumericUpDown
    Friend WithEvents chZF As System.Windows.Forms.CheckBox
    Friend WithEvents chOZF As System.Windows.Forms.CheckBox
    Friend WithEvents chOF As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txbTaget As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txbObject As System.Windows.Forms.TextBox
    Friend WithEvents gcCALROMEX As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvCALROMEX As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BandedGridColumn33 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn38 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn39 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents memoSpecFKName As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents BandedGridColumn40 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BandedGridColumn41 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemImageEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemImageEdit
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
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents memoCALROMEX As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txbVosp As System.Windows.Forms.TextBox
    Friend WithEvents txbFac As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nRazr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
