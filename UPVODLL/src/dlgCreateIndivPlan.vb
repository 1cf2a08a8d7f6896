' Edits the starting course and semester and the total and per-year OOP values of the plan held by
' the CRUP passed in. The constructor fills the selectors from the plan's counts and settings,
' then preselects every control from the plan rows, using defaults where values are unset. OK
' writes the four values back into the same rows and closes with OK, while Cancel closes without
' touching them.
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR

Public Class dlgCreateIndivPlan
    Private fRUP As CRUP

    Public Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        fRUP = vRUP

        Me.cmbCourse.Properties.Items.Clear()
        Me.cmbImestr.Properties.Items.Clear()

        For i = 1 To fRUP.CountC
            If Not fRUP.Settings.HideCourse(i) Then Me.cmbCourse.Properties.Items.Add(i.ToString)
        Next
        For i = 1 To fRUP.CountI : Me.cmbImestr.Properties.Items.Add(i.ToString) : Next

        ' The start course is raised to the first visible course, e.g. start course 1 with course
        ' 1 hidden gives 2.
        Me.cmbCourse.EditValue = Math.Max(fRUP.MyPlanRow.КурсНачалаОбуч, Int(Me.cmbCourse.Properties.Items(0)))
        Me.cmbImestr.EditValue = fRUP.MyPlanRow.СеместрНачалаОбуч
        ' With only one semester entry there is nothing to choose, so the selector and its label
        ' are hidden.
        If fRUP.CountI = 1 Then
            Me.cmbImestr.Visible = False
            Me.lblImestr.Visible = False
        End If

        Dim DefOOP As Integer = 0
        ' Forms not listed here leave the default at 0.
        Select Case fRUP.EduForm
            Case enumEduForm.efОчная : DefOOP = 240
            Case enumEduForm.efОчноЗаочная, enumEduForm.efПростЗаочная, enumEduForm.efПростОчно_Заочная : DefOOP = 120
            Case enumEduForm.efЗаочная : DefOOP = 300
            Case enumEduForm.efЭкстернат : DefOOP = 180
        End Select
        Me.numAllTrud.Value = If(fRUP.PlanParamRow.IsOOPItogNull OrElse fRUP.PlanParamRow.OOPItog = 0, DefOOP, fRUP.PlanParamRow.OOPItog)

        DefOOP = 60
        If fRUP.Settings.Indiv Then DefOOP = 70
        ' Sokr is checked last, so it overrides Indiv when both are set.
        If fRUP.Settings.Sokr Then DefOOP = 80
        ' A stored 60 counts as unset, so with Indiv on the field shows 70.
        Me.NumTrudInYear.Value = If(fRUP.PlanParamRow.IsOOPyearNull OrElse fRUP.PlanParamRow.OOPyear = 60, DefOOP, fRUP.PlanParamRow.OOPyear)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        fRUP.MyPlanRow.КурсНачалаОбуч = Me.cmbCourse.EditValue
        fRUP.MyPlanRow.СеместрНачалаОбуч = Me.cmbImestr.EditValue
        fRUP.PlanParamRow.OOPItog = Me.numAllTrud.Value
        fRUP.PlanParamRow.OOPyear = Me.NumTrudInYear.Value
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing is written back to the plan rows.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
