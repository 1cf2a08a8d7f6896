' Builds the re-credit and re-attestation protocol from a FastReport template and saves it as a
' Word document in a folder the user picks. CreateProtokol_BELRORO reads the current plan row,
' PlanDS and the plan flags into report parameters and dialog fields. It passes the selected
' discipline rows through CreateRow_BELRORO into two template tables, hiding the band of a table
' with no rows. It also registers the commission list as a data source. After Prepare, the report
' is exported to .docx, and Word is then driven by late-bound COM to remove manual page breaks and
' tighten fonts and table spacing.
Imports FastReport
Imports FastReport.Table
Imports FastReport.Utils
Imports FastReport.Data
Imports FastReport.Export.Html
Imports FastReport.Export.RTF
Imports FastReport.Export.Pdf
Imports FastReport.Export.OoXML
Imports FastReport.Dialog
Imports FastReport.Export
Imports System.Drawing
Imports System.Windows.Forms

Imports System.Data.OleDb

Imports System.IO
Imports SOLBEFEN
Imports DRANOLOR


Partial Public Class CRUP

    ''' <summary>
    ''' Создание протокола. Отчет переаттестации / перезачета BELRORO
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateProtokol_BELRORO()

        'Путь к файлу отчета
        Dim sPathReport As String = Main.CorPath("Dat\ProtokolReport_BELRORO.frx")

        'Проверка наличия файла отчета
        If System.IO.File.Exists(sPathReport) = False Then
            ' Without the template nothing is built, so the method stops after the message.
            MsgBox("Не найден шаблон протокола! Путь: " + sPathReport, MsgBoxStyle.Critical)
            Exit Sub
        End If

        'Инициализация шаблона отчета
        Dim Report As New Report()
        'Загрузка шаблона отчета
        Report.Load(sPathReport)

        'Проверка загрузки шаблона отчета
        If Report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        'Блокировка отчета, чтобы его можно было изменять
        Report.BeginInit()

        ' The template must define the dialog controls dtDate, txbNameFile and txbFIORod, because
        ' each found object is used directly. The date defaults to today.
        Dim dtDate As FastReport.Dialog.DateTimePickerControl = CType(Report.FindObject("dtDate"), Dialog.DateTimePickerControl) 'Поле "Дата" для модального окна
        Dim Dat As Date = Now.Date
        dtDate.Value = Dat

        Dim txbNameFile As FastReport.Dialog.TextBoxControl = CType(Report.FindObject("txbNameFile"), Dialog.TextBoxControl) 'Поле ввода части имени файла
        ' Split with a limit of 2 keeps only the first word of ФИО, so "A B C" gives the file name
        ' part "ПротоколA". An empty ФИО yields a single empty element, giving just "Протокол".
        Dim tStr1() As String = Split(Trim(GetStrValueIsDBNull(MyPlanRow.Item("ФИО"))), " ", 2)
        txbNameFile.Text = "Протокол" + tStr1(0)

        Dim txbFIORod As FastReport.Dialog.TextBoxControl = CType(Report.FindObject("txbFIORod"), Dialog.TextBoxControl) 'Поле "ФИО"
        txbFIORod.Text = GetStrValueIsDBNull(MyPlanRow.Item("ФИО"))

        Dim tStr As String = ""
        ' sZachAtt is always sent as an empty string.
        Report.SetParameterValue("sZachAtt", tStr)

        ' Specialty line: the spec code, then the name of the ООП referenced by КодООП, and, when
        ' ПланыПрофили has rows, ", " plus the name of the ООП in КодАктивногоООП. This gives
        ' "code name, profile".
        tStr = GetStrValueIsDBNull(Me.Title.SpecCode)
        tStr = tStr + " " + GetStrValueIsDBNull((PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))
        If (PlanDS.ПланыПрофили.Rows.Count > 0) Then
            tStr += ", " + GetStrValueIsDBNull((PlanDS.ООП.FindByКод((GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))))("Название")))
        End If
        Report.SetParameterValue("sSpecName", tStr)

        If (Me.EduSpec = True) Then
            Report.SetParameterValue("sSpecRod", "специальности")
        Else
            Report.SetParameterValue("sSpecRod", "направлению подготовки")
        End If

        ' The checks run in order: specialist, then bachelor, then master. If no flag is set,
        ' sUrov keeps whatever value the template holds.
        If (Me.EduSpec = True) Then
            Report.SetParameterValue("sUrov", "уровень специалитета")
        Else
            If (Me.EduBak = True) Then
                Report.SetParameterValue("sUrov", "уровень бакалавриата")
            Else
                If (Me.EduMag = True) Then
                    Report.SetParameterValue("sUrov", "уровень магистратуры")
                End If
            End If
        End If

        If (IsDBNull(MyPlanRow.Item("Квалификация")) = False) Then
            Report.SetParameterValue("strKvalif", MyPlanRow.Item("Квалификация"))
        End If

        ' A null Сокращённое leaves both sUskor parameters unset. True selects the accelerated
        ' wording, and False selects the individual-plan wording.
        If (IsDBNull(MyPlanRow.Item("Сокращённое")) = False) Then
            If (MyPlanRow.Item("Сокращённое")) Then
                Report.SetParameterValue("sUskor", "ускоренное обучение")
                Report.SetParameterValue("sUskor2", "ускоренное")
            Else
                Report.SetParameterValue("sUskor", "индивидуальный план")
                Report.SetParameterValue("sUskor2", "по индивидуальному учебному плану")
            End If
        End If

        Report.SetParameterValue("sSrok", Me.SrokNice(Nothing, True, 0))

        Dim fPerezach As Boolean = False
        Dim fPereAtt As Boolean = False

        ' Re-credit exists when any plan row other than object types 5 and 1 has ТипПерезачета 1
        ' or 4, or any ПереаттестацияДетали row has ТипЗачета 1 or 4. The re-attestation test
        ' below uses types 2 and 5 in the same way.
        If (PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and (ТипПерезачета=1 or ТипПерезачета=4)").Length > 0 Or Me.PlanDS.ПереаттестацияДетали.Select("ТипЗачета=1 or ТипЗачета=4").Length > 0) Then
            fPerezach = True
        Else
            fPerezach = False
        End If

        If (PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and (ТипПерезачета=2 or ТипПерезачета=5)").Length > 0 Or (Me.PlanDS.ПереаттестацияДетали.Select("ТипЗачета=2 or ТипЗачета=5").Length > 0)) Then
            fPereAtt = True
        Else
            fPereAtt = False
        End If

        ' sNumPereAtt is "2" when a re-credit table precedes the re-attestation one, otherwise
        ' "1".
        Report.SetParameterValue("sNumPereAtt", If(fPerezach = True, "2", "1"))


        ' With TypeReduce = 2, rows are taken by any non-zero ТипПерезачета and filtered by their
        ' detail records. This flag is also passed to CreateRow_BELRORO as bDetail.
        Dim cFF As Boolean = False
        If (Me.TypeReduce = 2) Then cFF = True

        'Таблица для не перезачтенных по результатам перезачеты таблиц
        Dim TablePerez As FastReport.Table.TableObject

        If (fPerezach = True) Then 'Если есть строки для перезачета
            Dim dsS As dsSOLBEFEN.ПланыСтрокиRow() = Nothing
            If (cFF = False) Then
                dsS = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and (ТипПерезачета=1 or ТипПерезачета=4)", "ДисциплинаКод ASC")
            Else
                dsS = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and IsNull(ТипПерезачета,0)<>0", "ДисциплинаКод ASC")
            End If
            TablePerez = CType(Report.FindObject("TablePerez"), FastReport.Table.TableObject)
            Dim iCount As Integer = 1 'Номер строки
            For Each MyRowS As dsSOLBEFEN.ПланыСтрокиRow In dsS
                ' In the detail mode, a row is added only if ПереаттестацияДетали has a record for
                ' its Код with ТипЗачета 1 or 4. iCount grows only on added rows, so three
                ' selected rows with the middle one skipped are numbered 1 and 2.
                If Not cFF = True OrElse Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & MyRowS.Код & " and (ТипЗачета=1 or ТипЗачета=4)").Length <> 0 Then
                    CreateRow_BELRORO(TablePerez, MyRowS, iCount, cFF)
                    iCount += 1
                End If

            Next MyRowS
        Else
            ' The DataPerez band is hidden so the empty re-credit table is not printed.
            TryCast(Report.Report.FindObject("DataPerez"), DataBand).Visible = False
        End If

        If (fPereAtt = True) Then 'Если есть Аттестованные/ложные строки
            Dim dsS As dsSOLBEFEN.ПланыСтрокиRow() = Nothing
            If (cFF = False) Then
                dsS = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and (ТипПерезачета=2 or ТипПерезачета=5)", "ДисциплинаКод ASC")
            Else
                dsS = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" + CStr(5) + " and ТипОбъекта<>" + CStr(1) + " and IsNull(ТипПерезачета,0)<>0", "ДисциплинаКод ASC")
            End If
            Dim TablePereAtt As FastReport.Table.TableObject = CType(Report.FindObject("TablePereAtt"), FastReport.Table.TableObject)
            Dim iCount As Integer = 1 'Номер строки
            For Each MyRowS As dsSOLBEFEN.ПланыСтрокиRow In dsS
                ' Same filter as for re-credit, but with ТипЗачета 2 or 5, numbering from 1 again.
                If Not cFF = True OrElse Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & MyRowS.Код & " and (ТипЗачета=2 or ТипЗачета=5)").Length <> 0 Then
                    CreateRow_BELRORO(TablePereAtt, MyRowS, iCount, cFF)
                    iCount += 1
                End If
            Next MyRowS
        Else
            TryCast(Report.Report.FindObject("DataPereAtt"), DataBand).Visible = False
        End If

        'Таблица председателя аттестационной комиссии

        tStr = ""

        ' Two-column source for the commission block: the left label and a "ФИО, Звание,
        ' Должность" line. Empty parts add no comma at the start.
        Dim dtPredsed As New DataTable
        Dim DRS As DataRow = Nothing

        dtPredsed.Columns.Add("Left", Type.GetType("System.String"))
        dtPredsed.Columns.Add("FIO", Type.GetType("System.String"))

        ' Only the first approving official (Тип=1, Утвердил=True) becomes the chairman row,
        ' because Exit For leaves the loop after one row.
        For Each MyRow As dsSOLBEFEN.ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            '---- ПРЕДСЕДАТЕЛЬ ЭКЗАМ КОМИСИИ
            tStr = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(MyRow.Item("КодДолжЛица")))("ФИО"))
            '---- ЗВАНИЕ
            tStr = tStr + If(tStr = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(MyRow.Item("КодДолжЛица")))("Звание"))
            '----- ДОЛЖНОСТЬ
            tStr = tStr + If(tStr = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(MyRow.Item("КодДолжЛица")))("Должность"))
            DRS = dtPredsed.NewRow
            DRS("Left") = "Председатель аттестационной комиссии"
            DRS("FIO") = tStr
            dtPredsed.Rows.Add(DRS)
            Exit For
        Next MyRow

        tStr = ""
        Dim Commis() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
        Dim I As Integer = 1
        For Each MyRow As dsSOLBEFEN.ДолжЛица_ПланыRow In Commis
            '---- ЧЛЕН КОМИСИИ
            tStr = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(MyRow.Item("КодДолжЛица")))("ФИО"))
            '---- ЗВАНИЕ
            tStr = tStr + If(tStr = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(MyRow.Item("КодДолжЛица")))("Звание"))
            '----- ДОЛЖНОСТЬ
            tStr = tStr + If(tStr = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(MyRow.Item("КодДолжЛица")))("Должность"))
            DRS = dtPredsed.NewRow
            ' The label is printed only on the first member row. One chairman and three members
            ' give the left column "Председатель аттестационной комиссии", "Члены комиссии", "",
            ' "".
            DRS("Left") = If(I = 1, "Члены комиссии", "")
            DRS("FIO") = tStr
            dtPredsed.Rows.Add(DRS)
            I += 1
        Next MyRow

        'Регистрация источника данных
        Report.RegisterData(dtPredsed.DefaultView, "Commis")
        ' The registered source must be enabled and bound to the dtCommis band, or the band has no
        ' rows to print.
        Report.GetDataSource("Commis").Enabled = True
        TryCast(Report.Report.FindObject("dtCommis"), DataBand).DataSource = Report.Report.GetDataSource("Commis")

        ' If Prepare fails, the report is closed and disposed without asking for a folder or
        ' writing a file.
        If Not Report.Prepare() Then
            Report.EndInit()
            Report.Dispose()
            Exit Sub
        End If

        Report.EndInit()

        Dim FileName As String = ""
        ' When the text typed in the dialog becomes empty after ZamenaSymbols, "Протокол" is used
        ' as the name.
        If ZamenaSymbols(txbNameFile.Text) = "" Then
            FileName = "Протокол"
        Else
            FileName = ZamenaSymbols(txbNameFile.Text)
        End If

        Dim str As String = ""
        Dim fDialog As New FolderBrowserDialog
        If fDialog.ShowDialog() = DialogResult.OK Then
            str = fDialog.SelectedPath
            FileName = ZamenaSymbols(FileName)
            str = str + "\" + FileName


            ' Wysiwyg and MatrixBased place objects on a layout grid, so the .docx matches the
            ' prepared pages. Word then post-processes that file.
            Dim WordExport As Word2007Export = New Word2007Export()
            WordExport.Wysiwyg = True
            WordExport.MatrixBased = True

            WordExport.Export(Report, str + ".docx")


            ' создаем объект Word
            Dim app As Object
            ' Late-bound creation needs Word registered as a COM server on the machine. All later
            ' calls on app resolve at run time.
            app = CreateObject("Word.Application")
            ' делаем его невидимым
            app.Visible = False

            ' открываем документ
            app.Documents.Open(str + ".docx")
            'к нашему документу
            Dim GD As Object
            'текст документа
            GD = app.Documents(1).Content
            'то что меняем на что
            GD.Find.ClearFormatting()
            ' "^m" is Word's Find code for a manual page break. After a successful Execute, GD is
            ' narrowed to the match, so clearing its text deletes that break.
            GD.Find.Forward = True
            GD.Find.Text = "^m"

            GD.Find.Execute()
            Dim iFound As Integer
            iFound = 0
            'если мы успешно что-то нашли в документе
            While GD.Find.Found = True
                iFound += 1

                If iFound > 0 Then
                    'заменяем
                    GD.Text = ""
                End If

                ' Searching again from the shortened range removes every page break until Found
                ' turns False.
                GD.Find.Execute()

            End While

            ' Style -1 is Word's Normal style, so text that inherits it is shown in Times New
            ' Roman at 9 pt.
            app.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            app.ActiveDocument.Styles(-1).Font.Size = 9

            ' In every table, spacing is removed and line spacing set to single (rule 0), and row
            ' heights are set to rule 0, auto, so rows shrink to their text.
            For Each tbl In app.ActiveDocument.Tables
                With tbl.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                tbl.Rows.HeightRule = 0
            Next

            'Сохраняем и закрываем
            app.ActiveDocument.SaveAs(str + ".docx")
            app.ActiveDocument.Close()
            app.Quit()
            app = Nothing

            'сообщение (документ создан)
            MsgBox("Протокол успешно создан в папке: " + str + ".docx", MsgBoxStyle.Information)
        End If

        ' The report is disposed also when the folder dialog is cancelled, in which case no file
        ' is written.
        Report.Dispose()

    End Sub

    ''' <summary>
    ''' Sets a table cell to Times New Roman 9 pt with word wrap, centering, borders on all four
    ''' sides and a single-space text.
    ''' </summary>
    Private Sub COpt_BELRORO(ByRef cell As TableCell)
        Dim Font As Drawing.Font = New Drawing.Font("Times New Roman", 9)
        cell.Font = Font 'Шрифт текста в ячейке
        cell.WordWrap = True 'Возможность переноса строк
        cell.VertAlign = VertAlign.Center 'Выравнивание по высоте ячейки
        cell.HorzAlign = HorzAlign.Center 'Выравнивание по ширине ячейки
        cell.Border.Lines = BorderLines.Right Or BorderLines.Top Or BorderLines.Left Or BorderLines.Bottom 'Задание границ
        cell.Text = " "
    End Sub

    ''' <summary>
    ''' One row of the re-credit or re-attestation table: the protocol has the columns of the MIPA
    ''' one, so the row is built by CreateRow_MIPA (bDetail: grades from ПереаттестацияДетали).
    ''' </summary>
    Private Sub CreateRow_BELRORO(ByRef tb As FastReport.Table.TableObject, ByVal disc As dsSOLBEFEN.ПланыСтрокиRow, ByRef ind As Integer, ByVal bDetail As Boolean)
        CreateRow_MIPA(tb, disc, ind, bDetail)
    End Sub

End Class
