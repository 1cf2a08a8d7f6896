' Binds a DevExpress grid view to the plan's partition rows with work-type codes 4 and 5, and
' drives its lookups, grouping, row heights, cell styling, editing rules and printing or export.
' The constructor picks the grouping column from the existing data and then calls SetGroupSettings
' to add a group summary. FillData must run afterwards to bind the lookup editors and set the
' grid's data source. Edits to the department or student-count cells are passed back to the plan
' module for recalculation. Print detaches the cell-style handler while it builds the document and
' reattaches it afterwards.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.HtmlRtfBase
Imports DevExpress.XtraRichEdit.Keyboard
Imports DevExpress.Utils
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraRichEdit
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views

Public Class CGDKP

    Private myPlanMod As CPlanModule
    Private PDes As CGD_RUP
    Private WithEvents fGrid As GridView
    ''' <summary>
    ''' Declared WithEvents so its KeyDown is handled; the constructor replaces this initial
    ''' instance with the form's department lookup, so the handler is bound to the editor the grid
    ''' actually uses.
    ''' </summary>
    Private WithEvents LookUpEditKafNum As New RepositoryItemLookUpEdit

    Public CourseNum As Integer = 0
    Private flagPrinting As Boolean = False

    Public Sub New(ByRef vPDes As CGD_RUP, ByRef vPlanMod As CPlanModule, _
                   ByRef vFxGrid As GridView)
        myPlanMod = vPlanMod
        PDes = vPDes

        fGrid = vFxGrid

        LookUpEditKafNum = PDes.Form.RepositoryItemLookUpEditKafN

        fGrid.OptionsView.AllowCellMerge = True

        Dim flagExistPR As Boolean = False

        ' The scan runs only if some child partition row (parent code not null and not zero) has
        ' work type 4 or 5. The loop itself then checks every child row, and any parent plan row
        ' with object type 5 keeps the grouping by parent.
        If myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("IsNull(КодРодителя,0)<>0 and (КодВидаРаботы=" & 4 & " or КодВидаРаботы=" & 5 & ")").Length > 0 Then
            Dim rows() As Data.DataRow = myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("IsNull(КодРодителя,0)<>0")

            For i As Integer = 0 To rows.Length - 1
                Dim R As dsSOLBEFEN.ПланыРазбиенияRow = rows(i)
                ' If no plan row matches the parent code, FindByКод gives Nothing and reading
                ' ТипОбъекта throws; the empty Catch skips that row.
                Try
                    If myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(R("КодРодителя")).ТипОбъекта = 5 Then
                        flagExistPR = True
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        ' When no such parent exists, grouping moves from the parent column to the name column at
        ' level 0.
        If Not flagExistPR Then
            fGrid.Columns("КодРодителя").GroupIndex = -1
            fGrid.Columns("Название").GroupIndex = 0
        End If

        ' The semester column is shown only when CountS is zero.
        fGrid.Columns("Семестр").Visible = (myPlanMod.RUP.CountS = 0)

        SetGroupSettings()
    End Sub

    ''' <summary>
    ''' Only drops the references; event handlers stay attached and the grid itself is not disposed.
    ''' </summary>
    Public Sub Dispose()
        myPlanMod = Nothing
        fGrid = Nothing
    End Sub

    Public ReadOnly Property Grid() As GridView
        Get
            Return fGrid
        End Get
    End Property

    Public Sub FillData()
        Dim myForm As frnMain = PDes.Form
        With myForm.RepositoryItemLookUpEditKP_KR
            .DataSource = myPlanMod.RUP.PlanDS.СправочникВидыРабот
            .DisplayMember = myPlanMod.RUP.PlanDS.СправочникВидыРабот.АббревиатураColumn.ColumnName
            .ValueMember = myPlanMod.RUP.PlanDS.СправочникВидыРабот.КодColumn.ColumnName
        End With

        With myForm.RepositoryItemLookUpEditKafN
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Clear()
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", 10))
            .Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Номер"
            .ValueMember = "Код"
            Dim dvKaf As New Data.DataView(myPlanMod.RUP.PlanDS.Кафедры)
            dvKaf.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)"
            .DataSource = dvKaf
        End With

        With myForm.RepositoryItemLookUpEditParent
            .DataSource = myPlanMod.RUP.PlanDS.ПланыСтроки
            .DisplayMember = myPlanMod.RUP.PlanDS.ПланыСтроки.ДисциплинаColumn.ColumnName
            .ValueMember = myPlanMod.RUP.PlanDS.ПланыСтроки.КодColumn.ColumnName
        End With

        ' The flag makes InitEmpyRazd run once per request and then resets, so later calls to
        ' FillData skip it.
        If myPlanMod.RUP.needToUpdateDistKP Then
            myPlanMod.InitEmpyRazd(True, False)
            myPlanMod.RUP.needToUpdateDistKP = False
        End If

        ' Builds an extra condition that selects plan rows from a different ООП. For example, with
        ' active ООП 7 and ООП 3 it becomes " or (КодООП <> 7 and КодООП <> 3)". If both are null,
        ' only plan rows of object type 1 or 5 are selected.
        Dim strFilter As String = ""
        If Not myPlanMod.RUP.MyPlanRow.IsКодАктивногоООПNull Then
            strFilter = strFilter & "КодООП <> " & myPlanMod.RUP.MyPlanRow.КодАктивногоООП
        End If
        If Not myPlanMod.RUP.MyPlanRow.IsКодООПNull Then
            strFilter = strFilter & If(strFilter <> "", " and ", "") & "КодООП <> " & myPlanMod.RUP.MyPlanRow.КодООП
        End If
        If strFilter <> "" Then strFilter = " or (" & strFilter & ")"
        Dim rowsSS() As Data.DataRow = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 1 & " or ТипОбъекта=" & 5 & strFilter)
        Dim strRowsSS As String = ""
        For Each rr As Data.DataRow In rowsSS
            strRowsSS = strRowsSS & If(strRowsSS = "", "", ", ") & rr("Код")
        Next
        ' The codes of the selected plan rows are excluded from the grid. If nothing was selected,
        ' the clause is dropped completely, so no empty NOT IN list is ever produced.
        If strRowsSS <> "" Then strRowsSS = "КодОбъекта NOT IN (" & strRowsSS & ")"

        ' The view holds current rows of work types 4 and 5 that were not excluded, sorted by
        ' КодПланыНовыеЧасы.
        Dim dv As New Data.DataView(myPlanMod.RUP.PlanDS.ПланыРазбиения, _
                            If(strRowsSS = "", "", strRowsSS & " and ") & "(КодВидаРаботы=" & 4 & " or КодВидаРаботы=" & 5 & ")", "КодПланыНовыеЧасы", Data.DataViewRowState.CurrentRows)

        fGrid.GridControl.DataSource = dv
    End Sub

    ''' <summary>
    ''' Adds a group summary that takes the minimum of Курс and shows it under the parent column.
    ''' When the grid is not grouped by Курс and has groups, each grouping level is sorted ascending
    ''' by that minimum, so a group with courses 2 and 3 sorts before one whose lowest course is 4.
    ''' Each call adds another summary item.
    ''' </summary>
    Public Sub SetGroupSettings()
        Dim SummaryItem As GridSummaryItem = fGrid.GroupSummary.Add(DevExpress.Data.SummaryItemType.Min, _
            "Курс", fGrid.Columns("КодРодителя"), String.Empty)

        If fGrid.Columns("Курс").GroupIndex < 0 And fGrid.GroupCount > 0 Then
            For i As Integer = 0 To fGrid.SortInfo.GroupCount - 1 Step 1
                fGrid.GroupSummarySortInfo.Add(SummaryItem, DevExpress.Data.ColumnSortOrder.Ascending, _
                    fGrid.SortInfo(i).Column)
            Next i
        End If

        fGrid.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.False
        fGrid.RefreshData()
    End Sub

    ''' <summary>
    ''' Estimates how many wrapped lines a group row's caption needs. The available width is the sum
    ''' of the visible column widths. The caption is split on spaces and words are placed greedily
    ''' after a 36-pixel indent; a word that does not fit starts a new line at that indent. A space
    ''' width is added after every word except the last.
    ''' </summary>
    Private Sub fGrid_CalcRowHeight(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowHeightEventArgs) Handles fGrid.CalcRowHeight
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If View.IsGroupRow(e.RowHandle) Then
            Dim row As Data.DataRow = View.GetDataRow(e.RowHandle)
            Dim defaultHeight As Integer = 5
            Dim font As Font = Nothing
            Dim width As Single = 0
            For Each column As DevExpress.XtraGrid.Columns.GridColumn In View.VisibleColumns
                width += column.VisibleWidth
            Next column
            font = View.Appearance.GroupRow.GetFont()

            Dim text As String() = View.GetGroupRowDisplayText(e.RowHandle).Split(New Char() {" "c})
            Dim textWidth As Single = 36
            Dim lines As Integer = 1
            Dim wordWidth As Single = View.GetViewInfo().GInfo.Graphics.MeasureString(" ", font).Width
            For w As Integer = 0 To text.Length - 1
                If textWidth + View.GetViewInfo().GInfo.Graphics.MeasureString(text(w), font).Width + (If(w = text.Length - 1, 0, wordWidth)) <= width Then
                    textWidth += View.GetViewInfo().GInfo.Graphics.MeasureString(text(w), font).Width + (If(w = text.Length - 1, 0, wordWidth))
                Else
                    lines += 1
                    textWidth = 36 + View.GetViewInfo().GInfo.Graphics.MeasureString(text(w), font).Width + (If(w = text.Length - 1, 0, wordWidth))
                End If
            Next w

            ' The height is 20 per line minus 5 for each extra line, so 20, 35 and 50 for one, two
            ' and three lines; it never drops below the height the grid proposed.
            e.RowHeight = Math.Max(lines * 20 - defaultHeight * (lines - 1), e.RowHeight)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the department also clears a filled student count and recalculates it. Any
    ''' department change commits the row and then passes it to AddNewRazbRow. A student-count
    ''' change only recalculates for the row's КодПланыНовыеЧасы.
    ''' </summary>
    Private Sub fGrid_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGrid.CellValueChanged
        Dim row As Data.DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If row Is Nothing Then Exit Sub
        Select Case e.Column.FieldName
            Case "КодКафедры"
                If IsDBNull(row("КодКафедры")) And Not IsDBNull(row("КоличествоСтудентов")) Then
                    row("КоличествоСтудентов") = DBNull.Value
                    myPlanMod.CalculateStudCount(row("КодПланыНовыеЧасы"))
                End If
                ' EndEdit commits the pending value so the row is complete before AddNewRazbRow
                ' receives it.
                row.EndEdit()
                myPlanMod.AddNewRazbRow(row)
            Case "КоличествоСтудентов"
                myPlanMod.CalculateStudCount(row("КодПланыНовыеЧасы"))
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' In every column, a value whose text is "0" is shown as an empty cell.
    ''' </summary>
    Private Sub fGrid_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles fGrid.CustomColumnDisplayText
        If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) AndAlso e.Value.ToString = "0" Then
            e.DisplayText = ""
        End If
    End Sub

    Private Sub fGrid_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles fGrid.CustomDrawCell
        Dim row As Data.DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If row Is Nothing Then Exit Sub

        'Если компонента ООП заполняем было не верно, тогда выводится красный значок об ошибки и текст
        If (e.Column.FieldName = "Наименование" And GetStrValueIsDBNull(row("Наименование")) <> "") Then
            ' The 16x16 icon is drawn a third of the way down the cell and the text is shifted 20
            ' pixels right to clear it. Handled stops the grid from drawing the cell again over
            ' this.
            e.Graphics.DrawImage(My.Resources.err_img, New Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height \ 3, 16, 16))
            e.Appearance.DrawString(e.Cache, e.DisplayText, New Rectangle(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width - 20, e.Bounds.Height))
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Pressing Delete sets the department to DBNull, which leads CellValueChanged into its
    ''' department-cleared branch.
    ''' </summary>
    Private Sub LookUpEditKafNum_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LookUpEditKafNum.KeyDown
        If e.KeyCode = Keys.Delete Then
            TryCast(sender, DevExpress.XtraEditors.LookUpEdit).EditValue = System.DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Every cell is painted white and the name column gets red text. Department cells are pale
    ''' green. Student-count cells are pale green only when a department is set and grey otherwise,
    ''' which matches ShowingEditor refusing to open that editor.
    ''' </summary>
    Private Sub fGrid_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles fGrid.RowCellStyle
        Dim row As Data.DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)

        e.Appearance.BackColor = Color.White
        If e.Column.FieldName = "Наименование" Then e.Appearance.ForeColor = Color.Red

        If e.Column.FieldName <> "КодКафедры" And e.Column.FieldName <> "КоличествоСтудентов" Then Exit Sub
        Select Case e.Column.FieldName
            Case "КодКафедры"
                e.Appearance.BackColor = cPaleGreen
            Case "КоличествоСтудентов"
                If IsDBNull(row("КодКафедры")) Then
                    e.Appearance.BackColor = Color.LightGray
                    Exit Select
                End If
                e.Appearance.BackColor = cPaleGreen
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub fGrid_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles fGrid.ShowingEditor
        Dim view As GridView = TryCast(sender, GridView)
        Dim row As System.Data.DataRow = view.GetFocusedDataRow()
        If view.FocusedColumn.FieldName <> "КодКафедры" And view.FocusedColumn.FieldName <> "КоличествоСтудентов" Then Exit Sub
        ' Student counts can only be edited once the row has a department.
        If view.FocusedColumn.FieldName = "КоличествоСтудентов" And IsDBNull(row("КодКафедры")) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies to every edited cell, department lookup included: an empty, non-numeric or zero
    ''' value is stored as DBNull. For example, "abc" becomes "0" and then DBNull, while "2" is
    ''' kept.
    ''' </summary>
    Private Sub fGrid_ValidatingEditor(sender As Object, e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fGrid.ValidatingEditor
        Dim view As GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As System.Data.DataRow = view.GetFocusedDataRow()
        Dim sVal As String = CStr(If(IsDBNull(e.Value), "", e.Value))
        If sVal <> "" Then
            If Not IsNumeric(sVal) Then
                sVal = "0"
            End If
        Else
            sVal = "0"
        End If
        If CDbl(sVal) = 0 Then

            e.Value = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' With CopyT 1 the grid is exported as a single XLS file, and with CopyT 2 as PDF, both to
    ''' CorPath(fileSheetName). Any other value previews the document, or prints it to the default
    ''' printer when flagPreview is False. CopyT is also passed on to FillPageHeaderFooter.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")


        Dim link As PrintableComponentLink = Main.GetPrintableComponentLink()
        Dim ssInfo As String = "КУРСОВЫЕ ПРОЕКТЫ И РАБОТЫ     " & myPlanMod.RUP.RUPInfoForPrint(False, True)
        Dim _pageHF As PageHeaderFooter = TryCast(link.PageHeaderFooter, PageHeaderFooter)
        FillPageHeaderFooter(_pageHF, myPlanMod.RUP, CopyT, ssInfo, "", "")
        ' When the print setting asks for it, header and footer content is removed after it has
        ' been filled.
        If myPlanMod.RUP.Settings.Print.HideHeaderFooter Then _pageHF.Header.Content.Clear() : _pageHF.Footer.Content.Clear()

        ' The style handler is removed while the document is created so on-screen cell colors are
        ' not printed. The Finally block reattaches it and clears the active filter, even when
        ' export or printing throws.
        RemoveHandler fGrid.RowCellStyle, AddressOf fGrid_RowCellStyle
        Try

        link.Landscape = True

        link.Component = PDes.Form.gcKP_KR
        link.CreateDocument()
        ' The document is built at full scale, with no shrinking to fit the page.
        link.PrintingSystem.Document.ScaleFactor = 1.0F

        If CopyT = 1 Then
            Dim options As New DevExpress.XtraPrinting.XlsExportOptions()
            options.ExportMode = XlsExportMode.SingleFile
            link.ExportToXls(CorPath(fileSheetName), options)
        ElseIf CopyT = 2 Then
            link.ExportToPdf(CorPath(fileSheetName))
        Else

            If flagPreview Then
                link.ShowPreviewDialog()
            Else
                Try
                    Dim ps As New PrinterSettings
                    ' A new PrinterSettings object supplies the default printer's name; print
                    ' errors are shown in a message box instead of being passed to the caller.
                    link.Print(ps.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        Finally
        CType(fGrid, DevExpress.XtraGrid.Views.Base.ColumnView).ActiveFilter.Clear()
        AddHandler fGrid.RowCellStyle, AddressOf fGrid_RowCellStyle
        End Try

        flagPrinting = False
    End Sub

End Class
