' Spell-check support and mouse handling for the plan's discipline grids. OrphoCheck sets or
' clears the IsOrphoError flag on discipline rows. When a Name cell in a flagged row is
' right-clicked, the popup menu gets a submenu for each misspelled word (at most two), plus
' replacement suggestions. Clicking a menu item adds the word to the dictionary, skips it, or
' replaces it in the focused grid row or tree node; entries built here carry a non-empty Tag so
' ClearMenuPlan can remove them before each rebuild. Row drag and drop shares state through
' downHitInfo: MouseDown records the press, MouseMove starts the drag, DragOver accepts it and
' DragDrop moves the row.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports System.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraTreeList

Partial Public Class CGDPlanModule

''' <summary>
''' Walks every data row of every view in GridColl and touches only rows that IsNameDisc accepts.
''' With Constants.AOC on, a row is flagged when HasOrphoError reports an error in its Name, but an
''' existing flag is never cleared here. With AOC off, every set flag is cleared. The grid is
''' refreshed once, after all views are done.
''' </summary>
Public Sub OrphoCheck()
	For Each View As GridView In GridColl
		For i = 0 To View.DataRowCount - 1
			If IsNameDisc(View.GetDataRow(i)) Then
				If Constants.AOC Then
					If Main.HasOrphoError(Main.GetStrValueIsDBNull(View.GetDataRow(i).Item("Name")).ToString(), False) Then
						View.GetDataRow(i).Item("IsOrphoError") = True
					End If
				Else
					If CBool(View.GetDataRow(i).Item("IsOrphoError")) Then
						View.GetDataRow(i).Item("IsOrphoError") = False
					End If
				End If
			End If
		Next
	Next
	RefreshGrid(Nothing)
