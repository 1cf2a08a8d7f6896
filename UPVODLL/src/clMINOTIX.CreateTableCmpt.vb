' Builds an Excel workbook through late-bound COM automation, with one sheet for each top-level
' competency of the current plan. Each sheet lays out the disciplines that form that competency as
' merged column blocks, one column per credit unit. The method first turns the plan's selected
' activity kinds into a filter and uses it to pick root competencies. For each competency it
' gathers the linked plan rows and their hour records, and at the end it saves, closes and
' releases Excel. Progress and errors are reported through DRUP.Form.StatusProgress and the
' optional pu callback, and message boxes appear only when hidemode is off.
Imports SOLBEFEN.DB
Imports UPVODLL.Main

Partial Public Class clMINOTIX

    Public Sub CreateTableCmpt(ByVal vMCPath As String)
        Dim s As String
        Dim sheet As Object
        Dim Workbook As Object

        Dim oXL As Object

        Dim sPath As String = vMCPath
        s = "Создание этапов формирования компетенций..."
        DRUP.Form.StatusProgress(1, s, 1)
        Dim sFileName As String = fRUP.FileName
        ' An unnamed plan gets a fixed placeholder name so that the output path is still well
        ' formed.
        If sFileName = "" Then sFileName = "Новый"
        If Not IO.Directory.Exists(sPath) Then IO.Directory.CreateDirectory(sPath)
        Dim eduFilePath = sPath & "\Этапы_формирования_компетенций_" & sFileName & ".xls"

        Try
            ' Any failure to create the COM object is reported as Excel being unavailable, and the
            ' method returns before any file work.
            oXL = CreateObject("Excel.Application")

        Catch
            If Not DRUP.Form.hidemode Then MessageBox.Show("Не удалось создать этапы формирования компетенций. Microsoft Excel не установлен, либо не доступен.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, s + "/Ошибка!", 2)
            If DRUP.Form.pu IsNot Nothing Then DRUP.Form.pu(100, s + "/Ошибка", "Не удалось создать этапы формирования компетенций. Microsoft Excel не установлен, либо не доступен.")
            Exit Sub
        End Try

        oXL.Visible = False

        Try
            ' If the open fails, a new empty workbook is added instead, so the later steps always
            ' have a workbook.
            Workbook = oXL.Workbooks.Open("mcFile")
        Catch ex As Exception
            Workbook = oXL.Workbooks.add() ' создаем книгу
        End Try

        sheet = Workbook.ActiveSheet()
        Dim Filter As String = "IsNull(КодВидаДеятельности,0)=0"
        For Each vPVD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In fRUP.PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) & " and IsSelect=true", "КодВидаДеятельности ASC")
            Filter &= " or IsNull(КодВидаДеятельности,0)=" & vPVD("КодВидаДеятельности")
        Next


        ' Only root competencies are taken, in descending order of Номер. Sheets.Add inserts each
        ' new sheet before the active one and activates it, so the tabs end up in ascending order.
        Dim dsPKC() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null and (" & Filter & ")", "Номер DESC")
        oXL.ScreenUpdating = False
        oXL.DisplayAlerts = False
        ' With DisplayAlerts off, Delete does not ask for confirmation, and this loop leaves only
        ' the active sheet.
        For Each ws As Object In Workbook.Worksheets
            If ws.Name <> Workbook.ActiveSheet.Name Then
                ws.Delete
            End If
        Next
        Dim i As Integer = 0

        For Each rowPKC As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In dsPKC

            i += 1

            ' The progress percentage comes from the 1-based counter, so item 3 of 12 gives 25.
            DRUP.Form.StatusProgress(CInt(i / dsPKC.Length * 100), s & " " + rowPKC.ШифрКомпетенции, 1)

            sheet = Workbook.Sheets.Add() ' создаём новый лист
            sheet.name = rowPKC.ШифрКомпетенции
            If rowPKC.GetПланыКомпетенцииДисциплиныRows IsNot Nothing Then
                Dim DisFilter As String = ""
                For Each rowPKCD As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In rowPKC.GetПланыКомпетенцииДисциплиныRows
                    Dim rowPS As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(rowPKCD.КодСтроки)
                    ' A linked plan row is used unless ТипОбъекта is 1 or 5 or ВидОбъекта is 3;
                    ' codes that are not found in ПланыСтроки are skipped.
                    If rowPS IsNot Nothing AndAlso Not (rowPS.ТипОбъекта = 1 Or rowPS.ТипОбъекта = 5 Or rowPS.ВидОбъекта = 3) Then
                        DisFilter &= If(DisFilter = "", "(", " or ") & ("КодОбъекта=" & rowPKCD.КодСтроки)

                    End If
                Next
                ' This gives "(КодОбъекта=a or КодОбъекта=b)  and " as a prefix for the hour
                ' conditions. If no row qualified, the prefix stays empty and the hour conditions
                ' apply to all objects.
                DisFilter &= If(DisFilter = "", "", ")  and ")
                Dim dsPS As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select(DisFilter & "КодВидаРаботы=" & 50 & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0", "Курс ASC, Семестр ASC, Количество ASC")
                Dim sumZ As Decimal = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", DisFilter & "КодВидаРаботы=" & 50 & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0"))
                ' When there are no matching hours, the new sheet is left blank.
                If dsPS.Length > 0 Then

                    With sheet

                        ' ширина колонки
                        .Columns(1).ColumnWidth = 18
                        With .Range(.Cells(1, 1), .Cells(7, 100))
                            .VerticalAlignment = -4108
                            .HorizontalAlignment = -4108
                            .EntireRow.AutoFit()
                        End With
                        ' объединение-разъединение ячеек
                        .Range(.Cells(1, 1), .Cells(1, sumZ + 2)).Merge()
                        ' заполнение ячеек
                        .Cells(1, 1).Value = "Этапы формирования компетенций"
                        ' The title rows span sumZ+2 columns: column 1 holds the labels, sumZ
                        ' columns hold the units, and one more column holds the total.
                        .Range(.Cells(2, 1), .Cells(2, sumZ + 2)).Merge()
                        ' If reading the plan title fails, the cell is simply left empty.
                        Try
                            .Cells(2, 1).Value = GetStrValueIsDBNull(fRUP.MyPlanRow("Титул"))
                        Catch ex As Exception
                        End Try

                        .Range(.Cells(3, 1), .Cells(4, 1)).Merge()
                        .Cells(3, 1).Value = rowPKC.ШифрКомпетенции & vbCrLf & rowPKC.Наименование
                        .Range(.Cells(3, 1), .Cells(4, 1)).EntireRow.AutoFit()
                        .Cells(3, 1).WrapText = True

                        .Cells(5, 1).Value = "семестры"

                        .Cells(6, 1).Value = "з.е."

                        .Cells(7, 1).Value = "%"

                        .Range(.Cells(3, 1), .Cells(7, 1)).Borders.LineStyle = True
                        ' dk is the first column of the current discipline block and dv is its
                        ' last. Amounts 2 and 3 give B:C (dk=2, dv=3) and then D:F (dk=4, dv=6).
                        ' After the loop dk is 7, which equals sumZ+2 and becomes the total
                        ' column.
                        Dim dk As Integer = 2
                        Dim dv As Integer = 0
                        For Each rowPS As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In dsPS
                            dv = dk + rowPS.Количество - 1
                            .Range(.Cells(3, dk), .Cells(3, dv)).Merge()
                            .Cells(3, dk).value = rowPS.ПланыСтрокиRow.ДисциплинаКод & " " & rowPS.ПланыСтрокиRow.Дисциплина
                            .Cells(3, dk).WrapText = True
                            .Cells(3, dk).Rows.AutoFit()

                            .Range(.Cells(4, dk), .Cells(4, dv)).Merge()
                            .Cells(4, dk).value = CStr(rowPS.Количество) & " з.е."


                            .Range(.Cells(5, dk), .Cells(5, dv)).Merge()
                            ' The absolute semester is (Курс-1)*fRUP.CountI+Семестр; with CountI
                            ' 2, course 3 semester 1 gives 5.
                            .Cells(5, dk).value = (rowPS.Курс - 1) * fRUP.CountI + rowPS.Семестр

                            .Range(.Cells(7, dk), .Cells(7, dv)).Merge()
                            ' The share is rounded to two decimals by scaling by 10000, rounding
                            ' with CInt and dividing by 100, so 3 of 9 gives 3333/100, which is
                            ' 33.33%.
                            .Cells(7, dk).value = (CInt(rowPS.Количество / Convert.ToSingle(sumZ) * 10000) / 100).ToString & "%"

                            .Range(.Cells(3, dk), .Cells(7, dv)).Borders.LineStyle = True
                            dk = dv + 1
                        Next

                        .Range(.Cells(3, 2), .Cells(7, dk)).ColumnWidth = 8
                        .Range(.Cells(3, dk), .Cells(4, dk)).Merge()
                        .Cells(3, dk).Value = "Итого з.е."


                        .Range(.Cells(3, dk), .Cells(7, dk)).Borders.LineStyle = True

                        .Cells(6, dk).value = sumZ.ToString

                        .Cells(7, dk).value = "100%"

                        ' AutoFit does not size merged cells, so the header cell is unmerged, its
                        ' row is fitted, and then the cell is merged again.
                        .Range(.Cells(3, 1), .Cells(4, 1)).UnMerge()
                        .Cells(3, 1).Rows.AutoFit()
                        .Range(.Cells(3, 1), .Cells(4, 1)).Merge()

                    End With
                End If
            End If
        Next

        ' The Excel settings are restored before the workbook is shown and saved.
        oXL.DisplayAlerts = True
        oXL.ScreenUpdating = True
        oXL.Visible = True

        Try
            ' On a save failure the method reports the error and returns, and the close and
            ' release steps below do not run.
            Workbook.SaveAs(eduFilePath)
        Catch ex As Exception
            If Not DRUP.Form.hidemode Then MessageBox.Show("Ошибка при сохранении Excel-файла этапов формирования компетенций.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, s + "/Ошибка!", 2)
            If DRUP.Form.pu IsNot Nothing Then DRUP.Form.pu(100, s + "/Ошибка", "Ошибка при сохранении Excel-файла этапов формирования компетенций.")
            Exit Sub
        End Try

        Try
            Workbook.Close(True)
        Catch
            If Not DRUP.Form.hidemode Then MessageBox.Show("Ошибка при закрытии Excel-файла. Закройте файл вручную.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DRUP.Form.StatusProgress(100, s + "/Ошибка!", 2)
            If DRUP.Form.pu IsNot Nothing Then DRUP.Form.pu(100, s + "/Ошибка", "Ошибка при закрытии Excel-файла. Закройте файл вручную.")
            Exit Sub
        End Try
        ' The workbook reference is released first, then Excel is quit and its reference released,
        ' so that no COM references remain held.
        If System.Runtime.InteropServices.Marshal.IsComObject(Workbook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(Workbook)
        Workbook = Nothing

        oXL.Quit
        If System.Runtime.InteropServices.Marshal.IsComObject(oXL) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oXL)
        oXL = Nothing

        DRUP.Form.StatusProgress(95, "", 1)
        DRUP.Form.StatusProgress(100, s & "/Готово!", 1)

        If Not DRUP.Form.hidemode AndAlso MsgBox("Этапы формирования компетенций " & sFileName & ".xls успешно созданы в папке " & sPath & vbCrLf & "Открыть папку?", vbYesNo, "Сообщение") = vbYes Then
            ' Explorer opens with the saved file selected; the path is rebuilt the same way as
            ' eduFilePath.
            Shell("explorer /select, """ & IO.Path.Combine(sPath, "Этапы_формирования_компетенций_" & sFileName & ".xls") & """", AppWinStyle.NormalFocus)

        End If
        ' The final call resets the status text once the user has answered the prompt or hidemode
        ' has skipped it.
        DRUP.Form.StatusProgress(100, "", 2)
    End Sub

End Class
