' Builds and displays an attestation protocol report by loading a FastReport template and filling
' it from the plan dataset PlanDS and the current plan row MyPlanRow. The signature-row helper
' appends a four-cell row to a report table and has a blank form and a caption form. The main
' routine fills the chairman cells and the commission tables, and sets text parameters from the
' study form, the education level and the programme. It then sorts the selected plan rows into
' credited, examined and missing-subject tables and hides the bands of empty groups before showing
' the report. Plan rows are chosen differently depending on TypeReduce.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SOLBEFEN.clsELTARIOConst
Imports UPVODLL.Errors
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.API
Imports DevExpress.XtraSpreadsheet.Presenter
Imports System.IO
Imports DevExpress.XtraSpreadsheet.Services.Implementation
Imports FastReport
Imports FastReport.Dialog
Imports FastReport.Export.Pdf
Imports FastReport.Table
Imports System.Windows.Forms
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting

Partial Public Class CRUP


    ''' <summary>
    ''' Appends one row to dt with four cells: position, signature, a spacer and name. With bNull
    ''' False the signature cell is blank with a bottom border, so it prints as a line, and the name
    ''' is centred above its own underline. With bNull True both cells hold the captions "(подпись)"
    ''' and "(Фамилия И.О.)", top-aligned, for printing under such a line. The spacer cell gets no
    ''' font, so it keeps the table default.
    ''' </summary>
    Public Sub CreateRowPodpisi(ByRef dt As TableObject, ByVal font As Font, ByVal bNull As Boolean, _
                            ByVal strDolg As String, ByVal strFIO As String)
        Dim tr As New TableRow
        Dim tc As New TableCell
        dt.AddChild(tr)

        tr.AutoSize = True
        tr.AddChild(tc)
        tc.HorzAlign = HorzAlign.Left
        tc.Font = font
        tc.Text = strDolg

        tc = New TableCell
        tr.AddChild(tc)
        tc.Font = font
        If bNull = False Then
            tc.Text = ""
            tc.Border.Lines = BorderLines.Bottom
        Else
            tc.Text = "(подпись)"
            tc.HorzAlign = HorzAlign.Center
            tc.VertAlign = VertAlign.Top
        End If

        tc = New TableCell
        tr.AddChild(tc)
        ' The spacer cell holds a single space.
        tc.Text = " "

        tc = New TableCell
        tr.AddChild(tc)
        tc.Font = font
        If bNull = False Then
            tc.Text = strFIO
            tc.Border.Lines = BorderLines.Bottom
            tc.HorzAlign = HorzAlign.Center
            tc.VertAlign = VertAlign.Bottom
        Else
            tc.Text = "(Фамилия И.О.)"
            tc.HorzAlign = HorzAlign.Center
            tc.VertAlign = VertAlign.Top
        End If

    End Sub

    ''' <summary>
    ''' The sequence of steps matters. The template must load before any FindObject call, and every
    ''' object it looks up by name (CellPred1, tComis1, Table24, Data13 and so on) must exist in the
    ''' template with the expected type, or the CType casts and property sets fail. All changes are
    ''' made between BeginInit and EndInit, and then the report is shown.
    ''' </summary>
    Public Sub CreateProtokol_IDK()
        Dim sTemplate As String = CorPath("Dat\ProtokolReport_IDK.frx")

        ' A missing template is reported to the user and the routine stops before any report
        ' object is created.
        If Not File.Exists(sTemplate) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & sTemplate, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim Report As Report = New Report()
        Report.Load(sTemplate)
        If Report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", _
                       MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Every change to template objects and parameters from here on is enclosed by this
        ' BeginInit and the EndInit before Show.
        Report.BeginInit()
        '------------------------------------------------------------------------------------------------------------------------
        Dim i As Integer
        '------------------------------------------------------------------------------------------------------------------------
        i = 1
        ' Approving members of type 1 all write to the same two cells, CellPred1 and CellPred2, so
        ' when several rows match, the last row selected is what prints. When none match, the
        ' template text stays. Each КодДолжЛица must exist in ДолжностныеЛица, because the
        ' FindByКод result is dereferenced directly.
        For Each drComisPr As ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            Dim tc1 As New TableCell
            tc1 = CType(Report.FindObject("CellPred1"), TableCell)
            ' The chairman line is built as "ФИО, Должность, Звание;", with the same official
            ' looked up once per field.
            tc1.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComisPr("КодДолжЛица")))).Item("ФИО")) _
                + ", " + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComisPr("КодДолжЛица")))).Item("Должность")) + ", " _
                + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComisPr("КодДолжЛица")))).Item("Звание")) + ";"
            Dim tc2 As New TableCell
            tc2 = CType(Report.FindObject("CellPred2"), TableCell)
            ' The second cell gets the name converted by ChangeFIO rather than the raw ФИО.
            tc2.Text = ChangeFIO(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComisPr("КодДолжЛица")))).Item("ФИО")))
        Next

        Dim drsComis() As ДолжЛица_ПланыRow
        Dim tcomis1 As TableObject
        Dim tcomis2 As TableObject
        ' Non-approving type-1 members form the commission list. i is still 1 here because the
        ' loop above does not change it.
        drsComis = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")

        tcomis1 = CType(Report.FindObject("tComis1"), TableObject)
        tcomis2 = CType(Report.FindObject("tComis2"), TableObject)

        ' Each member adds one row to each of two tables. In tComis1 the row holds a label cell
        ' and a full description cell. In tComis2 it holds a label, an empty cell, a
        ' bottom-bordered signature cell, an empty cell and the ChangeFIO name.
        For Each drComis As ДолжЛица_ПланыRow In drsComis
            Dim tr1 As New TableRow
            tcomis1.Rows.Add(tr1)
            tr1.AutoSize = True
            Dim tc1 As New TableCell
            tr1.AddChild(tc1)
            tc1.Font = New Font("Times New Roman", 10)
            tc1.HorzAlign = HorzAlign.Left
            tc1.VertAlign = VertAlign.Center

            Dim tr2 As New TableRow
            tcomis2.Rows.Add(tr2)
            tr2.AutoSize = True
            Dim tc2 As New TableCell
            tr2.AddChild(tc2)
            tc2.Font = New Font("Times New Roman", 10)
            tc2.HorzAlign = HorzAlign.Left
            tc2.VertAlign = VertAlign.Center

            ' The label depends on position. For three members, i=1 gets "Члены комиссии:", i=2
            ' gets a blank and i=3 gets "Секретарь комиссии". With a single member, i=1 is also
            ' the last, but the first branch wins, so no secretary label appears.
            If i = 1 Then
                tc1.Text = "Члены комиссии:"
                tc2.Text = "Члены комиссии"
            ElseIf (i < drsComis.Length) And (i > 1) Then
                tc1.Text = " "
                tc2.Text = " "
            ElseIf i = drsComis.Length Then
                tc1.Text = "Секретарь комиссии"
                tc2.Text = "Секретарь комиссии"
            End If
            'ДЛ № - Звание Ф.И.О.
            tc2 = New TableCell
            tr2.AddChild(tc2)
            tc2 = New TableCell
            tr2.AddChild(tc2)
            tc2.Border.Lines = BorderLines.Bottom
            tc2 = New TableCell
            tr2.AddChild(tc2)
            tc1 = New TableCell
            tr1.AddChild(tc1)
            tc1.Font = New Font("Times New Roman", 10)
            tc1.HorzAlign = HorzAlign.Left
            tc1.VertAlign = VertAlign.Center
            ' Only the last member's description ends with a comma. All earlier ones end with a
            ' semicolon.
            tc1.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComis("КодДолжЛица")))).Item("ФИО")) _
            + ", " + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComis("КодДолжЛица")))).Item("Должность")) + ", " _
            + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComis("КодДолжЛица")))).Item("Звание")) _
            + IIf(i = drsComis.Length, ",", ";")
            tc2 = New TableCell
            tr2.AddChild(tc2)
            'Ф.И.О.
            tc2.Font = New Font("Times New Roman", 10)
            tc2.HorzAlign = HorzAlign.Left
            tc2.VertAlign = VertAlign.Center
            tc2.Text = ChangeFIO(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(drComis("КодДолжЛица")))).Item("ФИО")))
            i += 1
        Next

        ' FormType 1 gives "очной", 2 gives "заочной" and 3 gives "очно-заочной". Any other value
        ' leaves sFormType unset.
        Select Case FormType
            Case 1
                Report.SetParameterValue("sFormType", "очной")
            Case 3
                Report.SetParameterValue("sFormType", "очно-заочной")
            Case 2
                Report.SetParameterValue("sFormType", "заочной")
        End Select

        ' The organisation name comes from Филиалы through КодОрганизации. A null code yields an
        ' empty string.
        If IsDBNull(MyPlanRow("КодОрганизации")) = False Then
            Report.SetParameterValue("strNameOrg", PlanDS.Филиалы.FindByКод_филиала(CInt(GetValueIsDBNull(MyPlanRow("КодОрганизации")))).Полное_название)
        Else
            Report.SetParameterValue("strNameOrg", "")
        End If
        Report.SetParameterValue("sStudentFIO", GetStrValueIsDBNull(MyPlanRow("ФИО")))

        Report.SetParameterValue("sSpecCode", Title.SpecCode)

        Dim dtNow As Date = Now.Date
        ' Both date pickers, dtDate and dtRazn, are set to today's date with the time part
        ' removed.
        CType(Report.FindObject("dtDate"), DateTimePickerControl).Value = dtNow
        Dim dtDateEnd As New DateTimePickerControl
        CType(Report.FindObject("dtRazn"), DateTimePickerControl).Value = dtNow


        ' The programme wording switches between the "специальности" forms and the "направлению
        ' подготовки" / "направлению" forms.
        If EduSpec Then
            Report.SetParameterValue("sSpecDP", "специальности")
            Report.SetParameterValue("sSpecDP1", "специальности")
        Else
            Report.SetParameterValue("sSpecDP", "направлению подготовки")
            Report.SetParameterValue("sSpecDP1", "направлению")
        End If
        'ФИО
        Dim txbFIOIm As New TextBoxControl
        ' All three name text boxes receive the same unmodified ФИО value from the plan row.
        txbFIOIm = CType(Report.FindObject("txbFIOIm"), TextBoxControl)
        txbFIOIm.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        Dim txbFIORod As New TextBoxControl
        txbFIORod = CType(Report.FindObject("txbFIORod"), TextBoxControl)
        txbFIORod.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        Dim txbFIODat As TextBoxControl
        txbFIODat = CType(Report.FindObject("txbFIODat"), TextBoxControl)
        txbFIODat.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))

        ' The flags are checked in order: specialist, bachelor, master, postgraduate. The first
        ' one set decides sTypeProg. If none is set, the parameter is not assigned.
        If EduSpec Then
            Report.SetParameterValue("sTypeProg", "специалитета")
        ElseIf EduBak Then
            Report.SetParameterValue("sTypeProg", "бакалавриата")
        ElseIf EduMag Then
            Report.SetParameterValue("sTypeProg", "магистратуры")
        ElseIf EduAsp Then
            Report.SetParameterValue("sTypeProg", "аспирантуры")
        End If
        'ООП c шифром, код - ОСНОВНОЙ, если "ПланыПрофили" пустая, то его и вывести
        '    если есть, строчки и первая запись не NULL, то это основной и его и выводим

        'ООП c шифром, код АКТ (Код Актив ООП)
        '    профиль, в поле ООП.НАЗВАНИЕ, если код АКТ не 0!

        If GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) <> 0 Then
            If PlanDS.ПланыПрофили.Select.Length = 0 Then
                Report.SetParameterValue("strSpecProf", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП")))).Item("Шифр")) + " " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодООП")))).Название))
            Else
                Report.SetParameterValue("strSpecProf", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП")))).Item("Шифр")) + " " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодООП")))).Item("Название")) + " " + " профиль " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодАктивногоООП")))).Item("Название")))
            End If
        End If


        Dim ssWhere1, ssWhere2 As String
        ssWhere1 = ""
        ssWhere2 = ""

        ' Both filters drop ТипОбъекта 1 and 5. Outside mode 2, the first set takes ТипПерезачета
        ' 1, 2, 4 and 5, and the second takes only 3, so the two sets do not overlap. In mode 2
        ' both filters are identical (ТипПерезачета>0), and the split is made afterwards from
        ' ПереаттестацияДетали.
        If Me.TypeReduce <> 2 Then
            ssWhere1 = "ТипОбъекта<>" & CStr(5) & " and ТипОбъекта<>" & CStr(1) & " and (ТипПерезачета=" & CStr(1) _
                & " or ТипПерезачета=" & CStr(4) & " or ТипПерезачета=" & CStr(5) & " or ТипПерезачета=" & CStr(2) & ")"
            ssWhere2 = "ТипОбъекта<>" & CStr(5) & " and ТипОбъекта<>" & CStr(1) & " and ТипПерезачета=" & CStr(3)
        Else
            ssWhere1 = "ТипОбъекта<>" & CStr(5) & " and ТипОбъекта<>" & CStr(1) & " and ТипПерезачета>0"
            ssWhere2 = "ТипОбъекта<>" & CStr(5) & " and ТипОбъекта<>" & CStr(1) & " and ТипПерезачета>0"
        End If
        Dim masPlanStroki() As ПланыСтрокиRow = PlanDS.ПланыСтроки.Select(ssWhere1, "ДисциплинаКод ASC")
        Dim masPlanStrokiNez() As ПланыСтрокиRow = PlanDS.ПланыСтроки.Select(ssWhere2, "ДисциплинаКод ASC")

        ' In mode 2 a row stays in the main set only if it has at least one detail with ТипЗачета
        ' other than 3. It stays in the missing-subject set only if it has a detail with ТипЗачета
        ' 3. Rows that fail are replaced by Nothing rather than removed, so the array lengths do
        ' not change and the loops below must skip Nothing entries.
        If Me.TypeReduce = 2 Then
            For i = masPlanStroki.Length - 1 To 0 Step -1
                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & CStr(masPlanStroki(i).Код) & " and ТипЗачета <> 3").Length = 0 Then
                    masPlanStroki(i) = Nothing
                End If
            Next
            For i = masPlanStrokiNez.Length - 1 To 0 Step -1
                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & CStr(masPlanStrokiNez(i).Код) & " and ТипЗачета = 3").Length = 0 Then
                    masPlanStrokiNez(i) = Nothing
                End If
            Next
        End If

        Dim dtiSprVid As СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        ' Length still counts entries set to Nothing above. When OfflineDB is set, the
        ' types-of-work reference table is taken from a freshly created clsWorkSpace instead of
        ' PlanDS.
        If masPlanStrokiNez.Length > 0 And OfflineDB = True Then
            Dim RR As New SOLBEFEN.clsWorkSpace(True, 0, 0)
            dtiSprVid = RR.plds.СправочникВидыРабот
        End If
        ' i1, i2 and i_N are independent running numbers for the credited, examined and
        ' missing-subject groups. Each number is passed to CreateRowTable as the row's ordinal.
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i_N As Integer
        i1 = 0
        i2 = 0
        i_N = 0

        Dim tbZachtIz As TableObject = CType(Report.FindObject("Table24"), TableObject)
        Dim tbExamIz As TableObject = CType(Report.FindObject("Table25"), TableObject)
        Dim tbNez As TableObject = CType(Report.FindObject("Table26"), TableObject)

        Dim tbZachtIz1 As TableObject = CType(Report.FindObject("Table4"), TableObject)
        Dim tbExamIz1 As TableObject = CType(Report.FindObject("Table5"), TableObject)
        Dim tbNez1 As TableObject = CType(Report.FindObject("Table6"), TableObject)

        Dim tbPace As TableObject = CType(Report.FindObject("Table27"), TableObject)

        Dim tbIDK As TableObject = CType(Report.FindObject("Table30"), TableObject)

        For Each drrPReduce As ПланыСтрокиRow In masPlanStroki
            If drrPReduce Is Nothing Then
            Else
                ' In VB, And binds tighter than Or, so this reads as (not mode 2 and ТипПерезачета
                ' 1 or 4) or (mode 2 and a detail with ТипЗачета 1 or 4). In mode 2 the same row
                ' can also meet the next condition and then be numbered in both groups.
                If (Me.TypeReduce <> 2) And ((drrPReduce.ТипПерезачета = 1) Or (drrPReduce.ТипПерезачета = 4)) Or _
                    Me.TypeReduce = 2 And (PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & CStr(drrPReduce.Код) & " and (ТипЗачета = 1 or ТипЗачета =4)").Length > 0) Then
                    i1 = i1 + 1
                    ' A credited row is written with the same number to three tables: Table24,
                    ' Table4 and the additional-study sheet Table27.
                    CreateRowTable(tbZachtIz, drrPReduce, i1, dtiSprVid, New Font("Times New Roman", 10), False, True)
                    'Таблица1
                    CreateRowTable(tbZachtIz1, drrPReduce, i1, dtiSprVid, New Font("Times New Roman", 10), False, True)
                    'Аттестационный лист дополнительного обучения
                    CreateRowTable(tbPace, drrPReduce, i1, dtiSprVid, New Font("Times New Roman", 10), False, True)
                End If
                If (Me.TypeReduce <> 2) And ((drrPReduce.ТипПерезачета = 5 Or drrPReduce.ТипПерезачета = 2)) Or _
                    Me.TypeReduce = 2 And (PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & CStr(drrPReduce.Код) & " and (ТипЗачета = 2 or ТипЗачета =5)").Length > 0) Then
                    i2 = i2 + 1
                    ' An examined row is written to two tables, Table25 and Table5, under its own
                    ' counter i2.
                    CreateRowTable(tbExamIz, drrPReduce, i2, dtiSprVid, New Font("Times New Roman", 10), False, True)
                    'Таблица2
                    CreateRowTable(tbExamIz1, drrPReduce, i2, dtiSprVid, New Font("Times New Roman", 10), False, True)
                End If
            End If
        Next
        For Each drrPReduce As ПланыСтрокиRow In masPlanStrokiNez
            If drrPReduce Is Nothing Then
            Else
                i_N = i_N + 1
                ' Missing-subject rows are passed True as the first flag, unlike the other groups.
                ' They also go to Table30 through CreateRowTable_IDK, in a smaller 8-point font
                ' and without a number.
                CreateRowTable(tbNez, drrPReduce, i_N, dtiSprVid, New Font("Times New Roman", 10), True, True)
                'Таблица3
                CreateRowTable(tbNez1, drrPReduce, i_N, dtiSprVid, New Font("Times New Roman", 10), True, True)
                CreateRowTable_IDK(tbIDK, drrPReduce, dtiSprVid, New Font("Times New Roman", 8))
            End If
        Next
        ' Data16 is hidden whenever no credited rows were written.
        If i1 = 0 Then
            Dim db As New DataBand
            db = CType(Report.FindObject("Data16"), DataBand)
            db.Visible = False
        End If
        'Нумерация
        Report.SetParameterValue("sNumPere", "2.")
        Report.SetParameterValue("sNumDosd", "3.")
        'тип1=0 & тип2>0
        If i1 = 0 And i2 > 0 Then
            Dim db As New DataBand
            db = CType(Report.FindObject("Data13"), DataBand)
            db.Visible = False
            'Нумерация
            Report.SetParameterValue("sNumPere", "1.")
            If i_N > 0 Then
                Report.SetParameterValue("sNumDosd", "2.")
            End If
            'Разница в часах
            Dim dbDiff As New DataBand
            dbDiff = CType(Report.FindObject("Data3"), DataBand)
            dbDiff.Visible = False
        End If
        'тип1>0 & тип2=0
        If i1 > 0 And i2 = 0 Then
            Dim db As New DataBand
            db = CType(Report.FindObject("Data14"), DataBand)
            db.Visible = False
            'Нумерация
            If i_N > 0 Then
                Report.SetParameterValue("sNumDosd", "2.")
            End If
            'Разница в часах
            Dim dbDiff As New DataBand
            dbDiff = CType(Report.FindObject("Data4"), DataBand)
            dbDiff.Visible = False
        End If
        'тип1=0 & тип2=0 & тип3>0
        If i1 = 0 And i2 = 0 And i_N > 0 Then
            Dim db As New DataBand
            db = CType(Report.FindObject("Data13"), DataBand)
            db.Visible = False
            Dim dbDiff As New DataBand
            dbDiff = CType(Report.FindObject("Data3"), DataBand)
            dbDiff.Visible = False
            dbDiff = CType(Report.FindObject("Data4"), DataBand)
            dbDiff.Visible = False
            db = CType(Report.FindObject("Data14"), DataBand)
            db.Visible = False
            Report.SetParameterValue("sNumDosd", "1.")
        End If
        ' Without missing subjects, both of their bands, Data15 and Data5, are hidden. If all
        ' three counters are zero, only Data16, Data15 and Data5 are hidden by these checks.
        If i_N = 0 Then
            Dim db As New DataBand
            db = CType(Report.FindObject("Data15"), DataBand)
            db.Visible = False

            db = CType(Report.FindObject("Data5"), DataBand)
            db.Visible = False
        End If
        '------------------------------------------------------------------------------------------------------------------------
        Report.EndInit()
        ' Show displays the filled report on screen, and the routine makes no export or save.
        Report.Show()
        '------------------------------------------------------------------------------------------------------------------------
    End Sub

End Class
