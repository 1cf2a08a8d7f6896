' Builds a descriptive document of an educational program from the plan data in PlanDS, fills a
' FastReport template, exports it to a Word .docx and reformats that file through Word automation.
' The user first edits per-group tasks and objects in FormTORLATIA, and these edits are copied
' into ПланыПрофСтандарты rows. The method then sets scalar text parameters, builds in-memory
' DataTables, registers them as named report data sources, binds them to data bands, and shows or
' hides bands by education level and content. It depends on class state shared with other CRUP
' members: PlanDS, MyPlanRow, NetPath, CountS, the EduBak/EduMag/EduSpec flags and the ParamProt
' field it sets. Order matters: the dialog's values must be copied before dtObl reads Tasks and
' Objects, and all data must be registered between BeginInit and EndInit, before Prepare and
' export.
Imports FastReport
Imports FastReport.Utils
Imports FastReport.Export.RichText
Imports System.Data.OleDb
Imports System.Windows.forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts


Imports VB = Microsoft.VisualBasic
Imports SOLBEFEN.dsSOLBEFEN

Imports DataTable = System.Data.DataTable

Partial Public Class CRUP


    ''' <summary>
    ''' Produces no return value; the result is a .docx file in a folder the user picks. The method
    ''' ends early, without a file, when the template is missing, the dialog is cancelled, the
    ''' folder dialog is not confirmed, or the export or Word save fails.
    ''' </summary>
    Sub CreateOPOP_ObraLor()
        Dim s1 As String = ""
        ' Template lookup: with no NetPath the local path from CorPath is used. Otherwise the copy
        ' under NetPath is preferred and CorPath is the fallback only when that copy does not
        ' exist.
        If NetPath = "" Then
            s1 = CorPath("Dat\МГУТиУOPOP.frx")
        Else
            If System.IO.File.Exists(System.IO.Path.Combine(NetPath, "Dat\МГУТиУOPOP.frx")) = False Then
                s1 = CorPath("Dat\МГУТиУOPOP.frx")
            Else
                s1 = System.IO.Path.Combine(NetPath, "Dat\МГУТиУOPOP.frx")
            End If
        End If

        ' The fallback path is checked as well, so a template missing from both places stops the
        ' method with an error box before anything else is built.
        If Not (System.IO.File.Exists(s1)) Then
            MsgBox(System.Convert.ToString("Не найден шаблон протокола! Путь: ") + s1, 16)
            Return

        End If
        Dim arDelDisc() As ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select(("КодРодителя Is null"), "Номер ASC")
        Dim oRep As New FastReport.Report
        oRep.Load(s1)

        If oRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", 16)
            Return
        End If

        Dim FlNewForm As Boolean = False
        Dim s As String = ""
        Dim s2 As String = ""
        Dim Cn As Single = 0
        Dim Cn_ALL As Single = 0

        oRep.Load(s1)
        ' BeginInit is paired with the EndInit call just before Prepare; every parameter, data
        ' source and band change happens between the two.
        oRep.BeginInit()

        Dim OfficialsTable As New DataTable
        Dim tmpTable As New DataTable
        Dim tmpRow As DataRow
        Dim TTable As DataTable
        Dim TRow As DataRow
        Dim oRow As DataRow
        Dim s4 As String
        Dim s3 As String
        Dim Znach As Decimal
        Dim NumZver As Integer

        Dim arOblast As List(Of String)
        Dim arObjDeyat As List(Of String)
        Dim ItemPk As List(Of Integer)
        Dim NiuProf As Integer
        Dim ItemOTF As List(Of Integer)
        Dim ItemTFList As List(Of Integer)
        Dim s5 As String

        ' ParamProt is rebuilt on each call with this CRUP instance and is used below only to word
        ' the form of study.
        ParamProt = New clParamProt(Me)

        ' CreateTableTORLATIA fills tmpTable and the dialog works on it. After OK, each of its
        ' rows supplies IDGroupPS, Zad and Object to the copy loop below.
        CreateTableTORLATIA(tmpTable)

        AddColumnsInPlanyExtOff()

        Dim frmOnePBP As New FormTORLATIA(Me, tmpTable)


        ' On Cancel the form is disposed and nothing is written to the plan rows or produced.
        If frmOnePBP.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            oRep = Nothing
            frmOnePBP.Dispose()
            Exit Sub
        Else
            ' Copies each dialog row's Zad and Object into the Tasks and Objects columns of every
            ' matching prof-standard row, which dtObl reads later. IsNull maps a missing group
            ' code to 0, so a dialog row with IDGroupPS 0 updates the rows that have no group.
            For Each oRow In tmpTable.Rows
                For Each oDisciprol As ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)=" & oRow("IDGroupPS"))
                    oDisciprol("Tasks") = oRow("Zad")
                    oDisciprol("Objects") = oRow("Object")
                Next oDisciprol

            Next

        End If


        ' The checkbox picks one of two fixed Russian phrases, and the three text boxes pass
        ' through unchanged.
        oRep.SetParameterValue("sSetForm", If(frmOnePBP.chkNetworkForm.Checked, "предусмотрена", "не предусмотрена"))
        oRep.SetParameterValue("sState.ProfDisc", frmOnePBP.TextBox1.Text)
        oRep.SetParameterValue("sState.Degree", frmOnePBP.TextBox3.Text)
        oRep.SetParameterValue("sState.Work", frmOnePBP.TextBox2.Text)


        ' A positive CountS switches period wording to course in both grammatical forms, otherwise
        ' semester is used.
        oRep.SetParameterValue("sNamePeriod.Im", If(CountS > 0, "Курс", "Семестр"))
        oRep.SetParameterValue("sNamePeriod.Pred", If(CountS > 0, "курсе", "семестре"))
        oRep.SetParameterValue("sSrok.All", SrokNice(Nothing, False, 0))


        ' The accelerated-study limit depends only on EduMag: six months for a master plan, one
        ' year for any other.
        oRep.SetParameterValue("sSrok.Uskor", If(EduMag, "не более чем на 6 месяцев", "не более чем на 1 год"))

        ' The three calls differ only in FormType's second argument and feed the Dat, Rod and Im
        ' variants of the form-of-study parameter.
        oRep.SetParameterValue("sForm.Dat", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 2, False, True))
        oRep.SetParameterValue("sForm.Rod", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 1, False, True))
        oRep.SetParameterValue("sForm.Im", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 0, False, True))

        oRep.SetParameterValue("sObPart", frmOnePBP.TextBox4.Text)
        oRep.SetParameterValue("sPodgotovka", frmOnePBP.TextBox5.Text)

        ' The date and protocol parameters are set only when the plan column is not DBNull;
        ' otherwise they are left as the template defines them.
        If IsDBNull(MyPlanRow("ДатаГОСа")) = False Then
            oRep.SetParameterValue("strDateGos", MyPlanRow.ДатаГОСа.ToLongDateString)
        End If
        oRep.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))

        If IsDBNull(MyPlanRow("ДатаУтверСоветом")) = False Then
            Dim TmpDate As Date = CType(MyPlanRow("ДатаУтверСоветом"), Date)
            ' The format puts the two-digit day in guillemets, then the month name in the current
            ' culture and the four-digit year, with "г." appended.
            oRep.SetParameterValue("strDate", TmpDate.ToString("«dd»   MMMM   yyyy") & "г.")
            oRep.SetParameterValue("strYear", TmpDate.Year.ToString)
        End If
        If IsDBNull(MyPlanRow("НомПротокСовета")) = False Then
            oRep.SetParameterValue("strNumProt", MyPlanRow("НомПротокСовета").ToString())
        End If

        ' The flags are checked separately. The EduSpec block sets parameters with other names
        ' (sUrovVO, ssmallUrovVO and so on) and shares only sUrovVO.SmallDiplomRod with the other
        ' two blocks.
        If EduBak Then
            oRep.SetParameterValue("sUrovVO.ImBig", "Бакалавриат")
            oRep.SetParameterValue("sUrovVO.ImSmall", "бакалавриат")
            oRep.SetParameterValue("sUrovVO.RodSmall", "бакалавриата")
            oRep.SetParameterValue("sUrovVO.RodBig", "БАКАЛАВРИАТА")
            oRep.SetParameterValue("sUrovVO.SmallDiplomRod", "бакалавра")

        End If
        ' Exactly one of two bands is hidden: dbDiscNotMag for a master plan, DbMagRuk for any
        ' plan where EduMag is false, including bachelor and specialist plans.
        If EduMag Then
            oRep.SetParameterValue("sUrovVO.ImBig", "Магистратура")
            oRep.SetParameterValue("sUrovVO.ImSmall", "магистратура")
            oRep.SetParameterValue("sUrovVO.RodSmall", "магистратуры")
            oRep.SetParameterValue("sUrovVO.RodBig", "МАГИСТРАТУРЫ")
            oRep.SetParameterValue("sUrovVO.SmallDiplomRod", "магистра")
            CType(oRep.FindObject("dbDiscNotMag"), FastReport.DataBand).Visible = False


        Else
            CType(oRep.FindObject("DbMagRuk"), FastReport.DataBand).Visible = False

        End If
        If EduSpec Then
            oRep.SetParameterValue("sUrovVO", "Специалитет")
            oRep.SetParameterValue("ssmallUrovVO", "специалитет")
            oRep.SetParameterValue("sUrovVORod", "специалитета")
            oRep.SetParameterValue("sUrovVORodBig", "СПЕЦИАЛИТЕТА")
            oRep.SetParameterValue("sUrovVO.SmallDiplomRod", "специалиста")

        End If

        ' Specialist plans are worded as a speciality and all others as a direction of training,
        ' in four grammatical forms.
        If EduSpec Then
            oRep.SetParameterValue("sSpecType.Im", "Специальность")
            oRep.SetParameterValue("sSpecType.Dat", "специальности")
            oRep.SetParameterValue("sSpecType.Rod", "специальности")
            oRep.SetParameterValue("sSpecType.RodBig", "СПЕЦИАЛЬНОСТИ")
        Else
            oRep.SetParameterValue("sSpecType.Im", "Направление подготовки")
            oRep.SetParameterValue("sSpecType.Dat", "направлению подготовки")
            oRep.SetParameterValue("sSpecType.Rod", "направления подготовки")
            oRep.SetParameterValue("sSpecType.RodBig", "НАПРАВЛЕНИЯ ПОДГОТОВКИ")
        End If

        oRep.SetParameterValue("ProfilHeader", If(EduSpec, "Специализация", "Направленность (профиль)"))

        FlNewForm = False
        ' Scans the plan's officials with Тип 0 who did not approve. The position is matched by
        ' substring on the lower-cased text, and a later match overwrites the FIO and title set by
        ' an earlier one.
        For Each vOf As ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False")
            ' InStrRev returns the match position, and any non-zero position counts as True. A
            ' position containing both "руководитель" and "декан" fills both the head and the dean
            ' parameters.
            If InStrRev(LCase(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("Должность"))), "руководитель", -1) Then

                oRep.SetParameterValue("sRuk.FIO", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("ФИО")))
                oRep.SetParameterValue("sRuk.Zvan", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("Звание")))
            End If
            If InStrRev(LCase(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("Должность"))), "декан", -1) Then
                FlNewForm = True
                oRep.SetParameterValue("sDecan.FIO", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("ФИО")))
                oRep.SetParameterValue("sDecan.Zvan", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("Звание")))
                oRep.SetParameterValue("sDecan.Dol", GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(vOf("КодДолжЛица")))("Должность")))

            End If


        Next
        ' With no dean found, only the dean's title gets the fixed default; the dean's name and
        ' rank are left unset.
        If Not FlNewForm Then
            oRep.SetParameterValue("sDecan.Dol", "Декан факультета")


        End If
        ' Total credits are the sum of ZETBlockItog over top-level blocks of ТипОбъекта 2
        ' (excluding facultatives), 3 and 6. For example, 228 + 3 + 9 gives sZETSum "240".
        Cn = 0
        Cn_ALL = 0

        For Each aBLOCK As ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 2 And Факультативы = False")
            Cn = Cn + CSng(ZETBlockItog(aBLOCK.Код, 0, 0, False, False))
        Next

        Cn_ALL = Cn_ALL + Cn
        Cn = 0

        For Each aBLOCK As ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 3")
            Cn = Cn + CSng(ZETBlockItog(aBLOCK.Код, 0, 0, False, False))
        Next

        Cn_ALL = Cn_ALL + Cn
        Cn = 0

        For Each aBLOCK As ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 6")
            Cn = Cn + CSng(ZETBlockItog(aBLOCK.Код, 0, 0, False, False))
        Next

        Cn_ALL = Cn_ALL + Cn


        oRep.SetParameterValue("sZETSum", CStr(Cn_ALL))

        Dim TXD As FastReport.TextObject = oRep.FindObject("txOF")

        ' Code and name come from the plan's ООП row, and the B variants are the same strings
        ' upper-cased. With no КодООП the four parameters stay unset.
        If IsDBNull(MyPlanRow("КодООП")) = False Then
            oRep.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
            oRep.SetParameterValue("sSpecName", ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))))

            oRep.SetParameterValue("sSpecCodeB", UCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр"))))
            oRep.SetParameterValue("sSpecNameB", UCase(ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))))

        End If
        oRep.SetParameterValue("strKvalif", GetStrValueIsDBNull(MyPlanRow("Квалификация")))

        ' sNameProf holds the active ООП's name only when it differs from КодООП, and is empty
        ' when the two codes match.
        If GetValueIsDBNull(MyPlanRow("КодООП")) <> GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) Then
            s = GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))

            oRep.SetParameterValue("sNameProf", s)

        Else
            oRep.SetParameterValue("sNameProf", "")

        End If

        s = ""
        s2 = ""

        ' dtOTF: one row per generalized labor function (OTF) that belongs to a standard used in
        ' this plan and is linked to at least one competence.
        OfficialsTable = New DataTable
        tmpRow = Nothing
        OfficialsTable.Columns.Add("TF", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("CodePS", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("OTF", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("NamePS", Type.GetType("System.String"))

        ItemOTF = New List(Of Integer)
        ItemTFList = New List(Of Integer)
        s2 = ""
        For Each PbpWorks As псОбобщенныеФункцииRow In PlanDS.псОбобщенныеФункции.Select("", "Код ASC")

            ' OTFs whose standard has no ПланыПрофСтандарты row for this plan are skipped.
            If PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код & "and КодПС=" & PbpWorks.КодСтандарта).Length = 0 Then Continue For


            ' An OTF already added, or one that no competence link references through КодОТФ, is
            ' skipped.
            If ItemOTF.Contains(PbpWorks.Код) Or PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ=" & PbpWorks.Код).Length = 0 Then Continue For
            ItemOTF.Add(PbpWorks.Код)
            tmpRow = OfficialsTable.NewRow

            tmpRow("CodePS") = PlanDS.псСтандарты.FindByКод(PbpWorks.КодСтандарта)("НомерВГруппе").ToString

            tmpRow("NamePS") = ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(PbpWorks.КодСтандарта).НаименованиеСтандарта)
            tmpRow("OTF") = PbpWorks.Шифр & " " & PbpWorks.ОбобщеннаяФункция

            s = ""
            ' TF gathers, one per line, the labor functions under this OTF that some competence
            ' link references through КодТФ, in Код order.
            For Each PbpWork As псФункцииRow In PlanDS.псФункции.Select("КодОбщФункции=" & PbpWorks.Код.ToString, "Код ASC")
                If ItemTFList.Contains(PbpWork.Код) Or PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ=" & PbpWork.Код).Length = 0 Then Continue For
                s = s & If(s = "", "", vbCrLf) & PbpWork.Шифр & " " & PbpWork.Функция
            Next

            tmpRow("TF") = s
            OfficialsTable.Rows.Add(tmpRow)

        Next
        ' Each table follows the same three steps: register its DefaultView under a name, enable
        ' that data source, and assign it to the named band so the band prints one copy per row.
        oRep.RegisterData(OfficialsTable.DefaultView, "dtOTF")
        oRep.GetDataSource("dtOTF").Enabled = True
        CType(oRep.FindObject("dbPS1"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtOTF")

        s = ""
        s2 = ""
        s5 = ""

        ' Only the active ООП's activity types with IsSelect true are used, and each name is built
        ' three ways. s uses dashes and "; " line breaks and gets a final period, s2 uses dashes
        ' and plain line breaks, and s5 keeps bare names for dtObl.
        For Each TypeDesc As ПланыВидыДеятельностиRow In PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
            s = s & If(s = "", "", ";" & vbCrLf) & "– " & PlanDS.ВидыДеятельности.FindByКод(TypeDesc.КодВидаДеятельности).Наименование
            s2 = s2 & If(s2 = "", "", vbCrLf) & "– " & PlanDS.ВидыДеятельности.FindByКод(TypeDesc.КодВидаДеятельности).Наименование

            s5 = s5 & If(s5 = "", "", vbCrLf) & PlanDS.ВидыДеятельности.FindByКод(TypeDesc.КодВидаДеятельности).Наименование
        Next
        oRep.SetParameterValue("sTypeZad", s & ("."))
        oRep.SetParameterValue("sTypeZadTutle", s2)


        TTable = New DataTable
        TRow = Nothing

        TTable.Columns.Add("Obl", Type.GetType("System.String"))
        TTable.Columns.Add("TypeZad", Type.GetType("System.String"))

        TTable.Columns.Add("Zad", Type.GetType("System.String"))

        TTable.Columns.Add("Obj", Type.GetType("System.String"))
        ItemPk = New List(Of Integer)

        s = ""
        s2 = ""
        ' dtObl: one row per distinct prof-standard group of the plan, with a null group code
        ' counted as 0. Tasks and Objects come from the values the dialog wrote above.
        For Each vDirectory As ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC")
            If ItemPk.Contains(If(vDirectory.IsКодГруппыПСNull, 0, vDirectory.КодГруппыПС)) Then Continue For
            ItemPk.Add(If(vDirectory.IsКодГруппыПСNull, 0, vDirectory.КодГруппыПС))
            TRow = TTable.NewRow
            If vDirectory.псГруппыRow IsNot Nothing Then
                ' The group text goes into both the bulleted sOblasti list and the Obl column. The
                ' Obl version has no space before the note, and a row whose group row is missing
                ' keeps an empty Obl.
                s = s & If(s = "", "", vbCrLf) & "─ " & CStr(PlanDS.псГруппы.FindByКод(vDirectory.КодГруппыПС)("КодГруппы").ToString) & " " & ZamenaBigOnSmall(CStr(PlanDS.псГруппы.FindByКод(vDirectory.КодГруппыПС)("Группа"))).ToString & " " & GetStrValueIsDBNull(vDirectory("Note"))
                TRow("Obl") = CStr(PlanDS.псГруппы.FindByКод(vDirectory.КодГруппыПС)("КодГруппы").ToString) & " " & ZamenaBigOnSmall(CStr(PlanDS.псГруппы.FindByКод(vDirectory.КодГруппыПС)("Группа"))).ToString & GetStrValueIsDBNull(vDirectory("Note"))
            End If


            ' Every row gets the same s5 list of activity types.
            TRow("TypeZad") = s5
            TRow("Zad") = GetStrValueIsDBNull(vDirectory("Tasks"))
            TRow("Obj") = GetStrValueIsDBNull(vDirectory("Objects"))
            s2 = s2 & If(s2 = "", "", vbCrLf) & "– " & GetStrValueIsDBNull(vDirectory("Objects"))
            TTable.Rows.Add(TRow)
        Next

        oRep.RegisterData(TTable.DefaultView, "dtObl")
        oRep.GetDataSource("dtObl").Enabled = True
        CType(oRep.FindObject("dbZadOb"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtObl")

        oRep.SetParameterValue("sObject", s2)
        oRep.SetParameterValue("sOblasti", s)

        ' Standard numbering starts after 14, so the first standard listed is numbered 15 and the
        ' second 16.
        NumZver = 14

        s = ""
        s2 = ""


        OfficialsTable = New DataTable
        tmpRow = Nothing
        OfficialsTable.Columns.Add("Number", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Code", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Oblast", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Name", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Date", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("NumberPrikaz", Type.GetType("System.String"))

        ' dtPS lists every plan row with a standard code, one table row each, with no check for a
        ' standard appearing twice.
        If PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC").Length > 0 Then


            For Each vDirectory As ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC")
                NumZver += 1
                tmpRow = OfficialsTable.NewRow
                tmpRow("Number") = NumZver
                tmpRow("Code") = PlanDS.псСтандарты.FindByКод(vDirectory.КодПС)("НомерВГруппе").ToString
                tmpRow("Oblast") = ZamenaBigOnSmall(PlanDS.псГруппы.FindByКод(CType(PlanDS.псСтандарты.FindByКод(vDirectory.КодПС)("КодГруппы"), Integer)).Группа.ToString)
                tmpRow("Name") = ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).НаименованиеСтандарта)
                tmpRow("Date") = PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).ПриказДата.ToLongDateString
                tmpRow("NumberPrikaz") = PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).ПриказНомер

                ' s collects one "на основании…" clause per standard, ending with the order number
                ' and long date. s2 collects "number "name"" pairs separated by commas.
                s = s & If(s = "", "", ";" & vbCrLf) & "- на основании профессионального стандарта " & PlanDS.псСтандарты.FindByКод(vDirectory.КодПС)("НомерВГруппе") & " " & ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).НаименованиеСтандарта) & ", утвержденного приказом Минтруда №" & PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).ПриказНомер & " от " & PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).ПриказДата.ToLongDateString
                s2 = s2 & If(s2 = "", "", ", ") & PlanDS.псСтандарты.FindByКод(vDirectory.КодПС)("НомерВГруппе") & " " & Chr(34) & ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(vDirectory.КодПС).НаименованиеСтандарта) & Chr(34)

                OfficialsTable.Rows.Add(tmpRow)
            Next
        Else
            ' With no standards, a single blank row is added so the band still prints once. Date
            ' and NumberPrikaz stay DBNull in that row.
            tmpRow = OfficialsTable.NewRow
            tmpRow("Number") = ""
            tmpRow("Code") = ""
            tmpRow("Oblast") = ""
            tmpRow("Name") = ""
            OfficialsTable.Rows.Add(tmpRow)
        End If
        oRep.SetParameterValue("sProfStand.Title", s)

        ' The plural phrase is chosen only for more than one row. The placeholder row counts as
        ' one, so with no standards the singular phrase is followed by an empty list.
        s2 = If(OfficialsTable.Rows.Count > 1, "с учетом следующих профессиональных стандартов, сопряженных с профессиональной деятельностью выпускника: ", "с учетом следующего профессионального стандарта, сопряженного с профессиональной деятельностью выпускника: ") & s2
        oRep.SetParameterValue("sProfStand.Str", s2)

        oRep.RegisterData(OfficialsTable.DefaultView, "dtPS")
        oRep.GetDataSource("dtPS").Enabled = True
        CType(oRep.FindObject("dbPS"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtPS")


        OfficialsTable = New DataTable
        tmpRow = Nothing

        OfficialsTable.Columns.Add("Groop", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Name", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Code", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Indic", Type.GetType("System.String"))

        ' The existence check also counts child rows. Table rows are built only for top-level
        ' universal competencies, matched by Тип 2 or a УК prefix and ordered by Номер.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & 2 & " or ШифрКомпетенции Like 'УК%'").Length > 0 Then
            For Each KomObsh As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & 2 & " or ШифрКомпетенции Like 'УК%')", "Номер ASC")


                tmpRow = OfficialsTable.NewRow

                If IsDBNull(KomObsh("Категория")) = False Then
                    tmpRow("Groop") = KomObsh("Категория").ToString
                Else
                    tmpRow("Groop") = ""
                End If


                tmpRow("Name") = Trim(GetStrValueIsDBNull(KomObsh("Наименование")))

                tmpRow("Code") = GetStrValueIsDBNull(KomObsh("ШифрКомпетенции"))
                s2 = ""
                ' Indicators are the competence's child rows, one "code ─ name" line each in Номер
                ' order.
                For Each ИД_СОД As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & KomObsh.Код, "Номер ASC")
                    s2 = s2 & If(s2 = "", "", vbCrLf) & GetStrValueIsDBNull(ИД_СОД("ШифрКомпетенции")) & " ─ " & Trim(GetStrValueIsDBNull(ИД_СОД("Наименование")))
                Next

                ' A competence with no indicators gets a single space rather than an empty string.
                tmpRow("Indic") = If(s2 = "", " ", s2)

                OfficialsTable.Rows.Add(tmpRow)
            Next
        End If
        oRep.RegisterData(OfficialsTable.DefaultView, "dtUK")
        oRep.GetDataSource("dtUK").Enabled = True
        CType(oRep.FindObject("DbUK"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtUK")


        'Общепрофессиональные компетенции

        OfficialsTable = New DataTable
        FlNewForm = False
        tmpRow = Nothing
        OfficialsTable.Columns.Add("Name", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Code", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Groop", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Indic", Type.GetType("System.String"))


        ' General-professional competencies are built the same way, matched by Тип 3 or an ОПК
        ' prefix.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & 3 & " or ШифрКомпетенции Like 'ОПК%'").Length > 0 Then
            For Each KomObsh As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & 3 & " or ШифрКомпетенции Like 'ОПК%')", "Номер ASC")


                tmpRow = OfficialsTable.NewRow

                If IsDBNull(KomObsh("Категория")) = False Then
                    ' Any one competence with a category switches the whole section to the grouped
                    ' layout.
                    FlNewForm = True
                    tmpRow("Groop") = KomObsh("Категория").ToString
                Else
                    tmpRow("Groop") = ""
                End If


                tmpRow("Code") = GetStrValueIsDBNull(KomObsh("ШифрКомпетенции"))
                tmpRow("Name") = Trim(GetStrValueIsDBNull(KomObsh("Наименование")))


                s2 = ""
                For Each ИД_СОД As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & KomObsh.Код, "Номер ASC")
                    s2 = s2 & If(s2 = "", "", vbCrLf) & GetStrValueIsDBNull(ИД_СОД("ШифрКомпетенции")) & " ─ " & Trim(GetStrValueIsDBNull(ИД_СОД("Наименование")))
                Next

                tmpRow("Indic") = If(s2 = "", " ", s2)

                OfficialsTable.Rows.Add(tmpRow)
            Next
        End If
        oRep.RegisterData(OfficialsTable.DefaultView, "dtOPK")
        oRep.GetDataSource("dtOPK").Enabled = True
        CType(oRep.FindObject("DbOPKG"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtOPK")
        CType(oRep.FindObject("DbOPK"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtOPK")


        ' Both band pairs are bound to dtOPK, and only one pair stays visible: grouped when a
        ' category exists, plain otherwise.
        If FlNewForm = True Then
            CType(oRep.FindObject("DbOPK"), FastReport.DataBand).Visible = False
            CType(oRep.FindObject("DbOPKH"), FastReport.DataBand).Visible = False
        Else
            CType(oRep.FindObject("DbOPKG"), FastReport.DataBand).Visible = False
            CType(oRep.FindObject("DbOPKHG"), FastReport.DataBand).Visible = False
        End If

        'Профессиональные компетенции
        OfficialsTable = New DataTable
        tmpRow = Nothing
        OfficialsTable.Columns.Add("Name", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Code", Type.GetType("System.String"))

        OfficialsTable.Columns.Add("Indic", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("PS", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("OTF", Type.GetType("System.String"))

        ' Professional competencies are matched by Тип 4 or a ПК prefix. Here the indicator code
        ' and name sit on separate lines.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & 4 & " or ШифрКомпетенции Like 'ПК%'").Length > 0 Then
            For Each KomObsh As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & 4 & " or ШифрКомпетенции Like 'ПК%')", "Номер ASC")

                tmpRow = OfficialsTable.NewRow

                tmpRow("Name") = Trim(GetStrValueIsDBNull(KomObsh("Наименование")))

                tmpRow("Code") = GetStrValueIsDBNull(KomObsh("ШифрКомпетенции"))


                s2 = ""
                For Each ИД_СОД As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & KomObsh.Код, "Номер ASC")
                    s2 = s2 & If(s2 = "", "", vbCrLf) & GetStrValueIsDBNull(ИД_СОД("ШифрКомпетенции")) & vbCrLf & Trim(GetStrValueIsDBNull(ИД_СОД("Наименование")))
                Next

                tmpRow("Indic") = If(s2 = "", " ", s2)

                ' Lists and strings are reset for each competence. In this section ItemTFList
                ' holds standard codes, ItemOTF holds OTF codes and ItemPk holds TF codes, each
                ' used to skip repeats.
                ItemPk = New List(Of Integer)
                ItemOTF = New List(Of Integer)
                s = ""
                s2 = ""

                Dim PrTf As Integer = 0
                Dim PrOtf As Integer = 0

                ItemTFList = New List(Of Integer)
                NiuProf = 0

                ' Only link rows naming a standard, an OTF or a TF are read, in the order Select
                ' returns them.
                For Each Compet As ПланыКомпетенцииПрофСтандартыRow In PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(isNull(КодПС,0)>0 or isNull(КодОТФ,0)>0 or isNull(КодТФ,0)>0) and КодКомпетенции=" & KomObsh.Код)
                    PrTf = GetValueIsDBNull(Compet("КодТФ"))
                    PrOtf = GetValueIsDBNull(Compet("КодОТФ"))
                    NiuProf = GetValueIsDBNull(Compet("КодПС"))

                    If NiuProf > 0 AndAlso Not ItemTFList.Contains(NiuProf) Then
                        s2 = s2 & If(s2 = "", "", vbCrLf) & PlanDS.псСтандарты.FindByКод(NiuProf)("НомерВГруппе") & " " & ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псСтандарты.FindByКод(NiuProf)("НаименованиеСтандарта")))

                        ItemTFList.Add(NiuProf)
                    End If

                    ' An OTF line is written once per OTF, followed by each new TF from the same
                    ' link row. A TF on a link row without an OTF adds nothing to the list.
                    If PrOtf > 0 Then

                        If Not ItemOTF.Contains(PrOtf) Then
                            s = s & If(s = "", "", vbCrLf) & GetStrValueIsDBNull(PlanDS.псОбобщенныеФункции.FindByКод(PrOtf)("Шифр")) & " " & ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псОбобщенныеФункции.FindByКод(PrOtf)("ОбобщеннаяФункция")))
                            ItemOTF.Add(PrOtf)

                        End If
                        If PrTf > 0 Then
                            If Not ItemPk.Contains(PrTf) Then
                                s = s & If(s = "", "", vbCrLf) & GetStrValueIsDBNull(PlanDS.псФункции.FindByКод(PrTf)("Шифр")) & " " & ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псФункции.FindByКод(PrTf)("Функция")))
                                ItemPk.Add(PrTf)
                            End If
                        End If
                    End If
                Next

                ' s2 is empty when no link row names a standard. In that case the standard is "-" and
                ' the function column gets the fixed explanatory text.
                If s2 = "" Then
                    tmpRow("PS") = "-"
                    tmpRow("OTF") = "Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников"
                Else

                    tmpRow("PS") = s2
                End If
                ' The function list replaces the column whenever any link row added a function
                ' to it.
                If s <> "" Then
                    tmpRow("OTF") = s
                End If
                ' When a standard is named but no function is, OTF is never assigned and stays
                ' DBNull in that row.
                OfficialsTable.Rows.Add(tmpRow)
            Next

        End If

        ' DbPK and DbPK1 both iterate the same dtPK rows.
        oRep.RegisterData(OfficialsTable.DefaultView, "dtPK")
        oRep.GetDataSource("dtPK").Enabled = True
        CType(oRep.FindObject("DbPK"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtPK")
        CType(oRep.FindObject("DbPK1"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtPK")


        OfficialsTable = New DataTable
        OfficialsTable.Columns.Add("FIO", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Org", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Dol", Type.GetType("System.String"))
        tmpRow = Nothing


        ' dtRab lists the plan's external officials with their name, company and post, and three
        ' bands print the same rows.
        For Each aRab As PlanyExternalOfficialsRow In PlanDS.PlanyExternalOfficials.Select("IdPlan=" & MyPlanRow.Код)
            tmpRow = OfficialsTable.NewRow
            tmpRow("FIO") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(aRab.IdExtOfficials)("Name"))
            tmpRow("Org") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(aRab.IdExtOfficials)("Company"))
            tmpRow("Dol") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(aRab.IdExtOfficials)("Post"))

            OfficialsTable.Rows.Add(tmpRow)
        Next
        oRep.RegisterData(OfficialsTable.DefaultView, "dtRab")
        oRep.GetDataSource("dtRab").Enabled = True
        CType(oRep.FindObject("dbRab1"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtRab")
        CType(oRep.FindObject("dbRab"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtRab")
        CType(oRep.FindObject("dbRabot1"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtRab")

        Dim AddTable As New DataTable
        Dim AddTable1 As New DataTable

        ' The filter fragments begin with " and " and split practices into ВидПрактики 6 (dtUpr)
        ' and every other value (dtPpr).
        CreatePractTORLATIA(AddTable, " and ВидПрактики=6", False)
        CreatePractTORLATIA(AddTable1, " and ВидПрактики<>6", False)

        oRep.RegisterData(AddTable.DefaultView, "dtUpr")
        oRep.GetDataSource("dtUpr").Enabled = True
        CType(oRep.FindObject("DbUpr"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtUpr")

        oRep.RegisterData(AddTable1.DefaultView, "dtPpr")
        oRep.GetDataSource("dtPpr").Enabled = True
        CType(oRep.FindObject("DbPpr"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtPpr")


        OfficialsTable = New DataTable
        tmpRow = Nothing
        OfficialsTable.Columns.Add("Name", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Index", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Number", Type.GetType("System.String"))
        OfficialsTable.Columns.Add("Value", Type.GetType("System.String"))

        Znach = 0
        NumZver = 0

        ' dtPP covers named plan rows of ТипОбъекта 3, 2 or 6 in Порядок order. It sums the plan
        ' hours of type 5 that fall in a positive course and semester.
        For Each vStr As ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and (ТипОбъекта = " & 3 & " or ТипОбъекта = " & 2 & " or ТипОбъекта = " & 6 & ")", "Порядок ASC")

            ' The same Compute runs three times per line: to test, to fill Value, and to add to
            ' Znach. Only rows whose sum is above zero get a line, numbered from 1.
            If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vStr.Код & " and Курс>0 and Семестр>0")) > 0 Then

                NumZver += 1
                tmpRow = OfficialsTable.NewRow
                tmpRow("Number") = NumZver.ToString

                tmpRow("Index") = (GetStrValueIsDBNull(vStr("ДисциплинаКод")))
                tmpRow("Name") = (GetStrValueIsDBNull(vStr("Дисциплина")))

                tmpRow("Value") = (GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vStr.Код & " and Курс>0 and Семестр>0"))).ToString
                Znach = Znach + (GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vStr.Код & " and Курс>0 and Семестр>0")))

                OfficialsTable.Rows.Add(tmpRow)
            End If
        Next

        ' The total row is always added, even when no discipline qualified. For example, sums 4
        ' and 2 give rows 1 and 2 and a total of "6".
        tmpRow = OfficialsTable.NewRow
        tmpRow("Number") = ""
        tmpRow("Index") = ""
        tmpRow("Name") = "Итого по образовательной программе"
        tmpRow("Value") = Znach.ToString


        OfficialsTable.Rows.Add(tmpRow)
        oRep.RegisterData(OfficialsTable.DefaultView, "dtPP")
        oRep.GetDataSource("dtPP").Enabled = True
        CType(oRep.FindObject("DbPP"), FastReport.DataBand).DataSource = oRep.GetDataSource("dtPP")


        s = ""
        s2 = ""
        s5 = ""
        s3 = ""
        s4 = ""
        arOblast = New List(Of String)
        arObjDeyat = New List(Of String)

        ' Final-attestation rows are those of ТипОбъекта 6 with СчитатьВПлане true. sGIA.All lists
        ' all their names in lower case.
        For Each vDiscGIAALL As ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = " & 6, "Порядок ASC")
            s = s & If(s = "", "", ", ") & LCase(vDiscGIAALL.Дисциплина)
            ' A row counts as the state exam when ВидПрактики is 16 or its lower-cased name
            ' contains both "гос" and "экз". Every other row counts as the final thesis.
            If GetValueIsDBNull(vDiscGIAALL("ВидПрактики")) = 16 Or (InStrRev(LCase(vDiscGIAALL.Дисциплина), "гос") > 0 And InStrRev(LCase(vDiscGIAALL.Дисциплина), "экз") > 0) Then
                ' The first name in each group keeps its case, and later ones are lower-cased
                ' after a comma.
                s2 = s2 & If(s2 <> "", ", " & LCase(vDiscGIAALL.Дисциплина), vDiscGIAALL.Дисциплина)
                ' Each group passes its own list to every CompGIAStroka call, so the helper sees
                ' the same list across all rows of that group.
                s4 = s4 & If(s4 = "", "", ", ") & CompGIAStroka(vDiscGIAALL.Код, arObjDeyat)
            Else
                s5 = s5 & If(s5 <> "", ", " & LCase(vDiscGIAALL.Дисциплина), vDiscGIAALL.Дисциплина)
                s3 = s3 & If(s3 = "", "", ", ") & CompGIAStroka(vDiscGIAALL.Код, arOblast)
            End If
        Next
        oRep.SetParameterValue("sGIA.All", s)
        oRep.SetParameterValue("sGIA.GE", s2)
        oRep.SetParameterValue("sGIA.VKR", s5)


        oRep.SetParameterValue("sGIA.VKRComp", s3)
        oRep.SetParameterValue("sGIA.GEComp", s4)


        ' Only one band is ever hidden. With no exam rows DbGE goes, even if thesis rows are also
        ' missing, and DbVKR is hidden only when exam rows exist but thesis rows do not.
        If s2 = "" Then
            CType(oRep.FindObject("DbGE"), FastReport.DataBand).Visible = False
        ElseIf s5 = "" Then
            CType(oRep.FindObject("DbVKR"), FastReport.DataBand).Visible = False
        End If


        ' Prepare builds the pages from the registered data. After this, the dialog is no longer
        ' needed and is disposed.
        oRep.EndInit()
        oRep.Prepare()
        frmOnePBP.Dispose()


        ' The output name is the plan's file name plus a fixed suffix, passed through
        ' ZamenaSymbols before it is joined to the chosen folder.
        Dim s91 As String = GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + "_Описание_ОПОП"

        s = ""

        Dim fbdFileChoice As New FolderBrowserDialog

        ' If the folder dialog is not confirmed, the prepared report is dropped without saving or
        ' any message.
        If fbdFileChoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            s = fbdFileChoice.SelectedPath
            s91 = ZamenaSymbols(s91)
            s = s & "\" & s91
            Dim EXController As New FastReport.Export.OoXML.Word2007Export
            EXController.Wysiwyg = False
            EXController.MatrixBased = True
            ' Any export failure is reported with its own message, and the method leaves without
            ' starting Word.
            Try
                EXController.Export(oRep, s & ".docx")
            Catch Ex As Exception
                MsgBox(Ex.Message, 16)
                EXController = Nothing
                Exit Sub
            End Try

            ' Word is driven late-bound through COM, so its members are resolved only at run time.
            Dim word = VB.CreateObject("Word.Application")
            Try
            word.Visible = False
            word.Documents.Open(s & ".docx")
            ''Здесь работаем с вордом
            word.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            word.ActiveDocument.Styles(-1).Font.Size = 12
            Dim TabNumber As Integer = 0
            ' Every table except the first gets zero paragraph spacing before and after. Row
            ' height rule 0 lets Word size rows to their content.
            For Each tbl In word.ActiveDocument.Tables
                TabNumber += 1
                If TabNumber <> 1 Then
                    With tbl.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 1
                    End With
                    tbl.Rows.HeightRule = 0
                End If
            Next
            ' A failed save shows a message and ends the operation; Word is quit in Finally.
            Try
                word.ActiveDocument.SaveAs(s & ".docx")
            Catch ex1 As Exception
                MsgBox("Файл уже открыт. Операция прервана")
                Exit Sub
            End Try

            'Здесь сохраняем документ
            word.ActiveDocument.SaveAs(s & ".docx")
            word.ActiveDocument.Close()
            Finally
            ' Quit(0) closes Word without saving. It sits in Finally, so it also runs when the
            ' save failure above leaves the method.
            word.Quit(0)
            word = Nothing
            End Try
            ' Reached only after a successful export and save, and shows the full path of the new
            ' file.
            MsgBox("Протокол успешно создан в папке: " & s & ".docx", vbInformation)
        End If

    End Sub

End Class
