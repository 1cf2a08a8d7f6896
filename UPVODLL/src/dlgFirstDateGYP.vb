''' <summary>
''' A dialog that collects a training start date and, in one mode, an end date. Callers read
''' FirstDate and EndDate after an OK result. The constructor fills in defaults, and Load picks the
''' layout on EduDPO with CountC = 1: two date editors, or a month calendar preset from the plan's
''' schedule. Each change handler writes its value straight into the public fields.
''' </summary>
Public Class dlgFirstDateGYP
    Public FirstDate As Date
    Public EndDate As Date
    Private fRUP As CRUP
    Public Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        fRUP = vRUP
        ' The strings are day-first, so they read as 1 September and 31 August only under a
        ' culture that parses the day before the month.
        FirstDate = Date.Parse("01/09/" & Now.Year.ToString)
        ' The end year is current year plus 1 when CountI is 1, otherwise plus CountI - 1. For
        ' example, CountI = 4 in 2024 gives 31/08/2027.
        EndDate = Date.Parse("31/08/" & (Now.Year + If(fRUP.CountI = 1, 1, fRUP.CountI - 1)).ToString)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub MonthCalendarGYP_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendarGYP.DateChanged
        ' Only the start of the selected range is kept. This runs for user picks and for the
        ' preset applied in Load.
        FirstDate = e.Start
    End Sub

    Private Sub dlgFirstDateGYP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only a plan with a start year is preset. Each query below narrows by the previous
        ' result: earliest course (activity 13 excluded), then its earliest semester, then that
        ' semester's earliest week and part.
        If Not (fRUP.EduDPO AndAlso fRUP.CountC = 1) Then
            If Not fRUP.MyPlanRow.IsГодНачалаПодготовкиNull Then
                Dim iMinKurs As Integer = CInt(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(Курс)", "КодВидаДеятельности<>" & CStr(13))))
                Dim iMinSemestr As Integer = CInt(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(Семестр)", "Курс=" & iMinKurs & " and КодВидаДеятельности<>" & CStr(13))))
                Dim iMinNumberFirstWeek As Integer = CInt(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & iMinKurs & " and Семестр=" & iMinSemestr)))
                Dim iMinNumberWeek As Integer = CInt(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & iMinKurs & " and Семестр=" & iMinSemestr)))
                Dim iMinNumberPartWeek As Integer = CInt(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & iMinKurs & " and Семестр=" & iMinSemestr & " and НомерНедели=" & iMinNumberWeek)))
                Dim dOtsChF As Date = Convert.ToDateTime("31/08/" & fRUP.MyPlanRow.ГодНачалаПодготовки.ToString)
                ' For example, start year 2020, first week 2 and part 1 gives 31/08/2020 + 8 days
                ' = 08/09/2020.
                dOtsChF = DateAdd(Microsoft.VisualBasic.DateInterval.Day, (iMinNumberFirstWeek - 1) * 7 + iMinNumberPartWeek, dOtsChF)
                MonthCalendarGYP.SetDate(dOtsChF)
            End If
        End If
        If fRUP.EduDPO AndAlso fRUP.CountC = 1 Then
            ' A row is hidden by setting its height to zero, so only the matching editors remain
            ' visible.
            tlpDateGYP.RowStyles(0).Height = 0.0!
            Me.Height = 175
            Me.Text = "Период обучения"
            StartDateEdit.EditValue = FirstDate
            EndDateEdit.EditValue = EndDate
            EndDateEdit.Properties.MinValue = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, FirstDate)
            EndDateEdit.Properties.MaxValue = #12/31/9999#
        Else
            tlpDateGYP.RowStyles(1).Height = 0.0!
            Me.Height = 240
        End If
    End Sub

    Private Sub StartDateEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDateEdit.EditValueChanged
        FirstDate = CDate(StartDateEdit.EditValue)
        ' This keeps the end date at least one day after the new start.
        EndDateEdit.Properties.MinValue = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, FirstDate)
        EndDateEdit.Properties.MaxValue = #12/31/9999#
    End Sub

    Private Sub EndDateEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndDateEdit.EditValueChanged
        EndDate = CDate(EndDateEdit.EditValue)
    End Sub
End Class
