' Scales the fonts of one main grid view, and of up to three further grid views, by a factor, and
' resizes their columns so they line up under the visible columns of a banded header view. The
' header widths up to the "Name" column are summed first, and that total sets each grid's "Name"
' width. GW is processed first, then GW1, GW2 and GW3 in nested order, so a later grid is touched
' only when every earlier one was given. Font sizes also depend on the module-level values
' curFontSize, newFontSize and sngZoomKoeff. intLocked records how many views are inside
' BeginUpdate, so that on failure only those views are released.
Option Explicit On

Imports SOLBEFEN
Imports FastReport

Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraPivotGrid

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Imports DevExpress.XtraBars

Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.Office.Utils
Imports DevExpress.Office.Drawing

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Partial Module Main


   ''' <summary>
   ''' Изменение размера шрифта в одной или нескольких таблицах
   ''' </summary>
   Public Function ZoomFontInGridViewWithHeader(ByRef GBHead As BandedGridView, ByRef GW As GridView, Delta As Single, _
                                                Optional ByRef GW1 As GridView = Nothing, Optional ByRef GW2 As GridView = Nothing, _
                                                Optional ByRef GW3 As GridView = Nothing, Optional ByVal bBeginEndUpdate As Boolean = true, _
                                                Optional ByRef sngGlobalKoeffMax As Single = 1.0F, Optional ByRef memo As RepositoryItemMemoEdit = nothing, _
                                                Optional ByRef memo2 As RepositoryItemMemoEdit = Nothing, Optional ByVal isDefault As Boolean = True) As Boolean

      ' Set to n right after the nth view's BeginUpdate and lowered after each EndUpdate, so the
      ' Catch block ends exactly the views still locked.
      Dim intLocked As Integer = 0  'Число таблиц в режиме BeginUpdate (GW, GW1, GW2, GW3 по порядку)
      Try
         '-------------------------
         Dim newFont     As Font
         Dim intCnt      As Integer = 0  'счетчик цикла
         Dim sngWidth    As Single = 0.0! 'Суммарная ширина закрепленных (слева) столбцов
         Dim sngOffsetHead As Single = 0.0! 'Смещение заголовка банды
         Dim sngNewFontSize As Single = 0.0!  'Приведенный шрифт через зум
         ' A Delta of zero is treated as a factor of 1, so sizes stay the same instead of
         ' collapsing to zero; Delta 1.1 turns a 10 pt font into 11 pt.
         Dim newDelta As Single = If(Delta = 0.0F, 1.0F, Delta)     'Размер шрифта   '250912

         ' Returns before any view is locked, so nothing needs releasing here.
         If GW.VisibleColumns.Count = 0 Then Return False

         Dim rowCount As Integer
         Dim vc As Integer 'Видимый индекс столбца

         ' sngWidth sums the header's visible widths from index 0 through the visible index of
         ' "Name", inclusive; widths 30, 40 and 200 with "Name" at index 2 give 270. With three or
         ' fewer visible header columns it stays 0.
         If Not GBHead Is Nothing Then         '161015
            If GBHead.VisibleColumns.Count > 3 Then
               vc = GBHead.Columns("Name").VisibleIndex
               intCnt = 0
               Do While intCnt <= vc
                  sngWidth += GBHead.VisibleColumns(intCnt).VisibleWidth
                  intCnt += 1
               Loop
            End If
         End If

         ' In a single-line If, both statements after Then are conditional, so intLocked changes
         ' only when updates are batched.
         If bBeginEndUpdate Then GW.BeginUpdate() : intLocked = 1
         GW.OptionsView.EnableAppearanceEvenRow = True

         '-----------------------------
         sngOffsetHead = CSng(GBHead.VisibleColumns(0).Width - GW.VisibleColumns(0).Width)
         ' Walks every column, hidden ones included, because Columns is used rather than
         ' VisibleColumns.
         For i = 0 To GW.Columns.Count - 1
            ' For a banded column whose band holds more than one column, FixedWidth is cleared on
            ' every column of that band before widths are reassigned.
            If (TypeOf GW.Columns(i) Is BandedGridColumn) Then
               If TryCast(GW.Columns(i), BandedGridColumn).OwnerBand IsNot Nothing Then
                  If TryCast(GW.Columns(i), BandedGridColumn).OwnerBand.Columns.Count > 1 Then
                     For j As Integer = 0 To TryCast(GW.Columns(i), BandedGridColumn).OwnerBand.Columns.Count - 1
                        If TryCast(GW.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth Then
                           TryCast(GW.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth = False
                        End If
                     Next
                  End If

                  ' Columns at or after "Name" get a MinWidth of half the header width at the same
                  ' visible index and a MaxWidth 200 above it; a 120 header gives 60 and 320. And
                  ' evaluates both sides, and i is a collection index while the header is read by
                  ' visible index.
                  If GW.Columns(i).VisibleIndex >= GW.Columns("Name").VisibleIndex And _
                     i < GBHead.Columns.Count Then
                     GW.Columns(i).MinWidth = GBHead.VisibleColumns(GW.Columns(i).VisibleIndex).Width \ 2
                     GW.Columns(i).MaxWidth = GBHead.VisibleColumns(GW.Columns(i).VisibleIndex).Width + 200
                  End If
               End If
            End If

            ' If curFontSize is below 1, the stored size is first divided by sngZoomKoeff, then
            ' multiplied by newDelta, then by sngZoomKoeff again when newFontSize lies strictly
            ' between 0 and 1. For size 12, curFontSize 0.5, sngZoomKoeff 1.5 and Delta 1.1, this
            ' gives 8.8 with newFontSize 0, or 13.2 with newFontSize 0.5.
            sngNewFontSize = If(curFontSize < 1.0F, (GW.Columns(i).AppearanceCell.Font.Size / sngZoomKoeff), GW.Columns(i).AppearanceCell.Font.Size) * _
                             newDelta * _
                             If(newFontSize > 0.0F AndAlso newFontSize < 1.0F, sngZoomKoeff, 1.0F)

            ' One font object, keeping the column's name and style, is shared by the cell and
            ' header appearances.
            newFont = New Font(GW.Columns(i).AppearanceCell.Font.Name, sngNewFontSize, GW.Columns(i).AppearanceCell.Font.Style)
            GW.Columns(i).AppearanceCell.Font = newFont
            GW.Columns(i).AppearanceHeader.Font = newFont

            ' Called once per column. Only GW receives the memo editors, and Delta is passed
            ' through CInt, not newDelta, so 1.1 becomes 1 and 0 stays 0.
            SetGridAppearances(GW, newFont, memo, memo2, CInt(Delta))

            ' MinWidth is lowered to the header's "Index" width when needed, so the following
            ' Width assignment is not held above it.
            If GW.Columns(i).FieldName = "Index" Then
               GW.Columns(i).MinWidth = Math.Min(GBHead.Columns("Index").VisibleWidth, GW.Columns(i).MinWidth)
               GW.Columns(i).Width = GBHead.Columns("Index").VisibleWidth
            ElseIf GW.Columns(i).FieldName = "Name" Then
               ' The "Name" width is sngWidth minus the IsSelect width, the Index width when
               ' visible, and sngOffsetHead, the header's first column width minus GW's. For 400,
               ' 20, 30 and 10 this gives 340, so "Name" ends where the header's "Name" ends.
               GW.Columns(i).MinWidth = CInt(Math.Min(GW.Columns(i).Width, sngWidth - GW.Columns("IsSelect").Width - IIf(GW.Columns("Index").Visible, GW.Columns("Index").Width, 0) - sngOffsetHead))
               GW.Columns(i).Width = CInt(sngWidth - GW.Columns("IsSelect").Width - IIf(GW.Columns("Index").Visible, GW.Columns("Index").Width, 0) - sngOffsetHead)

            ElseIf GW.Columns(i).VisibleIndex > 0 AndAlso i < GBHead.Columns.Count Then
               ' Other visible columns copy the header width at the same visible index, which
               ' assumes both views order their visible columns alike.
               GW.VisibleColumns(GW.Columns(i).VisibleIndex).MinWidth = Math.Min(GW.VisibleColumns(GW.Columns(i).VisibleIndex).MinWidth, _
                                                                                 GBHead.VisibleColumns(GW.Columns(i).VisibleIndex).Width)
               GW.VisibleColumns(GW.Columns(i).VisibleIndex).Width = GBHead.VisibleColumns(GW.Columns(i).VisibleIndex).Width
            End If

         Next

         ' Holds GW's grouping level count, not a row count; it selects the fixed offsets used for
         ' the later grids.
         rowCount = GW.GroupCount
         '-----------------------------
         If GW1 IsNot Nothing Then
            GW1.OptionsView.EnableAppearanceEvenRow = True      'Признак того, что для ЧИСЛОВЫХ полей ставим нечетные строки серыми

            sngKoeffMax = 0.0F
            ' GW1 is not locked yet, so only GW is released before returning False. GW keeps the
            ' changes already made to it.
            If GW1.VisibleColumns.Count < 2 Then
               If bBeginEndUpdate Then
                  GW.EndUpdate()
               End If
               Return False
            End If

            ' The header-difference offset is replaced by a fixed 28, or 37 when GW has three or
            ' more group levels; GW2 uses 38/47 and GW3 uses 48/57.
            sngOffsetHead = If(rowCount < 3, 28, 37)
            If bBeginEndUpdate Then GW1.BeginUpdate() : intLocked = 2

            '-----------------------------

            For i = 0 To GW1.Columns.Count - 1
               If (TypeOf GW1.Columns(i) Is BandedGridColumn) Then
                  If TryCast(GW1.Columns(i), BandedGridColumn).OwnerBand IsNot Nothing Then
                     If TryCast(GW1.Columns(i), BandedGridColumn).OwnerBand.Columns.Count > 1 Then
                        For j As Integer = 0 To TryCast(GW1.Columns(i), BandedGridColumn).OwnerBand.Columns.Count - 1
                           If TryCast(GW1.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth Then
                              TryCast(GW1.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth = False
                           End If
                        Next
                     End If

                     ' Same band-based limits as for GW, but MaxWidth is 300 above the header
                     ' width.
                     If GW1.Columns(i).VisibleIndex >= GW1.Columns("Name").VisibleIndex And _
                        i < GBHead.Columns.Count Then
                        GW1.Columns(i).MinWidth = GBHead.VisibleColumns(GW1.Columns(i).VisibleIndex).Width \ 2
                        GW1.Columns(i).MaxWidth = GBHead.VisibleColumns(GW1.Columns(i).VisibleIndex).Width + 300
                     End If
                  End If
               End If

               ' Unlike GW, GW1 clears FixedWidth on every column, not only on columns inside
               ' multi-column bands.
               GW1.Columns(i).OptionsColumn.FixedWidth = False

               sngNewFontSize = If(curFontSize < 1.0F, (GW1.Columns(i).AppearanceCell.Font.Size / sngZoomKoeff), GW1.Columns(i).AppearanceCell.Font.Size) * _
                                newDelta * _
                                If(newFontSize > 0.0F AndAlso newFontSize < 1.0F, sngZoomKoeff, 1.0F)

               newFont = New Font(GW1.Columns(GW1.Columns(i).FieldName).AppearanceCell.Font.Name, sngNewFontSize, GW1.Columns(GW1.Columns(i).FieldName).AppearanceCell.Font.Style)
               GW1.Columns(GW1.Columns(i).FieldName).AppearanceCell.Font = newFont
               GW1.Columns(GW1.Columns(i).FieldName).AppearanceHeader.Font = newFont

               ' Memo editors are passed only for GW; the subsidiary views get Nothing.
               SetGridAppearances(GW1, newFont, Nothing, Nothing, CInt(Delta))

               ' IsSelect keeps its width in GW1, GW2 and GW3, and only its font is scaled.
               If GW1.Columns(i).FieldName <> "IsSelect" Then


                  If GW1.Columns(i).FieldName = "Index" Then
                     ' Index takes GW's "Index" width, already set from the header in the first
                     ' loop, so all grids match.
                     GW1.Columns(i).MinWidth = GW.Columns("Index").VisibleWidth
                     GW1.Columns(i).Width = GW.Columns("Index").VisibleWidth

                  ElseIf GW1.Columns(i).FieldName = "Name" Then
                     ' MinWidth is only ever lowered here. With sngWidth 400, rowCount 1 (offset
                     ' 28), IsSelect 20 and Index 30 visible, "Name" becomes 322.
                     GW1.Columns(i).MinWidth = CInt(Math.Min(GW1.Columns(i).MinWidth, (sngWidth - sngOffsetHead - GW1.Columns("IsSelect").Width) - IIf(GW1.Columns("Index").Visible, GW1.Columns("Index").Width, 0)))
                     GW1.Columns(i).Width = CInt(sngWidth - sngOffsetHead - GW1.Columns("IsSelect").Width - IIf(GW1.Columns("Index").Visible, GW1.Columns("Index").Width, 0))

                  ElseIf GW1.Columns(i).VisibleIndex > 0 AndAlso i < GBHead.Columns.Count Then
                     GW1.VisibleColumns(GW1.Columns(i).VisibleIndex).MinWidth = Math.Min(GW1.VisibleColumns(GW1.Columns(i).VisibleIndex).MinWidth, _
                                                                                         GBHead.VisibleColumns(GW1.Columns(i).VisibleIndex).Width)        '161015
                     GW1.VisibleColumns(GW1.Columns(i).VisibleIndex).Width = GBHead.VisibleColumns(GW1.Columns(i).VisibleIndex).Width
                  End If
               End If

            Next
            '-----------------------------


            If GW2 IsNot Nothing Then   '131015
               GW2.OptionsView.EnableAppearanceEvenRow = True      'Признак того, что для ЧИСЛОВЫХ полей ставим нечетные строки серыми
               ' The release happens in reverse lock order, GW1 then GW, and GW2 itself is never
               ' locked on this path.
               If GW2.VisibleColumns.Count < 2 Then
                  If bBeginEndUpdate Then
                     GW1.EndUpdate()
                     GW.EndUpdate()
                  End If
                  Return False
               End If

               sngOffsetHead = If(rowCount < 3, 38, 47)
               If bBeginEndUpdate Then GW2.BeginUpdate() : intLocked = 3

               sngKoeffMax = 0.0F
               ' GW2 has no band-based MinWidth or MaxWidth step; each column only has FixedWidth
               ' cleared before its font and width are set.
               For i = 0 To GW2.Columns.Count - 1
                  GW2.Columns(i).OptionsColumn.FixedWidth = False

                  sngNewFontSize = If(curFontSize < 1.0F, (GW2.Columns(i).AppearanceCell.Font.Size / sngZoomKoeff), GW2.Columns(i).AppearanceCell.Font.Size) * _
                                   newDelta * _
                                   If(newFontSize > 0.0F AndAlso newFontSize < 1.0F, sngZoomKoeff, 1.0F)

                  newFont = New Font(GW2.Columns(GW2.Columns(i).FieldName).AppearanceCell.Font.Name, sngNewFontSize, GW2.Columns(GW2.Columns(i).FieldName).AppearanceCell.Font.Style)
                  GW2.Columns(GW2.Columns(i).FieldName).AppearanceCell.Font = newFont
                  GW2.Columns(GW2.Columns(i).FieldName).AppearanceHeader.Font = newFont
                  SetGridAppearances(GW2, newFont, Nothing, Nothing, CInt(Delta))


                  ' Same width rules as GW1, but with the GW2 offset.
                  If GW2.Columns(i).FieldName <> "IsSelect" Then


                     If GW2.Columns(i).FieldName = "Index" Then
                        GW2.Columns(i).MinWidth = GW.Columns("Index").VisibleWidth
                        GW2.Columns(i).Width = GW.Columns("Index").VisibleWidth

                     ElseIf GW2.Columns(i).FieldName = "Name" Then
                        GW2.Columns(i).MinWidth = CInt(Math.Min(GW2.Columns(i).MinWidth, (sngWidth - sngOffsetHead - GW2.Columns("IsSelect").Width) - IIf(GW2.Columns("Index").Visible, GW2.Columns("Index").Width, 0)))
                        GW2.Columns(i).Width = CInt(sngWidth - sngOffsetHead - GW2.Columns("IsSelect").Width - IIf(GW2.Columns("Index").Visible, GW2.Columns("Index").Width, 0))

                     ElseIf GW2.Columns(i).VisibleIndex > 0 AndAlso i < GBHead.Columns.Count Then
                        GW2.VisibleColumns(GW2.Columns(i).VisibleIndex).MinWidth = Math.Min(GW2.VisibleColumns(GW2.Columns(i).VisibleIndex).MinWidth, _
                                                                                            GBHead.VisibleColumns(GW2.Columns(i).VisibleIndex).Width)
                        GW2.VisibleColumns(GW2.Columns(i).VisibleIndex).Width = GBHead.VisibleColumns(GW2.Columns(i).VisibleIndex).Width
                     End If
                  End If

               Next

               If GW3 IsNot Nothing Then   '131015
                  ' GW3 is reached only when GW1 and GW2 were both given; on too few columns the
                  ' three locked views are released, innermost first.
                  If GW3.VisibleColumns.Count < 2 Then
                     If bBeginEndUpdate Then
                        GW2.EndUpdate()
                        GW1.EndUpdate()
                        GW.EndUpdate()
                     End If
                     Return False
                  End If

                  sngOffsetHead = If(rowCount < 3, 48, 57)
                  If bBeginEndUpdate Then GW3.BeginUpdate() : intLocked = 4

                  sngKoeffMax = 0.0F
                  For i = 0 To GW3.Columns.Count - 1
                     GW3.Columns(i).OptionsColumn.FixedWidth = False

                     ' Same size formula as the other views, applied to GW3's own stored font
                     ' sizes.
                     sngNewFontSize = If(curFontSize < 1.0F, (GW3.Columns(i).AppearanceCell.Font.Size / sngZoomKoeff), GW3.Columns(i).AppearanceCell.Font.Size) * _
                                      newDelta * _
                                      If(newFontSize > 0.0F AndAlso newFontSize < 1.0F, sngZoomKoeff, 1.0F)

                     newFont = New Font(GW3.Columns(GW3.Columns(i).FieldName).AppearanceCell.Font.Name, sngNewFontSize, GW3.Columns(GW3.Columns(i).FieldName).AppearanceCell.Font.Style)
                     GW3.Columns(GW3.Columns(i).FieldName).AppearanceCell.Font = newFont
                     GW3.Columns(GW3.Columns(i).FieldName).AppearanceHeader.Font = newFont
                     SetGridAppearances(GW3, newFont, Nothing, Nothing, CInt(Delta))

                     If GW3.Columns(i).FieldName <> "IsSelect" Then
                        If GW3.Columns(i).FieldName = "Index" Then
                           GW3.Columns(i).MinWidth = GW.Columns("Index").VisibleWidth
                           GW3.Columns(i).Width = GW.Columns("Index").VisibleWidth

                        ElseIf GW3.Columns(i).FieldName = "Name" Then
                           ' If gives the same result here as the IIf used in the other loops.
                           GW3.Columns(i).MinWidth = CInt(Math.Min(GW3.Columns(i).MinWidth, sngWidth - sngOffsetHead - GW3.Columns("IsSelect").Width - If(GW3.Columns("Index").Visible, GW3.Columns("Index").Width, 0)))     '161015
                           GW3.Columns(i).Width = CInt(sngWidth - sngOffsetHead - GW3.Columns("IsSelect").Width - If(GW3.Columns("Index").Visible, GW3.Columns("Index").Width, 0))

                        ElseIf GW3.Columns(i).VisibleIndex > 0 AndAlso i < GBHead.Columns.Count Then
                           GW3.VisibleColumns(GW3.Columns(i).VisibleIndex).MinWidth = Math.Min(GW3.VisibleColumns(GW3.Columns(i).VisibleIndex).MinWidth, _
                                                                                               GBHead.VisibleColumns(GW3.Columns(i).VisibleIndex).Width)
                           GW3.VisibleColumns(GW3.Columns(i).VisibleIndex).Width = GBHead.VisibleColumns(GW3.Columns(i).VisibleIndex).Width
                        End If
                     End If

                  Next

                  ' Each view is released in reverse nesting order, and intLocked is lowered step
                  ' by step, so a later exception ends only the views still open.
                  If bBeginEndUpdate Then GW3.EndUpdate() : intLocked = 3
               End If

               If bBeginEndUpdate Then GW2.EndUpdate() : intLocked = 2
            End If

            If bBeginEndUpdate Then GW1.EndUpdate() : intLocked = 1
         End If

         ' GW is released last, after every nested view, and True is returned only when all given
         ' views were processed.
         If bBeginEndUpdate Then GW.EndUpdate() : intLocked = 0
         Return True
      Catch ex As Exception
         ' Views are ended from the highest lock level down, matching the order of the normal
         ' path.
         If intLocked >= 4 Then GW3.EndUpdate()
         If intLocked >= 3 Then GW2.EndUpdate()
         If intLocked >= 2 Then GW1.EndUpdate()
         If intLocked >= 1 Then GW.EndUpdate()
         ' The error is shown to the user and False is returned. Font and width changes already
         ' applied before the exception stay in place.
         MsgBox(ex.Message)
         Return False
      End Try

   End Function


End Module
