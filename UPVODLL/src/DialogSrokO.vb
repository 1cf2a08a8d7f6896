''' <summary>
''' Asks for the term of study: years, months and days or weeks (YearsEdit, MonthEdit, DaysEdit);
''' frnMain.TitleSetSrokO fills the lists and reads the values back.
''' </summary>
Public Class DialogSrokO
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents YearsEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents MonthEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents DaysEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblSrokYears As Label
    Friend WithEvents lblSrokMonth As Label
    Friend WithEvents lblSrokDays As Label
    ''' <summary>
    ''' The label fills this panel in the second table row, and InitializeComponent gives it no
    ''' text.
    ''' </summary>
    Friend WithEvents pMinSrokO As Panel
    Friend WithEvents lblMinSrokO As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    ''' <summary>
    ''' The button's DialogResult is OK, and it is also the form's AcceptButton, so a click or Enter
    ''' closes the dialog as OK with no Click handler; Cancel_Button does the same for Cancel and
    ''' Esc.
    ''' </summary>
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        TableLayoutPanel2 = New TableLayoutPanel
        GroupBox1 = New GroupBox
        YearsEdit = New DevExpress.XtraEditors.LookUpEdit
        MonthEdit = New DevExpress.XtraEditors.LookUpEdit
        DaysEdit = New DevExpress.XtraEditors.LookUpEdit
        lblSrokYears = New Label
        lblSrokMonth = New Label
        lblSrokDays = New Label
        pMinSrokO = New Panel
        lblMinSrokO = New Label
        TableLayoutPanel1 = New TableLayoutPanel
        OK_Button = New Button
        Cancel_Button = New Button
        Me.SuspendLayout()

        YearsEdit.Location = New Point(10, 22) : YearsEdit.Size = New Size(60, 20)
        lblSrokYears.Location = New Point(74, 25) : lblSrokYears.AutoSize = True : lblSrokYears.Text = "лет"
        MonthEdit.Location = New Point(120, 22) : MonthEdit.Size = New Size(60, 20)
        lblSrokMonth.Location = New Point(184, 25) : lblSrokMonth.AutoSize = True : lblSrokMonth.Text = "месяцев"
        DaysEdit.Location = New Point(250, 22) : DaysEdit.Size = New Size(60, 20)
        lblSrokDays.Location = New Point(314, 25) : lblSrokDays.AutoSize = True : lblSrokDays.Text = "дней"
        GroupBox1.Controls.AddRange(New Control() {YearsEdit, lblSrokYears, MonthEdit, lblSrokMonth, DaysEdit, lblSrokDays})
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Text = "Срок обучения"

        lblMinSrokO.Dock = DockStyle.Fill
        pMinSrokO.Controls.Add(lblMinSrokO)
        pMinSrokO.Dock = DockStyle.Fill

        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 60))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 55))
        TableLayoutPanel2.Controls.Add(GroupBox1, 0, 0)
        TableLayoutPanel2.Controls.Add(pMinSrokO, 0, 1)
        TableLayoutPanel2.Location = New Point(6, 6)
        TableLayoutPanel2.Size = New Size(400, 120)

        OK_Button.Text = "OK" : OK_Button.DialogResult = DialogResult.OK : OK_Button.Dock = DockStyle.Fill
        Cancel_Button.Text = "Отмена" : Cancel_Button.DialogResult = DialogResult.Cancel : Cancel_Button.Dock = DockStyle.Fill
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.Size = New Size(170, 30)
        TableLayoutPanel1.Location = New Point(236, 132)

        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New Size(412, 168)
        Me.Controls.Add(TableLayoutPanel2)
        Me.Controls.Add(TableLayoutPanel1)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Срок обучения"
        Me.ResumeLayout(False)
    End Sub

End Class
