' Builds a credit-transfer protocol from a FastReport template and saves it as a Word document. It
' fills dialog controls and parameters from MyPlanRow, PlanDS and Title, and splits credited plan
' lines into two tables by comparing studied hours with planned hours, filling each row through
' CreateRow_GARDARIX with a running number. Non-approving officials are registered as the "Commis"
' data source for the commission band. After Prepare, the user picks a folder, the report is
' exported to .docx, and Word is driven through late-bound COM to remove manual page breaks, set
' the default font and tighten table spacing before saving again. COpt_GARDARIX holds a shared
' cell format.
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR.CtrlWork
Imports System.Runtime.InteropServices.Marshal

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Export

Partial Public Class CRUP

    Public Sub CreateProtokol_GARDARIX()

        Dim ReportFile As String
        ' The template path comes from Main.CorPath, and a missing file stops the method before
        ' any report object is created.
        ReportFile = Main.CorPath("Dat\ProtokolReport_GARDARIX.frx")
        If Not System.IO.File.Exists(ReportFile) Then
            MsgBox("Не найден шаблон протокола! Путь: " & ReportFile, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim report1 As New FastReport.Report
        report1.Load(ReportFile)
        If report1 Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' BeginInit is paired with EndInit after Prepare, so all control, parameter and
        ' data-source changes happen inside this bracket.
        report1.BeginInit()

        Dim current_date As DateTime = Now.Date
        DirectCast(report1.FindObject("dtDate"), FastReport.Dialog.DateTimePickerControl).Value = current_date

        Dim t_file As FastReport.Dialog.TextBoxControl = DirectCast(report1.FindObject("txbNameFile"), FastReport.Dialog.TextBoxControl)
        ' A limit of 2 keeps only the first word as parts(0): for example "Ivanov Ivan Petrovich"
        ' gives "Ivanov", so the proposed file name becomes "ПротоколIvanov".
        Dim parts() As String = Split(Trim(GetStrValueIsDBNull(MyPlanRow!ФИО)), " ", 2)
        t_file.Text = "Протокол" & parts(0)

        Dim value As String = ""

        ' Credit types 1 and 4 are reported as перезачет and types 2 and 5 as переаттестация; if
        ' both occur, the result is "перезачет, переаттестация".
        If GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Select("ТипЗачета=1 or ТипЗачета=4").Length) > 0 Then
            value = value & "перезачет"
        End If
        If GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Select("ТипЗачета=2 or ТипЗачета=5").Length) > 0 Then
            value = value & If(value = "", "", ", ") & "переаттестация"
        End If

        report1.SetParameterValue("sZachAtt", value)

        'Вывод названия спецальности
        value = GetStrValueIsDBNull(Title.SpecCode)
        ' The result is the specialty code followed by the program name. The profile name, found
        ' through КодАктивногоООП, is appended only when the plan has profile rows.
        value = value + " " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow!КодООП))).Название)

        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            value = value + ", " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow!КодАктивногоООП))!Название)
        End If
        report1.SetParameterValue("sSpecName", value)

        'Вывод фамилии
        Dim t_FIO As FastReport.Dialog.TextBoxControl = DirectCast(report1.FindObject("txbFIORod"), FastReport.Dialog.TextBoxControl)
        t_FIO.Text = GetStrValueIsDBNull(MyPlanRow!ФИО)

        Dim table1 As FastReport.Table.TableObject = DirectCast(report1.FindObject("tbDiscAll"), FastReport.Table.TableObject)
        Dim table2 As FastReport.Table.TableObject = DirectCast(report1.FindObject("tDiscPart"), FastReport.Table.TableObject)

        ' Each index numbers the rows of its own table. The flags record which credit kinds appear
        ' in that table and later choose its heading text.
        Dim index1 As Integer = 0, index2 As Integer = 0
        Dim isPerez1 As Boolean = False, isPereatte1 As Boolean = False, isPerez2 As Boolean = False, isPereatte2 As Boolean = False

        Dim MyTable As System.Data.DataTable
        Dim MyRow As System.Data.DataRow
        Dim str_file As String, folder As System.Windows.Forms.FolderBrowserDialog

        ' Only lines with ТипПерезачета above zero are taken, excluding object types 5 and 1, and
        ' they are ordered by ДисциплинаКод so row numbers follow discipline order.
        For Each ps As ПланыСтрокиRow In CType(PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0", "ДисциплинаКод ASC"), ПланыСтрокиRow())

            ' Lines studied in full go to table1, partly studied lines go to table2, and lines
            ' with zero studied hours are skipped. For example, with 72 planned hours, 72 studied
            ' goes to table1, 36 to table2 and 0 to neither.
            If GetValueIsDBNull(ps!ЧасовПоПлану) = GetValueIsDBNull(ps!ЧасовИзучено) Then
                index1 = index1 + 1
                CreateRow_GARDARIX(table1, ps, index1)
                ' Only work kinds 50 and 1000 are checked. Because of ElseIf, a line matching both
                ' credit kinds sets only the re-crediting flag, but the flags still build up
                ' across all lines.
                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & ps.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and (ТипЗачета=1 or ТипЗачета=4)").Length > 0 Then
                    isPerez1 = True
                ElseIf PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & ps.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and (ТипЗачета=2 or ТипЗачета=5)").Length > 0 Then
                    isPereatte1 = True
                End If
            ElseIf GetValueIsDBNull(ps!ЧасовИзучено) > 0 Then
                index2 = index2 + 1
                CreateRow_GARDARIX(table2, ps, index2)

                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & ps.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and (ТипЗачета=1 or ТипЗачета=4)").Length > 0 Then
                    isPerez2 = True
                ElseIf PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & ps.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and (ТипЗачета=2 or ТипЗачета=5)").Length > 0 Then
                    isPereatte2 = True
                End If

            End If
        Next

        ' A table with no rows has its band hidden. Otherwise the heading is chosen from the two
        ' flags, and if neither is set, sZachAtt1 keeps the template's default.
        If index1 = 0 Then
            TryCast(report1.Report.FindObject("Data5"), FastReport.DataBand).Visible = False
        Else
            If isPerez1 And Not isPereatte1 Then
                report1.SetParameterValue("sZachAtt1", "Перезачет")
            ElseIf Not isPerez1 And isPereatte1 Then
                report1.SetParameterValue("sZachAtt1", "Переаттестация")
            ElseIf isPerez1 And isPereatte1 Then
                report1.SetParameterValue("sZachAtt1", "Перезачет и Переаттестация")
            End If
        End If

        If index2 = 0 Then
            TryCast(report1.Report.FindObject("Data1"), FastReport.DataBand).Visible = False
        Else
            If isPerez2 And Not isPereatte2 Then
                report1.SetParameterValue("sZachAtt2", "Перезачет")
            ElseIf Not isPerez2 And isPereatte2 Then
                report1.SetParameterValue("sZachAtt2", "Переаттестация")
            ElseIf isPerez2 And isPereatte2 Then
                report1.SetParameterValue("sZachAtt2", "Перезачет и Переаттестация")
            End If
        End If

        value = ""
        Dim str_Soglas() As ДолжЛица_ПланыRow

        ' Exit For means only the first approving official fills the chair parameters. Rank and
        ' position are joined with ", ", and the separator is dropped when the rank is empty.
        For Each dljl_tu As ДолжЛица_ПланыRow In CType(PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True"), ДолжЛица_ПланыRow())
            value = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(dljl_tu!КодДолжЛица)))!Звание)
            value = value + If(value = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(dljl_tu!КодДолжЛица)))!Должность)
            Dim fio As Object = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(dljl_tu!КодДолжЛица))!ФИО)
            report1.SetParameterValue("sPredZv", value)
            report1.SetParameterValue("sPredFIO", fio)
            Exit For
        Next

        ' Officials who did not approve become the commission list, one row each, with the same
        ' rank and position format.
        str_Soglas = CType(PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False"), ДолжЛица_ПланыRow())

        MyTable = New System.Data.DataTable
        MyRow = Nothing
        MyTable.Columns.Add("Zvanie", System.Type.GetType("System.String"))
        MyTable.Columns.Add("FIO", System.Type.GetType("System.String"))

        For Each dljl_st As ДолжЛица_ПланыRow In str_Soglas
            value = ""
            value = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(dljl_st!КодДолжЛица)))!Звание)
            value = value + If(value = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(dljl_st!КодДолжЛица)))!Должность)
            MyRow = MyTable.NewRow()

            MyRow!Zvanie = value
            MyRow!FIO = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dljl_st!КодДолжЛица)))!ФИО)
            MyTable.Rows.Add(MyRow)
        Next

        ' The table is registered, enabled, and bound to the dtCommis band explicitly, so the band
        ' prints one line per commission member.
        report1.RegisterData(MyTable.DefaultView, "Commis")
        report1.GetDataSource("Commis").Enabled = True
        TryCast(report1.Report.FindObject("dtCommis"), FastReport.DataBand).DataSource = report1.Report.GetDataSource("Commis")

        ' If preparation fails, the method returns without export, and EndInit is not reached.
        If Not report1.Prepare() Then Exit Sub
        report1.EndInit()

        str_file = ""

        ' If the text box is empty, "Протокол" is used as the file name.
        If t_file.Text = "" Then
            str_file = "Протокол"
        Else
            str_file = t_file.Text
        End If

        value = ""

        folder = New System.Windows.Forms.FolderBrowserDialog
        ' Cancelling the folder dialog skips export and Word processing, so the prepared report is
        ' simply discarded.
        If (folder.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            value = folder.SelectedPath
            ' ZamenaSymbols is applied to the name before it is joined to the chosen folder, and
            ' the same base path is reused for export, open and save.
            str_file = ZamenaSymbols(str_file)
            value = value & "\" & str_file
            Dim exp As New FastReport.Export.OoXML.Word2007Export
            exp.Wysiwyg = True
            exp.MatrixBased = True
            exp.Export(report1, value & ".docx")

            Dim WordApp As Object
            ' Word is created late-bound, so a Word installation is needed at run time, and the
            ' calls on it are resolved only when run.
            WordApp = CreateObject("Word.Application")
            WordApp.Visible = False

            WordApp.Documents.Open(value & ".docx")

            Dim content As Object
            content = WordApp.Documents(1).Content
            content.Find.ClearFormatting()
            content.Find.Forward = True
            ' "^m" is Word's search code for a manual page break. After each successful Execute,
            ' content narrows to the match, so setting its text to "" deletes that break, and the
            ' loop searches again until nothing is found.
            content.Find.Text = "^m"
            content.Find.Execute()
            Dim i As Integer = 0

            While content.Find.Found = True
                i = i + 1
                If i > 0 Then
                    content.Text = ""
                End If
                content.Find.Execute()
            End While
            ' Style -1 is Word's Normal style, so the font change reaches all text that uses the
            ' default style.
            WordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            WordApp.ActiveDocument.Styles(-1).Font.Size = 10
            Dim tableObj As Object
            For Each tableObj In WordApp.ActiveDocument.Tables
                With tableObj.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    ' Rule 0 is single line spacing. Together with zero space before and after,
                    ' this tightens the table rows that the export produces.
                    .LineSpacingRule = 0
                End With
                tableObj.Rows.HeightRule = 0 ' wdRowHeightAuto
            Next
            ' The document is saved over the exported file, then closed, and Word is quit so no
            ' hidden instance stays open.
            WordApp.ActiveDocument.SaveAs(value & ".docx")
            WordApp.ActiveDocument.Close()
            WordApp.Quit()
            WordApp = Nothing
        End If

    End Sub

    Private Sub COpt_GARDARIX(ByRef cell As FastReport.Table.TableCell)
        ' The cell format is Times New Roman 10 with word wrap, centred both ways, and borders on
        ' all sides. A new Font object is created on each call.
        Dim _font = New System.Drawing.Font("Times New Roman", 10.0F)
        cell.Font = _font
        cell.WordWrap = True
        cell.VertAlign = FastReport.VertAlign.Center
        cell.HorzAlign = FastReport.HorzAlign.Center
        cell.Border.Lines = FastReport.BorderLines.All
    End Sub

End Class
