' Lets the user tick learning tracks for a plan row, or, in check mode, review tracks and pick a
' follow-up action. The constructor sets transient IsSelect and IsEnable columns on the tracks of
' the plan's programme codes, then shows only tracks already linked to the row or matching the
' plan through plTrackFilter. OK writes the ticks back into ПланыСтроки_Треки when a row was
' given. The toolbar buttons instead set actionCode and selIdTrack for the caller to read after
' closing. A tree view lists the disciplines linked to each track and can be exported to Excel.
Imports DevExpress.Data
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils
Imports SOLBEFEN
Imports DRANOLOR
Imports DRANOLOR.forms.Base
Imports DRANOLOR.forms.Spec
Imports DRANOLOR.ucontrols.Base
Imports DRANOLOR.ucontrols.Spec

Public Class dlgTrackCALVOVIO
	Private RUP As CRUP
	''' <summary>
	''' Plan row whose track links are edited; may be Nothing, in which case OK changes no links and
	''' the grid filter matches links of any row.
	''' </summary>
	Private ObjRow As dsSOLBEFEN.ПланыСтрокиRow
	Private flagCheckTrack As Boolean = False
	Private flagShowDisc As Boolean = False
	Private Shared ReadOnly discFont As New Font("Tahoma", 8)
	''' <summary>
	''' Read by the caller after the dialog closes: 0 when closed by OK or Cancel, 1 after the
	''' check-tracks button, 2 after the plan-for-track button.
	''' </summary>
	Public actionCode As Integer = 0
	''' <summary>
	''' Код of the track chosen by the plan-for-track button; stays 0 if none was ticked.
	''' </summary>
	Public selIdTrack As Integer = 0

	Public Sub New(ByVal vRUP As CRUP, ByVal vObjRow As dsSOLBEFEN.ПланыСтрокиRow, Optional isCheckTrack As Boolean = False)
		' Этот вызов является обязательным для конструктора.
		InitializeComponent()

		' Добавьте все инициализирующие действия после вызова InitializeComponent().
		RUP = vRUP
		ObjRow = vObjRow
		flagCheckTrack = isCheckTrack
		flagShowDisc = False

		' Comma-separated programme codes used in every IN (...) track query; in FGT2022 mode it
		' joins all live profile rows, e.g. codes 5 and 8 give "5, 8".
		Dim strCodeProf As String = ""
		If RUP.asAspFGT2022 Then
			For Each profRow As dsSOLBEFEN.ПланыПрофилиRow In RUP.PlanDS.ПланыПрофили
				If profRow.RowState <> DataRowState.Deleted And profRow.RowState <> DataRowState.Detached Then
					strCodeProf &= If(strCodeProf = "", "", ", ") & profRow.КодООП
				End If
			Next
		Else
			strCodeProf = GetValueIsDBNull(RUP.MyPlanRow.Item("КодООП"))
		End If
		' определяем, будем ли мы создавать новый трек (сразу выбран трек), или просматривать существующий
		If Not ObjRow Is Nothing AndAlso Not isCheckTrack Then
			Dim parentRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(ObjRow.Item("КодРодителя")))
			For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Select("КодООП IN (" & strCodeProf & ")")
				rowTrack("IsEnable") = True
				rowTrack("IsSelect") = False
				If RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код & " and КодСтроки=" & ObjRow.Код).Length > 0 Then rowTrack("IsSelect") = True
				If Not parentRow Is Nothing Then
					For Each rowSpec As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & parentRow.Код & " and Код<>" & ObjRow.Код)
						If RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код & " and КодСтроки=" & rowSpec.Код).Length > 0 Then
							rowTrack("IsEnable") = False
						End If
					Next
				End If
			Next
		Else
			For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Select("КодООП IN (" & strCodeProf & ")")
				rowTrack("IsSelect") = False
				rowTrack("IsEnable") = True
			Next
		End If

		' Visible tracks are those already linked to the row (or to any row when ObjRow is
		' Nothing) plus those with at least one plTrackFilter row that matches the plan.
		Dim dv As New DataView(RUP.PlanDS.Треки)
		Dim strFilter As String = ""
		For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Select("КодООП IN (" & strCodeProf & ")")
			If RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код & If(Not ObjRow Is Nothing, " and КодСтроки=" & ObjRow.Код, "")).Length > 0 Then
				strFilter &= If(strFilter = "", "", ", ") & rowTrack.Код
			Else
				' A track with several matching filter rows is appended several times; the
				' duplicates are harmless inside the IN list.
				For Each rowTrackFilter As dsSOLBEFEN.plTrackFilterRow In RUP.PlanDS.plTrackFilter.Select("TrackId=" & rowTrack.Код)
					Dim isFilterTrack As Boolean
					' Years are compared with years and months with months. A MinYear or MaxYear
					' of 0 leaves that bound
					' open.
					If GetValueIsDBNull(rowTrackFilter("SrokYears")) = GetValueIsDBNull(RUP.MyPlanRow.Item("СрокОбучения")) AndAlso GetValueIsDBNull(rowTrackFilter("SrokMonth")) = GetValueIsDBNull(RUP.MyPlanRow.Item("СрокОбученияМесяцев")) AndAlso
							If(GetValueIsDBNull(rowTrackFilter("MinYear")) > 0, GetValueIsDBNull(RUP.MyPlanRow.Item("ГодНачалаПодготовки")) >= GetValueIsDBNull(rowTrackFilter("MinYear")), True) AndAlso
							If(GetValueIsDBNull(rowTrackFilter("MaxYear")) > 0, GetValueIsDBNull(RUP.MyPlanRow.Item("ГодНачалаПодготовки")) <= GetValueIsDBNull(rowTrackFilter("MaxYear")), True) Then
						' A null FormId accepts any study form; otherwise the plan's form must
						' equal it. Example: SrokYears 4, SrokMonth 0, MinYear 2020, MaxYear 0
						' matches a 4-year, 0-month plan starting in 2023.
						isFilterTrack = If(Not rowTrackFilter.IsFormIdNull, (GetValueIsDBNull(RUP.MyPlanRow.Item("КодФормыОбучения")) = rowTrackFilter.FormId), True)
					Else
						isFilterTrack = False
					End If
					If isFilterTrack Then
						strFilter &= If(strFilter = "", "", ", ") & rowTrack.Код
					End If
				Next
			End If
		Next
		' With no matching track the DataSource is left unset, so the grid keeps whatever the
		' designer bound.
		If strFilter <> "" Then
			dv.RowFilter = "[Код] IN (" & strFilter & ")"
			GridControlTraks.DataSource = dv
		End If
		GridTraks.Columns("Наименование").SortOrder = ColumnSortOrder.Ascending

		' Both layouts end at the same bottom edge (30+420 = 0+450), leaving room for the toolbar
		' only in check mode.
		If isCheckTrack Then
			Text = "Реализация треков"
			Bar1.Visible = True
			GridControlTraks.Location = New Point(GridControlTraks.Location.X, 30)
			GridControlTraks.Height = 420
		Else
			GridControlTraks.Location = New Point(GridControlTraks.Location.X, 0)
			GridControlTraks.Height = 450
		End If
	End Sub

	Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
		If Not ObjRow Is Nothing Then
			' результат выбора записываем в таблицу пересечения
			Dim strCodeProf As String = ""
			If RUP.asAspFGT2022 Then
				For Each profRow As dsSOLBEFEN.ПланыПрофилиRow In RUP.PlanDS.ПланыПрофили
					If profRow.RowState <> DataRowState.Deleted And profRow.RowState <> DataRowState.Detached Then
						strCodeProf &= If(strCodeProf = "", "", ", ") & profRow.КодООП
					End If
				Next
			Else
				strCodeProf = GetValueIsDBNull(RUP.MyPlanRow.Item("КодООП"))
			End If
			' Reconciles each track's tick with the link table: a tick with no link adds a row, no
			' tick with links deletes them all, and unchanged tracks are left alone. Changes stay
			' in the shared dataset; nothing is saved here.
			For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Select("КодООП IN (" & strCodeProf & ")")
				Dim rowSpecTrack As dsSOLBEFEN.ПланыСтроки_ТрекиRow() = RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код & " and КодСтроки=" & ObjRow.Код)
				If rowTrack("IsSelect") AndAlso rowSpecTrack.Length = 0 Then
					'добавляем новую строку
					Dim newRow As dsSOLBEFEN.ПланыСтроки_ТрекиRow = RUP.PlanDS.ПланыСтроки_Треки.NewПланыСтроки_ТрекиRow
					newRow.КодСтроки = ObjRow.Код
					newRow.КодТрека = rowTrack.Код
					RUP.PlanDS.ПланыСтроки_Треки.Rows.Add(newRow)
				ElseIf Not rowTrack("IsSelect") AndAlso rowSpecTrack.Length > 0 Then
					'удаляем строку
					For Each rowTemp As dsSOLBEFEN.ПланыСтроки_ТрекиRow In rowSpecTrack
						rowTemp.Delete()
					Next
				End If
			Next
		End If
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub GridTraks_RowCellStyle(sender As System.Object, e As RowCellStyleEventArgs) Handles GridTraks.RowCellStyle
		Dim rowReg As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
		' Marks the tick cell of disabled tracks so the user sees why it cannot be edited;
		' ShowingEditor below enforces it.
		If Not rowReg Is Nothing AndAlso Not rowReg("IsEnable") AndAlso e.Column.FieldName = "IsSelect" Then e.Appearance.BackColor = Color.Honeydew
	End Sub

	Private Sub GridTraks_ShowingEditor(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles GridTraks.ShowingEditor
		Dim gridView As GridView = TryCast(sender, GridView)
		Dim rowReg As DataRow = gridView.GetFocusedDataRow
		' Blocks the checkbox editor for tracks already taken by a sibling row.
		If Not rowReg Is Nothing AndAlso Not rowReg("IsEnable") AndAlso gridView.FocusedColumn.FieldName = "IsSelect" Then e.Cancel = True
	End Sub

	Private Sub GridTraks_CellValueChanging(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridTraks.CellValueChanging
		Dim rowReg As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
		' In check mode only one track may be ticked: ticking one clears every other ticked
		' track, while unticking passes through.
		If Not rowReg Is Nothing AndAlso flagCheckTrack Then
			If e.Column.FieldName = "IsSelect" AndAlso Not rowReg("IsSelect") Then
				' The new value is written straight to the row so the following query finds this
				' track ticked and clears only the others.
				rowReg("IsSelect") = True
				For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Select("IsSelect = true")
					If rowTrack("Код") <> rowReg("Код") Then
						rowTrack("IsSelect") = False
					End If
				Next
			End If
		End If
	End Sub

	Private Sub bbiCheckTracks_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCheckTracks.ItemClick
		actionCode = 1
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub bbiPlanForTrack_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPlanForTrack.ItemClick
		' Takes the first ticked track; in check mode CellValueChanging keeps at most one ticked.
		If RUP.PlanDS.Треки.Select("IsSelect = true").Length > 0 Then
			selIdTrack = RUP.PlanDS.Треки.Select("IsSelect = true")(0)("Код")
		End If
		If selIdTrack = 0 Then
			MsgBox("Не выбран трек, для которого нужно сформировать учебный план.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Внимание!")
			Exit Sub
		End If
		actionCode = 2
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub bbiShowDiscs_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiShowDiscs.ItemClick
		' Toggles between the track grid and the discipline tree, which takes the grid's position
		' and height; the tree is rebuilt on each show so it reflects current links.
		flagShowDisc = Not flagShowDisc

		'меняем caption у доступной кнопки
		bbiShowDiscs.Caption = If(flagShowDisc, "Скрыть дисциплины, закрепленные за треками", "Показать дисциплины, закрепленные за треками")
		bbiShowDiscs.ImageOptions.Image = If(flagShowDisc, My.Resources.Top, My.Resources.Bottom)

		If flagShowDisc Then
			bbiExportToExcel.Visibility = BarItemVisibility.Always
			bbiInfoTrack.Visibility = BarItemVisibility.Always

			tlTracksList.Visible = True
			tlTracksList.Location = GridControlTraks.Location
			tlTracksList.Height = GridControlTraks.Height
			GridControlTraks.Visible = False

			FillTracksAndDiscs()
		Else
			bbiExportToExcel.Visibility = BarItemVisibility.Never
			bbiInfoTrack.Visibility = BarItemVisibility.Never

			tlTracksList.Visible = False
			GridControlTraks.Visible = True
		End If
	End Sub

	Private Sub FillTracksAndDiscs()
		' BeginInit/EndInit wrap the clear and reload so the tree is not redrawn per node;
		' ExpandAll comes after so every new track node opens.
		tlTracksList.BeginInit()
		tlTracksList.ClearNodes()
		CreateNodes(tlTracksList)
		tlTracksList.EndInit()
		tlTracksList.ExpandAll()
	End Sub

	''' <summary>
	''' Builds a two-level tree: one node for each track that has any link, across all tracks rather
	''' than only the plan's programme codes, with one child per linked plan row. idx gives every
	''' node a unique running key, e.g. a track with two disciplines takes 1, 2, 3 and the next
	''' track starts at 4.
	''' </summary>
	Private Sub CreateNodes(ByVal tl As TreeList)
		tl.BeginUnboundLoad()
		Dim rootNode As TreeListNode = Nothing
		Dim node As TreeListNode
		Dim idx As Integer = 0
		For Each rowTrack As dsSOLBEFEN.ТрекиRow In RUP.PlanDS.Треки.Rows
			If RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код).Length <> 0 Then
				idx += 1
				' Track nodes carry parent key 0 and an empty name column; the Tag string is what
				' the style and info handlers test.
				node = tl.AppendNode(New Object() {idx, 0, rowTrack.Код, rowTrack.Наименование, ""}, rootNode)
				node.Tag = "{Track}"
				For Each rowSpecTrack As dsSOLBEFEN.ПланыСтроки_ТрекиRow In RUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowTrack.Код)
					idx += 1
					Dim rowSpec As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(rowSpecTrack.КодСтроки)
					' Links pointing to a missing plan row are skipped, leaving a gap in the idx
					' sequence.
					If rowSpec IsNot Nothing Then
						tl.AppendNode(New Object() {idx, node("Key"), rowSpec.Код, rowSpec.ДисциплинаКод, rowSpec.Дисциплина}, node).Tag = "{Disc}"
					End If
				Next
			End If
		Next
		tl.EndUnboundLoad()
	End Sub

	''' <summary>
	''' discFont is shared so no new Font is created on each style call.
	''' </summary>
	Private Sub tlTracksList_NodeCellStyle(sender As System.Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles tlTracksList.NodeCellStyle
		If e.Node.Tag = "{Track}" Then
			e.Appearance.BackColor = Color.Honeydew
		Else
			e.Appearance.BackColor = Color.White
			e.Appearance.Font = discFont
		End If
	End Sub

	Private Sub bbiExportToExcel_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportToExcel.ItemClick
		Dim fName As String = Main.ShowSaveFileDialog("Microsoft Excel Document", "Microsoft Excel|*.xlsx", RUP.FileName)
		If fName <> String.Empty Then
			' Starts Excel only to read its version, then quits and releases it; major version
			' above 11 selects xlsx, e.g. "16.0" gives 16, otherwise xls.
			Dim xlApp As Object = CreateObject("Excel.application")
			Dim strVersion As String = xlApp.version
			xlApp.Quit()
			System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
			If CDbl(strVersion.Substring(0, strVersion.IndexOf("."))) > 11 Then
				Dim options As New DevExpress.XtraPrinting.XlsxExportOptionsEx With {
				.ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFile,
				.ExportType = DevExpress.Export.ExportType.WYSIWYG
			}
				tlTracksList.ExportToXlsx(fName, options)
			Else
				Dim options As New DevExpress.XtraPrinting.XlsExportOptionsEx With {
				.ExportMode = DevExpress.XtraPrinting.XlsExportMode.SingleFile,
				.ExportType = DevExpress.Export.ExportType.WYSIWYG
			}
				tlTracksList.ExportToXls(fName, options)
			End If
			If MsgBox("Экспорт в Excel завершен. Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then
				' Chr(34) quotes the path so Explorer opens the folder with the file selected even
				' if it contains spaces.
				Shell("explorer /select, " & Chr(34) & fName & Chr(34), vbNormalFocus)
			End If
		End If
	End Sub

	Private Sub bbiInfoTrack_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiInfoTrack.ItemClick
		Dim focusedNode As TreeListNode = tlTracksList.FocusedNode
		If Not focusedNode Is Nothing Then
			' From a discipline node climbs to its track node, so the editor always opens for a
			' track; it is shown modeless.
			If focusedNode.Tag = "{Disc}" Then focusedNode = focusedNode.ParentNode
			Dim track As dsSOLBEFEN.ТрекиRow = RUP.PlanDS.Треки.FindByКод(focusedNode("Код"))
			Dim child As New dlgTrackEditor(Nothing, track, True)
			child.Show()
		End If
	End Sub
End Class
