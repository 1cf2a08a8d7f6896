' Builds a competency formation matrix as an Excel workbook from the plan dataset held by fRUP,
' and separately adds six fixed sub-blocks under cycle Б1. CreateMatrixCmpt first assembles a
' competency filter and a column count. It then writes the merged title rows 1–7 and the
' competency codes on row 8, plus row 9 when TypeWorkIndicator is 2. Next it walks the plan's
' blocks and their child blocks, calling the recursive CreateChildRow to list disciplines and
' place "+" marks. The column layout is computed three times, in CountMode2Columns, in the header
' loop and in CreateChildRow, and those three must stay in step.
Imports SOLBEFEN

Public Class clCALTANIX
    ''' <summary>
    ''' Supplies only the Form used for progress updates, message boxes, hidemode and the pu
    ''' callback.
    ''' </summary>
    Dim DRUP As CGD_RUP
    ''' <summary>
    ''' Supplies the dataset, plan row, file name, filters and mode flags that every method reads;
    ''' neither field is checked for Nothing before use.
    ''' </summary>
    Dim fRUP As CRUP
    Public Sub New(ByVal DesRUP As CGD_RUP, ByVal vRUP As CRUP)
        Me.DRUP = DesRUP
        Me.fRUP = vRUP
    End Sub
    ''' <summary>
    ''' Does nothing when no Б1 cycle row of ТипБлока 1 exists, and uses only the first match if
    ''' there are several. Otherwise it adds three pairs of blocks under that cycle, each pair being
    ''' an obligatory part (fourth argument 2) and a variable part (3).
    ''' </summary>
    Sub AddNewBlocks()
        Dim CycleRows() As dsSOLBEFEN.ПланыЦиклыRow = CType(fRUP.PlanDS.ПланыЦиклы.Select("Идентификатор Like 'Б1' and ТипБлока=" & 1), dsSOLBEFEN.ПланыЦиклыRow())
        If CycleRows Is Nothing = False AndAlso CycleRows.Length > 0 Then
            Dim blockrow As dsSOLBEFEN.ПланыЦиклыRow = Nothing
            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 2, 2, False, 100, "Б1.У.О", "Универсальный цикл. Обязательная часть", 0, False)
            ' Must run right after each AddNewBlock, because blockrow is reassigned by the next
            ' call; the new block's Код and ТипОбъекта key the empty row, with the plan's КодООП
            ' passed along.
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)
            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 3, 2, False, 100, "Б1.У.В", "Универсальный цикл. Вариативная часть, в том числе дисциплины по выбору", 0, False)
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)

            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 2, 2, False, 100, "Б1.О.О", "Общепрофессиональный цикл. Обязательная часть", 0, False)
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)
            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 3, 2, False, 100, "Б1.О.В", "Общепрофессиональный цикл. Вариативная часть, в том числе дисциплины по выбору", 0, False)
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)

            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 2, 2, False, 100, "Б1.П.О", "Профессиональный цикл. Обязательная часть", 0, False)
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)
            blockrow = fRUP.MyWS.AddNewBlock(CycleRows(0).Код, fRUP.MyPlanRow.Код, 0, 3, 2, False, 100, "Б1.П.В", "Профессиональный цикл. Вариативная часть, в том числе дисциплины по выбору", 0, False)
            fRUP.ModulPlan.AddNewEmptyRow(CInt(blockrow("Код")), CInt(blockrow("Код")), 1, CInt(blockrow("ТипОбъекта")), 1, GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), 0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Creates the vMCPath folder when missing, then names the file after fRUP.FileName, or "Новый"
    ''' when that is empty; for example FileName "plan1" gives
    ''' "&lt;path&gt;\Матрица_компетенций_plan1.xls".
    ''' </summary>
    Sub CreateMatrixCmpt(ByVal vMCPath As String)
        Dim MessStr As String = "Создание матрицы формирования компетенций..."
        DRUP.Form.StatusProgress(1, MessStr, 1)

        Dim strPath As String = vMCPath
        Dim vActSem As String = fRUP.FileName
        If vActSem = "" Then vActSem = "Новый"
        If System.IO.Directory.Exists(strPath) = False Then
            System.IO.Directory.CreateDirectory(strPath)
        End If
        Dim strExcelFile As String = strPath & "\" & "Матрица_компетенций_" & vActSem & ".xls"

        Dim xlApp, xlBook As Object
        Dim xlSheet As Object
        Dim planfilter As String


        Try
            ' Excel is late-bound through COM. When it cannot be created, the error is reported by
            ' message box (unless hidemode), by the status bar and through pu, and the method
            ' returns without writing anything.
            xlApp = CreateObject("Excel.Application")
        Catch
            If DRUP.Form.hidemode = False Then MessageBox.Show("Не удалось создать матрицу формирования компетенций. Microsoft Excel не установлен, либо не доступен.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, MessStr & "/Ошибка!", 2)
            If DRUP.Form.pu Is Nothing = False Then DRUP.Form.pu.Invoke(100, MessStr & "/Ошибка", "Не удалось создать матрицу формирования компетенций. Microsoft Excel не установлен, либо не доступен.")
            Exit Sub
        End Try
        xlApp.Visible = True

        Try
            ' When Open throws, a new blank workbook is added and used instead.
            xlBook = xlApp.Workbooks.Open("mcFile")
        Catch ex As Exception
            xlBook = xlApp.Workbooks.add
        End Try
        xlSheet = xlBook.ActiveSheet
        xlSheet.Name = "МатрицаФормированияКомпетенций"
        ' Шапка
        planfilter = fRUP.DefFilterOOPCode("КодООП", 0)
        ' When not all competencies are shown, only those with no activity type or with an
        ' activity type selected for the active OOP are kept; for example, selected types 3 and 7
        ' append "and (IsNull([КодВидаДеятельности],0)=0 or …=3 or …=7)".
        If fRUP.ShowAllCmpt = False Then
            planfilter &= " and (IsNull([КодВидаДеятельности],0)=0"
            Dim v1DRows() As DataRow = fRUP.PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
            For i As Integer = 0 To v1DRows.Length - 1
                Dim rowrow As dsSOLBEFEN.ПланыВидыДеятельностиRow = v1DRows(i)
                planfilter &= " or IsNull([КодВидаДеятельности],0)=" & rowrow.КодВидаДеятельности
            Next
            planfilter &= ")"
        End If
        Dim vCountCmpt As Integer
        If fRUP.TypeWorkIndicator = 2 Then
            ' The column count is one label column plus one per child competency in mode 2, or one
            ' for a parent without children, otherwise one per top-level competency. For example,
            ' four children give 5 columns, which is the width of every merged title row.
            vCountCmpt = CountMode2Columns(CType(fRUP.PlanDS.ПланыКомпетенции.Select("(" & planfilter & ") and КодРодителя is null"), dsSOLBEFEN.ПланыКомпетенцииRow()))
        Else
            ' Outside mode 2, the width is one label column plus one per top-level competency:
            ' four parents give 5.
            vCountCmpt = fRUP.PlanDS.ПланыКомпетенции.Select("(" & planfilter & ") and КодРодителя is null").Length + 1
        End If

        ' Sorted by Номер; CreateChildRow walks this same array in the same order, which is what
        ' keeps its "+" marks under the matching header columns.
        Dim vHeaderCmpt As dsSOLBEFEN.ПланыКомпетенцииRow() = fRUP.PlanDS.ПланыКомпетенции.Select("(" & planfilter & ") and КодРодителя is null", "Номер ASC")
        ' Rows 1 to 5 are each merged across the full width; rows 2 and 4 stay empty.
        xlSheet.Range(xlSheet.Cells(1, 1), xlSheet.Cells(1, vCountCmpt)).Merge()
        xlSheet.Cells(1, 1).Value = "МАТРИЦА ФОРМИРОВАНИЯ КОМПЕТЕНЦИЙ"
        xlSheet.Range(xlSheet.Cells(2, 1), xlSheet.Cells(2, vCountCmpt)).Merge()
        xlSheet.Range(xlSheet.Cells(3, 1), xlSheet.Cells(3, vCountCmpt)).Merge()
        Try
            ' Row 3 shows the plan's Титул when its OOP is the active one, otherwise the active
            ' OOP's name; a failed lookup is swallowed and the cell stays blank.
            If GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) = GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) Then
                xlSheet.Cells(3, 1).Value = GetStrValueIsDBNull(fRUP.MyPlanRow("Титул"))
            Else
                xlSheet.Cells(3, 1).Value = fRUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))).Название
            End If
        Catch ex As Exception
        End Try

        xlSheet.Range(xlSheet.Cells(4, 1), xlSheet.Cells(4, vCountCmpt)).Merge()
        xlSheet.Range(xlSheet.Cells(5, 1), xlSheet.Cells(5, vCountCmpt)).Merge()
        Try
            ' Row 5 holds the OOP cipher and name; any lookup error leaves it blank instead of
            ' aborting the export.
            xlSheet.Cells(5, 1).Value = fRUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(fRUP.MyPlanRow("КодООП"))).Шифр & " " & fRUP.PlanDS.ООП.FindByКод(GetValueIsDBNull(fRUP.MyPlanRow("КодООП"))).Название
        Catch ex As Exception
        End Try

        ' Rows 6 and 7 form one empty merged area.
        xlSheet.Range(xlSheet.Cells(6, 1), xlSheet.Cells(7, vCountCmpt)).Merge()

        With xlSheet.Range(xlSheet.Cells(1, 1), xlSheet.Cells(7, vCountCmpt))
            .verticalalignment = -4108
            .HorizontalAlignment = -4108
            .EntireRow.AutoFit()
        End With

        ' формирование строк
        xlSheet.Cells(8, 1).Value = "Название блоков и частей/блоков/циклов и частей, дисциплин (модулей) в соответствии с УП "
        xlSheet.Cells(8, 1).ColumnWidth = 30
        xlSheet.Cells(8, 1).WrapText = True

        ' Despite its name, RowIndex is a column cursor; column 1 holds the labels, so the first
        ' competency lands in column 2.
        Dim RowIndex As Integer = 1
        Dim HeaderRow As Integer = 8

        For h As Integer = 0 To vHeaderCmpt.Length - 1
            Dim tempparentcmpt As dsSOLBEFEN.ПланыКомпетенцииRow = vHeaderCmpt(h)
            RowIndex += 1
            Dim RowIndex0 As Integer = RowIndex
            xlSheet.Cells(HeaderRow, RowIndex).ColumnWidth = 5
            xlSheet.Cells(HeaderRow, RowIndex).Value = tempparentcmpt.ШифрКомпетенции
            xlSheet.Cells(HeaderRow, RowIndex).EntireColumn.AutoFit()
            If fRUP.TypeWorkIndicator = 2 Then
                Dim HasChildCmpt As Boolean = False
                ' In mode 2 each child goes in its own column on row 9, which leaves RowIndex one
                ' past the last child, so it is stepped back before the parent cell on row 8 is
                ' merged over the children. Example: a parent at column 2 with three children
                ' fills 2–4, RowIndex reaches 5 and returns to 4, the merge covers 2..4 and the
                ' next parent starts at 5.
                For Each rowCmptChild As dsSOLBEFEN.ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & tempparentcmpt.Код, "Номер ASC")
                    xlSheet.Cells(HeaderRow + 1, RowIndex).ColumnWidth = 5
                    xlSheet.Cells(HeaderRow + 1, RowIndex).Value = rowCmptChild.ШифрКомпетенции
                    xlSheet.Cells(HeaderRow + 1, RowIndex).EntireColumn.AutoFit()
                    RowIndex += 1
                    HasChildCmpt = True
                Next
                If HasChildCmpt = True Then RowIndex -= 1
                xlSheet.Range(xlSheet.Cells(HeaderRow, RowIndex0), xlSheet.Cells(HeaderRow, RowIndex)).Merge()
                With xlSheet.Range(xlSheet.Cells(HeaderRow, RowIndex0), xlSheet.Cells(HeaderRow, RowIndex))
                    .verticalalignment = -4108
                    .HorizontalAlignment = -4108
                    .EntireRow.AutoFit()
                End With
            End If
        Next
        ' The two-row header in mode 2 pushes every data row down by one.
        If fRUP.TypeWorkIndicator = 2 Then HeaderRow += 1
        Dim RowIndexLayout As Integer = 0

        ' Takes only the plan's blocks of ТипБлока 1 or 4, in Номер order, and writes each as a
        ' bold label row.
        Dim BlkRows() As dsSOLBEFEN.ПланыЦиклыRow = CType(fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and (ТипБлока=" & 1 & " or ТипБлока=" & 4 & ")", "Номер ASC"), dsSOLBEFEN.ПланыЦиклыRow())
        For Each rowb As dsSOLBEFEN.ПланыЦиклыRow In BlkRows
            RowIndexLayout += 1
            xlSheet.Cells(HeaderRow + RowIndexLayout, 1).Value = rowb.Цикл
            xlSheet.Cells(HeaderRow + RowIndexLayout, 1).VerticalAlignment = -4108
            xlSheet.Cells(HeaderRow + RowIndexLayout, 1).WrapText = True
            xlSheet.Cells(HeaderRow + RowIndexLayout, 1).Font.Bold = 1

            Dim childrowb() As dsSOLBEFEN.ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & rowb("Код"), "Номер ASC")
            ' A block without child blocks gets its disciplines listed directly beneath it.
            ' Otherwise each child block gets a bold row followed by its own disciplines, so only
            ' one level of child blocks is walked here.
            If childrowb.Length = 0 Then
                CreateChildRow(xlSheet, RowIndexLayout, HeaderRow, rowb.Код, vHeaderCmpt)
            End If
            For Each chrowb As dsSOLBEFEN.ПланыЦиклыRow In childrowb
                RowIndexLayout += 1
                xlSheet.Cells(HeaderRow + RowIndexLayout, 1).Value = chrowb.Цикл
                xlSheet.Cells(HeaderRow + RowIndexLayout, 1).VerticalAlignment = -4108
                xlSheet.Cells(HeaderRow + RowIndexLayout, 1).WrapText = True
                xlSheet.Cells(HeaderRow + RowIndexLayout, 1).Font.Bold = 1
                CreateChildRow(xlSheet, RowIndexLayout, HeaderRow, chrowb.Код, vHeaderCmpt)
            Next

        Next

        ' Borders span row 1 through the last row written, across vCountCmpt columns, so a wrong
        ' column count leaves columns unbordered or adds empty bordered ones.
        xlSheet.Range(xlSheet.Cells(1, 1), xlSheet.Cells(HeaderRow + RowIndexLayout, vCountCmpt)).Borders.LineStyle = True
        xlSheet.Range(xlSheet.Cells(HeaderRow, 1), xlSheet.Cells(HeaderRow + RowIndexLayout, vCountCmpt)).EntireRow.AutoFit()
        xlSheet = Nothing

        Try
            ' On a save failure the error is reported in the same three ways and the method
            ' returns.
            xlBook.SaveAs(strExcelFile)
        Catch ex As Exception
            If DRUP.Form.hidemode = False Then MessageBox.Show("Ошибка при сохранении Excel-файла матрицы формирования компетенций.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, MessStr & "/Ошибка!", 2)
            If DRUP.Form.pu Is Nothing = False Then DRUP.Form.pu.Invoke(100, MessStr & "/Ошибка", "Ошибка при сохранении Excel-файла матрицы формирования компетенций.")
            Exit Sub
        End Try

        Try
            xlBook.Close(True)
        Catch
            If DRUP.Form.hidemode = False Then MessageBox.Show("Ошибка при закрытии Excel-файла. Закройте файл вручную.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, MessStr & "/Ошибка!", 2)
            If DRUP.Form.pu Is Nothing = False Then DRUP.Form.pu.Invoke(100, MessStr & "/Ошибка", "Ошибка при закрытии Excel-файла. Закройте файл вручную.")
            Exit Sub
        End Try


        ' The workbook reference is released before Quit and the application reference after it.
        If System.Runtime.InteropServices.Marshal.IsComObject(xlBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
        xlBook = Nothing
        xlApp.Quit()
        If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
        xlApp = Nothing
        DRUP.Form.StatusProgress(95, "", 1)
        DRUP.Form.StatusProgress(100, MessStr & "/Готово!", 1)
        ' Only when not in hidemode, offers to open Explorer with the new file selected.
        If DRUP.Form.hidemode = False Then If MsgBox("Матрица формирования компетенций " & vActSem & ".xls успешно создана в папке " & strPath & Chr(13) & Chr(10) & "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then Shell("explorer /select, """ & IO.Path.Combine(strPath, "Матрица_компетенций_" & vActSem & ".xls") & """", AppWinStyle.NormalFocus)
        DRUP.Form.StatusProgress(100, "", 2)


    End Sub
    ''' <summary>
    ''' vCountRows is ByRef so the caller's running row counter advances with every discipline
    ''' written, including those written by recursive calls. Rows are those of block or parent
    ''' vIDParent with a non-empty Дисциплина that pass the OOP filter, ordered by ДисциплинаКод.
    ''' </summary>
    Private Sub CreateChildRow(ByRef vSheet As Object, ByRef vCountRows As Integer, ByVal vHeaderRow As Integer, ByVal vIDParent As Integer, ByVal vCmptRows As dsSOLBEFEN.ПланыКомпетенцииRow())
        Dim v1Rows() As dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vIDParent & " and Дисциплина<>'' and " & fRUP.DefFilterOOPCode("КодООП", 0), "ДисциплинаКод ASC")
        For Each rowc As dsSOLBEFEN.ПланыСтрокиRow In v1Rows
            vCountRows += 1
            vSheet.Cells(vHeaderRow + vCountRows, 1).Value = rowc.Дисциплина
            vSheet.Cells(vHeaderRow + vCountRows, 1).VerticalAlignment = -4108
            vSheet.Cells(vHeaderRow + vCountRows, 1).WrapText = True
            ' cc3 starts on the label column and must advance exactly as the header loop advanced
            ' RowIndex, or the marks shift under the wrong competency.
            Dim cc3 As Integer = 1
            For Each rowh As dsSOLBEFEN.ПланыКомпетенцииRow In vCmptRows
                If fRUP.TypeWorkIndicator = 2 Then
                    Dim cc3Start As Integer = cc3
                    ' A "+" is placed where ПланыКомпетенцииДисциплины links this row to the child
                    ' competency under the profile filter. For a parent with no children, cc3 is
                    ' still advanced by one to skip its single header column, and no mark can
                    ' appear there.
                    For Each rowhch As dsSOLBEFEN.ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowh.Код, "Номер ASC")
                        cc3 += 1
                        vSheet.Cells(vHeaderRow + vCountRows, cc3).VerticalAlignment = -4108
                        vSheet.Cells(vHeaderRow + vCountRows, cc3).HorizontalAlignment = -4108
                        If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowc.Код & " and КодКомпетенции=" & rowhch.Код & " and " & fRUP.DefFilterOOPCode("КодПрофиля", 0)).Length > 0 Then vSheet.Cells(vHeaderRow + vCountRows, cc3).Value = "+"
                    Next
                    If cc3 = cc3Start Then cc3 += 1
                Else
                    ' Outside mode 2 there is one column per top-level competency, marked when the
                    ' row links to that competency directly.
                    cc3 += 1
                    vSheet.Cells(vHeaderRow + vCountRows, cc3).VerticalAlignment = -4108
                    vSheet.Cells(vHeaderRow + vCountRows, cc3).HorizontalAlignment = -4108
                    If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowc.Код & " and КодКомпетенции=" & rowh.Код & " and " & fRUP.DefFilterOOPCode("КодПрофиля", 0)).Length > 0 Then vSheet.Cells(vHeaderRow + vCountRows, cc3).Value = "+"
                End If
            Next
            ' Rows of ТипОбъекта 1 or 5 are bolded and their own child rows, looked up by КодБлока
            ' equal to this row's Код, are written right below them; the recursion goes as deep as
            ' the nesting does.
            If rowc.ТипОбъекта = 1 OrElse rowc.ТипОбъекта = 5 Then
                vSheet.Cells(vHeaderRow + vCountRows, 1).Font.Bold = 1
                CreateChildRow(vSheet, vCountRows, vHeaderRow, rowc.Код, vCmptRows)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uses the same child query as the header loop and CreateChildRow, but without sorting, since
    ''' only the count matters; it must stay in step with them or the merges and borders will not
    ''' cover every column.
    ''' </summary>
    Private Function CountMode2Columns(ByVal vParents As dsSOLBEFEN.ПланыКомпетенцииRow()) As Integer
        Dim vCount As Integer = 1
        For Each rowp As dsSOLBEFEN.ПланыКомпетенцииRow In vParents
            vCount += Math.Max(1, fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowp.Код).Length)
        Next
        Return vCount
    End Function
End Class
