<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateRelatedIUP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateRelatedIUP))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Check_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.tlpParamCheckIUP = New System.Windows.Forms.TableLayoutPanel()
        Me.chkUpdateCmptLink = New System.Windows.Forms.CheckBox()
        Me.chkUpdateAltBlocks = New System.Windows.Forms.CheckBox()
        Me.chkUpdateTitle = New System.Windows.Forms.CheckBox()
        Me.chkUpdateKaf = New System.Windows.Forms.CheckBox()
        Me.chkUpdateHoursAndWeek = New System.Windows.Forms.CheckBox()
        Me.chkUpdatePS = New System.Windows.Forms.CheckBox()
        Me.chkUpdateCmpt = New System.Windows.Forms.CheckBox()
        Me.chkMoveObj = New System.Windows.Forms.CheckBox()
        Me.chkChangeObj = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numImestr = New System.Windows.Forms.NumericUpDown()
        Me.chkFirstImestr = New System.Windows.Forms.CheckBox()
        Me.lblTextProv = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tabControlUIP = New System.Windows.Forms.TabControl()
        Me.tpParamCheck = New System.Windows.Forms.TabPage()
        Me.ucSelectFilesIUP = New UPVODLL.ucSelectFiles()
        Me.tpResultCheck = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.tsResultCheck = New System.Windows.Forms.ToolStrip()
        Me.tsbSelectAllRes = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnselectAllRes = New System.Windows.Forms.ToolStripButton()
        Me.tsddbSaveAs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiSaveAsExcelFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAsPDFFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAsWordFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPrintResultCheck = New System.Windows.Forms.ToolStripButton()
        Me.gcCheckIUPRez = New DevExpress.XtraGrid.GridControl()
        Me.gvCheckIUPRez = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.gBandSelect = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn21 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn22 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn20 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gBandRemark = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridColumn4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.gBandParentValue = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridColumn2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.repLookUpEditExtOff = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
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
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlpParamCheckIUP.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numImestr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.tabControlUIP.SuspendLayout()
        Me.tpParamCheck.SuspendLayout()
        Me.tpResultCheck.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tsResultCheck.SuspendLayout()
        CType(Me.gcCheckIUPRez, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCheckIUPRez, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLookUpEditExtOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Check_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(542, 541)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(378, 43)
        Me.TableLayoutPanel1.TabIndex = 39
        '
        'Check_Button
        '
        Me.Check_Button.Location = New System.Drawing.Point(3, 3)
        Me.Check_Button.Name = "Check_Button"
        Me.Check_Button.Size = New System.Drawing.Size(130, 35)
        Me.Check_Button.TabIndex = 9
        Me.Check_Button.TabStop = False
        Me.Check_Button.Text = "Проверка отличий"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(275, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(139, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(130, 35)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.TabStop = False
        Me.OK_Button.Text = "Устранить выбранные несоответствия"
        '
        'tlpParamCheckIUP
        '
        Me.tlpParamCheckIUP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpParamCheckIUP.ColumnCount = 1
        Me.tlpParamCheckIUP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateCmptLink, 0, 8)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateAltBlocks, 0, 11)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateTitle, 0, 10)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateKaf, 0, 9)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateHoursAndWeek, 0, 7)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdatePS, 0, 6)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkUpdateCmpt, 0, 5)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkMoveObj, 0, 4)
        Me.tlpParamCheckIUP.Controls.Add(Me.chkChangeObj, 0, 3)
        Me.tlpParamCheckIUP.Controls.Add(Me.Panel1, 0, 2)
        Me.tlpParamCheckIUP.Controls.Add(Me.lblTextProv, 0, 1)
        Me.tlpParamCheckIUP.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.tlpParamCheckIUP.Location = New System.Drawing.Point(10, 146)
        Me.tlpParamCheckIUP.Name = "tlpParamCheckIUP"
        Me.tlpParamCheckIUP.RowCount = 13
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParamCheckIUP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.tlpParamCheckIUP.Size = New System.Drawing.Size(772, 357)
        Me.tlpParamCheckIUP.TabIndex = 40
        '
        'chkUpdateCmptLink
        '
        Me.chkUpdateCmptLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateCmptLink.Location = New System.Drawing.Point(3, 222)
        Me.chkUpdateCmptLink.Name = "chkUpdateCmptLink"
        Me.chkUpdateCmptLink.Size = New System.Drawing.Size(689, 21)
        Me.chkUpdateCmptLink.TabIndex = 58
        Me.chkUpdateCmptLink.Text = "Закрепление компетенций за дисциплинами/практиками"
        Me.chkUpdateCmptLink.UseVisualStyleBackColor = True
        '
        'chkUpdateAltBlocks
        '
        Me.chkUpdateAltBlocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateAltBlocks.Location = New System.Drawing.Point(3, 303)
        Me.chkUpdateAltBlocks.Name = "chkUpdateAltBlocks"
        Me.chkUpdateAltBlocks.Size = New System.Drawing.Size(689, 21)
        Me.chkUpdateAltBlocks.TabIndex = 55
        Me.chkUpdateAltBlocks.Text = "Синхронизация читаемых дисциплин по выбору"
        Me.chkUpdateAltBlocks.UseVisualStyleBackColor = True
        '
        'chkUpdateTitle
        '
        Me.chkUpdateTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateTitle.Location = New System.Drawing.Point(3, 276)
        Me.chkUpdateTitle.Name = "chkUpdateTitle"
        Me.chkUpdateTitle.Size = New System.Drawing.Size(689, 21)
        Me.chkUpdateTitle.TabIndex = 54
        Me.chkUpdateTitle.Text = "Актуализация сведений титульного листа"
        Me.chkUpdateTitle.UseVisualStyleBackColor = True
        '
        'chkUpdateKaf
        '
        Me.chkUpdateKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateKaf.Location = New System.Drawing.Point(3, 249)
        Me.chkUpdateKaf.Name = "chkUpdateKaf"
        Me.chkUpdateKaf.Size = New System.Drawing.Size(689, 21)
        Me.chkUpdateKaf.TabIndex = 53
        Me.chkUpdateKaf.Text = "Закрепление дисциплин/практик/ГИА за кафедрами"
        Me.chkUpdateKaf.UseVisualStyleBackColor = True
        '
        'chkUpdateHoursAndWeek
        '
        Me.chkUpdateHoursAndWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateHoursAndWeek.Location = New System.Drawing.Point(3, 195)
        Me.chkUpdateHoursAndWeek.Name = "chkUpdateHoursAndWeek"
        Me.chkUpdateHoursAndWeek.Size = New System.Drawing.Size(753, 21)
        Me.chkUpdateHoursAndWeek.TabIndex = 52
        Me.chkUpdateHoursAndWeek.Text = "Актуализация объема з.е./часов по дисциплинам и практикам, недель по практикам, ф" & _
    "орм контроля"
        Me.chkUpdateHoursAndWeek.UseVisualStyleBackColor = True
        '
        'chkUpdatePS
        '
        Me.chkUpdatePS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdatePS.Location = New System.Drawing.Point(3, 168)
        Me.chkUpdatePS.Name = "chkUpdatePS"
        Me.chkUpdatePS.Size = New System.Drawing.Size(689, 21)
        Me.chkUpdatePS.TabIndex = 51
        Me.chkUpdatePS.Text = "Изменение (добавление, удаление) проф. стандартов"
        Me.chkUpdatePS.UseVisualStyleBackColor = True
        '
        'chkUpdateCmpt
        '
        Me.chkUpdateCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdateCmpt.Location = New System.Drawing.Point(3, 141)
        Me.chkUpdateCmpt.Name = "chkUpdateCmpt"
        Me.chkUpdateCmpt.Size = New System.Drawing.Size(714, 21)
        Me.chkUpdateCmpt.TabIndex = 50
        Me.chkUpdateCmpt.Text = "Уточнение формулировок компетенций, их индикаторов"
        Me.chkUpdateCmpt.UseVisualStyleBackColor = True
        '
        'chkMoveObj
        '
        Me.chkMoveObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMoveObj.Location = New System.Drawing.Point(3, 114)
        Me.chkMoveObj.Name = "chkMoveObj"
        Me.chkMoveObj.Size = New System.Drawing.Size(689, 21)
        Me.chkMoveObj.TabIndex = 49
        Me.chkMoveObj.Text = "Перемещение дисциплин/модулей/практик из одной части в другую"
        Me.chkMoveObj.UseVisualStyleBackColor = True
        '
        'chkChangeObj
        '
        Me.chkChangeObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkChangeObj.Location = New System.Drawing.Point(3, 87)
        Me.chkChangeObj.Name = "chkChangeObj"
        Me.chkChangeObj.Size = New System.Drawing.Size(689, 21)
        Me.chkChangeObj.TabIndex = 48
        Me.chkChangeObj.Text = "Добавление/удаление/переименование дисциплин/модулей/практик"
        Me.chkChangeObj.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.numImestr)
        Me.Panel1.Controls.Add(Me.chkFirstImestr)
        Me.Panel1.Location = New System.Drawing.Point(3, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(714, 25)
        Me.Panel1.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(200, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "семестра"
        '
        'numImestr
        '
        Me.numImestr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numImestr.Location = New System.Drawing.Point(152, 2)
        Me.numImestr.Name = "numImestr"
        Me.numImestr.Size = New System.Drawing.Size(42, 22)
        Me.numImestr.TabIndex = 56
        '
        'chkFirstImestr
        '
        Me.chkFirstImestr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFirstImestr.Location = New System.Drawing.Point(0, 3)
        Me.chkFirstImestr.Name = "chkFirstImestr"
        Me.chkFirstImestr.Size = New System.Drawing.Size(159, 21)
        Me.chkFirstImestr.TabIndex = 55
        Me.chkFirstImestr.Text = "Сопоставить ИУП с "
        Me.chkFirstImestr.UseVisualStyleBackColor = True
        '
        'lblTextProv
        '
        Me.lblTextProv.AutoSize = True
        Me.lblTextProv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTextProv.Location = New System.Drawing.Point(5, 30)
        Me.lblTextProv.Margin = New System.Windows.Forms.Padding(5, 5, 3, 0)
        Me.lblTextProv.Name = "lblTextProv"
        Me.lblTextProv.Size = New System.Drawing.Size(278, 16)
        Me.lblTextProv.TabIndex = 41
        Me.lblTextProv.Text = "Параметры проверки актуальности ИУП:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsbUnselectAll})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(772, 25)
        Me.ToolStrip1.TabIndex = 57
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(100, 22)
        Me.tsbSelectAll.Text = "Отметить все"
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(80, 22)
        Me.tsbUnselectAll.Text = "Снять все"
        '
        'tabControlUIP
        '
        Me.tabControlUIP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControlUIP.Controls.Add(Me.tpParamCheck)
        Me.tabControlUIP.Controls.Add(Me.tpResultCheck)
        Me.tabControlUIP.Location = New System.Drawing.Point(0, 0)
        Me.tabControlUIP.Name = "tabControlUIP"
        Me.tabControlUIP.SelectedIndex = 0
        Me.tabControlUIP.Size = New System.Drawing.Size(924, 535)
        Me.tabControlUIP.TabIndex = 42
        '
        'tpParamCheck
        '
        Me.tpParamCheck.Controls.Add(Me.ucSelectFilesIUP)
        Me.tpParamCheck.Controls.Add(Me.tlpParamCheckIUP)
        Me.tpParamCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpParamCheck.Location = New System.Drawing.Point(4, 22)
        Me.tpParamCheck.Name = "tpParamCheck"
        Me.tpParamCheck.Padding = New System.Windows.Forms.Padding(3)
        Me.tpParamCheck.Size = New System.Drawing.Size(916, 509)
        Me.tpParamCheck.TabIndex = 0
        Me.tpParamCheck.Text = "Параметры проверки"
        Me.tpParamCheck.UseVisualStyleBackColor = True
        '
        'ucSelectFilesIUP
        '
        Me.ucSelectFilesIUP.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucSelectFilesIUP.Location = New System.Drawing.Point(3, 3)
        Me.ucSelectFilesIUP.Name = "ucSelectFilesIUP"
        Me.ucSelectFilesIUP.Size = New System.Drawing.Size(910, 141)
        Me.ucSelectFilesIUP.TabIndex = 42
        '
        'tpResultCheck
        '
        Me.tpResultCheck.Controls.Add(Me.TableLayoutPanel2)
        Me.tpResultCheck.Location = New System.Drawing.Point(4, 22)
        Me.tpResultCheck.Name = "tpResultCheck"
        Me.tpResultCheck.Padding = New System.Windows.Forms.Padding(3)
        Me.tpResultCheck.Size = New System.Drawing.Size(916, 509)
        Me.tpResultCheck.TabIndex = 1
        Me.tpResultCheck.Text = "Результаты проверки"
        Me.tpResultCheck.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblResult, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tsResultCheck, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.gcCheckIUPRez, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(910, 503)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblResult.Location = New System.Drawing.Point(3, 33)
        Me.lblResult.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(707, 18)
        Me.lblResult.TabIndex = 42
        Me.lblResult.Text = "В результате проверки актуальности ИУП по указанным параметрам несоответствий не " & _
    "выявлено."
        '
        'tsResultCheck
        '
        Me.tsResultCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAllRes, Me.tsbUnselectAllRes, Me.tsddbSaveAs, Me.tsbPrintResultCheck})
        Me.tsResultCheck.Location = New System.Drawing.Point(0, 3)
        Me.tsResultCheck.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tsResultCheck.Name = "tsResultCheck"
        Me.tsResultCheck.Size = New System.Drawing.Size(910, 25)
        Me.tsResultCheck.TabIndex = 43
        Me.tsResultCheck.Text = "ToolStrip2"
        '
        'tsbSelectAllRes
        '
        Me.tsbSelectAllRes.Image = CType(resources.GetObject("tsbSelectAllRes.Image"), System.Drawing.Image)
        Me.tsbSelectAllRes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAllRes.Name = "tsbSelectAllRes"
        Me.tsbSelectAllRes.Size = New System.Drawing.Size(162, 22)
        Me.tsbSelectAllRes.Text = "Исправить все различия"
        '
        'tsbUnselectAllRes
        '
        Me.tsbUnselectAllRes.Image = CType(resources.GetObject("tsbUnselectAllRes.Image"), System.Drawing.Image)
        Me.tsbUnselectAllRes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAllRes.Name = "tsbUnselectAllRes"
        Me.tsbUnselectAllRes.Size = New System.Drawing.Size(80, 22)
        Me.tsbUnselectAllRes.Text = "Снять все"
        '
        'tsddbSaveAs
        '
        Me.tsddbSaveAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveAsExcelFile, Me.tsmiSaveAsPDFFile, Me.tsmiSaveAsWordFile})
        Me.tsddbSaveAs.Image = CType(resources.GetObject("tsddbSaveAs.Image"), System.Drawing.Image)
        Me.tsddbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbSaveAs.Name = "tsddbSaveAs"
        Me.tsddbSaveAs.Size = New System.Drawing.Size(190, 22)
        Me.tsddbSaveAs.Text = "Сохранить результаты как..."
        '
        'tsmiSaveAsExcelFile
        '
        Me.tsmiSaveAsExcelFile.Image = My.Resources.Resources.doc_excel_table
        Me.tsmiSaveAsExcelFile.Name = "tsmiSaveAsExcelFile"
        Me.tsmiSaveAsExcelFile.Size = New System.Drawing.Size(200, 22)
        Me.tsmiSaveAsExcelFile.Text = "Документ Excel (.xls)"
        '
        'tsmiSaveAsPDFFile
        '
        Me.tsmiSaveAsPDFFile.Image = My.Resources.Resources.pdf
        Me.tsmiSaveAsPDFFile.Name = "tsmiSaveAsPDFFile"
        Me.tsmiSaveAsPDFFile.Size = New System.Drawing.Size(200, 22)
        Me.tsmiSaveAsPDFFile.Text = "Документ PDF (.pdf)"
        '
        'tsmiSaveAsWordFile
        '
        Me.tsmiSaveAsWordFile.Name = "tsmiSaveAsWordFile"
        Me.tsmiSaveAsWordFile.Size = New System.Drawing.Size(200, 22)
        Me.tsmiSaveAsWordFile.Text = "Документ Word (.docx)"
        '
        'tsbPrintResultCheck
        '
        Me.tsbPrintResultCheck.Image = CType(resources.GetObject("tsbPrintResultCheck.Image"), System.Drawing.Image)
        Me.tsbPrintResultCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintResultCheck.Name = "tsbPrintResultCheck"
        Me.tsbPrintResultCheck.Size = New System.Drawing.Size(66, 22)
        Me.tsbPrintResultCheck.Text = "Печать"
        '
        'gcCheckIUPRez
        '
        Me.gcCheckIUPRez.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcCheckIUPRez.Location = New System.Drawing.Point(3, 59)
        Me.gcCheckIUPRez.MainView = Me.gvCheckIUPRez
        Me.gcCheckIUPRez.Name = "gcCheckIUPRez"
        Me.gcCheckIUPRez.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemCheckEdit1, Me.repLookUpEditExtOff, Me.RepositoryItemCheckEdit2})
        Me.gcCheckIUPRez.Size = New System.Drawing.Size(904, 446)
        Me.gcCheckIUPRez.TabIndex = 39
        Me.gcCheckIUPRez.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCheckIUPRez, Me.GridView2, Me.GridView3, Me.GridView4, Me.GridView1})
        '
        'gvCheckIUPRez
        '
        Me.gvCheckIUPRez.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvCheckIUPRez.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvCheckIUPRez.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvCheckIUPRez.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvCheckIUPRez.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvCheckIUPRez.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCheckIUPRez.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvCheckIUPRez.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvCheckIUPRez.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvCheckIUPRez.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvCheckIUPRez.Appearance.GroupRow.Options.UseFont = True
        Me.gvCheckIUPRez.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvCheckIUPRez.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvCheckIUPRez.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvCheckIUPRez.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCheckIUPRez.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvCheckIUPRez.Appearance.Row.Options.UseFont = True
        Me.gvCheckIUPRez.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvCheckIUPRez.Appearance.VertLine.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.BandPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvCheckIUPRez.AppearancePrint.BandPanel.Options.UseFont = True
        Me.gvCheckIUPRez.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.gvCheckIUPRez.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gvCheckIUPRez.AppearancePrint.EvenRow.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.EvenRow.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvCheckIUPRez.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.GroupRow.Options.UseFont = True
        Me.gvCheckIUPRez.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvCheckIUPRez.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.OddRow.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.OddRow.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvCheckIUPRez.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvCheckIUPRez.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvCheckIUPRez.AppearancePrint.Row.Options.UseFont = True
        Me.gvCheckIUPRez.BandPanelRowHeight = 25
        Me.gvCheckIUPRez.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gBandSelect, Me.gBandRemark, Me.gBandParentValue})
        Me.gvCheckIUPRez.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.GridColumn1, Me.GridColumn5, Me.GridColumn21, Me.GridColumn22, Me.GridColumn3, Me.GridColumn20, Me.GridColumn4, Me.GridColumn2})
        Me.gvCheckIUPRez.DetailHeight = 50
        Me.gvCheckIUPRez.GridControl = Me.gcCheckIUPRez
        Me.gvCheckIUPRez.GroupCount = 1
        Me.gvCheckIUPRez.Name = "gvCheckIUPRez"
        Me.gvCheckIUPRez.OptionsDetail.ShowDetailTabs = False
        Me.gvCheckIUPRez.OptionsNavigation.AutoFocusNewRow = True
        Me.gvCheckIUPRez.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvCheckIUPRez.OptionsPrint.EnableAppearanceEvenRow = True
        Me.gvCheckIUPRez.OptionsPrint.EnableAppearanceOddRow = True
        Me.gvCheckIUPRez.OptionsPrint.PrintDetails = True
        Me.gvCheckIUPRez.OptionsPrint.PrintFooter = False
        Me.gvCheckIUPRez.OptionsPrint.PrintGroupFooter = False
        Me.gvCheckIUPRez.OptionsPrint.PrintHeader = False
        Me.gvCheckIUPRez.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvCheckIUPRez.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvCheckIUPRez.OptionsSelection.MultiSelect = True
        Me.gvCheckIUPRez.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvCheckIUPRez.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvCheckIUPRez.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvCheckIUPRez.OptionsView.ColumnAutoWidth = False
        Me.gvCheckIUPRez.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvCheckIUPRez.OptionsView.RowAutoHeight = True
        Me.gvCheckIUPRez.OptionsView.ShowColumnHeaders = False
        Me.gvCheckIUPRez.OptionsView.ShowDetailButtons = False
        Me.gvCheckIUPRez.OptionsView.ShowGroupPanel = False
        Me.gvCheckIUPRez.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn3, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn22, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gBandSelect
        '
        Me.gBandSelect.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gBandSelect.AppearanceHeader.Options.UseFont = True
        Me.gBandSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.gBandSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gBandSelect.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gBandSelect.Caption = "-"
        Me.gBandSelect.Columns.Add(Me.GridColumn1)
        Me.gBandSelect.Columns.Add(Me.GridColumn5)
        Me.gBandSelect.Columns.Add(Me.GridColumn21)
        Me.gBandSelect.Columns.Add(Me.GridColumn22)
        Me.gBandSelect.Columns.Add(Me.GridColumn3)
        Me.gBandSelect.Columns.Add(Me.GridColumn20)
        Me.gBandSelect.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gBandSelect.Name = "gBandSelect"
        Me.gBandSelect.OptionsBand.FixedWidth = True
        Me.gBandSelect.VisibleIndex = 0
        Me.gBandSelect.Width = 45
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
        Me.GridColumn1.Width = 33
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Код ИУП"
        Me.GridColumn5.FieldName = "IdPlan"
        Me.GridColumn5.Name = "GridColumn5"
        '
        'GridColumn21
        '
        Me.GridColumn21.Caption = "ИУП"
        Me.GridColumn21.FieldName = "PlanName"
        Me.GridColumn21.Name = "GridColumn21"
        '
        'GridColumn22
        '
        Me.GridColumn22.Caption = "IdCheck"
        Me.GridColumn22.FieldName = "IdCheck"
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = " "
        Me.GridColumn3.FieldName = "NameCheck"
        Me.GridColumn3.Name = "GridColumn3"
        '
        'GridColumn20
        '
        Me.GridColumn20.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.GridColumn20.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn20.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn20.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn20.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn20.AppearanceHeader.Options.UseFont = True
        Me.GridColumn20.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn20.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn20.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn20.Caption = "-"
        Me.GridColumn20.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.GridColumn20.FieldName = "IsSelect"
        Me.GridColumn20.Name = "GridColumn20"
        Me.GridColumn20.OptionsColumn.AllowEdit = False
        Me.GridColumn20.Visible = True
        Me.GridColumn20.Width = 45
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.DisplayValueChecked = "+"
        Me.RepositoryItemCheckEdit1.DisplayValueUnchecked = "-"
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Gray
        Me.RepositoryItemCheckEdit1.ValueGrayed = CType("False", Object)
        '
        'gBandRemark
        '
        Me.gBandRemark.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gBandRemark.AppearanceHeader.Options.UseFont = True
        Me.gBandRemark.Caption = "Замечание"
        Me.gBandRemark.Columns.Add(Me.GridColumn4)
        Me.gBandRemark.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gBandRemark.Name = "gBandRemark"
        Me.gBandRemark.OptionsBand.FixedWidth = True
        Me.gBandRemark.VisibleIndex = 1
        Me.gBandRemark.Width = 300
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
        Me.GridColumn4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.Caption = "Замечание"
        Me.GridColumn4.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn4.FieldName = "Remark"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.OptionsColumn.AllowMove = False
        Me.GridColumn4.OptionsColumn.FixedWidth = True
        Me.GridColumn4.Visible = True
        Me.GridColumn4.Width = 300
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'gBandParentValue
        '
        Me.gBandParentValue.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gBandParentValue.AppearanceHeader.Options.UseFont = True
        Me.gBandParentValue.AppearanceHeader.Options.UseTextOptions = True
        Me.gBandParentValue.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gBandParentValue.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gBandParentValue.Caption = "Значение в ""родительском"" УП"
        Me.gBandParentValue.Columns.Add(Me.GridColumn2)
        Me.gBandParentValue.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gBandParentValue.Name = "gBandParentValue"
        Me.gBandParentValue.OptionsBand.FixedWidth = True
        Me.gBandParentValue.RowCount = 2
        Me.gBandParentValue.VisibleIndex = 2
        Me.gBandParentValue.Width = 250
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
        Me.GridColumn2.Caption = "Значение в ""родительском"" УП"
        Me.GridColumn2.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn2.FieldName = "ValueOfParent"
        Me.GridColumn2.MinWidth = 23
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.AllowMove = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.Width = 250
        '
        'repLookUpEditExtOff
        '
        Me.repLookUpEditExtOff.AutoHeight = False
        Me.repLookUpEditExtOff.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditExtOff.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Id", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Company", "Организация")})
        Me.repLookUpEditExtOff.Name = "repLookUpEditExtOff"
        Me.repLookUpEditExtOff.NullText = ""
        Me.repLookUpEditExtOff.ShowFooter = False
        Me.repLookUpEditExtOff.ShowHeader = False
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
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
        Me.GridView2.GridControl = Me.gcCheckIUPRez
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
        Me.GridView3.GridControl = Me.gcCheckIUPRez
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
        Me.GridView4.GridControl = Me.gcCheckIUPRez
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
        Me.GridView1.GridControl = Me.gcCheckIUPRez
        Me.GridView1.Name = "GridView1"
        '
        'frmUpdateRelatedIUP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 587)
        Me.Controls.Add(Me.tabControlUIP)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmUpdateRelatedIUP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Обновление связанных ИУП"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlpParamCheckIUP.ResumeLayout(False)
        Me.tlpParamCheckIUP.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.numImestr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tabControlUIP.ResumeLayout(False)
        Me.tpParamCheck.ResumeLayout(False)
        Me.tpResultCheck.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tsResultCheck.ResumeLayout(False)
        Me.tsResultCheck.PerformLayout()
        CType(Me.gcCheckIUPRez, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCheckIUPRez, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLookUpEditExtOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents tlpParamCheckIUP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTextProv As System.Windows.Forms.Label
    Friend WithEvents chkChangeObj As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateAltBlocks As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateTitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateKaf As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateHoursAndWeek As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdatePS As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateCmpt As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoveObj As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numImestr As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFirstImestr As System.Windows.Forms.CheckBox
    Friend WithEvents tabControlUIP As System.Windows.Forms.TabControl
    Friend WithEvents tpParamCheck As System.Windows.Forms.TabPage
    Friend WithEvents tpResultCheck As System.Windows.Forms.TabPage
    Friend WithEvents gcCheckIUPRez As DevExpress.XtraGrid.GridControl
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents repLookUpEditExtOff As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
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
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ucSelectFilesIUP As UPVODLL.ucSelectFiles
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tsResultCheck As System.Windows.Forms.ToolStrip
    Friend WithEvents tsddbSaveAs As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiSaveAsExcelFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveAsPDFFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPrintResultCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSelectAllRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnselectAllRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chkUpdateCmptLink As System.Windows.Forms.CheckBox
    Friend WithEvents gvCheckIUPRez As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn21 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn22 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn20 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents tsmiSaveAsWordFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gBandSelect As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gBandRemark As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gBandParentValue As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
