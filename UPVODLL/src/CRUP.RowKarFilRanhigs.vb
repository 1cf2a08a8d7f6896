' Builds the rows of a FastReport table for a printed card that lists a plan's disciplines and how
' much of each was credited. CreateRow_KarFilRanhigs appends one main row for a discipline, taking
' hours and work types from ПланыНовыеЧасы or, in detail mode, from ПереаттестацияДетали, and
' work-type names from СправочникВидыРабот. Every cell it creates goes through COpt_KarFilRanhigs
' for shared formatting before its text is set. The ind counter is shared with the caller by
' reference: the main row prints it unchanged, and each extra row for work types 4 and 5
' increments it before printing.
Imports System.Data.SqlClient
Imports SOLBEFEN
Imports SOLBEFEN.DB
Imports DevExpress.XtraBars
Imports FastReport
Imports FastReport.Table
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Export
Imports DevExpress.XtraRichEdit.Export
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraCharts
Imports MMIS.Common
Imports FRUtils

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Imports MMIS.Voc
Imports DevExpress.XtraEditors.Mask

Partial Public Class CRUP
#Region "Печатные формы"

    ''' <summary>
    ''' Gives a cell the common look of this table: 10pt Times New Roman, wrapped, centred both
    ''' ways, with a border on all four sides. Text is set to a single space, so a cell the caller
    ''' never fills, such as the filler columns of extra rows, holds a space rather than empty text.
    ''' </summary>
    Private Sub COpt_KarFilRanhigs(ByRef cell As FastReport.Table.TableCell)
        Dim fnt As New Font("Times New Roman", 10)
        CType(cell, TextObject).Font = fnt
        CType(cell, TextObject).WordWrap = True
        CType(cell, TextObject).VertAlign = VertAlign.Center
        CType(cell, TextObject).HorzAlign = HorzAlign.Center
        CType(cell, ReportComponentBase).Border.Lines = BorderLines.Left + BorderLines.Right + BorderLines.Top + BorderLines.Bottom
        cell.Text = " "
    End Sub

    ''' <summary>
    ''' Adds rows to tb for discipline disc. Every row, main or extra, has eight cells in the same
    ''' column order, so the table's columns stay aligned. bDetail chooses the source of work types
    ''' and grades, and ind is read and advanced by reference.
    ''' </summary>
    Private Sub CreateRow_KarFilRanhigs(ByRef tb As FastReport.Table.TableObject, ByVal disc As dsSOLBEFEN.ПланыСтрокиRow, ByRef ind As Integer, ByVal bDetail As Boolean)
        Dim dt As dsSOLBEFEN.СправочникВидыРаботDataTable = Me.PlanDS.СправочникВидыРабот
        ' In offline mode only the work-type directory comes from a newly built clsWorkSpace; hour
        ' and detail rows are still read from PlanDS.
        If OfflineDB Then
            dt = New SOLBEFEN.clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing).plds.СправочникВидыРабот
        End If
        Dim nameK As String = ""
        Dim nameD As String = ""
        Dim row As TableRow = New TableRow
        tb.AddChild(row)
        row.AutoSize = True
        Dim cell As TableCell
        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        ' The main row shows ind as passed in; only extra rows below advance it.
        cell.Text = ind
        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        cell.Text = Main.GetStrValueIsDBNull(disc("Дисциплина"))
        cell.HorzAlign = HorzAlign.Left

        'ЗЕТ ед/ед
        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        ' Shows planned ZET over planned hours, e.g. 4 and 144 give "4 / 144". With СчитатьБезЗЕТ
        ' set, the ZET part is dropped and the text is " / 144".
        cell.Text = (If(disc.СчитатьБезЗЕТ, "", CStr(Main.GetValueIsDBNull(disc("ЗЕТФакт")))) & " / " & Main.GetValueIsDBNull(disc("ЧасовПоПлану")))

        'ЗЕТ изуч.
        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        cell.Text = (If(disc.СчитатьБезЗЕТ, "", CStr(Main.GetValueIsDBNull(disc("ЗЕТизучено")))) & " / " & Main.GetValueIsDBNull(disc("ЧасовИзучено")))
        nameD = ""
        If bDetail = False Then
            'виды работы
            cell = New TableCell
            row.AddChild(cell)
            COpt_KarFilRanhigs(cell)
            ' Credited work types are listed first, then outstanding ones with Семестр>0, each
            ' group ordered by course and semester. Types 4 and 5 are left out here because they
            ' get rows of their own further down.
            For Each DRWork As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<49 and КодВидаРаботы<>4 and КодВидаРаботы<>5 and Количество>0 and Переаттестовано=true", "Курс ASC, Семестр ASC")
                nameD += If(nameD = "", "", vbCrLf) & Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРаботы")))("Название"))
            Next
            For Each DRWork As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<49 and Количество>0 and КодВидаРаботы<>4 and КодВидаРаботы<>5 and Переаттестовано=false and Семестр>0", "Курс ASC, Семестр ASC")
                nameD += If(nameD = "", "", vbCrLf) & Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРаботы")))("Название"))
            Next
            cell.Text = If(nameD = "", "", nameD)
            'оценка
            cell = New TableCell
            row.AddChild(cell)
            COpt_KarFilRanhigs(cell)
            ' The discipline grade is shown only when studied hours equal planned hours; any
            ' shortfall prints "Досдача" whatever the stored grade is.
            If Main.GetValueIsDBNull(disc("ЧасовПоПлану")) = Main.GetValueIsDBNull(disc("ЧасовИзучено")) Then
                cell.Text = strOcenka(Main.GetValueIsDBNull(disc("Оценка")), True, True)
            Else
                cell.Text = "Досдача"
            End If
        Else
            'виды работы
            cell = New TableCell
            row.AddChild(cell)
            COpt_KarFilRanhigs(cell)
            ' Detail mode skips ТипЗачета 3. nameD and nameK gain one line each per row, so the
            ' k-th work-type line sits beside the k-th grade line in the next cell.
            For Each DRWork As dsSOLBEFEN.ПереаттестацияДеталиRow In Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and КодВидаРабот<>4 and КодВидаРабот<>5 and ТипЗачета<>3", "Курс ASC, Семестр ASC")
                nameD += If(nameD = "", "", vbCrLf) & Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРабот")))("Название"))
                nameK += If(nameK = "", "", vbCrLf) & strOcenka(Main.GetValueIsDBNull(DRWork("Оценка")), True, False)
            Next
            ' Outstanding work types are appended after the credited ones and paired with
            ' "Досдача" in the grade column, keeping both lists the same length.
            For Each DRWork As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<49 and Количество>0 and КодВидаРаботы<>4 and КодВидаРаботы<>5 and Переаттестовано=false and Семестр>0", "Курс ASC, Семестр ASC")
                nameD += If(nameD = "", "", vbCrLf) & Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРаботы")))("Название"))
                nameK += If(nameK = "", "", vbCrLf) & "Досдача"
            Next
            cell.Text = If(nameD = "", "", nameD)
            'оценка
            cell = New TableCell
            row.AddChild(cell)
            COpt_KarFilRanhigs(cell)
            cell.Text = If(nameK = "", "", nameK)
        End If


        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        ' Remainder column: e.g. ZET 4 against 3 studied and 144 hours against 108 gives "1 / 36".
        ' When hours match it prints only "0", with no ZET part.
        If Main.GetValueIsDBNull(disc("ЧасовПоПлану")) = Main.GetValueIsDBNull(disc("ЧасовИзучено")) Then
            cell.Text = "0"
        Else
            cell.Text = If(disc.СчитатьБезЗЕТ, "", CStr(Main.GetValueIsDBNull(disc("ЗЕТФакт")) - Main.GetValueIsDBNull(disc("ЗЕТизучено")))) & " / " & Main.GetValueIsDBNull(disc("ЧасовПоПлану")) - Main.GetValueIsDBNull(disc("ЧасовИзучено"))
        End If
        cell = New TableCell
        row.AddChild(cell)
        COpt_KarFilRanhigs(cell)
        If Main.GetValueIsDBNull(disc("ЧасовПоПлану")) = Main.GetValueIsDBNull(disc("ЧасовИзучено")) Then
            ' The table name decides the wording, so the same routine serves both the TablePerez
            ' table and other tables.
            cell.Text = If(tb.Name = "TablePerez", "Перезачтено полностью", "Переаттестовано полностью")
        Else
            nameD = ""
            ' Unlike the earlier work-type lists, this filter does not exclude types 4 and 5, so
            ' outstanding ones of those types appear here too.
            For Each DRWork As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<49 and Количество>0 and Переаттестовано=false and Семестр>0", "Курс ASC, Семестр ASC")
                nameD += If(nameD = "", "", vbCrLf) & Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРаботы")))("Название"))
            Next
            cell.Text = If(nameD = "", "", nameD)
        End If
        'П/А курсвых/Практики
        If Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and (КодВидаРаботы=4 or КодВидаРаботы=5) and Переаттестовано=true", "Курс ASC, Семестр ASC").Length > 0 Or Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and (КодВидаРабот=4 or КодВидаРабот=5) and ТипЗачета<>3", "Курс ASC, Семестр ASC").Length > 0 Then
            If bDetail = False Then
                For Each DRWork As dsSOLBEFEN.ПланыНовыеЧасыRow In Me.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and (КодВидаРаботы=4 or КодВидаРаботы=5) and Переаттестовано=true", "Курс ASC, Семестр ASC")
                    row = New TableRow
                    tb.AddChild(row)
                    row.AutoSize = True
                    ' Incremented before printing, so after the call ind holds the last number
                    ' used in the table.
                    ind += 1
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = ind
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = Main.GetStrValueIsDBNull(disc("Дисциплина"))
                    cell.HorzAlign = HorzAlign.Left
                    ' Two blank cells sit under the ZET columns, keeping the eight-column layout.
                    For i As Integer = 1 To 2
                        cell = New TableCell
                        row.AddChild(cell)
                        COpt_KarFilRanhigs(cell)
                    Next
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРаботы")))("Название"))
                    ' Non-detail extra rows show the discipline's overall grade, not a grade for
                    ' the individual work type.
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    'оценка П/а курс работа
                    cell.Text = strOcenka(Main.GetValueIsDBNull(disc("Оценка")), True, True)
                    ' The remainder column stays blank for these extra rows.
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = If(tb.Name = "TablePerez", "Перезачтено полностью", "Переаттестованно полностью")
                Next
            Else
                ' Detail mode takes its extra rows from ПереаттестацияДетали, with the same
                ' ТипЗачета 3 exclusion as the main row.
                For Each DRWork As dsSOLBEFEN.ПереаттестацияДеталиRow In Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and (КодВидаРабот=4 or КодВидаРабот=5) and ТипЗачета<>3", "Курс ASC, Семестр ASC")
                    row = New TableRow
                    tb.AddChild(row)
                    row.AutoSize = True
                    ind += 1
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = ind
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = Main.GetStrValueIsDBNull(disc("Дисциплина"))
                    cell.HorzAlign = HorzAlign.Left
                    For i As Integer = 1 To 2
                        cell = New TableCell
                        row.AddChild(cell)
                        COpt_KarFilRanhigs(cell)
                    Next
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = Main.GetStrValueIsDBNull(dt.FindByКод(Main.GetStrValueIsDBNull(DRWork("КодВидаРабот")))("Название"))
                    'оценка П/а курс работа
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    ' Here the grade comes from the detail row itself, so each work type can show
                    ' its own mark.
                    cell.Text = strOcenka(Main.GetValueIsDBNull(DRWork("Оценка")), True, False)
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell = New TableCell
                    row.AddChild(cell)
                    COpt_KarFilRanhigs(cell)
                    cell.Text = If(tb.Name = "TablePerez", "Перезачтено полностью", "Переаттестованно полностью")
                Next
            End If
        End If
    End Sub

#End Region

End Class
