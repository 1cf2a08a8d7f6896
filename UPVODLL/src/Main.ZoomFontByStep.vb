' Steps the font size of a DevExpress grid view up or down by one point, together with up to three
' nested grid views whose columns are lined up with it. The same file also opens a save dialog for
' exports, builds a landscape A4 print link, clamps a NumericUpDown value, formats a block index
' and estimates the height a wrapped text needs in a printed brick. The zoom routine changes the
' base grid first, then each nested grid in turn. It copies the base grid's column widths down so
' the columns line up. Redraw locks are taken in that order and released in reverse. The other
' helpers are independent of each other and share no state.
Imports NHunspell
Imports System.Data.SqlClient
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.Reflection
Imports BusinessLogicLayer

Partial Module Main
    ''' <summary>
    ''' Процедура увеличения размера шрифта срокам грид-таблицы (обычной или созданной на нескольких группирующих гридах)		
    ''' </summary>
    ''' <param name="GW">Ссылка на базовый грид - обязательный параметр</param>
    ''' <param name="bPlus">Параметр увеличения/уменьшения (TRUE/FALSE) размера</param>
    ''' <param name="GW1">Ссылка на первый grid - необязательный параметр</param>
    ''' <param name="GW2">Ссылка на второй grid - необязательный параметр</param>
    ''' <param name="GW3">Ссылка на третий grid - необязательный параметр</param>
    ''' <param name="bZoomHead">Увеличивать ли высоту строк заголовка</param>
    ''' <param name="bZoomFont">Увеличивать ли размер шрифта</param>
    ''' <param name="bBeginEndUpdate">Необходимо ли блокировать перерисовку строк</param>
    Function ZoomFontInGridViewByStep(ByRef GW As GridView, ByVal bPlus As Boolean, Optional ByRef GW1 As GridView = Nothing, _
                                Optional ByRef GW2 As GridView = Nothing, Optional ByRef GW3 As GridView = Nothing, _
                                Optional ByVal bZoomHead As Boolean = True, Optional ByVal bZoomFont As Boolean = True, _
                                Optional ByVal bBeginEndUpdate As Boolean = True) As Boolean
        ' Grids whose BeginUpdate has been called are recorded here, so the Catch block can call
        ' EndUpdate on them in reverse order and no grid stays frozen after an error.
        Dim locked As New List(Of GridView)
        Try
            Dim fnt As Font
            Dim fh As Single = 0
            Dim koef As Single = 1

            ' px, px1 and px2 are the indents subtracted from the base grid's first column width
            ' for the first, second and third nested grid, so their first columns end where the
            ' base one does despite the deeper group indent. They stay 0 when the base grid has no
            ' level indent.
            Dim px, px1, px2 As Single
            px = 0
            px1 = 0
            px2 = 0
            ' A grid with no visible columns has no reference column to measure, so nothing
            ' changes and False is returned.
            If GW.VisibleColumns.Count = 0 Then
                Return False
            End If
            If bPlus Then
                ' The third visible column's cell font (or the last one's, if there are fewer) is
                ' the reference size. Enlarging stops once
                ' it is above 20 pt and shrinking stops at 8 pt or less, so sizes stay between
                ' about 8 and 21 pt.
                If GW.GetVisibleColumn(Math.Min(2, GW.VisibleColumns.Count - 1)).AppearanceCell.Font.Size > 20 Then Return False
            Else
                If GW.GetVisibleColumn(Math.Min(2, GW.VisibleColumns.Count - 1)).AppearanceCell.Font.Size <= 8 Then Return False
            End If

            ' The field name of the base grid's first visible column is read before any change; it
            ' keys the width that each nested grid's first column copies.
            Dim name = GW.GetVisibleColumn(0).FieldName
            If GW.LevelIndent > 0 Then
                ' Example: LevelIndent 20 and FixedLineWidth 2 give px = 20*2 + 2/2 = 41. With no
                ' GW1, px1 = 20*4 + 2 = 82, and with no GW2, px2 = 20*6 + 2*3/2 = 123. When nested
                ' grids are given, their own LevelIndent values replace the multiples of the base
                ' one.
                px = GW.LevelIndent * 2 + GW.FixedLineWidth / 2
                If Not (GW1 Is Nothing) Then
                    px1 = GW.LevelIndent * 2 + GW1.LevelIndent * 2 + GW.FixedLineWidth
                Else
                    px1 = GW.LevelIndent * 4 + GW.FixedLineWidth
                End If
                If Not (GW2 Is Nothing) Then
                    px2 = GW.LevelIndent * 2 + GW1.LevelIndent * 2 + GW2.LevelIndent * 2 + GW.FixedLineWidth * 3 / 2
                Else
                    px2 = GW.LevelIndent * 6 + GW.FixedLineWidth * 3 / 2
                End If
            End If
            ' Locking defers repainting until all fonts and widths are set. The grid is added to
            ' locked only after BeginUpdate has been called.
            If bBeginEndUpdate Then
                GW.BeginUpdate()
                locked.Add(GW)
            End If
            For j = 0 To GW.VisibleColumns.Count - 1
                ' For a banded column, every column of its owner band from the second on has
                ' FixedWidth cleared before widths are changed below; the band's first column is
                ' left untouched.
                If TypeOf GW.VisibleColumns(j) Is BandedGridColumn Then
                    Dim cl As BandedGridColumn = TryCast(GW.VisibleColumns(j), BandedGridColumn)
                    For j1 = 1 To cl.OwnerBand.Columns.Count - 1
                        If CType(cl.OwnerBand.Columns(j1), GridColumn).OptionsColumn.FixedWidth = True Then
                            CType(cl.OwnerBand.Columns(j1), GridColumn).OptionsColumn.FixedWidth = False
                        End If
                    Next
                End If
                ' koef is the ratio of new to old font size and scales the column width. Enlarging
                ' 10 pt gives 11/10 = 1.1, so a 100 px column becomes about 110 px, and shrinking
                ' 10 pt gives 0.9. It is computed even when bZoomFont is False, so widths still
                ' scale by one step then.
                koef = IIf(bPlus, GW.VisibleColumns(j).AppearanceCell.Font.Size + 1, GW.VisibleColumns(j).AppearanceCell.Font.Size - 1) / GW.VisibleColumns(j).AppearanceCell.Font.Size
                If bZoomFont Then
                    fnt = New Font(GW.VisibleColumns(j).AppearanceCell.Font.Name, _
                                    IIf(bPlus, GW.VisibleColumns(j).AppearanceCell.Font.Size + 1, GW.VisibleColumns(j).AppearanceCell.Font.Size - 1), _
                                        GW.VisibleColumns(j).AppearanceCell.Font.Style)
                    ' fh keeps the largest font size among the visible columns; it sets the row,
                    ' column header and footer heights below.
                    If fh < fnt.Size Then
                        fh = fnt.Size
                    End If
                    GW.VisibleColumns(j).AppearanceCell.Font = fnt
                    GW.VisibleColumns(j).AppearanceHeader.Font = fnt
                    ' SetGridAppearances is called once per visible column, the last time with the
                    ' last column's font.
                    SetGridAppearances(GW, fnt)
                Else
                    fnt = GW.VisibleColumns(j).AppearanceCell.Font
                    If fh < fnt.Size Then fh = fnt.Size
                End If
                ' The first visible column keeps its width; every other column scales by its own
                ' koef.
                GW.VisibleColumns(j).Width = IIf(j = 0, GW.VisibleColumns(j).Width, GW.VisibleColumns(j).Width * koef)
            Next
            If bZoomHead Then
                ' Heights are twice the largest point size, so 11 pt gives 22.
                GW.RowHeight = (fh * 2)
                GW.ColumnPanelRowHeight = fh * 2
                GW.FooterPanelHeight = fh * 2
            End If

            ' The nested grids form a chain: GW2 is processed only inside the GW1 branch and GW3
            ' only inside the GW2 branch, so a GW2 passed without GW1 is ignored.
            If Not (GW1 Is Nothing) Then
                Dim fh1 As Single = 0
                ' When locking is on, a nested grid with fewer than two visible columns stops the
                ' zoom with False, after the grids locked so far are released innermost first.
                ' With locking off, processing continues.
                If GW1.VisibleColumns.Count < 2 Then
                    If bBeginEndUpdate Then
                        GW.EndUpdate()
                        Return False
                    End If
                End If
                If bBeginEndUpdate Then
                    GW1.BeginUpdate()
                    locked.Add(GW1)
                End If
                For j = 0 To GW1.VisibleColumns.Count - 1
                    ' Nested grid columns are reached through Columns by field name rather than by
                    ' visible index. Their width doesn't use koef; it is copied from the base grid
                    ' below.
                    koef = IIf(bPlus, GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1) / GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Size
                    If bZoomFont Then
                        fnt = New Font(GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Name, _
                                        IIf(bPlus, GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1), _
                                            GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font.Style)
                    Else
                        fnt = GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font
                    End If
                    If fh1 < fnt.Size Then
                        fh1 = fnt.Size
                    End If
                    GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceCell.Font = fnt
                    GW1.Columns(GW1.VisibleColumns(j).FieldName).AppearanceHeader.Font = fnt
                    SetGridAppearances(GW1, fnt)
                    ' The nested grid's first visible column takes the base first column's width
                    ' less px, so it ends at the same place despite the extra group indent. Every
                    ' other column copies the width of the base column at the same visible
                    ' position j, so the base grid must have at least as many visible columns;
                    ' otherwise the Catch block reports the error.
                    If GW1.Columns(GW1.VisibleColumns(j).FieldName).VisibleIndex = 0 Then
                        GW1.Columns(GW1.VisibleColumns(j).FieldName).Width = GW.Columns(name).Width - px
                    Else
                        GW1.Columns(GW1.VisibleColumns(j).FieldName).Width = GW.Columns(GW.VisibleColumns(j).FieldName).Width
                    End If
                Next

                If bZoomHead Then
                    GW1.RowHeight = (fh1 * 2)
                    GW1.ColumnPanelRowHeight = fh1 * 2
                    GW1.FooterPanelHeight = fh1 * 2
                End If

                If Not (GW2 Is Nothing) Then
                    Dim fh2 As Single = 0
                    If GW2.VisibleColumns.Count < 2 Then
                        If bBeginEndUpdate Then
                            GW1.EndUpdate()
                            GW.EndUpdate()
                            Return False
                        End If
                    End If
                    If bBeginEndUpdate Then
                        GW2.BeginUpdate()
                        locked.Add(GW2)
                    End If
                    For j = 0 To GW2.VisibleColumns.Count - 1
                        koef = IIf(bPlus, GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1) / GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Size
                        If bZoomFont Then
                            fnt = New Font(GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Name, _
                                            IIf(bPlus, GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1), _
                                                GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font.Style)
                        Else
                            fnt = GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font
                        End If
                        If fh2 < fnt.Size Then
                            fh2 = fnt.Size
                        End If
                        GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceCell.Font = fnt
                        GW2.Columns(GW2.VisibleColumns(j).FieldName).AppearanceHeader.Font = fnt
                        SetGridAppearances(GW2, fnt)
                        If GW2.Columns(GW2.VisibleColumns(j).FieldName).VisibleIndex = 0 Then
                            ' The second nested grid uses the same alignment as GW1, but with the
                            ' deeper indent px1.
                            GW2.Columns(GW2.VisibleColumns(j).FieldName).Width = GW.Columns(name).Width - px1
                        Else
                            GW2.Columns(GW2.VisibleColumns(j).FieldName).Width = GW.Columns(GW.VisibleColumns(j).FieldName).Width
                        End If
                    Next
                    ' Here the heights are always assigned, but with bZoomHead False each one gets
                    ' its current value back.
                    GW2.RowHeight = IIf(bZoomHead, fh2 * 2, GW2.RowHeight)
                    GW2.ColumnPanelRowHeight = IIf(bZoomHead, fh2 * 2, GW2.ColumnPanelRowHeight)
                    GW2.FooterPanelHeight = IIf(bZoomHead, fh2 * 2, GW2.FooterPanelHeight)

                    If Not (GW3 Is Nothing) Then
                        Dim fh3 As Single = 0
                        If GW3.VisibleColumns.Count < 2 Then
                            If bBeginEndUpdate Then
                                GW2.EndUpdate()
                                GW1.EndUpdate()
                                GW.EndUpdate()
                                Return False
                            End If
                        End If
                        If bBeginEndUpdate Then
                            GW3.BeginUpdate()
                            locked.Add(GW3)
                        End If
                        For j = 0 To GW3.VisibleColumns.Count - 1
                            koef = IIf(bPlus, GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1) / GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Size
                            If bZoomFont Then
                                fnt = New Font(GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Name, _
                                                IIf(bPlus, GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Size + 1, GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Size - 1), _
                                                    GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font.Style)
                            Else
                                fnt = GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font
                            End If
                            If fh3 < fnt.Size Then
                                fh3 = fnt.Size
                            End If
                            GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceCell.Font = fnt
                            GW3.Columns(GW3.VisibleColumns(j).FieldName).AppearanceHeader.Font = fnt
                            SetGridAppearances(GW3, fnt)
                            If GW3.Columns(GW3.VisibleColumns(j).FieldName).VisibleIndex = 0 Then
                                ' The third nested level subtracts px2, the deepest indent.
                                GW3.Columns(GW3.VisibleColumns(j).FieldName).Width = GW.Columns(name).Width - px2
                            Else
                                GW3.Columns(GW3.VisibleColumns(j).FieldName).Width = GW.Columns(GW.VisibleColumns(j).FieldName).Width
                            End If
                        Next
                        GW3.RowHeight = IIf(bZoomHead, fh3 * 2, GW3.RowHeight)
                        GW3.ColumnPanelRowHeight = IIf(bZoomHead, fh3 * 2, GW3.ColumnPanelRowHeight)
                        GW3.FooterPanelHeight = IIf(bZoomHead, fh3 * 2, GW3.FooterPanelHeight)
                        ' EndUpdate runs innermost first: GW3, then GW2, GW1 and finally the base
                        ' grid.
                        If bBeginEndUpdate Then
                            GW3.EndUpdate()
                        End If
                    End If
                    If bBeginEndUpdate Then
                        GW2.EndUpdate()
                    End If
                End If
                If bBeginEndUpdate Then
                    GW1.EndUpdate()
                End If
            End If
            If bBeginEndUpdate Then
                GW.EndUpdate()
            End If
            ZoomFontInGridViewByStep = True
        Catch ex As Exception
            ' Grids are unlocked in reverse order of locking, then the error message is shown to
            ' the user and False is returned.
            For i = locked.Count - 1 To 0 Step -1
                locked(i).EndUpdate()
            Next
            MsgBox(ex.Message)
            ZoomFontInGridViewByStep = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is cancelled.
    ''' </summary>
    Function ShowSaveFileDialog(ByVal title As String, ByVal filter As String, ByVal fileName As String) As String
        Dim sfd As New SaveFileDialog()

        Dim filen As String = fileName
        ' indx is one past the first dot, so it is 0 when the name has no dot. The name is cut at
        ' the first dot, so "report.v2.xlsx" becomes "report". A name like ".xlsx" becomes empty
        ' and then gets the default name "Книга1".
        Dim indx As Integer = filen.IndexOf(".") + 1

        Dim patho As String
        ' The dialog opens in the MMISLab\ExportToExcel folder under the user's Documents folder;
        ' that folder isn't created here.
        patho = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "MMISLab")
        patho = Path.Combine(patho, "ExportToExcel")

        If indx > 0 Then
            filen = filen.Substring(0, indx - 1)
        End If
        If filen = "" Then
            filen = "Книга1"
        End If
        sfd.InitialDirectory = patho
        sfd.Title = "Экспорт в " + title
        sfd.FileName = filen
        sfd.Filter = filter

        If (sfd.ShowDialog() = DialogResult.OK) Then
            Return sfd.FileName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds a landscape A4 link whose printing system shows grid lines in both XLS and XLSX
    ''' exports.
    ''' </summary>
    Function GetPrintableComponentLink() As PrintableComponentLink
        Dim ps As New PrintingSystem
        ps.ExportOptions.Xlsx.ShowGridLines = True
        ps.ExportOptions.Xls.ShowGridLines = True
        Dim link As New PrintableComponentLink
        link.Landscape = True
        ' The margins are left 35, right 29, top 35 and bottom 35, in hundredths of an inch.
        link.Margins = New System.Drawing.Printing.Margins(35, 29, 35, 35)
        link.PaperKind = System.Drawing.Printing.PaperKind.A4
        ' Adding the link to ps.Links attaches it to this printing system, so the export options
        ' set above apply when the caller exports through the returned link.
        ps.Links.Add(link)

        Return link
    End Function

    ''' <summary>
    ''' Clamps value into the control's range first, because assigning a Value outside
    ''' Minimum..Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Sub SetValueNumericUpDown(control As NumericUpDown, value As Decimal)
        If value < control.Minimum Then
            value = control.Minimum
        End If
        If value > control.Maximum Then
            value = control.Maximum
        End If
        control.Value = value
    End Sub
    Function GetGosIndexBlock(ByVal index As String) As String
        ' Like with # matches exactly one digit, so "Б1" becomes "Блок 1" and "Б12" becomes "Блок
        ' 12", while "Б123" is returned unchanged.
        If index Like "Б#" Or index Like "Б##" Then
            GetGosIndexBlock = index.Replace("Б", "Блок ")
        Else
            GetGosIndexBlock = index
        End If
    End Function

    ''' <summary>
    ''' Estimates the height of a rectangle of width recwidth needed to draw text with greedy word
    ''' wrapping, measuring each word with gr in fnt.
    ''' </summary>
    Function GetHeightRectangle(ByVal text As String, ByVal gr As BrickGraphics, ByVal fnt As Font, ByVal recwidth As Integer, Optional ByVal delta As Integer = 0, Optional defh As Integer = 18)
        ' CRLF is first turned into "|" and the text is split there, so each line break starts a
        ' new paragraph; a "|" already in the text also starts one.
        Dim words() As String = text.Replace(vbCrLf, "|").Split("|")
        ' определение ших пробела

        Dim wid As Single = gr.MeasureString(" ", fnt).Width
        ' определение переноса
        Dim lines As Integer = 0
        Dim h As Integer = defh
        Dim startwing As Integer = 0
        For Each wor As String In words
            ' Each paragraph starts on a new line, with the running width reset.
            Dim curwing As Single = startwing
            lines = lines + 1
            Dim curstr() As String = wor.Split(" ")
            ' макс. ширина
            For ii As Integer = 0 To curstr.Length - 1
                ' A word fits if the running width, plus its measured width, plus a space unless
                ' it is the last word, stays within recwidth. Otherwise a new line is counted and
                ' the running width restarts from this word.
                If curwing + gr.MeasureString(curstr(ii), fnt).Width + If(ii = curstr.Length - 1, 0, wid) <= recwidth Then
                    curwing = curwing + gr.MeasureString(curstr(ii), fnt).Width + If(ii = curstr.Length - 1, 0, wid)
                Else
                    lines = lines + 1
                    curwing = startwing + gr.MeasureString(curstr(ii), fnt).Width + If(ii = curstr.Length - 1, 0, wid)
                End If
            Next

        Next
        ' Example: 3 lines, font height 15 and delta 2 give 3*15 - 2*2 = 41. The result is never
        ' below defh (18 by default). An empty text still counts one line, so it yields the larger
        ' of the font height and defh.
        h = Math.Max(lines * (fnt.Height) - delta * (lines - 1), h)
        Return h
    End Function
End Module
