' Binds a DevExpress grid view to the plan's departments table (Кафедры), decides which
' departments it shows, and prints or exports that grid. The constructor takes the grid and the
' RUP objects and hides the NumOrder/DateOrder columns unless RUP.flagMELRADEX is set. RefreshGrid
' rebuilds a filtered DataView over RUP.PlanDS.Кафедры, using RUP.KafFilter or the local
' KafFilterForMELRADEX depending on that same flag. Edits to NumOrder or DateOrder are copied into
' the RUPDepartments table for the current plan, and a double-click hands editing to RUP.KafEdit.
Imports SOLBEFEN
Imports ELTARIO.DB
Imports DRANOLOR
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports FastReport
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.Data.PivotGrid
Public Class CGDKaf
	''' <summary>
	''' Declared WithEvents so the DoubleClick and CellValueChanged handlers below attach to
	''' whichever view is assigned here; assigning Nothing detaches them.
	''' </summary>
	Private WithEvents fGrid As GridView
	Private PDes As CGD_RUP
	Private RUP As CRUP

	''' <summary>
	''' The NumOrder and DateOrder columns are shown only when flagMELRADEX is set.
	''' </summary>
	Public Sub New(ByRef vPDes As CGD_RUP, ByRef o_rup As CRUP, ByRef vFxGrid As GridView)
		RUP = o_rup
		fGrid = vFxGrid
		PDes = vPDes

		' Вывод новых полей (Номер и дата для ФГОС)
		If Not RUP.flagMELRADEX Then
			fGrid.Columns("NumOrder").Visible = False
			fGrid.Columns("DateOrder").Visible = False
		End If
	End Sub

	''' <summary>
	''' Drops the references to RUP and the grid, and because fGrid is WithEvents this also unhooks
	''' the grid handlers; the other methods dereference these fields, so none of them can run
	''' afterwards.
	''' </summary>
	Public Sub Dispose()
		RUP = Nothing
		fGrid = Nothing
	End Sub

	''' <summary>
	''' CloseEditor first pushes the value from any open in-place editor into the cell, so
	''' UpdateCurrentRow then posts a row that includes the value being typed.
	''' </summary>
	Public Sub EndEdit()
		fGrid.CloseEditor()
		fGrid.UpdateCurrentRow()
	End Sub


	' Обновление грида
	Public Sub RefreshGrid()
		' BeginDataUpdate/EndDataUpdate bracket the rebind so the view refreshes once, and
		' DataSource is cleared before the new view is assigned.
		fGrid.BeginDataUpdate()
		fGrid.GridControl.DataSource = Nothing
		If Not RUP.flagMELRADEX Then
			' Старый механизм который не работает нормально
			Dim dv As DataView = New DataView(RUP.PlanDS.Кафедры)
			dv.RowFilter = RUP.KafFilter()
			fGrid.GridControl.DataSource = dv
		Else
			' Новый механизм для СПИ, делаем проверки по использованию Кафедр, потом закатываем в Таблицу и запускаем обработку
			RUP.FillDataFromRUPDepartmentsForMELRADEX()
			Dim dv As DataView = New DataView(RUP.PlanDS.Кафедры)
			dv.RowFilter = KafFilterForMELRADEX()
			fGrid.GridControl.DataSource = dv
		End If

		fGrid.EndDataUpdate()
	End Sub

	''' <summary>
	''' Builds a RowFilter from the distinct КодКафедры values in ПланыСтроки, skipping empty codes.
	''' For codes 5 and 7 the result is "([Удалена]=false or IsNull([Удалена],0)=0) AND Код IN (5,
	''' 7) OR Код IN (5, 7)". With no codes left the filter is "Код = 0".
	''' </summary>
	Private Function KafFilterForMELRADEX() As String	' фильтрация кафедр для виевера
		Dim dvt As New DataView(RUP.PlanDS.ПланыСтроки)
		' ToTable with distinct=True keeps each department code once, so the IN list has no
		' repeats.
		Dim dtT As DataTable = dvt.ToTable(True, "КодКафедры")
		Dim strFiltr As String = ""
		Dim strOtbF As String = ""

		For Each dr As DataRow In dtT.Rows
			If dr("КодКафедры").ToString <> "" Then
				strFiltr = strFiltr & If(strFiltr = "", "", ", ") & dr("КодКафедры").ToString
			End If
		Next

		If strFiltr = "" Then
			Return "Код = 0"
		End If

		If strFiltr <> "" Then
			strOtbF = " OR Код IN (" & strFiltr & ")"
			strFiltr = " AND Код IN (" & strFiltr & ")"
		End If
		Return "([Удалена]=false or IsNull([Удалена],0)=0)" & strFiltr & strOtbF
	End Function

	''' <summary>
	''' CopyT selects the output: 1 exports to XLS as a single file, 2 exports to PDF, and any other
	''' value previews or prints. fileSheetName is used only by the two exports, and CopyT is also
	''' passed on to FillPageHeaderFooter.
	''' </summary>
	Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
		Dim PrLink As PrintableComponentLink = GetPrintableComponentLink
		Dim strCaption As String = "СПИСОК КАФЕДР     " & RUP.RUPInfoForPrint(False, True)

		Dim phf As PageHeaderFooter = TryCast(PrLink.PageHeaderFooter, PageHeaderFooter)
		FillPageHeaderFooter(phf, RUP, CopyT, strCaption)

		If RUP.Settings.Print.HideHeaderFooter Then
			phf.Header.Content.Clear()
			phf.Footer.Content.Clear()
		End If

		PrLink.Landscape = False
		PrLink.Component = PDes.Form.UcKaf1.GridControlKaf
		PrLink.CreateDocument()

		PrLink.PrintingSystem.Document.ScaleFactor = 1

		If CopyT = 1 Then
			Dim xlsopt As XlsExportOptions = New XlsExportOptions()
			xlsopt.ExportMode = XlsExportMode.SingleFile

			PrLink.ExportToXls(CorPath(fileSheetName), xlsopt)
		ElseIf CopyT = 2 Then
			PrLink.ExportToPdf(CorPath(fileSheetName))
		Else
			If flagPreview Then
				PrLink.ShowPreviewDialog()
			Else
				Try
					' A new PrinterSettings reports the system default printer, so printing
					' without preview goes there; any failure is shown in a message box titled
					' with the caption instead of propagating.
					Dim servprint As New System.Drawing.Printing.PrinterSettings
					PrLink.Print(servprint.PrinterName)
				Catch ex As Exception
					System.Windows.Forms.MessageBox.Show(ex.Message, strCaption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
				End Try
			End If
		End If
	End Sub

	''' <summary>
	''' Department editing through RUP.KafEdit is reached only while OfflineDB is true.
	''' </summary>
	Private Sub fGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles fGrid.DoubleClick
		If OfflineDB Then RUP.KafEdit()
	End Sub

	Private Sub fGrid_CellValueChanged(ByVal sender As Object, _
		ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGrid.CellValueChanged

		' Only NumOrder and DateOrder are mirrored into RUPDepartments; edits to other columns are
		' left to the grid's own binding.
		If e.Column.FieldName = "NumOrder" OrElse e.Column.FieldName = "DateOrder" Then
			Dim DR As dsSOLBEFEN.КафедрыRow = TryCast(TryCast(sender, GridView).GetDataRow(e.RowHandle), dsSOLBEFEN.КафедрыRow)

			If Not DR Is Nothing Then
				' Обновление таблицы RUPDepartments
				If DR.GetRUPDepartmentsRows.Length > 0 Then
					' Строка уже есть в таблице RUPDepartments, работаем с ней
					DR.GetRUPDepartmentsRows()(0)(e.Column.FieldName) = e.Value
				Else
					' Строки еще нет, добавляем строку
					Dim nRow As dsSOLBEFEN.RUPDepartmentsRow = RUP.PlanDS.RUPDepartments.NewRUPDepartmentsRow

					' The new link row ties the current plan (MyPlanRow.Код) to this department
					' and copies both order fields from the edited row, so the value just entered
					' and the other field are carried over together.
					nRow.IdRUP = RUP.MyPlanRow.Код
					nRow.IdDepartment = DR.Код

					nRow("NumOrder") = DR("NumOrder")
					nRow("DateOrder") = DR("DateOrder")

					RUP.PlanDS.RUPDepartments.AddRUPDepartmentsRow(nRow)
				End If
			End If

		End If
	End Sub

End Class
