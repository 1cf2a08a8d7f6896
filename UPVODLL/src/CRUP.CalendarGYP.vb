' Converts the plan's schedule cells into one dated row per working day and syncs those days with
' the non-working holiday list. ConvertToCalendarGYP walks courses and semesters with a single
' running date, expanding each stored cell into daily rows. It then replaces the plan's old rows
' and merges uniform weeks back into one cell. UpdateNPDinGYP compares the daily rows with the
' holiday table, rewrites activity codes in both directions and shows a change log. Two smaller
' helpers adjust the load status before saving and add hidden parent-lookup columns to the
' professional-standards table.
Imports UPVODLL.Constants
Imports UPVODLL.Forms
Imports UPVODLL.EditValues
Imports UPVODLL.SpravClasses

Imports SOLBEFEN
Imports ELTARIOSupport
Imports ELTARIOSupport.Constants
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpreadsheet
Imports FlexCell

Partial Public Class CRUP

#Region "ГРАФИК УЧЕБНОГО ПРОЦЕССА"
#Region "Учебный график"
	''' <summary>
	''' Rebuilds every course and semester as day-level rows (six parts per week, Monday to
	''' Saturday), stamps them with the plan's graph code, and then collapses any week whose six
	''' days match into a single row.
	''' </summary>
	Public Sub ConvertToCalendarGYP(Optional ByVal isNewGYP As Boolean = False, Optional ByVal isFirstConvert As Boolean = False)
		' The running date is never reset between courses or semesters, so each semester starts on
		' the day after the previous one ended.
		Dim DateCalendar As Date = GYP.FirstDate(1, 1)
		Dim rowNew As dsSOLBEFEN.ПланыГрафикиЯчейкиRow
		Dim rowsGYP As dsSOLBEFEN.ПланыГрафикиЯчейкиRow()
		Dim NumberWeek As Integer
		For c As Integer = 1 To CountC
			Dim WeekNumber As Integer = DatePart(DateInterval.WeekOfYear, DateCalendar, FirstDayOfWeek.Monday) + If(DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday) = 7, 1, 0)
			Dim MonthNumber As Integer = DatePart(DateInterval.Month, DateCalendar, FirstDayOfWeek.Monday)
			Dim YearNumber As Integer = DatePart(DateInterval.Year, DateCalendar, FirstDayOfWeek.Monday)
			' Week counter restarts for each course; OldNumberWeek keeps the counter's value at
			' the start of the semester so week numbers can be stored relative to it.
			NumberWeek = 1
			For s As Integer = 1 To CountI
				Dim OldNumberWeek As Integer = NumberWeek
				Dim rowsP As dsSOLBEFEN.ПланыГрафикиЯчейкиRow() = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & c & " and Семестр=" & s, "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
				' Only consulted in the first-conversion DPO case with a single course, where
				' filling must stop at the end of the last semester.
				Dim SecondDateLastSemester As Date = GYP.LastDate(c, CountI)

				'Обновление даты первого дня в семестре
				GYP.UpdateFirstDateGYP(c, s, DateCalendar)
				For Each row As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In rowsP
					' A source cell covers 6 \ parts days: a whole-week cell (1 part) gives 6
					' daily rows, a 2-part cell gives 3, and a 6-part cell gives 1.
					For k As Integer = 1 To 6 \ row.КоличествоЧастейВНеделе
						If isFirstConvert AndAlso GYP.RUP.EduDPO AndAlso CountC = 1 Then
							' Exit For leaves only the day loop, but the date no longer advances,
							' so every later source cell also stops at once and adds nothing.
							If DateCalendar > SecondDateLastSemester OrElse (DateCalendar = SecondDateLastSemester AndAlso DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday) = 7) Then Exit For
						End If

						' With Monday as the first weekday, Sunday is 7; Sundays get no row and
						' the date moves on to Monday, which starts a new week.
						If DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday) = 7 Then
							If DateCalendar <> GYP.FirstDate(c, s) Then
								NumberWeek += 1
							Else
								' On a later semester's first date both counters rise together, so
								' the relative week number stays 1 instead of jumping.
								If s > 1 Then
									NumberWeek += 1
									OldNumberWeek += 1
								End If
							End If
							DateCalendar = DateAdd(DateInterval.Day, 1, DateCalendar)
						End If


						rowNew = PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
						' Relative week = NumberWeek - OldNumberWeek + 1; e.g. a semester starting
						' at running week 19 stores its 19th running week as week 1.
						rowNew.НомерНедели = CShort(NumberWeek - OldNumberWeek + 1)    'Учитывется переход на следующий учебный семестр
						rowNew.НомерЧастиНедели = CByte(DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday))
						rowNew.НомерПервойНедели = CShort(OldNumberWeek)      'Учитывется переход на следующий учебный семестр
						rowNew.DateElementGYP = DateCalendar
						rowNew.Курс = CShort(c)
						rowNew.Семестр = CByte(s)
						rowNew.КоличествоЧастейВНеделе = CByte(6)
						rowNew.КодВидаДеятельности = row.КодВидаДеятельности
						rowNew.Переаттестована = row.Переаттестована
						rowNew.IsDist = row.IsDist

						PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rowNew)

						' Stepping the date after adding the row means the check below looks at
						' the next calendar day.
						DateCalendar = DateAdd(DateInterval.Day, 1, DateCalendar)

						' Проверка нерабочих праздничных дней
						If DatePart(DateInterval.Day, DateCalendar, FirstDayOfWeek.Monday) = 31 AndAlso DatePart(DateInterval.Month, DateCalendar, FirstDayOfWeek.Monday) = 8 _
						   OrElse DatePart(DateInterval.Day, DateCalendar, FirstDayOfWeek.Monday) = 29 AndAlso DatePart(DateInterval.Month, DateCalendar, FirstDayOfWeek.Monday) = 2 Then
							' Runs only when no row exists yet for this course on the 31st of
							' August or the 29th of February, so a day written once is not written
							' again.
							If PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & c & " and DateElementGYP=#" & DateCalendar.ToString("MM/dd/yyyy") & "#").Length = 0 Then
								' Continue For skips to the next day iteration without adding the
								' extra row once the DPO end date has been passed.
								If isFirstConvert AndAlso GYP.RUP.EduDPO AndAlso CountC = 1 AndAlso (DateCalendar > SecondDateLastSemester OrElse (DateCalendar = SecondDateLastSemester) AndAlso DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday) = 7) Then Continue For
								If DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday) = 7 Then
									DateCalendar = DateAdd(DateInterval.Day, 1, DateCalendar)
									NumberWeek += 1
								End If
								' Unless building a new graph, that date gets an extra row copying
								' the current cell's activity, so the source cell's day count does
								' not use it up.
								If Not isNewGYP Then
									rowNew = PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
									rowNew.НомерНедели = CShort(NumberWeek - OldNumberWeek + 1)    'Учитывется переход на следующий учебный семестр
									rowNew.НомерЧастиНедели = CByte(DatePart(DateInterval.Weekday, DateCalendar, FirstDayOfWeek.Monday))
									rowNew.НомерПервойНедели = CShort(OldNumberWeek)      'Учитывется переход на следующий учебный семестр
									rowNew.DateElementGYP = DateCalendar
									rowNew.Курс = CShort(c)
									rowNew.Семестр = CByte(s)
									rowNew.КоличествоЧастейВНеделе = CByte(6)
									rowNew.КодВидаДеятельности = row.КодВидаДеятельности
									rowNew.Переаттестована = row.Переаттестована
									rowNew.IsDist = row.IsDist

									PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rowNew)

									DateCalendar = DateAdd(DateInterval.Day, 1, DateCalendar)
								End If
							End If
						End If
					Next
				Next
			Next
		Next
		' Old rows of this graph are deleted before the new rows get the code; in the other order
		' the fresh rows would be selected and deleted too.
		rowsGYP = CType(PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика=" & GetValueIsDBNull(MyPlanRow("КодГрафика"))), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
		For Each row As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In rowsGYP
			row.Delete()
		Next
		For Each rowEmpty As DataRow In PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика is null")
			CType(rowEmpty, dsSOLBEFEN.ПланыГрафикиЯчейкиRow)("КодГрафика") = MyPlanRow("КодГрафика")
		Next
		For c As Integer = 1 To CountC
			For s As Integer = 1 To CountI
				' Merge pass: each week is checked from its Monday row, and weeks without a Monday
				' row are skipped.
				For k As Integer = 1 To GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & c & " and Семестр=" & s))
					rowsGYP = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & c & " and Семестр=" & s & " and НомерНедели=" & k & " and НомерЧастиНедели=1"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
					If rowsGYP.Length = 0 Then Continue For
					Dim RowL As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = rowsGYP(0)
					Dim Flag As Boolean = False
					' One missing day or one differing activity code keeps the week split into
					' days.
					For s1 As Integer = 2 To GYP.MaxCountD
						Dim rows2 As dsSOLBEFEN.ПланыГрафикиЯчейкиRow() = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & c & " and Семестр=" & s & " and НомерНедели=" & k & " and НомерЧастиНедели=" & s1), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
						If rows2.Length = 0 OrElse RowL.КодВидаДеятельности <> rows2(0).КодВидаДеятельности Then
							Flag = True
							Exit For
						End If
					Next
					If Flag Then Continue For
					' All days match, so the Monday row becomes the whole-week cell and the other
					' day rows are removed.
					RowL.КоличествоЧастейВНеделе = CByte(1)
					rowsGYP = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & c & " and Семестр=" & s & " and НомерНедели=" & k & " and НомерЧастиНедели>1"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
					For Each row As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In rowsGYP
						row.Delete()
					Next
				Next
			Next
		Next
	End Sub

	''' <summary>
	''' Updates holiday cells in the daily rows: cells marked with code 15 whose date is no longer a
	''' holiday get back a neighbouring activity, and holiday dates get code 15. Each change is
	''' logged to a table shown in frmLogChanges.
	''' </summary>
	Public Sub UpdateNPDinGYP()
		Dim TablePr As dsSOLBEFEN.НерабочиеПраздничныеДниDataTable = DRANOLOR.classes.clsNPD.FillData(Constants.OfflineDB)
		Dim NewTable As New DataTable()

		Dim DateLastNpd As Date = GetValueIsDBNull(TablePr.Compute("Max(ДатаНПД)", ""))
		' The last schedule date ignores cells with code 13, so the holiday range checked ends at
		' the last date with another activity.
		Dim DateLastGYP As Date = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодВидаДеятельности<>" & 13))

		Dim ExistNextGYP As String = ""

		' When holiday data ends in an earlier year than the schedule, collects each missing
		' academic year as "i-(i+1)" for the warning below.
		If DatePart(DateInterval.Year, DateLastNpd, FirstDayOfWeek.Sunday) < DatePart(DateInterval.Year, DateLastGYP, FirstDayOfWeek.Sunday) Then
			For i As Integer = DatePart(DateInterval.Year, DateLastNpd, FirstDayOfWeek.Sunday) To DatePart(DateInterval.Year, DateLastGYP, FirstDayOfWeek.Sunday) - 1
				ExistNextGYP &= If(ExistNextGYP = "", "", ", ") & i.ToString & "-" & (i + 1).ToString
			Next
		End If

		' Добавление столбцов
		AddColumn(NewTable, "Course", Type.GetType("System.Int32"))
		AddColumn(NewTable, "Date", Type.GetType("System.DateTime"))
		AddColumn(NewTable, "PrSymbol", Type.GetType("System.String"))
		AddColumn(NewTable, "NewSymbol", Type.GetType("System.String"))

		' Holds the replacement code; when no earlier cell is found it keeps the value from the
		' previous iteration, starting at 1.
		Dim PriviousKVD As Integer = 1
		For Each row In CType(PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & 15, "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())

			' A code-15 cell that still falls on a listed holiday stays as it is.
			If TablePr.Select("ДатаНПД=#" & row.DateElementGYP.ToString("MM/dd/yyyy") & "#").Length > 0 Then Continue For

			' Finds the nearest earlier position in the same course and semester not coded 15: the
			' latest week before this cell, then the last part of that week (limited to earlier
			' parts when it is the same week).
			Dim LastWeeK As Integer = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & row.Курс & " and Семестр=" & row.Семестр &
															 " and (НомерНедели<" & row.НомерНедели & " or (НомерНедели=" & row.НомерНедели & " and НомерЧастиНедели<" & row.НомерЧастиНедели & ")) and КодВидаДеятельности<>" & 15))
			Dim LastPos As Integer = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & row.Курс & " and Семестр=" & row.Семестр &
															" and НомерНедели=" & LastWeeK & If(LastWeeK <> row.НомерНедели, "", " and НомерЧастиНедели<" & row.НомерЧастиНедели) & " and КодВидаДеятельности<>" & 15))

			Dim RowsLastPoz As dsSOLBEFEN.ПланыГрафикиЯчейкиRow() = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & row.Курс & " and Семестр=" & row.Семестр &
															" and НомерНедели=" & LastWeeK & " and НомерЧастиНедели=" & LastPos, "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
			If RowsLastPoz.Length > 0 Then PriviousKVD = RowsLastPoz(0).КодВидаДеятельности

			Dim RowNew As DataRow = NewTable.NewRow
			RowNew("Course") = row.Курс
			RowNew("Date") = row.DateElementGYP
			RowNew("PrSymbol") = GYP.Symbol(row.КодВидаДеятельности).Name & If(GYP.Symbol(row.КодВидаДеятельности).Symbol <> "", " (" & GYP.Symbol(row.КодВидаДеятельности).Symbol & ")", "")
			RowNew("NewSymbol") = GYP.Symbol(PriviousKVD).Name & If(GYP.Symbol(PriviousKVD).Symbol <> "", " (" & GYP.Symbol(PriviousKVD).Symbol & ")", "")
			NewTable.Rows.Add(RowNew)

			' Logged first with old and new names, then the cell takes the preceding activity
			' code.
			row.КодВидаДеятельности = PriviousKVD
		Next

		Dim Flag As Boolean = False
		' Only holidays up to the last schedule date are considered; only the first cell found on
		' each date is processed.
		For Each row As dsSOLBEFEN.НерабочиеПраздничныеДниRow In CType(TablePr.Select("ДатаНПД<=#" & DateLastGYP.ToString("MM/dd/yyyy") & "#"), dsSOLBEFEN.НерабочиеПраздничныеДниRow())
			Dim RowsGYP As dsSOLBEFEN.ПланыГрафикиЯчейкиRow() = CType(PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP=#" & row.ДатаНПД.ToString("MM/dd/yyyy") & "#"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
			' Обрабатываются ячейки, попадающие под нерабочие праздничные дни
			' Если ячейка является НПД, ячейка объединения или сами объединенные ячейки
			If RowsGYP.Length > 0 AndAlso RowsGYP(0).КоличествоЧастейВНеделе = 6 AndAlso PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & RowsGYP(0).Курс & " and КодВидаДеятельности<>" & 13).Length > 0 Then
				' A date already marked 15 is set again but not logged, so the log lists real
				' changes only.
				If RowsGYP(0).КодВидаДеятельности <> 15 Then
					Dim RowNew As DataRow = NewTable.NewRow
					RowNew("Course") = RowsGYP(0).Курс
					RowNew("Date") = row.ДатаНПД
					RowNew("PrSymbol") = GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Name & If(GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Symbol <> "", " (" & GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Symbol & ")", "")
					RowNew("NewSymbol") = GYP.Symbol(15).Name & " (" & GYP.Symbol(15).Symbol & ")"
					NewTable.Rows.Add(RowNew)
				End If
				RowsGYP(0).КодВидаДеятельности = 15
				Flag = True
			Else
				' When the date's cell is merged or missing, finds the latest course, semester and
				' week on or before that date.
				Dim LastCourse As Integer = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(Курс)", "DateElementGYP<=#" & row.ДатаНПД.ToString("MM/dd/yyyy") & "#"))
				Dim LastSemestr As Integer = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(Семестр)", "Курс=" & LastCourse & " and DateElementGYP<=#" & row.ДатаНПД.ToString("MM/dd/yyyy") & "#"))
				Dim LastWeek As Integer = GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LastCourse & " and Семестр=" & LastSemestr & " and DateElementGYP<=#" & row.ДатаНПД.ToString("MM/dd/yyyy") & "#"))
				' A week not already split into six days is unmerged first, then re-queried so the
				' lookup sees the table as it is after UnMerge.
				If LastWeek > 0 AndAlso GYP(LastCourse)(LastSemestr)(LastWeek).CountD <> 6 AndAlso PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LastCourse & " and КодВидаДеятельности<>" & 13).Length > 0 Then
					GYP(LastCourse)(LastSemestr)(LastWeek).UnMerge(6, True)
					RowsGYP = CType(PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP=#" & row.ДатаНПД.ToString("MM/dd/yyyy") & "#"), dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
					If RowsGYP.Length > 0 Then
						If RowsGYP(0).КодВидаДеятельности <> 15 Then
							Dim RowNew As DataRow = NewTable.NewRow
							RowNew("Course") = RowsGYP(0).Курс
							RowNew("Date") = row.ДатаНПД
							RowNew("PrSymbol") = GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Name & If(GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Symbol <> "", " (" & GYP.Symbol(RowsGYP(0).КодВидаДеятельности).Symbol & ")", "")
							RowNew("NewSymbol") = GYP.Symbol(15).Name & " (" & GYP.Symbol(15).Symbol & ")"
							NewTable.Rows.Add(RowNew)
						End If
						RowsGYP(0).КодВидаДеятельности = 15
						Flag = True
					End If
				End If
			End If
		Next

		' The missing-years warning takes priority; the "nothing to update" message appears only
		' when holidays were matched and nothing changed.
		If ExistNextGYP <> "" Then
			MsgBox("Отсутствует информация о нерабочих праздничных днях на следующие учебные года: " & ExistNextGYP, vbExclamation, "Внимание")
		ElseIf Flag AndAlso NewTable.Rows.Count = 0 Then
			MsgBox("Обновление нерабочих праздничных дней не требуется! Даты в графике указаны верно", vbInformation, "Сообщение")
		End If
		' The change log opens whenever there are changes, even after the warning.
		If NewTable.Rows.Count > 0 Then
			Dim _frmLogChanges As New frmLogChanges(NewTable)
			_frmLogChanges.Show()
		End If
	End Sub

#End Region
#End Region

#Region "Контингент обучающихся"

	''' <summary>
	''' Before saving, a load status of 2 drops to 1 when courses with contingent have changed; any
	''' other status or a null one is left alone.
	''' </summary>
	Public Sub ChangeStatusBeforeSave()
		If Not MyPlanRow.IsСтатусВНагрузкеNull AndAlso MyPlanRow.СтатусВНагрузке = 2 AndAlso MyWS.HasChangesOnCorsesWithContingent() Then
			MyPlanRow.СтатусВНагрузке = 1
		End If
	End Sub

#End Region

#Region "Результаты освоения программы"

  ''' <summary>
  ''' Adds four hidden computed columns that read values from parent rows through the named
  ''' relations. Each is created only if missing, so repeated calls change nothing, and Hidden
  ''' mapping keeps them out of XML written from the dataset.
  ''' </summary>
  Public Sub AddColumnSortPS()
   Dim table As DataTable = PlanDS.ПланыКомпетенцииПрофСтандарты
   If table.Columns("НомерВГруппе") Is Nothing Then
    AddColumn(table, "НомерВГруппе", Type.GetType("System.String"))
    table.Columns("НомерВГруппе").Expression = "Parent(FK_псСтандарты_ПланыКомпетенцииПрофСтандарты).НомерВГруппе"
    table.Columns("НомерВГруппе").ColumnMapping = MappingType.Hidden
   End If

   If table.Columns("ШифрОТФ") Is Nothing Then
    AddColumn(table, "ШифрОТФ", Type.GetType("System.String"))
    table.Columns("ШифрОТФ").Expression = "Parent(FK_псОбобщенныеФункции_ПланыКомпетенцииПрофСтандарты).Шифр"
    table.Columns("ШифрОТФ").ColumnMapping = System.Data.MappingType.Hidden
   End If

   If table.Columns("ШифрТФ") Is Nothing Then
    AddColumn(table, "ШифрТФ", Type.GetType("System.String"))
    table.Columns("ШифрТФ").Expression = "Parent(FK_псФункции_ПланыКомпетенцииПрофСтандарты).Шифр"
    table.Columns("ШифрТФ").ColumnMapping = System.Data.MappingType.Hidden
   End If

   If table.Columns("ТипХФ") Is Nothing Then
    AddColumn(table, "ТипХФ", Type.GetType("System.Int32"))
    table.Columns("ТипХФ").Expression = "Parent(FK_псХарактеристикиФункций_ПланыКомпетенцииПрофСтандарты).Тип"
    table.Columns("ТипХФ").ColumnMapping = MappingType.Hidden
   End If
  End Sub
#End Region

End Class
