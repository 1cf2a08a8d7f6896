''' <summary>
''' Options of the OPOP template of CRUP.CreateOPOPpp_JALRORIO: forms and terms of study, technologies, professional standards, staffing.
''' </summary>
Public Class fFormJALRORIO
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox9 As GroupBox
    ''' <summary>
    ''' These nine controls are not built here; StudyFormsBox creates them and hands them back
    ''' through its ByRef parameters.
    ''' </summary>
    Friend WithEvents chOF As CheckBox
    Friend WithEvents ndGOF As NumericUpDown
    Friend WithEvents ndMOF As NumericUpDown
    Friend WithEvents chOZF As CheckBox
    Friend WithEvents ndGOZF As NumericUpDown
    Friend WithEvents ndMOZF As NumericUpDown
    Friend WithEvents chZF As CheckBox
    Friend WithEvents ndGZF As NumericUpDown
    Friend WithEvents ndMZF As NumericUpDown
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents chTaina As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chOTF As CheckBox
    Friend WithEvents chTF As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents chState As CheckBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
        ' The four staffing text boxes start as "0" once InitializeComponent has created them, so
        ' this loop must follow that call.
        For Each tb As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox7}
            tb.Text = "0"
        Next
    End Sub

    ''' <summary>
    ''' The group box of the study forms (очная, очно-заочная, заочная), each with its term in years and months;
    ''' fFormVELVALIO lays out the same box here.
    ''' </summary>
    Friend Shared Function StudyFormsBox(width As Integer, ByRef chOF As CheckBox, ByRef ndGOF As NumericUpDown, ByRef ndMOF As NumericUpDown,
                                         ByRef chOZF As CheckBox, ByRef ndGOZF As NumericUpDown, ByRef ndMOZF As NumericUpDown,
                                         ByRef chZF As CheckBox, ByRef ndGZF As NumericUpDown, ByRef ndMZF As NumericUpDown) As GroupBox
        Dim box As New GroupBox With {.Text = "Формы обучения и сроки (лет, месяцев)", .Width = width}
        ' Index 0, 1 and 2 stand for очная, очно-заочная and заочная; each index shares one row of
        ' a check box, a years field and a months field.
        Dim ch(2) As CheckBox, years(2) As NumericUpDown, months(2) As NumericUpDown
        For i As Integer = 0 To 2
            ' Rows are 24 pixels apart: for i = 0, 1, 2 the top is 18, 42 and 66.
            ch(i) = New CheckBox With {.Text = {"очная", "очно-заочная", "заочная"}(i), .AutoSize = True, .Location = New Point(8, 18 + 24 * i)}
            years(i) = New NumericUpDown With {.Location = New Point(260, 18 + 24 * i), .Width = 50, .Maximum = 100}
            months(i) = New NumericUpDown With {.Location = New Point(320, 18 + 24 * i), .Width = 50, .Maximum = 100}
            box.Controls.AddRange(New Control() {ch(i), years(i), months(i)})
        Next
        ' 18 + 72 + 6 gives 96, leaving 30 pixels below the third row's top at 66.
        box.Height = 18 + 24 * 3 + 6
        ' The ByRef parameters take the created controls in index order, so the caller's variables
        ' point at these instances when the call returns; swapping indexes here would tie one
        ' form's check box to another form's terms.
        chOF = ch(0) : ndGOF = years(0) : ndMOF = months(0)
        chOZF = ch(1) : ndGOZF = years(1) : ndMOZF = months(1)
        chZF = ch(2) : ndGZF = years(2) : ndMZF = months(2)
        Return box
    End Function

    Private Sub InitializeComponent()
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        GroupBox9 = StudyFormsBox(580, chOF, ndGOF, ndMOF, chOZF, ndGOZF, ndMOZF, chZF, ndGZF, ndMZF)
        flow.Controls.Add(GroupBox9)
        GroupBox1 = New GroupBox With {.Text = "Технологии", .Width = 580}
        Dim yGroupBox1 As Integer = 18
        CheckBox1 = New CheckBox With {.Text = "электронное обучение и дистанционные образовательные технологии", .AutoSize = True, .Location = New Point(8, yGroupBox1)}
        yGroupBox1 += 24
        GroupBox1.Controls.Add(CheckBox1)
        CheckBox3 = New CheckBox With {.Text = "сетевая форма реализации", .AutoSize = True, .Location = New Point(8, yGroupBox1)}
        yGroupBox1 += 24
        GroupBox1.Controls.Add(CheckBox3)
        chTaina = New CheckBox With {.Text = "Содержит сведения, составляющие государственную тайну", .AutoSize = True, .Location = New Point(8, yGroupBox1)}
        yGroupBox1 += 24
        GroupBox1.Controls.Add(chTaina)
        GroupBox1.Height = yGroupBox1 + 6
        flow.Controls.Add(GroupBox1)
        GroupBox2 = New GroupBox With {.Text = "Профессиональные стандарты", .Width = 580}
        Dim yGroupBox2 As Integer = 18
        chOTF = New CheckBox With {.Text = "указывать обобщённые трудовые функции", .AutoSize = True, .Location = New Point(8, yGroupBox2)}
        yGroupBox2 += 24
        GroupBox2.Controls.Add(chOTF)
        chTF = New CheckBox With {.Text = "указывать трудовые функции", .AutoSize = True, .Location = New Point(8, yGroupBox2)}
        yGroupBox2 += 24
        GroupBox2.Controls.Add(chTF)
        GroupBox2.Height = yGroupBox2 + 6
        flow.Controls.Add(GroupBox2)
        GroupBox3 = New GroupBox With {.Text = "Кадровые условия, %", .Width = 580}
        Dim yGroupBox3 As Integer = 18
        Dim lTextBox1 As New Label With {.Text = "Образование по профилю", .AutoSize = True, .Location = New Point(8, yGroupBox3 + 3)}
        TextBox1 = New TextBox With {.Location = New Point(250, yGroupBox3), .Width = 310}
        GroupBox3.Controls.Add(lTextBox1)
        yGroupBox3 += 26
        GroupBox3.Controls.Add(TextBox1)
        Dim lTextBox2 As New Label With {.Text = "Работники из организаций", .AutoSize = True, .Location = New Point(8, yGroupBox3 + 3)}
        TextBox2 = New TextBox With {.Location = New Point(250, yGroupBox3), .Width = 310}
        GroupBox3.Controls.Add(lTextBox2)
        yGroupBox3 += 26
        GroupBox3.Controls.Add(TextBox2)
        Dim lTextBox3 As New Label With {.Text = "С учёной степенью", .AutoSize = True, .Location = New Point(8, yGroupBox3 + 3)}
        TextBox3 = New TextBox With {.Location = New Point(250, yGroupBox3), .Width = 310}
        GroupBox3.Controls.Add(lTextBox3)
        yGroupBox3 += 26
        GroupBox3.Controls.Add(TextBox3)
        Dim lTextBox7 As New Label With {.Text = "Штатные работники", .AutoSize = True, .Location = New Point(8, yGroupBox3 + 3)}
        TextBox7 = New TextBox With {.Location = New Point(250, yGroupBox3), .Width = 310}
        GroupBox3.Controls.Add(lTextBox7)
        yGroupBox3 += 26
        GroupBox3.Controls.Add(TextBox7)
        chState = New CheckBox With {.Text = "указывать долю штатных работников", .AutoSize = True, .Location = New Point(8, yGroupBox3)}
        yGroupBox3 += 24
        GroupBox3.Controls.Add(chState)
        RadioButton1 = New RadioButton With {.Text = "от ставок", .AutoSize = True, .Location = New Point(8, yGroupBox3)}
        yGroupBox3 += 24
        GroupBox3.Controls.Add(RadioButton1)
        RadioButton2 = New RadioButton With {.Text = "от численности", .AutoSize = True, .Location = New Point(8, yGroupBox3)}
        yGroupBox3 += 24
        GroupBox3.Controls.Add(RadioButton2)
        GroupBox3.Height = yGroupBox3 + 6
        flow.Controls.Add(GroupBox3)
        OK_Button = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Cancel_Button = New Button With {.Text = "Отмена", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        bottom.Controls.Add(OK_Button)
        bottom.Controls.Add(Cancel_Button)
        Me.Controls.Add(flow)
        Me.Controls.Add(bottom)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New Size(620, 520)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Параметры ОПОП"
    End Sub

End Class
