' Resizes the fonts of a DevExpress grid view to one point size while keeping each element's own
' font family and style. The single routine reads only the Size of the font it is given. It then
' walks the view's Appearance entries, four PaintAppearance entries and up to two memo editor
' items, building a new Font for each from that element's current name and style. Appearance and
' PaintAppearance are each changed inside their own BeginUpdate/EndUpdate pair. Any exception is
' shown in a message box rather than passed back to the caller.
Imports UPVODLL
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraEditors.Repository
Imports DORNELIX.LogData.LoggerSevice
Imports FastReport
Imports FastReport.Data
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraSpreadsheet
Imports System.Drawing
Imports DevExpress.XtraCharts
Partial Module Main
    ''Font size
#Region "Set Appearances"

    ''' <summary>
    ''' Only the Size of myFont is used; its name and style are ignored. The memo items are
    ''' optional, and each one is resized only when it is supplied.
    ''' </summary>
    Private Sub SetGridAppearances(ByRef GW As GridView, ByVal myFont As Font,
                                   Optional ByRef memo As RepositoryItemMemoEdit = Nothing,
                                   Optional ByRef memo2 As RepositoryItemMemoEdit = Nothing, Optional ByVal sngKoefFont As Integer = 1)
        Try
            ' The size has to be read here, before myFont is reused below as the holder for each
            ' newly built font. Because myFont is passed ByVal, that reuse never replaces the
            ' caller's Font reference.
            Dim sngSize As Single = myFont.Size

            ' Wrapping the assignments in BeginUpdate/EndUpdate batches them into one appearance
            ' change instead of one change per element.
            GW.Appearance.BeginUpdate()
            'GroupRow
            myFont = New Font(GW.Appearance.GroupRow.Font.Name, sngSize, GW.Appearance.GroupRow.Font.Style)
            GW.Appearance.GroupRow.Font = myFont

            ' EvenRow
            myFont = New Font(GW.Appearance.EvenRow.Font.Name, sngSize, GW.Appearance.EvenRow.Font.Style)
            GW.Appearance.EvenRow.Font = myFont
            ''FilterCloseButton
            myFont = New Font(GW.Appearance.FilterCloseButton.Font.Name, sngSize, GW.Appearance.FilterCloseButton.Font.Style)
            GW.Appearance.FilterCloseButton.Font = myFont

            ''FilterPanel
            myFont = New Font(GW.Appearance.FilterPanel.Font.Name, sngSize, GW.Appearance.FilterPanel.Font.Style)
            GW.Appearance.FilterPanel.Font = myFont

            ''FocusedCell
            myFont = New Font(GW.Appearance.FocusedCell.Font.Name, sngSize, GW.Appearance.FocusedCell.Font.Style)
            GW.Appearance.FocusedCell.Font = myFont
            ''FocusedRow
            myFont = New Font(GW.Appearance.FocusedRow.Font.Name, sngSize, GW.Appearance.FocusedRow.Font.Style)
            GW.Appearance.FocusedRow.Font = myFont
            ''GroupButton
            myFont = New Font(GW.Appearance.GroupButton.Font.Name, sngSize, GW.Appearance.GroupButton.Font.Style)
            GW.Appearance.GroupButton.Font = myFont

            ''GroupFooter
            myFont = New Font(GW.Appearance.GroupFooter.Font.Name, sngSize, GW.Appearance.GroupFooter.Font.Style)
            GW.Appearance.GroupFooter.Font = myFont

            ''GroupPanel
            myFont = New Font(GW.Appearance.GroupPanel.Font.Name, sngSize, GW.Appearance.GroupPanel.Font.Style)
            GW.Appearance.GroupPanel.Font = myFont
            'GroupRow
            myFont = New Font(GW.Appearance.GroupRow.Font.Name, sngSize, GW.Appearance.GroupRow.Font.Style)
            GW.Appearance.GroupRow.Font = myFont
            ''HeaderPanel
            myFont = New Font(GW.Appearance.HeaderPanel.Font.Name, sngSize, GW.Appearance.HeaderPanel.Font.Style)
            GW.Appearance.HeaderPanel.Font = myFont
            ''HideSelectionRow
            myFont = New Font(GW.Appearance.HideSelectionRow.Font.Name, sngSize, GW.Appearance.HideSelectionRow.Font.Style)
            GW.Appearance.HideSelectionRow.Font = myFont

            ''HorzLine
            myFont = New Font(GW.Appearance.HorzLine.Font.Name, sngSize, GW.Appearance.HorzLine.Font.Style)
            GW.Appearance.HorzLine.Font = myFont
            ''OddRow
            myFont = New Font(GW.Appearance.OddRow.Font.Name, sngSize, GW.Appearance.OddRow.Font.Style)
            GW.Appearance.OddRow.Font = myFont
            ' Row is set in the same way as the even and odd row entries, so plain data rows also
            ' get the new size.
            myFont = New Font(GW.Appearance.Row.Font.Name, sngSize, GW.Appearance.Row.Font.Style)
            GW.Appearance.Row.Font = myFont
            ''RowSeparator
            myFont = New Font(GW.Appearance.RowSeparator.Font.Name, sngSize, GW.Appearance.RowSeparator.Font.Style)
            GW.Appearance.RowSeparator.Font = myFont
            ''SelectedRow
            myFont = New Font(GW.Appearance.SelectedRow.Font.Name, sngSize, GW.Appearance.SelectedRow.Font.Style)
            GW.Appearance.SelectedRow.Font = myFont
            ' VertLine
            myFont = New Font(GW.Appearance.VertLine.Font.Name, sngSize, GW.Appearance.VertLine.Font.Style)
            GW.Appearance.VertLine.Font = myFont
            ''ViewCaption
            myFont = New Font(GW.Appearance.ViewCaption.Font.Name, sngSize, GW.Appearance.ViewCaption.Font.Style)
            GW.Appearance.ViewCaption.Font = myFont

            myFont = New Font(GW.Appearance.HideSelectionRow.Font.Name, sngSize, GW.Appearance.HideSelectionRow.Font.Style)
            GW.Appearance.HideSelectionRow.Font = myFont
            GW.Appearance.EndUpdate()

            ' PaintAppearance is the appearance set used when drawing. Its focused, row and
            ' selected entries are resized here in a separate update block, so drawing uses the
            ' new size for those states as well.
            GW.PaintAppearance.BeginUpdate()
            myFont = New Font(GW.PaintAppearance.FocusedCell.Font.Name, sngSize, GW.PaintAppearance.FocusedCell.Font.Style)
            GW.PaintAppearance.FocusedCell.Font = myFont

            myFont = New Font(GW.PaintAppearance.FocusedRow.Font.Name, sngSize, GW.PaintAppearance.FocusedRow.Font.Style)
            GW.PaintAppearance.FocusedRow.Font = myFont

            myFont = New Font(GW.PaintAppearance.Row.Font.Name, sngSize, GW.PaintAppearance.Row.Font.Style)
            GW.PaintAppearance.Row.Font = myFont

            myFont = New Font(GW.PaintAppearance.SelectedRow.Font.Name, sngSize, GW.PaintAppearance.SelectedRow.Font.Style)
            GW.PaintAppearance.SelectedRow.Font = myFont

            GW.PaintAppearance.EndUpdate()


            ' A Nothing memo is skipped, so callers without a memo editor can leave both memo
            ' arguments out. Otherwise the editor keeps its own font name and style and takes the
            ' new size.
            If memo IsNot Nothing Then
                myFont = New Font(memo.Appearance.Font.Name, sngSize, memo.Appearance.Font.Style)
                memo.Appearance.Font = myFont
            End If
            ' The second memo editor follows the same rule as the first.
            If memo2 IsNot Nothing Then
                myFont = New Font(memo2.Appearance.Font.Name, sngSize, memo2.Appearance.Font.Style)
                memo2.Appearance.Font = myFont
            End If
        Catch ex As Exception
            ' A failure at any step shows its message and returns normally. Fonts assigned before
            ' the failure stay in place, and the caller gets no error signal.
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

End Module
