' Rescales a DevExpress GridView for zooming: it changes each column's cell and header font, the
' column widths and, for one named grid, the footer font. Then it sets the row, column-header and
' footer heights from the largest font. The scale comes from Delta, adjusted by the module-level
' values newFontSize, curFontSize, sngZoomKoeff and sngZoomKoeffHF.
Imports UPVODLL
Imports SOLBEFEN.DB
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars

Imports FastReport
Imports FastReport.Export.RichText
Imports FastReport.Export.Pdf

Imports NHunspell
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Imports System.Reflection
Imports DRANOLOR
Imports DevExpress.XtraTreeList
Imports DevExpress.Spreadsheet


Partial Module Main

    'уменьшаем, увеличиваем шрифт и заголовки в Grid
    Public Function ZoomFontInGridView(ByRef GW As GridView, ByVal Delta As Single, _
                                       Optional ByRef GW1 As GridView = Nothing, _
                                       Optional ByRef GW2 As GridView = Nothing, _
                                       Optional ByRef GW3 As GridView = Nothing, _
                                       Optional ByVal bZoomHead As Boolean = True, _
                                       Optional ByVal bZoomFont As Boolean = True, _
                                       Optional ByVal bBeginEndUpdate As Boolean = True, _
                                       Optional ByVal isDefault As Boolean = True) As Boolean

        Dim bUpdateBegun As Boolean = False
        Try
            Dim fntNew As System.Drawing.Font
            Dim newFontSise As Single = 0
            Dim newHeadHeigt As Single = 0
            Dim newWidth As Single = 0
            ' A Delta of 0 leaves the font factor at 1. If newFontSize > 1 the factor becomes 1 /
            ' curFontSize, which undoes the current zoom: for example, curFontSize 2 gives 0.5.
            Dim ScaleKoeff As Single = If(Delta = 0, 1, Delta)

            If newFontSize > 1 Then ScaleKoeff = 1 / curFontSize
            If newFontSize < 1 AndAlso curFontSize > 1 Then ScaleKoeff = newFontSize

            ' Returns False before anything is changed if no column is visible.
            If GW.VisibleColumns.Count = 0 Then Return False

            ' bUpdateBegun records that BeginUpdate ran, so the Catch block calls EndUpdate only
            ' when an update is open.
            If bBeginEndUpdate Then GW.BeginUpdate() : bUpdateBegun = True
            For i As Integer = 0 To GW.Columns.Count - 1
                ' For a banded column that shares its band with other columns, FixedWidth is
                ' cleared on every column in that band so the width changes below can take effect.
                If TypeOf GW.Columns(i) Is BandedGridColumn AndAlso CType(GW.Columns(i), BandedGridColumn).OwnerBand IsNot Nothing AndAlso _
                    CType(GW.Columns(i), BandedGridColumn).OwnerBand.Columns.Count > 1 Then
                    For j As Integer = 0 To CType(GW.Columns(i), BandedGridColumn).OwnerBand.Columns.Count - 1
                        If CType(GW.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth = True Then
                            CType(GW.Columns(i), BandedGridColumn).OwnerBand.Columns(j).OptionsColumn.FixedWidth = False
                        End If
                    Next
                End If
                If (bZoomFont) Then
                    ' If curFontSize < 1, the stored size is first divided by sngZoomKoeff. It is
                    ' then multiplied by ScaleKoeff, and again by sngZoomKoeff when 0 <
                    ' newFontSize < 1. Example: size 10, curFontSize 1, newFontSize 1 and Delta
                    ' 1.2 give 12.
                    newFontSise = (If(curFontSize < 1, GW.Columns(i).AppearanceCell.Font.Size / sngZoomKoeff, GW.Columns(i).AppearanceCell.Font.Size)) * ScaleKoeff * If(newFontSize > 0 AndAlso newFontSize < 1, sngZoomKoeff, 1)

                    fntNew = New System.Drawing.Font(GW.Columns(i).AppearanceCell.Font.Name, newFontSise, GW.Columns(i).AppearanceCell.Font.Style)
                    GW.Columns(i).AppearanceCell.Font = fntNew

                    ' The header is given the same Font object as the cell.
                    GW.Columns(i).AppearanceHeader.Font = fntNew
                    Main.SetGridAppearances(GW, fntNew, , , ScaleKoeff)
                Else
                    ' Even without a font change, the existing cell font still counts toward the
                    ' heights.
                    fntNew = GW.Columns(i).AppearanceCell.Font
                End If
                ' The largest font sets the row, header and footer heights below (twice its size).
                If newHeadHeigt < fntNew.Size Then newHeadHeigt = fntNew.Size


                ' The column with VisibleIndex 0 keeps its width, and every other column is
                ' multiplied by Delta.
                newWidth = If(GW.Columns(i).VisibleIndex = 0, GW.Columns(i).Width, GW.Columns(i).Width * Delta)
                ' MinWidth is lowered first so the new width is not clamped. Example: width 100
                ' and Delta 0.8 give 80, so a MinWidth of 90 drops to 80.
                GW.Columns(i).MinWidth = Math.Min(newWidth, GW.Columns(i).MinWidth)
                GW.Columns(i).Width = IIf(GW.Columns(i).VisibleIndex = 0, GW.Columns(i).Width, GW.Columns(i).Width * Delta)

            Next
            ' Only the grid named MainGridFooter also scales its footer font. sngZoomKoeffHF
            ' replaces sngZoomKoeff when the size value is exactly 0.5.
            If GW.Name = "MainGridFooter" Then
                If bZoomFont Then
                    newFontSise = (If(curFontSize < 1, GW.Appearance.FooterPanel.Font.Size / If(curFontSize = 0.5, sngZoomKoeffHF, sngZoomKoeff), GW.Appearance.FooterPanel.Font.Size)) * ScaleKoeff * If(newFontSize > 0 AndAlso newFontSize < 1, If(newFontSize = 0.5, sngZoomKoeffHF, sngZoomKoeff), 1)
                    fntNew = New System.Drawing.Font(GW.Appearance.FooterPanel.Font.Name, newFontSise, GW.Appearance.FooterPanel.Font.Style)
                    GW.Appearance.FooterPanel.Font = fntNew
                End If
            End If

            If bZoomHead Then
                GW.RowHeight = newHeadHeigt * 2
                GW.ColumnPanelRowHeight = newHeadHeigt * 2
                GW.FooterPanelHeight = newHeadHeigt * 2
            End If

            ' The flag is cleared before EndUpdate so a failure inside EndUpdate does not call it
            ' a second time.
            If bBeginEndUpdate Then bUpdateBegun = False : GW.EndUpdate()

            Return True
        Catch ex As Exception
            If bUpdateBegun Then GW.EndUpdate()
            ' On error, any changes already applied stay in place, and the caller gets False after
            ' the message.
            MsgBox(ex.Message)
            Return False
        End Try

    End Function
End Module
