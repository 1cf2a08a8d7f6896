' Edits the plan's structure in DevExpress grids: removing the work types in
' fRUP.Plan.CollVZInSes, converting a discipline to a row with parts and back, inserting a row,
' and swapping a row with its neighbour. The grid methods read the focused row of the focused view
' and detach grid event handlers. They hand the data change to fModPlan or MoveRow, then reattach
' the handlers and restore focus, expansion, scroll and summaries. DeleteVZPAtt works on
' fRUP.PlanDS directly: it validates, asks for confirmation, subtracts hours, deletes rows, and
' finally rebuilds the level tables and grids.
Imports SOLBEFEN.MMISConst
Imports SOLBEFEN.[Global]
Imports System.Data
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors

Partial Public Class CGDPlanModule
#Region "Свойства и переменные"

#End Region


#Region "Функции"
	''' <summary>
	''' Returns False and changes nothing if a work type with a non-empty column has hours on a row
	''' listed with КодЗапрета=1, or if the user cancels. Otherwise it removes the hours of every
	''' type in CollVZInSes and returns True.
	''' </summary>
	Public Function DeleteVZPAtt() As Boolean
		Dim MessageStr As String = ""
		For Each VZ As cVidZan In fRUP.Plan.CollVZInSes
			If fRUP.ModulPlan.IsEmptyColumn(VZ.ID) = False Then
				Dim Str As String = ""
				' Joins the locked КодСтроки values into an IN list, e.g. rows 5 and 9 give "5,
				' 9". With no locked rows Str stays empty and the hours check is skipped.
				For Each RowPlanObj As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow In fRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодЗапрета=1")
					Str &= If(Str = "", "", ", ") & RowPlanObj.КодСтроки
				Next
				' Only hours with КодТипаЧасов=1, a positive Количество, a course, and a semester
				' or session block the removal.
				If Str <> "" AndAlso fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта IN (" & Str & ") and КодВидаРаботы=" & VZ.ID & " and КодТипаЧасов=1" & " and IsNull(Курс,0)>0 and " & "(IsNull(Семестр,0)>0 or IsNull(Сессия,0)>0) and " & "IsNull(Количество,0)>0").Length > 0 Then
					MessageBox.Show("Невозможно исключить из плана вид занятий/работ: " & VZ.Name & " , так как по нему указаны часы в плане и наложен запрет на их редактирование.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Return False
				End If
				' Only types with a non-empty column are named in the confirmation; the others are
				' removed without being listed.
				MessageStr &= vbCrLf & "- " & VZ.Name
			End If
		Next
		If MessageStr <> "" Then
			If MessageBox.Show("Вы действительно хотите отключить детализацию часов промежуточной аттестации? " & "В плане имеются часы по следующим видам занятий/работ:" & MessageStr & vbCrLf & "Если продолжить операцию, то данные по этим видам занятий/работ будут потеряны. Хотите продолжить?" & vbCrLf & "OK - продолжить операцию" & vbCrLf & "Отмена - отменить операцию", "Внимание!", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
				Return False
			End If
		End If
		fRUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
		Dim CollVZInSes = fRUP.Plan.CollVZInSes
		' These IDs fill the IN lists of every Compute below.
		Dim ColCollVZInSes() As Integer = CollVZInSes.Select(Function(vz) vz.ID).ToArray
		Dim RowPlanObj_St() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.Select("IsNull(ЧасовПоЗЕТ,0)>0")
		For Each RowST As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In RowPlanObj_St
			' Lowers ЧасовПоЗЕТ by the removed types' hours. Hours are counted by session when
			' fRUP.CountS > 0, otherwise by semester. For example, 144 with 10 and 8 removed hours
			' becomes 126. Compute yields DBNull when nothing matches, so the result passes
			' through GetValueIsDBNull.
			RowST.ЧасовПоЗЕТ -= GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта = " & RowST.Код & " AND КодВидаРаботы IN (" & String.Join(",", ColCollVZInSes) & ") and КодТипаЧасов=1" & " and IsNull(Количество,0)>0 AND " & "IsNull(Курс,0)>0 and " & If(fRUP.CountS > 0, "IsNull(Сессия,0)>0", "IsNull(Семестр,0)>0")))
			For Kurs As Integer = 1 To fRUP.CountC
				If fRUP.CountS > 0 Then
					Dim sumSubjAtt As Decimal = 0
					For Ses As Integer = 1 To fRUP.CountS
						' In session layout, the КодВидаРаботы=1000 row of each course and session
						' loses the removed hours of that same cell.
						Dim Row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & RowST.Код & " AND КодВидаРаботы = 1000 and КодТипаЧасов=1" & " and IsNull(Количество,0)>0 AND IsNull(Курс,0)=" & Kurs & " and IsNull(Сессия,0)=" & Ses)
						' If no positive 1000 row exists for the cell, nothing is subtracted there
						' and the amount is not added to sumSubjAtt.
						If Row.Length > 0 Then
							Dim CountObj As Decimal = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта = " & RowST.Код & " AND КодВидаРаботы IN (" & String.Join(",", ColCollVZInSes) & ") and КодТипаЧасов=1" & " AND IsNull(Курс,0)=" & Kurs & " and IsNull(Сессия,0)=" & Ses))
							sumSubjAtt += CountObj
							If CountObj > 0 Then
								Row(0).Количество -= CountObj
							End If
						End If
					Next
					If sumSubjAtt > 0 Then
						' The course total is also taken from the course's 1000 row with Семестр=1
						' and Сессия=0. For example, sessions holding 4 and 6 removed hours lower
						' those rows by 4 and 6 and this row by 10.
						Dim Row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & RowST.Код & " AND КодВидаРаботы = 1000 and КодТипаЧасов=1" & " and IsNull(Количество,0)>0 AND IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=1 and IsNull(Сессия,0)=0")
						If Row.Length > 0 Then
							Row(0).Количество -= sumSubjAtt
						End If
					End If
				Else
					' семестровая
					For Sem As Integer = 1 To fRUP.CountI
						' In semester layout, each course and semester 1..fRUP.CountI gets the
						' same subtraction from its own 1000 row.
						Dim Row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & RowST.Код & " AND КодВидаРаботы = 1000 and КодТипаЧасов=1" & " and IsNull(Количество,0)>0 AND IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & Sem)
						If Row.Length > 0 Then
							Dim CountObj = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта = " & RowST.Код & " AND КодВидаРаботы IN (" & String.Join(",", ColCollVZInSes) & ") and КодТипаЧасов=1" & " AND IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & Sem))
							If CountObj > 0 Then
								Row(0).Количество -= CountObj
							End If
						End If
					Next
				End If
			Next
		Next

		'Если все вместе то выполняется неверно
		Dim BasePredmet As Integer

		' Deletion runs only after all subtraction, because the Compute sums above read the hour
		' rows this loop deletes.
		For Each VZ As cVidZan In CollVZInSes
			BasePredmet = 0
			' BasePredmet is reset to 0 each pass, so only the selection row with ВидРаботы=0 is
			' matched.
			Dim VRow As SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow = fRUP.PlanDS.ВыбранныеВидыРабот.FirstOrDefault(Function(r) r.ВидРаботы = BasePredmet And r.КодВидаРабот = VZ.ID)

			If VRow IsNot Nothing Then
				Dim rdelcol As DataRow = fRUP.Plan.TableVZ.Rows.Find(VRow.КодВидаРабот)
				'Удаляем в таблице планы (значение вида работы)
				If rdelcol IsNot Nothing Then
					' Type 108 keeps its TableVZ row, its ВыбранныеВидыРабот row and its CollVZ
					' entry; only its hour rows are deleted.
					If VZ.ID <> 108 Then rdelcol.Delete()
				End If
				'Удаление новых часов
				Dim ДельСтроки_Новыеч() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & VRow.КодВидаРабот)
				For Each ДельСтрока As DataRow In ДельСтроки_Новыеч
					ДельСтрока.Delete()
				Next


				'Удаление РУП
				If VZ.ID <> 108 Then
					VRow.Delete()
				End If
			End If
			If VZ.ID <> 108 Then fRUP.Plan.CollVZ.Remove(VZ.ID.ToString)
		Next
		'Пересчитываем предметы и считаем общие часы
		For LvlNum As Integer = fRUP.CountLevel To 1 Step -1
			' Level tables are cleared from the deepest level up to 1. ImportInfoInMyTables and
			' FillParentRows then rebuild them from the reduced hours.
			fRUP.ModulPlan(LvlNum).Clear()
		Next
		fRUP.ModulPlan.ImportInfoInMyTables(False, True, False)
		fRUP.ModulPlan.FillParentRows(True, False)
		'Удаление не нужного ВидРаботы
		For Each TableVZRow As DataRow In fRUP.Plan.TableVZ.Select
			' Drops any TableVZ row whose IdVZ no longer resolves through GetVZ.
			If fRUP.Plan.GetVZ(CInt(TableVZRow("IdVZ"))) Is Nothing Then
				TableVZRow.Delete()
			End If
		Next

		fRUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
		' All four grids are unbound before AddColumnVZ and the Rebuild calls.
		PDes.DPlanModule.MainGrid.GridControl.DataSource = Nothing
		PDes.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
		PDes.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
		PDes.DPrPreparing.Grid.GridControl.DataSource = Nothing

		fRUP.AddColumnVZ()
		PDes.DPlanModule.Rebuild()
		PDes.DPrPreparing.Rebuild()
		PDes.DCourse.Rebuild()

		' The week header is refreshed only when the new-plan tab is the selected one.
		If PDes.Form.TabMain.TabPages(PDes.Form.TabMain.SelectedIndex).Name = PDes.Form.tpNewPlan.Name Then
			PDes.DPlanModule.SetWeeksInHeader()
		End If
		UpdateGridHeight(-1, 100000, True)
		Return True
	End Function
#End Region

#Region "Преобразование в дисциплину с частями"
	''' <summary>
	''' Rows of TypeObject.Item3 are left untouched, and rows with an empty Name are refused. When
	''' the focused view is a detail view, the handlers of its grid's main view are removed and
	''' restored too. Each RemoveHandler_Grid result string is handed back to AddHandler_Grid.
	''' </summary>
	Public Sub ConvertToMainDisc()
		Dim HorizontScrollValue As Integer
		Dim FMainViewIndex As Integer
		Dim MainView As DevExpress.XtraGrid.Views.Grid.GridView
		Dim dRow As DataRow
		' The scroll position is saved here and restored at the end together with the grid
		' location.
		HorizontScrollValue = FVScrollBar.Value
		MainView = MainGridControl.FocusedView
		FMainViewIndex = MainView.GridControl.FocusedView.FocusedRowHandle
		dRow = MainView.GridControl.FocusedView.GetFocusedDataRow
		If dRow Is Nothing Then
			MsgBox("Не удалось преобразовать дисциплину в заголовок.", MsgBoxStyle.Exclamation, "Предупреждение")
			Exit Sub
		End If
		If Not dRow("TypeObject") = TypeObject.Item3 Then
			If dRow("Name") = "" Then
				MsgBox("Перейдите в строку существующей дисциплины!", MsgBoxStyle.Exclamation, "Предупреждение")
				Exit Sub
			End If

			Dim strGridHandlers As String = RemoveHandler_Grid(MainView, False)
			Dim strBarManHandlers As String = ""
			If Not MainView.Equals(MainView.GridControl.MainView) Then
				Dim MainGC As DevExpress.XtraGrid.GridControl = MainView.GridControl
				Dim MainGV As DevExpress.XtraGrid.Views.Grid.GridView = MainGC.MainView
				strBarManHandlers = RemoveHandler_Grid(MainGV, False)
				MainGC.MainView = MainGV
			End If

			MainGridFooter.BeginDataUpdate()
			' A True result clears the focused handle of the view below.
			Dim bFocusMainView As Boolean = fModPlan.ConvertToMainDisc(dRow)
			MainGridFooter.EndDataUpdate()

			MainView.ExpandMasterRow(FMainViewIndex)

			If bFocusMainView Then
				MainView.FocusedRowHandle = -1
			End If
			' After conversion, focus moves to the first child in the grid of level LevelNum+1, on
			' its Name column. Its index in fModPlan's table is turned into a grid handle.
			Dim ChildrenRows() As DataRow = dRow.GetChildRows("Children_" & dRow("LevelNum"))

			If ChildrenRows.Length > 0 Then
				GridColl(dRow("LevelNum") + 1).Focus()
				Dim RowIndex As Integer = fModPlan(dRow("LevelNum") + 1).Rows.IndexOf(ChildrenRows(0))
				GridColl(dRow("LevelNum") + 1).FocusedRowHandle = GridColl(dRow("LevelNum") + 1).GetRowHandle(RowIndex)
				GridColl(dRow("LevelNum") + 1).FocusedColumn = GridColl(dRow("LevelNum") + 1).Columns("Name")
			End If

			AddHandler_Grid(MainView, strGridHandlers, False)
			If Not MainView.Equals(MainView.GridControl.MainView) Then
				Dim MainGC As DevExpress.XtraGrid.GridControl = MainView.GridControl
				Dim MainGV As DevExpress.XtraGrid.Views.Grid.GridView = MainGC.MainView
				AddHandler_Grid(MainGV, strBarManHandlers, False)
				MainGC.MainView = MainGV
			End If

			MainGrid.UpdateGroupSummary()
			MainGridFooter.UpdateTotalSummary()
			FVScrollBar.Value = HorizontScrollValue
			' Keeps the grid offset equal to the restored scroll, e.g. Value 120 puts the control
			' at Y = -120.
			FMainGridControl.Location = New Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)
		End If
	End Sub
