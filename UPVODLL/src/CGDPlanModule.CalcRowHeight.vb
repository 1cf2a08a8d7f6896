' Sizes the rows of the main grid and its three child grids by estimating how many wrapped lines
' their text cells need, and recalculates grid height when the main grid's filter changes. The
' row-height handler picks a font by the row's TypeObject and measures text with the view's
' Graphics. Each qualifying column may only raise e.RowHeight, so the tallest column wins. Heights
' scale by sngGlobalKoeffMax and depend on the fRUP indicator settings.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports System.ComponentModel.TypeDescriptor
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Export
Imports FC = FlexCell
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Drawing.Printing
Imports SOLBEFEN.[Global]
Imports DevExpress.XtraCharts

Partial Public Class CGDPlanModule

    Private Sub FMainGrid_CalcRowHeight(sender As Object, e As RowHeightEventArgs) Handles FMainGrid.CalcRowHeight, FGridChild1.CalcRowHeight, FGridChild2.CalcRowHeight, FGridChild3.CalcRowHeight

        Dim grid As GridView = TryCast(sender, GridView)
        Dim tDR As DataRow = grid.GetDataRow(e.RowHandle)

        Dim DiscFont As Font = If(grid.VisibleColumns.Count > 0, grid.VisibleColumns(0).AppearanceCell.Font, Me.DiscFont)

        ' CurHeight is the overlap subtracted for each extra wrapped line; it is zero when
        ' TypeWorkIndicator is 2 and IndicatorMode is 1, otherwise 5 scaled.
        Dim CurHeight As Integer = If((fRUP.TypeWorkIndicator = 2) And (fRUP.IndicatorMode = 1), 0, 5 * sngGlobalKoeffMax)

        Dim eFont As Font = New Font(ModFont.Name, DiscFont.Size, ModFont.Style)

        ' hRow is the base single-line height and is later raised to the tallest measured word.
        If ((fRUP.TypeWorkIndicator = 2) And (fRUP.IndicatorMode = 1)) And ColumnsColl("Cmpt").IsVisible Then
            hRow = 20 * sngGlobalKoeffMax
        Else
            hRow = 18 * sngGlobalKoeffMax
        End If

        ' Negative handles are group rows: blank group text gets height 1 so the row is almost
        ' hidden, other group rows get a fixed scaled 19. The font is disposed here because the
        ' final disposal is skipped.
        If e.RowHandle < 0 Then
            If grid.GetGroupRowDisplayText(e.RowHandle).Trim = "" Then
                e.RowHeight = 1
            Else
                e.RowHeight = 19 * sngGlobalKoeffMax
            End If
            eFont.Dispose()
            Exit Sub
        End If

        grid.GetViewInfo()

        ' Document, section and file rows use MainModFont, property rows use ControlFont and the
        ' rest keep ModFont; only the size comes from the first visible column.
        If tDR IsNot Nothing Then
            Dim TypeObject As Object = tDR("TypeObject")
            eFont.Dispose()
            If TypeObject = SOLBEFEN.[Global].TypeObject.Документ OrElse TypeObject = SOLBEFEN.[Global].TypeObject.Раздел OrElse TypeObject = SOLBEFEN.[Global].TypeObject.Файл Then
                eFont = New Font(MainModFont.Name, DiscFont.Size, MainModFont.Style)
            ElseIf TypeObject = SOLBEFEN.[Global].TypeObject.Свойство Then
                eFont = New Font(ControlFont.Name, DiscFont.Size, ControlFont.Style)
            Else
                eFont = New Font(ModFont.Name, DiscFont.Size, ModFont.Style)
            End If
        End If

        For Each col As GridColumn In grid.VisibleColumns
            If Not (col.FieldName = "KafName" Or col.FieldName = "Index") Then
                If col.FieldName = "Name" Or col.FieldName = "Cmpt" Or col.FieldName = "Subject" Then
                    Dim strValue As String = grid.GetRowCellDisplayText(e.RowHandle, col)

                    Dim IndicatorMode As Integer = 0

                    ' Any failure, such as an empty parameters table, leaves IndicatorMode at 0.
                    Try
                        IndicatorMode = fRUP.PlanDS.ПараметрыПлана.Select()(0).Item("IndicatorMode")
                    Catch ex As Exception

                    End Try

                    ' In indicator mode 1, the Cmpt column is measured with Cmpt2 text instead of
                    ' the displayed text.
                    If col.FieldName = "Cmpt" AndAlso tDR IsNot Nothing AndAlso IndicatorMode = 1 Then
                        strValue = GetStrValueIsDBNull(tDR.Item("Cmpt2"))
                    End If

                    Dim WordsInCell() As String = strValue.Split(" ")

                    Dim CurLineWidth As Single = 0.0
                    Dim CurLinesCount As Integer = 1
                    Dim SpaceWidth As Single = grid.GetViewInfo.GInfo.Graphics.MeasureString(" ", eFont).Width

                    ' Greedy word wrap: a word stays on the line if the width so far plus the word
                    ' plus a trailing space (none after the last word) fits the column. Otherwise
                    ' it starts a new line. With width 100, words 60 and 50 wide and a 5-wide
                    ' space: 0+60+5=65 fits, then 65+50=115 does not, giving 2 lines.
                    For s As Integer = 0 To WordsInCell.Length - 1
                        If CurLineWidth +
                            grid.GetViewInfo.GInfo.Graphics.MeasureString(WordsInCell(s), eFont).Width +
                            If(s = WordsInCell.Length - 1, 0.0F, SpaceWidth) <= col.Width Then

                            CurLineWidth += grid.GetViewInfo.GInfo.Graphics.MeasureString(WordsInCell(s), eFont).Width +
                                If(s = WordsInCell.Length - 1, 0.0F, SpaceWidth)

                        Else
                            CurLinesCount += 1
                            CurLineWidth = grid.GetViewInfo.GInfo.Graphics.MeasureString(WordsInCell(s), eFont).Width +
                                If(s = WordsInCell.Length - 1, 0.0F, SpaceWidth)
                        End If

                        hRow = System.Math.Max(hRow, grid.GetViewInfo.GInfo.Graphics.MeasureString(WordsInCell(s), eFont).Height)
                    Next
                    ' Two lines with hRow 18 and CurHeight 5 give 2*18-5*1=31.
                    e.RowHeight = System.Math.Max(CurLinesCount * hRow - CurHeight * (CurLinesCount - 1), e.RowHeight)
                    If e.RowHeight <= hRow Then Continue For

                ElseIf col.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap Then
                    Dim strValue As String = grid.GetRowCellDisplayText(e.RowHandle, col)
                    Dim txtWidth As Single = grid.GetViewInfo.GInfo.Graphics.MeasureString(strValue, eFont).Width
                    ' Other wrapping columns estimate lines as (text width + CurHeight) / column
                    ' width, rounded to two decimals. A fraction under 0.11 is dropped, so a
                    ' slight overflow adds no line. For example, 205+5 over 100 gives 2.10, then
                    ' 2, then 2*18-5=31.
                    Dim rnum As Single = CInt((txtWidth + CurHeight) / CSng(col.Width) * 100.0F) / 100.0
                    Dim Diff As Single = rnum - CInt(rnum)
                    If Diff < 0.11 Then rnum = CInt(rnum)
                    e.RowHeight = Math.Max(System.Math.Ceiling(rnum) * hRow - CurHeight, e.RowHeight)
                End If
            End If
        Next

        eFont.Dispose()
        Return

    End Sub

    Private Sub FMainGrid_ColumnFilterChanged(sender As Object, e As System.EventArgs) Handles FMainGrid.ColumnFilterChanged
        Dim grid As GridView = TryCast(sender, GridView)

        ' Only when the find panel is shown with empty search text is the grid height recomputed,
        ' with arguments -1, 100000 and False.
        If grid.FindFilterText = "" And grid.IsFindPanelVisible Then
            If VisDetailRows = False Then
                VisDetailRows = False
            End If
            UpdateGridHeight(-1, 100000, False)
        End If

    End Sub

End Class
