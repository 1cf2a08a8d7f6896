' A form that lists discipline and flow-group rows merged from every level of the plan module in a
' grid. It can also show per-class-type percentage columns, which are hidden at first. The
' constructor builds the percentage columns from fPlanMod.ColumnsVZColl, and Load then binds the
' filtered data. A toolbar toggle shows or hides those columns and resizes the form. Print and
' ExportPDForExcel share one output routine that shows, for the output only, the percentage
' columns whose sum is above zero, then restores the toggle state. Exports go to a temporary
' subfolder first and are then copied into Main.CopiesPath.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Repository

Public Class frmInfoHoursPercent
    ''' <summary>
    ''' Supplies the level tables, the class-type column collection and the plan (RUP) that is used
    ''' for filters, page headers and the export file name.
    ''' </summary>
    Dim fPlanMod As CPlanModule
    ''' <summary>
    ''' Merged copy of all level tables, set by FillData; ClIsEmpty reads it, so Print relies on
    ''' FillData having run on Load.
    ''' </summary>
    Dim dTable As DataTable
    ''' <summary>
    ''' One shared memo editor for the Name column, so long names wrap and the row height grows
    ''' instead of cutting the text.
    ''' </summary>
    Dim memo As New RepositoryItemMemoEdit()
    ''' <summary>
    ''' Current state of the percentage-column toggle; Print sets the columns back to this after
    ''' output.
    ''' </summary>
    Dim bVisibleColVZ As Boolean = False

    ''' <summary>
    ''' Width of each added percentage column, and also how far the form widens for each column
    ''' shown.
    ''' </summary>
    Dim clWidth As Integer = 80

    Sub New(vPlanMod As CPlanModule)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после InitializeComponent().
        fPlanMod = vPlanMod
        ' Runs only after fPlanMod is set, because the columns come from its collection, and
        ' before Load, so the columns exist when FillData binds the data.
        RunDesigner()
    End Sub
    Public Sub RunDesigner()
        With memo
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With

        GridHPercent.Columns("Name").ColumnEdit = memo

        ' ChangeVisibleColForVZ and Print find these columns by the same "HPlanKPercent" & Name
        ' key with this condition plus cln.IsVisible, so the conditions must stay in step or the
        ' lookups there find no column.
        For Each cln As CColumn In fPlanMod.ColumnsVZColl
            If cln.IsMain AndAlso cln.ID <> 108 AndAlso cln.ID <> 107 AndAlso Main.GetIDTypeVZ(cln.ID, fPlanMod.RUP.PlanDS) <> 11 Then
                AddColumnInGrid(GridHPercent, "HPlanKPercent" & cln.Name, "Доля " & cln.Abbr & " (%)", True, clWidth)
                With GridHPercent.Columns("HPlanKPercent" & cln.Name)
                    .OptionsColumn.AllowEdit = False
                    .DisplayFormat.FormatType = FormatType.Numeric
                    ' "p1" shows the stored fraction as a percent with one decimal, so a value of
                    ' 0.256 displays as 25.6 %.
                    .DisplayFormat.FormatString = "p1"
                    .Visible = False
                End With
            End If
        Next

        ' Lets long header captions wrap in printed output, where the fixed 80-pixel columns would
        ' otherwise clip them.
        GridHPercent.AppearancePrint.HeaderPanel.TextOptions.WordWrap = WordWrap.Wrap
    End Sub
    ''' <summary>
    ''' Builds a fixed-width, read-only, centred column, binds it through FieldName to the data
    ''' column with the same name, adds it to the view and returns it; the column's Name gets the
    ''' "Col" prefix.
    ''' </summary>
    Private Function AddColumnInGrid(vParentGrid As GridView,
                                   vColName As String,
                                   vColCaption As String,
                                   vIsVisible As Boolean,
                                   vColWidth As Integer,
                                   Optional vVisibleIndex As Integer = -1) As GridColumn

        Dim gCol As New GridColumn
        gCol.Name = "Col" & vColName
        gCol.FieldName = vColName
        gCol.Caption = vColCaption
        With gCol
            .OptionsColumn.FixedWidth = True
            .OptionsColumn.AllowSize = False
            .OptionsColumn.ReadOnly = True
            .AppearanceHeader.Options.UseTextOptions = True
            .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
            .AppearanceHeader.TextOptions.VAlignment = VertAlignment.Center
            .AppearanceHeader.Font = New Font("Tahoma", 9)
            .AppearanceCell.Options.UseTextOptions = True
            .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            .AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
            .AppearanceCell.TextOptions.Trimming = Trimming.None
            .Width = vColWidth
            .Visible = vIsVisible
        End With

        vParentGrid.Columns.Add(gCol)

        Return gCol
    End Function
    Public Sub FillData()
        ' Starts from a copy of the level-1 table, so the merges below change the copy and not
        ' fPlanMod's table; when CountLevel is 1 the loop does not run.
        dTable = fPlanMod(1).Copy
        For level As Integer = 2 To fPlanMod.RUP.CountLevel
            dTable.Merge(fPlanMod(level))
        Next

        Dim dV = New DataView(dTable)

        ' Keeps only flow-group and discipline rows marked IsNotEmpty that pass the plan's profile
        ' filter; ClIsEmpty repeats this expression so its sums cover exactly the rows shown.
        dV.RowFilter = "(TypeObject=" & ComDiscHourObjTypes.FlowGr & " or TypeObject=" & ComDiscHourObjTypes.Discipline & ") and IsNotEmpty=true and " & fPlanMod.RUP.DefFilterOOPCode("IDProfil", 0)

        GridHPercent.GridControl.DataSource = dV
    End Sub

    Private Sub frmInfoHoursPercent_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Data is bound here rather than in the constructor, after RunDesigner has already added
        ' every percentage column.
        FillData()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub


    Private Sub ChangeVisibleColForVZ_Click(sender As Object, e As EventArgs) Handles tsbtVisibleColForVZ.Click
        ' The flag is flipped before anything else, so the column visibility, button text and icon
        ' below all follow the new state.
        bVisibleColVZ = Not bVisibleColVZ
        ChangeVisibleColForVZ(bVisibleColVZ)
        tsbtVisibleColForVZ.Text = If(bVisibleColVZ, "Скрыть", "Показать") & " долю часов по видам занятий от объема контактных"
        tsbtVisibleColForVZ.Image = If(bVisibleColVZ, My.Resources.col_hide, My.Resources.col_show)
    End Sub

    Private Sub ChangeVisibleColForVZ(Optional isVisible As Boolean = False)
        ' N counts the columns actually switched, so the form widens only for the columns shown.
        Dim N As Integer = 0
        For Each cln As CColumn In fPlanMod.ColumnsVZColl
            If cln.IsMain AndAlso cln.ID <> 108 AndAlso cln.ID <> 107 AndAlso cln.IsVisible AndAlso Main.GetIDTypeVZ(cln.ID, fPlanMod.RUP.PlanDS) <> 11 Then
                GridHPercent.Columns("HPlanKPercent" & cln.Name).Visible = isVisible
                N += 1
            End If
        Next

        ' Showing adds clWidth per column, e.g. 4 columns × 80 = 320 pixels; hiding resets to a
        ' fixed 615 instead of subtracting.
        If isVisible Then
            Me.Width += clWidth * N
        Else
            Me.Width = 615
        End If
    End Sub

    ''' <summary>
    ''' Печать документа для бланка УП на PDF или Excel
    ''' </summary>
    ''' <param name="CopyT">
    ''' 1 - сделать copy в excel
    ''' 2 - сделать copy в pdf
    ''' </param>
    ''' <param name="copy_path">путь к папке, в которую будет сохранена копия</param>
    ''' <param name="options">опции</param>
    ''' <remarks></remarks>
    Friend Sub ExportPDForExcel(CopyT As Integer,
                                Optional copy_path As String = "",
                                Optional options As CElementsForPrint = Nothing)

        ' The finished file lands directly in this folder, and the temporary Copy_ subfolder is
        ' created inside it.
        Dim copy_dir As String = Main.CopiesPath

        Dim file_name As String = fPlanMod.RUP.FileName
        Dim file_ext As String = ".xlsx"

        ' CopyT 2 gives a PDF; any other value keeps .xlsx.
        If CopyT = 2 Then file_ext = ".pdf"

        If file_name = "" Then file_name = "Новый"

        ' Measures the temporary path Copy_<name>\<name><ext>. When it exceeds 240, the name is
        ' cut so that both copies of it fit in the remaining room: with a 100-character folder,
        ' pathlen becomes (240-100)/2 = 70 and the name keeps 65 characters.
        Dim pathlen As Integer = IO.Path.Combine(copy_dir, "Copy_" & file_name & "\" & file_name & file_ext).Length
        If pathlen > 240 Then
            pathlen = (240 - copy_dir.Length) / 2
            If pathlen < 10 Then
                Windows.Forms.MessageBox.Show("Копия не может быть создана. Слишком длинный путь! Обратитесь к специалисту тех. поддержки.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            file_name = file_name.Substring(0, pathlen - 5)
        End If

        ' The export is written here first, then copied out, and the folder is removed at the end.
        Dim copy_tmp_dir As String = IO.Path.Combine(copy_dir, "Copy_" & file_name)
        If Not IO.Directory.Exists(copy_tmp_dir) Then IO.Directory.CreateDirectory(copy_tmp_dir)

        Dim tmp_path As String = copy_tmp_dir & "\" & file_name & file_ext
        Dim file_txt_postfix As String
        Dim i As Integer

        'сделать копию с расширением txt_ext
        Try
            ' The export goes to the temporary folder first. An export error only shows a message,
            ' and no copy is made.
            Print(False, CopyT, tmp_path)
        Catch ex As Exception
            ' On an export failure the temporary folder is removed, any delete error is ignored,
            ' and no copy is made.
            MsgBox("Ошибка при создании Excel-копии", MsgBoxStyle.Information, "Предупреждение")
            Try
                IO.Directory.Delete(copy_tmp_dir, True)
            Catch
            End Try
            Exit Sub
        End Try

        file_txt_postfix = ""
        'сделать копию туда, куда пользователь сказал
        Try
            ' Overwrites an existing copy. If the copy throws, the loop asks the user up to five
            ' times to close the file and retries each time; only a failure on the fifth retry
            ' falls back to a random numeric suffix, e.g. Name_12345.xlsx.
            IO.File.Copy(tmp_path, IO.Path.Combine(copy_dir, file_name & file_ext), True)
        Catch
            For i = 1 To 5
                Try
                    If Windows.Forms.MessageBox.Show("Excel-копия уже была создана ранее и в данный момент открыта. Закройте файл копии и нажмите ОК для продолжения сохранения новой копии.", "Ошибка [Осталось попыток:" & (5 - i).ToString & "]", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                        IO.File.Copy(tmp_path, IO.Path.Combine(copy_dir, file_name & file_ext), True)
                        Exit For
                    End If
                Catch
                    If i = 5 Then
                        ' The suffix is kept so the final message and the Explorer call name the
                        ' file that was actually written.
                        file_txt_postfix = "_" & New Random().Next().ToString()
                        Windows.Forms.MessageBox.Show("Ошибка сохранения файла копии. Вероятно Excel-копия уже была создана ранее и в данный момент открыта. Файл копии будет сохранен с новым именем: " & file_name & file_txt_postfix & file_ext, "Запрос подтверждения", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        IO.File.Copy(tmp_path, IO.Path.Combine(copy_dir, file_name & file_txt_postfix & file_ext), True)
                        Exit For
                    End If
                End Try
            Next
        End Try

        Try
            ' By this point the copy already sits in copy_dir, so a failed cleanup only shows a
            ' warning.
            IO.Directory.Delete(copy_tmp_dir, True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("При очистке временных файлов произошла ошибка. Попробуйте удалить папку " & copy_tmp_dir & " вручную", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        If MsgBox("Копия " & file_name & file_txt_postfix & file_ext & " успешно создана в папке " & copy_dir & vbNewLine & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = vbYes Then
            ' The "explorer /select," argument opens the folder with the new file highlighted.
            Shell("explorer /select, """ & IO.Path.Combine(copy_dir, file_name & file_txt_postfix & file_ext) & """", vbNormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' CopyT 1 exports xlsx to fileName and CopyT 2 exports PDF; any other value prints, through
    ''' the preview dialog when flagPreview is set or straight to the default printer otherwise.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileName As String = "")
        Dim PrLink As PrintableComponentLink
        Dim SpecInfo As String

        PrLink = GetPrintableComponentLink()

        'Формирование верхнего и нижнего колотитула
        SpecInfo = String.Concat("     ", fPlanMod.RUP.RUPInfoForPrint(False, True))
        Dim phf As PageHeaderFooter = TryCast(PrLink.PageHeaderFooter, PageHeaderFooter)
        FillPageHeaderFooter(phf, fPlanMod.RUP, CopyT, SpecInfo, "", "")
        ' The clearing comes after FillPageHeaderFooter, so the plan's print setting overrides
        ' whatever that call filled in.
        If fPlanMod.RUP.Settings.Print.HideHeaderFooter Then
            phf.Header.Content.Clear()
            phf.Footer.Content.Clear()
        End If

        ' For the output only, each qualifying percentage column is shown exactly when its data
        ' sums above zero, whatever the toggle state.
        For Each cln As CColumn In fPlanMod.ColumnsVZColl
            If cln.IsMain AndAlso cln.ID <> 108 AndAlso cln.ID <> 107 AndAlso cln.IsVisible AndAlso Main.GetIDTypeVZ(cln.ID, fPlanMod.RUP.PlanDS) <> 11 Then
                GridHPercent.Columns("HPlanKPercent" & cln.Name).Visible = Not ClIsEmpty("HPlanKPercent" & cln.Name)
            End If
        Next

        'Установление альбомной ориентации
        PrLink.Landscape = True

        'Задание компоненты
        PrLink.Component = GridControlHPercent

        'Перед печатью необходимо создать документ
        PrLink.CreateDocument()

        'Установка масштаба страницы
        PrLink.PrintingSystem.Document.ScaleFactor = 1.0F

        If CopyT = 1 Then
            Dim options As New XlsxExportOptionsEx()
            options.ExportMode = XlsxExportMode.SingleFile
            ' SingleFile mode writes the whole document into one workbook file.
            PrLink.ExportToXlsx(Main.CorPath(fileName), options)
        ElseIf CopyT = 2 Then
            PrLink.ExportToPdf(Main.CorPath(fileName))
        Else 'print
            If flagPreview Then
                'Вызов предварительного окна для печати документа
                PrLink.ShowPreviewDialog()
            Else
                Try
                    ' A new PrinterSettings instance names the system default printer.
                    Dim s As New System.Drawing.Printing.PrinterSettings
                    PrLink.Print(s.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        ' Restores the on-screen visibility to the toggle state, so the output-only choices do not
        ' stay on screen.
        For Each cln As CColumn In fPlanMod.ColumnsVZColl
            If cln.IsMain AndAlso cln.ID <> 108 AndAlso cln.ID <> 107 AndAlso cln.IsVisible AndAlso Main.GetIDTypeVZ(cln.ID, fPlanMod.RUP.PlanDS) <> 11 Then
                GridHPercent.Columns("HPlanKPercent" & cln.Name).Visible = bVisibleColVZ
            End If
        Next
    End Sub
    Private Function ClIsEmpty(clname As String) As Boolean
        ' Compute sums the column over the rows that match the same filter as FillData's view; the
        ' column counts as non-empty only when that result, passed through GetValueIsDBNull, is
        ' above zero, so a zero total is treated as empty.
        If GetValueIsDBNull(dTable.Compute("Sum(" & clname & ")", "(TypeObject=" & ComDiscHourObjTypes.FlowGr & " or TypeObject=" & ComDiscHourObjTypes.Discipline & ") and IsNotEmpty=true and " & fPlanMod.RUP.DefFilterOOPCode("IDProfil", 0))) > 0 Then
            Return False
        Else
            Return True
        End If
    End Function


    Private Sub tsbtExcelCopy_Click(sender As Object, e As EventArgs) Handles tsbtExcelCopy.Click
        ' Code 1 selects the Excel export; the PDF button below passes 2.
        ExportPDForExcel(1, "", Nothing)
    End Sub

    Private Sub tsbtPdfCopy_Click(sender As Object, e As EventArgs) Handles tsbtPdfCopy.Click
        ExportPDForExcel(2, "", Nothing)
    End Sub

    Private Sub tsbtPrint_Click(sender As Object, e As EventArgs) Handles tsbtPrint.Click
        Print()
    End Sub
End Class
