' Merges an old curriculum plan (vIDPlan1) into a new one (vIDPlan2) inside the in-memory
' RUP.PlanDS dataset, picking rows with DataTable.Select filters. ImportInfoFromOldPlanToNew is
' the entry point. It copies rows per cycle or for the whole plan. When loading from the dataset,
' it then reconciles cycle blocks through the two recursive block methods, matching blocks on the
' СтарыйКод column. It finishes by calling ImportInfoInMyTables, FillParentRows and InitEmptyData
' in that order. The remaining routines set the IsSelect flag on profiles and activity kinds,
' build a filter for work-kind rows and fill missing contingent ООП codes, all through the shared
' RUP state.
Imports SOLBEFEN
Imports System.Data.SqlClient
Imports ClassAttr
Imports ClassMessage
Imports ClassRPD
Imports ClassRPC
Imports ClassMetodOb
Imports ClassIntegr
Imports ClassInputParamPlan
Imports FastReport
Imports FastReport.Data
Imports System.Windows.Forms

Partial Public Class CPlanModule



	Public Sub ImportInfoFromOldPlanToNew(ByVal vIDPlan1 As Integer, ByVal vIDPlan2 As Integer, _
	 Optional ByVal vFromDS As Boolean = False, _
	 Optional ByVal isConvertToGos_3_plus As Boolean = False)
		' Activity-kind links are created before any import so the later steps find them present.
		If vFromDS Then
			FillVDforPlan()
		End If
		' заполняем таблицы
		If RUP.EduSPO_NPO = True Then
			' Both filters are reassigned for every cycle that passes the test below, so no value
			' carries over between cycles.
			Dim vFilter1 As String = ""
			Dim vFilter2 As String = ""
			For Each vCycle As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan1)
				Dim vOldCode As Integer = GetValueIsDBNull(vCycle("СтарыйКод"))
				' A cycle with an old code is always imported; a cycle without one is skipped only
				' when it is flagged as electives.
				If vOldCode <> 0 OrElse vCycle.IsФакультативыNull OrElse vCycle.Факультативы = False Then
					' формируем фильтр для таблиц Блоки дисциплин и Ассоциация дисциплин
					If vOldCode = 0 Then
						vFilter1 = "КодПлана=" & vIDPlan1 & " AND Цикл = '" & vCycle("Цикл").ToString & "'"
						vFilter2 = "КодПлана=" & vIDPlan2 & " AND Цикл = '" & vCycle("Цикл").ToString & "'"
					Else
						' Rows of both plans are matched by the shared old code; e.g. plans 10 and
						' 20 with old code 7 give "КодПлана=10 AND СтарыйКод = 7" and "КодПлана=20
						' AND СтарыйКод = 7".
						vFilter1 = "КодПлана=" & vIDPlan1 & " AND СтарыйКод = " & GetValueIsDBNull(vCycle("СтарыйКод")).ToString
						vFilter2 = "КодПлана=" & vIDPlan2 & " AND СтарыйКод = " & GetValueIsDBNull(vCycle("СтарыйКод")).ToString
					End If
					ImportRowsInNewPlan(vFilter1, vFilter2, vIDPlan1, vIDPlan2)
				End If
			Next
		Else
			' заполняем таблицы для ВПО (нет циклов в нашем ВПО).
			ImportInfoInNewPlan(vIDPlan1, vIDPlan2, vFromDS)
		End If

		' формируем пустые циклы, до этого момента в скачанном плане могуть быть просто пустые циклы
		If vFromDS Then
			' Only top-level cycles are selected here, because both block methods recurse into
			' child blocks themselves; elective cycles are moved whole and the rest are merged.
			If RUP.EduSPO_NPO Then
				' приводим старые коды из таблицы ПланыЦиклы к новым кодам
				For Each vCycleRow1 As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan1 & " AND КодРодителя is null")
					If Not vCycleRow1.IsФакультативыNull AndAlso vCycleRow1.Факультативы Then
						ImportNewBlocksFromOldPlanToNew(vIDPlan2, vCycleRow1)
					Else
						ImportInfoBlocksFromOldPlanToNew(vIDPlan1, vIDPlan2, vCycleRow1)
					End If
				Next
			Else
				' приводим старые коды из таблицы ПланыЦиклы к новым кодам
				For Each vBlockRow1 As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan1 & " and ТипБлока=" & [Global].TypeBlock.Cycle)
					' Blocks with a positive old code are merged into their counterparts in the
					' new plan; all others are moved over unchanged.
					If vBlockRow1("ТипБлока") <> [Global].TypeBlock.ТаблицаВидовПрактик AndAlso GetValueIsDBNull(vBlockRow1("СтарыйКод")) > 0 Then
						ImportInfoBlocksFromOldPlanToNew(vIDPlan1, vIDPlan2, vBlockRow1)
					Else
						ImportNewBlocksFromOldPlanToNew(vIDPlan2, vBlockRow1)
					End If
				Next
			End If

			' Everything now under the new plan, including its rows, is relabelled with vIDPlan1,
			' so the merged result is carried under the old plan's code into the steps below.
			For Each vBlockRow2 As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2)
				' меняем новый код на старый и вытаскиваем старую строку
				vBlockRow2("КодПлана") = vIDPlan1
				For Each vRowsRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vBlockRow2("Код"), "ДисциплинаКод ASC")
					vRowsRow("КодПлана") = vIDPlan1
				Next
			Next
		End If

		' импортируем импортируемые записи в мои таблицы
		ImportInfoInMyTables(isConvertToGos_3_plus, False, False)
		FillParentRows(True, False)
		InitEmptyData()

	End Sub

	''' <summary>
	''' A block with an old code copies its credit limits, identifier and cycle name into each
	''' new-plan block with the same old code. A block without one is reparented under the first
	''' new-plan block that shares its parent's old code. Blocks that were not reparented are
	''' deleted at the end, including the ones whose values were copied.
	''' </summary>
	Public Sub ImportInfoBlocksFromOldPlanToNew(ByVal vIDPlan1 As Integer, ByVal vIDPlan2 As Integer, ByVal vBlockRow As dsSOLBEFEN.ПланыЦиклыRow)
		Dim isFind As Boolean = False
		If GetValueIsDBNull(vBlockRow("СтарыйКод")) <> 0 Then
			' ищем все обязательные таблицы, меняем код и добавляем в пустые поля записи из новых данных
			For Each vNewRow As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2 & " AND СтарыйКод = " & vBlockRow("СтарыйКод").ToString)
				vNewRow("ЗЕТмакс") = vBlockRow("ЗЕТмакс")
				vNewRow("ЗЕТмин") = vBlockRow("ЗЕТмин")
				vNewRow("Идентификатор") = vBlockRow("Идентификатор")
				vNewRow("Цикл") = vBlockRow("Цикл")
			Next
		ElseIf Not vBlockRow.IsКодРодителяNull Then
			Dim vNewParent As dsSOLBEFEN.ПланыЦиклыRow = vBlockRow.ПланыЦиклыRowParent
			If GetValueIsDBNull(vNewParent("СтарыйКод")) <> 0 Then
				Dim rowsН() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2 & " and СтарыйКод=" & GetValueIsDBNull(vNewParent("СтарыйКод")))
				Dim i As Integer = 0
				Dim vFindRow As dsSOLBEFEN.ПланыЦиклыRow
				While i < rowsН.Length
					vFindRow = rowsН(i)
					' меняем новый код на старый и вытаскиваем старую строку
					vBlockRow("КодПлана") = vIDPlan2
					vBlockRow("КодРодителя") = vFindRow.Код
					' меняем код у строчек
					For Each vRowsRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vBlockRow("Код"), "ДисциплинаКод ASC")
						vRowsRow("КодПлана") = vIDPlan2
					Next
					isFind = True
					' Leaving here means only the first matching new-plan block becomes the
					' parent, even if several share the old code.
					Exit While
				End While
			End If
		End If

		' Children are visited before this block may be deleted, so the lookup by its Код still
		' finds them.
		For Each vNewRows As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vBlockRow.Код)
			ImportInfoBlocksFromOldPlanToNew(vIDPlan1, vIDPlan2, vNewRows)
		Next
		If isFind = False Then vBlockRow.Delete() ' удаляем те строки, которые из старого поменять невозможно

	End Sub

	''' <summary>
	''' Moves a block, its plan rows and every descendant block to the new plan without merging,
	''' recursing through the parent-child relation.
	''' </summary>
	Public Sub ImportNewBlocksFromOldPlanToNew(ByVal vIDNewPlan As Integer, ByVal vBlockRow As dsSOLBEFEN.ПланыЦиклыRow)
		vBlockRow("КодПлана") = vIDNewPlan
		' правим код плана для строк плана
		For Each vPlanRowsRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vBlockRow("Код"), "ДисциплинаКод ASC")
			vPlanRowsRow("КодПлана") = vIDNewPlan
		Next

		' проходим по всем вложенным картам и перебиваем их коды циклов
		For Each vNewBlockRow As dsSOLBEFEN.ПланыЦиклыRow In vBlockRow.GetПланыЦиклыRows
			ImportNewBlocksFromOldPlanToNew(vIDNewPlan, vNewBlockRow)
		Next
	End Sub

	Public Sub FillProfilforPlan()
		Dim vProfilOOP() As dsSOLBEFEN.ООПRow = RUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")))

		' Within this application-version range (above 40000 and below 40025), each child ООП of
		' the plan's ООП gets a new profile row and is marked selected.
		If GetValueIsDBNull(RUP.MyPlanRow("НомерВерсииПриложения")) > 40000 AndAlso GetValueIsDBNull(RUP.MyPlanRow("НомерВерсииПриложения")) < 40025 Then
			For Each vOOP As dsSOLBEFEN.ООПRow In vProfilOOP
				vOOP("IsSelect") = True
				Dim newPlanProfil As dsSOLBEFEN.ПланыПрофилиRow = RUP.PlanDS.ПланыПрофили.NewПланыПрофилиRow
				newPlanProfil.КодООП = vOOP.Код
				newPlanProfil.КодПлана = RUP.MyPlanRow.Код
				RUP.PlanDS.ПланыПрофили.Rows.Add(newPlanProfil)
			Next

		Else
			For Each vPlanProfilRow As dsSOLBEFEN.ПланыПрофилиRow In RUP.PlanDS.ПланыПрофили.Rows
				' A profile whose ООП code has no matching row throws when IsSelect is set; the
				' error is ignored and the loop continues.
				Try
					RUP.PlanDS.ООП.FindByКод(vPlanProfilRow.КодООП)("IsSelect") = True
				Catch ex As Exception

				End Try
			Next
		End If

	End Sub

	Public Function GetQueryVisWork(ByVal id As Integer, ByVal itog As Boolean) As String
		If RUP.PlanParamRow Is Nothing Then Return ""
		' Returns "" when there is no plan parameter row; e.g. id 3 with itog False yields
		' "КодПлана=… and КодВидаРабот=3 and (IsNull(Itog, 0) = 0 or Itog = false)", which treats
		' a null Itog as not final.
		Return "КодПлана=" & RUP.PlanParamRow.КодПлана & " and КодВидаРабот=" & id & If(itog, " and Itog = true", " and (IsNull(Itog, 0) = 0 or Itog = false)")
	End Function

	''' <summary>
	''' Makes sure each activity kind of the plan's ООП has a link row for the plan. New links start
	''' unselected and links that already exist are marked selected. The same is then done for each
	''' profile, but the profile's ООП is stored in the link.
	''' </summary>
	Public Sub FillVDforPlan()
		If IsDBNull(RUP.MyPlanRow("КодООП")) = False Then
			Dim VidDeyatRows() As DataRow = RUP.PlanDS.ВидыДеятельности.Select("КодООП=" & RUP.MyPlanRow("КодООП"))
			For Each row As DataRow In VidDeyatRows
				Dim PlanVDRows() As DataRow = RUP.PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & row("Код") & " and КодООП=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and КодПлана=" & RUP.MyPlanRow("Код"))
				If PlanVDRows.Length = 0 Then
					Dim newrowPV As DataRow = RUP.PlanDS.ПланыВидыДеятельности.NewRow
					newrowPV("КодПлана") = RUP.MyPlanRow("Код")
					newrowPV("КодООП") = RUP.MyPlanRow("КодООП")
					newrowPV("КодВидаДеятельности") = row("Код")
					newrowPV("Основной") = False
					newrowPV("IsSelect") = False
					RUP.PlanDS.ПланыВидыДеятельности.Rows.Add(newrowPV)
				Else
					PlanVDRows(0)("IsSelect") = True
				End If
			Next
		End If
		Dim ProfilRows() As DataRow = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код"))
		For Each profil As dsSOLBEFEN.ПланыПрофилиRow In ProfilRows
			If profil.IsКодООПNull = False Then
				' The activity kinds still come from the plan's own ООП, not from the profile's
				' ООП.
				Dim VidDeyatRows() As DataRow = RUP.PlanDS.ВидыДеятельности.Select("КодООП=" & RUP.MyPlanRow("КодООП"))
				For Each row As DataRow In VidDeyatRows
					Dim PlanVDRows() As DataRow = RUP.PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & row("Код") & " and КодООП=" & profil.КодООП & " and КодПлана=" & RUP.MyPlanRow("Код"))
					If PlanVDRows.Length = 0 Then
						Dim newrowPV As DataRow = RUP.PlanDS.ПланыВидыДеятельности.NewRow
						newrowPV("КодПлана") = RUP.MyPlanRow("Код")
						newrowPV("КодООП") = profil.КодООП
						newrowPV("КодВидаДеятельности") = row("Код")
						newrowPV("IsSelect") = False
						RUP.PlanDS.ПланыВидыДеятельности.Rows.Add(newrowPV)
					Else
						PlanVDRows(0)("IsSelect") = True
					End If
				Next
			End If
		Next
	End Sub

	Public Sub InitKontingent()
		' Contingent rows whose ООП is null or 0 are assigned the plan's active ООП.
		For Each vRow As dsSOLBEFEN.ПланыКонтингентRow In RUP.PlanDS.ПланыКонтингент.Select("IsNull(КодООП,0)=0")
			vRow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
		Next

	End Sub

End Class
