' Builds a Word document for one discipline row of the plan from the FastReport template
' Dat\ReportMINOTIX.frx. Report parameters are filled from MyPlanRow and PlanDS. Rows and column
' widths in Table3, Table4 and Table9 are derived from the discipline's term span, and bands with
' no data are hidden. Competences linked to the discipline are split by code prefix into three
' DataTables that feed nine data bands. The prepared report is exported to .docx in the given
' folder, then reopened through Word automation to drop page breaks after the fifth.
Imports System.Math
Imports DevExpress.XtraSpreadsheet
Imports FlexCell
Imports FlexCell.Grid
Imports FlexCell.Utils
Imports FastReport
Imports FastReport.Export
Imports FastReport.Export.Mht
Imports FastReport.Export.RichText
Imports SOLBEFEN

Partial Public Class CRUP
#Region "Создание ООП"

    ''' <summary>
    ''' Renders the document for discipline row mydis into folder pathFoldet. It depends on class
    ''' state (MyPlanRow, PlanDS, EduSpec, CountS, CountI) and on the helpers FirstSemDisc,
    ''' LastSemDisc, strCompet, TableHourse, WriteColl and FOSTable, which it calls repeatedly with
    ''' the same arguments.
    ''' </summary>
    Public Sub CreatOOPSGEU(ByVal mydis As dsSOLBEFEN.ПланыСтрокиRow, pathFoldet As String)
        'Создание ООП
        Dim strPath As String
        strPath = Main.CorPath("Dat\ReportMINOTIX.frx")
        Dim b As String
        Dim m_Report As Report
        m_Report = New Report
        m_Report.Load(strPath)
        ' BeginInit is paired with the EndInit after Prepare, so every parameter, table and band
        ' change below is made while the report is in init mode.
        m_Report.BeginInit()
        b = ""
        'Параметры титульника
        If Not IsDBNull(MyPlanRow("КодПодразделения")) Then
            b = PlanDS.Филиалы.FindByКод_филиала(Main.GetValueIsDBNull(MyPlanRow("КодПодразделения"))).Полное_название
            m_Report.SetParameterValue("strInstitute", b)
        Else
            m_Report.SetParameterValue("strInstitute", "")
        End If
        ' strPar receives a single tab character, which the template can use as indentation text.
        m_Report.SetParameterValue("strPar", vbTab)

        ' strKafedra is only set when the discipline has a department code; otherwise the
        ' template's default value stays.
        If Not IsDBNull(mydis("КодКафедры")) Then
            m_Report.SetParameterValue("strKafedra", PlanDS.Кафедры.FindByКод(mydis("КодКафедры")).Название)
        End If
        b = ""
        m_Report.SetParameterValue("strNumberProk", Main.GetStrValueIsDBNull(MyPlanRow("НомПротокСовета")))
        ' Both the long date text and the year come from the same ДатаУтверСоветом value; when it
        ' is DBNull, neither parameter is set.
        If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
            m_Report.SetParameterValue("strDateProt", CDate(MyPlanRow("ДатаУтверСоветом")).ToLongDateString)
            m_Report.SetParameterValue("strYear", CDate(MyPlanRow("ДатаУтверСоветом")).Year)
        End If
        m_Report.SetParameterValue("strDisc", mydis.Дисциплина)
        m_Report.SetParameterValue("strIndexDisc", mydis.ДисциплинаКод)

        ' A КодООП of 0 is treated as "no programme", so strCodeOP and strNameOP keep their
        ' template defaults.
        If Main.GetValueIsDBNull(MyPlanRow("КодООП")) <> 0 Then
            m_Report.SetParameterValue("strCodeOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП"))).Шифр))
            m_Report.SetParameterValue("strNameOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП"))).Название))
        End If
        b = ""
        If Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) <> 0 Then
            ' Select with no filter returns every row of ПланыПрофили, so the branch depends only
            ' on whether any profile row exists at all.
            Dim myDissRows() As dsSOLBEFEN.ПланыПрофилиRow = PlanDS.ПланыПрофили.Select
            If myDissRows.Length = 0 Then
                m_Report.SetParameterValue("strSpecProf", Main.GetStrValueIsDBNull(MyPlanRow("Титул")))
            Else
                ' The parent-programme check uses the discipline's own КодООП, while the code and
                ' name in the text come from the plan's КодООП.
                If Main.GetValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(mydis("КодООП")))("КодРодительскогоООП")) = 0 Then
                    For Each myRow As dsSOLBEFEN.ПланыПрофилиRow In myDissRows
                        ' One line per profile row, joined with vbCrLf: "<Шифр> <Название>
                        ' программа <profile Название>". With two profile rows, the text has two
                        ' such lines that share the same code and name prefix.
                        b = b + If(b = "", "", vbCrLf) + Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")) + " " + Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Название")) + " программа " + Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(myRow("КодООП")))("Название"))
                    Next
                Else
                    ' With a parent programme, a single line is built, and its "программа" part
                    ' names the discipline's programme instead of the profiles.
                    b = Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")) + " " + Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))
                    b = b + " программа " + Main.GetValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(mydis("КодООП")))("Название"))
                End If
                m_Report.SetParameterValue("strSpecProf", b)
            End If
        End If
        If EduSpec Then
            m_Report.SetParameterValue("strSpec", "Специализация")
        Else
            m_Report.SetParameterValue("strSpec", "Направленность (профиль)")
        End If
        m_Report.SetParameterValue("strQualif", Main.GetStrValueIsDBNull(MyPlanRow("Квалификация")))

        ' The block row is found by the discipline's КодБлока. Only when that row has a non-zero
        ' КодРодителя is the parent's Идентификатор and Цикл joined with "." into strBlockDisc.
        If Main.GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(mydis("КодБлока"))).КодРодителя) <> 0 Then
            m_Report.SetParameterValue("strBlockDisc",
                                       Main.GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(mydis("КодБлока"))).КодРодителя)).Идентификатор) + "." +
                                        Main.GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(mydis("КодБлока"))).КодРодителя)).Цикл))
            ' ТипБлока = 2 selects "базовую", and any other value selects "вариативную". A
            ' ВидОбъекта other than 1 appends " (дисциплина по выбору)".
            m_Report.SetParameterValue("strPartDisc", If(Main.GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, "базовую", "вариативную") + If(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)"))
        End If
        b = ""
        ' j numbers the rows added to Table3 and is later tested for zero to hide that section; b
        ' collects disciplines that come earlier.
        Dim j As Integer = 0
        Dim myRowTable As New FastReport.Table.TableRow
        Dim myTableObj As FastReport.Table.TableObject
        myTableObj = m_Report.FindObject("Table3")
        Dim myCell As FastReport.Table.TableCell
        Dim myDisList As New List(Of Integer)
        ' myDisComp holds every competence link of this discipline and is reused twice more below,
        ' for the competence tables and for the code list in Cell201.
        Dim myDisComp As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow() = PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & mydis.Код)
        For Each mycompdis As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In myDisComp
            ' For each competence of the discipline, this selects the links of other rows that
            ' share the same competence.
            Dim myDisByComp() As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & mycompdis.КодКомпетенции & "and КодСтроки<>" & mydis.Код)
            For Each myCompDisComp As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In myDisByComp
                ' myDisList keeps each other row from being processed twice when it shares several
                ' competences with this discipline.
                If Not myDisList.Contains(myCompDisComp.КодСтроки) Then
                    myDisList.Add(myCompDisComp.КодСтроки)
                    Dim myDisR As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.FindByКод(myCompDisComp.КодСтроки)
                    If myDisR.ТипОбъекта = 2 Then
                        ' Order is judged by FirstSemDisc. A row starting earlier than this
                        ' discipline goes into the comma-separated strDiscBefore text, and a later
                        ' one becomes a Table3 row. Equal values fall into neither branch.
                        If FirstSemDisc(mydis, Nothing, False) > FirstSemDisc(myDisR, Nothing, False) Then
                            b = b + If(b = "", "", ", ") + myDisR.Дисциплина
                        ElseIf FirstSemDisc(mydis, Nothing, False) < FirstSemDisc(myDisR, Nothing, False) Then
                            j = j + 1
                            ' Each later discipline gets a row of seven bordered Times New Roman
                            ' 12 cells: the running number, the discipline name, then five empty
                            ' centred cells.
                            myRowTable = New FastReport.Table.TableRow
                            myTableObj.Rows.Add(myRowTable)
                            myRowTable.AutoSize = True
                            myCell = New FastReport.Table.TableCell
                            myCell.Font = New Drawing.Font("Times New Roman", 12)
                            myRowTable.AddChild(myCell)
                            myCell.Text = j
                            myCell.Border.Lines = BorderLines.All
                            myCell.HorzAlign = FastReport.HorzAlign.Center
                            myCell.VertAlign = FastReport.VertAlign.Center
                            myCell = New FastReport.Table.TableCell
                            myCell.Font = New Drawing.Font("Times New Roman", 12)
                            myRowTable.AddChild(myCell)
                            myCell.Text = myDisR.Дисциплина
                            myCell.Border.Lines = BorderLines.All
                            myCell.HorzAlign = FastReport.HorzAlign.Left
                            myCell.VertAlign = FastReport.VertAlign.Center
                            For i = 1 To 5
                                myCell = New FastReport.Table.TableCell
                                myCell.Font = New Drawing.Font("Times New Roman", 12)
                                myRowTable.AddChild(myCell)
                                myCell.Text = ""
                                myCell.Border.Lines = BorderLines.All
                                myCell.HorzAlign = FastReport.HorzAlign.Center
                                myCell.VertAlign = FastReport.VertAlign.Center

                            Next

                        End If
                    End If
                End If
            Next


        Next
        ' When no later disciplines were found, Table3 and the two bands Data26 and Data35 are
        ' hidden, so no empty table is printed.
        If j = 0 Then
            CType(m_Report.Report.FindObject("Data26"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Data35"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Table3"), FastReport.Table.TableObject).Visible = False
        End If
        m_Report.SetParameterValue("strDiscBefore", b)
        ' An empty list of earlier disciplines hides Text57 instead of printing a blank parameter.
        If b = "" Then
            Dim myText As New FastReport.TextObject
            CType(m_Report.FindObject("Text57"), FastReport.TextObject).Visible = False
        End If

        b = ""
        ' The prefixes drive the Like filter below, with index j = 0, 1, 2 mapping to myOK, myOPK
        ' and myPK.
        Dim myParam(3) As String
        myParam(0) = "ОК"
        myParam(1) = "ОПК"
        myParam(2) = "ПК"
        ' Clone copies the ПланыКомпетенции schema without rows. IsCont is appended last, so a
        ' source ItemArray fills the original columns and leaves IsCont for the strCompet result.
        Dim myOK As System.Data.DataTable = PlanDS.ПланыКомпетенции.Clone
        myOK.Columns.Add("IsCont")
        Dim myOPK As System.Data.DataTable = PlanDS.ПланыКомпетенции.Clone
        myOPK.Columns.Add("IsCont")
        Dim myPK As System.Data.DataTable = PlanDS.ПланыКомпетенции.Clone
        myPK.Columns.Add("IsCont")

        j = 0
        While j <= 2
            For Each myDisCompRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In myDisComp
                ' Each link is matched to its competence row, and the row is kept only if
                ' ШифрКомпетенции starts with the current prefix. For example, an "ОПК…" code
                ' matches only at j = 1, because it starts with neither "ОК" nor "ПК".
                Dim mycomp() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("Код=" & myDisCompRow.КодКомпетенции & " and ШифрКомпетенции Like'" & myParam(j) & "%'")
                For Each myrowComp As dsSOLBEFEN.ПланыКомпетенцииRow In mycomp
                    Select Case j
                        Case 0
                            ' Rows.Add returns the new row, so its IsCont column is set in the
                            ' same statement.
                            myOK.Rows.Add(myrowComp.ItemArray)("IsCont") = strCompet(mydis, myrowComp)
                        Case 1
                            myOPK.Rows.Add(myrowComp.ItemArray)("IsCont") = strCompet(mydis, myrowComp)
                        Case 2
                            myPK.Rows.Add(myrowComp.ItemArray)("IsCont") = strCompet(mydis, myrowComp)
                    End Select
                Next
            Next
            j = j + 1
        End While
        ' Each of the three tables is bound by DefaultView to three bands (the plain, "2" and "3"
        ' names), so each competence group appears in three places in the template.
        m_Report.RegisterData(myOK.DefaultView, "kompOK")
        m_Report.GetDataSource("kompOK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOK"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOK")
        m_Report.RegisterData(myOPK.DefaultView, "kompOPK")
        m_Report.GetDataSource("kompOPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOPK"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOPK")
        m_Report.RegisterData(myPK.DefaultView, "kompPK")
        m_Report.GetDataSource("kompPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompPK"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompPK")
        m_Report.RegisterData(myOK.DefaultView, "kompOK")
        m_Report.GetDataSource("kompOK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOK2"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOK")
        m_Report.RegisterData(myOPK.DefaultView, "kompOPK")
        m_Report.GetDataSource("kompOPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOPK2"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOPK")
        m_Report.RegisterData(myPK.DefaultView, "kompPK")
        m_Report.GetDataSource("kompPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompPK2"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompPK")
        m_Report.RegisterData(myOK.DefaultView, "kompOK")
        m_Report.GetDataSource("kompOK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOK3"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOK")
        m_Report.RegisterData(myOPK.DefaultView, "kompOPK")
        m_Report.GetDataSource("kompOPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompOPK3"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompOPK")
        m_Report.RegisterData(myPK.DefaultView, "kompPK")
        m_Report.GetDataSource("kompPK").Enabled = True
        CType(m_Report.Report.FindObject("dbCompPK3"), FastReport.DataBand).DataSource = m_Report.Report.GetDataSource("kompPK")
        ' An empty group hides all three of its bands and its two heading texts together.
        If myOK.Rows.Count = 0 Then
            CType(m_Report.Report.FindObject("dbCompOK"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text67"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompOK2"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text92"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompOK3"), FastReport.DataBand).Visible = False
        End If
        If myOPK.Rows.Count = 0 Then
            CType(m_Report.Report.FindObject("dbCompOPK"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text68"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompOPK2"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text97"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompOPK3"), FastReport.DataBand).Visible = False
        End If
        If myPK.Rows.Count = 0 Then
            CType(m_Report.Report.FindObject("dbCompPK"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text70"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompPK2"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text100"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("dbCompPK3"), FastReport.DataBand).Visible = False

        End If

        myTableObj = m_Report.FindObject("Table4")
        Dim myColumn As New FastReport.Table.TableColumn
        ' The term span is LastSemDisc − FirstSemDisc + 1. Columns from Col(span+1) to Col8 are
        ' hidden; for example, terms 3 to 5 give span 3, which hides Col4 to Col8.
        j = LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 2
        While j <= 8
            CType(m_Report.FindObject("Col" & j), FastReport.Table.TableColumn).Visible = False
            j = j + 1
        End While
        Dim w As Single = 0
        ' Each visible header cell gets "Курс" or "Сем " plus the term number. Because & binds
        ' looser than +, the number is added before concatenation, so first term 3 and j = 2 gives
        ' "Курс4" or "Сем 4". w ends as the width of the last labelled cell.
        For j = 1 To LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 1
            myCell = New FastReport.Table.TableCell
            myCell = m_Report.FindObject("myCell" & j)
            w = myCell.Width
            myCell.Text = If(CountS > 0, "Курс" & FirstSemDisc(mydis, Nothing, False) + j - 1, "Сем " & FirstSemDisc(mydis, Nothing, False) + j - 1)
        Next
        ' Hidden columns leave space, which is spread out. With span 4 and width w, Col0 grows by
        ' (8 − 4)·w·0.35 = 1.4w, and each of Col1 to Col4 grows by (8/4 − 1)·w·0.2 = 0.2w.
        If LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 1 < 8 Then
            myColumn = New FastReport.Table.TableColumn
            myColumn = m_Report.FindObject("Col" & 0)
            myColumn.Width = myColumn.Width + ((8 - (LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 1)) * w * 0.35)
            For j = 1 To LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 1
                myColumn = New FastReport.Table.TableColumn
                myColumn = m_Report.FindObject("Col" & j)
                myColumn.Width = myColumn.Width + (((8 / (LastSemDisc(mydis, Nothing, False) - FirstSemDisc(mydis, Nothing, False) + 1)) - 1) * w * 0.2)
            Next

        End If
        ' TableHourse receives Table4 only after its columns are hidden and resized.
        TableHourse(myTableObj, mydis, Nothing)

        b = ""
        ' Cell201 receives the comma-separated ШифрКомпетенции of every competence linked to the
        ' discipline, in link order.
        For Each mycompdis As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In myDisComp
            Dim mycomps() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("Код=" & mycompdis.КодКомпетенции)
            For Each mycomp As dsSOLBEFEN.ПланыКомпетенцииRow In mycomps
                b = b + If(b = "", "", ", ") + mycomp.ШифрКомпетенции
            Next

        Next
        CType(m_Report.Report.FindObject("Cell201"), FastReport.Table.TableCell).Text = b
        ' Each WriteColl call is filtered by this discipline's КодОбъекта and a single
        ' КодВидаРаботы, and is given a column name and a target cell.
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101", "ColNew1", "Cell202")
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102", "ColNew3", "Cell204")
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103", "ColNew2", "Cell203")
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=107", "ColNew4", "Cell205")
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=108", "ColNew5", "Cell206")
        WriteColl(m_Report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=1000", "ColNew6", "Cell207")
        ' Cell197 and Cell198 copy the text of Cell206, so this must follow the WriteColl call
        ' that fills Cell206.
        CType(m_Report.Report.FindObject("Cell197"), FastReport.Table.TableCell).Text = CType(m_Report.Report.FindObject("Cell206"), FastReport.Table.TableCell).Text
        CType(m_Report.Report.FindObject("Cell198"), FastReport.Table.TableCell).Text = CType(m_Report.Report.FindObject("Cell206"), FastReport.Table.TableCell).Text
        Dim Kurs As Integer = 0
        Dim Sem As Integer = 0
        myTableObj = m_Report.FindObject("Table9")
        m_Report.SetParameterValue("strTypeSem", If(CountS = 0, "Номер семестра", "Номер курса"))
        ' Table9 gets one row per term from first to last. When CountS = 0, the term j is split
        ' into course and semester: with CountI = 2 and j = 5, Kurs = Int(4/2) + 1 = 3 and Sem = 5
        ' − 2·2 = 1. Otherwise Kurs = j and Sem = 1.
        For j = FirstSemDisc(mydis, Nothing, False) To LastSemDisc(mydis, Nothing, False)
            Kurs = If(CountS = 0, Int((j - 1) / CountI) + 1, j)
            Sem = If(CountS = 0, j - ((Kurs - 1) * CountI), 1)
            myRowTable = New FastReport.Table.TableRow
            myTableObj.Rows.Add(myRowTable)
            myRowTable.AutoSize = True
            myCell = New FastReport.Table.TableCell
            myCell.Font = New Drawing.Font("Times New Roman", 12)
            myRowTable.AddChild(myCell)
            myCell.Border.Lines = BorderLines.All
            myCell.HorzAlign = FastReport.HorzAlign.Center
            myCell.VertAlign = FastReport.VertAlign.Center
            ' The first cell shows the raw term index j, not Kurs or Sem.
            myCell.Text = j
            ' Seven FOSTable calls append the row's remaining cells in fixed column order. Each
            ' receives the sum of Количество for КодТипаЧасов = 1 and one КодВидаРаботы in that
            ' course and semester; the fourth call always receives 0.
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=5 and Курс=" & Kurs & " and Семестр=" & Sem)))
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=4 and Курс=" & Kurs & " and Семестр=" & Sem)))
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=6 and Курс=" & Kurs & " and Семестр=" & Sem)))
            FOSTable(mydis, myRowTable, 0)
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=2 and Курс=" & Kurs & " and Семестр=" & Sem)))
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=3 and Курс=" & Kurs & " and Семестр=" & Sem)))
            FOSTable(mydis, myRowTable, Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=1 and Курс=" & Kurs & " and Семестр=" & Sem)))

        Next

        ' If the discipline has no hours of work types 2 or 3 in any term, their bands and heading
        ' are hidden. The next check does the same for type 1.
        If Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and (КодВидаРаботы=2 or КодВидаРаботы=3)")) = 0 Then
            CType(m_Report.Report.FindObject("Data30"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text114"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("Data23"), FastReport.DataBand).Visible = False
        End If
        If Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=1")) = 0 Then
            CType(m_Report.Report.FindObject("Data31"), FastReport.DataBand).Visible = False
            CType(m_Report.Report.FindObject("Text115"), FastReport.TextObject).Visible = False
            CType(m_Report.Report.FindObject("Data24"), FastReport.DataBand).Visible = False
        End If

        Try
            ' Prepare runs after all data binding and visibility changes, because it lays out the
            ' pages from the state set above.
            m_Report.Prepare()
            m_Report.EndInit()

            Dim RTFExport As New Export.OoXML.Word2007Export()
            RTFExport.Wysiwyg = True
            RTFExport.RowHeightIs = "Exactly"
            RTFExport.MatrixBased = True
            ' The file name is the plan's ИмяФайла followed by the discipline name passed through
            ' ZamenaSymbols, then given to Main.Obrezanie with 125. It is reused for export,
            ' reopening and SaveAs.
            b = Main.Obrezanie(Main.GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + ZamenaSymbols(mydis.Дисциплина), 125)
            RTFExport.Export(m_Report, pathFoldet + "\" + b + ".docx")


            Dim wddoc As Object
            ' A late-bound, hidden Word instance reopens the exported file to edit page breaks,
            ' which the export settings do not control.
            wddoc = CreateObject("Word.Application")
            wddoc.Visible = False
            wddoc.Documents.Open(pathFoldet + "\" + b + ".docx")
            Dim FindObjWd As Object
            FindObjWd = wddoc.Documents(1).Content
            FindObjWd.Find.ClearFormatting()
            FindObjWd.Find.Forward = True
            ' "^m" is Word's Find code for a manual page break. A successful Execute moves
            ' FindObjWd onto the match, so setting its Text deletes that break.
            FindObjWd.Find.Text = "^m"
            FindObjWd.Find.Execute()
            Dim kol As Integer = 0
            ' The first five breaks are kept and each later one is deleted; for example, with
            ' seven breaks the sixth and seventh are removed. Execute continues forward from the
            ' current match.
            While FindObjWd.Find.Found = True
                kol = kol + 1
                If kol > 5 Then
                    FindObjWd.Text = ""
                End If
                FindObjWd.Find.Execute()

            End While
            ' Saving under the same path overwrites the exported file; the document is then closed
            ' and Word is quit, so no hidden instance stays open.
            wddoc.ActiveDocument.SaveAs(pathFoldet + "\" + b + ".docx")
            wddoc.ActiveDocument.Close()
            wddoc.Quit()
            wddoc = Nothing

        Catch ex As Exception
            ' Any failure in prepare, export or the Word step is reported with the discipline
            ' name, and processing continues without rethrowing.
            MessageBox.Show("Ошибка при формировании документа: " & mydis.Дисциплина & vbNewLine & ex.Message)
        Finally
            ' The report is disposed on both success and failure.
            m_Report.Dispose()
        End Try

    End Sub
#End Region


End Class
