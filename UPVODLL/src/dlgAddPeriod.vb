' Provides a dialog for picking one or more course/semester terms of a plan section and entering
' results, credit units, hours and a date range, either for a new entry or to edit an existing
' period row. The constructors store the design object, dataset and section, then Fill builds the
' checkable term list and GUITuning decides whether credit units drive the hours. After the dialog
' closes the caller reads Terms, Results, ZE, Hours, DBeg and DEnd. On OK, the closing handler
' looks for existing rows for each checked term, and the date editors check year range and order.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Windows.Forms

Public Class dlgAddPeriod
	Private Property Data() As dsSOLBEFEN
	Private ReadOnly Property Rup() As CRUP
		Get
			Return DesRup.RUP
		End Get
	End Property
	Private Theme As ПланыРазделыRow = Nothing
	''' <summary>
	''' Only the editing constructor sets Period, and a non-Nothing value switches Fill and the
	''' closing check into edit mode.
	''' </summary>
	Private Period As ПланыРазделыПериодыRow = Nothing
	Private DesRup As CGD_RUP = Nothing

	Public Sub New(ByVal drup As CGD_RUP, ByVal data As dsSOLBEFEN, ByVal th As ПланыРазделыRow)
		Me.InitializeComponent()
		DesRup = drup
		Me.Theme = th
		Me.Data = data
		Fill()
		GUITuning()
	End Sub

	Public Sub New(ByVal drup As CGD_RUP, ByVal data As dsSOLBEFEN, ByVal nc As ПланыРазделыПериодыRow)
		Me.InitializeComponent()
		DesRup = drup
		Me.Period = nc
		' If no section matches the period's section key, Theme stays Nothing and the closing
		' handler skips its duplicate check.
		Me.Theme = data.ПланыРазделы.FindByКод(nc.КодРаздела)
		Me.Data = data
		Fill()
		GUITuning()
	End Sub
	Private Sub GUITuning()
		' In credit-unit mode the ZE panel is shown and hours become read-only, because
		' txtZE_EditValueChanged computes them.
		Dim visible As Boolean = (DesRup.DNIRAsp.TrudMode = CGD_RUP.eTrudMode.ZE AndAlso Not Rup.IsWithoutZE)
		pZE.Visible = visible
		txtHours.ReadOnly = visible
	End Sub
	Public Sub Fill()
		Dim u As Integer
		For i As Integer = 1 To Rup.CountC
			For j As Integer = 1 To Rup.CountI
				' u numbers terms consecutively across courses: with CountI = 2, course 2 semester
				' 1 gives u = 3, which is matched against СкрытьПериод rows of Тип 1.
				u = (i - 1) * Rup.CountI + j
				If Not Rup.Settings.HideCourse(i) Then
                    ' An item is disabled when its term is hidden for this plan, or, when editing,
                    ' when it differs from the period's own term (a null course or semester counts
                    ' as 1), so an edit cannot move to another term.
                    Dim flag As Boolean = (Data.СкрытьПериод.Select("КодПлана=" & Rup.MyWS.PRow.Код & " and Номер=" & u & " and Тип=" & 1).Length > 0) OrElse (Not Period Is Nothing AndAlso (If(Period.IsКурсNull, 1, Period.Курс) <> i OrElse If(Period.IsСеместрNull, 1, Period.Семестр) <> j))

                    chkCmbImestr.Properties.Items.Add("Курс " & i & ", семестр " & j, CheckState.Unchecked, Not flag)

                    Dim item As DevExpress.XtraEditors.Controls.CheckedListBoxItem = chkCmbImestr.Properties.Items(chkCmbImestr.Properties.Items.Count - 1)
                    ' Storing a Term in the item's Tag lets Terms recover course and semester
                    ' without parsing the caption.
                    Dim t As New Term(i, j)
                    If Not item Is Nothing Then
                        item.Tag = t
                    End If
                    If Not Period Is Nothing Then
                        Dim course As Integer = If(Period.IsКурсNull, 1, Period.Курс)
                        Dim sem As Integer = If(Period.IsСеместрNull, 1, Period.Семестр)
                        If t.Course = course AndAlso t.Semester = sem Then
                            item.CheckState = CheckState.Checked
                        End If
                    End If
				End If
			Next
		Next
		' In edit mode, null credit units and hours show as 1, and null dates leave the editors
		' unchanged.
		If Not Me.Period Is Nothing Then
			Me.numC.Value = If(Period.IsКурсNull, 1, Period.Курс)
			Me.numSem.Value = If(Period.IsСеместрNull, 1, Period.Семестр)
			Me.txtResults.Text = Period.Результаты
			Me.txtZE.Text = If(Period.IsТрудоемкостьЗЕNull, 1, Period.ТрудоемкостьЗЕ)
			' Hours are assigned after ZE, so the stored hours replace whatever the ZE change
			' handler computed.
			Me.txtHours.Text = If(Period.IsТрудоемкостьЧасовNull, 1, Period.ТрудоемкостьЧасов)
			If Not Period.IsСрокСNull Then Me.dateBeg.DateTime = Period.СрокС
			If Not Period.IsСрокПоNull Then Me.dateEnd.DateTime = Period.СрокПо
		End If
	End Sub

	''' <summary>
	''' Term(0, 0) marks an item without a usable tag, and Terms drops any term whose course is 0.
	''' </summary>
	Private Function GetTerm(ByVal chi As DevExpress.XtraEditors.Controls.CheckedListBoxItem) As Term
		If chi.Tag Is Nothing Then Return New Term(0, 0)
		Dim t As Term = TryCast(chi.Tag, Term)
		If t Is Nothing Then Return New Term(0, 0)
		Return t
	End Function

	Private Sub dlgAddPeriod_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
		For Each term As Term In Terms
			If Not Theme Is Nothing Then
				' When editing, the period's own row is excluded by Код, so saving it unchanged
				' does not count as a duplicate.
				If Data.ПланыРазделыПериоды.Select("КодРаздела=" & Theme.Код & " AND Курс = " & term.Course & " AND Семестр = " & term.Semester & If(Not Period Is Nothing, " AND Код <> " & Period.Код, "")).Length > 0 Then
                    ' Yes cancels the close so the user can correct the values, and No turns the
                    ' result into Cancel. Either way, only the first conflicting term is reported.
                    If MessageBox.Show("Данные для " & If(Rup.CountI > 1, term.Semester & "-го семестра ", "") & term.Course & "-го курса уже имеются в текущем разделе. Хотите исправить значения? Иначе добавление будет отменено.", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then e.Cancel = True Else DialogResult = Windows.Forms.DialogResult.Cancel
					Return
				End If
			End If
		Next
	End Sub

	Public ReadOnly Property Terms() As Term()
		Get
            Dim t As New List(Of Term)()
			For Each chi As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbImestr.Properties.Items
                If chi.CheckState = CheckState.Checked Then
					Dim term As Term = GetTerm(chi)
					If term.Course <> 0 Then t.Add(term)
				End If
			Next
			Return t.ToArray()
		End Get
	End Property
	Public ReadOnly Property Results() As String
		Get
			Return txtResults.Text
		End Get
	End Property
	Public ReadOnly Property ZE() As Decimal
		Get
			Return GetSingleValueFromText(Me.txtZE.Text)
		End Get
	End Property
	Public ReadOnly Property Hours() As Decimal
		Get
			Return GetSingleValueFromText(Me.txtHours.Text)
		End Get
	End Property
	Public ReadOnly Property DBeg() As Date?
		Get
			' An empty editor yields the default date, which is reported as no value.
			If dateBeg.DateTime = Nothing Then Return Nothing
			Return dateBeg.DateTime
		End Get
	End Property
	Public ReadOnly Property IsCorrectDBeg() As Boolean
		Get
			' True when the date is empty or its year lies from 2000 to 2100.
			Return Not (dateBeg.DateTime <> Nothing AndAlso (DBeg.Value.Year < 2000 OrElse DBeg.Value.Year > 2100))
		End Get
	End Property
	Public ReadOnly Property DEnd() As Date?
		Get
			If dateEnd.DateTime = Nothing Then Return Nothing
			Return dateEnd.DateTime
		End Get
	End Property
	Public ReadOnly Property IsCorrectDEnd() As Boolean
		Get
			Return Not (dateEnd.DateTime <> Nothing AndAlso (DEnd.Value.Year < 2000 OrElse DEnd.Value.Year > 2100))
		End Get
	End Property

	Private Sub txtZE_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZE.EditValueChanged
		Dim sZE As Single = GetSingleValueFromText(txtZE.Text)
		' Hours equal credit units times HInZet, e.g. 3 units with HInZet of 36 give 108.
		txtHours.Text = sZE * Rup.Norms.HInZet
	End Sub

	''' <summary>
	''' An empty end date always passes. The range check and the order check can both cancel the
	''' focus change, so both messages may appear.
	''' </summary>
	Private Sub dateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dateEnd.Validating
		If DEnd Is Nothing Then Exit Sub
		If Not IsCorrectDEnd Then
            MessageBox.Show("Некорректная дата окончания (дата ограничена 2000-2100 годами)! Исправьте значение", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			e.Cancel = True
		End If
		If Not DBeg Is Nothing Then
            If DBeg > DEnd Then
                MessageBox.Show("Дата начала не может быть больше даты окончания! Исправьте значение", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
            End If
		End If
	End Sub

	''' <summary>
	''' Mirrors dateEnd_Validating, so the order rule is enforced whichever date is edited last.
	''' </summary>
	Private Sub dateBeg_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dateBeg.Validating
		If DBeg Is Nothing Then Exit Sub
		If Not IsCorrectDBeg Then
            MessageBox.Show("Некорректная дата начала (дата ограничена 2000-2100 годами)! Исправьте значение", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			e.Cancel = True
		End If
		If Not DEnd Is Nothing Then
            If DBeg > DEnd Then
                MessageBox.Show("Дата начала не может быть больше даты окончания! Исправьте значение", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
            End If
		End If
	End Sub
End Class
