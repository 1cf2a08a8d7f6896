' Builds a recertification protocol report from a FastReport template. CreateProtokol_FENDELIO
' loads the .frx file and fills its parameters, dialog controls and commission table from PlanDS
' and MyPlanRow. It then selects plan rows for the discipline tables and shows the report.
' TypeReduce decides the selection: when it is 2, the details in ПереаттестацияДетали decide which
' plan rows appear, otherwise each row's ТипПерезачета does. Each selected row goes to
' CreateRowTable_FENDELIO for two tables, with a shared running number. CreateRowTable_IDK is a
' separate row builder, and date cells hold expressions over the dtDate and dtRazn pickers, which
' are set to today before the report is shown.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient

Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR

Imports DevExpress.XtraEditors.XtraMessageBox
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Public Class CRUP




    ''' <summary>
    ''' Appends one discipline block to dt: the name, the studied amount and the remaining amount,
    ''' plus one line per matching work-type detail. When a discipline has several details, the
    ''' first three cells span all of its lines. When it has none, the block is a single row with
    ''' only three cells.
    ''' </summary>
    Public Sub CreateRowTable_IDK(ByRef dt As FastReport.Table.TableObject, ByVal dis As ПланыСтрокиRow, ByVal FK As СправочникВидыРаботDataTable, ByVal font As Font)
        ' False while the first detail is written into the row created above; after that, each
        ' further detail opens its own row.
        Dim FirstRow As Boolean = False
        Dim row As FastReport.Table.TableRow = New FastReport.Table.TableRow
        dt.Rows.Add(row)
        row.AutoSize = True
        Dim cell As FastReport.Table.TableCell

        Dim c0 As FastReport.Table.TableCell = New FastReport.Table.TableCell 'дисциплина
        row.AddChild(c0)
        c0.WordWrap = True
        c0.Font = font
        c0.Text = dis.Дисциплина
        c0.VertAlign = FastReport.VertAlign.Center

        c0.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        Dim cЗЕТзачет As FastReport.Table.TableCell = New FastReport.Table.TableCell
        row.AddChild(cЗЕТзачет)
        cЗЕТзачет.Font = font

        ' With TypeReduce 2 the studied amount is summed from details: code 50 gives ZET and code
        ' 1000 gives hours. If the hour sum is 0, hours are derived as ZET times ЧасовВЗЕТ; for
        ' example, 3 ZET and 0 hours at 36 hours per ZET gives "(3зет/108час)".
        If TypeReduce = 2 Then
            cЗЕТзачет.Text = "(" & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) & "зет/" & _
                         If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000")) <> 0, _
                         PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000"), _
                         GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) * _
                         GetValueIsDBNull(dis("ЧасовВЗЕТ"))) & "час)"

        Else
            cЗЕТзачет.Text = "(" & GetValueIsDBNull(dis("ЗЕТизучено")) & "зет/" & GetValueIsDBNull(dis("ЧасовИзучено")) & "час)"
        End If
        cЗЕТзачет.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        cЗЕТзачет.HorzAlign = FastReport.HorzAlign.Center
        cЗЕТзачет.VertAlign = FastReport.VertAlign.Center

        Dim cЗЕТнеобходимое As FastReport.Table.TableCell = New FastReport.Table.TableCell 'свг
        cЗЕТнеобходимое.Font = font
        row.AddChild(cЗЕТнеобходимое)
        ' Subtraction binds tighter than &, so each difference is computed before concatenation;
        ' for example, ЗЕТфакт 5, ЗЕТизучено 3, ЧасовПоПлану 180 and ЧасовИзучено 108 give
        ' "(2зет/72час)".
        cЗЕТнеобходимое.Text = "(" & GetValueIsDBNull(dis("ЗЕТфакт")) - GetValueIsDBNull(dis("ЗЕТизучено")) & "зет/" & GetValueIsDBNull(dis("ЧасовПоПлану")) - GetValueIsDBNull(dis("ЧасовИзучено")) & "час)"
        cЗЕТнеобходимое.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        cЗЕТнеобходимое.HorzAlign = FastReport.HorzAlign.Center
        cЗЕТнеобходимое.VertAlign = FastReport.VertAlign.Center


        ' Takes only this row's details with a work code from 1 to 49 and ТипЗачета 3.
        For Each d As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот>0 and ТипЗачета=3", "КодСтроки ASC")
            ' For the second and later details, a new row starts with three empty cells under the
            ' merged columns, and each merged cell's RowSpan grows by one, so three details end
            ' with RowSpan 3.
            If FirstRow Then
                row = New FastReport.Table.TableRow
                dt.Rows.Add(row)
                row.AutoSize = True
                NullCell(row, font)
                c0.RowSpan = c0.RowSpan + 1
                NullCell(row, font)
                cЗЕТзачет.RowSpan = cЗЕТзачет.RowSpan + 1
                NullCell(row, font)
                cЗЕТнеобходимое.RowSpan = cЗЕТнеобходимое.RowSpan + 1
            End If
            cell = New FastReport.Table.TableCell 'вид
            cell.Font = font
            row.AddChild(cell)
            cell.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
            cell.HorzAlign = FastReport.HorzAlign.Center
            cell.VertAlign = FastReport.VertAlign.Center
            ' Turns the detail's work code into its name through the FK lookup table.
            cell.Text = GetStrValueIsDBNull(FK.FindByКод(GetStrValueIsDBNull(d("КодВидаРабот")))("Название"))
            cell = New FastReport.Table.TableCell 'дата
            cell.Font = font
            row.AddChild(cell)
            cell.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
            cell.HorzAlign = FastReport.HorzAlign.Center
            cell.VertAlign = FastReport.VertAlign.Center
            ' Holds a report expression rather than a value; it is evaluated when the report runs,
            ' from the dtRazn picker.
            cell.Text = "[FormatDateTime(dtRazn.Value)]"
            ' Pads the row with three empty cells for the remaining columns.
            For i As Integer = 1 To 3
                NullCell(row, font)
            Next
            FirstRow = True
        Next
    End Sub

    Public Sub CreateProtokol_FENDELIO()
        Dim fn As String = CorPath("Dat\ProtokolReport_FENDELIO.frx")
        ' Without the template nothing can be built, so the user is told the path and the method
        ' returns.
        If Not System.IO.File.Exists(fn) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & fn, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim frx As New FastReport.Report
        frx.Load(fn)
        If frx Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        frx.BeginInit()
        Dim i As Integer = 1
        Dim mas As ДолжЛица_ПланыRow()

        Dim rsd0 As FastReport.Table.TableObject
        Dim row0 As FastReport.Table.TableRow
        Dim cell0 As FastReport.Table.TableCell

        ' Approving chairman rows fill Cell134 and strNamePred; if several rows match, the last
        ' one processed wins.
        For Each d As ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            Dim cel As New FastReport.Table.TableCell 'ФИО председателя
            cel = CType(frx.FindObject("Cell134"), FastReport.Table.TableCell)
            cel.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(d("КодДолжЛица")))("ФИО")) + ", " + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(d("КодДолжЛица")))("Должность"))
            frx.SetParameterValue("strNamePred", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(d("КодДолжЛица")))("ФИО")))
        Next

        ' The other commission members, excluding the approver, become rows of tComis1 in the
        ' order Select returns them.
        mas = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
        rsd0 = CType(frx.FindObject("tComis1"), FastReport.Table.TableObject)

        For Each d As ДолжЛица_ПланыRow In mas
            row0 = New FastReport.Table.TableRow
            rsd0.Rows.Add(row0)
            row0.AutoSize = True
            cell0 = New FastReport.Table.TableCell  'вид
            row0.AddChild(cell0)
            cell0.Font = New Font("Arial", 12)

            cell0.HorzAlign = FastReport.HorzAlign.Left
            cell0.VertAlign = FastReport.VertAlign.Center
            ' The first row carries the members heading, middle rows get a blank label and the
            ' last row the secretary label. With three members this gives heading, blank,
            ' secretary; with one member the heading wins because i = 1 is checked first.
            If i = 1 Then
                cell0.Text = "Члены аттестационной комиссии:"
            ElseIf i < mas.Length And i > 1 Then
                cell0.Text = " "
            ElseIf i = mas.Length Then
                cell0.Text = "Секретарь комиссии"
            End If

            cell0 = New FastReport.Table.TableCell  'вид
            row0.AddChild(cell0)
            cell0.Font = New Font("Arial", 12)

            cell0.HorzAlign = FastReport.HorzAlign.Left
            cell0.VertAlign = FastReport.VertAlign.Center
            cell0.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(d("КодДолжЛица")))("ФИО")) + ", " + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(d("КодДолжЛица")))("Должность"))
            i += 1
        Next

        cell0 = New FastReport.Table.TableCell
            cell0 = CType(frx.FindObject("Cell150"), FastReport.Table.TableCell)
            ' Date expression read from the dtDate picker when the report runs.
            cell0.Text = "[FormatDateTime(dtDate.Value)]"

            ' When CountS is positive, the semester number control and its label are hidden and
            ' sNumSem is cleared.
            If CountS > 0 Then 'номер семестра
                Dim nud As New FastReport.Dialog.NumericUpDownControl
                nud = CType(frx.FindObject("NumericUpDown1"), FastReport.Dialog.NumericUpDownControl)
                nud.Visible = False
                nud.Enabled = False
                nud.Value = 0
                Dim l As New FastReport.Dialog.LabelControl
                l = CType(frx.FindObject("Label23"), FastReport.Dialog.LabelControl)
                l.Visible = False
            frx.SetParameterValue("sNumSem", "")
            End If

        If MyPlanRow.Сокращённое Then
            frx.SetParameterValue("TypeReport", "ускоренное обучение по индивидуальному учебному плану")
        Else
            frx.SetParameterValue("TypeReport", "обучение по индивидуальному учебному плану")
        End If

        ' FormType values other than 1, 2 or 3 leave sFormType untouched.
        Select Case FormType
            Case 1
                frx.SetParameterValue("sFormType", "очной")
            Case 3
                frx.SetParameterValue("sFormType", "очно-заочной")
            Case 2
                frx.SetParameterValue("sFormType", "заочной")
        End Select

        Dim s2 As String = ""

        ' Any failure in the faculty lookup leaves s2 empty, so sFaculty is still set.
        Try
            s2 = PlanDS.Факультеты.FindByКод(MyPlanRow.КодФакультета).Факультет
        Catch ex As Exception
        End Try

        frx.SetParameterValue("sFaculty", s2)
        If Not IsDBNull(MyPlanRow("КодОрганизации")) Then
            frx.SetParameterValue("strNameOrg", PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow("КодОрганизации"))).Полное_название)
        Else
            frx.SetParameterValue("strNameOrg", "")
        End If
        frx.SetParameterValue("sStudentFIO", GetStrValueIsDBNull(MyPlanRow("ФИО")))
        frx.SetParameterValue("sSpecCode", Title.SpecCode)
        ' sSpecName is set only when the plan has a programme code.
        If GetStrValueIsDBNull(MyPlanRow("КодООП")) <> "" Then
            frx.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))
        End If
        ' With no profile rows the profile name is blank; otherwise it comes from the active
        ' programme code.
        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            frx.SetParameterValue("sProfilName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
        Else
            frx.SetParameterValue("sProfilName", "")
        End If

        ' Both pickers start at today, and the dtDate and dtRazn expressions in the table cells
        ' read them.
        Dim n_dat As Date = Now.Date
        Dim n_date As FastReport.Dialog.DateTimePickerControl
        n_date = CType(frx.FindObject("dtDate"), FastReport.Dialog.DateTimePickerControl)
        n_date.Value = n_dat
        n_date = New FastReport.Dialog.DateTimePickerControl
        n_date = CType(frx.FindObject("dtRazn"), FastReport.Dialog.DateTimePickerControl)
        n_date.Value = n_dat

        If EduSpec Then
            frx.SetParameterValue("sSpecDP", "специальности")
            frx.SetParameterValue("sSpecDP1", "специализация")
            frx.SetParameterValue("sSpecIm", "специализация")
        Else
            frx.SetParameterValue("sSpecDP", "направлению подготовки")
            frx.SetParameterValue("sSpecDP1", "направленность (профиль) программы")
            frx.SetParameterValue("sSpecIm", "направление подготовки")
        End If

        frx.SetParameterValue("sYear", GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))
        frx.SetParameterValue("sSrok", GetStrValueIsDBNull(MyPlanRow("СрокОбучения")))

        Dim n_tb As FastReport.Dialog.TextBoxControl
        ' The same full name goes into all four name boxes.
        n_tb = CType(frx.FindObject("txbFIOIm"), FastReport.Dialog.TextBoxControl)
        n_tb.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        n_tb = New FastReport.Dialog.TextBoxControl
        n_tb = CType(frx.FindObject("txbFIORod"), FastReport.Dialog.TextBoxControl)
        n_tb.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        n_tb = CType(frx.FindObject("txbFIODat"), FastReport.Dialog.TextBoxControl)
        n_tb.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        n_tb = CType(frx.FindObject("txbFIOVin"), FastReport.Dialog.TextBoxControl)
        n_tb.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))

        Dim d0, d1 As String
        d0 = "" : d1 = ""
        ' Object types 5 and 1 are always excluded. Otherwise d0 takes credit types 1, 2, 4 and 5
        ' and d1 takes type 3, while with TypeReduce 2 both take any positive type and are
        ' narrowed below.
        If TypeReduce <> 2 Then

            d0 = "ТипОбъекта<>" & 5 _
               & " and ТипОбъекта<>" & 1 & " and (" & _
           "ТипПерезачета=" & 1 _
           & " or ТипПерезачета=" & 4 _
           & " or ТипПерезачета=" & 5 _
           & " or ТипПерезачета=" & 2 & ")"


            d1 = "ТипОбъекта<>" & 5 _
               & " and ТипОбъекта<>" & 1 _
               & " and ТипПерезачета=" & 3
        Else
            d0 = "ТипОбъекта<>" & 5 _
               & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0"

            d1 = "ТипОбъекта<>" & 5 _
               & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0"

        End If

        Dim pristr0 As ПланыСтрокиRow() = PlanDS.ПланыСтроки.Select(d0, "ДисциплинаКод ASC")
            Dim pristr1 As ПланыСтрокиRow() = PlanDS.ПланыСтроки.Select(d1, "ДисциплинаКод ASC")


            If TypeReduce = 2 Then
                'удаление реальных зачетов из переаттестованных строк
                i = pristr0.Length - 1
                While i >= 0
                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pristr0(i).Код & " and ТипЗачета <> 3").Length = 0 Then
                        pristr0(i) = Nothing
                    End If
                    i -= 1
                End While

                i = pristr1.Length - 1
                While i >= 0
                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pristr1(i).Код & " and ТипЗачета = 3").Length = 0 Then
                        pristr1(i) = Nothing
                    End If
                    i -= 1
                End While
            End If


            Dim SprVR As СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
            ' Length also counts entries blanked above. In offline mode the work-type table is
            ' taken from a freshly built workspace instead of PlanDS.
            If pristr1.Length > 0 And OfflineDB Then
                SprVR = (New SOLBEFEN.clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing)).plds.СправочникВидыРабот
            End If
            Dim n As Integer = 0
            Dim rs As FastReport.Table.TableObject
            Dim rse As FastReport.Table.TableObject
            rs = CType(frx.FindObject("tbDiscPereatt"), FastReport.Table.TableObject)
            rse = CType(frx.FindObject("dtSecond"), FastReport.Table.TableObject)

            For Each m As ПланыСтрокиRow In pristr0
                If Not m Is Nothing Then
                ' The first test always holds for d0 rows, given the filter; the second repeats
                ' the check used for blanking. Because VB And does not short-circuit, the Select
                ' runs in both modes.
                If (TypeReduce <> 2 And m.ТипПерезачета <> 3) Or
                        (TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & m.Код & " and ТипЗачета <> 3").Length > 0) Then
                        n += 1
                        ' Both tables receive the same row with the same number n, so their
                        ' numbering stays in step.
                        CreateRowTable_FENDELIO(rs, m, n, SprVR, New Font("Arial", 12))
                        CreateRowTable_FENDELIO(rse, m, n, SprVR, New Font("Arial", 12))

                    End If
                End If
            Next

            ' With no row written, the Data24 band is hidden.
            If n = 0 Then
                Dim data As New FastReport.DataBand
                data = CType(frx.FindObject("Data24"), FastReport.DataBand)
                data.Visible = False
            End If

            ' Ends the initialisation started by BeginInit, after which Show displays the filled
            ' report.
            frx.EndInit()
            frx.Show()

    End Sub


End Class
