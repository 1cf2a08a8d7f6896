''' <summary>
''' Options of the OPOP template (CRUP.CreateOPOPpp_VELVALIO, CreateKSUOPOPpp): forms and terms of study, technologies, activity, staffing, commission.
''' </summary>
Public Class fFormVELVALIO
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents txbProf As TextBox
    Friend WithEvents txbLang As TextBox
    Friend WithEvents txbSet As TextBox
    Friend WithEvents chTaina As CheckBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents chOF As CheckBox
    ''' <summary>
    ''' The nine study-form controls are not created in InitializeComponent; they are passed to
    ''' fFormJALRORIO.StudyFormsBox, which builds GroupBox9 around them.
    ''' </summary>
    Friend WithEvents ndGOF As NumericUpDown
    Friend WithEvents ndMOF As NumericUpDown
    Friend WithEvents chOZF As CheckBox
    Friend WithEvents ndGOZF As NumericUpDown
    Friend WithEvents ndMOZF As NumericUpDown
    Friend WithEvents chZF As CheckBox
    Friend WithEvents ndGZF As NumericUpDown
    Friend WithEvents ndMZF As NumericUpDown
    Friend WithEvents GroupBox10 As GroupBox
    ''' <summary>
    ''' In layout order CheckBox1 to CheckBox6 read e-learning, exclusively, distance technologies,
    ''' exclusively, network form, several organisations, so CheckBox4 and CheckBox5 sit below
    ''' CheckBox1 and CheckBox2.
    ''' </summary>
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents txbObl As TextBox
    Friend WithEvents txbObj As TextBox
    Friend WithEvents txbZad As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents GroupBox12 As GroupBox
    ''' <summary>
    ''' The percentage boxes are laid out in the order 4, 5, 1, 2, 3, 7, 8, 9, not in their numeric
    ''' order.
    ''' </summary>
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents GroupBox13 As GroupBox
    ''' <summary>
    ''' The grid defines no columns of its own; it shows the two string columns of dt once the
    ''' constructor binds it.
    ''' </summary>
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    ''' <summary>The commission (ФИО, Должность) printed as "Commis".</summary>
    Public dt As DataTable

    Public Sub New()
        InitializeComponent()
        dt = New DataTable("Commis")
        dt.Columns.Add("ФИО", GetType(String))
        dt.Columns.Add("Должность", GetType(String))
        ' The binding has to follow InitializeComponent, which creates DataGridView1; rows the
        ' user adds in the grid go into dt.
        DataGridView1.DataSource = dt
        ' The commission is asked for master's programmes only; the caller enables it.
        CheckBox6.Enabled = False
        DataGridView1.Enabled = False
    End Sub

    Private Sub InitializeComponent()
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        GroupBox8 = New GroupBox With {.Text = "Общие сведения", .Width = 600}
        Dim yGroupBox8 As Integer = 18
        Dim ltxbProf As New Label With {.Text = "Направленность (профиль)", .AutoSize = True, .Location = New Point(8, yGroupBox8 + 3)}
        txbProf = New TextBox With {.Location = New Point(250, yGroupBox8), .Width = 330}
        GroupBox8.Controls.Add(ltxbProf)
        yGroupBox8 += 26
        GroupBox8.Controls.Add(txbProf)
        Dim ltxbLang As New Label With {.Text = "Язык реализации", .AutoSize = True, .Location = New Point(8, yGroupBox8 + 3)}
        txbLang = New TextBox With {.Location = New Point(250, yGroupBox8), .Width = 330}
        GroupBox8.Controls.Add(ltxbLang)
        yGroupBox8 += 26
        GroupBox8.Controls.Add(txbLang)
        Dim ltxbSet As New Label With {.Text = "Сетевая форма (организации)", .AutoSize = True, .Location = New Point(8, yGroupBox8 + 3)}
        txbSet = New TextBox With {.Location = New Point(250, yGroupBox8), .Width = 330}
        GroupBox8.Controls.Add(ltxbSet)
        yGroupBox8 += 26
        GroupBox8.Controls.Add(txbSet)
        chTaina = New CheckBox With {.Text = "Содержит сведения, составляющие государственную тайну", .AutoSize = True, .Location = New Point(8, yGroupBox8)}
        yGroupBox8 += 24
        GroupBox8.Controls.Add(chTaina)
        GroupBox8.Height = yGroupBox8 + 6
        flow.Controls.Add(GroupBox8)
        GroupBox9 = fFormJALRORIO.StudyFormsBox(600, chOF, ndGOF, ndMOF, chOZF, ndGOZF, ndMOZF, chZF, ndGZF, ndMZF)
        flow.Controls.Add(GroupBox9)
        GroupBox10 = New GroupBox With {.Text = "Технологии", .Width = 600}
        Dim yGroupBox10 As Integer = 18
        CheckBox1 = New CheckBox With {.Text = "электронное обучение", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox1)
        CheckBox4 = New CheckBox With {.Text = "исключительно", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox4)
        CheckBox2 = New CheckBox With {.Text = "дистанционные образовательные технологии", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox2)
        CheckBox5 = New CheckBox With {.Text = "исключительно", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox5)
        CheckBox3 = New CheckBox With {.Text = "сетевая форма реализации", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox3)
        CheckBox6 = New CheckBox With {.Text = "с использованием ресурсов нескольких организаций", .AutoSize = True, .Location = New Point(8, yGroupBox10)}
        yGroupBox10 += 24
        GroupBox10.Controls.Add(CheckBox6)
        GroupBox10.Height = yGroupBox10 + 6
        flow.Controls.Add(GroupBox10)
        GroupBox11 = New GroupBox With {.Text = "Профессиональная деятельность", .Width = 600}
        Dim yGroupBox11 As Integer = 18
        Dim ltxbObl As New Label With {.Text = "Области деятельности", .AutoSize = True, .Location = New Point(8, yGroupBox11 + 3)}
        txbObl = New TextBox With {.Location = New Point(250, yGroupBox11), .Width = 330}
        GroupBox11.Controls.Add(ltxbObl)
        yGroupBox11 += 26
        GroupBox11.Controls.Add(txbObl)
        Dim ltxbObj As New Label With {.Text = "Объекты деятельности", .AutoSize = True, .Location = New Point(8, yGroupBox11 + 3)}
        txbObj = New TextBox With {.Location = New Point(250, yGroupBox11), .Width = 330}
        GroupBox11.Controls.Add(ltxbObj)
        yGroupBox11 += 26
        GroupBox11.Controls.Add(txbObj)
        Dim ltxbZad As New Label With {.Text = "Задачи деятельности", .AutoSize = True, .Location = New Point(8, yGroupBox11 + 3)}
        txbZad = New TextBox With {.Location = New Point(250, yGroupBox11), .Width = 330}
        GroupBox11.Controls.Add(ltxbZad)
        yGroupBox11 += 26
        GroupBox11.Controls.Add(txbZad)
        Dim lTextBox6 As New Label With {.Text = "Порядок освоения дисциплин", .AutoSize = True, .Location = New Point(8, yGroupBox11 + 3)}
        TextBox6 = New TextBox With {.Location = New Point(250, yGroupBox11), .Width = 330}
        GroupBox11.Controls.Add(lTextBox6)
        yGroupBox11 += 26
        GroupBox11.Controls.Add(TextBox6)
        GroupBox11.Height = yGroupBox11 + 6
        flow.Controls.Add(GroupBox11)
        GroupBox12 = New GroupBox With {.Text = "Условия реализации, %", .Width = 600}
        Dim yGroupBox12 As Integer = 18
        Dim lTextBox4 As New Label With {.Text = "Лекционные занятия, не более", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox4 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox4)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox4)
        Dim lTextBox5 As New Label With {.Text = "Дисциплины по выбору, не менее", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox5 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox5)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox5)
        Dim lTextBox1 As New Label With {.Text = "Образование по профилю", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox1 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox1)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox1)
        Dim lTextBox2 As New Label With {.Text = "Работники из организаций", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox2 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox2)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox2)
        Dim lTextBox3 As New Label With {.Text = "С учёной степенью", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox3 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox3)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox3)
        Dim lTextBox7 As New Label With {.Text = "Штатные работники", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox7 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox7)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox7)
        Dim lTextBox8 As New Label With {.Text = "Финансовое обеспечение", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox8 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox8)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox8)
        Dim lTextBox9 As New Label With {.Text = "Материально-техническое обеспечение", .AutoSize = True, .Location = New Point(8, yGroupBox12 + 3)}
        TextBox9 = New TextBox With {.Location = New Point(250, yGroupBox12), .Width = 330}
        GroupBox12.Controls.Add(lTextBox9)
        yGroupBox12 += 26
        GroupBox12.Controls.Add(TextBox9)
        GroupBox12.Height = yGroupBox12 + 6
        flow.Controls.Add(GroupBox12)
        GroupBox13 = New GroupBox With {.Text = "Комиссия", .Width = 600}
        Dim yGroupBox13 As Integer = 18
        DataGridView1 = New DataGridView With {.Location = New Point(8, yGroupBox13), .Size = New Size(580, 120), .AllowUserToAddRows = True}
        yGroupBox13 += 126
        GroupBox13.Controls.Add(DataGridView1)
        GroupBox13.Height = yGroupBox13 + 6
        flow.Controls.Add(GroupBox13)
        GroupBox14 = New GroupBox With {.Text = "Дополнительно", .Width = 600}
        Dim yGroupBox14 As Integer = 18
        CheckBox7 = New CheckBox With {.Text = "Включить раздел о научном компоненте программы", .AutoSize = True, .Location = New Point(8, yGroupBox14)}
        yGroupBox14 += 24
        GroupBox14.Controls.Add(CheckBox7)
        GroupBox14.Height = yGroupBox14 + 6
        flow.Controls.Add(GroupBox14)
        OK_Button = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Cancel_Button = New Button With {.Text = "Отмена", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        bottom.Controls.Add(OK_Button)
        bottom.Controls.Add(Cancel_Button)
        Me.Controls.Add(flow)
        Me.Controls.Add(bottom)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New Size(640, 600)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Параметры ОПОП"
    End Sub

End Class
