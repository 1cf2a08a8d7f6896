Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart16()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItemProfil)})
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Main menu"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItemProfil)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'PopupMenuTabs
        '
        Me.PopupMenuTabs.Manager = Me.BarManagerTabs
        Me.PopupMenuTabs.Name = "PopupMenuTabs"
        '
        'BarManagerTabs
        '
        Me.BarManagerTabs.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar5})
        Me.BarManagerTabs.DockControls.Add(Me.BarDockControl17)
        Me.BarManagerTabs.DockControls.Add(Me.BarDockControl18)
        Me.BarManagerTabs.DockControls.Add(Me.BarDockControl19)
        Me.BarManagerTabs.DockControls.Add(Me.BarDockControl20)
        Me.BarManagerTabs.Form = Me
        Me.BarManagerTabs.MaxItemId = 0
        Me.BarManagerTabs.StatusBar = Me.Bar5
        '
        'Bar5
        '
        Me.Bar5.BarName = "Status bar"
        Me.Bar5.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar5.DockCol = 0
        Me.Bar5.DockRow = 0
        Me.Bar5.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar5.FloatSize = New System.Drawing.Size(46, 27)
        Me.Bar5.OptionsBar.AllowQuickCustomization = False
        Me.Bar5.OptionsBar.DrawDragBorder = False
        Me.Bar5.OptionsBar.UseWholeRow = True
        Me.Bar5.Text = "Status bar"
        '
        'BarDockControl17
        '
        Me.BarDockControl17.CausesValidation = False
        Me.BarDockControl17.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl17.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl17.Manager = Me.BarManagerTabs
        Me.BarDockControl17.Size = New System.Drawing.Size(1008, 0)
        '
        'BarDockControl18
        '
        Me.BarDockControl18.CausesValidation = False
        Me.BarDockControl18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl18.Location = New System.Drawing.Point(0, 706)
        Me.BarDockControl18.Manager = Me.BarManagerTabs
        Me.BarDockControl18.Size = New System.Drawing.Size(1008, 23)
        '
        'BarDockControl19
        '
        Me.BarDockControl19.CausesValidation = False
        Me.BarDockControl19.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl19.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl19.Manager = Me.BarManagerTabs
        Me.BarDockControl19.Size = New System.Drawing.Size(0, 706)
        '
        'BarDockControl20
        '
        Me.BarDockControl20.CausesValidation = False
        Me.BarDockControl20.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl20.Location = New System.Drawing.Point(1008, 0)
        Me.BarDockControl20.Manager = Me.BarManagerTabs
        Me.BarDockControl20.Size = New System.Drawing.Size(0, 706)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'DefaultToolTipController1
        '
        Me.DefaultToolTipController1.DefaultController.AutoPopDelay = 10000
        '
        'GroupBox2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox2.Controls.Add(Me.SpinEdit1)
        Me.GroupBox2.Controls.Add(Me.SpinEdit2)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'SpinEdit1
        '
        Me.SpinEdit1.EditValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.SpinEdit1.Location = New System.Drawing.Point(179, 75)
        Me.SpinEdit1.MenuManager = Me.BarManagerMainMenu
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SpinEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SpinEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.SpinEdit1.Properties.Appearance.Options.UseFont = True
        Me.SpinEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.SpinEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEdit1.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.SpinEdit1.Size = New System.Drawing.Size(51, 22)
        Me.SpinEdit1.TabIndex = 247
        '
        'SpinEdit2
        '
        Me.SpinEdit2.EditValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.SpinEdit2.Location = New System.Drawing.Point(179, 50)
        Me.SpinEdit2.MenuManager = Me.BarManagerMainMenu
        Me.SpinEdit2.Name = "SpinEdit2"
        Me.SpinEdit2.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SpinEdit2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SpinEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.SpinEdit2.Properties.Appearance.Options.UseFont = True
        Me.SpinEdit2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.SpinEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEdit2.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.SpinEdit2.Size = New System.Drawing.Size(51, 22)
        Me.SpinEdit2.TabIndex = 246
        '
        'GroupBox5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox5, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox5.Location = New System.Drawing.Point(0, 126)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(182, 108)
        Me.GroupBox5.TabIndex = 36
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Начала семестров"
        '
        'Label15
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label15, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(30, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 15)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "Курс"
        '
        'ComboBox1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox1.Location = New System.Drawing.Point(14, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox1.TabIndex = 51
        '
        'ComboBox2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox2.Location = New System.Drawing.Point(82, 36)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox2.TabIndex = 50
        '
        'Label17
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label17, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(86, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 15)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Семестр"
        '
        'GroupBox6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox6, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.DateEdit1)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(179, 43)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        '
        'DateEdit1
        '
        Me.DateEdit1.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.DateEdit1.Location = New System.Drawing.Point(2, 11)
        Me.DateEdit1.MenuManager = Me.BarManagerMainMenu
        Me.DateEdit1.Name = "DateEdit1"
        Me.DateEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateEdit1.Properties.Appearance.Options.UseFont = True
        Me.DateEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEdit1.Size = New System.Drawing.Size(175, 20)
        Me.DateEdit1.TabIndex = 47
        '
        'ToolStrip2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip2.TabIndex = 0
        '
        'GroupBox8
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox8, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox8.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox8.Location = New System.Drawing.Point(0, 126)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(182, 108)
        Me.GroupBox8.TabIndex = 36
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Начала семестров"
        '
        'Label20
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label20, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(30, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 15)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "Курс"
        '
        'ComboBox3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox3.Location = New System.Drawing.Point(14, 36)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox3.TabIndex = 51
        '
        'ComboBox4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox4, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox4.Location = New System.Drawing.Point(82, 36)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox4.TabIndex = 50
        '
        'Label29
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label29, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(86, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 15)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "Семестр"
        '
        'GroupBox9
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox9, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.DateEdit2)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(179, 43)
        Me.GroupBox9.TabIndex = 42
        Me.GroupBox9.TabStop = False
        '
        'DateEdit2
        '
        Me.DateEdit2.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.DateEdit2.Location = New System.Drawing.Point(2, 11)
        Me.DateEdit2.MenuManager = Me.BarManagerMainMenu
        Me.DateEdit2.Name = "DateEdit2"
        Me.DateEdit2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateEdit2.Properties.Appearance.Options.UseFont = True
        Me.DateEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEdit2.Size = New System.Drawing.Size(175, 20)
        Me.DateEdit2.TabIndex = 47
        '
        'ToolStrip3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip3.CanOverflow = False
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip3.TabIndex = 0
        '
        'GroupBox10
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox10, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox10.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox10.Location = New System.Drawing.Point(0, 126)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(182, 108)
        Me.GroupBox10.TabIndex = 36
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Начала семестров"
        '
        'Label30
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label30, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(30, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(33, 15)
        Me.Label30.TabIndex = 52
        Me.Label30.Text = "Курс"
        '
        'ComboBox5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox5, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox5.Location = New System.Drawing.Point(14, 36)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox5.TabIndex = 51
        '
        'ComboBox6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox6, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox6.Location = New System.Drawing.Point(82, 36)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox6.TabIndex = 50
        '
        'Label31
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label31, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(86, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 15)
        Me.Label31.TabIndex = 48
        Me.Label31.Text = "Семестр"
        '
        'GroupBox12
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox12, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.DateEdit3)
        Me.GroupBox12.ForeColor = System.Drawing.Color.Black
        Me.GroupBox12.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(179, 43)
        Me.GroupBox12.TabIndex = 42
        Me.GroupBox12.TabStop = False
        '
        'DateEdit3
        '
        Me.DateEdit3.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.DateEdit3.Location = New System.Drawing.Point(2, 11)
        Me.DateEdit3.MenuManager = Me.BarManagerMainMenu
        Me.DateEdit3.Name = "DateEdit3"
        Me.DateEdit3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateEdit3.Properties.Appearance.Options.UseFont = True
        Me.DateEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit3.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEdit3.Size = New System.Drawing.Size(175, 20)
        Me.DateEdit3.TabIndex = 47
        '
        'ToolStrip4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip4, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip4.CanOverflow = False
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip4.TabIndex = 0
        '
        'GroupBox13
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox13, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox13.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox13.Location = New System.Drawing.Point(20, 134)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(182, 108)
        Me.GroupBox13.TabIndex = 36
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Начала семестров"
        '
        'Label32
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label32, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(30, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(33, 15)
        Me.Label32.TabIndex = 52
        Me.Label32.Text = "Курс"
        '
        'ComboBox7
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox7, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox7.Location = New System.Drawing.Point(14, 36)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox7.TabIndex = 51
        '
        'ComboBox8
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ComboBox8, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox8.Location = New System.Drawing.Point(82, 36)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(65, 21)
        Me.ComboBox8.TabIndex = 50
        '
        'Label34
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label34, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(86, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 15)
        Me.Label34.TabIndex = 48
        Me.Label34.Text = "Семестр"
        '
        'GroupBox14
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox14, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox14.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox14.Controls.Add(Me.DateEdit4)
        Me.GroupBox14.ForeColor = System.Drawing.Color.Black
        Me.GroupBox14.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(179, 43)
        Me.GroupBox14.TabIndex = 42
        Me.GroupBox14.TabStop = False
        '
        'DateEdit4
        '
        Me.DateEdit4.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.DateEdit4.Location = New System.Drawing.Point(2, 11)
        Me.DateEdit4.MenuManager = Me.BarManagerMainMenu
        Me.DateEdit4.Name = "DateEdit4"
        Me.DateEdit4.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateEdit4.Properties.Appearance.Options.UseFont = True
        Me.DateEdit4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit4.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEdit4.Size = New System.Drawing.Size(175, 20)
        Me.DateEdit4.TabIndex = 47
        '
        'ToolStrip5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip5, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip5.CanOverflow = False
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip5.TabIndex = 0
        '
        'Panel3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 100)
        Me.Panel3.TabIndex = 0
        '
        'Label37
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label37, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label37.BackColor = System.Drawing.Color.Gainsboro
        Me.Label37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(3, 2)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(493, 22)
        Me.Label37.TabIndex = 221
        Me.Label37.Text = "Академических часов в одной зачетной единице трудоемкости (з.е.)"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip6, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip6.TabIndex = 0
        '
        'ToolStrip7
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip7, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip7.TabIndex = 0
        '
        'ToolStrip8
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip8, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip8.AutoSize = False
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip8.TabIndex = 0
        '
        'ToolStrip9
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip9, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ToolStrip9.AutoSize = False
        Me.ToolStrip9.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Size = New System.Drawing.Size(100, 25)
        Me.ToolStrip9.TabIndex = 0
        '
        'UcListCourses1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcListCourses1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcListCourses1.Location = New System.Drawing.Point(510, 206)
        Me.UcListCourses1.Name = "UcListCourses1"
        Me.UcListCourses1.Size = New System.Drawing.Size(502, 77)
        Me.UcListCourses1.TabIndex = 0
        '
        'Panel1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 0
        '
        'Label39
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label39, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label39.BackColor = System.Drawing.Color.Gainsboro
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(3, 1)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(493, 23)
        Me.Label39.TabIndex = 276
        Me.Label39.Text = "Максимальный объем контактной работы в неделю (акад.час/нед)"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel11
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel11, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(200, 100)
        Me.Panel11.TabIndex = 0
        '
        'Label40
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label40, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label40.BackColor = System.Drawing.Color.Gainsboro
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(3, 1)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(493, 23)
        Me.Label40.TabIndex = 276
        Me.Label40.Text = "Максимальный объем контактной работы в неделю (акад.час/нед)"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel12
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel12, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(200, 100)
        Me.Panel12.TabIndex = 0
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl1.Manager = Me.BarManager2
        Me.BarDockControl1.Size = New System.Drawing.Size(1008, 0)
        '
        'BarManager2
        '
        Me.BarManager2.DockControls.Add(Me.BarDockControl1)
        Me.BarManager2.DockControls.Add(Me.BarDockControl2)
        Me.BarManager2.DockControls.Add(Me.BarDockControl3)
        Me.BarManager2.DockControls.Add(Me.BarDockControl4)
        Me.BarManager2.Form = Me
        Me.BarManager2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mcmbC, Me.BarSubItem1, Me.grView, Me.BarEditItem4, Me.BarSubItem2, Me.chkHinWforCourses, Me.chkUsePlSettings, Me.chkShowZETSes})
        Me.BarManager2.MaxItemId = 13
        Me.BarManager2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox2, Me.mrgView, Me.RepositoryItemTextEdit5})
        '
        'BarDockControl2
        '
        Me.BarDockControl2.CausesValidation = False
        Me.BarDockControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl2.Location = New System.Drawing.Point(0, 729)
        Me.BarDockControl2.Manager = Me.BarManager2
        Me.BarDockControl2.Size = New System.Drawing.Size(1008, 0)
        '
        'BarDockControl3
        '
        Me.BarDockControl3.CausesValidation = False
        Me.BarDockControl3.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl3.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl3.Manager = Me.BarManager2
        Me.BarDockControl3.Size = New System.Drawing.Size(0, 729)
        '
        'BarDockControl4
        '
        Me.BarDockControl4.CausesValidation = False
        Me.BarDockControl4.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl4.Location = New System.Drawing.Point(1008, 0)
        Me.BarDockControl4.Manager = Me.BarManager2
        Me.BarDockControl4.Size = New System.Drawing.Size(0, 729)
        '
        'mcmbC
        '
        Me.mcmbC.Caption = "КУРС"
        Me.mcmbC.Edit = Me.RepositoryItemComboBox2
        Me.mcmbC.EditValue = 1
        Me.mcmbC.EditWidth = 24
        Me.mcmbC.Id = 0
        Me.mcmbC.Name = "mcmbC"
        Me.mcmbC.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        Me.RepositoryItemComboBox2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "ВИД"
        Me.BarSubItem1.Id = 1
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkHinWforCourses), New DevExpress.XtraBars.LinkPersistInfo(Me.chkUsePlSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.chkShowZETSes)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'chkHinWforCourses
        '
        Me.chkHinWforCourses.Caption = "Отображать аудиторные как часы в неделю"
        Me.chkHinWforCourses.Id = 10
        Me.chkHinWforCourses.Name = "chkHinWforCourses"
        '
        'chkUsePlSettings
        '
        Me.chkUsePlSettings.Caption = "Учитывать настройки вида плана"
        Me.chkUsePlSettings.Id = 11
        Me.chkUsePlSettings.Name = "chkUsePlSettings"
        '
        'chkShowZETSes
        '
        Me.chkShowZETSes.Caption = "Отображать з.е. по сессиям"
        Me.chkShowZETSes.Id = 12
        Me.chkShowZETSes.Name = "chkShowZETSes"
        '
        'grView
        '
        Me.grView.Caption = "Режим отображения информации"
        Me.grView.Edit = Me.mrgView
        Me.grView.EditValue = True
        Me.grView.EditWidth = 168
        Me.grView.Id = 3
        Me.grView.Name = "grView"
        '
        'mrgView
        '
        Me.mrgView.EditValueChangedDelay = 1
        Me.mrgView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Подробно"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Кратко")})
        Me.mrgView.Name = "mrgView"
        '
        'BarEditItem4
        '
        Me.BarEditItem4.Caption = "ФИО студента"
        Me.BarEditItem4.Edit = Me.RepositoryItemTextEdit5
        Me.BarEditItem4.EditValue = ""
        Me.BarEditItem4.EditWidth = 350
        Me.BarEditItem4.Id = 4
        Me.BarEditItem4.Name = "BarEditItem4"
        Me.BarEditItem4.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemTextEdit5
        '
        Me.RepositoryItemTextEdit5.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.RepositoryItemTextEdit5.Appearance.Options.UseBackColor = True
        Me.RepositoryItemTextEdit5.AutoHeight = False
        Me.RepositoryItemTextEdit5.Name = "RepositoryItemTextEdit5"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "BarSubItem1"
        Me.BarSubItem2.Id = 9
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Показать итоговые значения аудиторной нагрузки в Своде"
        Me.BarCheckItem1.Id = 84
        Me.BarCheckItem1.ImageOptions.Image = CType(resources.GetObject("BarCheckItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'TreeListColumn3
        '
        Me.TreeListColumn3.Caption = "ID"
        Me.TreeListColumn3.FieldName = "ID"
        Me.TreeListColumn3.Name = "TreeListColumn3"
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.Caption = "Key"
        Me.TreeListColumn1.FieldName = "Key"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 3"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.subView, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mtxtFIO, True)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Custom 3"
        '
        'SpinEdit3
        '
        Me.SpinEdit3.EditValue = New Decimal(New Integer() {9, 0, 0, 0})
        Me.SpinEdit3.Location = New System.Drawing.Point(179, 25)
        Me.SpinEdit3.MenuManager = Me.BarManagerMainMenu
        Me.SpinEdit3.Name = "SpinEdit3"
        Me.SpinEdit3.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SpinEdit3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SpinEdit3.Properties.Appearance.Options.UseBackColor = True
        Me.SpinEdit3.Properties.Appearance.Options.UseFont = True
        Me.SpinEdit3.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.SpinEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEdit3.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.SpinEdit3.Size = New System.Drawing.Size(51, 22)
        Me.SpinEdit3.TabIndex = 245
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Создать шаблон по форме сведений о реализации ОП (приказ №667)"
        Me.BarButtonItem2.Id = 82
        Me.BarButtonItem2.ImageOptions.Image = CType(resources.GetObject("BarButtonItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton2.Text = "Сдвинуть начало семестра влево на три позиции"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton3.Text = "Сдвинуть начало семестра влево на одну позицию"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AutoSize = False
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 32)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoSize = False
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton4.Text = "Сдвинуть начало семестра вправо на одну позицию"
        Me.ToolStripButton4.ToolTipText = "Сдвинуть начало семестра вправо на одну позицию"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.AutoSize = False
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton5.Text = "Сдвинуть начало семестра вправо на три позиции"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.AutoSize = False
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton6.Text = "Сдвинуть начало семестра влево на три позиции"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.AutoSize = False
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton7.Text = "Сдвинуть начало семестра влево на одну позицию"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AutoSize = False
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 32)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.AutoSize = False
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton8.Text = "Сдвинуть начало семестра вправо на одну позицию"
        Me.ToolStripButton8.ToolTipText = "Сдвинуть начало семестра вправо на одну позицию"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.AutoSize = False
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton9.Text = "Сдвинуть начало семестра вправо на три позиции"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.AutoSize = False
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton10.Text = "Сдвинуть начало семестра влево на три позиции"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.AutoSize = False
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton11.Text = "Сдвинуть начало семестра влево на одну позицию"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.AutoSize = False
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 32)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.AutoSize = False
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton12.Text = "Сдвинуть начало семестра вправо на одну позицию"
        Me.ToolStripButton12.ToolTipText = "Сдвинуть начало семестра вправо на одну позицию"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.AutoSize = False
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton13.Text = "Сдвинуть начало семестра вправо на три позиции"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton14.Text = "Сдвинуть начало семестра влево на три позиции"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.AutoSize = False
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton15.Text = "Сдвинуть начало семестра влево на одну позицию"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.AutoSize = False
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 32)
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.AutoSize = False
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton16.Text = "Сдвинуть начало семестра вправо на одну позицию"
        Me.ToolStripButton16.ToolTipText = "Сдвинуть начало семестра вправо на одну позицию"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.AutoSize = False
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButton17.Text = "Сдвинуть начало семестра вправо на три позиции"
        '
        'TextEdit1
        '
        Me.TextEdit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit1.EnterMoveNextControl = True
        Me.TextEdit1.Location = New System.Drawing.Point(498, 1)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Properties.Appearance.Options.UseFont = True
    End Sub

End Class
