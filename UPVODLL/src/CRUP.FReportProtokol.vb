' Builds and displays a FastReport protocol for the current plan. It loads a .frx template and
' fills its parameters from MyPlanRow and the lookup tables in PlanDS. It writes lists of signing
' officials into named text objects and fills seven template tables with plan rows grouped by
' credit-transfer type. TypeReduce decides how plan rows are filtered, and when it equals 2 the
' rows are thinned further using ПереаттестацияДетали. The number of rows placed in each group
' then decides which bands are hidden and how section headings are numbered, so the template is
' expected to contain every object name looked up here.
Imports SOLBEFEN

'Движь сюда все функции, которые используются для печати/формирования файлов
Partial Public Class CRUP

    ''' <summary>
    ''' sTemplate is a relative path that CorPath resolves. If the resolved file does not exist, the
    ''' user sees the full path in a message and no report is built.
    ''' </summary>
    Public Sub CreateFReportProtokol(Optional ByVal sTemplate As String = "Dat\ProtokolReport.frx")
        Dim PathDocument As String = CorPath(sTemplate)
        If Not System.IO.File.Exists(PathDocument) Then
            MsgBox("Не найден шаблон протокола! Путь: " & PathDocument, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim seReport = New FastReport.Report
        seReport.Load(PathDocument)
        If seReport Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' BeginInit here and EndInit just before Show bracket every parameter, text and table
        ' change made to the loaded template.
        seReport.BeginInit()
        Dim sFaculty As String = ""
        ' If the plan's faculty code has no matching row, FindByКод returns Nothing and reading
        ' .Факультет throws. The empty Catch absorbs that, so sFaculty stays an empty string.
        Try
            sFaculty = PlanDS.Факультеты.FindByКод(MyPlanRow.КодФакультета).Факультет
        Catch ex As Exception
        End Try
        ' strNameOrg is set to an empty string when the plan has no organization code, so the
        ' parameter never keeps its template value.
        If Not IsDBNull(MyPlanRow.Item("КодОрганизации")) Then
            seReport.SetParameterValue("strNameOrg", PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow.Item("КодОрганизации"))).Полное_название)
        Else
            seReport.SetParameterValue("strNameOrg", "")
        End If

        seReport.SetParameterValue("sFaculty", sFaculty)
        seReport.SetParameterValue("sStudentFIO", GetStrValueIsDBNull(MyPlanRow.Item("ФИО")))
        seReport.SetParameterValue("sSpecCode", Title.SpecCode)
        ' sSpecName is only written when the plan has a КодООП. Otherwise the template's own value
        ' for that parameter stays in place.
        If GetStrValueIsDBNull(MyPlanRow.Item("КодООП")) <> "" Then
            seReport.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow.Item("КодООП"))).Название))
        End If
        seReport.SetParameterValue("sPlanName", GetStrValueIsDBNull(MyPlanRow.Item("ИмяФайла")))
        seReport.SetParameterValue("sSpec", Title.OSTName)
        If EduSpec Then
            seReport.SetParameterValue("sSpecDP", "специальности")
        Else
            seReport.SetParameterValue("sSpecDP", "направлению подготовки")
        End If
        If EduSpec Then
            seReport.SetParameterValue("sSpec", "специальность")
        Else
            seReport.SetParameterValue("sSpec", "направление подготовки")
        End If
        ' FormType 1, 3 and 2 map to the genitive wording here and to the nominative wording in
        ' the next Select. Any other value leaves both sFormType and sFormTypeIm untouched.
        Select Case FormType
            Case 1
                seReport.SetParameterValue("sFormType", "очной")
            Case 3
                seReport.SetParameterValue("sFormType", "очно-заочной")
            Case 2
                seReport.SetParameterValue("sFormType", "заочной")
        End Select
        Select Case FormType
            Case 1
                seReport.SetParameterValue("sFormTypeIm", "очная")
            Case 3
                seReport.SetParameterValue("sFormTypeIm", "очно-заочная")
            Case 2
                seReport.SetParameterValue("sFormTypeIm", "заочная")
        End Select
        Dim sGlavBuh As String = ""
        Dim intIndex As Integer = 0
        ' Approving officials (Тип=1, Утвердил=True) are listed first, then the non-approving
        ' ones, each as "ФИО - Должность" on its own line. Only officials found in ДолжностныеЛица
        ' are written.
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                If dolj Is Nothing = False Then
                    sGlavBuh = sGlavBuh + GetStrValueIsDBNull(dolj.Item("ФИО")) + " - " + GetStrValueIsDBNull(dolj.Item("Должность")) + ";" + vbCrLf
                End If
            Next
        End With
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                ' intIndex counts every non-approver row, including rows with no matching
                ' official, so only the last row in the selection ends with "." instead of ";".
                ' For example, two non-approvers give ";" then ".". If that last row has no
                ' official, no line ends with ".".
                intIndex = intIndex + 1
                If dolj Is Nothing = False Then
                    sGlavBuh = sGlavBuh + GetStrValueIsDBNull(dolj.Item("ФИО")) + " - " + GetStrValueIsDBNull(dolj.Item("Должность")) + IIf(intIndex = .Length(), ".", ";") + vbCrLf
                End If
            Next
        End With
        Dim objGl As New FastReport.TextObject()
        CType(seReport.FindObject("Text11"), FastReport.TextObject).Text = sGlavBuh

        ' The same officials, approvers first, are rebuilt as signature lines: underscores, then
        ' the name, then a blank line. Text12 and Text48 both receive this block.
        sGlavBuh = ""
        intIndex = 0
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                If dolj Is Nothing = False Then
                    sGlavBuh = sGlavBuh + "_______________          " + GetStrValueIsDBNull(dolj.Item("ФИО")) + vbCrLf + vbCrLf
                End If
            Next
        End With
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                intIndex = intIndex + 1
                If dolj Is Nothing = False Then
                    sGlavBuh = sGlavBuh + "_______________          " + GetStrValueIsDBNull(dolj.Item("ФИО")) + vbCrLf + vbCrLf
                End If
            Next
        End With
        Dim objZavKaf As New FastReport.TextObject()
        CType(seReport.FindObject("Text12"), FastReport.TextObject).Text = sGlavBuh
        CType(seReport.FindObject("Text48"), FastReport.TextObject).Text = sGlavBuh
        'если перезачет
        Dim StrOneRow As String = ""
        Dim StrAllRows As String = ""
        ' Both filters exclude ТипОбъекта 1 and 5. For TypeReduce other than 2, StrOneRow takes
        ' transfer types 1, 2, 4 and 5, and StrAllRows takes type 3. For TypeReduce 2, both take
        ' every positive transfer type, and the split is made afterwards from the detail rows.
        If TypeReduce <> 2 Then
            StrOneRow = "ТипОбъекта<>5" & _
                        " and ТипОбъекта<>1" & _
                        " and (ТипПерезачета=1" & _
                        " or ТипПерезачета=4" & _
                        " or ТипПерезачета=5" & _
                        " or ТипПерезачета=2)"
            StrAllRows = "ТипОбъекта<>5" & _
                         " and ТипОбъекта<>1" & _
                         " and ТипПерезачета=3"
        Else
            StrOneRow = "ТипОбъекта<>5" & _
                        " and ТипОбъекта<>1" & _
                        " and ТипПерезачета>0"
            StrAllRows = "ТипОбъекта<>5" & _
                         " and ТипОбъекта<>1" & _
                         " and ТипПерезачета>0"
        End If
        ' Sorting by ДисциплинаКод makes each table list rows in ascending discipline-code order.
        Dim rows As dsSOLBEFEN.ПланыСтрокиRow() = PlanDS.ПланыСтроки.Select(StrOneRow, "ДисциплинаКод ASC")
        Dim rowsAll As dsSOLBEFEN.ПланыСтрокиRow() = PlanDS.ПланыСтроки.Select(StrAllRows, "ДисциплинаКод ASC")
        'Если это перезачет из другого ОСТ
        If TypeReduce = 2 Then
            ' The arrays are walked backwards, and rows are set to Nothing instead of being
            ' removed, so the array length stays fixed. The later loops skip Nothing entries. rows
            ' keeps only rows that have a detail with ТипЗачета other than 3, and rowsAll keeps
            ' only rows with a detail where ТипЗачета is 3. A row with both kinds of detail stays
            ' in both arrays.
            intIndex = rows.Length() - 1
            Do While intIndex >= 0
                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rows(intIndex).Код & " and ТипЗачета <> 3").Length() = 0 Then
                    rows(intIndex) = Nothing
                End If
                intIndex = intIndex - 1
            Loop

            intIndex = rowsAll.Length() - 1
            Do While intIndex >= 0
                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowsAll(intIndex).Код & " and ТипЗачета = 3").Length() = 0 Then
                    rowsAll(intIndex) = Nothing
                End If
                intIndex = intIndex - 1
            Loop
        End If
        ' The work-type dictionary comes from PlanDS unless rowsAll is non-empty and OfflineDB is
        ' set. In that case it is taken from a newly created clsWorkSpace. rowsAll.Length also
        ' counts entries nulled above.
        Dim rowsViRab As dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        If rowsAll.Length > 0 And OfflineDB Then
            rowsViRab = New SOLBEFEN.clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing).plds.СправочникВидыРабот
        End If
        ' Each counter numbers the rows within its own group, and its final value controls band
        ' visibility and heading numbering below.
        Dim CntOneRow As Integer = 0
        Dim CntRowsInPlan As Integer = 0
        Dim CntAllRows As Integer = 0
        Dim Table1 As FastReport.Table.TableObject = CType(seReport.FindObject("Table1"), FastReport.Table.TableObject)
        Dim Table2 As FastReport.Table.TableObject = CType(seReport.FindObject("Table2"), FastReport.Table.TableObject)
        Dim Table3 As FastReport.Table.TableObject = CType(seReport.FindObject("Table3"), FastReport.Table.TableObject)
        Dim Table4 As FastReport.Table.TableObject = CType(seReport.FindObject("Table4"), FastReport.Table.TableObject)
        Dim Table5 As FastReport.Table.TableObject = CType(seReport.FindObject("Table5"), FastReport.Table.TableObject)
        Dim Table6 As FastReport.Table.TableObject = CType(seReport.FindObject("Table6"), FastReport.Table.TableObject)
        Dim Table7 As FastReport.Table.TableObject = CType(seReport.FindObject("Table7"), FastReport.Table.TableObject)
        '1.1 Перезачесть в натуральном виде объектов из уже освоенных/потенциальных магистраловых ООП без изменения формы контроля.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In rows
            If Not row Is Nothing Then
                ' Transfer types 1 and 4 go to Table1 (11 pt) and Table4 (10 pt), and types 2 and
                ' 5 go to Table2 and Table5. For TypeReduce 2, the detail rows' ТипЗачета decides
                ' the group instead. Because of the ElseIf, a row that qualifies for both groups
                ' lands only in the first.
                If (TypeReduce <> 2 And (row.ТипПерезачета = 1 Or row.ТипПерезачета = 4)) Or (TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & row.Код & " and (ТипЗачета = 1 or ТипЗачета =4)").Length > 0) Then
                    CntOneRow = CntOneRow + 1
                    CreateRowTable(Table1, row, CntOneRow, rowsViRab, New Font("Times New Roman", 11), False, False)
                    CreateRowTable(Table4, row, CntOneRow, rowsViRab, New Font("Times New Roman", 10), False, False)
                ElseIf (TypeReduce <> 2 And (row.ТипПерезачета = 5 Or row.ТипПерезачета = 2)) Or (TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & row.Код & " and (ТипЗачета = 2 or ТипЗачета =5)").Length > 0) Then
                    CntRowsInPlan = CntRowsInPlan + 1
                    CreateRowTable(Table2, row, CntRowsInPlan, rowsViRab, New Font("Times New Roman", 11), False, False)
                    CreateRowTable(Table5, row, CntRowsInPlan, rowsViRab, New Font("Times New Roman", 10), False, False)
                End If
            End If
        Next
        '1.3 Перезачесть в натуральном виде объектов из уже освоенных/потенциальных магистраловых ООП без изменения формы контроля.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In rowsAll
            If Not row Is Nothing Then
                ' Rows in rowsAll are written to Table3, Table7 and Table6. These are the only
                ' calls that pass True as the sixth argument of CreateRowTable.
                CntAllRows = CntAllRows + 1
                CreateRowTable(Table3, row, CntAllRows, rowsViRab, New Font("Times New Roman", 11), True, False)
                CreateRowTable(Table7, row, CntAllRows, rowsViRab, New Font("Times New Roman", 11), True, False)
                CreateRowTable(Table6, row, CntAllRows, rowsViRab, New Font("Times New Roman", 10), True, False)
            End If
        Next
        ' Headings are renumbered to match the sections that remain. With no rows of types 1/4 but
        ' some of types 2/5, Data5 is hidden, Text57 becomes section 4.1 and the plan-difference
        ' heading becomes 4.2. When both of those groups have rows, the template's headings stay
        ' as they are.
        If CntOneRow = 0 And CntRowsInPlan > 0 Then
            CType(seReport.FindObject("Data5"), FastReport.DataBand).Visible = False
            CType(seReport.FindObject("Text57"), FastReport.TextObject).Text = "4.1 Переаттестовать освоенные ранее дисциплины (разделы дисциплин, модули), практики:"
            If CntAllRows > 0 Then
                CType(seReport.FindObject("Text35"), FastReport.TextObject).Text = "4.2 Определить разницу в учебных планах:"
            End If
        End If
        If CntOneRow > 0 And CntRowsInPlan = 0 Then
            CType(seReport.FindObject("DataHeader6"), FastReport.DataHeaderBand).Visible = False
            If CntAllRows > 0 Then
                CType(seReport.FindObject("Text35"), FastReport.TextObject).Text = "4.2 Определить разницу в учебных планах:"
            End If
        End If
        ' When only the plan-difference group has rows, both earlier sections are hidden and its
        ' heading moves up to 4.1.
        If CntOneRow = 0 And CntRowsInPlan = 0 And CntAllRows > 0 Then
            CType(seReport.FindObject("DataHeader6"), FastReport.DataHeaderBand).Visible = False
            CType(seReport.FindObject("Data5"), FastReport.DataBand).Visible = False
            CType(seReport.FindObject("Text35"), FastReport.TextObject).Text = "4.1 Определить разницу в учебных планах:"
        End If
        If CntAllRows = 0 Then
            CType(seReport.FindObject("DataHeader7"), FastReport.DataHeaderBand).Visible = False
        End If
        ' Each matching approver overwrites these two strings, so Text66 and Text67 show only the
        ' last approver found in ДолжЛица_Планы.
        Dim strGlavBuh1 As String = ""
        Dim sZamDir As String = ""
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                If dolj Is Nothing = False Then
                    sZamDir = "Утверждаю:" + vbCrLf + GetStrValueIsDBNull(dolj.Item("Должность"))
                    strGlavBuh1 = "_______________" + GetStrValueIsDBNull(dolj.Item("ФИО"))
                End If
            Next
        End With
        Dim objZavKaf1 As New FastReport.TextObject()
        With CType(seReport.FindObject("Text66"), FastReport.TextObject)
            .Text = sZamDir
        End With
        With CType(seReport.FindObject("Text67"), FastReport.TextObject)
            .Text = strGlavBuh1
        End With
        ' Positions and names are built as two parallel columns for Text32 and Text33, approvers
        ' first. Each entry is followed by a blank line in both strings, so matching lines stay
        ' aligned across the two text objects.
        sZamDir = ""
        strGlavBuh1 = ""
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                If dolj Is Nothing = False Then
                    sZamDir = sZamDir + GetStrValueIsDBNull(dolj.Item("Должность")) + vbCrLf + vbCrLf
                    strGlavBuh1 = strGlavBuh1 + GetStrValueIsDBNull(dolj.Item("ФИО")) + vbCrLf + vbCrLf
                End If
            Next
        End With
        With PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
            For Each Row As dsSOLBEFEN.ДолжЛица_ПланыRow In .Cast(Of dsSOLBEFEN.ДолжЛица_ПланыRow)()
                Dim dolj As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(Row.Item("КодДолжЛица")))
                If dolj Is Nothing = False Then
                    sZamDir = sZamDir + GetStrValueIsDBNull(dolj.Item("Должность")) + vbCrLf + vbCrLf
                    strGlavBuh1 = strGlavBuh1 + GetStrValueIsDBNull(dolj.Item("ФИО")) + vbCrLf + vbCrLf
                End If
            Next
        End With
        Dim objZavKaf2 As New FastReport.TextObject()
        With CType(seReport.FindObject("Text32"), FastReport.TextObject)
            .Text = sZamDir
        End With
        With CType(seReport.FindObject("Text33"), FastReport.TextObject)
            .Text = strGlavBuh1
        End With
        ' The bands are hidden separately for each empty group: Data13 for types 1/4, Data14 for
        ' types 2/5, and Data15, Data12 and DataHeader9 for the plan-difference group.
        If CntOneRow = 0 Then
            CType(seReport.FindObject("Data13"), FastReport.DataBand).Visible = False
        End If
        If CntRowsInPlan = 0 Then
            CType(seReport.FindObject("Data14"), FastReport.DataBand).Visible = False
        End If
        If CntAllRows = 0 Then
            CType(seReport.FindObject("Data15"), FastReport.DataBand).Visible = False
            CType(seReport.FindObject("Data12"), FastReport.DataBand).Visible = False
            CType(seReport.FindObject("DataHeader9"), FastReport.DataHeaderBand).Visible = False
        End If
        ' EndInit closes the block opened by BeginInit, and only then is the filled report shown.
        seReport.EndInit()
        seReport.Show()
    End Sub

End Class