End Sub

	Private Sub FMainGrid_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles FMainGrid.PopupMenuShowing, FGridChild1.PopupMenuShowing, FGridChild2.PopupMenuShowing, FGridChild3.PopupMenuShowing
		Dim View As GridView = TryCast(sender, GridView)
		' Only the Name column gets the spelling menu, and only when the grid supplies a menu to
		' extend.
		If View.FocusedColumn.FieldName = "Name" AndAlso e.Menu IsNot Nothing Then
			' Show the standard text editor.
			View.ShowEditor()

			' ActiveEditor is Nothing when ShowEditor could not open an editor, and then the menu
			' is left as the grid built it.
			Dim Editor As BaseEdit = View.ActiveEditor
			If Editor IsNot Nothing Then
				Dim pt As Point = e.Point
				Dim left As Boolean = pt.X < Editor.Bounds.Width
				' The four keystrokes go to the editor just opened: select by word toward one
				' side, collapse the selection, step one character back, then select by word the
				' other way, so a word at the caret ends up highlighted. Which side comes first
				' depends on whether the click's X lies within the editor's width.
				SendKeys.SendWait(If(left, "^+{Right}", "^+{Left}"))
				SendKeys.SendWait(If(left, "{Right}", "{Left}"))
				SendKeys.SendWait(If(left, "{Left}", "{Right}"))
				SendKeys.SendWait(If(left, "^+{Left}", "^+{Right}"))

				' Entries from an earlier CreateMenu call are removed first so suggestions never
				' pile up between openings. New ones are added only for rows flagged IsOrphoError
				' while Main.NotOrpho is off.
				ClearMenuPlan(e.Menu)
				If View.GetFocusedDataRow().Item("IsOrphoError") And Not Main.NotOrpho Then
					CreateMenu(e.Menu, Main.GetStrValueIsDBNull(View.GetFocusedDataRow().Item("Name")))
				End If
			End If
		End If


	End Sub
	Public Sub ClearMenuPlan(ByRef menu As DXPopupMenu)
		' Runs backwards so RemoveAt does not shift items not yet visited. Only items with a
		' non-empty Tag are removed, which are the word submenus and suggestions that CreateMenu
		' tags; untagged items stay.
		For i As Integer = DirectCast(menu, DXSubMenuItem).Items.Count - 1 To 0 Step -1
			Dim Item As DXSubMenuItem = DirectCast(menu, DXSubMenuItem).Items(i)
			If Item.Tag IsNot Nothing Then
				If Item.Tag.ToString <> "" Then
					DirectCast(menu, DXSubMenuItem).Items.RemoveAt(i)
				End If
			End If
		Next
	End Sub
	Sub CreateMenu(ByRef menu As DXPopupMenu, ByVal words As String)

		' SpellCheck supplies the misspelled words of the text, and only the first two become menu
		' entries, because the loop exits once wordMatch passes 1.
		Dim matches As List(Of String) = Main.SpellCheck(words)
		Dim alternatives As New List(Of String)()
		Dim index As Integer = 0
		Dim wordMatch As Integer = 0
		Dim beginGroup As Boolean = False

		For Each word As String In matches
			If wordMatch > 1 Then
				Exit Sub
			End If

			' Each misspelled word becomes a submenu headed by the word itself. It holds Skip and
			' Add items whose tags carry the {Skip} or {Add} prefix that onMenuItemClicked looks
			' for.
			Dim dXSubMenuItem As New DXSubMenuItem(word)
			dXSubMenuItem.Tag = word
			dXSubMenuItem.BeginGroup = beginGroup

			Dim dXMenuItem As New DXMenuItem("Пропустить", New EventHandler(AddressOf Me.onMenuItemClicked))
			dXMenuItem.Tag = "{Skip}" & word
			dXSubMenuItem.Items.Add(dXMenuItem)
			dXMenuItem = New DXMenuItem("Добавить в словарь", New EventHandler(AddressOf Me.onMenuItemClicked))
			dXMenuItem.Tag = "{Add}" & word
			dXSubMenuItem.Items.Add(dXMenuItem)
			' Entries go in at the top of the menu, in order, ahead of the existing items.
			' Example: misspelled words a and b, with suggestions a1 and a2 for a, give positions
			' 0 a, 1 a1, 2 a2, 3 b, then b's suggestions.
			DirectCast(menu, DXSubMenuItem).Items.Insert(index, dXSubMenuItem)
			index += 1

			alternatives = Main.Suggest(word)

			' Add the suggestions.
			Dim beginGrp As Boolean = True
			For Each alt As String In alternatives
				dXMenuItem = New DXMenuItem(alt, New EventHandler(AddressOf Me.onMenuItemClicked))
				' A suggestion's tag is the bare misspelled word, so a click replaces that word
				' with the suggestion's caption.
				dXMenuItem.Tag = word
				' Only the first suggestion of each word starts a separator group. The second
				' word's submenu also starts one, because beginGroup turns true after the first
				' word.
				dXMenuItem.BeginGroup = beginGrp
				DirectCast(menu, DXSubMenuItem).Items.Insert(index, dXMenuItem)

				index += 1
				beginGrp = False
			Next alt

			wordMatch += 1
			beginGroup = True
		Next word
	End Sub

	Private Sub onMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
		Dim dxMenuItem As DXMenuItem = TryCast(sender, DXMenuItem)
		Dim View As GridView = Nothing
		Dim tree As TreeList = Nothing

		' The target is chosen by focus: first the main grid's focused view, then the component
		' grid, then the component tree list. If none of them has focus, the click does nothing.
		If MainGridControl.IsFocused Then
			View = DirectCast(MainGridControl.FocusedView, GridView)
		ElseIf PDes.Form.GridControlCmpt.IsFocused Then
			View = DirectCast(PDes.Form.GridControlCmpt.FocusedView, GridView)
		ElseIf PDes.Form.tlCmptList.ContainsFocus Then
			tree = PDes.Form.tlCmptList
		End If

		If View IsNot Nothing Then
			If dxMenuItem.Tag IsNot Nothing Then
				If dxMenuItem.Tag.ToString <> "" Then
					' The tag prefix is the main test, and the caption check also catches Add
					' items by their text. Tag is an Object, so Contains and replace are resolved
					' late.
					If dxMenuItem.Tag.Contains("{Add}") Or dxMenuItem.Caption = "Добавить в словарь" Then
						Main.AddWordInDict(dxMenuItem.Tag.replace("{Add}", ""))
						Try
							' After the dictionary changes, the focused row's flag is recomputed
							' from its Name. Any failure while reading or writing the row is
							' swallowed, so the dictionary update still stands; with Constants.AOC
							' on, a full recheck follows.
							View.GetDataRow(View.FocusedRowHandle).Item("IsOrphoError") = Main.HasOrphoError((View.GetFocusedRowCellValue("Name")).ToString(), True)
						Catch ex As Exception

						End Try
						If Constants.AOC Then
							PDes.Form.FullCheck()
						End If
					ElseIf dxMenuItem.Tag.Contains("{Skip}") Or dxMenuItem.Caption = "Пропустить" Then
						Main.SkipWord(dxMenuItem.Tag.replace("{Skip}", ""))
						Try
							View.GetDataRow(View.FocusedRowHandle).Item("IsOrphoError") = Main.HasOrphoError((View.GetFocusedRowCellValue("Name")).ToString(), True)
						Catch ex As Exception

						End Try
						If Constants.AOC Then
							PDes.Form.FullCheck()
						End If
					Else
						' A plain suggestion: the component grid keeps the name in Наименование,
						' other views in Name. String.Replace swaps every occurrence of the tagged
						' word, so tag "teh" with caption "the" turns "teh teh" into "the the".
						' The flag is not recomputed on this path.
						If View.Equals(PDes.DCmpt.GridList) Then
							View.SetFocusedRowCellValue("Наименование", View.GetFocusedRowCellValue("Наименование").ToString().Replace(CStr(dxMenuItem.Tag), dxMenuItem.Caption))

						Else
							View.SetFocusedRowCellValue("Name", View.GetFocusedRowCellValue("Name").ToString().Replace(CStr(dxMenuItem.Tag), dxMenuItem.Caption))
						End If
					End If

				End If
			End If
		ElseIf tree IsNot Nothing Then
			If dxMenuItem.Tag IsNot Nothing Then
				If dxMenuItem.Tag.ToString <> "" Then
					If dxMenuItem.Tag.Contains("{Add}") Or dxMenuItem.Caption = "Добавить в словарь" Then
						Main.AddWordInDict(dxMenuItem.Tag.replace("{Add}", ""))
						Try
							' In the tree list, the focused node's IsOrphoError is recomputed from
							' the focused cell value rather than from a named column.
							tree.FocusedNode("IsOrphoError") = Main.HasOrphoError((tree.FocusedValue).ToString(), True)
						Catch ex As Exception

						End Try
						If Constants.AOC Then
							PDes.Form.FullCheck()
						End If
					ElseIf dxMenuItem.Tag.Contains("{Skip}") Or dxMenuItem.Caption = "Пропустить" Then
						Main.SkipWord(dxMenuItem.Tag.replace("{Skip}", ""))
						Try
							tree.FocusedNode("IsOrphoError") = Main.HasOrphoError((tree.FocusedValue).ToString(), True)
						Catch ex As Exception

						End Try
						If Constants.AOC Then
							PDes.Form.FullCheck()
						End If
					Else
						' The replacement reads the focused column but writes Наименование, and
						' the flag is recomputed afterwards.
						tree.SetFocusedRowCellValue("Наименование", tree.GetFocusedRowCellValue(tree.FocusedColumn).ToString().Replace(CStr(dxMenuItem.Tag), dxMenuItem.Caption))
						Try
							tree.FocusedNode("IsOrphoError") = Main.HasOrphoError((tree.FocusedValue).ToString(), True)
						Catch ex As Exception

						End Try
					End If

				End If
			End If
		End If
	End Sub

	Private Sub LookUpEditKafNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LookUpEditKafNum.KeyDown
		If e.KeyCode = Keys.Delete Then
			' Delete clears the lookup to DBNull so the field can be emptied from the keyboard.
			TryCast(sender, LookUpEdit).EditValue = DBNull.Value
		End If
	End Sub

	Private Sub FMainGridControl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FMainGridControl.MouseMove
		Dim gridView As GridView = TryCast(MainGridControl.FocusedView, GridView)
		' Hit testing uses the focused view of MainGridControl, and any point outside a row cell
		' hides the hint.
		Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = gridView.CalcHitInfo(e.Location)
		If info.InRowCell Then
			If info.Column.FieldName <> "Index" AndAlso info.Column.FieldName <> "HPlanAud" Then
				PDes.Form.ttNote.HideHint()
			Else
				If info.Column.FieldName = "Index" Then
					' Over the Index column, the hint repeats the cell's display text.
					Dim ttmsg As String = gridView.GetRowCellDisplayText(info.RowHandle, info.Column)
					PDes.Form.ttNote.ShowHint(ttmsg)
				Else
					Dim Row As DataRow = gridView.GetDataRow(info.RowHandle)
					' No warning is shown when any of these hold: the row is missing; it is not
					' marked IsRusHistory; its stored HPlanAudPercent is at or above 0.8 (0.4 when
					' fRUP.OchF is off); or a plan parameter row exists and Not GetValueIsDBNull
					' of its FlagDiscRusHistory is true. The stored value is compared as a
					' fraction.
					If Row Is Nothing OrElse Not Row("IsRusHistory") OrElse Main.GetValueIsDBNull(Row("HPlanAudPercent")) >= If(fRUP.OchF, 0.8, 0.4) OrElse (fRUP.PlanParamRow IsNot Nothing AndAlso Not Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagDiscRusHistory"))) Then
						PDes.Form.ttNote.HideHint()
					Else
						Dim Percent As Decimal = Main.GetValueIsDBNull(Row("HPlanAudPercent"))
						Dim Itogo As Decimal = Main.GetValueIsDBNull(Row("HPlanItogo"))
						Dim AudHours As Decimal = Main.GetValueIsDBNull(Row("HPlanAud"))

						If Itogo > 0 Then
							' The shown percent is recomputed from hours with two decimals, or
							' with three when it lands on a multiple of 5. Example: 1 of 3 hours
							' gives CInt(3333.3) = 3333, not a multiple of 500, so 33.33. 35 of
							' 100 gives 3500, so CInt(35000)/1000 = 35. With HPlanItogo at zero,
							' the stored HPlanAudPercent is shown unchanged.
							If CInt(10000 * AudHours / Itogo) Mod 500 = 0 Then
								Percent = CInt(100000 * AudHours / Itogo) / 1000
							Else
								Percent = CInt(10000 * AudHours / Itogo) / 100
							End If
						End If

						Dim ttmsg As String = "Объем контактной работы (" & Percent & "%) меньше допустимого значения"

						PDes.Form.ttNote.ShowHint(ttmsg)
					End If
				End If
			End If
		Else
			PDes.Form.ttNote.HideHint()
		End If
	End Sub


	Private Sub FMainGrid_CustomRowCellEditForEditing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles FMainGrid.CustomRowCellEditForEditing, FGridChild1.CustomRowCellEditForEditing, FGridChild2.CustomRowCellEditForEditing, FGridChild3.CustomRowCellEditForEditing
		' At edit time, the Name cell uses LookUpEditNameDisc only when online and NameFromList
		' returns true. Subject always uses its lookup editor.
		If Not Constants.OfflineDB AndAlso SOLBEFEN.[Global].NameFromList() AndAlso e.Column.FieldName = "Name" Then e.RepositoryItem = LookUpEditNameDisc
		If e.Column.FieldName = "Subject" Then e.RepositoryItem = LookUpEditSubjectDisc
	End Sub

	Private Sub FMainGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FMainGrid.MouseDown, FGridChild1.MouseDown, FGridChild2.MouseDown, FGridChild3.MouseDown
		Dim view As GridView = TryCast(sender, GridView)
		Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(New Point(e.X, e.Y))
		' downHitInfo is reset on every press, so a drag can start only from a left press on a
		' cell that is already selected. A press anywhere else leaves it Nothing, and MouseMove
		' ignores the motion.
		downHitInfo = Nothing
		If Not hi.InRowCell Or Not view.IsCellSelected(hi.RowHandle, hi.Column) Then
			Exit Sub
		Else
			If e.Button = MouseButtons.Left And hi.InRowCell Then
				downHitInfo = hi
				currentView = view
			End If
		End If

	End Sub

	Private Sub FMainGrid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FMainGrid.MouseMove, FGridChild1.MouseMove, FGridChild2.MouseMove, FGridChild3.MouseMove
		Dim view As GridView = TryCast(sender, GridView)
		If e.Button = MouseButtons.Left And downHitInfo IsNot Nothing Then
			Dim dragSize As Size = SystemInformation.DragSize
			' The rectangle is the system drag size centred on the press point. The drag starts
			' only once the pointer leaves it, so small movements during a click do not move rows.
			Dim dragRect As Rectangle = New Rectangle(New Point(CInt(downHitInfo.HitPoint.X - dragSize.Width / 2), CInt(downHitInfo.HitPoint.Y - dragSize.Height / 2)), dragSize)
			If Not dragRect.Contains(New Point(e.X, e.Y)) Then
				' The hit info itself is the drag data, read back by type in DragOver and
				' DragDrop. Clearing it afterwards means one press starts at most one drag.
				view.GridControl.DoDragDrop(downHitInfo, DragDropEffects.All)
				downHitInfo = Nothing
			End If
		End If
	End Sub

	Private Sub FMainGridControl_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles FMainGridControl.DragOver
		e.Effect = DragDropEffects.None
		Dim grid As GridControl = TryCast(sender, GridControl)
		Dim view As GridView = DirectCast(grid.FocusedView, GridView)
		Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(grid.PointToClient(New Point(e.X, e.Y)))
		Dim isMainView As Boolean = view.Equals(grid.MainView)
		' The data is requested by hit-info type: BandedGridHitInfo for the main view, GridHitInfo
		' for a child view. A type that does not match the dragged data gives Nothing, and the
		' drop stays refused.
		Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = TryCast(e.Data.GetData(If(isMainView, GetType(DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridHitInfo), GetType(DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo))), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)
		' Move is allowed only over a row other than the one being dragged.
		If hi IsNot Nothing AndAlso info.InRow AndAlso info.RowHandle <> hi.RowHandle Then e.Effect = DragDropEffects.Move
	End Sub

	''' <summary>
	''' Drag and drop in the main grid: the row at sourceHandle changes places with its neighbour one
	''' step at a time until it stands at targetHandle. It stops at a row of another parent or part,
	''' as the move buttons do, or where MoveRow refuses.
	''' </summary>
	Private Sub MoveRow(ByVal sourceHandle As Integer, ByVal targetHandle As Integer)
		Dim view As GridView = TryCast(FMainGridControl.FocusedView, GridView)
		If view Is Nothing OrElse sourceHandle < 0 OrElse targetHandle < 0 OrElse sourceHandle = targetHandle Then Exit Sub
		' Each step swaps the moving row with its neighbour in the direction of the target, so the
		' neighbour is always read at h + stp. Example: source 5 and target 2 give stp -1 and
		' swaps with the rows at handles 4, 3 and 2.
		Dim stp As Integer = If(targetHandle < sourceHandle, -1, 1)
		Dim row As DataRow = view.GetDataRow(sourceHandle)
		For h As Integer = sourceHandle To targetHandle - stp Step stp
			Dim rowNext As DataRow = view.GetDataRow(h + stp)
			' The move ends where it stands on a missing row, on a neighbour with a different
			' IDParent or IDPart, or when the DataRow overload returns -1.
			If row Is Nothing OrElse rowNext Is Nothing OrElse Not rowNext("IDParent").Equals(row("IDParent")) OrElse Not rowNext("IDPart").Equals(row("IDPart")) Then Exit For
			If MoveRow(row, rowNext, If(stp < 0, SNSDataTableMoveRow.Up, SNSDataTableMoveRow.Down)) = -1 Then Exit For
		Next
	End Sub

	Private Sub FMainGridControl_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles FMainGridControl.DragDrop
		Dim grid As GridControl = TryCast(sender, GridControl)
		Dim view As GridView = DirectCast(grid.FocusedView, GridView)
		Dim isMainView As Boolean = view.Equals(grid.MainView)

		Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = TryCast(e.Data.GetData(If(isMainView, GetType(DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridHitInfo), GetType(DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo))), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)
		Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(grid.PointToClient(New Point(e.X, e.Y)))
		' hi is not checked here, because DragDrop fires only after DragOver set a Move effect,
		' and that already required hi.
		Dim sourceHandle As Integer = hi.RowHandle
		Dim targetHandle As Integer = info.RowHandle

		MoveRow(sourceHandle, targetHandle)

		view.FocusedRowHandle = sourceHandle

	End Sub
End Class