#End Region

#Region "Преобразование в обычную дисциплину"
	''' <summary>
	''' Collapses the focused master row and passes the row to fModPlan.ConvertToDisc. Unlike
	''' ConvertToMainDisc, no handlers are detached.
	''' </summary>
	Public Sub ConvertToDisc()
		Dim MainView As DevExpress.XtraGrid.Views.Grid.GridView
		Dim dRow As DataRow
		MainView = MainGridControl.FocusedView
		Dim FMainViewIndex As Integer = MainView.GridControl.FocusedView.FocusedRowHandle
		dRow = MainView.GridControl.FocusedView.GetFocusedDataRow
		If dRow Is Nothing Then
			MsgBox("Перейдите в строку заголовка!", MsgBoxStyle.Exclamation, "Предупреждение")
			Exit Sub
		End If
		MainView.CollapseMasterRow(FMainViewIndex)

		fModPlan.ConvertToDisc(dRow)
	End Sub
#End Region

#Region "Добавление новой дисциплины"
	''' <summary>
	''' The focused row may be Nothing and is passed on as is. FocusedRowChanged stays detached for
	''' the whole insert.
	''' </summary>
	Public Sub InsertRow()
		Dim MainView As DevExpress.XtraGrid.Views.Grid.GridView = MainGridControl.FocusedView
		Dim MainViewRow As DataRow = MainView.GridControl.FocusedView.GetFocusedDataRow
		Dim MainViewIndex As Integer = MainView.GridControl.FocusedView.FocusedRowHandle
		Dim strBandGridHandlers As String = RemoveHandler_Grid(MainGrid, False)
		MainGridFooter.BeginDataUpdate()
		RemoveHandler MainView.FocusedRowChanged, AddressOf FMainGrid_FocusedRowChanged

		fModPlan.InsertRow(MainViewRow)

		AddHandler_Grid(MainGrid, strBandGridHandlers, False)
		MainGridFooter.EndDataUpdate()
		AddHandler MainView.FocusedRowChanged, AddressOf FMainGrid_FocusedRowChanged
		MainGrid.UpdateGroupSummary()
		' Moving focus away and back makes the focus actually change, so the reattached
		' FMainGrid_FocusedRowChanged runs for the row at MainViewIndex.
		MainView.FocusedRowHandle = MainViewIndex - 1
		MainView.FocusedRowHandle = MainViewIndex
		MainView.FocusedColumn = MainView.Columns("Name")
		MainView.ShowEditor()
		UpdateGridHeight(-1, 100000, False)
	End Sub
