' Fills a FastReport protocol template with data from the current plan and shows it. The template
' must exist on disk, or the method stops with a message before loading anything. Parameters come
' from the shared MyPlanRow, Title, EduSpec and CountS members, and table data comes from the
' PlanDS dataset. The two commission tables and the two discipline tables are filled between
' BeginInit and EndInit, and the report is shown at the end.
Imports System.IO
Imports SOLBEFEN

Partial Public Class CRUP

#Region "Процедуры вывода отчетов"

    Public Sub CreateReportProtokolSPSUTandD()

        Dim FileTemplate As String = CorPath("Dat\ProtokolReportSPSUTandD.frx")
        ' A missing template is reported to the user and nothing else happens, so no report object
        ' is created.
        If Not File.Exists(FileTemplate) Then
            MsgBox("Не найден шаблон протокола! Путь: " & FileTemplate, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim MyRep As New FastReport.Report

        MyRep.Load(FileTemplate)

        If MyRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        MyRep.BeginInit()

        ' A DBNull subdivision code leaves the institution name empty. Otherwise the code is used
        ' to look up the branch's full name.
        If Not IsDBNull(MyPlanRow("КодПодразделения")) Then
            MyRep.SetParameterValue("strNameInst", PlanDS.Филиалы.FindByКод_филиала(CInt(GetValueIsDBNull(MyPlanRow("КодПодразделения")))).Полное_название)
        Else
            MyRep.SetParameterValue("strNameInst", "")
        End If


        If EduSpec Then
            MyRep.SetParameterValue("strNap", "Специальность")
        Else
            MyRep.SetParameterValue("strNap", "Направление подготовки")
        End If

        MyRep.SetParameterValue("sSpecCode", Title.SpecCode)

        ' sSpecName is set only when the plan row has a non-empty programme code, so an empty code
        ' leaves the template's own value in place.
        If GetStrValueIsDBNull(MyPlanRow("КодООП")) <> "" Then
            MyRep.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодООП")))).Название))
        End If
        MyRep.SetParameterValue("sSpec", Title.OSTName)
        MyRep.SetParameterValue("sStudentFIO", GetStrValueIsDBNull(MyPlanRow("ФИО")))
        MyRep.SetParameterValue("sPlanName", GetStrValueIsDBNull(MyPlanRow("ИмяФайла")))

        ' Any positive CountS makes the report speak of courses; zero or a negative value makes it
        ' speak of semesters.
        If CountS > 0 Then
            MyRep.SetParameterValue("strTypeSem", "курса")
        Else
            MyRep.SetParameterValue("strTypeSem", "семестра")
        End If

        Dim tblComiss As FastReport.Table.TableObject = CType(MyRep.FindObject("tblComiss"), FastReport.Table.TableObject)
        Dim tblComissPodp As FastReport.Table.TableObject = CType(MyRep.FindObject("tblComissPodp"), FastReport.Table.TableObject)

        Dim drad() As dsSOLBEFEN.ДолжЛица_ПланыRow
        ' Approving officials of type 1 fill the chairman cells. The loop overwrites the cells on
        ' each pass, so with several matches the last row wins, and with none the template text
        ' stays.
        drad = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")

        Dim celZamPred As FastReport.Table.TableCell = CType(MyRep.FindObject("cFIOPredCommis"), FastReport.Table.TableCell)
        Dim celZamPredPodp As FastReport.Table.TableCell = CType(MyRep.FindObject("cFIOPredCommisPod"), FastReport.Table.TableCell)


        For Each dr As dsSOLBEFEN.ДолжЛица_ПланыRow In drad
            celZamPred.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("Должность")) + ", " + _
            GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО"))
            celZamPredPodp.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО"))
        Next

        Dim CountJ As Integer = 1
        Dim tr As New FastReport.Table.TableRow
        Dim tc1 As FastReport.Table.TableCell
        Dim MyFont As New Font("Calibri", 11)
        ' Each non-approving official of type 1 adds one row to tblComiss. The row holds a label
        ' cell and a "position, name" cell, and also triggers two CreateRowPodpisi calls on the
        ' signature table.
        Dim drdm() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")

        For Each dr As dsSOLBEFEN.ДолжЛица_ПланыRow In drdm

            tr = New FastReport.Table.TableRow
            tblComiss.Rows.Add(tr)
            tr.AutoSize = True

            tc1 = New FastReport.Table.TableCell
            tr.AddChild(tc1)
            tc1.Font = MyFont
            tc1.HorzAlign = FastReport.HorzAlign.Left
            tc1.VertAlign = FastReport.VertAlign.Center

            ' Labels follow the position in the list. With 4 officials the labels are deputy
            ' chairman, members, blank, then secretary. With only 2 officials there is no
            ' secretary, because the secretary case needs CountJ above 2; with 3, the third
            ' becomes secretary.
            If CountJ = 1 Then
                tc1.Text = "Зам. председателя:"
                CreateRowPodpisi(tblComissPodp, New Font("Calibri", 11.0!), False, "Зам.председателя комисии", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО")))
            ElseIf CountJ = 2 Then
                tc1.Text = "Члены комиссии:"
                CreateRowPodpisi(tblComissPodp, New Font("Calibri", 11.0!), False, "Члены комиссии", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО")))
            ElseIf CountJ = drdm.Length And CountJ > 2 Then
                tc1.Text = "Секретарь комиссии:"
                CreateRowPodpisi(tblComissPodp, New Font("Calibri", 11.0!), False, "Секретарь комиссии", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО")))
            Else
                tc1.Text = ""
                CreateRowPodpisi(tblComissPodp, New Font("Calibri", 11.0!), False, "", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО")))
            End If


            tc1 = New FastReport.Table.TableCell
            tr.AddChild(tc1)
            tc1.Font = MyFont
            tc1.HorzAlign = FastReport.HorzAlign.Left
            tc1.VertAlign = FastReport.VertAlign.Center

            tc1.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("Должность")) + ", " + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(dr("КодДолжЛица"))))("ФИО"))
            ' This second CreateRowPodpisi call uses an 8pt italic font, True and empty texts, and
            ' comes after the named call, so every official yields a pair of calls.
            CreateRowPodpisi(tblComissPodp, New Font("Calibri", 8, FontStyle.Italic), True, "", "")
            CountJ += 1

        Next

        Dim tblPer As FastReport.Table.TableObject = CType(MyRep.FindObject("tbPerDisc"), FastReport.Table.TableObject)
        Dim tblDosd As FastReport.Table.TableObject = CType(MyRep.FindObject("tbDosdDisc"), FastReport.Table.TableObject)
        Dim dt As FastReport.Dialog.DateTimePickerControl = CType(MyRep.FindObject("dtDateDosd"), FastReport.Dialog.DateTimePickerControl)

        ' Now.Date drops the time part, so both date pickers get today's date at midnight.
        Dim DateNow = Now.Date()
        dt.Value = DateNow
        dt = CType(MyRep.FindObject("dtDate"), FastReport.Dialog.DateTimePickerControl)
        dt.Value = DateNow
        Dim iCountPer As Integer = 1
        Dim iCountDosd As Integer = 1

        Dim dr1() As dsSOLBEFEN.ПланыСтрокиRow

        ' Plan lines with object type 5 or 1 are excluded, and so are lines without a positive
        ' re-credit type. The rest are taken in ascending discipline-code order.
        dr1 = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0", "ДисциплинаКод ASC")

        For Each r In dr1
            ' Both checks apply only when TypeReduce is 2. A line with credit details other than
            ' type 3 goes to tblPer, and a line with type 3 details goes to tblDosd. A line with
            ' both kinds lands in both tables, and each table numbers its rows from 1
            ' independently.
            If TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r.Код & " and ТипЗачета <> 3").Length > 0 Then
                CreateRowTableSPSUTandD(tblPer, r, iCountPer, New Font("Calibri", 9.0!), False)
                iCountPer += 1
            End If
            If TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r.Код & " and ТипЗачета = 3").Length > 0 Then
                CreateRowTableSPSUTandD(tblDosd, r, iCountDosd, New Font("Calibri", 9.0!), True)
                iCountDosd += 1
            End If

        Next

        ' If iCountDosd is still 1, no line went to tblDosd, so the Data2 band is hidden.
        If iCountDosd = 1 Then
            Dim dtb As New FastReport.DataBand
            dtb = CType(MyRep.FindObject("Data2"), FastReport.DataBand)
            dtb.Visible = False
        End If


        ' EndInit closes the BeginInit block before Show displays the filled report.
        MyRep.EndInit()
        MyRep.Show()
    End Sub


#End Region


End Class
