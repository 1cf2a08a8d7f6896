' Builds a description document for the current plan's educational programme as a FastReport
' report, then exports it to Word and adjusts the formatting. The template is located first. A
' dialog then fills two tables, and those tables plus the plan data in PlanDS and MyPlanRow supply
' the report parameters and several in-memory tables bound to named data bands. The dialog's task
' and object texts are written back into the plan's professional-standard rows before later steps
' read those columns, so the write-back must come first. Every parameter and data source is set
' between BeginInit and EndInit and before Prepare, and export happens only after Prepare has
' built the pages.
Imports UPVODLL.ModulPlan
Imports SOLBEFEN.ELTARIOData
Imports System
Imports FastReport
Imports FastReport.Utils
Imports SOLBEFEN.DB
Imports ELTARIO.ReportCR
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports FastReport.Export
Imports FastReport.Export.Html
Imports FastReport.Export.OoXML
Imports FastReport.Matrix
Imports FastReport.Design
Imports FastReport.Table
Imports FastReport.Preview
Imports System.IO
Imports System.Data.OleDb
Imports DevExpress.XtraEditors.Repository
Imports XtraPreviewEx
Imports ELTARIO.Temp
Imports DevExpress.XtraRichEdit
Imports DevExpress.LookAndFeel
Partial Public Class CRUP
#Region "ОПОП в МИСИС"
    ''' <summary>
    ''' Problems are reported with message boxes followed by an early return, not by exceptions: a
    ''' missing template, a cancelled dialog, an export failure or a failed save in Word.
    ''' </summary>
    Public Sub CreateOPOP_CALVOVIO()
        Dim PathReport As String = ""
        ' With an empty NetPath the local template from CorPath is used. With a network folder
        ' set, the network copy is used only if it exists there, and otherwise the local copy is
        ' the fallback.
        If NetPath = "" Then
            'Файл шаблона лежит локлаьно
            PathReport = CorPath("Dat\CALVOVIO_OPOP.frx")
        Else
            If Not File.Exists(System.IO.Path.Combine(NetPath, "Dat\CALVOVIO_OPOP.frx")) Then
                'Если нет в сетевой папке
                PathReport = CorPath("Dat\CALVOVIO_OPOP.frx")
            Else
                PathReport = System.IO.Path.Combine(NetPath, "Dat\CALVOVIO_OPOP.frx")
            End If
        End If

        ' The fallback branches do not check the local path themselves, so this single check
        ' covers all three outcomes.
        If Not File.Exists(PathReport) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & PathReport, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim Rows As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow() = DirectCast(PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
        Dim rep As Report = New Report()
        rep.Load(PathReport)
        If rep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim sName As String = "", sCodeSpec As String = ""
        rep.Load(PathReport)
        ' This starts the initialization block that is closed by EndInit just before Prepare.
        rep.BeginInit()
        Dim dtKaf As DataTable = New DataTable()
        Dim dtSign As DataTable = New DataTable()

        ' ParamProt is rebuilt for this object; its FormType(0), (1) and (2) supply the Im, Rod
        ' and Dat wordings of the form of study further down.
        ParamProt = New clParamProt(Me)

        ' The rest of the method reads the columns IDGroupPS, Zad and Object from dtKaf, and Id
        ' and IdDolgSign from dtSign, so these builders must create them.
        CreateTableTORLATIA(dtKaf)

        CreateTableDolgSignM(dtSign)

        ' The dialog gets both tables; after OK, their rows and the dialog's text fields are the
        ' user input read below.
        Dim oForm As dlgCALVOVIO_OPOP = New dlgCALVOVIO_OPOP(Me, dtKaf, dtSign)

        ' On Cancel nothing is exported. On OK the dialog is kept until after Prepare, because its
        ' controls are read while the parameters are filled.
        If oForm.ShowDialog() = DialogResult.Cancel Then
            rep = Nothing
            oForm.Dispose()
            Exit Sub
        End If

        rep.SetParameterValue("Meeting.sNameDoc", oForm.txtNameDoc.Text)
        rep.SetParameterValue("Meeting.sDateDoc", CDate(oForm.dDateDoc.EditValue).ToShortDateString & " г.")
        rep.SetParameterValue("Meeting.sNumDoc", oForm.txtNumDoc.Text)

        ' Each dialog row copies its Zad and Object texts into every professional-standard row of
        ' the same PS group that also passes the DefFilterOOPCode condition. IsNull(КодГруппыПС,0)
        ' lets a dialog row with IDGroupPS 0 match standards that have no group.
        For Each drKaf As DataRow In dtKaf.Rows
            For Each oPs As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)=" & drKaf("IDGroupPS"))
                oPs("Tasks") = drKaf("Zad")
                oPs("Objects") = drKaf("Object")
            Next
        Next

        ' The branch row may be missing, so the organisation name and abbreviation fall back to
        ' generic texts.
        Dim tFilRow As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = MyPlanRow.ФилиалыRowByФилиалы_Планы

        rep.SetParameterValue("sEduOrg.Name", If(tFilRow IsNot Nothing, tFilRow.Полное_название, "«Образовательная организация высшего образования»"))
        rep.SetParameterValue("sEduOrg.Abbr", If(tFilRow IsNot Nothing, tFilRow.Краткое_Название, "ООВО"))
        rep.SetParameterValue("strFacul.Abbr", If(MyPlanRow.ФакультетыRow IsNot Nothing, MyPlanRow.ФакультетыRow.Сокращение, ""))
        rep.SetParameterValue("sState.ProfDisc", oForm.TextBox1.Text)
        rep.SetParameterValue("sState.Degree", oForm.TextBox3.Text)
        rep.SetParameterValue("sState.Work", oForm.TextBox2.Text)
        ' CountS decides the period word: CountS = 0 gives "Семестр"/"семестре", and any positive
        ' value gives "Курс"/"курсе".
        rep.SetParameterValue("sNamePeriod.Im", If(CountS > 0, "Курс", "Семестр"))
        rep.SetParameterValue("sNamePeriod.Pred", If(CountS > 0, "курсе", "семестре"))
        rep.SetParameterValue("sSrokO.All", SrokNice(Nothing, False, 1))
        rep.SetParameterValue("sSrokOZ.All", SrokNice(Nothing, False, 3))
        rep.SetParameterValue("sSrokZ.All", SrokNice(Nothing, False, 2))
        rep.SetParameterValue("sForm.Dat", ParamProt.FormType(2))
        rep.SetParameterValue("sForm.Rod", ParamProt.FormType(1))
        rep.SetParameterValue("sForm.Im", ParamProt.FormType(0))

        ' These parameters are set only when the plan column is not null. Otherwise the parameter
        ' keeps whatever value the template holds.
        If Not IsDBNull(MyPlanRow("ДатаГОСа")) Then
            rep.SetParameterValue("strDateGos", MyPlanRow.ДатаГОСа.ToLongDateString)
        End If
        rep.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))
        rep.SetParameterValue("sBeginYear", If(Not MyPlanRow.IsГодНачалаПодготовкиNull, MyPlanRow.ГодНачалаПодготовки, ""))
        rep.SetParameterValue("sKafName", If(MyPlanRow.КафедрыRow IsNot Nothing, MyPlanRow.КафедрыRow.Название, ""))

        If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
            Dim dtDate As Date = CDate(MyPlanRow("ДатаУтверСоветом"))
            ' The custom format puts the two-digit day in guillemets with spaces before the
            ' culture's month name and the year, so day 5 prints as «05».
            rep.SetParameterValue("strDateProt", dtDate.ToString("«dd»   MMMM   yyyy") & "г.")
            rep.SetParameterValue("strYear", dtDate.Year.ToString)
        End If
        If Not IsDBNull(MyPlanRow("НомПротокСовета")) Then
            rep.SetParameterValue("strNumProt", CStr(MyPlanRow("НомПротокСовета").ToString))
        End If

        ' The three level flags are tested separately. If more than one were set, the later block
        ' would overwrite the sUrovVO values, and if none is set the template values remain.
        If EduBak Then
            rep.SetParameterValue("sUrovVO.ImBig", "Бакалавриат")
            rep.SetParameterValue("sUrovVO.ImSmall", "бакалавриат")
            rep.SetParameterValue("sUrovVO.RodSmall", "бакалавриата")
            rep.SetParameterValue("sUrovVO.RodBig", "БАКАЛАВРИАТА")
            rep.SetParameterValue("sUrovVO.SmallDiplomRod", "бакалавра")
        End If

        If EduMag Then
            rep.SetParameterValue("sUrovVO.ImBig", "Магистратура")
            rep.SetParameterValue("sUrovVO.ImSmall", "магистратура")
            rep.SetParameterValue("sUrovVO.RodSmall", "магистратуры")
            rep.SetParameterValue("sUrovVO.RodBig", "МАГИСТРАТУРЫ")
            rep.SetParameterValue("sUrovVO.SmallDiplomRod", "магистра")

            ' TryCast gives Nothing when the template has no DataBand named dbDiscNotMag, and
            ' setting Visible would then throw.
            TryCast(rep.Report.FindObject("dbDiscNotMag"), DataBand).Visible = False
        End If

        If EduSpec Then
            rep.SetParameterValue("sUrovVO.ImBig", "Специалитет")
            rep.SetParameterValue("sUrovVO.ImSmall", "специалитет")
            rep.SetParameterValue("sUrovVO.RodSmall", "специалитета")
            rep.SetParameterValue("sUrovVO.RodBig", "СПЕЦИАЛИТЕТА")
            rep.SetParameterValue("sUrovVO.SmallDiplomRod", "специалиста")
        End If

        ' Specialist programmes use the "specialty" wording and all other levels use the
        ' "direction of training" wording, each in the grammatical forms the template expects.
        If EduSpec Then
            rep.SetParameterValue("sSpecType.Im", "Специальность")
            rep.SetParameterValue("sSpecType.Dat", "специальности")
            rep.SetParameterValue("sSpecType.Rod", "специальности")
            rep.SetParameterValue("sSpecType.RodBig", "СПЕЦИАЛЬНОСТИ")
        Else
            rep.SetParameterValue("sSpecType.Im", "Направление подготовки")
            rep.SetParameterValue("sSpecType.Dat", "направлению подготовки")
            rep.SetParameterValue("sSpecType.Rod", "направления подготовки")
            rep.SetParameterValue("sSpecType.RodBig", "НАПРАВЛЕНИЯ ПОДГОТОВКИ")
        End If

        rep.SetParameterValue("ProfilHeader", If(EduSpec, "Специализация", "Направленность (профиль)"))

        ' Each dtSign row maps a signer slot Id to an official's key. Rows whose key matches no
        ' official are skipped. Slot 1 sets sRukDep, slot 2 sets sRuk, slot 3 sets sComissPred,
        ' and any other Id sets nothing.
        For Each drIn As DataRow In dtSign.Rows
            Dim dolgSign As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(drIn("IdDolgSign"))))
            If dolgSign Is Nothing Then Continue For

            Select Case drIn("Id")
                Case 1
                    rep.SetParameterValue("sRukDep.FIO", GetStrValueIsDBNull(dolgSign("ФИО")))
                    rep.SetParameterValue("sRukDep.Zvan", GetStrValueIsDBNull(dolgSign("Звание")))
                Case 2
                    rep.SetParameterValue("sRuk.FIO", GetStrValueIsDBNull(dolgSign("ФИО")))
                    rep.SetParameterValue("sRuk.Dolg", GetStrValueIsDBNull(dolgSign("Должность")))
                    rep.SetParameterValue("sRuk.Zvan", GetStrValueIsDBNull(dolgSign("Звание")))
                Case 3
                    rep.SetParameterValue("sComissPred.FIO", GetStrValueIsDBNull(dolgSign("ФИО")))
                    rep.SetParameterValue("sComissPred.Dolg", GetStrValueIsDBNull(dolgSign("Должность")))
            End Select

        Next

        'Код и квалификация
        rep.SetParameterValue("strKvalif", GetStrValueIsDBNull(MyPlanRow("Квалификация")))
        rep.SetParameterValue("sValueAll", CStr(ZETFullItog(0, 0, False, False)))

        ' Code and name come from the ООП row keyed by the plan's КодООП. If that key has no row,
        ' FindByКод returns Nothing and indexing it throws. The upper-case name variant is built
        ' from the same ZamenaBigOnSmall result.
        If Not IsDBNull(MyPlanRow("КодООП")) Then
            rep.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Шифр")))
            rep.SetParameterValue("sSpecName.Default", ZamenaBigOnSmall(CStr(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Название")))))
            rep.SetParameterValue("sSpecName.UpperCase", UCase(ZamenaBigOnSmall(CStr(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Название"))))))
        End If

        'Направления треков
        Dim dtTracks As DataTable = New DataTable()
        Dim drTracks As DataRow = Nothing
        dtTracks.Columns.Add("Name", Type.GetType("System.String"))

        ' Distinct track keys are collected from all row-track links and sorted ascending, so
        ' track names appear in key order. Keys with no Треки row are dropped.
        Dim sTracks As List(Of Integer) = New List(Of Integer)()
        For Each oP As SOLBEFEN.dsSOLBEFEN.ПланыСтроки_ТрекиRow In PlanDS.ПланыСтроки_Треки.Select()
            If Not sTracks.Contains(oP.КодТрека) Then
                sTracks.Add(oP.КодТрека)
            End If
        Next
        sTracks.Sort()
        For Each iT As Integer In sTracks
            If PlanDS.Треки.FindByКод(iT) IsNot Nothing Then
                drTracks = dtTracks.NewRow()
                drTracks.Item("Name") = PlanDS.Треки.FindByКод(iT).Наименование
                dtTracks.Rows.Add(drTracks)
            End If
        Next
        ' Every derived table goes through the same three steps: register its DefaultView under a
        ' name, enable that source, and bind it to the template band of the given name. A band
        ' missing from the template makes TryCast return Nothing and the assignment throw.
        rep.RegisterData(dtTracks.DefaultView, "dtTracks")
        rep.GetDataSource("dtTracks").Enabled = True
        TryCast(rep.Report.FindObject("dbTracks"), DataBand).DataSource = rep.Report.GetDataSource("dtTracks")

        'Области и объекты профессиональной деятельности
        Dim dtObjProfD As DataTable = New System.Data.DataTable()
        Dim drObjProfD As DataRow = Nothing
        dtObjProfD.Columns.Add("Object", Type.GetType("System.String"))

        ' One object entry is kept per distinct PS group, with a null group counted as 0. The rows
        ' are sorted by КодГруппыПС and the first row of each group wins, so the groups 3, 3, 5
        ' give two entries.
        Dim tObjIds As List(Of Integer) = New List(Of Integer)
        sName = ""
        sCodeSpec = ""
        Dim spRows As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow() = DirectCast(PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & CStr(MyPlanRow.Код), "КодГруппыПС ASC"), SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow())
        For Each oObj As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In spRows
            If Not tObjIds.Contains(If(oObj.IsКодГруппыПСNull, 0, oObj.КодГруппыПС)) Then
                tObjIds.Add(If(oObj.IsКодГруппыПСNull, 0, oObj.КодГруппыПС))
                drObjProfD = dtObjProfD.NewRow()
                drObjProfD.Item("Object") = GetStrValueIsDBNull(oObj("Objects"))
                dtObjProfD.Rows.Add(drObjProfD)
            End If
        Next
        rep.RegisterData(dtObjProfD.DefaultView, "dtObjProfD")
        rep.GetDataSource("dtObjProfD").Enabled = True
        TryCast(rep.Report.FindObject("dbObjProfD"), DataBand).DataSource = rep.Report.GetDataSource("dtObjProfD")


        'Типы профессиональной деятельности
        Dim dtVD As DataTable = New System.Data.DataTable()
        Dim drTD As DataRow = Nothing
        dtVD.Columns.Add("Name", Type.GetType("System.String"))
        ' Only activity types of the plan's active programme that are marked IsSelect are listed,
        ' each by the name from its parent ВидыДеятельности row.
        Dim tPlanVds As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow() = DirectCast(PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(MyPlanRow.Item("КодАктивногоООП")) & " and IsSelect=true"), SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow())
        For Each tV As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In tPlanVds
            drTD = dtVD.NewRow()
            drTD.Item("Name") = tV.ВидыДеятельностиRow.Наименование
            dtVD.Rows.Add(drTD)
        Next
        rep.RegisterData(dtVD.DefaultView, "dtVD")
        rep.GetDataSource("dtVD").Enabled = True
        TryCast(rep.Report.FindObject("dbVD"), DataBand).DataSource = rep.Report.GetDataSource("dtVD")

        'Задачи профессиональной деятельности
        Dim dtObl As DataTable = New DataTable()
        Dim drObl As DataRow = Nothing
        dtObl.Columns.Add("Obl", Type.GetType("System.String"))
        dtObl.Columns.Add("TypeZad", Type.GetType("System.String"))
        dtObl.Columns.Add("Zad", Type.GetType("System.String"))
        ' The same first-row-per-group rule as the objects table applies here. Obl joins the group
        ' code and name, TypeZad joins the standard's number and name, and a missing parent row
        ' gives empty text.
        Dim tObl As List(Of Integer) = New List(Of Integer)()
        Dim planSps As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow() = DirectCast(PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & CStr(MyPlanRow.Код), "КодГруппыПС ASC"), SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow())
        For Each oSp As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In planSps
            If Not tObl.Contains(If(oSp.IsКодГруппыПСNull, 0, oSp.КодГруппыПС)) Then
                tObl.Add(If(oSp.IsКодГруппыПСNull, 0, oSp.КодГруппыПС))
                drObl = dtObl.NewRow()
                drObl.Item("Obl") = If(oSp.псГруппыRow IsNot Nothing, oSp.псГруппыRow.КодГруппы & " " & ZamenaBigOnSmall(oSp.псГруппыRow.Группа), "")
                drObl.Item("TypeZad") = If(oSp.псСтандартыRow IsNot Nothing, oSp.псСтандартыRow.НомерВГруппе & " " & ZamenaBigOnSmall(oSp.псСтандартыRow.НаименованиеСтандарта), "")
                drObl.Item("Zad") = GetStrValueIsDBNull(oSp("Tasks"))
                dtObl.Rows.Add(drObl)
            End If
        Next
        rep.RegisterData(dtObl.DefaultView, "dtObl")
        rep.GetDataSource("dtObl").Enabled = True
        TryCast(rep.Report.FindObject("dbZadOb"), DataBand).DataSource = rep.Report.GetDataSource("dtObl")
        rep.SetParameterValue("sObject", sCodeSpec)


        ' Each row of dtOTF holds one ТФ. The PS, CodeOTF, OTF and KvalifOTF columns are filled
        ' only on the first row of their group, so the template prints each of them once above the
        ' rows that follow.
        Dim dtOTF As DataTable = New DataTable()
        dtOTF.Columns.Add("PS", Type.GetType("System.String"))
        dtOTF.Columns.Add("CodeOTF", Type.GetType("System.String"))
        dtOTF.Columns.Add("OTF", Type.GetType("System.String"))
        dtOTF.Columns.Add("KvalifOTF", Type.GetType("System.String"))
        dtOTF.Columns.Add("CodeTF", Type.GetType("System.String"))
        dtOTF.Columns.Add("TF", Type.GetType("System.String"))
        dtOTF.Columns.Add("KvalifTF", Type.GetType("System.String"))
        Dim psAll As List(Of Integer) = New List(Of Integer)()
        Dim otfAll As List(Of Integer) = New List(Of Integer)()

        Dim ki As Integer = 0
        Dim zi As Integer = 0

        ' All rows of the professional-standard table are walked, with each standard's ОТФ in key
        ' order. An ОТФ already output, or one that no competence links through КодОТФ, is
        ' skipped, and its ТФ rows are filtered the same way through psAll and КодТФ.
        For Each prsRow As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Rows
            ' ki counts accepted ОТФ for the current standard and zi counts ТФ rows for the
            ' current ОТФ. For ОТФ A with ТФ a1 and a2 followed by ОТФ B with ТФ b1, row a1
            ' carries the PS and A's data, a2 only its own ТФ data, and b1 B's data without the
            ' PS.
            ki = 0
            For Each otfRow As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow In DirectCast(PlanDS.псОбобщенныеФункции.Select("КодСтандарта=" & GetValueIsDBNull(prsRow("КодПС")), "Код ASC"), SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow())
                If otfAll.Contains(otfRow.Код) Then Continue For
                If PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ=" & CStr(otfRow.Код)).Length = 0 Then Continue For
                otfAll.Add(otfRow.Код)
                zi = 0
                For Each tfRow As SOLBEFEN.dsSOLBEFEN.псФункцииRow In DirectCast(PlanDS.псФункции.Select("КодОбщФункции=" & otfRow.Код.ToString, "Код ASC"), SOLBEFEN.dsSOLBEFEN.псФункцииRow())
                    If psAll.Contains(tfRow.Код) Then Continue For
                    If PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ=" & CStr(tfRow.Код)).Length = 0 Then Continue For
                    drObl = dtOTF.NewRow()
                    If ki = 0 AndAlso zi = 0 Then
                        drObl.Item("PS") = otfRow.псСтандартыRow.НомерВГруппе & " " & ZamenaBigOnSmall(otfRow.псСтандартыRow.НаименованиеСтандарта)
                    End If
                    If zi = 0 Then
                        drObl.Item("CodeOTF") = otfRow.Шифр
                        drObl.Item("OTF") = otfRow.ОбобщеннаяФункция
                        drObl.Item("KvalifOTF") = otfRow.УровеньКвалификации
                    End If
                    drObl.Item("CodeTF") = tfRow.Шифр
                    drObl.Item("TF") = tfRow.Функция
                    ' KvalifTF repeats the ОТФ's qualification level on every row, including rows
                    ' where KvalifOTF is left empty.
                    drObl.Item("KvalifTF") = otfRow.УровеньКвалификации

                    zi = zi + 1
                    psAll.Add(tfRow.Код)
                    dtOTF.Rows.Add(drObl)
                Next
                ki = ki + 1
            Next
        Next

        rep.RegisterData(dtOTF.DefaultView, "dtOTF")
        rep.GetDataSource("dtOTF").Enabled = True
        TryCast(rep.Report.FindObject("dbPS"), DataBand).DataSource = rep.Report.GetDataSource("dtOTF")

        'УК
        Dim dtUK As DataTable = New System.Data.DataTable()
        Dim drUK As DataRow = Nothing
        dtUK.Columns.Add("Code", Type.GetType("System.String"))
        dtUK.Columns.Add("Name", Type.GetType("System.String"))
        ' The universal group is the competences with Тип 2 or a code starting with УК, top-level
        ' only and ordered by Номер. The outer count ignores the parent condition, so the loop can
        ' still select no rows. An empty table is registered anyway, so the band always has a
        ' source.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & CStr(2) & " or " + "ШифрКомпетенции Like 'УК%'").Length > 0 Then
            Rows = DirectCast(PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & CStr(2) & " or " + "ШифрКомпетенции Like 'УК%')", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
            For i = 0 To Rows.Length - 1
                drUK = dtUK.NewRow()
                drUK("Code") = GetStrValueIsDBNull(Rows(i).Item("ШифрКомпетенции"))
                drUK("Name") = Trim(CStr(GetStrValueIsDBNull(Rows(i).Item("Наименование"))))
                dtUK.Rows.Add(drUK)
            Next
        End If

        rep.RegisterData(dtUK.DefaultView, "dtUK")
        rep.GetDataSource("dtUK").Enabled = True
        TryCast(rep.Report.FindObject("DbUK"), DataBand).DataSource = rep.Report.GetDataSource("dtUK")

        'ОПК
        Dim dtOPK As DataTable = New System.Data.DataTable()
        Dim drOPK As DataRow = Nothing
        dtOPK.Columns.Add("Name", Type.GetType("System.String"))
        dtOPK.Columns.Add("Code", Type.GetType("System.String"))
        ' Same pattern with Тип 3; LIKE anchors 'ОПК%' at the start, so only codes beginning with
        ' ОПК match.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & CStr(3) & " or " + "ШифрКомпетенции Like 'ОПК%'").Length > 0 Then
            Rows = DirectCast(PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & CStr(3) & " or " + "ШифрКомпетенции Like 'ОПК%')", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
            For i = 0 To Rows.Length - 1
                drOPK = dtOPK.NewRow()
                drOPK("Code") = GetStrValueIsDBNull(Rows(i).Item("ШифрКомпетенции"))
                drOPK("Name") = Trim(CStr(GetStrValueIsDBNull(Rows(i).Item("Наименование"))))
                dtOPK.Rows.Add(drOPK)
            Next
        End If
        rep.RegisterData(dtOPK.DefaultView, "dtOPK")
        rep.GetDataSource("dtOPK").Enabled = True
        TryCast(rep.Report.FindObject("DbOPK"), DataBand).DataSource = rep.Report.GetDataSource("dtOPK")

        'ПК
        Dim dtPK As DataTable = New System.Data.DataTable()
        Dim drPK As DataRow = Nothing
        dtPK.Columns.Add("Name", Type.GetType("System.String"))
        dtPK.Columns.Add("Code", Type.GetType("System.String"))
        ' With Тип 4, 'ПК%' does not match a code such as ОПК-1 because the pattern must match
        ' from the first character.
        If PlanDS.ПланыКомпетенции.Select("Тип = " & CStr(4) & " or " + "ШифрКомпетенции Like 'ПК%'").Length > 0 Then
            Rows = DirectCast(PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & CStr(4) & " or " + "ШифрКомпетенции Like 'ПК%')", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
            For i = 0 To Rows.Length - 1
                drPK = dtPK.NewRow()
                drPK("Name") = Trim(CStr(GetStrValueIsDBNull(Rows(i).Item("Наименование"))))
                drPK("Code") = GetStrValueIsDBNull(Rows(i).Item("ШифрКомпетенции"))
                dtPK.Rows.Add(drPK)

            Next
        End If

        rep.RegisterData(dtPK.DefaultView, "dtPK")
        rep.GetDataSource("dtPK").Enabled = True
        TryCast(rep.Report.FindObject("DbPK"), DataBand).DataSource = rep.Report.GetDataSource("dtPK")

        rep.SetParameterValue("hrefLibCALVOVIO", "http://lib.university.example/links.html")

        ' Prepare builds the report pages from everything set above; the export below writes those
        ' prepared pages.
        rep.EndInit()
        rep.Prepare()
        oForm.Dispose()

        ' The output name is the plan's ИмяФайла plus a fixed suffix, cleaned by ZamenaSymbols
        ' before it is joined to the chosen folder. Cancelling the folder dialog ends the method
        ' silently without export.
        Dim NameFileReport As String = GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + "_Описание_ОПОП"
        Dim strPath As String = ""

        strPath = ""
        Dim oFbDialog As New FolderBrowserDialog
        If oFbDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            strPath = oFbDialog.SelectedPath
            NameFileReport = ZamenaSymbols(NameFileReport)
            strPath = strPath & "\" & NameFileReport
            Dim export As Word2007Export = New Word2007Export()
            export.Wysiwyg = False
            export.MatrixBased = True
            ' Any export failure is reported with its own message, and the method ends before
            ' Word is started.
            Try
                export.Export(rep, strPath & ".docx")
            Catch ex As Exception
                MsgBox(ex.Message, 16)
                export = Nothing
                Exit Sub
            End Try

            ' Word is driven late-bound and invisibly to reformat the exported file. CreateObject
            ' sits outside the Try, so if it fails the Finally block below does not run.
            Dim maStr As Object = CreateObject("Word.Application")
            Try
            maStr.Visible = False
            maStr.Documents.Open(strPath & ".docx")
            maStr.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            maStr.ActiveDocument.Styles(-1).Font.Size = 12
            maStr.ActiveDocument.Styles(-1).LanguageID = 1049
            Dim itable As Integer = 0
            ' Tables are counted from one. Only the fourth and later tables get zero paragraph
            ' spacing and the row-height rule, while the first three keep the exported layout.
            For Each t In maStr.ActiveDocument.Tables
                itable = itable + 1
                If itable >= 4 Then
                    With t.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0
                    End With
                    t.Rows.HeightRule = 0
                End If
            Next
            ' A failed save, for example when the file is open in another program, shows a message
            ' and leaves the method; the Finally block still closes the document and quits Word.
            Try
                maStr.ActiveDocument.SaveAs(strPath & ".docx")
            Catch ex As Exception

                MsgBox("Файл уже открыт. Операция прервана")
                Exit Sub
            End Try

            maStr.ActiveDocument.SaveAs(strPath & ".docx")

            Finally
            ' Documents.Count guards the Close call for the case where Open failed. The Finally
            ' runs on every exit from the Try, so the hidden Word instance does not stay running.
            If maStr.Documents.Count > 0 Then maStr.ActiveDocument.Close(0)
            maStr.Quit()
            maStr = Nothing
            End Try

            ' The success message is reached only after export and both saves have completed.
            MsgBox("Протокол успешно создан в папке: " & strPath & ".docx", MsgBoxStyle.Information)
        End If
    End Sub

#End Region

End Class