#End Region

#Region "Перемещение дисциплин"
	Public Sub NavUpDisc()
		NavDisc(-1)
	End Sub

	Public Sub NavDownDisc()
		NavDisc(1)
	End Sub

	''' <summary>
	''' Clamps direction to -1 or 1, e.g. -3 becomes -1 and 5 becomes 1; 0 exits.
	''' </summary>
	Private Sub NavDisc(ByVal direction As Integer)
		If Not direction = -1 And Not direction = 1 Then
			If direction < -1 Then
				direction = -1
			ElseIf direction > 1 Then
				direction = 1
			Else
				Exit Sub
			End If
		End If

		Dim MainView As DevExpress.XtraGrid.Views.Grid.GridView = MainGridControl.FocusedView
		Dim FMainViewIndex As Integer = MainView.FocusedRowHandle
		' A negative handle, such as a group row or no focus, cancels the move.
		If FMainViewIndex < 0 Then Exit Sub

		Dim toMainViewIndex As Integer = FMainViewIndex + direction
		Dim VerbDirection As String = If(direction < 0, "вверх", "вниз")

		Dim dRowFrom As DataRow = MainView.GetDataRow(FMainViewIndex)
		Dim dRowTo As DataRow = MainView.GetDataRow(toMainViewIndex)
		' Both rows must exist and have IsNotEmpty set, and the target handle must be
		' non-negative. They must also share IDParent when the source has a non-zero IDParent,
		' otherwise they must share IDPart. For example, IDParent 0 with both IDPart 2 is allowed.
		If dRowFrom Is Nothing OrElse dRowFrom("IsNotEmpty") = False OrElse toMainViewIndex < 0 OrElse dRowTo Is Nothing OrElse (dRowTo("IsNotEmpty") = False Or If(GetValueIsDBNull(dRowFrom("IDParent")) <> 0, dRowTo("IDParent") <> dRowFrom("IDParent"), dRowTo("IDPart") <> dRowFrom("IDPart"))) Then
			MessageBox.Show("Невозможно переместить строку " & VerbDirection & "!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		RemoveHandler MainView.FocusedRowChanged, AddressOf FMainGrid_FocusedRowChanged

		'сохраняем состояние раскрытия главных строк
		Dim expStateFromIndex As Boolean = MainView.GetMasterRowExpanded(FMainViewIndex)
		' Both rows are collapsed so MoveRow works on plain rows; the saved states are reapplied
		' afterwards.
		Dim expStateToIndex As Boolean = MainView.GetMasterRowExpanded(toMainViewIndex)
		MainView.SetMasterRowExpanded(FMainViewIndex, False)
		MainView.SetMasterRowExpanded(toMainViewIndex, False)

		Dim err As Boolean = True
		If direction < 0 Then
			' MoveRow returns -1 on failure.
			err = MoveRow(dRowFrom, dRowTo, SNSDataTableMoveRow.Up) = -1
		Else
			err = MoveRow(dRowFrom, dRowTo, SNSDataTableMoveRow.Down) = -1
		End If
		If err Then
			MessageBox.Show("Не удалось переместить строку " & VerbDirection & "!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Else
			' The flag is set only after a successful move.
			fModPlan.RUP.needToUpdateCmpt_DistrCmpt = True
		End If

		'восстанавливаем состояние раскрытия главных строк
		MainView.SetMasterRowExpanded(toMainViewIndex, If(err, expStateToIndex, expStateFromIndex))
		' On success the two rows have traded places, so their expansion states are swapped; on
		' failure each keeps its own.
		MainView.SetMasterRowExpanded(FMainViewIndex, If(err, expStateFromIndex, expStateToIndex))

		AddHandler MainView.FocusedRowChanged, AddressOf FMainGrid_FocusedRowChanged
		' Focus follows the moved row, or stays put if the move failed.
		MainView.FocusedRowHandle = If(err, FMainViewIndex, toMainViewIndex)
		MainView.FocusedColumn = MainView.Columns("Name")
		MainView.ShowEditor()
	End Sub
#End Region
End Class
