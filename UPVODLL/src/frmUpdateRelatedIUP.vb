''' <summary>
''' Checks a set of selected plan files against the plan in fRUP and lets the user mark which
''' differences to correct. Check_Button opens each file as an offline workspace, has cl_MINOTIX
''' compare them, and binds its tblCheck table to a banded grid. The grid has a narrow check band
''' and a wide value band for each workspace, indexed by list position. Marks are stored in the
''' table's IsSelect and IsSelectN columns, while the check states of group rows and band headers
''' are kept in hashtables. OK_Button passes the same workspace list to CorrectIUP and exports a
''' report through Print, so a check must run first.
''' </summary>
Public Class frmUpdateRelatedIUP
    ''' <summary>
    ''' Plan passed to the constructor; it is handed to clMINOTIX, and its file name names every
    ''' report file.
    ''' </summary>
    Private fRUP As CRUP
    Dim cl_MINOTIX As clMINOTIX
    ''' <summary>
    ''' Set to gvCheckIUPRez in the constructor; all selection helpers below read and repaint the
    ''' grid through this field.
    ''' </summary>
    Dim view As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView = Nothing
    ''' <summary>
    ''' Check editor that is never bound to a column; it serves only as a template for drawing check
    ''' boxes in group rows and band headers.
    ''' </summary>
    Dim edit As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    ''' <summary>
    ''' View info and painter shared by every DrawCheckEdit call; each call overwrites EditValue and
    ''' Bounds before painting.
    ''' </summary>
    Dim editInfo As DevExpress.XtraEditors.ViewInfo.CheckEditViewInfo = _
        CType(edit.CreateViewInfo, DevExpress.XtraEditors.ViewInfo.CheckEditViewInfo)
    Dim editPainter As DevExpress.XtraEditors.Drawing.CheckEditPainter = _
        CType(edit.CreatePainter, DevExpress.XtraEditors.Drawing.CheckEditPainter)
    ' Список выделенных строк 
    Dim checkedRows As New System.Collections.Hashtable
    ' Список строк с прямоугольниками редакторов
    Dim editorRects As New System.Collections.Hashtable
    'Список непустых и выделенных колонок "ValueOfChild"
    Dim checkedColumn As New System.Collections.Hashtable
    ''' <summary>
    ''' Workspaces opened by the last check; a workspace's position in the list matches the N suffix
    ''' of its IsSelectN and ValueOfChildN columns.
    ''' </summary>
    Dim lstSWS As New List(Of SOLBEFEN.clsWorkSpace)
    ''' <summary>
    ''' Number of checks run so far; while it is 0 the result table and grid bands are created, and
    ''' later checks reuse them.
    ''' </summary>
    Dim countCheck As Integer = 0
    ''' <summary>
    ''' Number of files selected at the last check; it bounds every loop over the IsSelectN columns.
    ''' </summary>
    Dim countFiles As Integer = 0
    ''' <summary>
    ''' True only while Print runs, so RowCellStyle paints cells white for the printed or exported
    ''' output.
    ''' </summary>
    Dim flagPrint As Boolean = False

    ''' <summary>
    ''' Until a check has run, the result grid, result label, result toolbar and OK button are all
    ''' hidden.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        fRUP = vRUP
        ' The comparison object is built once per form, so the file names and table it collects
        ' persist across repeated checks.
        cl_MINOTIX = New clMINOTIX(fRUP)

        gcCheckIUPRez.Visible = False
        lblResult.Visible = False
        numImestr.Value = 1
        tsResultCheck.Visible = False
        OK_Button.Visible = False

        view = gvCheckIUPRez
        countCheck = 0
        TableLayoutPanel1.Width = 245
        ' Shifts the button panel right by the width of Check_Button.
        TableLayoutPanel1.Location = New Point(TableLayoutPanel1.Location.X + Check_Button.Width, TableLayoutPanel1.Location.Y)
    End Sub

    ''' <summary>
    ''' Opens the selected files, runs the comparison, and shows the result tab; a repeated click
    ''' reuses the existing table and bands.
    ''' </summary>
    Private Sub Check_Button_Click(sender As Object, e As EventArgs) Handles Check_Button.Click
        Dim i As Integer = 0
        Dim FilesError As String = ""
        Dim result As Boolean = True
        ucSelectFilesIUP.ProgressBar1.Maximum = 100
        countFiles = ucSelectFilesIUP.listFiles.Count
        ' With no file or no check option selected, a message is shown and nothing else changes.
        If ucSelectFilesIUP.listFiles.Count = 0 Then
            MsgBox("Не выбран ни один файл учебного плана", MsgBoxStyle.Exclamation)
            Exit Sub
        ElseIf Not chkChangeObj.Checked AndAlso Not chkMoveObj.Checked AndAlso Not chkUpdateCmpt.Checked AndAlso Not chkUpdatePS.Checked AndAlso
            Not chkUpdateHoursAndWeek.Checked AndAlso Not chkUpdateTitle.Checked AndAlso Not chkUpdateCmptLink.Checked AndAlso
            Not chkUpdateKaf.Checked AndAlso Not chkUpdateAltBlocks.Checked Then
            MsgBox("Не выбран ни один параметр проверки актуальности ИУП", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The counter starts at 1 so progress reaches 100 on the last file; with 4 files the bar
        ' shows 25, 50, 75 and 100.
        i = 1
        lstSWS = New List(Of SOLBEFEN.clsWorkSpace)
        For Each NameFile As String In ucSelectFilesIUP.listFiles
            ' Processing pending messages lets the label and progress bar repaint during the loop.
            System.Windows.Forms.Application.DoEvents()
            ucSelectFilesIUP.lblInfo.Text = NameFile
            ucSelectFilesIUP.ProgressBar1.Value = (i * 100) / countFiles
            Me.Update()

            ' If a workspace cannot be obtained, its file name is added to the error list shown
            ' after the loop.
            Dim sws As SOLBEFEN.clsWorkSpace = _
                    New SOLBEFEN.clsWorkSpace(NameFile, False, "", "", "", _
                                         Constants.OfflineDB, Nothing)
            If sws IsNot Nothing Then
                lstSWS.Add(sws)
            Else
                FilesError &= vbTab & "- " & System.IO.Path.GetFileName(NameFile) & vbLf
            End If
            ' Each selected name is recorded, whether or not a workspace was obtained for it.
            cl_MINOTIX.lstFileName.Add(NameFile)
            i += 1
        Next
        ' The table is sized by the count of workspaces actually opened, not by the count of
        ' selected files.
        If countCheck = 0 Then cl_MINOTIX.CreateTableCheck(lstSWS.Count)
        ' A True result hides the grid and shows lblResult; a False result shows the grid.
        result = cl_MINOTIX.CheckIUP(lstSWS, Me)
        If FilesError = "" Then
            MessageBox.Show("Процесс выполнен успешно", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Ошибка при попытке внести изменения в следующие файлы: " & vbLf & FilesError, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Bands are added only on the first check, one pair per workspace, in the order of lstSWS.
        If countCheck = 0 Then AddColumnsInGrid(lstSWS)
        gcCheckIUPRez.DataSource = cl_MINOTIX.tblCheck
        gcCheckIUPRez.Visible = Not result
        lblResult.Visible = result
        gvCheckIUPRez.ExpandAllGroups()
        ' Switching to the second tab raises SelectedIndexChanged, which reveals the result
        ' toolbar and the OK button.
        tabControlUIP.SelectedTab = tabControlUIP.TabPages(1)
        countCheck += 1
    End Sub

    ''' <summary>
    ''' Applies the marked corrections to the open workspaces, then writes a report that lists only
    ''' the marked rows.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Does nothing until a check has produced workspaces and at least one result row.
        If lstSWS.Count <> 0 AndAlso cl_MINOTIX.tblCheck.Rows.Count <> 0 Then
            Dim cursorSave As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Me.Update()
            Dim FilesError As String = ""
            ' CorrectIUP returns the names of failed files through FilesError; the report is
            ' written only when that string stays empty.
            cl_MINOTIX.CorrectIUP(lstSWS, FilesError)

            Me.Cursor = cursorSave
            If FilesError = "" Then
                Dim folderName As String = Main.PathForMINOTIX_IUP
                If (Not System.IO.Directory.Exists(folderName)) Then
                    System.IO.Directory.CreateDirectory(folderName)
                End If
                Try
                    Dim path As String = "Отчет_результаты_изменений_" & fRUP.MyPlanRow.ИмяФайла & ".xls"
                    ' With bResult True the report keeps all columns but lists only rows selected
                    ' for correction; writing or opening errors are shown in a message.
                    Print(True, 1, folderName & "\" & path, True)
                    If (MsgBox("Процесс выполнен успешно. Отчет с результатами изменений " & path &
                              " создан в папке " & folderName & vbCrLf & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") =
                     MsgBoxResult.Yes) Then Shell("explorer /select, """ & System.IO.Path.Combine(folderName, path) & """", AppWinStyle.NormalFocus)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Else
                MessageBox.Show("Ошибка при попытке внести изменения в следующие файлы: " & vbLf & FilesError, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a check band and a value band for each workspace, using the loop index as the suffix of
    ''' the band and field names. For example, two files give gBandSelect0, gBandChild0,
    ''' gBandSelect1 and gBandChild1, bound to IsSelect0, ValueOfChild0, IsSelect1 and
    ''' ValueOfChild1.
    ''' </summary>
    Private Sub AddColumnsInGrid(ByVal vListSWS As List(Of SOLBEFEN.clsWorkSpace))
        Dim i As Integer = 0
        For Each SWS In vListSWS
            Dim band As New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
            band.Name = "gBandSelect" & CStr(i)
            band.Caption = " "
            With band
                .AppearanceHeader.Options.UseFont = True
                .AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 10)
                .AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                .AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                .Width = 25
                .OptionsBand.FixedWidth = True
                ' The band Tag holds the file index; header painting and clicks use it as the
                ' checkedColumn key and as the argument to SelectColumn.
                .Tag = i
            End With
            Me.gvCheckIUPRez.Bands.Add(band)
            ' Binds by field name to the IsSelectN column of tblCheck; the "+" caption is hidden
            ' because CustomDrawBandHeader paints the band header itself.
            AddColumnInDiscGrid(band, "IsSelect" & CStr(i), "+", True, Me.RepositoryItemCheckEdit1, 25)
            gvCheckIUPRez.Columns("IsSelect" & CStr(i)).AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            band = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
            band.Name = "gBandChild" & CStr(i)
            band.Caption = "Значение в ИУП: " & vbLf & SWS.PRow.ИмяФайла
            With band
                .AppearanceHeader.Options.UseFont = True
                .AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 10)
                .AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                .AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                .Width = 250
                .OptionsBand.FixedWidth = True
                .Tag = i
            End With
            Me.gvCheckIUPRez.Bands.Add(band)
            AddColumnInDiscGrid(band, "ValueOfChild" & CStr(i), "Значение в ИУП: " & vbLf & SWS.PRow.ИмяФайла, True, Me.RepositoryItemMemoEdit1, 250)
            i += 1
        Next
    End Sub
    ''' <summary>
    ''' Creates a fixed-width banded column named "col" plus the field name, binds it to the field,
    ''' and adds it to the given band. Editing is turned off, so gvCheckIUPRez_Click changes the
    ''' check values, not an in-place editor.
    ''' </summary>
    Private Function AddColumnInDiscGrid(ByVal vParentBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand,
                                             ByVal vColName As String, ByVal vColCaption As String,
                                             ByVal vIsVisible As Boolean, ByVal vRepositoryItem As DevExpress.XtraEditors.Repository.RepositoryItem,
                                             ByVal vWidth As Integer, Optional ByVal vVisibleIndex As Integer = -1,
                                             Optional ByVal vRowIndex As Integer = 0) As DevExpress.XtraGrid.Columns.GridColumn
        Dim column As New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        column.Name = "col" & vColName
        column.FieldName = vColName
        column.Caption = vColCaption
        column.ColumnEdit = vRepositoryItem
        With column
            .AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
            .AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 10)
            .AppearanceCell.BackColor = Color.Honeydew
            .AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            .AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
            .AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
            .AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
            .Width = vWidth
            .OptionsColumn.AllowEdit = False
            .OptionsColumn.AllowMove = False
            .OptionsColumn.FixedWidth = True
            .Visible = vIsVisible
        End With
        vParentBand.Columns.Add(column)
        Return column
    End Function

    ''' <summary>
    ''' Checks every check box that is a direct child of tlpParamCheckIUP or of a panel inside it;
    ''' controls nested more deeply are not reached.
    ''' </summary>
    Private Sub tsbSelectAll_Click(sender As Object, e As EventArgs) Handles tsbSelectAll.Click
        For Each cntrl As Control In tlpParamCheckIUP.Controls
            If TypeOf cntrl Is CheckBox Then
                CType(cntrl, CheckBox).Checked = True
            ElseIf TypeOf cntrl Is Panel Then
                For Each chkBox As Control In cntrl.Controls
                    If TypeOf chkBox Is CheckBox Then
                        CType(chkBox, CheckBox).Checked = True
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirror of tsbSelectAll_Click: clears the same check boxes at the same two levels.
    ''' </summary>
    Private Sub tsbUnselectAll_Click(sender As Object, e As EventArgs) Handles tsbUnselectAll.Click
        For Each cntrl As Control In tlpParamCheckIUP.Controls
            If TypeOf cntrl Is CheckBox Then
                CType(cntrl, CheckBox).Checked = False
            ElseIf TypeOf cntrl Is Panel Then
                For Each chkBox As Control In cntrl.Controls
                    If TypeOf chkBox Is CheckBox Then
                        CType(chkBox, CheckBox).Checked = False
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks every data row, and records each parent group handle once in changedRows so that each
    ''' group is marked checked only once.
    ''' </summary>
    Private Sub tsbSelectAllRes_Click(sender As Object, e As EventArgs) Handles tsbSelectAllRes.Click
        Dim changedRows = New List(Of Integer)()
        For index As Integer = 0 To gvCheckIUPRez.DataRowCount - 1
            Dim row = gvCheckIUPRez.GetDataRow(index)
            Dim rowHandle = gvCheckIUPRez.GetRowHandle(index)
            Dim groupRowHandle = gvCheckIUPRez.GetParentRowHandle(rowHandle)

            ' The two-argument overload repaints the grid after each row whose state changes.
            SelectRow(rowHandle, True)
            If Not changedRows.Contains(groupRowHandle) Then
                changedRows.Add(groupRowHandle)
                ' group row
                If gvCheckIUPRez.IsGroupRow(groupRowHandle) AndAlso checkedRows(groupRowHandle) Is Nothing Then
                    checkedRows(groupRowHandle) = True
                End If
            End If
        Next index
        ' Marks the header check states so the per-file band headers are drawn checked.
        For count As Integer = 0 To countFiles
            If checkedColumn(count) Is Nothing Then checkedColumn(count) = True
        Next
    End Sub

    ''' <summary>
    ''' Mirror of tsbSelectAllRes_Click: unmarks every row and removes the group and header check
    ''' states.
    ''' </summary>
    Private Sub tsbUnselectAllRes_Click(sender As Object, e As EventArgs) Handles tsbUnselectAllRes.Click
        Dim changedRows = New List(Of Integer)()
        For index As Integer = 0 To gvCheckIUPRez.DataRowCount - 1
            Dim row = gvCheckIUPRez.GetDataRow(index)
            Dim rowHandle = gvCheckIUPRez.GetRowHandle(index)
            Dim groupRowHandle = gvCheckIUPRez.GetParentRowHandle(rowHandle)

            SelectRow(rowHandle, False)
            If Not changedRows.Contains(groupRowHandle) Then
                changedRows.Add(groupRowHandle)
                ' group row
                If gvCheckIUPRez.IsGroupRow(groupRowHandle) AndAlso Not checkedRows(groupRowHandle) Is Nothing Then
                    checkedRows.Remove(groupRowHandle)
                End If
            End If
        Next index
        For count As Integer = 0 To countFiles
            If Not checkedColumn(count) Is Nothing Then checkedColumn.Remove(count)
        Next
    End Sub

    ''' <summary>
    ''' CopyT picks the output: 1 gives XLS, 2 PDF and 3 DOCX at filePath; any other value previews
    ''' when flagPreview is True and otherwise prints. With bResult False the check columns are
    ''' hidden; with True only marked rows are shown.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional ByVal filePath As String = "", Optional ByVal bResult As Boolean = False)
        Dim printableComponentLink1 As DevExpress.XtraPrinting.PrintableComponentLink = Main.GetPrintableComponentLink()

        Dim PHF As DevExpress.XtraPrinting.PageHeaderFooter = _
                TryCast(printableComponentLink1.PageHeaderFooter, DevExpress.XtraPrinting.PageHeaderFooter)
        PHF.Header.Content.Clear()
        PHF.Footer.Content.Clear()

        ' Set before the grid is changed, so any repaint during export uses white backgrounds.
        flagPrint = True
        With gvCheckIUPRez
            If Not bResult Then
                .Columns("IsSelect").Visible = False
                .Bands("gBandSelect").Visible = False
                For i = 0 To countFiles - 1
                    .Columns("IsSelect" & CStr(i)).Visible = False
                    .Bands("gBandSelect" & CStr(i)).Visible = False
                Next
            Else
                ' For two files the filter reads "[IsSelect]=True or [IsSelect0]=True or
                ' [IsSelect1]=True", so a row is kept if any of its flags is set.
                Dim filter As String = "[IsSelect]=True"
                For i = 0 To countFiles - 1
                    filter &= " or [IsSelect" & CStr(i) & "]=True"
                Next
                .ActiveFilter.Add(.Columns("IsSelect"), New DevExpress.XtraGrid.Columns.ColumnFilterInfo(filter, ""))
            End If

        End With

        ' Export exceptions pass to the caller, but Finally first restores the hidden bands or
        ' clears the filter and resets flagPrint.
        Try
            printableComponentLink1.Landscape = True
            printableComponentLink1.Component = Me.gcCheckIUPRez

            printableComponentLink1.CreateDocument()

            printableComponentLink1.PrintingSystem.Document.ScaleFactor = 1.0F
            If CopyT = 1 Then
                Dim xlsOptions As New DevExpress.XtraPrinting.XlsExportOptions()
                xlsOptions.ExportMode = DevExpress.XtraPrinting.XlsExportMode.SingleFile
                printableComponentLink1.ExportToXls(filePath, xlsOptions)
            ElseIf CopyT = 2 Then
                printableComponentLink1.ExportToPdf(filePath)
            ElseIf CopyT = 3 Then
                printableComponentLink1.ExportToDocx(filePath)
            ElseIf flagPreview Then
                printableComponentLink1.ShowPreviewDialog()
            Else
                ' Only direct printing catches its own errors; export and preview errors reach the
                ' caller.
                Try
                    ' A new PrinterSettings names the default printer, so this prints there without a
                    ' dialog.
                    Dim settingsPrinter As New System.Drawing.Printing.PrinterSettings()
                    printableComponentLink1.Print(settingsPrinter.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Finally
            flagPrint = False
            With gvCheckIUPRez
                If Not bResult Then
                    .Columns("IsSelect").Visible = True
                    .Bands("gBandSelect").Visible = True
                    For i = 0 To countFiles - 1
                        .Columns("IsSelect" & CStr(i)).Visible = True
                        .Bands("gBandSelect" & CStr(i)).Visible = True
                    Next
                Else
                    .ActiveFilter.Clear()
                End If

            End With
        End Try
    End Sub
    ''' <summary>
    ''' Opens a preview of the whole grid with the check columns hidden; any exception is discarded.
    ''' </summary>
    Private Sub tsbPrintResultCheck_Click(sender As Object, e As EventArgs) Handles tsbPrintResultCheck.Click
        Try
            Print()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates the report folder if needed, exports XLS named after the plan, then offers to open
    ''' Explorer with the new file selected. The PDF and Word handlers below differ only in
    ''' extension and CopyT.
    ''' </summary>
    Private Sub tsmiSaveAsExcelFile_Click(sender As Object, e As EventArgs) Handles tsmiSaveAsExcelFile.Click
        Dim folderName As String = Main.PathForMINOTIX_IUP
        If (Not System.IO.Directory.Exists(folderName)) Then
            System.IO.Directory.CreateDirectory(folderName)
        End If
        Try
            Dim path As String = "Отчет_" & fRUP.MyPlanRow.ИмяФайла & ".xls"
            Print(True, 1, folderName & "\" & path)
            If MsgBox("Отчет с результатами сравнения " & path & " успешно создан в папке " & folderName & vbCrLf & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then _
                    Shell("explorer /select, """ & System.IO.Path.Combine(folderName, path) & """", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub tsmiSaveAsPDFFile_Click(sender As Object, e As EventArgs) Handles tsmiSaveAsPDFFile.Click
        Dim folderName As String = Main.PathForMINOTIX_IUP
        If (Not System.IO.Directory.Exists(folderName)) Then
            System.IO.Directory.CreateDirectory(folderName)
        End If
        Try
            Dim path As String = "Отчет_" & fRUP.MyPlanRow.ИмяФайла & ".pdf"
            Print(True, 2, folderName & "\" & path)
            If MsgBox("Отчет с результатами сравнения " & path & " успешно создан в папке " & folderName & vbCrLf & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then _
                    Shell("explorer /select, """ & System.IO.Path.Combine(folderName, path) & """", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub tsmiSaveAsWordFile_Click(sender As Object, e As EventArgs) Handles tsmiSaveAsWordFile.Click
        Dim folderName As String = Main.PathForMINOTIX_IUP
        If (Not System.IO.Directory.Exists(folderName)) Then
            System.IO.Directory.CreateDirectory(folderName)
        End If
        Try
            Dim path As String = "Отчет_" & fRUP.MyPlanRow.ИмяФайла & ".docx"
            Print(True, 3, folderName & "\" & path)
            If MsgBox("Отчет с результатами сравнения " & path & " успешно создан в папке " & folderName & vbCrLf & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then _
                    Shell("explorer /select, """ & System.IO.Path.Combine(folderName, path) & """", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' The result toolbar and OK button appear only on the result tab, and Check_Button only on the
    ''' parameters tab.
    ''' </summary>
    Private Sub tabControlUIP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabControlUIP.SelectedIndexChanged
        tsResultCheck.Visible = (tabControlUIP.SelectedTab.Name = tpResultCheck.Name)
        OK_Button.Visible = (tabControlUIP.SelectedTab.Name = tpResultCheck.Name)
        Check_Button.Visible = (tabControlUIP.SelectedTab.Name = tpParamCheck.Name)
    End Sub

    ''' <summary>
    ''' Editing the row-level IsSelect cell copies its value into every per-file IsSelectN cell of
    ''' the same row.
    ''' </summary>
    Private Sub gvCheckIUPRez_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvCheckIUPRez.CellValueChanged
        Dim view As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView = TryCast(sender, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
        Dim row As System.Data.DataRow = view.GetDataRow(e.RowHandle)
        If e.Column.FieldName = "IsSelect" AndAlso Not row Is Nothing Then
            For i = 0 To countFiles - 1
                row("IsSelect" & CStr(i)) = row("IsSelect")
            Next
            ' EndEdit commits the copied values to the row before the grid repaints.
            row.EndEdit()
            view.GridControl.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' While printing every cell is white; otherwise visible columns get Honeydew, and a
    ''' VisibleIndex of -1 marks a hidden column.
    ''' </summary>
    Private Sub gvCheckIUPRez_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvCheckIUPRez.RowCellStyle
        If flagPrint Then
            e.Appearance.BackColor = Color.White
        ElseIf e.Column.VisibleIndex <> -1 Then
            e.Appearance.BackColor = Color.Honeydew
        End If
    End Sub

    ''' <summary>
    ''' Group rows on NameCheck show the value without its first two characters, so "xyTitle"
    ''' displays as "Title".
    ''' </summary>
    Private Sub gvCheckIUPRez_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gvCheckIUPRez.CustomColumnDisplayText
        If e.IsForGroupRow AndAlso e.Column.FieldName = "NameCheck" Then
            Dim rowGroup As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRowHandleByGroupRowHandle(e.GroupRowHandle))
            If e.Value Is Nothing AndAlso rowGroup Is Nothing Then e.DisplayText = "" : Exit Sub
            e.DisplayText = TryCast(e.Value, String).Substring(2)
        End If
    End Sub

    ''' <summary>
    ''' For the per-file check bands (names containing gBandSelect, other than the plain
    ''' gBandSelect) the header is drawn without its caption, and a check box reflecting
    ''' checkedColumn for the band Tag is painted instead.
    ''' </summary>
    Private Sub gvCheckIUPRez_CustomDrawBandHeader(sender As Object, e As DevExpress.XtraGrid.Views.BandedGrid.BandHeaderCustomDrawEventArgs) Handles gvCheckIUPRez.CustomDrawBandHeader
        If Not e.Band Is Nothing AndAlso e.Band.Name <> "gBandSelect" AndAlso InStr(e.Band.Name, "gBandSelect") <> 0 Then
            e.Info.InnerElements.Clear()
            e.Painter.DrawObject(e.Info)
            DrawCheckBox(e.Cache, e.Bounds, checkedColumn(e.Band.Tag) IsNot Nothing)
            ' Marking the event handled stops the grid from drawing the default header over the
            ' check box.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Draws the default group row, then a check box whose state comes from checkedRows.
    ''' </summary>
    Private Sub gvCheckIUPRez_CustomDrawGroupRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles gvCheckIUPRez.CustomDrawGroupRow
        Dim info = TryCast(e.Info, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo)

        e.Appearance.DrawBackground(e.Cache, info.Bounds)
        e.Painter.DrawObject(e.Info)
        Dim R = info.ButtonBounds
        ' The check box takes the size and Y of the expand button and sits one button width plus
        ' 20 pixels from the row's left edge; with left 0 and a 13-pixel button, X is 33.
        R.X = e.Bounds.Left + R.Width + 20
        DrawCheckEdit(e.Graphics, R, checkedRows(e.RowHandle) IsNot Nothing)
        ' The rectangle is saved so that gvCheckIUPRez_Click can tell whether a later click landed
        ' on this check box.
        editorRects(e.RowHandle) = R


        e.Handled = True
    End Sub
    ''' <summary>
    ''' Paints a check box through the shared editInfo and editPainter; the GraphicsCache is created
    ''' for this call and disposed by Using.
    ''' </summary>
    Private Sub DrawCheckEdit(ByVal graphics As Graphics, ByVal r As Rectangle, ByVal cheched As Boolean)
        editInfo.EditValue = cheched
        editInfo.Bounds = r
        editInfo.CalcViewInfo(graphics)
        Using cache As New DevExpress.Utils.Drawing.GraphicsCache(graphics)
            editPainter.Draw(New DevExpress.XtraEditors.Drawing.ControlGraphicsInfoArgs(editInfo, cache, r))
        End Using
    End Sub

    ''' <summary>
    ''' Unlike DrawCheckEdit, builds a fresh view info and painter on each call and draws through
    ''' the caller's cache.
    ''' </summary>
    Protected Sub DrawCheckBox(ByVal cache As DevExpress.Utils.Drawing.GraphicsCache, ByVal r As Rectangle, _
           ByVal Checked As Boolean)
        Dim viewInfo As DevExpress.XtraEditors.ViewInfo.CheckEditViewInfo = _
            TryCast(edit.CreateViewInfo(), DevExpress.XtraEditors.ViewInfo.CheckEditViewInfo)
        Dim painter As DevExpress.XtraEditors.Drawing.CheckEditPainter = _
            TryCast(edit.CreatePainter(), DevExpress.XtraEditors.Drawing.CheckEditPainter)
        viewInfo.EditValue = Checked
        viewInfo.Bounds = r
        viewInfo.CalcViewInfo(Nothing)
        Dim args = New DevExpress.XtraEditors.Drawing.ControlGraphicsInfoArgs(viewInfo, cache, r)
        painter.Draw(args)
    End Sub
    ''' <summary>
    ''' Works out the clicked element from the mouse position converted to grid client coordinates,
    ''' then toggles header, cell or group marks.
    ''' </summary>
    Private Sub gvCheckIUPRez_Click(sender As Object, e As EventArgs) Handles gvCheckIUPRez.Click
        Dim view As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView = Nothing
        view = DirectCast(sender, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
        Dim pt As Point = view.GridControl.PointToClient(MousePosition)
        Dim info As DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridHitInfo = view.CalcHitInfo(pt)

        ' This is the focused data row, which the click in a per-file cell toggles.
        Dim row As DataRow = CType(view.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow
        If Not info.Band Is Nothing AndAlso InStr(info.Band.Name, "gBandSelect") > 0 Then
            ' A click on a per-file band header toggles that file's column: it either marks every
            ' eligible row and adds the header state, or unmarks them and removes it.
            If info.InBandPanel AndAlso info.Band.Name <> "gBandSelect" Then
                If Not checkedColumn(info.Band.Tag) Is Nothing Then
                    SelectColumn(info.Band.Tag, False, True)
                    checkedColumn.Remove(info.Band.Tag)
                Else
                    SelectColumn(info.Band.Tag, True, False)
                    view.GridControl.Invalidate()
                    checkedColumn(info.Band.Tag) = True
                End If
            End If
            If info.InRowCell Then
                ' A click in the row-level IsSelect column inverts the whole row; a click in
                ' another check column flips only that cell of the focused row.
                If info.Column.FieldName = "IsSelect" Then
                    Me.InvertRowSelection(info.RowHandle)
                Else
                    If Not row Is Nothing Then
                        row(info.Column.FieldName) = Not row(info.Column.FieldName)
                    End If
                End If
            End If
        End If
        If info.InRow AndAlso view.IsGroupRow(info.RowHandle) AndAlso info.HitTest <> DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridHitTest.RowIndicator Then
            ' A group not yet drawn has no stored rectangle, and converting Nothing gives an empty
            ' Rectangle, so Contains is False and nothing toggles.
            Dim R As Rectangle = CType(editorRects(info.RowHandle), Rectangle)
            If R.Contains(pt) Then
                If checkedRows(info.RowHandle) Is Nothing Then
                    checkedRows(info.RowHandle) = True
                Else
                    checkedRows.Remove(info.RowHandle)
                End If
                ' Toggling the group check box also inverts the selection of every row under the
                ' group.
                Me.InvertRowSelection(info.RowHandle)

                view.GridControl.Invalidate(R)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets IsSelectN for the given file index on each data row, using handles 0 to DataRowCount -
    ''' 1; rows whose IdTypeCheck equals TypeCheck.Offset are left unchanged.
    ''' </summary>
    Public Sub SelectColumn(ByVal index As Integer, [select] As Boolean, invalidate As Boolean)
        For rowHandle As Integer = 0 To view.DataRowCount - 1
            Dim row As DataRow = TryCast(view.GetRow(rowHandle).Row, DataRow)
            If Not row Is Nothing AndAlso Main.GetValueIsDBNull(row("IdTypeCheck")) <> MINOTIX_Enum.TypeCheck.Offset Then
                row("IsSelect" & CStr(index)) = [select]
            End If
        Next rowHandle
        If invalidate Then view.Invalidate()
    End Sub
    ''' <summary>
    ''' Acts only when the row's current state differs from the requested one, and then sets
    ''' IsSelect and every IsSelectN together. Offset rows are skipped, and the repaint is optional
    ''' so that SelectGroup can repaint once per group.
    ''' </summary>
    Private Sub SelectRow(ByVal rowHandle As Integer, ByVal [select] As Boolean, ByVal invalidate As Boolean)
        If IsRowSelected(rowHandle) <> [select] Then
            Dim row As DataRow = Nothing
            row = view.GetDataRow(rowHandle)
            If row Is Nothing OrElse Not Main.GetValueIsDBNull(row("IdTypeCheck")) = MINOTIX_Enum.TypeCheck.Offset Then
                row("IsSelect") = [select]
                For i = 0 To countFiles - 1
                    row("IsSelect" & CStr(i)) = [select]
                Next
                If invalidate Then view.Invalidate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Overload used by toolbar and click handlers; it always repaints after a change.
    ''' </summary>
    Public Sub SelectRow(ByVal rowHandle As Integer, ByVal [select] As Boolean)
        SelectRow(rowHandle, [select], True)
    End Sub
    ''' <summary>
    ''' Recursively selects or clears every row under the group. Selecting a group that is already
    ''' fully selected returns at once, while clearing always walks all children.
    ''' </summary>
    Public Sub SelectGroup(ByVal rowHandle As Integer, ByVal [select] As Boolean)
        If IsGroupRowSelected(rowHandle) AndAlso [select] Then Exit Sub
        For i As Integer = 0 To view.GetChildRowCount(rowHandle) - 1
            Dim childHandle As Integer = view.GetChildRowHandle(rowHandle, i)
            If view.IsGroupRow(childHandle) Then
                SelectGroup(childHandle, [select])
            Else
                SelectRow(childHandle, [select], False)
            End If
        Next i
        view.Invalidate()
    End Sub
    ''' <summary>
    ''' Flips a data row or a whole group, depending on what the handle refers to.
    ''' </summary>
    Public Sub InvertRowSelection(ByVal rowHandle As Integer)
        If (view.IsDataRow(rowHandle)) Then
            SelectRow(rowHandle, Not IsRowSelected(rowHandle))
        End If
        If (view.IsGroupRow(rowHandle)) Then
            SelectGroup(rowHandle, Not IsGroupRowSelected(rowHandle))
        End If
    End Sub
    ''' <summary>
    ''' True only if every child, checked recursively through nested groups, is selected; a group
    ''' with no children returns True.
    ''' </summary>
    Public Function IsGroupRowSelected(ByVal rowHandle As Integer) As Boolean
        For i As Integer = 0 To view.GetChildRowCount(rowHandle) - 1
            Dim childHandle As Integer = view.GetChildRowHandle(rowHandle, i)
            If view.IsGroupRow(childHandle) Then
                If (IsGroupRowSelected(childHandle)) Then
                    Continue For
                End If
            Else
                If (IsRowSelected(childHandle)) Then
                    Continue For
                End If
            End If
            Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' A group handle defers to IsGroupRowSelected; a data row reads its IsSelect value.
    ''' </summary>
    Public Function IsRowSelected(ByVal rowHandle As Integer) As Boolean
        If (view.IsGroupRow(rowHandle)) Then
            Return IsGroupRowSelected(rowHandle)
        End If
        Return CBool(view.GetRow(rowHandle)("IsSelect"))
    End Function
End Class
