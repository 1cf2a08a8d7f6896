' Prepares data and FastReport table layout for a discipline's printed program. CreateComp
' flattens a parent competency and up to six of its child competencies into one DataTable row,
' also collecting the child codes into a comma-separated string. WriteColl_2019 either puts a
' summed hour total into a report cell or removes a column and gives its width to another.
' GeneralTableHourse_MINOTIX_2019 fits the semester or course columns of the hours table to the
' discipline's span, then calls TableHourse_MINOTIX_2019 to fill it. The hour methods read PlanDS
' unless another dataset is passed in.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Imports System.Collections.Generic

Imports VB = Microsoft.VisualBasic
Imports SOLBEFEN.DB
Imports FastReport
Imports FastReport.Table
Imports System.Drawing.Printing

Partial Public Class CRUP

#Region "Печать: Титульный лист"

	Private Sub CreateComp(ByRef dtCom As DataTable, ByVal ShList As List(Of String), comp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow, ByRef strInd As String, mydisc As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
		Dim newRow As DataRow
		newRow = dtCom.NewRow
		newRow("ШифрКомпетенции") = GetStrValueIsDBNull(comp("ШифрКомпетенции"))
		newRow("Наименование") = GetStrValueIsDBNull(comp("Наименование"))
		' Every ShList column starts as an empty string, so slots no child fills hold "" rather
		' than staying unset.
		For Each colName As String In ShList
			newRow(colName) = ""
		Next
		Dim kol As Integer = 0
		' Children are taken in Номер order. In ProfStdMode 2, only children linked to mydisc
		' through ПланыКомпетенцииДисциплины are kept.
		For Each Crow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & comp.Код, "Номер ASC")
			If GetValueIsDBNull(PlanParamRow("ProfStdMode")) = 2 _
			  And PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & Crow.Код & "and КодСтроки=" & mydisc.Код).Length = 0 Then Continue For
			Dim bl As Boolean = False
			For Each colName As String In ShList
				' A child whose lower-cased code contains a column name goes into that column as
				' "code - name". The column names must be lower case to match.
				If InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("ШифрКомпетенции"))), colName) > 0 Then
					newRow(colName) = GetStrValueIsDBNull(Crow("ШифрКомпетенции")) + " - " + GetStrValueIsDBNull(Crow("Наименование"))
					bl = True
				End If
			Next
			If Not bl Then
				' Otherwise the slot is chosen by position. InStrRev gives the 1-based position p,
				' so Substring(p+5) starts just after the six-character marker; e.g. "Знать:
				' основы" gives p=1 and Substring(6)=" основы", trimmed to "основы". "S" & kol + 1
				' yields "S1" because + binds before &.
				If InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "знать:") > 0 And kol = 0 Then
					newRow(ShList(kol)) = Trim(GetStrValueIsDBNull(Crow("Наименование")).ToString.Substring(InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "знать:") + 5))
					newRow("S" & kol + 1) = GetStrValueIsDBNull(Crow("ШифрКомпетенции")) + ": Знать:"
				ElseIf InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "уметь:") > 0 And kol = 1 Then
					newRow(ShList(kol)) = Trim(GetStrValueIsDBNull(Crow("Наименование")).ToString.Substring(InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "уметь:") + 5))
					newRow("S" & kol + 1) = GetStrValueIsDBNull(Crow("ШифрКомпетенции")) + ": Уметь:"
				ElseIf InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "владеть:") > 0 And kol = 2 Then
					' "владеть:" has eight characters, hence p+7.
					newRow(ShList(kol)) = Trim(GetStrValueIsDBNull(Crow("Наименование")).ToString.Substring(InStrRev(VB.LCase(GetStrValueIsDBNull(Crow("Наименование"))), "владеть:") + 7))
					newRow("S" & kol + 1) = GetStrValueIsDBNull(Crow("ШифрКомпетенции")) + ": Владеть (иметь навыки): "
				Else
					' No marker at the expected position: the whole name goes into slot kol.
					' ShList must hold at least kol+1 entries.
					newRow(ShList(kol)) = GetStrValueIsDBNull(Crow("Наименование"))
					newRow("S" & kol + 1) = GetStrValueIsDBNull(Crow("ШифрКомпетенции")) + ":"
				End If
			End If

			' Every kept child, matched or not, adds its code to strInd and uses up one position.
			' The loop stops once six children are processed.
			strInd = strInd + If(strInd = "", "", ", ") + GetStrValueIsDBNull(Crow("ШифрКомпетенции"))
			kol += 1
			If kol > 5 Then Exit For
		Next

		dtCom.Rows.Add(newRow)
	End Sub

	Private Sub WriteColl_2019(ByVal vrep As Report, ByVal vdis As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByVal vstrQuery As String, ByVal NameColl As String, NameCell As String, Optional bDel As Boolean = True, Optional ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal strForm As String = "")
		Dim myds As SOLBEFEN.dsSOLBEFEN
		myds = If(ds Is Nothing, PlanDS, ds)
		' Type-1 hours matching vstrQuery are summed, and a positive total is written into
		' NameCell.
		If GetValueIsDBNull(myds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and " & vstrQuery)) > 0 Then
			Dim myCell As New FastReport.Table.TableCell
			myCell = vrep.FindObject(NameCell)
			myCell.Text = GetValueIsDBNull(myds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and " & vstrQuery))
		Else
			' When the total is not positive and bDel is set, NameColl is deleted and its width is
			' added to "ColNew0" plus strForm, so the table keeps its overall width.
			If bDel Then
				Dim myCol As FastReport.Table.TableColumn
				myCol = vrep.FindObject(NameColl)
				Dim myCol0 As FastReport.Table.TableColumn
				myCol0 = vrep.FindObject("ColNew0" & strForm)
				myCol0.Width = myCol0.Width + myCol.Width
				myCol.Delete()
			End If
		End If
	End Sub

	Private Sub GeneralTableHourse_MINOTIX_2019(ByRef rep As Report, ByRef vTable As FastReport.Table.TableObject, ByVal vdis As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal strForm As String = "", Optional bCourse As Boolean = False)
		Dim myds As SOLBEFEN.dsSOLBEFEN
		myds = If(ds Is Nothing, PlanDS, ds)
		Dim myCol As New FastReport.Table.TableColumn
		Dim myCell As New FastReport.Table.TableCell

		' With n = LastSemDisc - FirstSemDisc + 1 semesters, template columns Col(n+1) through
		' Col8 are hidden. When n is 8 or more, nothing is hidden.
		For i As Integer = LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 2 To 8
			myCol = rep.FindObject("Col" & i.ToString & strForm)
			myCol.Visible = False
		Next
		Dim width As Single
		width = 0
		' Headers are numbered from the first semester; e.g. First=3 and i=1 gives "Сем 3". width
		' ends up holding the last header cell's width, which is used below for scaling.
		For i As Integer = 1 To LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 1
			myCell = rep.FindObject("myCell" & i.ToString & strForm)
			width = myCell.Width
			If bCourse Then
				myCell.Text = "Курс" & (FirstSemDisc(vdis, myds, bCourse) + i - 1).ToString
			Else
				myCell.Text = "Сем " & (FirstSemDisc(vdis, myds, bCourse) + i - 1).ToString
			End If

		Next

		If LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 1 < 8 Then
			'Дополняем общую таблицу часов
			Dim myCol0 As New FastReport.Table.TableColumn
			myCol0 = rep.FindObject("Col" & 0 & strForm)
			' For example, n=4 and width 10 widen Col0 by 4*10*0.35 = 14 and each visible column
			' by (8/4-1)*10*0.2 = 2. Here / is floating-point division.
			myCol0.Width = myCol0.Width + (8 - (LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 1)) * width * 0.35
			For i As Integer = 1 To LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 1
				Dim myCol1 As New FastReport.Table.TableColumn
				myCol1 = rep.FindObject("Col" & i.ToString & strForm)
				myCol1.Width = myCol1.Width + (8 / (LastSemDisc(vdis, myds, bCourse) - FirstSemDisc(vdis, myds, bCourse) + 1) - 1) * width * 0.2
			Next
		End If


		' Fills the resized table with hours.
		TableHourse_MINOTIX_2019(vTable, vdis, myds, bCourse)
	End Sub

#End Region

End Class
