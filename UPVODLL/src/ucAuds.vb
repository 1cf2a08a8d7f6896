' Edits a plan's list of rooms as named sections of numbered rows, shown in a grid that groups
' rows by section. Each row's Номер encodes both its section block and its place in it: block ×
' 1000 + position, so 3002 is the second row of block 3. Init binds the table and adds the
' computed ПП and Block columns that grouping relies on, and it must run before any other handler
' touches Rup. Adding, deleting, moving and renumbering all keep this encoding by rewriting Номер.
' Print renders the grid, and the import handlers refill the table.
Imports DevExpress.XtraGrid.Views.Grid
Public Class ucAuds
    Dim DesRup As CGD_RUP = Nothing
    Dim Rup As CRUP = Nothing
    ''' <summary>
    ''' Row whose section is being renamed; when Nothing, the shared header panel's OK adds a new
    ''' section instead.
    ''' </summary>
    Dim edit_dr As dsSOLBEFEN.ПланыКабинетыRow = Nothing

    Public Sub Init(ByVal designer_rup As CGD_RUP)
        tsmiImportFromDB.Visible = Not OfflineDB
        ' Runs its setup only on the first call, so later calls with another designer leave the
        ' first binding in place.
        If Rup Is Nothing Then
            DesRup = designer_rup
            Rup = DesRup.RUP

            'Проверяем наличие требуемых колонок
            If Rup.PlanDS.ПланыКабинеты.Columns("ПП") Is Nothing Then Rup.PlanDS.ПланыКабинеты.Columns.Add("ПП", GetType(System.Int32), "ISNULL(Номер, 0) % 1000")
            If Rup.PlanDS.ПланыКабинеты.Columns("Block") Is Nothing Then Rup.PlanDS.ПланыКабинеты.Columns.Add("Block", GetType(System.Int32), "ISNULL(Номер, 0) / 1000")
            ' Groups by Block only when the view has no grouping yet, so repeated setup does not
            ' stack group levels.
            If gvAuds.SortInfo.GroupCount = 0 Then
                gvAuds.Columns("Block").GroupIndex = gvAuds.SortInfo.GroupCount
                gvAuds.Columns("Block").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                gvAuds.Columns("Block").DisplayFormat.FormatString = "{0:d8}"
            End If

            gcAuds.DataSource = Rup.PlanDS.ПланыКабинеты
            gvAuds.RefreshData()
        End If
    End Sub


    'Добавление раздела
    Private Sub tsbAddHeader_Click(sender As Object, e As EventArgs) Handles tsbAddHeader.Click
        txtHeader.Text = ""
        pAddHeader.Visible = True
        txtHeader.Select()
        txtHeader.Focus()

    End Sub

    'Изменение раздела
    Private Sub tsbEditHeader_Click(sender As Object, e As EventArgs) Handles tsbEditHeader.Click

        ' Any data row serves to pick a section, since all rows of a section share the same
        ' Раздел.
        If gvAuds.GetFocusedDataRow Is Nothing Then
            MessageBox.Show("Выберите раздел, который хотите переименовать", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Storing the row here switches bOK_Click into rename mode.
            edit_dr = gvAuds.GetFocusedDataRow
            txtHeader.Text = edit_dr.Раздел
            pAddHeader.Visible = True
            txtHeader.Select()
            txtHeader.Focus()
        End If
    End Sub

    'Ок кнопка в панели добавления\переименования раздела
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        ' Add mode: the section is created only if no row already carries that name.
        If edit_dr Is Nothing Then
            gvAuds.BeginDataUpdate()

            'Проверяем, если такой раздел уже есть - добавление не производится
            If Rup.PlanDS.ПланыКабинеты.Select("Раздел = '" & txtHeader.Text.Replace("'", "''") & "'").Length = 0 Then
                Dim newRow As dsSOLBEFEN.ПланыКабинетыRow = Rup.PlanDS.ПланыКабинеты.NewПланыКабинетыRow
                newRow.КодПлана = Rup.MyWS.PRow.Код
                newRow.Раздел = txtHeader.Text
                ' The new section starts one block past the highest Номер in the whole table: if
                ' the maximum is 2005, p \ 1000 is 2 and the first row gets 3001.
                Dim p As Integer = GetValueIsDBNull(Rup.PlanDS.ПланыКабинеты.Compute("Max(Номер)", ""))
                newRow.Номер = ((p \ 1000) + 1) * 1000 + 1
                Rup.PlanDS.ПланыКабинеты.AddПланыКабинетыRow(newRow)
            End If
            gvAuds.EndDataUpdate()
        Else
            ' Renaming rewrites Раздел on every row of the old section, because the section exists
            ' only as that shared value.
            If edit_dr.Раздел <> txtHeader.Text Then
                Dim mtRows() As DataRow = Rup.PlanDS.ПланыКабинеты.Select("Раздел = '" & edit_dr.Раздел.Replace("'", "''") & "'")
                For i = 0 To mtRows.Length - 1
                    DirectCast(mtRows(i), dsSOLBEFEN.ПланыКабинетыRow).Раздел = txtHeader.Text
                Next
            End If
            ' Clearing the row returns the panel to add mode for the next use.
            edit_dr = Nothing
        End If
        pAddHeader.Visible = False
    End Sub

    'Отмена кнопка в панели добавления\переименования раздела
    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        pAddHeader.Visible = False
        txtHeader.Text = ""
        ' Cancelling also drops any pending rename so the next OK does not rename an old row.
        edit_dr = Nothing
    End Sub

    'Удаление раздела
    Private Sub tsbDelHeader_Click(sender As Object, e As EventArgs) Handles tsbDelHeader.Click
        If gvAuds.GetFocusedDataRow Is Nothing Then
            MessageBox.Show("Выберите раздел, который хотите удалить", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim cur_duh As dsSOLBEFEN.ПланыКабинетыRow = gvAuds.GetFocusedDataRow
            If MessageBox.Show("Вы действительно хотите удалить раздел '" & cur_duh.Раздел & "' и всё его содержимое?", "Подтвердите", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Deleting a section means deleting every row with its name; Delete marks each row
                ' for removal in the DataSet.
                Dim mtRows() As DataRow = Rup.PlanDS.ПланыКабинеты.Select("Раздел = '" & cur_duh.Раздел.Replace("'", "''") & "'")
                For i = 0 To mtRows.Length - 1
                    DirectCast(mtRows(i), dsSOLBEFEN.ПланыКабинетыRow).Delete()
                Next
            End If
        End If
    End Sub

    'Добавление строки
    Private Sub tsbAddRow_Click(sender As Object, e As EventArgs) Handles tsbAddRow.Click
        If gvAuds.GetFocusedDataRow Is Nothing Then
            MessageBox.Show("Выберите раздел, в который хотите добавить строку", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim cur_duh As dsSOLBEFEN.ПланыКабинетыRow = gvAuds.GetFocusedDataRow
            Dim newRow As dsSOLBEFEN.ПланыКабинетыRow = Rup.PlanDS.ПланыКабинеты.NewПланыКабинетыRow
            newRow.КодПлана = Rup.MyWS.PRow.Код
            newRow.Раздел = cur_duh.Раздел
            ' The new row goes after the section's highest number, so within a section holding
            ' 2001 to 2003 it gets 2004; positions are not checked against 999.
            Dim p As Integer = GetValueIsDBNull(Rup.PlanDS.ПланыКабинеты.Compute("Max(Номер)", "Раздел = '" & cur_duh.Раздел.Replace("'", "''") & "'"))
            newRow.Номер = p + 1
            Rup.PlanDS.ПланыКабинеты.AddПланыКабинетыRow(newRow)
        End If
    End Sub

    'Удаление строк
    Private Sub tsbtDelRow_Click(sender As Object, e As EventArgs) Handles tsbtDelRow.Click
        If gvAuds.SelectedRowsCount > 0 AndAlso MessageBox.Show("Вы действительно хотите удалить выбранные строки (" & gvAuds.SelectedRowsCount & " шт.)?", "Подтвердите", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Section names are gathered before deleting, because the deleted rows can no longer
            ' be read afterwards.
            Dim SPH_List As New List(Of String)
            Dim rows() As Integer = gvAuds.GetSelectedRows
            For Each row As Integer In rows
                Dim dataRowView As DataRow = gvAuds.GetDataRow(row)
                If dataRowView IsNot Nothing AndAlso SPH_List.Contains(dataRowView("Раздел").ToString) = False Then
                    SPH_List.Add(dataRowView("Раздел").ToString)
                End If
            Next
            ' Deleting leaves gaps in positions, which ReNumRows closes for each affected section.
            gvAuds.DeleteSelectedRows()
            ReNumRows(SPH_List)
        End If
    End Sub

    ''' <summary>
    ''' Renumbers each listed section densely while keeping its block: rows sorted as 2001, 2004,
    ''' 2007 become 2001, 2002, 2003.
    ''' </summary>
    Private Sub ReNumRows(ByVal list As List(Of String))
        For Each sph As String In list
            Dim mtRows() As DataRow = Rup.PlanDS.ПланыКабинеты.Select("Раздел = '" & sph.Replace("'", "''") & "'", "Номер ASC")
            Dim j As Integer = mtRows.Length
            For i = 1 To j
                mtRows(i - 1)("Номер") = (mtRows(i - 1)("Номер") \ 1000) * 1000 + i
            Next
        Next
    End Sub

    Private Sub tsbUp_Click(sender As Object, e As EventArgs) Handles tsbUp.Click
        MoveRow(-1)
    End Sub

    Private Sub tsmDown_Click(sender As Object, e As EventArgs) Handles tsmDown.Click
        MoveRow(1)
    End Sub

    ''' <summary>
    ''' stp is -1 for up and +1 for down; a focused group row swaps two whole sections, and a
    ''' focused data row swaps positions with its neighbour.
    ''' </summary>
    Sub MoveRow(ByVal stp As Integer)
        If gvAuds.GetFocusedDataRow Is Nothing AndAlso Not gvAuds.IsGroupRow(gvAuds.FocusedRowHandle) Then
            MessageBox.Show("Выберите строку или раздел для перемещения", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim hnd As Integer = gvAuds.FocusedRowHandle
            Dim hnd2 As Integer = 0
            Dim old_num As Integer = 0
            Dim new_num As Integer = 0

            If gvAuds.IsGroupRow(hnd) Then
                ' Group row handles are negative and count down from -1 in display order, so
                ' subtracting stp reaches the adjacent group.
                hnd2 = hnd - stp

                If gvAuds.IsGroupRow(hnd) Then
                    Dim rvGroupValue1 As Object = gvAuds.GetGroupRowValue(hnd)
                    If Not rvGroupValue1 Is Nothing Then
                        If gvAuds.IsGroupRow(hnd2) Then
                            Dim rvGroupValue2 As Object = gvAuds.GetGroupRowValue(hnd2)
                            If Not rvGroupValue2 Is Nothing Then
                                Dim k1 As String = rvGroupValue1.ToString
                                Dim k2 As String = rvGroupValue2.ToString
                                ' Rows are fetched by block, sorted by Номер, so index 0 holds
                                ' each block's first number.
                                Dim rws1 As DataRow() = Rup.PlanDS.ПланыКабинеты.Select("Block = '" & k1 & "'", "Номер ASC")
                                Dim rws2 As DataRow() = Rup.PlanDS.ПланыКабинеты.Select("Block = '" & k2 & "'", "Номер ASC")
                                old_num = GetValueIsDBNull(rws1(0)("Номер"))
                                new_num = GetValueIsDBNull(rws2(0)("Номер"))
                                ' The two blocks trade starting numbers: block 2 rows 2001, 2002
                                ' and block 3 row 3001 become 3001, 3002 and 2001, which swaps
                                ' their group order.
                                For j As Integer = 0 To rws1.Length - 1
                                    rws1(j)("Номер") = new_num + j
                                Next
                                For j As Integer = 0 To rws2.Length - 1
                                    rws2(j)("Номер") = old_num + j
                                Next

                                gvAuds.RefreshData()
                                Exit Sub
                            End If
                        End If
                    End If
                End If

            ElseIf gvAuds.IsDataRow(hnd) Then
                ' Data row handles follow display order, so adding stp gives the row above or
                ' below.
                hnd2 = hnd + stp
                If gvAuds.IsDataRow(hnd2) Then
                    Dim rw1 As DataRow = gvAuds.GetDataRow(hnd)
                    Dim rw2 As DataRow = gvAuds.GetDataRow(hnd2)

                    ' Only rows of the same section are swapped, so a move never carries a row
                    ' into another block.
                    If rw1("Раздел").ToString = rw2("Раздел").ToString Then
                        ' Both values are parsed (And evaluates both sides), and the swap happens
                        ' only if both are numbers.
                        If Integer.TryParse(rw1("Номер").ToString, old_num) And Integer.TryParse(rw2("Номер").ToString, new_num) Then
                            rw1("Номер") = new_num
                            rw2("Номер") = old_num
                            gvAuds.RefreshData()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    'Проставляем номера, если их нет
    Public Sub ResetNum(Optional ByVal forcibly As Boolean = False)
        ' Renumbering runs when any row lacks a Номер, or always when forcibly is True.
        If Rup.PlanDS.ПланыКабинеты.Select("Номер Is null").Length > 0 Or forcibly = True Then
            Dim nblk As Integer = 0
            Dim nrow As Integer = 1

            Dim blockN As String = ""
            Dim htable As New System.Collections.Generic.SortedList(Of String, Integer)
            ' Rows are walked by section name, then by current number, so blocks are assigned in
            ' alphabetical order of Раздел.
            For Each rw As dsSOLBEFEN.ПланыКабинетыRow In Rup.PlanDS.ПланыКабинеты.Select("", "Раздел ASC, Номер ASC")
                blockN = rw("Раздел").ToString
                If Not htable.ContainsKey(blockN) Then
                    ' Each new section gets the next block base starting at 0: the first section's
                    ' rows become 1, 2, 3, the second's 1001, 1002 and so on.
                    htable.Add(blockN, nblk * 1000)
                    nblk += 1
                    nrow = 1
                End If
                ' Position restarts at 1 for each section, so existing order within a section is
                ' kept but gaps disappear.
                rw.Номер = nrow + htable(blockN)
                nrow += 1
            Next
        End If

    End Sub

    Private Sub txtHeader_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHeader.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter and Escape reuse the button handlers, which ignore their arguments.
            bOK_Click(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            bCancel_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub gvAuds_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvAuds.CellValueChanged
        ' Refreshing lets the grid regroup and resort after an edit, for example when a changed
        ' Номер moves a row into another block.
        gvAuds.RefreshData()
    End Sub

    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim Link As DevExpress.XtraPrinting.PrintableComponentLink = Main.GetPrintableComponentLink()
        Dim RupInfoForPrint As String = Rup.RUPInfoForPrint(False, True)

        Dim pageHF As DevExpress.XtraPrinting.PageHeaderFooter = TryCast(Link.PageHeaderFooter, DevExpress.XtraPrinting.PageHeaderFooter)
        Main.FillPageHeaderFooter(pageHF, Rup, CopyT, RupInfoForPrint, "", "")
        ' The header and footer are filled first and then emptied if the settings say to hide
        ' them.
        If Rup.Settings.Print.HideHeaderFooter Then
            pageHF.Header.Content.Clear()
            pageHF.Footer.Content.Clear()
        End If

        ' With group indentation removed, the printed table starts at the left margin.
        gvAuds.LevelIndent = 0
        Dim s As String = vbCr & vbLf & "Перечень лабораторий, кабинетов, мастерских и др.".ToUpper() & vbCr & vbLf
        ' The title is set only for CreateDocument and cleared right after, so the link carries no
        ' stale header afterwards.
        Link.RtfReportHeader = s
        Link.Landscape = True
        Link.Component = Me.gcAuds

        With Link
            .CreateDocument()
            .PrintingSystem.Document.ScaleFactor = 1.0F
            .RtfReportHeader = ""


            ' CopyT selects the output: 1 writes Excel, 2 writes PDF, any other value previews or
            ' prints depending on flagPreview.
            If CopyT = 1 Then
                'Экспорт в Excel
                Dim opts As New DevExpress.XtraPrinting.XlsExportOptions
                opts.ExportMode = DevExpress.XtraPrinting.XlsExportMode.SingleFile
                .ExportToXls(Main.CorPath(fileSheetName), opts)

            ElseIf CopyT = 2 Then
                'Экспорт в PDF
                .ExportToPdf(Main.CorPath(fileSheetName))
            ElseIf flagPreview Then
                'Вызов окна предварительного просмотра
                Link.ShowPreviewDialog()
            Else
                'Печать напрямую
                Try
                    Dim pp As New System.Drawing.Printing.PrinterSettings
                    ' A new PrinterSettings names the default printer.
                    Link.Print(pp.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End With
    End Sub

    Private Sub gvAuds_KeyDown(sender As Object, e As KeyEventArgs) Handles gvAuds.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves to the next row and opens its editor; on the last row it steps back one
            ' row instead.
            If gvAuds.IsLastRow Then
                gvAuds.FocusedRowHandle -= 1
            Else
                gvAuds.FocusedRowHandle += 1
            End If
            gvAuds.ShowEditor()
            e.Handled = True
        End If
    End Sub

    Private Sub gvAuds_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gvAuds.CustomColumnDisplayText
        ' Group rows would show the block number, so the section name of the group's first data
        ' row is shown instead.
        If e.IsForGroupRow AndAlso e.Column.FieldName = "Block" Then
            Dim dwRowView = gvAuds.GetDataRow(gvAuds.GetDataRowHandleByGroupRowHandle(e.GroupRowHandle))
            If dwRowView IsNot Nothing Then
                e.DisplayText = dwRowView("Раздел").ToString
            End If
        End If
    End Sub

    Private Sub tsmiImportFromFile_Click(sender As Object, e As EventArgs) Handles tsmiImportFromFile.Click
        Dim openFileDialog As New OpenFileDialog
        openFileDialog.Filter = Main.FilterOpenFile
        openFileDialog.Title = "Выберите файл учебного плана"
        If (openFileDialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim sav_cur As Cursor = Cursor
            Cursor = Cursors.WaitCursor
            ' Grid updates are suspended while the import rewrites the table, then applied once at
            ' the end.
            gvAuds.BeginDataUpdate()
            Rup.MyWS.ImportAudsSPO(openFileDialog.FileName, OfflineDB)
            gvAuds.EndDataUpdate()
            Cursor = sav_cur
        End If
    End Sub

    Private Sub tsmiImportFromDB_Click(sender As Object, e As EventArgs) Handles tsmiImportFromDB.Click
        Dim frm As New DRANOLOR.frmPlans(False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only the first selected plan is imported, its Код converted to an integer for the
            ' call.
            Dim selectedRows() As DataRow = frm._GetPlans
            If selectedRows.Length > 0 Then
                Dim sav_cur As Cursor = Cursor
                Cursor = Cursors.WaitCursor
                gvAuds.BeginDataUpdate()
                Rup.MyWS.ImportAudsSPO(Int(selectedRows(0)("Код")))
                gvAuds.EndDataUpdate()
                Cursor = sav_cur
            End If


        End If
    End Sub

End Class
