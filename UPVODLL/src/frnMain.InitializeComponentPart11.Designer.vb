Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Me.tsGYPSym.Location = New System.Drawing.Point(0, 31)
        Me.tsGYPSym.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tsGYPSym.Name = "tsGYPSym"
        Me.tsGYPSym.Size = New System.Drawing.Size(182, 95)
        Me.tsGYPSym.TabIndex = 45
        Me.tsGYPSym.Text = "График: меню символов"
        '
        'tsbGYPSymT
        '
        Me.tsbGYPSymT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymT.Image = CType(resources.GetObject("tsbGYPSymT.Image"), System.Drawing.Image)
        Me.tsbGYPSymT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymT.Name = "tsbGYPSymT"
        Me.tsbGYPSymT.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymT.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymT.ToolTipText = "Symbol name"
        Me.tsbGYPSymT.Visible = False
        '
        'tsbGYPSymPole
        '
        Me.tsbGYPSymPole.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPole.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPole.Image = CType(resources.GetObject("tsbGYPSymPole.Image"), System.Drawing.Image)
        Me.tsbGYPSymPole.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPole.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPole.Name = "tsbGYPSymPole"
        Me.tsbGYPSymPole.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymPole.Text = "З"
        Me.tsbGYPSymPole.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPole.ToolTipText = "Symbol name"
        Me.tsbGYPSymPole.Visible = False
        '
        'tsbGYPSymEx
        '
        Me.tsbGYPSymEx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymEx.Image = CType(resources.GetObject("tsbGYPSymEx.Image"), System.Drawing.Image)
        Me.tsbGYPSymEx.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymEx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymEx.Name = "tsbGYPSymEx"
        Me.tsbGYPSymEx.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymEx.Text = "Э"
        Me.tsbGYPSymEx.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymEx.ToolTipText = "Symbol name"
        Me.tsbGYPSymEx.Visible = False
        '
        'tsbGYPSymYPr
        '
        Me.tsbGYPSymYPr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymYPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymYPr.Image = CType(resources.GetObject("tsbGYPSymYPr.Image"), System.Drawing.Image)
        Me.tsbGYPSymYPr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymYPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymYPr.Name = "tsbGYPSymYPr"
        Me.tsbGYPSymYPr.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymYPr.Text = "У"
        Me.tsbGYPSymYPr.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymYPr.ToolTipText = "Symbol name"
        Me.tsbGYPSymYPr.Visible = False
        '
        'tsbGYPSymNPr
        '
        Me.tsbGYPSymNPr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymNPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymNPr.Image = CType(resources.GetObject("tsbGYPSymNPr.Image"), System.Drawing.Image)
        Me.tsbGYPSymNPr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymNPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymNPr.Name = "tsbGYPSymNPr"
        Me.tsbGYPSymNPr.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymNPr.Text = "Н"
        Me.tsbGYPSymNPr.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymNPr.ToolTipText = "Symbol name"
        Me.tsbGYPSymNPr.Visible = False
        '
        'tsbGYPSymPr
        '
        Me.tsbGYPSymPr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPr.Image = CType(resources.GetObject("tsbGYPSymPr.Image"), System.Drawing.Image)
        Me.tsbGYPSymPr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPr.Name = "tsbGYPSymPr"
        Me.tsbGYPSymPr.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymPr.Text = "П"
        Me.tsbGYPSymPr.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPr.ToolTipText = "Symbol name"
        Me.tsbGYPSymPr.Visible = False
        '
        'tsbGYPSymPrD
        '
        Me.tsbGYPSymPrD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPrD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPrD.Image = CType(resources.GetObject("tsbGYPSymPrD.Image"), System.Drawing.Image)
        Me.tsbGYPSymPrD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPrD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPrD.Name = "tsbGYPSymPrD"
        Me.tsbGYPSymPrD.Size = New System.Drawing.Size(29, 28)
        Me.tsbGYPSymPrD.Text = "Пд"
        Me.tsbGYPSymPrD.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPrD.ToolTipText = "Symbol name"
        Me.tsbGYPSymPrD.Visible = False
        '
        'tsbGYPSymPAtt
        '
        Me.tsbGYPSymPAtt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPAtt.Image = CType(resources.GetObject("tsbGYPSymPAtt.Image"), System.Drawing.Image)
        Me.tsbGYPSymPAtt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPAtt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPAtt.Name = "tsbGYPSymPAtt"
        Me.tsbGYPSymPAtt.Size = New System.Drawing.Size(29, 28)
        Me.tsbGYPSymPAtt.Text = "ПА"
        Me.tsbGYPSymPAtt.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPAtt.ToolTipText = "Symbol name"
        Me.tsbGYPSymPAtt.Visible = False
        '
        'tsbGYPSymPVKR
        '
        Me.tsbGYPSymPVKR.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPVKR.Image = CType(resources.GetObject("tsbGYPSymPVKR.Image"), System.Drawing.Image)
        Me.tsbGYPSymPVKR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPVKR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPVKR.Name = "tsbGYPSymPVKR"
        Me.tsbGYPSymPVKR.Size = New System.Drawing.Size(29, 28)
        Me.tsbGYPSymPVKR.Text = "Дп"
        Me.tsbGYPSymPVKR.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPVKR.ToolTipText = "Symbol name"
        Me.tsbGYPSymPVKR.Visible = False
        '
        'tsbGYPSymVKR
        '
        Me.tsbGYPSymVKR.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymVKR.Image = CType(resources.GetObject("tsbGYPSymVKR.Image"), System.Drawing.Image)
        Me.tsbGYPSymVKR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymVKR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymVKR.Name = "tsbGYPSymVKR"
        Me.tsbGYPSymVKR.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymVKR.Text = "Д"
        Me.tsbGYPSymVKR.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymVKR.ToolTipText = "Symbol name"
        Me.tsbGYPSymVKR.Visible = False
        '
        'tsbGYPSymPGosEx
        '
        Me.tsbGYPSymPGosEx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPGosEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPGosEx.Image = CType(resources.GetObject("tsbGYPSymPGosEx.Image"), System.Drawing.Image)
        Me.tsbGYPSymPGosEx.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPGosEx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPGosEx.Name = "tsbGYPSymPGosEx"
        Me.tsbGYPSymPGosEx.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymPGosEx.Text = "Гп"
        Me.tsbGYPSymPGosEx.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPGosEx.ToolTipText = "Symbol name"
        Me.tsbGYPSymPGosEx.Visible = False
        '
        'tsbGYPSymGosEx
        '
        Me.tsbGYPSymGosEx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymGosEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymGosEx.Image = CType(resources.GetObject("tsbGYPSymGosEx.Image"), System.Drawing.Image)
        Me.tsbGYPSymGosEx.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymGosEx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymGosEx.Name = "tsbGYPSymGosEx"
        Me.tsbGYPSymGosEx.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymGosEx.Text = "Г"
        Me.tsbGYPSymGosEx.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymGosEx.ToolTipText = "Symbol name"
        Me.tsbGYPSymGosEx.Visible = False
        '
        'tsbGYPSymK
        '
        Me.tsbGYPSymK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymK.Image = CType(resources.GetObject("tsbGYPSymK.Image"), System.Drawing.Image)
        Me.tsbGYPSymK.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymK.Name = "tsbGYPSymK"
        Me.tsbGYPSymK.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymK.Text = "К"
        Me.tsbGYPSymK.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymK.ToolTipText = "Symbol name"
        Me.tsbGYPSymK.Visible = False
        '
        'tsbGYPSymPzd
        '
        Me.tsbGYPSymPzd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymPzd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymPzd.Image = CType(resources.GetObject("tsbGYPSymPzd.Image"), System.Drawing.Image)
        Me.tsbGYPSymPzd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymPzd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymPzd.Name = "tsbGYPSymPzd"
        Me.tsbGYPSymPzd.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymPzd.Text = "*"
        Me.tsbGYPSymPzd.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymPzd.ToolTipText = "Symbol name"
        Me.tsbGYPSymPzd.Visible = False
        '
        'tsbGYPSymRez
        '
        Me.tsbGYPSymRez.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymRez.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymRez.Image = CType(resources.GetObject("tsbGYPSymRez.Image"), System.Drawing.Image)
        Me.tsbGYPSymRez.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymRez.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymRez.Name = "tsbGYPSymRez"
        Me.tsbGYPSymRez.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymRez.Text = "Р"
        Me.tsbGYPSymRez.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymRez.ToolTipText = "Symbol name"
        Me.tsbGYPSymRez.Visible = False
        '
        'tsbGYPSymNone
        '
        Me.tsbGYPSymNone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymNone.Image = CType(resources.GetObject("tsbGYPSymNone.Image"), System.Drawing.Image)
        Me.tsbGYPSymNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymNone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymNone.Name = "tsbGYPSymNone"
        Me.tsbGYPSymNone.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymNone.Text = "="
        Me.tsbGYPSymNone.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymNone.ToolTipText = "Symbol name"
        Me.tsbGYPSymNone.Visible = False
        '
        'tsbGYPSymA
        '
        Me.tsbGYPSymA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsbGYPSymA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbGYPSymA.Image = CType(resources.GetObject("tsbGYPSymA.Image"), System.Drawing.Image)
        Me.tsbGYPSymA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbGYPSymA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGYPSymA.Name = "tsbGYPSymA"
        Me.tsbGYPSymA.Size = New System.Drawing.Size(28, 28)
        Me.tsbGYPSymA.Text = "А"
        Me.tsbGYPSymA.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.tsbGYPSymA.ToolTipText = "Symbol name"
        Me.tsbGYPSymA.Visible = False
        '
        'tsbPerezachteno
        '
        Me.tsbPerezachteno.AutoSize = False
        Me.tsbPerezachteno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPerezachteno.Image = CType(resources.GetObject("tsbPerezachteno.Image"), System.Drawing.Image)
        Me.tsbPerezachteno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPerezachteno.Name = "tsbPerezachteno"
        Me.tsbPerezachteno.Size = New System.Drawing.Size(28, 28)
        Me.tsbPerezachteno.Text = "Переаттестовано"
        Me.tsbPerezachteno.ToolTipText = "Отметить/Снять отметку о переаттестации"
        '
        'tsbDistObuch
        '
        Me.tsbDistObuch.AutoSize = False
        Me.tsbDistObuch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDistObuch.Image = CType(resources.GetObject("tsbDistObuch.Image"), System.Drawing.Image)
        Me.tsbDistObuch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDistObuch.Name = "tsbDistObuch"
        Me.tsbDistObuch.Size = New System.Drawing.Size(28, 28)
        Me.tsbDistObuch.Text = "Дистанционное"
        Me.tsbDistObuch.ToolTipText = "Отметить/Снять отметку ""Дистанционное обучение"" (клавиша ""O"")"
        '
        'tsbHideDifPr
        '
        Me.tsbHideDifPr.AutoSize = False
        Me.tsbHideDifPr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHideDifPr.Image = CType(resources.GetObject("tsbHideDifPr.Image"), System.Drawing.Image)
        Me.tsbHideDifPr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbHideDifPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHideDifPr.Name = "tsbHideDifPr"
        Me.tsbHideDifPr.Size = New System.Drawing.Size(28, 28)
        Me.tsbHideDifPr.ToolTipText = "Не отображать рассредоточенную практику"
        Me.tsbHideDifPr.Visible = False
        '
        'tsddHideDiffPr
        '
        Me.tsddHideDiffPr.AutoSize = False
        Me.tsddHideDiffPr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddHideDiffPr.Image = CType(resources.GetObject("tsddHideDiffPr.Image"), System.Drawing.Image)
        Me.tsddHideDiffPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddHideDiffPr.Name = "tsddHideDiffPr"
        Me.tsddHideDiffPr.Size = New System.Drawing.Size(30, 28)
        Me.tsddHideDiffPr.Text = "ToolStripDropDownButton1"
        Me.tsddHideDiffPr.ToolTipText = "Не отображать рассредоточенную практику"
        Me.tsddHideDiffPr.Visible = False
        '
        'tsbShowDifPr
        '
        Me.tsbShowDifPr.AutoSize = False
        Me.tsbShowDifPr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowDifPr.Image = CType(resources.GetObject("tsbShowDifPr.Image"), System.Drawing.Image)
        Me.tsbShowDifPr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbShowDifPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowDifPr.Name = "tsbShowDifPr"
        Me.tsbShowDifPr.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowDifPr.Text = "Отображать рассредоточенную практику"
        Me.tsbShowDifPr.Visible = False
        '
        'tsddShowDifPr
        '
        Me.tsddShowDifPr.AutoSize = False
        Me.tsddShowDifPr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddShowDifPr.Image = CType(resources.GetObject("tsddShowDifPr.Image"), System.Drawing.Image)
        Me.tsddShowDifPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddShowDifPr.Name = "tsddShowDifPr"
        Me.tsddShowDifPr.Size = New System.Drawing.Size(30, 28)
        Me.tsddShowDifPr.Text = "ToolStripDropDownButton2"
        Me.tsddShowDifPr.ToolTipText = "Отображать рассредоточенную практику"
        Me.tsddShowDifPr.Visible = False
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.AutoSize = False
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(6, 32)
        '
        'tsbSpecifications
        '
        Me.tsbSpecifications.AutoSize = False
        Me.tsbSpecifications.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSpecifications.Image = CType(resources.GetObject("tsbSpecifications.Image"), System.Drawing.Image)
        Me.tsbSpecifications.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSpecifications.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSpecifications.Name = "tsbSpecifications"
        Me.tsbSpecifications.Size = New System.Drawing.Size(28, 28)
        Me.tsbSpecifications.Text = "Список обозначений"
        '
        'tsbHelpGYP
        '
        Me.tsbHelpGYP.AutoSize = False
        Me.tsbHelpGYP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHelpGYP.Image = CType(resources.GetObject("tsbHelpGYP.Image"), System.Drawing.Image)
        Me.tsbHelpGYP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbHelpGYP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHelpGYP.Name = "tsbHelpGYP"
        Me.tsbHelpGYP.Size = New System.Drawing.Size(28, 28)
        Me.tsbHelpGYP.Text = "Инструкция по работе с календарным графиком"
        '
        'tsGYPmain
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.tsGYPmain, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsGYPmain.AutoSize = False
        Me.tsGYPmain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsGYPmain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbMerge, Me.tsbUnMerge, Me.ToolStripSeparator2, Me.tsbImportGYP, Me.tsddbImportGYP, Me.tsddbGYPSettings, Me.ToolStripSeparator1, Me.tsbRedactorNPD, Me.tsbUpdateNPD})
        Me.tsGYPmain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsGYPmain.Location = New System.Drawing.Point(0, 0)
        Me.tsGYPmain.Name = "tsGYPmain"
        Me.tsGYPmain.Size = New System.Drawing.Size(182, 31)
        Me.tsGYPmain.TabIndex = 42
        Me.tsGYPmain.Text = "График: главное меню"
        '
        'tsbMerge
        '
        Me.tsbMerge.AutoSize = False
        Me.tsbMerge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMerge.Image = CType(resources.GetObject("tsbMerge.Image"), System.Drawing.Image)
        Me.tsbMerge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMerge.Name = "tsbMerge"
        Me.tsbMerge.Size = New System.Drawing.Size(28, 28)
        Me.tsbMerge.Text = "Объединить ячейки в неделю (клавиши Ctrl+1)"
        '
        'tsbUnMerge
        '
        Me.tsbUnMerge.AutoSize = False
        Me.tsbUnMerge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUnMerge.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi7Cell, Me.tsmi6Cell, Me.tsmi3Cell, Me.tsmi2Cell})
        Me.tsbUnMerge.Image = CType(resources.GetObject("tsbUnMerge.Image"), System.Drawing.Image)
        Me.tsbUnMerge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnMerge.Name = "tsbUnMerge"
        Me.tsbUnMerge.Size = New System.Drawing.Size(28, 28)
        Me.tsbUnMerge.Text = "Разбить неделю"
        '
        'tsmi7Cell
        '
        Me.tsmi7Cell.Name = "tsmi7Cell"
        Me.tsmi7Cell.Size = New System.Drawing.Size(206, 22)
        Me.tsmi7Cell.Text = "на 7 частей"
        '
        'tsmi6Cell
        '
        Me.tsmi6Cell.Name = "tsmi6Cell"
        Me.tsmi6Cell.Size = New System.Drawing.Size(206, 22)
        Me.tsmi6Cell.Text = "на 6 частей (клавиши 6)"
        '
        'tsmi3Cell
        '
        Me.tsmi3Cell.Name = "tsmi3Cell"
        Me.tsmi3Cell.Size = New System.Drawing.Size(206, 22)
        Me.tsmi3Cell.Text = "на 3 части (клавиши 3)"
        '
        'tsmi2Cell
        '
        Me.tsmi2Cell.Name = "tsmi2Cell"
        Me.tsmi2Cell.Size = New System.Drawing.Size(206, 22)
        Me.tsmi2Cell.Text = "на 2 части (клавиши 2)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 32)
        '
        'tsbImportGYP
        '
        Me.tsbImportGYP.AutoSize = False
        Me.tsbImportGYP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImportGYP.Image = CType(resources.GetObject("tsbImportGYP.Image"), System.Drawing.Image)
        Me.tsbImportGYP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportGYP.Name = "tsbImportGYP"
        Me.tsbImportGYP.Size = New System.Drawing.Size(28, 28)
        Me.tsbImportGYP.Text = "ToolStripButton2"
        Me.tsbImportGYP.ToolTipText = "Импортировать график учебного процесса из другого плана"
        '
        'tsddbImportGYP
        '
        Me.tsddbImportGYP.AutoSize = False
        Me.tsddbImportGYP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbImportGYP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportGYPfromFile, Me.tsmiImportGYPfromDB})
        Me.tsddbImportGYP.Image = CType(resources.GetObject("tsddbImportGYP.Image"), System.Drawing.Image)
        Me.tsddbImportGYP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbImportGYP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbImportGYP.Name = "tsddbImportGYP"
        Me.tsddbImportGYP.Size = New System.Drawing.Size(28, 28)
        Me.tsddbImportGYP.ToolTipText = "Импортировать график учебного процесса из другого плана"
        '
        'tsmiImportGYPfromFile
        '
        Me.tsmiImportGYPfromFile.Image = CType(resources.GetObject("tsmiImportGYPfromFile.Image"), System.Drawing.Image)
        Me.tsmiImportGYPfromFile.Name = "tsmiImportGYPfromFile"
        Me.tsmiImportGYPfromFile.Size = New System.Drawing.Size(446, 22)
        Me.tsmiImportGYPfromFile.Text = "Импортировать график учебного процесса из файла плана"
        '
        'tsmiImportGYPfromDB
        '
        Me.tsmiImportGYPfromDB.Image = CType(resources.GetObject("tsmiImportGYPfromDB.Image"), System.Drawing.Image)
        Me.tsmiImportGYPfromDB.Name = "tsmiImportGYPfromDB"
        Me.tsmiImportGYPfromDB.Size = New System.Drawing.Size(446, 22)
        Me.tsmiImportGYPfromDB.Text = "Импортировать график учебного процесса из плана в базе данных"
        '
        'tsddbGYPSettings
        '
        Me.tsddbGYPSettings.AutoSize = False
        Me.tsddbGYPSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbGYPSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGYPViewDate, Me.tsmiGYPViewMonth, Me.tsmiGYPViewNum, Me.tsmiSesViewOption, Me.tsmiLongFirstWeek, Me.tsmiLongLastWeek, Me.tsmiZoomOn, Me.tsmiZoomOff, Me.tsmiUpdateDateGYP, Me.tsmiCalcSrokObuch, Me.tsmiNPDisKanik, Me.tsmiExportParamSevenDaysInWeek})
        Me.tsddbGYPSettings.Image = CType(resources.GetObject("tsddbGYPSettings.Image"), System.Drawing.Image)
        Me.tsddbGYPSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbGYPSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbGYPSettings.Name = "tsddbGYPSettings"
        Me.tsddbGYPSettings.Size = New System.Drawing.Size(28, 28)
        Me.tsddbGYPSettings.ToolTipText = "Параметры"
        '
        'tsmiGYPViewDate
        '
        Me.tsmiGYPViewDate.Name = "tsmiGYPViewDate"
        Me.tsmiGYPViewDate.Size = New System.Drawing.Size(506, 22)
        Me.tsmiGYPViewDate.Text = "Скрыть даты в графике"
        '
        'tsmiGYPViewMonth
        '
        Me.tsmiGYPViewMonth.Name = "tsmiGYPViewMonth"
        Me.tsmiGYPViewMonth.Size = New System.Drawing.Size(506, 22)
        Me.tsmiGYPViewMonth.Text = "Скрыть месяцы в графике"
        '
        'tsmiGYPViewNum
        '
        Me.tsmiGYPViewNum.Name = "tsmiGYPViewNum"
        Me.tsmiGYPViewNum.Size = New System.Drawing.Size(506, 22)
        Me.tsmiGYPViewNum.Text = "Скрыть номера недель в графике"
        '
        'tsmiSesViewOption
        '
        Me.tsmiSesViewOption.Name = "tsmiSesViewOption"
        Me.tsmiSesViewOption.Size = New System.Drawing.Size(506, 22)
        Me.tsmiSesViewOption.Text = "Закрашивать сессии в графике с точностью до дня, согласно датам заголовка"
        '
        'tsmiLongFirstWeek
        '
        Me.tsmiLongFirstWeek.Image = CType(resources.GetObject("tsmiLongFirstWeek.Image"), System.Drawing.Image)
        Me.tsmiLongFirstWeek.Name = "tsmiLongFirstWeek"
        Me.tsmiLongFirstWeek.Size = New System.Drawing.Size(506, 22)
        Me.tsmiLongFirstWeek.Text = "Длинная первая неделя"
        '
        'tsmiLongLastWeek
        '
        Me.tsmiLongLastWeek.Image = CType(resources.GetObject("tsmiLongLastWeek.Image"), System.Drawing.Image)
        Me.tsmiLongLastWeek.Name = "tsmiLongLastWeek"
        Me.tsmiLongLastWeek.Size = New System.Drawing.Size(506, 22)
        Me.tsmiLongLastWeek.Text = "Длинная последняя неделя"
        '
        'tsmiZoomOn
        '
        Me.tsmiZoomOn.Image = CType(resources.GetObject("tsmiZoomOn.Image"), System.Drawing.Image)
        Me.tsmiZoomOn.Name = "tsmiZoomOn"
        Me.tsmiZoomOn.Size = New System.Drawing.Size(506, 22)
        Me.tsmiZoomOn.Text = "Увеличить масштаб графика"
        '
        'tsmiZoomOff
        '
        Me.tsmiZoomOff.Image = CType(resources.GetObject("tsmiZoomOff.Image"), System.Drawing.Image)
        Me.tsmiZoomOff.Name = "tsmiZoomOff"
        Me.tsmiZoomOff.Size = New System.Drawing.Size(506, 22)
        Me.tsmiZoomOff.Text = "Уменьшить масштаб графика"
        '
        'tsmiUpdateDateGYP
        '
        Me.tsmiUpdateDateGYP.Image = CType(resources.GetObject("tsmiUpdateDateGYP.Image"), System.Drawing.Image)
        Me.tsmiUpdateDateGYP.Name = "tsmiUpdateDateGYP"
        Me.tsmiUpdateDateGYP.Size = New System.Drawing.Size(506, 22)
        Me.tsmiUpdateDateGYP.Text = "Обновить даты в графике"
        '
        'tsmiCalcSrokObuch
        '
        Me.tsmiCalcSrokObuch.Image = CType(resources.GetObject("tsmiCalcSrokObuch.Image"), System.Drawing.Image)
        Me.tsmiCalcSrokObuch.Name = "tsmiCalcSrokObuch"
        Me.tsmiCalcSrokObuch.Size = New System.Drawing.Size(506, 22)
        Me.tsmiCalcSrokObuch.Text = "Рассчитать срок получения образования"
        '
        'tsmiNPDisKanik
        '
        Me.tsmiNPDisKanik.Name = "tsmiNPDisKanik"
        Me.tsmiNPDisKanik.Size = New System.Drawing.Size(506, 22)
        Me.tsmiNPDisKanik.Text = "Считать нерабочие праздничные дни каникулярными днями"
        '
        'tsmiExportParamSevenDaysInWeek
        '
        Me.tsmiExportParamSevenDaysInWeek.Name = "tsmiExportParamSevenDaysInWeek"
        Me.tsmiExportParamSevenDaysInWeek.Size = New System.Drawing.Size(506, 22)
        Me.tsmiExportParamSevenDaysInWeek.Text = "Применить опцию ""Считать 52-ю неделю из расчета 7 дней"" к другим планам"
        Me.tsmiExportParamSevenDaysInWeek.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 32)
        '
        'tsbRedactorNPD
        '
        Me.tsbRedactorNPD.AutoSize = False
        Me.tsbRedactorNPD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRedactorNPD.Image = CType(resources.GetObject("tsbRedactorNPD.Image"), System.Drawing.Image)
        Me.tsbRedactorNPD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRedactorNPD.Name = "tsbRedactorNPD"
        Me.tsbRedactorNPD.Size = New System.Drawing.Size(28, 28)
        Me.tsbRedactorNPD.Text = "Редактор нерабочих праздничных дней"
        '
        'tsbUpdateNPD
        '
        Me.tsbUpdateNPD.AutoSize = False
        Me.tsbUpdateNPD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUpdateNPD.Image = CType(resources.GetObject("tsbUpdateNPD.Image"), System.Drawing.Image)
        Me.tsbUpdateNPD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUpdateNPD.Name = "tsbUpdateNPD"
        Me.tsbUpdateNPD.Size = New System.Drawing.Size(28, 28)
        Me.tsbUpdateNPD.Text = "Обновить нерабочие праздничные дни"
        '
        'gridGypPrint
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.gridGypPrint, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGypPrint.AllowUserResizing = FlexCell.ResizeEnum.Both
        Me.gridGypPrint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridGypPrint.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridGypPrint.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridGypPrint.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridGypPrint.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGypPrint.BoldFixedCell = False
        Me.gridGypPrint.BorderColor = System.Drawing.Color.DarkGray
        Me.gridGypPrint.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridGypPrint.CellBorderColor = System.Drawing.Color.DodgerBlue
        Me.gridGypPrint.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGypPrint.CheckedImage = CType(resources.GetObject("gridGypPrint.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGypPrint.DrawMode = FlexCell.DrawModeEnum.Ownerdraw
        Me.gridGypPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGypPrint.GridColor = System.Drawing.Color.DarkGray
        Me.gridGypPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGypPrint.Location = New System.Drawing.Point(947, 194)
        Me.gridGypPrint.Name = "gridGypPrint"
        Me.gridGypPrint.Size = New System.Drawing.Size(812, 908)
        Me.gridGypPrint.TabIndex = 44
        Me.gridGypPrint.UncheckedImage = CType(resources.GetObject("gridGypPrint.UncheckedImage"), System.Drawing.Bitmap)
        Me.gridGypPrint.Visible = False
        '
        'SplitContainerGYP2
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerGYP2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerGYP2.Name = "SplitContainerGYP2"
        Me.SplitContainerGYP2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerGYP2.Panel1
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP2.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP2.Panel1.Controls.Add(Me.gridGypPivotTable)
        Me.SplitContainerGYP2.Panel1.Controls.Add(Me.Panel5)
        Me.SplitContainerGYP2.Panel1MinSize = 80
        '
        'SplitContainerGYP2.Panel2
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP2.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP2.Panel2.Controls.Add(Me.gridGYPErrors)
        Me.SplitContainerGYP2.Panel2.Controls.Add(Me.LabelErrors)
        Me.SplitContainerGYP2.Panel2MinSize = 80
        Me.SplitContainerGYP2.Size = New System.Drawing.Size(994, 343)
        Me.SplitContainerGYP2.SplitterDistance = 203
        Me.SplitContainerGYP2.TabIndex = 53
        '
        'gridGypPivotTable
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.gridGypPivotTable, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGypPivotTable.AllowUserResizing = FlexCell.ResizeEnum.Both
        Me.gridGypPivotTable.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridGypPivotTable.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridGypPivotTable.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridGypPivotTable.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGypPivotTable.BoldFixedCell = False
        Me.gridGypPivotTable.BorderColor = System.Drawing.Color.DarkGray
        Me.gridGypPivotTable.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridGypPivotTable.CellBorderColor = System.Drawing.Color.Gray
        Me.gridGypPivotTable.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGypPivotTable.CheckedImage = CType(resources.GetObject("gridGypPivotTable.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGypPivotTable.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridGypPivotTable.DisplayFocusRect = False
        Me.gridGypPivotTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGypPivotTable.DrawMode = FlexCell.DrawModeEnum.Ownerdraw
        Me.gridGypPivotTable.EnterKeyMoveTo = FlexCell.MoveToEnum.Right
        Me.gridGypPivotTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGypPivotTable.GridColor = System.Drawing.Color.DimGray
        Me.gridGypPivotTable.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGypPivotTable.Location = New System.Drawing.Point(0, 39)
        Me.gridGypPivotTable.Margin = New System.Windows.Forms.Padding(5)
        Me.gridGypPivotTable.MultiSelect = False
        Me.gridGypPivotTable.Name = "gridGypPivotTable"
        Me.gridGypPivotTable.Size = New System.Drawing.Size(994, 164)
        Me.gridGypPivotTable.TabIndex = 45
        Me.gridGypPivotTable.UncheckedImage = CType(resources.GetObject("gridGypPivotTable.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Panel5
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.Panel5, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel5.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(994, 39)
        Me.Panel5.TabIndex = 53
        '
        'TableLayoutPanel2
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.TableLayoutPanel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox7, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.grbGYPWeeksOrDays, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkVisibleDO, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblWeeksAndDays, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkIsSevenDaysInLastW, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExportParamSevenDaysInWeek, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOnlyGinGYP, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkExDaysInGYP, 7, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(260, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1880, 37)
        Me.TableLayoutPanel2.TabIndex = 56
        '
        'GroupBox7
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox7, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBox7.Controls.Add(Me.rbGYPmini)
        Me.GroupBox7.Controls.Add(Me.rbGYPmaxi)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(186, 34)
        Me.GroupBox7.TabIndex = 52
        Me.GroupBox7.TabStop = False
        '
        'rbGYPmini
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.rbGYPmini, DevExpress.Utils.DefaultBoolean.[Default])
        Me.rbGYPmini.AutoSize = True
        Me.rbGYPmini.BackColor = System.Drawing.Color.White
        Me.rbGYPmini.Checked = True
        Me.rbGYPmini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGYPmini.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.rbGYPmini.ForeColor = System.Drawing.Color.Black
        Me.rbGYPmini.Location = New System.Drawing.Point(109, 10)
        Me.rbGYPmini.Name = "rbGYPmini"
        Me.rbGYPmini.Size = New System.Drawing.Size(66, 20)
        Me.rbGYPmini.TabIndex = 1
        Me.rbGYPmini.TabStop = True
        Me.rbGYPmini.Text = "Кратко"
        Me.rbGYPmini.UseVisualStyleBackColor = False
        '
        'rbGYPmaxi
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.rbGYPmaxi, DevExpress.Utils.DefaultBoolean.[Default])
        Me.rbGYPmaxi.AutoSize = True
        Me.rbGYPmaxi.BackColor = System.Drawing.Color.White
        Me.rbGYPmaxi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGYPmaxi.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.rbGYPmaxi.ForeColor = System.Drawing.Color.Black
        Me.rbGYPmaxi.Location = New System.Drawing.Point(11, 10)
        Me.rbGYPmaxi.Name = "rbGYPmaxi"
        Me.rbGYPmaxi.Size = New System.Drawing.Size(85, 20)
        Me.rbGYPmaxi.TabIndex = 0
        Me.rbGYPmaxi.Text = "Подробно"
        Me.rbGYPmaxi.UseVisualStyleBackColor = False
        '
        'grbGYPWeeksOrDays
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.grbGYPWeeksOrDays, DevExpress.Utils.DefaultBoolean.[Default])
        Me.grbGYPWeeksOrDays.Controls.Add(Me.rbGYPDays)
        Me.grbGYPWeeksOrDays.Controls.Add(Me.rbGYPWeeks)
        Me.grbGYPWeeksOrDays.Location = New System.Drawing.Point(835, 0)
        Me.grbGYPWeeksOrDays.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.grbGYPWeeksOrDays.Name = "grbGYPWeeksOrDays"
        Me.grbGYPWeeksOrDays.Size = New System.Drawing.Size(177, 34)
        Me.grbGYPWeeksOrDays.TabIndex = 54
        Me.grbGYPWeeksOrDays.TabStop = False
        '
        'rbGYPDays
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.rbGYPDays, DevExpress.Utils.DefaultBoolean.[Default])
        Me.rbGYPDays.AutoSize = True
        Me.rbGYPDays.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGYPDays.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.rbGYPDays.Location = New System.Drawing.Point(100, 10)
        Me.rbGYPDays.Name = "rbGYPDays"
        Me.rbGYPDays.Size = New System.Drawing.Size(68, 20)
        Me.rbGYPDays.TabIndex = 1
        Me.rbGYPDays.Text = "В днях"
        Me.rbGYPDays.UseVisualStyleBackColor = False
        '
        'rbGYPWeeks
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.rbGYPWeeks, DevExpress.Utils.DefaultBoolean.[Default])
        Me.rbGYPWeeks.AutoSize = True
        Me.rbGYPWeeks.Checked = True
        Me.rbGYPWeeks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGYPWeeks.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.rbGYPWeeks.Location = New System.Drawing.Point(7, 10)
        Me.rbGYPWeeks.Name = "rbGYPWeeks"
        Me.rbGYPWeeks.Size = New System.Drawing.Size(89, 20)
        Me.rbGYPWeeks.TabIndex = 0
        Me.rbGYPWeeks.TabStop = True
        Me.rbGYPWeeks.Text = "В неделях"
        Me.rbGYPWeeks.UseVisualStyleBackColor = False
        '
        'chkVisibleDO
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.chkVisibleDO, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkVisibleDO.AutoSize = True
        Me.chkVisibleDO.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.chkVisibleDO.Location = New System.Drawing.Point(195, 10)
        Me.chkVisibleDO.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.chkVisibleDO.Name = "chkVisibleDO"
        Me.chkVisibleDO.Size = New System.Drawing.Size(344, 20)
        Me.chkVisibleDO.TabIndex = 53
        Me.chkVisibleDO.Text = "Показать в сводных данных сумму по периодам ДО"
        Me.chkVisibleDO.UseVisualStyleBackColor = True
        '
        'lblWeeksAndDays
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.lblWeeksAndDays, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblWeeksAndDays.AutoSize = True
        Me.lblWeeksAndDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeeksAndDays.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.lblWeeksAndDays.Location = New System.Drawing.Point(545, 5)
        Me.lblWeeksAndDays.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.lblWeeksAndDays.Name = "lblWeeksAndDays"
        Me.lblWeeksAndDays.Size = New System.Drawing.Size(284, 29)
        Me.lblWeeksAndDays.TabIndex = 55
        Me.lblWeeksAndDays.Text = "Расчет продолжительности курса и каникул:  "
        Me.lblWeeksAndDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIsSevenDaysInLastW
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.chkIsSevenDaysInLastW, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkIsSevenDaysInLastW.AutoSize = True
        Me.chkIsSevenDaysInLastW.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.chkIsSevenDaysInLastW.Location = New System.Drawing.Point(1018, 10)
        Me.chkIsSevenDaysInLastW.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.chkIsSevenDaysInLastW.Name = "chkIsSevenDaysInLastW"
        Me.chkIsSevenDaysInLastW.Size = New System.Drawing.Size(272, 20)
        Me.chkIsSevenDaysInLastW.TabIndex = 56
        Me.chkIsSevenDaysInLastW.Text = "Считать 52-ю неделю из расчета 7 дней "
        Me.chkIsSevenDaysInLastW.UseVisualStyleBackColor = True
        '
        'btnExportParamSevenDaysInWeek
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.btnExportParamSevenDaysInWeek, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnExportParamSevenDaysInWeek.Image = CType(resources.GetObject("btnExportParamSevenDaysInWeek.Image"), System.Drawing.Image)
        Me.btnExportParamSevenDaysInWeek.Location = New System.Drawing.Point(1296, 6)
        Me.btnExportParamSevenDaysInWeek.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnExportParamSevenDaysInWeek.Name = "btnExportParamSevenDaysInWeek"
        Me.btnExportParamSevenDaysInWeek.Size = New System.Drawing.Size(24, 24)
        Me.btnExportParamSevenDaysInWeek.TabIndex = 57
        Me.DefaultToolTipController1.SetToolTip(Me.btnExportParamSevenDaysInWeek, "Применить опцию ""Считать 52-ю неделю из расчета 7 дней"" к другим планам")
        Me.btnExportParamSevenDaysInWeek.UseVisualStyleBackColor = True
        '
        'chkOnlyGinGYP
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.chkOnlyGinGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkOnlyGinGYP.AutoSize = True
        Me.chkOnlyGinGYP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkOnlyGinGYP.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.chkOnlyGinGYP.Location = New System.Drawing.Point(1326, 10)
        Me.chkOnlyGinGYP.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.chkOnlyGinGYP.Name = "chkOnlyGinGYP"
        Me.chkOnlyGinGYP.Size = New System.Drawing.Size(551, 24)
        Me.chkOnlyGinGYP.TabIndex = 58
        Me.chkOnlyGinGYP.Text = "В графике оставлять только символ ""Г"" - ГИА, отключив детализацию в учебном плане"
        Me.chkOnlyGinGYP.UseVisualStyleBackColor = True
        '
        'chkExDaysInGYP
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.chkExDaysInGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkExDaysInGYP.AutoSize = True
        Me.chkExDaysInGYP.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.chkExDaysInGYP.Location = New System.Drawing.Point(1883, 10)
        Me.chkExDaysInGYP.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.chkExDaysInGYP.Name = "chkExDaysInGYP"
        Me.chkExDaysInGYP.Size = New System.Drawing.Size(481, 20)
        Me.chkExDaysInGYP.TabIndex = 59
        Me.chkExDaysInGYP.Text = "Отображать продолжительность сессий в календарных днях с учетом НПД"
        Me.chkExDaysInGYP.UseVisualStyleBackColor = True
        '
        'Label7
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.Label7, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline)
        Me.Label7.Location = New System.Drawing.Point(3, 15)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(251, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "СВОДНЫЕ ДАННЫЕ ПО БЮДЖЕТУ ВРЕМЕНИ"
        '
        'gridGYPErrors
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.gridGYPErrors, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGYPErrors.AllowUserResizing = FlexCell.ResizeEnum.Both
        Me.gridGYPErrors.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridGYPErrors.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridGYPErrors.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridGYPErrors.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGYPErrors.BoldFixedCell = False
        Me.gridGYPErrors.BorderColor = System.Drawing.Color.DarkGray
        Me.gridGYPErrors.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridGYPErrors.CellBorderColor = System.Drawing.Color.Gray
        Me.gridGYPErrors.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGYPErrors.CheckedImage = CType(resources.GetObject("gridGYPErrors.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGYPErrors.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridGYPErrors.DefaultRowHeight = CType(20, Short)
        Me.gridGYPErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGYPErrors.DrawMode = FlexCell.DrawModeEnum.Ownerdraw
        Me.gridGYPErrors.EnterKeyMoveTo = FlexCell.MoveToEnum.Right
        Me.gridGYPErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGYPErrors.GridColor = System.Drawing.Color.DimGray
        Me.gridGYPErrors.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGYPErrors.Location = New System.Drawing.Point(0, 15)
        Me.gridGYPErrors.Margin = New System.Windows.Forms.Padding(5)
        Me.gridGYPErrors.Name = "gridGYPErrors"
        Me.gridGYPErrors.Size = New System.Drawing.Size(994, 121)
        Me.gridGYPErrors.TabIndex = 46
        Me.gridGYPErrors.UncheckedImage = CType(resources.GetObject("gridGYPErrors.UncheckedImage"), System.Drawing.Bitmap)
        '
        'LabelErrors
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.LabelErrors, DevExpress.Utils.DefaultBoolean.[Default])
        Me.LabelErrors.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(7, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.LabelErrors.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelErrors.ForeColor = System.Drawing.Color.White
        Me.LabelErrors.Location = New System.Drawing.Point(0, 0)
        Me.LabelErrors.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.LabelErrors.Name = "LabelErrors"
        Me.LabelErrors.Size = New System.Drawing.Size(994, 15)
        Me.LabelErrors.TabIndex = 45
        Me.LabelErrors.Text = "НЕСООТВЕТСТВИЕ ДАННЫХ В РАЗДЕЛАХ! ОШИБОК(10)!"
        '
        'tpTitle
        '
        Me.tpTitle.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        DefaultToolTipController1.SetAllowHtmlText(Me.tpTitle, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpTitle.AutoScroll = True
        Me.tpTitle.AutoScrollMinSize = New System.Drawing.Size(600, 88)
        Me.tpTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.tpTitle.Controls.Add(Me.tlpTitle)
        Me.tpTitle.ForeColor = System.Drawing.Color.Black
        Me.tpTitle.Location = New System.Drawing.Point(4, 26)
        Me.tpTitle.Name = "tpTitle"
        Me.tpTitle.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTitle.Size = New System.Drawing.Size(1000, 585)
        Me.tpTitle.TabIndex = 0
        Me.tpTitle.Text = "Титул"
        '
        'tlpTitle
        '
        DefaultToolTipController1.SetAllowHtmlText(Me.tlpTitle, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tlpTitle.AutoScroll = True
        Me.tlpTitle.AutoSize = True
        Me.tlpTitle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpTitle.ColumnCount = 2
        Me.tlpTitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 433.0!))
        Me.tlpTitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTitle.Controls.Add(Me.tListPS, 0, 9)
        Me.tlpTitle.Controls.Add(Me.panelMilmenu, 0, 3)
        Me.tlpTitle.Controls.Add(Me.PanelInfo, 0, 1)
        Me.tlpTitle.Controls.Add(Me.panelVDmenu, 0, 6)
        Me.tlpTitle.Controls.Add(Me.Panel9, 0, 0)
        Me.tlpTitle.Controls.Add(Me.Panel10, 0, 10)
        Me.tlpTitle.Controls.Add(Me.gcVD, 0, 7)
        Me.tlpTitle.Controls.Add(Me.GroupBoxTitleSigns, 1, 10)
        Me.tlpTitle.Controls.Add(Me.panelPSmenu, 0, 8)
        Me.tlpTitle.Controls.Add(Me.GroupBoxQualifSO, 0, 5)
        Me.tlpTitle.Controls.Add(Me.pRequisite, 0, 2)
        Me.tlpTitle.Controls.Add(Me.pTitMilitary, 0, 4)
        Me.tlpTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTitle.Location = New System.Drawing.Point(3, 3)
        Me.tlpTitle.Name = "tlpTitle"
        Me.tlpTitle.Padding = New System.Windows.Forms.Padding(0, 0, 17, 0)
        Me.tlpTitle.RowCount = 12
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTitle.Size = New System.Drawing.Size(994, 579)
        Me.tlpTitle.TabIndex = 286
        '
        'tListPS
        '
        Me.tListPS.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clPS_Code, Me.clPS_Name, Me.clPS_DocDate, Me.clPS_Doc, Me.clPS_Date})
        Me.tlpTitle.SetColumnSpan(Me.tListPS, 2)
        Me.tListPS.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.tListPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tListPS.HorzScrollVisibility = DevExpress.XtraTreeList.ScrollVisibility.Never
        Me.tListPS.Location = New System.Drawing.Point(3, 876)
        Me.tListPS.MaximumSize = New System.Drawing.Size(1100, 131)
        Me.tListPS.MinimumSize = New System.Drawing.Size(833, 131)
        Me.tListPS.Name = "tListPS"
        Me.tListPS.OptionsFind.AllowIncrementalSearch = True
        Me.tListPS.OptionsNavigation.AutoMoveRowFocus = True
        Me.tListPS.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tListPS.OptionsSelection.MultiSelect = True
        Me.tListPS.OptionsView.AutoWidth = False
        Me.tListPS.OptionsView.ShowIndicator = False
        Me.tListPS.Size = New System.Drawing.Size(1035, 131)
        Me.tListPS.TabIndex = 297
        '
        'clPS_Code
        '
        Me.clPS_Code.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Code.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Code.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Code.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Code.Caption = "Код"
        Me.clPS_Code.FieldName = "Код"
        Me.clPS_Code.Name = "clPS_Code"
        Me.clPS_Code.OptionsColumn.AllowEdit = False
        Me.clPS_Code.OptionsColumn.FixedWidth = True
        Me.clPS_Code.Visible = True
        Me.clPS_Code.VisibleIndex = 0
        Me.clPS_Code.Width = 89
        '
        'clPS_Name
        '
        Me.clPS_Name.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Name.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Name.Caption = "Наименование"
        Me.clPS_Name.FieldName = "Наименование"
        Me.clPS_Name.Name = "clPS_Name"
        Me.clPS_Name.OptionsColumn.AllowEdit = False
        Me.clPS_Name.OptionsColumn.ReadOnly = True
        Me.clPS_Name.Visible = True
        Me.clPS_Name.VisibleIndex = 1
        Me.clPS_Name.Width = 589
        '
        'clPS_DocDate
        '
        Me.clPS_DocDate.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_DocDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_DocDate.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_DocDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_DocDate.Caption = "Приказ Минтруда"
        Me.clPS_DocDate.FieldName = "ДокМинТруд"
        Me.clPS_DocDate.Name = "clPS_DocDate"
        Me.clPS_DocDate.OptionsColumn.AllowEdit = False
        Me.clPS_DocDate.OptionsColumn.FixedWidth = True
        Me.clPS_DocDate.Visible = True
        Me.clPS_DocDate.VisibleIndex = 2
        Me.clPS_DocDate.Width = 150
        '
        'clPS_Doc
        '
        Me.clPS_Doc.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Doc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Doc.AppearanceHeader.Options.UseTextOptions = True
    End Sub
End Class
