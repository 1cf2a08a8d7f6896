' Adds and removes institution-specific contact-work columns in the plan dataset ds, and lowers
' the hours stored for one work type. AddVZColumn picks a column set by NumberUniversity, adds two
' more when fRUP.flagForMINOTIX is set, and creates each column through
' fRUP.ModulPlan.AddNewVZColumnInDS. When ds is the main plan dataset, it then rebuilds the plan's
' work-type collection. The DeleteColumn methods remove work type 141 or fixed sets of columns by
' abbreviation. IsUpdateHoursBeltaRen subtracts hours from a matching hours row and hands back any
' shortfall through its ByRef argument.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid
Imports SOLBEFEN.dsSOLBEFENTableAdapters
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils.Drawing
Imports DevExpress.LookAndFeel
Imports FlexCell
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraSpreadsheet
Imports SOLBEFEN
Imports DevExpress.XtraRichEdit
Imports System.Linq
Imports System.Runtime.InteropServices

Partial Public Class clDistrKontactHours


#Region "Поля"

#End Region


	''' <summary>
	''' Уменьшаем часы в строке ПланыНовыеЧасы по выбранному виду работ
	''' </summary>
	''' <param name="ctrl_row">строка ПланаНовых часов</param>
	''' <param name="ID_VZ">код вида работ</param>
	''' <param name="vHours">сумма вычитаемых часов; возвращается остаток, который не удалось вычесть</param>
	''' <remarks></remarks>
	Private Function IsUpdateHoursBeltaRen(ByVal ctrl_row As dsSOLBEFEN.ПланыНовыеЧасыRow, ByVal ID_VZ As Integer, ByRef vHours As Single) As Boolean
		Dim iHoursNULL As Decimal = 0
		Dim Dec_Hours As Single = 0
		Dim checkUp As Boolean = False
		' The filter text is built by concatenation and matches the same object, the given work
		' type and the row's course, semester and session, with nulls in the table read as 0; only
		' the first match is used.
		Dim rows As dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & ctrl_row.КодОбъекта & " and КодВидаРаботы=" & ID_VZ & " and IsNull(Курс,0)=" & Main.GetValueIsDBNull(ctrl_row("Курс")) & " and IsNull(Семестр,0)=" & Main.GetValueIsDBNull(ctrl_row("Семестр")) & " and IsNull(Сессия,0)=" & Main.GetValueIsDBNull(ctrl_row("Сессия")))
		If (rows.Length > 0) Then
			Dec_Hours = Main.GetValueIsDBNull(rows(0).Количество)

			' The new stored amount never drops below zero: stored 10 with vHours 4 gives 6, and
			' stored 3 with vHours 5 gives 0.
			iHoursNULL = Dec_Hours - Math.Min(Dec_Hours, vHours)
			iHoursNULL = Math.Round(iHoursNULL, 2)
			' The session is passed as the period when it is greater than 0, together with True;
			' otherwise the semester is passed with False.
			fRUP.ModulPlan.UpdateHours(ctrl_row.КодОбъекта, ID_VZ, iHoursNULL, Main.GetValueIsDBNull(ctrl_row("Курс")), If(Main.GetValueIsDBNull(ctrl_row("Сессия")) > 0, Main.GetValueIsDBNull(ctrl_row("Сессия")), Main.GetValueIsDBNull(ctrl_row("Семестр"))), 1, If(Main.GetValueIsDBNull(ctrl_row("Сессия")) > 0, True, False), ds, True)
			' On a shortfall the remainder goes back through vHours and False is returned (3
			' stored against 5 leaves vHours 2); when the row has enough, vHours is left unchanged
			' and True is returned.
			If (Dec_Hours < vHours) Then

				vHours = vHours - Dec_Hours
				vHours = Math.Round(vHours, 2)
				checkUp = False
			Else
				checkUp = True
			End If
		Else
			' With no matching row nothing is written and vHours is left unchanged.
			checkUp = False
		End If
		Return checkUp
	End Function

	''' <summary>
	''' Добавляем список столбцов по виду контроля 
	''' </summary>
	''' <remarks></remarks>
	Public Sub AddVZColumn()
		' Codes 150 to 154 mean different work types for different institutions, so a code
		' identifies a column only together with NumberUniversity; an unlisted NumberUniversity
		' adds nothing here.
		Select Case NumberUniversity
			Case "0000"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 120, "Иная контактная работа", "ИКР", 11)
			Case "2711"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Консультации", "Конс", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Контактная работа при проведении аттестации", "КрАт", 11)
			Case "3064"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 152, "Коллективная контактная работа на группу/подгруппу ТО", "ККI", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Коллективная контактная работа на группу/подгруппу Экз", "ККII", 11)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Индивидуальная контактная работа на 1 студента", "ИК", 11)
			Case "3080"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Внеаудиторная контактная работа", "ВНКР", 10)
			Case "2960"
				Dim fl As Boolean = False
				' For plans whose start year is 2016, 2017 or 2018, the consultation and exam
				' columns (153, 154) get 11 instead of 10; when plan_row is Nothing they get 10.
				If plan_row IsNot Nothing AndAlso (Main.GetValueIsDBNull(plan_row("ГодНачалаПодготовки")) = "2016" Or Main.GetValueIsDBNull(plan_row("ГодНачалаПодготовки")) = "2017" Or Main.GetValueIsDBNull(plan_row("ГодНачалаПодготовки")) = "2018") Then
					fl = True
				End If
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Зачет", "З", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Консультации рекомендуемые (текущие)", "КоР", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 152, "Курсовые работы (проекты)", "КРП", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 153, "Консультация", "К", If(fl, 11, 10))
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 154, "Экзамен", "Э", If(fl, 11, 10))
			Case "2985"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Контроль самостоятельной работы (для студента)", "КСРС", 10)
				' This is the only call that passes an extra False argument.
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Курсовое проектирование (для студента)", "KРП", 10, False)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 152, "Консультации (для студента)", "Kонс", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 153, "Контроль самостоятельной работы при проведении аттестации", "KСРАтт", 11)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 154, "Консультации перед экзаменом", "KонсЭк", 11)
			Case "3577"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Иная контактная работа в период теоретического обучения", "КРто", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Иная контактная работа в период промежуточной и государственной итоговой аттестации", "Кратт", 11)
			Case "4419"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Индивидуальная контактная работа", "ИКР", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Консультации", "Kонс", 11)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 152, "Контактные часы на аттестацию", "Катт", 11)
			Case "2498"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Иная контактная работа", "ИКР", 10)
			Case "3471"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Консультации и индивидуальная контактная работа", "Kонс и ИКР", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Контактная работа на аттестацию", "КтРбАтт", 10)
			Case "3465"
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Часы текущей аттестации", "ЧТА", 10)
				fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Установка на практику, защита практики", "УПЗП", 10)
		End Select
		' This runs regardless of the Select Case, so codes 150 and 151 may be requested again on
		' top of an institution's set.
		If fRUP.flagForMINOTIX = True Then
			fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Групповая контактная работа", "ГКР", 11)
			fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Индивидуальная контактная работа", "ИКР", 10)
		End If

		' DataSet does not override Equals, so this is a reference check; the collection is
		' refilled and sorted before ColumnsVZColl is recomputed from the plan.
		If Me.ds.Equals(fRUP.PlanDS) Then
			fRUP.Plan.FillCollVZfromDS()
			fRUP.Plan.SortedCollectionVZ()
			fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = Main.GetColumnVZColl(fRUP.Plan)
		End If

	End Sub


	''' <summary>
	''' Удаляем вид работ 141 из таблиц ПланыНовыеЧасы и ВыбранныеВидыРабот
	''' </summary>
	''' <remarks></remarks>
	Public Sub DeleteColumn()
		' The Integer Length converts to Boolean, so any match counts as True.
		If ds.ВыбранныеВидыРабот.Select("КодВидаРабот=141").Length Then
			' The plan's TableVZ row is removed first, then every hours row for 141, then the
			' selection row; rows that were already in the table are only marked deleted until
			' changes are accepted.
			If fRUP.Plan.TableVZ.Rows.Find(141) IsNot Nothing Then fRUP.Plan.TableVZ.Rows.Find(141).Delete()

			For Each er As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In ds.ПланыНовыеЧасы.Select("КодВидаРаботы=141")
				er.Delete()
			Next
			' The check above guarantees that at least one row exists, so index 0 is valid.
			ds.ВыбранныеВидыРабот.Select("КодВидаРабот=141")(0).Delete()
		End If


	End Sub
	''' <summary>
	''' Удаление стобцов
	''' </summary>
	''' <remarks></remarks>
	Public Sub DeleteColumnELTATEC()
		' Each abbreviation is removed through DeleteColumnForAbbr on the same ds.
		With fRUP.ModulPlan
		.DeleteColumnForAbbr(ds, "КСР")
		.DeleteColumnForAbbr(ds, "КРП")
		.DeleteColumnForAbbr(ds, "Конс")
		End With
	End Sub
	''' <summary>
	''' Удаление стобцов
	''' </summary>
	''' <remarks></remarks>
	Public Sub DeleteColumnCALTANIX()
		With fRUP.ModulPlan
		.DeleteColumnForAbbr(ds, "КРто")
		.DeleteColumnForAbbr(ds, "КРатт")
		End With
	End Sub
	''' <summary>
	''' Удаление стобцов
	''' </summary>
	''' <remarks></remarks>
	Public Sub DeleteColumnBeltaRen()
		With fRUP.ModulPlan
		.DeleteColumnForAbbr(ds, "КоР")
		.DeleteColumnForAbbr(ds, "КРП")
		.DeleteColumnForAbbr(ds, "Конс")
		.DeleteColumnForAbbr(ds, "Э")
		.DeleteColumnForAbbr(ds, "З")
		End With
	End Sub
	''' <summary>
	''' Removes the two columns that the "3465" case of AddVZColumn adds.
	''' </summary>
	Public Sub DeleteColumnZENVILIA()
		With fRUP.ModulPlan
		.DeleteColumnForAbbr(ds, "ЧТА")
		.DeleteColumnForAbbr(ds, "УПЗП")
		End With
	End Sub

End Class
