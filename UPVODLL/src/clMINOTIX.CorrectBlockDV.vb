' Applies one difference record from the source plan fRUP to a target workspace vSWS. The record
' names a check type (IdTypeCheck), a source row (IdRowParent), and per-child columns suffixed
' with vIndex (IdRowChildN, ValueOfChildN). CorrectBlockDV changes the target's plan rows: it adds
' or deletes blocks and rows, renames them and copies elective object kinds. CorrectTitleInfo
' copies title fields and, before pointing a plan or profile row at a branch, faculty, department
' or OOP, imports the referenced row (and its parent) into vSWS.plds. For Add,
' lstBlockIUPs(vIndex) must already map source block IDs to target block IDs.
Imports SOLBEFEN.Constants
Imports SOLBEFEN
Partial Public Class clMINOTIX
	''' <summary>
	''' Rows named by IdRowParent are looked up in the source fRUP.PlanDS, and rows named by
	''' IdRowChildN in the target vSWS.plds. A missing row makes its case do nothing, and so does an
	''' unlisted check type.
	''' </summary>
	Private Sub CorrectBlockDV(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
		Dim parentRow As dsSOLBEFEN.ПланыСтрокиRow = Nothing
		Select Case vRow("IdTypeCheck")
			Case MINOTIX_Enum.TypeCheck.AddBlock
				parentRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
				If parentRow IsNot Nothing Then
					Dim planRow As dsSOLBEFEN.ПланыСтрокиRow, parentBlockId As Integer = 0
					planRow = vSWS.plds.ПланыСтроки.NewПланыСтрокиRow
					' Copies the source block into a new target row, excluding КодПлана; the last
					' argument depends on whether the source Код already exists in the target.
					SOLBEFEN.Global.ImportDataRow(parentRow, planRow, {"КодПлана"}, False, vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowParent")) Is Nothing)
					planRow.КодПлана = vSWS.PRow.Код
					vSWS.plds.ПланыСтроки.AddПланыСтрокиRow(planRow)
					' The new row's own Код is read after it is added, so the children copied
					' below hang under the copy rather than under the source ID.
					parentBlockId = planRow.Код
					' Only direct children are copied; deeper levels are not.
					For Each planSubRow As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & parentRow.Код)
						planRow = vSWS.plds.ПланыСтроки.NewПланыСтрокиRow
						SOLBEFEN.Global.ImportDataRow(planSubRow, planRow, {"КодПлана"}, False, vSWS.plds.ПланыСтроки.FindByКод(planSubRow.Код) Is Nothing)
						planRow.КодПлана = vSWS.PRow.Код
						planRow.КодРодителя = parentBlockId
						vSWS.plds.ПланыСтроки.AddПланыСтрокиRow(planRow)
					Next
				End If

			Case MINOTIX_Enum.TypeCheck.DeleteBlock
				' The child column is chosen by vIndex; for example, vIndex 2 reads IdRowChild2.
				parentRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
				If parentRow IsNot Nothing Then
					' КодБлока is saved before Delete because a deleted DataRow's current values
					' can no longer be read; the saved number then drives block renumbering.
					Dim oldNumberBlock As Integer = parentRow.КодБлока
					' Direct children are deleted before the block row itself.
					For Each row As dsSOLBEFEN.ПланыСтрокиRow In vSWS.plds.ПланыСтроки.Select("КодРодителя=" & parentRow.Код)
						row.Delete()
					Next
					parentRow.Delete()
					fRUP.ModulPlan.UpdateNumberBlockObject(oldNumberBlock, True, False, False, vSWS.plds)
				End If

			Case MINOTIX_Enum.TypeCheck.Add
				parentRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
				' The row is added only when its source parent exists and lstBlockIUPs(vIndex)
				' maps that parent to a non-zero target block; with no mapping, or a mapping to 0,
				' nothing is added.
				If parentRow IsNot Nothing AndAlso fRUP.PlanDS.ПланыСтроки.FindByКод(parentRow.КодРодителя) IsNot Nothing AndAlso lstBlockIUPs(vIndex).ContainsKey(parentRow.КодРодителя) AndAlso lstBlockIUPs(vIndex)(parentRow.КодРодителя) <> 0 Then
					Dim newRow As dsSOLBEFEN.ПланыСтрокиRow
					newRow = vSWS.plds.ПланыСтроки.NewПланыСтрокиRow
					SOLBEFEN.Global.ImportDataRow(parentRow, newRow, {"КодПлана"}, False, vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowParent")) Is Nothing)
					newRow.КодПлана = vSWS.PRow.Код
					' The copy is re-parented to the mapped target block, not to the source parent
					' ID.
					newRow.КодРодителя = lstBlockIUPs(vIndex)(parentRow.КодРодителя)
					vSWS.plds.ПланыСтроки.AddПланыСтрокиRow(newRow)
				End If
			Case MINOTIX_Enum.TypeCheck.Delete
				parentRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
				If parentRow IsNot Nothing Then
					' The parent ID is kept before Delete for the same reason, so the remaining
					' siblings under that parent can be renumbered afterwards.
					Dim oldParentRowId As Integer = parentRow.КодРодителя
					parentRow.Delete()
					fRUP.ModulPlan.UpdateNumberChildObject(vSWS.plds.ПланыСтроки.FindByКод(oldParentRowId), vSWS.plds)
				End If
			Case MINOTIX_Enum.TypeCheck.Rename
				parentRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
				' Rename writes the source name into the target row's Дисциплина.
				If parentRow IsNot Nothing Then parentRow.Дисциплина = vRow("ValueOfParent")
			Case MINOTIX_Enum.TypeCheck.ElectObjInBlock
				parentRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
				Dim cPlanRow As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
				If parentRow IsNot Nothing AndAlso cPlanRow IsNot Nothing Then
					' The source children are taken in Порядок order, and each one is matched to a
					' target child of cPlanRow by ДисциплинаКод; only the first match gets the
					' ВидОбъекта, and a child with no match is skipped.
					Dim drs() As DataRow = fRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & CStr(parentRow.Код), "Порядок ASC")
					For Each planRow As dsSOLBEFEN.ПланыСтрокиRow In drs
						Dim scPlanRow() As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.Select("КодРодителя=" & cPlanRow.Код & " and ДисциплинаКод='" & planRow.ДисциплинаКод & "'")
						If scPlanRow.Length > 0 Then scPlanRow(0).ВидОбъекта = planRow.ВидОбъекта
					Next
				End If
		End Select
	End Sub
	Private Sub CorrectTitleInfo(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
		' Nothing is changed when this child's value already equals the source value.
		If vRow("ValueOfChild" & CStr(vIndex)) <> vRow("ValueOfParent") Then
			Select Case vRow("IdTypeCheck")
				Case MINOTIX_Enum.TypeCheck.Ministry
					' Ministry is copied only when both plans have a parameter row.
					If vSWS.PParamRow IsNot Nothing AndAlso fRUP.PlanParamRow IsNot Nothing Then vSWS.PParamRow("RUPMinistry") = fRUP.PlanParamRow("RUPMinistry")
				Case MINOTIX_Enum.TypeCheck.EduOrg
					' With no linked branch in the source, the target's КодОрганизации is cleared
					' and Exit Select skips the import.
					If fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы Is Nothing Then vSWS.PRow("КодОрганизации") = DBNull.Value : Exit Select
					' A missing branch is imported whole; an existing row with the same ID is
					' overwritten except for Код_филиала; a different existing row is left as is.
					' The plan row is linked afterwards in every one of these cases.
					If vSWS.plds.Филиалы.FindByКод_филиала(vRow("IdRowParent")) Is Nothing Then
						vSWS.plds.Филиалы.ImportRow(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы)
					ElseIf vRow("IdRowChild" & CStr(vIndex)) = vRow("IdRowParent") Then
						SOLBEFEN.Global.ImportDataRow(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы, vSWS.plds.Филиалы.FindByКод_филиала(vRow("IdRowParent")), {"Код_филиала"}, False, False)
					End If
					vSWS.PRow("КодОрганизации") = fRUP.MyPlanRow("КодОрганизации")
				Case MINOTIX_Enum.TypeCheck.EduOrgChild
					If fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1 Is Nothing Then vSWS.PRow("КодПодразделения") = DBNull.Value : Exit Select
					If vSWS.plds.Филиалы.FindByКод_филиала(vRow("IdRowParent")) Is Nothing Then
						' The subdivision's parent branch is imported first if it is absent, then
						' the subdivision itself.
						If fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1.ФилиалыRowParent IsNot Nothing AndAlso vSWS.plds.Филиалы.FindByКод_филиала(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1.КодРодителя) Is Nothing Then vSWS.plds.Филиалы.ImportRow(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1.ФилиалыRowParent)
						vSWS.plds.Филиалы.ImportRow(fRUP.PlanDS.Филиалы.FindByКод_филиала(vRow("IdRowParent")))
					ElseIf vRow("IdRowChild" & CStr(vIndex)) = vRow("IdRowParent") Then
						SOLBEFEN.Global.ImportDataRow(fRUP.PlanDS.Филиалы.FindByКод_филиала(vRow("IdRowParent")), vSWS.plds.Филиалы.FindByКод_филиала(vRow("IdRowParent")), {"Код_филиала"}, False, False)
					End If
					vSWS.PRow("КодПодразделения") = fRUP.MyPlanRow("КодПодразделения")
				Case MINOTIX_Enum.TypeCheck.Faculty
					' There is no Exit Select here, so the code below still runs after the faculty
					' is cleared.
					If fRUP.MyPlanRow.ФакультетыRow Is Nothing Then vSWS.PRow("КодФакультета") = DBNull.Value
					' When the difference is on a profile row, the faculty is set on the target
					' ПланыПрофили row, and the plan row is left untouched.
					If vRow("TableName") = fRUP.PlanDS.ПланыПрофили.TableName Then
						Dim OPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = fRUP.PlanDS.ПланыПрофили.FindByКод(vRow("IdRowParent")), CPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = vSWS.plds.ПланыПрофили.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
						If OPlanPrfRow IsNot Nothing AndAlso CPlanPrfRow IsNot Nothing Then
							Dim OFacRow As dsSOLBEFEN.ФакультетыRow = fRUP.PlanDS.Факультеты.FindByКод(OPlanPrfRow.КодФакультета)
							If vSWS.plds.Факультеты.FindByКод(OFacRow.Код) Is Nothing Then
								' The faculty's branch is imported before the faculty, so the
								' chain is complete in the target.
								If OFacRow.ФилиалыRow IsNot Nothing AndAlso vSWS.plds.Филиалы.FindByКод_филиала(OFacRow.Код_филиала) Is Nothing Then vSWS.plds.Филиалы.ImportRow(OFacRow.ФилиалыRow)
								vSWS.plds.Факультеты.ImportRow(OFacRow)
							End If
							CPlanPrfRow("КодФакультета") = OPlanPrfRow("КодФакультета")
						End If
					Else
						If vSWS.plds.Факультеты.FindByКод(vRow("IdRowParent")) Is Nothing Then
							vSWS.plds.Факультеты.ImportRow(fRUP.MyPlanRow.ФакультетыRow)
						ElseIf vRow("IdRowChild" & CStr(vIndex)) = vRow("IdRowParent") Then
							SOLBEFEN.Global.ImportDataRow(fRUP.MyPlanRow.ФакультетыRow, vSWS.plds.Факультеты.FindByКод(vRow("IdRowParent")), {"Код"}, False, False)
						End If
						vSWS.PRow("КодФакультета") = fRUP.MyPlanRow("КодФакультета")
					End If
				Case MINOTIX_Enum.TypeCheck.Kafedra
					If fRUP.MyPlanRow.КафедрыRow Is Nothing Then vSWS.PRow("КодПрофКафедры") = DBNull.Value
					' Same as the faculty case, but the department is found through the profile's
					' КодПодразделения, and its faculty is imported first.
					If vRow("TableName") = fRUP.PlanDS.ПланыПрофили.TableName Then
						Dim OPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = fRUP.PlanDS.ПланыПрофили.FindByКод(vRow("IdRowParent")), CPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = vSWS.plds.ПланыПрофили.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
						If OPlanPrfRow IsNot Nothing AndAlso CPlanPrfRow IsNot Nothing Then
							Dim OKafRow As dsSOLBEFEN.КафедрыRow = fRUP.PlanDS.Кафедры.FindByКод(OPlanPrfRow.КодПодразделения)
							If vSWS.plds.Кафедры.FindByКод(OKafRow.Код) Is Nothing Then
								If OKafRow.ФакультетыRow IsNot Nothing AndAlso vSWS.plds.Факультеты.FindByКод(OKafRow.Код_Факультета) Is Nothing Then vSWS.plds.Факультеты.ImportRow(OKafRow.ФакультетыRow)
								vSWS.plds.Кафедры.ImportRow(OKafRow)
							End If
							CPlanPrfRow("КодПодразделения") = OPlanPrfRow("КодПодразделения")
						End If
					Else
						If vSWS.plds.Кафедры.FindByКод(vRow("IdRowParent")) Is Nothing Then
							vSWS.plds.Кафедры.ImportRow(fRUP.MyPlanRow.КафедрыRow)
						ElseIf vRow("IdRowChild" & CStr(vIndex)) = vRow("IdRowParent") Then
							SOLBEFEN.Global.ImportDataRow(fRUP.MyPlanRow.КафедрыRow, vSWS.plds.Кафедры.FindByКод(vRow("IdRowParent")), {"Код"}, False, False)
						End If
						vSWS.PRow("КодПрофКафедры") = fRUP.MyPlanRow("КодПрофКафедры")
					End If
				Case MINOTIX_Enum.TypeCheck.OOP
					' The OOP is imported only for a positive ID that is absent from the target;
					' КодООП then takes ValueOfParent.
					If vRow("IdRowParent") > 0 AndAlso vSWS.plds.ООП.FindByКод(vRow("IdRowParent")) Is Nothing Then
						vSWS.plds.ООП.ImportRow(fRUP.PlanDS.ООП.FindByКод(vRow("IdRowParent")))
					End If
					vSWS.PRow("КодООП") = vRow("ValueOfParent")
				Case MINOTIX_Enum.TypeCheck.Profil
					' The profile's parent OOP is imported before the profile OOP. КодАктивногоООП
					' is set even when IdRowParent is not positive.
					If vRow("IdRowParent") > 0 AndAlso vSWS.plds.ООП.FindByКод(vRow("IdRowParent")) Is Nothing Then
						Dim POOPRow As dsSOLBEFEN.ООПRow = fRUP.PlanDS.ООП.FindByКод(vRow("IdRowParent")), COOPRow As dsSOLBEFEN.ООПRow = vSWS.plds.ООП.FindByКод(POOPRow.КодРодительскогоООП)
						If POOPRow IsNot Nothing Then
							If COOPRow Is Nothing Then vSWS.plds.ООП.ImportRow(fRUP.PlanDS.ООП.FindByКод(POOPRow.КодРодительскогоООП))
							vSWS.plds.ООП.ImportRow(POOPRow)
						End If
					End If
					vSWS.PRow("КодАктивногоООП") = vRow("IdRowParent")
				Case MINOTIX_Enum.TypeCheck.Kvalif
					If vRow("TableName") = fRUP.PlanDS.ПланыПрофили.TableName Then
						Dim OPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = fRUP.PlanDS.ПланыПрофили.FindByКод(vRow("IdRowParent")), CPlanPrfRow As dsSOLBEFEN.ПланыПрофилиRow = vSWS.plds.ПланыПрофили.FindByКод(vRow("IdRowChild" & CStr(vIndex)))
						' If either profile row is missing, the qualification falls back to the
						' plan row.
						If OPlanPrfRow Is Nothing OrElse CPlanPrfRow Is Nothing Then
							vSWS.PRow("Квалификация") = vRow("ValueOfParent") : Exit Select
						End If
						CPlanPrfRow("Квалификация") = OPlanPrfRow("Квалификация")
					Else
						vSWS.PRow("Квалификация") = vRow("ValueOfParent")
					End If
				Case MINOTIX_Enum.TypeCheck.Obobr
					vSWS.PRow("ПланОдобрен") = vRow("ValueOfParent")
				Case MINOTIX_Enum.TypeCheck.Dolg
					' Officials and their plan links are replaced as a whole: both tables are
					' cleared, then refilled from the source workspace.
					vSWS.plds.ДолжЛица_Планы.Clear()
					vSWS.plds.ДолжностныеЛица.Clear()
					fRUP.ImportDolgSign(fRUP.MyWS, vSWS, 0, False)
			End Select
		End If
	End Sub
End Class
