' Prints or exports the reduce grid and handles the grid's cell merging, cell edits and clicks for
' the same view. Print changes fGrid for the duration of the output: it may hide the PzOcenka
' column and its band and add a PzType filter. It restores both in its Finally block and keeps
' flagPrinting True meanwhile. Edits write through the grid's DataRow into NewTable sibling rows
' and into fRUP.PlanDS. Clicks can delete a row after confirmation or toggle flag columns.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraCharts

Partial Public Class CGDReduceNew
#Region "Свойства" 'Описание форм, элемента управления и данных

#End Region

#Region "Работа с grid"


    ''' <summary>
    ''' CopyT selects the output: 1 exports to an Excel file, 2 to a PDF file, and any other value
    ''' previews or prints. fileSheetName is only used for the two file exports. Any exception shows
    ''' a single message box, and the grid is still restored.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")
        ' These two locals record what Print changed, so the Finally block undoes only that. An
        ' original empty filter is stored as "" rather than Nothing, so it is still written back
        ' afterwards.
        Dim hidOc As Boolean = False
        Dim prevFilter As String = Nothing
        Try
            Dim link As DevExpress.XtraPrinting.PrintableComponentLink = GetPrintableComponentLink()
            Dim pers = fGrid
            flagPrinting = True
            Dim TitleLabel As String = fRUP.IzuchenoPerezachtenoString & "     " & fRUP.RUPInfoForPrint(False, True)
            Dim footerLabel As String = "Дата и время: [Дата печати] [Время печати]"
            Dim PHF As PageHeaderFooter = TryCast(link.PageHeaderFooter, PageHeaderFooter)
            ' Header and footer are filled first and then emptied when the settings ask for it, so
            ' the settings override the filled content.
            FillPageHeaderFooter(PHF, fRUP, CopyT, TitleLabel, footerLabel, "")
            If fRUP.Settings.Print.HideHeaderFooter Then
                PHF.Header.Content.Clear()
                PHF.Footer.Content.Clear()
            End If
            If fRUP.Settings.Print.Reduce_HideOc Then
                fGrid.Columns("PzOcenka").Visible = False
                fGrid.Columns("PzOcenka").OwnerBand.Visible = False
                hidOc = True
            End If
            If fRUP.Settings.Print.Reduce_HideNotReduce Then
                prevFilter = fGrid.ActiveFilterString
                ' Adds a PzType condition alongside any existing filter, so only rows with a
                ' non-null, non-zero PzType are printed.
                fGrid.ActiveFilter.Add(fGrid.Columns("PzType"), New DevExpress.XtraGrid.Columns.ColumnFilterInfo("IsNull([PzType],0)<>0", ""))
            End If

            link.Component = PDes.Form.ReduceGridControl
            link.Landscape = True
            ' The document is built after the column and filter changes, so the output reflects
            ' them.
            link.CreateDocument()
            ' Excel export keeps the natural scale. Preview, print and PDF are scaled to 82%.
            If CopyT <> 1 Then
                'Установка масштаба
                link.PrintingSystem.Document.ScaleFactor = 0.82
            End If

            'Куда выводить?
            If CopyT = 1 Then
                'Вывод в Excel
                Dim options As New XlsExportOptions()
                options.ExportMode = XlsExportMode.SingleFile
                options.TextExportMode = TextExportMode.Text
                link.ExportToXls(CorPath(fileSheetName), options)
            ElseIf CopyT = 2 Then
                link.ExportToPdf(Main.CorPath(fileSheetName))
            Else
                If flagPreview Then
                    link.ShowPreviewDialog()
                Else
                    ' Prints to the default printer; a print failure is reported below.
                    Dim prnName As New PrinterSettings
                    ' A new PrinterSettings carries the default printer's name, so printing goes
                    ' there without a dialog.
                    link.Print(prnName.PrinterName)
                End If
            End If
        Catch ex As Exception
            MsgBox("Не удалось напечатать список переаттестованных дисциплин и практик", MsgBoxStyle.Exclamation, "Ошибка печати")
        Finally
            ' Makes the column and band visible again regardless of their state before Print, but
            ' only when Print hid them.
            If hidOc Then
                fGrid.Columns("PzOcenka").Visible = True
                fGrid.Columns("PzOcenka").OwnerBand.Visible = True
            End If
            If prevFilter IsNot Nothing Then
                ' Puts back the filter the view had before printing.
                fGrid.ActiveFilterString = prevFilter
            End If
            ' Cleared last, after the grid has been restored.
            flagPrinting = False
        End Try
    End Sub

    ''' <summary>
    ''' Takes over merging for seven value columns; any other column keeps the grid's default
    ''' behaviour.
    ''' </summary>
    Private Sub fGrid_CellMerge(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CellMergeEventArgs) Handles fGrid.CellMerge
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Try
            If e.Column.FieldName = "Imestr" Or e.Column.FieldName = "OrigImestr" Or _
               e.Column.FieldName = "ZETExp" Or e.Column.FieldName = "HoursItogo" Or _
               e.Column.FieldName = "ZETPereatt" Or e.Column.FieldName = "HoursPereatt" Or e.Column.FieldName = "PzType" Then
                Dim Imestr1, Imestr2 As Integer
                Imestr1 = GetValueIsDBNull(View.GetRowCellValue(e.RowHandle1, e.Column))
                Imestr2 = GetValueIsDBNull(View.GetRowCellValue(e.RowHandle2, e.Column))
                Dim Name1, Name2 As String
                Name1 = Convert.ToString(View.GetRowCellValue(e.RowHandle1, View.Columns("Name")))
                Name2 = Convert.ToString(View.GetRowCellValue(e.RowHandle2, View.Columns("Name")))

                Select Case e.Column.FieldName
                    Case "Imestr", "OrigImestr"
                        ' Semester columns merge when both rows have the same value and the same
                        ' Name.
                        e.Merge = (Imestr1 = Imestr2) And (Name1 = Name2)
                    Case "ZETExp", "HoursItogo", "ZETPereatt", "HoursPereatt", "PzType"
                        'Если ячейки строк принадлежат одному мерджингу, то объединяемся
                        Dim bT1 As Boolean = (e.RowHandle1)
                        Dim data1 As Integer = Convert.ToInt32(View.GetRowCellValue(e.RowHandle1, View.Columns("Imestr")))
                        Dim data2 As Integer = Convert.ToInt32(View.GetRowCellValue(e.RowHandle2, View.Columns("Imestr")))

                        Dim Origdata1 As Integer = Convert.ToInt32(View.GetRowCellValue(e.RowHandle1, View.Columns("OrigImestr")))
                        Dim Origdata2 As Integer = Convert.ToInt32(View.GetRowCellValue(e.RowHandle2, View.Columns("OrigImestr")))
                        ' Value columns merge only within one Name and Imestr group. OrigImestr
                        ' must also match when fRUP.CountS is 0. For example, two rows with Name
                        ' "A" and Imestr 3 but OrigImestr 1 and 2 merge only if CountS is
                        ' non-zero.
                        e.Merge = (Imestr1 = Imestr2) And (Name1 = Name2) And (data1 = data2) And (If(fRUP.CountS = 0, (Origdata1 = Origdata2), True))
                End Select
                ' Marks the decision as final, so the grid uses e.Merge instead of its own
                ' comparison.
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fGrid_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGrid.CellValueChanged
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        Dim dr As DataRow = View.GetDataRow(e.RowHandle)
        'Обновляем ШиринуСтолбцов
        If e.Column.FieldName = "PzType" Or _
           e.Column.FieldName = "PzOcenka" Then
            ' Resizes the column to fit the new text in the two type columns.
            e.Column.BestFit()
        End If
        If Not dr Is Nothing Then

            If e.Column.FieldName = "PzType" Then
                ChangePzType(dr)
                View.FocusedRowHandle = e.RowHandle
                View.FocusedColumn = View.Columns("PzOcenka")

            End If

            If e.Column.FieldName = "PzTypeControl" Then
                ChangePzTypeControl(dr)
                View.FocusedRowHandle = e.RowHandle
                View.FocusedColumn = View.Columns("PzTypeControl")
            End If

            'РАЗМНОЖЕНИЕ ИЗМЕНЕНИЙ ПО ДЕТАЛИЗАЦИИ ЗЕТ-ЧАСОВ
            Dim FilterString As String
            If e.Column.FieldName = "ZETPereatt" Then
                ' Hours are derived from credits. For example, ZETPereatt 2 and HinZET 36 give
                ' HoursPereatt 72.
                dr("HoursPereatt") = SetValueIsDBNull(GetValueIsDBNull(dr("ZETPereatt")) * GetValueIsDBNull(dr("HinZET")))
                ' With TypeReduce 2, the credits and hours are copied to every NewTable row with
                ' the same IDDisc, Imestr and OrigImestr but a different Number. All detail rows
                ' of a discipline then carry the same values.
                If fRUP.TypeReduce = 2 Then
                    FilterString = "IDDisc=" & dr("IDDisc") & " and Imestr=" & dr("Imestr") & " and OrigImestr=" & dr("OrigImestr") & " and Number<>" & dr("Number")
                    Dim drto() As DataRow = NewTable.Select(FilterString)
                    For iT As Integer = 0 To drto.Length - 1
                        drto(iT)("ZETPereatt") = dr("ZETPereatt")
                        drto(iT)("HoursPereatt") = dr("HoursPereatt")
                    Next
                End If


            End If

            ' A direct hours edit is spread to the same sibling rows, but credits are left
            ' untouched.
            If e.Column.FieldName = "HoursPereatt" And fRUP.TypeReduce = 2 Then
                FilterString = "IDDisc=" & dr("IDDisc") & " and Imestr=" & dr("Imestr") & " and OrigImestr=" & dr("OrigImestr") & " and Number<>" & dr("Number")
                Dim drto() As DataRow = NewTable.Select(FilterString)
                For iT As Integer = 0 To drto.Length - 1
                    drto(iT)("HoursPereatt") = dr("HoursPereatt")
                Next
            End If


            'При изменении исходного курса переаттестации обновляем информацию в ПЛАНЕ 
            If e.Column.FieldName = "OrigImestr" Then
                ' Looks up the chosen semester by primary key; if it is not found, OrigCourse and
                ' OrigIm keep their old values.
                Dim drImestr As DataRow = dtImestrs.Rows.Find(dr("OrigImestr"))
                If Not (drImestr Is Nothing) Then
                    dr("OrigCourse") = drImestr("Course")
                    dr("OrigIm") = drImestr("Im")
                End If
                Dim drPereatt As dsSOLBEFEN.ПереаттестацияДеталиRow
                ' The plan's detail row is located through IDPereatt and receives the original
                ' course and semester.
                drPereatt = fRUP.PlanDS.ПереаттестацияДетали.FindByКод(GetValueIsDBNull(dr("IDPereatt")))
                If Not (drPereatt Is Nothing) Then
                    drPereatt("ИсходныйКурс") = dr("OrigCourse")
                    drPereatt("ИсходныйСеместр") = dr("OrigIm")
                    ' Only for the row with Number 1, the first plan detail row on the same line
                    ' with work type 50 or 1000 and the same course and semester is updated as
                    ' well.
                    If dr("Number") = 1 Then
                        Dim drs() As dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & drPereatt.КодСтроки & " and (КодВидаРабот=" & 50 & " or КодВидаРабот=" & 1000 & ") and IsNull(Курс,0)=" & drPereatt.Курс & " and IsNull(Семестр,0)=" & drPereatt.Семестр)
                        If drs.Length > 0 Then
                            drs(0)("ИсходныйКурс") = dr("OrigCourse")
                            drs(0)("ИсходныйСеместр") = dr("OrigIm")
                        End If
                    End If
                End If
            End If
            ' Moves focus off the edited row and back again, so the edited row stays focused.
            View.FocusedRowHandle += 1
            View.FocusedRowHandle = e.RowHandle
        End If
    End Sub

    Private Sub fGrid_Click(sender As Object, e As EventArgs) Handles fGrid.Click
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = CType(View.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        If Not dr Is Nothing Then
            ' Clicks on planDiscipl rows are ignored entirely.
            If Not (GetValueIsDBNull(dr("PzType")) = PzType.planDiscipl) Then
                If View.FocusedColumn.FieldName = "IsDelete" Then
                    ' IsDel is set before the question is asked and reset if the user answers No.
                    dr("IsDel") = True
                    'Поставить вопросик "Хотите удалить"
                    If MsgBox("Вы действительно хотите удалить выбранную строку?", MsgBoxStyle.YesNo, "Подтверждение") = MsgBoxResult.No Then
                        dr("IsDel") = False
                        Exit Sub
                    End If

                    ' DeleteReduceRow receives the row before dr.Delete marks it deleted. The
                    ' total summary is then recalculated.
                    DeleteReduceRow(dr)

                    dr.Delete()
                    fGrid.UpdateTotalSummary()
                End If
                ' Columns to the right of PzOcenka whose field name ends in "P" act as checkboxes:
                ' each click inverts the stored value.
                If View.FocusedColumn.AbsoluteIndex > View.Columns("PzOcenka").AbsoluteIndex And Right(View.FocusedColumn.FieldName, 1) = "P" Then
                    dr(View.FocusedColumn.FieldName) = Not GetValueIsDBNull(dr(View.FocusedColumn.FieldName))
                End If
            End If
        End If
    End Sub
#End Region

End Class
