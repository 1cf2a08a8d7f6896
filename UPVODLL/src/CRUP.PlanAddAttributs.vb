' Generates the general OPOP description for the current plan. Once the dlgGeneralOPOP dialog is
' confirmed, a FastReport template is filled with parameters and DataTables taken from PlanDS and
' the dialog, prepared, exported to .docx and then reformatted through Word automation. ParamProt
' and the clDataReport dr are created first because the dialog, the wording calls and the final
' dr.RegisterData all depend on them. dr also gathers the form, extra-parameter and practice
' objects built along the way. Each table section builds a DataTable, registers its DefaultView,
' enables that source and binds it to a band only when the template contains that band.
Imports System.IO

Partial Public Class CRUP

    ''' <summary>
    ''' Reads MyPlanRow, PlanParamRow, Title and PlanDS without Nothing checks, so they must be
    ''' loaded before the call. The only results are the saved document and the message boxes shown
    ''' along the way; nothing is returned to the caller.
    ''' </summary>
    Public Sub CreateOPOP_General()
        ' ParamProt is assigned to the class field before dr is built, because clDataReport
        ' receives it and every later FormType call in this method goes through the same instance.
        ParamProt = New clParamProt(Me)
        Dim dr As clDataReport = New clDataReport(Me, ParamProt)
        ' Both preparation calls run before the dialog is shown, so the dialog, which receives
        ' this instance and dr, works on their result.
        FillTableTaskAndObjForVDObl()
        AddColumnsInPlanyExtOff()
        ' Any dialog result other than Cancel continues. Cancel leaves the method with no report
        ' built and without calling ClearTableTaskAndObjForVDObl.
        Dim fr As UPVODLL.dlgGeneralOPOP = New dlgGeneralOPOP(Me, dr)
        If fr.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then

            ' This runs only on the confirmed path. plTasksAndObjForVDObl is queried again further
            ' down, for the objects and the tasks sections, after this call.
            ClearTableTaskAndObjForVDObl()
            ' The default template depends on EduSPO_NPO. A configured, non-empty PathTemplate of
            ' the matching type replaces it, and Find takes the first match.
            Dim sPathProtFile As String = If(Me.EduSPO_NPO, CorPath("Dat\OPOP_GeneralSPO.frx"), CorPath("Dat\OPOP_General.frx"))
            If Not pathTemplates Is Nothing Then
                Dim pt As PathTemplate = pathTemplates.Find(Function(p) p.type = If(Me.EduSPO_NPO, eTypeFRPath.OPOP_SPO, eTypeFRPath.GeneralOPOP))
                If Not pt Is Nothing AndAlso pt.path <> "" Then
                    sPathProtFile = pt.path
                End If
            End If
            ' The existence check covers both the default path and a configured one. A missing
            ' file shows the path in the message and ends the method before any report object is
            ' created.
            If Not File.Exists(sPathProtFile) Then
                MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & sPathProtFile, MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim rows() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC"), SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())

            ' Every later FindObject, GetDataSource and SetParameterValue call works on the
            ' objects and parameters defined in the file loaded here, so band and parameter names
            ' must match that template.
            Dim report1 As FastReport.Report = New FastReport.Report
            report1.Load(sPathProtFile)

            If (report1 Is Nothing) Then
                MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim bOther As Boolean = False
            Dim sNameZav As String = ""
            ' All parameter setting and data registration below happens between BeginInit and
            ' EndInit. EndInit is called only after the GIA parameters are set, just before dr
            ' registers its own data.
            report1.BeginInit()
            ' A plan without a branch row gives an empty organisation name and abbreviation
            ' instead of failing on the missing row.
            Dim rowFil As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = MyPlanRow.ФилиалыRowByФилиалы_Планы
            report1.SetParameterValue("sEduOrg.Name", If(Not rowFil Is Nothing, rowFil.Полное_название, ""))
            report1.SetParameterValue("sEduOrg.Abbr", If(Not rowFil Is Nothing, rowFil.Краткое_Название, ""))
            report1.SetParameterValue("sRatif", Title.WhoRatif)

            ' Each counter value is turned into text for clDopParamOOP, while the same counters
            ' are passed to the report unconverted below. The network-form flag goes both into
            ' that object and into the sSetForm wording.
            Dim str1 As String = fr.numObPart.Value.ToString
            Dim str2 As String = fr.numWork.Value.ToString
            Dim str3 As String = fr.numProfDisc.Value.ToString
            Dim str4 As String = fr.numDegree.Value.ToString

            Dim dopOOPParam As clDopParamOOP = New clDopParamOOP(str1, str2, str3, str4, fr.chkNetworkForm.Checked)
            dr.DopParamOOP.Add(dopOOPParam)

            report1.SetParameterValue("sSetForm", If(fr.chkNetworkForm.Checked, "предусмотрена", "не предусмотрена"))

            report1.SetParameterValue("sState.ProfDisc", fr.numProfDisc.Value)
            report1.SetParameterValue("sState.Degree", fr.numDegree.Value)
            report1.SetParameterValue("sState.Work", fr.numWork.Value)
            ' When CountS is above zero, both parameters get the course wording; otherwise they
            ' get the semester wording. For example, CountS = 0 gives Семестр and семестре.
            report1.SetParameterValue("sNamePeriod.Im", If(CountS > 0, "Курс", "Семестр"))       'Наименование меры
            report1.SetParameterValue("sNamePeriod.Pred", If(CountS > 0, "курсе", "семестре"))


            ' Each term parameter is filled only when that form's checkbox is ticked, from its
            ' year and month counters through SrokForOPOP. An unticked form gets an empty string.
            ' sSrokO.Uskor depends only on EduMag.
            report1.SetParameterValue("sSrokO.All", If(fr.chOF.Checked, SrokForOPOP(CInt(fr.ndGOF.Value), CInt(fr.ndMOF.Value), Nothing, True), ""))
            report1.SetParameterValue("sSrokO.Uskor", If(EduMag, "не более чем на 6 месяцев", "не более чем на 1 год"))

            report1.SetParameterValue("sSrokOZ.All", If(fr.chOZF.Checked, SrokForOPOP(CInt(fr.ndGOZF.Value), CInt(fr.ndMOZF.Value), Nothing, True), ""))

            report1.SetParameterValue("sSrokZ.All", If(fr.chZF.Checked, SrokForOPOP(CInt(fr.ndGZF.Value), CInt(fr.ndMZF.Value), Nothing, True), ""))

            ' The second FormType argument selects the wording. Index 2 feeds sForm.Dat, 1 feeds
            ' sForm.Rod and 0 feeds sForm.Im. All three use the plan's own form code with the
            ' fourth argument True.
            report1.SetParameterValue("sForm.Dat", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 2, False, True))
            report1.SetParameterValue("sForm.Rod", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 1, False, True))
            report1.SetParameterValue("sForm.Im", ParamProt.FormType(MyPlanRow.КодФормыОбучения, 0, False, True))

            report1.SetParameterValue("sObPart", fr.numObPart.Value)

            ' DateGos and strDateGos are set only when ДатаГОСа holds a value; otherwise neither
            ' parameter is assigned here.
            If IsDBNull(MyPlanRow("ДатаГОСа")) = False Then
                report1.SetParameterValue("DateGos", MyPlanRow("ДатаГОСа"))
                report1.SetParameterValue("strDateGos", MyPlanRow.ДатаГОСа.ToLongDateString)
            End If


            ' strNumGos is set on every confirmed run, and a null НомерФГОС is handled by
            ' GetStrValueIsDBNull instead of a separate check.
            report1.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))

            If IsDBNull(MyPlanRow("ДатаУтверСоветом")) = False Then
                Dim date1 As Date = CDate(MyPlanRow("ДатаУтверСоветом"))
                ' The date is written as the day in two digits inside guillemets, the full month
                ' name from the current culture and the four-digit year, separated by three spaces
                ' each and followed by г. strYear receives the year alone.
                report1.SetParameterValue("strDate", date1.ToString("«dd»   MMMM   yyyy") & "г.")
                report1.SetParameterValue("strYear", date1.Year.ToString)
            End If

            If IsDBNull(MyPlanRow("НомПротокСовета")) = False Then
                report1.SetParameterValue("strNumProt", MyPlanRow("НомПротокСовета").ToString)
            End If


            ' Only the four listed EduForm values set the level wording. Any other value leaves
            ' all five sUrovVO parameters unassigned, and ordinary sets SmallDiplomRod to an empty
            ' string.
            Select Case (EduForm)
                Case eTypeSpecial.Bacalavr
                    report1.SetParameterValue("sUrovVO.ImBig", "Бакалавриат")
                    report1.SetParameterValue("sUrovVO.ImSmall", "бакалавриат")
                    report1.SetParameterValue("sUrovVO.RodSmall", "бакалавриата")
                    report1.SetParameterValue("sUrovVO.RodBig", "БАКАЛАВРИАТА")
                    report1.SetParameterValue("sUrovVO.SmallDiplomRod", "бакалавра")
                Case eTypeSpecial.Magistr
                    report1.SetParameterValue("sUrovVO.ImBig", "Магистратура")
                    report1.SetParameterValue("sUrovVO.ImSmall", "магистратура")
                    report1.SetParameterValue("sUrovVO.RodSmall", "магистратуры")
                    report1.SetParameterValue("sUrovVO.RodBig", "МАГИСТРАТУРЫ")
                    report1.SetParameterValue("sUrovVO.SmallDiplomRod", "магистра")
                Case eTypeSpecial.specialist
                    report1.SetParameterValue("sUrovVO.ImBig", "Специалитет")
                    report1.SetParameterValue("sUrovVO.ImSmall", "специалитет")
                    report1.SetParameterValue("sUrovVO.RodSmall", "специалитета")
                    report1.SetParameterValue("sUrovVO.RodBig", "СПЕЦИАЛИТЕТА")
                    report1.SetParameterValue("sUrovVO.SmallDiplomRod", "специалиста")
                Case eTypeSpecial.ordinary
                    report1.SetParameterValue("sUrovVO.ImBig", "Ординатура")
                    report1.SetParameterValue("sUrovVO.ImSmall", "ординатура")
                    report1.SetParameterValue("sUrovVO.RodSmall", "ординатуры")
                    report1.SetParameterValue("sUrovVO.RodBig", "ОРДИНАТУРЫ")
                    report1.SetParameterValue("sUrovVO.SmallDiplomRod", "")
            End Select
            'Убираем лишнии данные
            If (EduMag) Then
                ' For a master plan the dbDiscNotMag band is hidden; otherwise DbMagRuk is hidden.
                ' Each lookup is checked first, so a template without that band is left unchanged.
                If Not report1.FindObject("dbDiscNotMag") Is Nothing Then CType(report1.FindObject("dbDiscNotMag"), FastReport.DataBand).Visible = False
            Else
                If Not report1.FindObject("DbMagRuk") Is Nothing Then CType(report1.FindObject("DbMagRuk"), FastReport.DataBand).Visible = False
            End If
            ' EduSpec chooses between the specialty and the training-direction wording for all
            ' four grammatical forms. The two lines after this block make the same choice for the
            ' profile header.
            If EduSpec Then
                report1.SetParameterValue("sSpecType.Im", "Специальность")
                report1.SetParameterValue("sSpecType.Dat", "специальности")
                report1.SetParameterValue("sSpecType.Rod", "специальности")
                report1.SetParameterValue("sSpecType.RodBig", "СПЕЦИАЛЬНОСТИ")
            Else
                report1.SetParameterValue("sSpecType.Im", "Направление подготовки")
                report1.SetParameterValue("sSpecType.Dat", "направлению подготовки")
                report1.SetParameterValue("sSpecType.Rod", "направления подготовки")
                report1.SetParameterValue("sSpecType.RodBig", "НАПРАВЛЕНИЯ ПОДГОТОВКИ")
            End If
            report1.SetParameterValue("sProfilHeader.ImBig", If(EduSpec, "Специализация", "Направленность (профиль)"))
            report1.SetParameterValue("sProfilHeader.ImSmall", If(EduSpec, "специализация", "направленность (профиль)"))

            ' A non-empty ProfilHeader on the plan parameters replaces both header defaults. The
            ' small form is the same text lowercased, so a header stored as Профиль gives профиль.
            If GetStrValueIsDBNull(PlanParamRow("ProfilHeader")) <> "" Then
                report1.SetParameterValue("sProfilHeader.ImBig", GetStrValueIsDBNull(PlanParamRow("ProfilHeader")))
                report1.SetParameterValue("sProfilHeader.ImSmall", LCase(GetStrValueIsDBNull(PlanParamRow("ProfilHeader"))))
            End If


            '================Заполнение форм подготовки=========================
            Dim sSpisokForm As String = ""
            ' fl always describes the plan itself. fl_Ochn, fl_oz and fl_Z stay Nothing unless
            ' their checkbox is ticked, and clFormEdu receives all four, including any that are
            ' Nothing.
            Dim fl As clFormPrivate = Nothing
            Dim fl_Ochn As clFormPrivate = Nothing
            Dim fl_oz As clFormPrivate = Nothing
            Dim fl_Z As clFormPrivate = Nothing
            ' fl takes FormType indexes 0 to 5 with the fourth argument False. Its term comes from
            ' the plan's СрокОбучения and СрокОбученияМесяцев, not from the dialog counters.
            fl = New clFormPrivate(ParamProt.FormType(MyPlanRow.КодФормыОбучения, 0, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 1, False, False), _
                                    ParamProt.FormType(MyPlanRow.КодФормыОбучения, 2, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 3, False, False), _
                                    ParamProt.FormType(MyPlanRow.КодФормыОбучения, 4, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 5, False, False), _
                                    SrokForOPOP(MyPlanRow.СрокОбучения, MyPlanRow.СрокОбученияМесяцев, Nothing, True), True)

            If (fr.chOF.Checked) Then
                fl_Ochn = New clFormPrivate(ParamProt.FormType(eTypeForm.Ochno, 0, False, False), ParamProt.FormType(eTypeForm.Ochno, 1, False, False), _
                                    ParamProt.FormType(eTypeForm.Ochno, 2, False, False), ParamProt.FormType(eTypeForm.Ochno, 3, False, False), _
                                    ParamProt.FormType(eTypeForm.Ochno, 4, False, False), ParamProt.FormType(eTypeForm.Ochno, 5, False, False), _
                                    SrokForOPOP(CInt(fr.ndGOF.Value), CInt(fr.ndMOF.Value), Nothing, True), True)
                ' Ticked forms are appended in the fixed order chOF, chOZF, chZF, separated by a
                ' comma and a space. With the first and third ticked, the list reads chOF.Text,
                ' chZF.Text. With none ticked it stays empty.
                sSpisokForm = sSpisokForm & If(sSpisokForm = "", "", ", ") & fr.chOF.Text
            End If
            If (fr.chOZF.Checked) Then
                fl_oz = New clFormPrivate(ParamProt.FormType(eTypeForm.Ochno_Zaoch, 0, False, False), ParamProt.FormType(eTypeForm.Ochno_Zaoch, 1, False, False), _
                                    ParamProt.FormType(eTypeForm.Ochno_Zaoch, 2, False, False), ParamProt.FormType(eTypeForm.Ochno_Zaoch, 3, False, False), _
                                    ParamProt.FormType(eTypeForm.Ochno_Zaoch, 4, False, False), ParamProt.FormType(eTypeForm.Ochno_Zaoch, 5, False, False), _
                                    SrokForOPOP(CInt(fr.ndGOZF.Value), CInt(fr.ndMOZF.Value), Nothing, True), True)
                sSpisokForm = sSpisokForm & If(sSpisokForm = "", "", ", ") & fr.chOZF.Text
            End If
            If (fr.chZF.Checked) Then
                fl_Z = New clFormPrivate(ParamProt.FormType(eTypeForm.Zaochno, 0, False, False), ParamProt.FormType(eTypeForm.Zaochno, 1, False, False), _
                                    ParamProt.FormType(eTypeForm.Zaochno, 2, False, False), ParamProt.FormType(eTypeForm.Zaochno, 3, False, False), _
                                    ParamProt.FormType(eTypeForm.Zaochno, 4, False, False), ParamProt.FormType(eTypeForm.Zaochno, 5, False, False), _
                                    SrokForOPOP(CInt(fr.ndGZF.Value), CInt(fr.ndMZF.Value), Nothing, True), True)
                sSpisokForm = sSpisokForm & If(sSpisokForm = "", "", ", ") & fr.chZF.Text
            End If
            ' The joined list and the four form objects are stored in dr.EduForm, which dr reads
            ' when it registers its own data after EndInit.
            Dim clFETemp As clFormEdu = New clFormEdu(sSpisokForm, fl, fl_Ochn, fl_oz, fl_Z)
            dr.EduForm.Add(clFETemp)

            report1.SetParameterValue("sSpisokForm", sSpisokForm)
            '================Заполнение сведений о лицах, утвердивших ОП======
            bOther = False
            ' Each approving official of type 0 overwrites the three sUtvSign parameters, so with
            ' several such rows the last one in Select order is printed. With none, the parameters
            ' are not assigned.
            Dim rowOtv() As dsSOLBEFEN.ДолжЛица_ПланыRow = _
                  CType(PlanDS.ДолжЛица_Планы.Select(DefFilterOOPCode("КодООП", 0) & " and Тип=0 and Утвердил=True"), SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow())

            For Each rowD As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In rowOtv
                'таблица должностных лиц
                report1.SetParameterValue("sUtvSign.FIO", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("ФИО")))
                ' Each parameter repeats the FindByКод lookup and indexes the result directly, so
                ' a КодДолжЛица missing from ДолжностныеЛица makes the call fail instead of
                ' leaving the value blank.
                report1.SetParameterValue("sUtvSign.Zvan", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Звание")))
                report1.SetParameterValue("sUtvSign.Dol", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Должность")))

            Next
            '====Заполнение сведений о ректорате и декане========
            Dim rowL() As dsSOLBEFEN.ДолжЛица_ПланыRow = _
                  CType(PlanDS.ДолжЛица_Планы.Select(DefFilterOOPCode("КодООП", 0) & " and Тип=0 and Утвердил=False"), SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow())
            ' The position text is lowercased and searched with InStrRev, so a position containing
            ' руководитель anywhere fills sRuk, and one containing декан fills sDecan. A position
            ' containing both fills both, and later matches overwrite earlier ones.
            For Each rowD As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In rowL
                'таблица должностных лиц
                If InStrRev(LCase(Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Должность"))), "руководитель") > 0 Then
                    report1.SetParameterValue("sRuk.FIO", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("ФИО")))
                    report1.SetParameterValue("sRuk.Zvan", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Звание")))
                End If
                If InStrRev(LCase(Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Должность"))), "декан") > 0 Then
                    bOther = True
                    report1.SetParameterValue("sDecan.FIO", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("ФИО")))
                    report1.SetParameterValue("sDecan.Zvan", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Звание")))
                    report1.SetParameterValue("sDecan.Dol", Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetValueIsDBNull(rowD("КодДолжЛица")))("Должность")))
                End If
            Next
            ' When no dean was found, only sDecan.Dol gets the default title; sDecan.FIO and
            ' sDecan.Zvan stay unassigned.
            If bOther = False Then
                'таблица должностных лиц
                report1.SetParameterValue("sDecan.Dol", "Декан факультета")
            End If
            Dim txOF As FastReport.TextObject = CType(report1.FindObject("txOF"), FastReport.TextObject)
            ' The specialty code and name, and their upper-case copies, are filled only when the
            ' plan has a КодООП. The name passes through ZamenaBigOnSmall first, and the B
            ' variants apply UCase to that result.
            If (IsDBNull(MyPlanRow("КодООП")) = False) Then
                report1.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
                report1.SetParameterValue("sSpecName", ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))))
                ''Верхний регистр
                report1.SetParameterValue("sSpecCodeB", UCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр"))))
                report1.SetParameterValue("sSpecNameB", UCase(ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))))
            End If

            report1.SetParameterValue("strKvalif", Main.GetStrValueIsDBNull(MyPlanRow("Квалификация")))


            ' sNameProf gets the active OOP's name only when the active code differs from the
            ' plan's КодООП. When the two codes are equal it is set to an empty string, so no
            ' separate profile name is printed.
            If Main.GetValueIsDBNull(MyPlanRow("КодООП")) <> Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) Then
                Dim sSpecProfileDO As String = Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))
                report1.SetParameterValue("sNameProf", sSpecProfileDO)
            Else
                report1.SetParameterValue("sNameProf", "")
            End If

            '==================Выводим объекты профессиональной деятельности=================================================================
            'Таблицы 
            Dim dtObjProf As DataTable = New DataTable
            Dim drObj As DataRow = Nothing

            ' Objects come from rows with a non-zero IdGroupPS, ordered by group and then by
            ' activity type. Each distinct Object text is added once: if two groups share the same
            ' object text, only the row met first in that order appears. Empty texts and Deleted
            ' or Detached rows are skipped.
            dtObjProf.Columns.Add("Object", Type.GetType("System.String"))

            Dim IDObjAdd As New List(Of String)
            Dim RowObj() As dsSOLBEFEN.plTasksAndObjForVDOblRow = _
                CType(PlanDS.plTasksAndObjForVDObl.Select(DefFilterOOPCode("IdOOP", 0) + " and IsNull(IdGroupPS,0)<>0", "IdGroupPS ASC, IdVD ASC"), dsSOLBEFEN.plTasksAndObjForVDOblRow())
            For Each row1 As dsSOLBEFEN.plTasksAndObjForVDOblRow In RowObj
                If row1.RowState <> DataRowState.Deleted AndAlso row1.RowState <> DataRowState.Detached _
                    AndAlso GetStrValueIsDBNull(row1("Object")) <> "" AndAlso Not IDObjAdd.Contains(row1.Object) Then
                    IDObjAdd.Add(row1.Object)
                    drObj = dtObjProf.NewRow
                    drObj("Object") = GetStrValueIsDBNull(row1("Object"))
                    dtObjProf.Rows.Add(drObj)
                End If
            Next

            ' The DefaultView is registered under a name, that data source is enabled and it is
            ' bound to the band only if the template has one. The GetDataSource cast relies on the
            ' name registered just before, and every table below repeats these three steps.
            report1.RegisterData(dtObjProf.DefaultView, "dtObjProfD")
            CType(report1.GetDataSource("dtObjProfD"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("dbObjProfD") Is Nothing Then CType(report1.FindObject("dbObjProfD"), FastReport.DataBand).DataSource = report1.GetDataSource("dtObjProfD")


            '==================Выводим виды деятельности=================================================================
            'Таблицы 
            Dim dtVD As DataTable = New DataTable
            Dim drVD As DataRow = Nothing
            Dim sVD As String = ""

            dtVD.Columns.Add("Name", Type.GetType("System.String"))
            ' Activity types are taken for the active OOP code, not the plan's own КодООП, and
            ' only those with IsSelect true. Each row contributes the name of its linked
            ' ВидыДеятельности row.
            Dim RowVD() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = _
                CType(PlanDS.ПланыВидыДеятельности.Select("КодООП=" & Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) & " and IsSelect=true"), SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow())
            For Each row1 As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In RowVD
                drVD = dtVD.NewRow
                drVD("Name") = row1.ВидыДеятельностиRow.Наименование
                dtVD.Rows.Add(drVD)
                sVD = sVD & If(sVD = "", "", vbCrLf) & "- " & row1.ВидыДеятельностиRow.Наименование
            Next

            report1.RegisterData(dtVD.DefaultView, "dtVD")
            CType(report1.GetDataSource("dtVD"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("dbVD") Is Nothing Then CType(report1.FindObject("dbVD"), FastReport.DataBand).DataSource = report1.GetDataSource("dtVD")


            '==================Выводим профессиональные задачи=================================================================
            'Таблицы 
            sSpisokForm = ""
            sNameZav = ""
            Dim dtOTF As DataTable = New DataTable
            Dim drTF As DataRow = Nothing
            dtOTF.Columns.Add("Obl", Type.GetType("System.String"))
            dtOTF.Columns.Add("CodePS", Type.GetType("System.String"))
            dtOTF.Columns.Add("NamePS", Type.GetType("System.String"))
            dtOTF.Columns.Add("OTF", Type.GetType("System.String"))
            dtOTF.Columns.Add("TF", Type.GetType("System.String"))
            Dim IDTFAdd As New List(Of Integer), IDObrFAdd As New List(Of Integer)

            sNameZav = ""
            'Таблицы 
            Dim dOTF() As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow = CType(PlanDS.псОбобщенныеФункции.Select("", "Код ASC"), SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow())
            For Each rOTF As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow In dOTF
                Dim sNameOTF As String = ""
                If PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and КодПлана=" & MyPlanRow.Код & "and КодПС=" & rOTF.КодСтандарта).Length = 0 Then Continue For
                If IDObrFAdd.Contains(rOTF.Код) Or PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ=" & rOTF.Код).Length = 0 Then Continue For
                IDObrFAdd.Add(rOTF.Код)
                drTF = dtOTF.NewRow

                ' Obl combines the group code with the group name passed through ZamenaBigOnSmall.
                ' It is empty when the standard row or its group row is missing. CodePS and NamePS
                ' look the standard up again by КодСтандарта.
                drTF("Obl") = If(Not rOTF.псСтандартыRow Is Nothing AndAlso Not rOTF.псСтандартыRow.псГруппыRow Is Nothing, _
                    (rOTF.псСтандартыRow.псГруппыRow("КодГруппы").ToString() & " " & ZamenaBigOnSmall(rOTF.псСтандартыRow.псГруппыRow("Группа")).ToString()), "")
                drTF("CodePS") = PlanDS.псСтандарты.FindByКод(rOTF.КодСтандарта)("НомерВГруппе").ToString()
                drTF("NamePS") = ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(rOTF.КодСтандарта).НаименованиеСтандарта)
                drTF("OTF") = rOTF.Шифр & " " & rOTF.ОбобщеннаяФункция

                ' The TF cell lists, one per line and in Код order, the labour functions of this
                ' generalised function that some competency links. An unlinked function is left
                ' out, and if none is linked the cell is an empty string.
                Dim dTF() As SOLBEFEN.dsSOLBEFEN.псФункцииRow = CType(PlanDS.псФункции.Select("КодОбщФункции=" & rOTF.Код.ToString, "Код ASC"), SOLBEFEN.dsSOLBEFEN.псФункцииRow())

                For Each rTFs As SOLBEFEN.dsSOLBEFEN.псФункцииRow In dTF
                    If IDTFAdd.Contains(rTFs.Код) Or PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ=" & rTFs.Код).Length = 0 Then Continue For
                    sNameOTF = sNameOTF & If(sNameOTF = "", "", vbCrLf) & rTFs.Шифр & " " & rTFs.Функция
                Next
                drTF("TF") = sNameOTF

                dtOTF.Rows.Add(drTF)
            Next


            report1.RegisterData(dtOTF.DefaultView, "dtOTF")
            CType(report1.GetDataSource("dtOTF"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("dbPS1") Is Nothing Then CType(report1.FindObject("dbPS1"), FastReport.DataBand).DataSource = report1.GetDataSource("dtOTF")

            ' With no generalised functions, both the header band and the data band are hidden, so
            ' the template shows no empty table.
            If dtOTF.Rows.Count = 0 Then
                If Not report1.FindObject("dHeaderPS") Is Nothing Then CType(report1.FindObject("dHeaderPS"), FastReport.DataBand).Visible = False
                If Not report1.FindObject("dbPS1") Is Nothing Then CType(report1.FindObject("dbPS1"), FastReport.DataBand).Visible = False
            End If


            '==================Выводим проф.стандарты=================================================================
            'Таблицы 
            Dim rows1() As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow
            sSpisokForm = ""
            ' Each plan standard with a positive КодПС becomes one line, ordered by КодГруппыПС.
            ' An empty list hides the RowProfStands table row instead of setting sProfStads.
            rows1 = CType(PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодПС, 0)>0", "КодГруппыПС ASC"), SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow())
            For i1 = 0 To rows1.Length - 1
                sSpisokForm = sSpisokForm + If(sSpisokForm = "", "", vbCrLf) + "Профессиональный стандарт " + PlanDS.псСтандарты.FindByКод(rows1(i1).КодПС)("НомерВГруппе") + " " + ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(rows1(i1).КодПС).НаименованиеСтандарта)
            Next

            If sSpisokForm = "" Then
                If Not report1.FindObject("RowProfStands") Is Nothing Then CType(report1.FindObject("RowProfStands"), FastReport.Table.TableRow).Visible = False
            Else
                report1.SetParameterValue("sProfStads", sSpisokForm)
            End If
            '==================Выводим задачи профессиональной деятельности ОПОП=================================================================
            'Таблицы 
            Dim dtObl As DataTable = New DataTable
            Dim drOb As DataRow = Nothing

            ' dtObl carries the ids next to the texts. Rows are not deduplicated, so each
            ' qualifying task row produces exactly one report row.
            dtObl.Columns.Add("IdGroupPS", Type.GetType("System.Int32"))
            dtObl.Columns.Add("IdVD", Type.GetType("System.Int32"))
            dtObl.Columns.Add("IdOOP", Type.GetType("System.Int32"))
            dtObl.Columns.Add("Obl", Type.GetType("System.String"))
            dtObl.Columns.Add("TypeZad", Type.GetType("System.String"))
            dtObl.Columns.Add("Zad", Type.GetType("System.String"))
            dtObl.Columns.Add("Obj", Type.GetType("System.String"))
            Dim idObl As New List(Of Integer)

            Dim RowObl() As SOLBEFEN.dsSOLBEFEN.plTasksAndObjForVDOblRow = _
                CType(PlanDS.plTasksAndObjForVDObl.Select(DefFilterOOPCode("IdOOP", 0) + " and IsNull(IdGroupPS,0)<>0", "IdGroupPS ASC, IdVD ASC"), SOLBEFEN.dsSOLBEFEN.plTasksAndObjForVDOblRow())
            ' A row is used only when it is neither Deleted nor Detached, has a linked
            ' ВидыДеятельности row and has either a task or an object text.
            For Each row1 As SOLBEFEN.dsSOLBEFEN.plTasksAndObjForVDOblRow In RowObl
                If row1.RowState <> DataRowState.Deleted AndAlso row1.RowState <> DataRowState.Detached _
                    AndAlso Not row1.ВидыДеятельностиRow Is Nothing Then
                    If Not GetStrValueIsDBNull(row1("Task")) = "" OrElse Not GetStrValueIsDBNull(row1("Object")) = "" Then
                        ' idObl collects each distinct IdGroupPS in visiting order; only its count
                        ' is read below.
                        If Not idObl.Contains(row1.IdGroupPS) Then
                            idObl.Add(row1.IdGroupPS)
                        End If
                        drOb = dtObl.NewRow
                        drOb("IdGroupPS") = row1.IdGroupPS
                        drOb("IdVD") = row1.IdVD
                        drOb("IdOOP") = row1("IdOOP")
                        drOb("Obl") = If(Not row1.псГруппыRow Is Nothing, row1.псГруппыRow("КодГруппы").ToString() & " " & ZamenaBigOnSmall(row1.псГруппыRow("Группа")).ToString(), "")
                        ' Integer division makes the test true while idObl holds zero or one
                        ' group. Rows of the first group get a trailing space after the activity
                        ' name. From the second distinct group on, 2 \ 2 = 1, so no space is
                        ' added.
                        drOb("TypeZad") = row1.ВидыДеятельностиRow.Наименование & If(idObl.Count \ 2 = 0, " ", "")
                        drOb("Zad") = row1("Task")
                        drOb("Obj") = row1("Object")
                        dtObl.Rows.Add(drOb)
                    End If
                End If

            Next

            report1.RegisterData(dtObl.DefaultView, "dtObl")
            CType(report1.GetDataSource("dtObl"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("dbZadOb") Is Nothing Then CType(report1.FindObject("dbZadOb"), FastReport.DataBand).DataSource = report1.GetDataSource("dtObl")
            ' The same hiding rule as for the function table applies here, to the dHeaderZadOb
            ' header and the dbZadOb data band.
            If dtObl.Rows.Count = 0 Then
                If Not report1.FindObject("dHeaderZadOb") Is Nothing Then CType(report1.FindObject("dHeaderZadOb"), FastReport.DataBand).Visible = False
                If Not report1.FindObject("dbZadOb") Is Nothing Then CType(report1.FindObject("dbZadOb"), FastReport.DataBand).Visible = False
            End If


            '==================Выводим проф.стандарты в Приложении 1========================================================================================
            Dim iPrilPS As Integer = 14
            Dim sStandord As String = "" : Dim SNumProtS As String = ""
            'Таблицы 
            Dim dtPS1 As DataTable = New DataTable
            Dim drPS1 As DataRow = Nothing
            dtPS1.Columns.Add("Number", Type.GetType("System.String"))
            dtPS1.Columns.Add("Code", Type.GetType("System.String"))
            dtPS1.Columns.Add("Oblast", Type.GetType("System.String"))
            dtPS1.Columns.Add("Name", Type.GetType("System.String"))
            dtPS1.Columns.Add("Date", Type.GetType("System.String"))
            dtPS1.Columns.Add("NumberPrikaz", Type.GetType("System.String"))

            ' The presence test filters by OOP code and plan, while the rows listed are selected
            ' by plan code alone and ordered by КодГруппыПС.
            If PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC").Length > 0 Then
                Dim rowsPS() As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow = CType(PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC"), _
                                                                    SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow())
                For i = 0 To rowsPS.Length - 1
                    iPrilPS = iPrilPS + 1
                    drPS1 = dtPS1.NewRow
                    drPS1("Number") = iPrilPS
                    drPS1("Code") = PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС)("НомерВГруппе").ToString
                    ' Oblast resolves the standard's КодГруппы in псГруппы and indexes the result
                    ' directly, so a standard without a matching group row makes this lookup fail.
                    drPS1("Oblast") = ZamenaBigOnSmall(PlanDS.псГруппы.FindByКод(PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС)("КодГруппы")).Группа.ToString)
                    drPS1("Name") = ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).НаименованиеСтандарта)
                    drPS1("Date") = PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).ПриказДата.ToLongDateString
                    drPS1("NumberPrikaz") = PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).ПриказНомер

                    ' sStandord holds one clause per standard, joined by a semicolon and a line
                    ' break. SNumProtS joins each code and quoted name with commas: two standards
                    ' give code1 "name1", code2 "name2".
                    sStandord = sStandord + If(sStandord = "", "", ";" & vbCrLf) + "- на основании профессионального стандарта " + PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС)("НомерВГруппе") + " " + ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).НаименованиеСтандарта) + _
                             ", утвержденного приказом Минтруда №" + PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).ПриказНомер + " от " + PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).ПриказДата.ToLongDateString
                    SNumProtS = SNumProtS + If(SNumProtS = "", "", ", ") + PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС)("НомерВГруппе") + " " + """" + ZamenaBigOnSmall(PlanDS.псСтандарты.FindByКод(rowsPS(i).КодПС).НаименованиеСтандарта) + """"

                    dtPS1.Rows.Add(drPS1)
                Next
            Else
                ' Without any standard, a single blank row is added with Date and NumberPrikaz
                ' left unset, and sStandord and SNumProtS stay empty.
                drPS1 = dtPS1.NewRow
                drPS1("Number") = ""
                drPS1("Code") = ""
                drPS1("Oblast") = ""
                drPS1("Name") = ""
                dtPS1.Rows.Add(drPS1)
            End If
            report1.SetParameterValue("sProfStand.Title", sStandord)
            ' The lead-in depends on the row count: one standard gives the singular phrase, two or
            ' more the plural one. An empty SNumProtS gets no lead-in, so sProfStand.Str is then
            ' empty.
            If SNumProtS <> "" Then
                SNumProtS = If(dtPS1.Rows.Count > 1, ", с учетом следующих профессиональных стандартов, сопряженных с профессиональной деятельностью выпускника: ", ", с учетом следующего профессионального стандарта, сопряженного с профессиональной деятельностью выпускника: ") & SNumProtS
            End If
            report1.SetParameterValue("sProfStand.Str", SNumProtS)


            '==================Выводим УК=================================================================
            'Таблицы 
            Dim dtUK As DataTable = New DataTable
            Dim drUK As DataRow = Nothing
            Dim sIndic As String = ""
            dtUK.Columns.Add("Groop", Type.GetType("System.String"))
            dtUK.Columns.Add("Name", Type.GetType("System.String"))
            dtUK.Columns.Add("Code", Type.GetType("System.String"))
            dtUK.Columns.Add("Indic", Type.GetType("System.String"))
            ' The existence test and the listing both accept a competency whose Тип is universal
            ' or whose code starts with УК. Only top-level rows, those with a null КодРодителя,
            ' become table rows, ordered by Номер.
            If PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and (Тип = " & eTypeCompetention.universal & " or ШифрКомпетенции Like 'УК%')").Length > 0 Then
                Dim rowsuk() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & eTypeCompetention.universal & " or ШифрКомпетенции Like 'УК%')", "Номер ASC"), _
                                                                    SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
                For i5 = 0 To rowsuk.Length - 1

                    drUK = dtUK.NewRow
                    ' A null Категория gives an empty group cell instead of converting DBNull to
                    ' text.
                    If Not IsDBNull(rowsuk(i5)("Категория")) Then
                        drUK("Groop") = rowsuk(i5)("Категория").ToString
                    Else
                        drUK("Groop") = ""
                    End If
                    drUK("Name") = Trim(GetStrValueIsDBNull(rowsuk(i5)("Наименование")))
                    drUK("Code") = GetStrValueIsDBNull(rowsuk(i5)("ШифрКомпетенции"))
                    sIndic = ""
                    'Код Id родителя
                    Dim sKid As Integer = rowsuk(i5).Код
                    ' Indicators are this competency's child rows, found by КодРодителя without
                    ' the OOP filter. Each is written on its own line as the code, a dash and the
                    ' trimmed name.
                    Dim rowsuk1() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(PlanDS.ПланыКомпетенции.Select("КодРодителя = " & sKid, "Номер ASC"), _
                                                        SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())

                    For i6 = 0 To rowsuk1.Length - 1
                        sIndic = sIndic + If(sIndic = "", "", vbCrLf) + GetStrValueIsDBNull(rowsuk1(i6)("ШифрКомпетенции")) + " ─ " + Trim(GetStrValueIsDBNull(rowsuk1(i6)("Наименование")))
                    Next
                    ' A competency without indicators gets a single space in Indic, not an empty
                    ' string.
                    drUK("Indic") = If(sIndic = "", " ", sIndic)

                    dtUK.Rows.Add(drUK)
                Next
            End If
            report1.RegisterData(dtUK.DefaultView, "dtUK")
            CType(report1.GetDataSource("dtUK"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("DbUK") Is Nothing Then CType(report1.FindObject("DbUK"), FastReport.DataBand).DataSource = report1.GetDataSource("dtUK")

            '==================Выводим ОПК=================================================================
            'Таблицы 
            Dim dtOPK As DataTable = New DataTable
            Dim drOPK As DataRow = Nothing
            Dim sOPK As Boolean = False
            dtOPK.Columns.Add("Name", Type.GetType("System.String"))
            dtOPK.Columns.Add("Code", Type.GetType("System.String"))
            dtOPK.Columns.Add("Groop", Type.GetType("System.String"))
            dtOPK.Columns.Add("Indic", Type.GetType("System.String"))

            ' Selection and layout match the universal block, here for the general type or codes
            ' starting with ОПК. sOPK is set when any of these rows has a category.
            If PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and (Тип = " & eTypeCompetention.General & " or ШифрКомпетенции Like 'ОПК%')").Length > 0 Then
                Dim rowsOPK() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
                rowsOPK = CType(PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & eTypeCompetention.General & " or ШифрКомпетенции Like 'ОПК%')", "Номер ASC"), _
                                                                    SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
                For i7 = 0 To rowsOPK.Length - 1
                    drOPK = dtOPK.NewRow
                    If Not IsDBNull(rowsOPK(i7)("Категория")) Then
                        sOPK = True
                        drOPK("Groop") = rowsOPK(i7)("Категория").ToString
                    Else
                        drOPK("Groop") = ""
                    End If
                    'Опк
                    drOPK("Code") = GetStrValueIsDBNull(rowsOPK(i7)("ШифрКомпетенции"))
                    drOPK("Name") = Trim(GetStrValueIsDBNull(rowsOPK(i7)("Наименование")))

                    sIndic = ""
                    'Код Id родителя
                    Dim sKid As Integer = rowsOPK(i7).Код
                    Dim rowsOPK1() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(PlanDS.ПланыКомпетенции.Select("КодРодителя = " & sKid, "Номер ASC"), _
                                                        SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
                    For i8 = 0 To rowsOPK1.Length - 1
                        sIndic = sIndic + If(sIndic = "", "", vbCrLf) + GetStrValueIsDBNull(rowsOPK1(i8)("ШифрКомпетенции")) + " ─ " + Trim(GetStrValueIsDBNull(rowsOPK1(i8)("Наименование")))
                    Next
                    drOPK("Indic") = If(sIndic = "", " ", sIndic)

                    dtOPK.Rows.Add(drOPK)
                Next
            End If
            report1.RegisterData(dtOPK.DefaultView, "dtOPK")
            CType(report1.GetDataSource("dtOPK"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("DbOPK") Is Nothing Then CType(report1.FindObject("DbOPK"), FastReport.DataBand).DataSource = report1.GetDataSource("dtOPK")

            '==================Выводим ПК=================================================================
            'Таблицы 
            Dim dtPK As DataTable = New DataTable
            Dim dtKp() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
            Dim drPK As DataRow = Nothing
            dtPK.Columns.Add("Name", Type.GetType("System.String"))
            dtPK.Columns.Add("Code", Type.GetType("System.String"))
            dtPK.Columns.Add("Indic", Type.GetType("System.String"))
            dtPK.Columns.Add("PS", Type.GetType("System.String"))
            dtPK.Columns.Add("OTF", Type.GetType("System.String"))
            ' Selection matches the blocks above, here for the professional type or codes starting
            ' with ПК. These rows have no group cell but gain PS and OTF cells built from their
            ' standard links.
            If PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and (Тип = " & eTypeCompetention.Professional & " or ШифрКомпетенции Like 'ПК%')").Length > 0 Then
                dtKp = CType(PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & eTypeCompetention.Professional & " or ШифрКомпетенции Like 'ПК%')", "Номер ASC"), _
                                                                    SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
                For i9 = 0 To dtKp.Length - 1

                    drPK = dtPK.NewRow
                    drPK("Name") = Trim(GetStrValueIsDBNull(dtKp(i9)("Наименование")))
                    drPK("Code") = GetStrValueIsDBNull(dtKp(i9)("ШифрКомпетенции"))
                    sIndic = ""
                    'Код Id родителя
                    Dim sKid As Integer = dtKp(i9).Код
                    Dim dtIndic() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = CType(PlanDS.ПланыКомпетенции.Select("КодРодителя = " & sKid, "Номер ASC"), _
                                                                   SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow())
                    For i0 = 0 To dtIndic.Length - 1
                        ' Unlike the universal and general blocks, each indicator's code and name
                        ' go on separate lines here, so two indicators give four lines.
                        sIndic = sIndic + If(sIndic = "", "", vbCrLf) + GetStrValueIsDBNull(dtIndic(i0)("ШифрКомпетенции")) + vbCrLf + Trim(GetStrValueIsDBNull(dtIndic(i0)("Наименование")))
                    Next
                    drPK("Indic") = If(sIndic = "", " ", sIndic)
                    Dim id As New List(Of Integer)
                    ' IDObrFAdd and id are recreated for each competency, so duplicates are
                    ' removed only within one competency's links.
                    IDObrFAdd = New List(Of Integer)
                    Dim id1 As Integer = 0, ps1 As Integer = 0, otf1 As Integer = 0
                    Dim pstr As String = "", sOTFN As String = ""

                    ' A matched link with a КодПС must resolve it in псСтандарты, since the found
                    ' row is indexed directly. A link with only КодОТФ or КодТФ adds no standard.
                    For Each rw As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(isNull(КодПС,0)>0 or isNull(КодОТФ,0)>0 or isNull(КодТФ,0)>0) and КодКомпетенции=" & dtKp(i9).Код)
                        id1 = GetValueIsDBNull(rw("КодТФ"))
                        otf1 = GetValueIsDBNull(rw("КодОТФ"))
                        ps1 = GetValueIsDBNull(rw("КодПС"))
                        ' Each distinct КодПС adds one line with its number in the group and its
                        ' name. A standard repeated across links is skipped through id.
                        If ps1 > 0 AndAlso Not id.Contains(ps1) Then

                            pstr = pstr + If(pstr = "", "", vbCrLf) + PlanDS.псСтандарты.FindByКод(ps1)("НомерВГруппе") + " " + ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псСтандарты.FindByКод(ps1)("НаименованиеСтандарта")))
                            id.Add(ps1)
                        End If

                        ' A generalised function is written once per competency, but its labour
                        ' function is appended on every link that carries both codes, with no
                        ' repeat check. A link with КодТФ but no КодОТФ adds nothing to sOTFN.
                        If otf1 > 0 Then
                            If Not IDObrFAdd.Contains(otf1) Then
                                sOTFN = sOTFN + If(sOTFN = "", "", vbCrLf) + GetStrValueIsDBNull(PlanDS.псОбобщенныеФункции.FindByКод(otf1)("Шифр")) + " " + ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псОбобщенныеФункции.FindByКод(otf1)("ОбобщеннаяФункция")))
                                IDObrFAdd.Add(otf1)
                            End If

                            If id1 > 0 Then
                                sOTFN = sOTFN + If(sOTFN = "", "", vbCrLf) + GetStrValueIsDBNull(PlanDS.псФункции.FindByКод(id1)("Шифр")) + " " + ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псФункции.FindByКод(id1)("Функция")))
                            End If

                        End If
                    Next

                    ' With no standard found, PS becomes a dash and OTF the fixed explanatory
                    ' text. sOTFN is overwritten with that text, so any function lines gathered
                    ' from links without a КодПС are replaced.
                    If pstr = "" Then
                        drPK("PS") = "-"
                        drPK("OTF") = "Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников"
                        sOTFN = drPK("OTF")
                        pstr = "-"
                    Else
                        drPK("PS") = pstr

                    End If

                    ' OTF is overwritten with sOTFN whenever any function text was collected
                    ' above. Otherwise the cell keeps what was set above, or stays unset.
                    If sOTFN <> "" Then
                        drPK("OTF") = sOTFN
                    End If
                    dtPK.Rows.Add(drPK)
                Next
            End If

            report1.RegisterData(dtPK.DefaultView, "dtPK")
            CType(report1.GetDataSource("dtPK"), FastReport.Data.DataComponentBase).Enabled = True
            ' DbPK and DbPK1 are both bound to the same dtPK source, so each band that exists
            ' repeats the same rows.
            If Not report1.FindObject("DbPK") Is Nothing Then CType(report1.FindObject("DbPK"), FastReport.DataBand).DataSource = report1.GetDataSource("dtPK")
            If Not report1.FindObject("DbPK1") Is Nothing Then CType(report1.FindObject("DbPK1"), FastReport.DataBand).DataSource = report1.GetDataSource("dtPK")
            '==================Выводим рабочую группу=================================================================
            'Таблицы 
            If Not report1.FindObject("dbRab1") Is Nothing Or Not report1.FindObject("dbRab") Is Nothing Or Not report1.FindObject("dbRabot1") Is Nothing Then
                Dim dtRab As DataTable = New DataTable
                Dim drRab As DataRow = Nothing
                dtRab.Columns.Add("FIO", Type.GetType("System.String"))
                dtRab.Columns.Add("Org", Type.GetType("System.String"))
                dtRab.Columns.Add("Dol", Type.GetType("System.String"))

                ' Rows come from PlanyExternalOfficials for this plan. Each IdExtOfficials must
                ' exist in ExternalOfficials, since the found row is indexed directly for name,
                ' company and post.
                Dim RowRab() As SOLBEFEN.dsSOLBEFEN.PlanyExternalOfficialsRow = _
                    CType(PlanDS.PlanyExternalOfficials.Select("IdPlan=" & MyPlanRow.Код), SOLBEFEN.dsSOLBEFEN.PlanyExternalOfficialsRow())
                For Each row1 As SOLBEFEN.dsSOLBEFEN.PlanyExternalOfficialsRow In RowRab


                    drRab = dtRab.NewRow
                    drRab("FIO") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(row1.IdExtOfficials)("Name"))
                    drRab("Org") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(row1.IdExtOfficials)("Company"))
                    drRab("Dol") = GetStrValueIsDBNull(PlanDS.ExternalOfficials.FindById(row1.IdExtOfficials)("Post"))

                    dtRab.Rows.Add(drRab)

                Next

                report1.RegisterData(dtRab.DefaultView, "dtRab")
                CType(report1.GetDataSource("dtRab"), FastReport.Data.DataComponentBase).Enabled = True
                If Not report1.FindObject("dbRab1") Is Nothing Then CType(report1.FindObject("dbRab1"), FastReport.DataBand).DataSource = report1.GetDataSource("dtRab")
                If Not report1.FindObject("dbRab") Is Nothing Then CType(report1.FindObject("dbRab"), FastReport.DataBand).DataSource = report1.GetDataSource("dtRab")
                If Not report1.FindObject("dbRabot1") Is Nothing Then CType(report1.FindObject("dbRabot1"), FastReport.DataBand).DataSource = report1.GetDataSource("dtRab")
            End If


            '======================Заполняем практики, СПО НПО не выгружаем===============================================================================
            dr.FillDataRep()
            'Таблицы уч пр
            Dim dtUpr As DataTable = New DataTable
            ' dr.FillDataRep runs before the practice tables are built, and dr's sources are
            ' registered with the report only after EndInit.
            Dim dtPpr As DataTable = New DataTable
            ' The two calls differ only in the filter fragment passed, ВидПрактики equal to 6
            ' against not equal to 6, and each fills the table it is given.
            CreatePractTORLATIA(dtUpr, " and ВидПрактики=6", True)
            CreatePractTORLATIA(dtPpr, " and ВидПрактики<>6", True)
            report1.RegisterData(dtUpr.DefaultView, "dtUpr")
            CType(report1.GetDataSource("dtUpr"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("DbUpr") Is Nothing Then CType(report1.FindObject("DbUpr"), FastReport.DataBand).DataSource = report1.GetDataSource("dtUpr")
            report1.RegisterData(dtPpr.DefaultView, "dtPpr")
            CType(report1.GetDataSource("dtPpr"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("DbPpr") Is Nothing Then CType(report1.FindObject("DbPpr"), FastReport.DataBand).DataSource = report1.GetDataSource("dtPpr")

            Dim dpUpr As clPractica = Nothing
            ' Every row of the two practice tables is copied into a clPractica for dr, typed Uni
            ' for dtUpr and Prod for dtPpr. The columns Index through Rass are read by name, so
            ' both tables must contain them.
            For Each row As DataRow In dtUpr.Rows
                dpUpr = New clPractica(eTypePractica.Uni, row("Index"), row("Type"), row("H"), row("Z"), row("Ned"), row("Sem"), _
                                       row("Place"), row("Form"), row("Comp"), row("Kaf"), row("Tag"), row("Rass"))
                dr.Practica.Add(dpUpr)
            Next
            For Each row As DataRow In dtPpr.Rows
                dpUpr = New clPractica(eTypePractica.Prod, row("Index"), row("Type"), row("H"), row("Z"), row("Ned"), row("Sem"), _
                                       row("Place"), row("Form"), row("Comp"), row("Kaf"), row("Tag"), row("Rass"))
                dr.Practica.Add(dpUpr)
            Next
            '=========================================================================================================
            Dim dtPP As DataTable = New DataTable
            Dim drPP As DataRow = Nothing
            dtPP.Columns.Add("Name", Type.GetType("System.String"))
            dtPP.Columns.Add("Index", Type.GetType("System.String"))
            dtPP.Columns.Add("Number", Type.GetType("System.String"))
            dtPP.Columns.Add("Value", Type.GetType("System.String"))
            Dim varAllPP As Decimal = 0
            Dim varNumberS As Integer = 0
            ' Only lines of the three listed object types with a non-empty discipline name are
            ' taken, in Порядок order.
            Dim rowPP() As dsSOLBEFEN.ПланыСтрокиRow = _
                 CType(PlanDS.ПланыСтроки.Select(DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and (ТипОбъекта = " & ePLObject.Obs & " or ТипОбъекта = " & ePLObject.Disc & " or ТипОбъекта = " & ePLObject.GIA & ")", "Порядок ASC"), dsSOLBEFEN.ПланыСтрокиRow())
            For Each rowP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In rowPP
                ' The sum counts only hours of type Audit with a positive course and semester. A
                ' line whose sum is not above zero gets no row and no number. The same Compute
                ' runs three times per kept line: for the test, the Value cell and the total.
                If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & eVidNagruzka.Audit & " and КодОбъекта=" & rowP.Код & " and Курс>0 and Семестр>0")) > 0 Then
                    ' Numbers run over kept lines only. With sums of 36, 0 and 72, the rows are
                    ' numbered 1 and 2, and the total row reads 108.
                    varNumberS = varNumberS + 1
                    drPP = dtPP.NewRow
                    drPP("Number") = varNumberS.ToString
                    drPP("Index") = GetStrValueIsDBNull(rowP("ДисциплинаКод"))
                    drPP("Name") = GetStrValueIsDBNull(rowP("Дисциплина"))
                    drPP("Value") = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & eVidNagruzka.Audit & " and КодОбъекта=" & rowP.Код & " and Курс>0 and Семестр>0")).ToString
                    varAllPP = varAllPP + GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=" & eVidNagruzka.Audit & " and КодОбъекта=" & rowP.Код & " and Курс>0 and Семестр>0"))
                    dtPP.Rows.Add(drPP)
                End If
            Next

            ' The total row is appended in every case. When no discipline qualifies, it is the
            ' only row and shows 0.
            drPP = dtPP.NewRow
            drPP("Number") = ""
            drPP("Index") = ""
            drPP("Name") = "Итого по образовательной программе"
            drPP("Value") = varAllPP.ToString
            dtPP.Rows.Add(drPP)

            report1.RegisterData(dtPP.DefaultView, "dtPP")
            CType(report1.GetDataSource("dtPP"), FastReport.Data.DataComponentBase).Enabled = True
            If Not report1.FindObject("DbPP") Is Nothing Then CType(report1.FindObject("DbPP"), FastReport.DataBand).DataSource = report1.GetDataSource("dtPP")

            Dim sGIAStrAllComp As String = "", sGIAStrAll As String = "", sGIAStrGE As String = "", sGIAStrWKR As String = "", sGIAStrWKRComp As String = "", sGIAStrGEComp As String = ""


            Dim dGIAGE1 As List(Of String) = New List(Of String)
            Dim dGIAVKR1 As List(Of String) = New List(Of String)
            Dim dGIAComp1 As List(Of String) = New List(Of String)


            ' Only GIA lines with СчитатьВПлане true and a non-empty name take part, in Порядок
            ' order.
            Dim rowPPGIA() As dsSOLBEFEN.ПланыСтрокиRow = _
                      CType(PlanDS.ПланыСтроки.Select(DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = " & ePLObject.GIA & "", "Порядок ASC"), dsSOLBEFEN.ПланыСтрокиRow())
            For Each rowGIA As dsSOLBEFEN.ПланыСтрокиRow In rowPPGIA
                ' sGIAStrAll lists every such name in lower case. sGIAStrAllComp, sGIAStrGEComp
                ' and sGIAStrWKRComp each pass their own list to CompGIAStroka on every call in
                ' this loop.
                sGIAStrAll = sGIAStrAll & If(sGIAStrAll = "", "", ", ") & LCase(rowGIA.Дисциплина)
                sGIAStrAllComp = sGIAStrAllComp & If(sGIAStrAllComp = "", "", ", ") & CompGIAStroka(rowGIA.Код, dGIAGE1)
                ' A line counts as the state exam when ВидПрактики is 16, or when its lowercased
                ' name contains both гос and экз. Every other GIA line goes to the VKR strings.
                If Main.GetValueIsDBNull(rowGIA("ВидПрактики")) = 16 Or (InStrRev(LCase(rowGIA.Дисциплина), "гос") > 0 And InStrRev(LCase(rowGIA.Дисциплина), "экз") > 0) Then
                    ' In both lists the first name keeps its stored case and later ones are
                    ' lowercased after a comma. Two exam lines give the first name as stored, then
                    ' a comma and the second in lower case.
                    sGIAStrGE = sGIAStrGE & If(sGIAStrGE <> "", ", " & LCase(rowGIA.Дисциплина), rowGIA.Дисциплина & "")
                    sGIAStrGEComp = sGIAStrGEComp & If(sGIAStrGEComp = "", "", ", ") & CompGIAStroka(rowGIA.Код, dGIAComp1)
                Else
                    sGIAStrWKR = sGIAStrWKR & If(sGIAStrWKR <> "", ", " & LCase(rowGIA.Дисциплина), rowGIA.Дисциплина & "")
                    sGIAStrWKRComp = sGIAStrWKRComp & If(sGIAStrWKRComp = "", "", ", ") & CompGIAStroka(rowGIA.Код, dGIAVKR1)
                End If
            Next
            report1.SetParameterValue("sGIA.All", sGIAStrAll)
            report1.SetParameterValue("sGIA.GE", sGIAStrGE)
            report1.SetParameterValue("sGIA.VKR", sGIAStrWKR)
            report1.SetParameterValue("sGIA.VKRComp", sGIAStrWKRComp)
            report1.SetParameterValue("sGIA.GEComp", sGIAStrGEComp)

            ' DbGE is hidden when there is no state exam. DbVKR is hidden when no other GIA row
            ' exists. If both strings are empty, both bands are hidden.
            If sGIAStrGE = "" Then
                If Not report1.FindObject("DbGE") Is Nothing Then CType(report1.FindObject("DbGE"), FastReport.DataBand).Visible = False
            End If
            If sGIAStrWKR = "" Then
                If Not report1.FindObject("DbVKR") Is Nothing Then CType(report1.FindObject("DbVKR"), FastReport.DataBand).Visible = False
            End If


            ' EndInit closes the initialisation opened before the parameters were set.
            ' dr.RegisterData then adds dr's sources, which must happen before Prepare, because
            ' Prepare builds the pages from the registered data.
            report1.EndInit()
            '!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!Выполння привязку таблиц далее формирование шаблона
            dr.RegisterData(report1)
            report1.Prepare()

            ' The file name is ИмяФайла plus _Описание_ОПОП, passed through ZamenaSymbols and
            ' placed in the chosen folder. Cancelling the folder dialog discards the prepared
            ' report without any message.
            Dim sNameD As String = Main.GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + "_Описание_ОПОП"
            Dim filePath As String = ""
            Dim fbd As FolderBrowserDialog = New FolderBrowserDialog
            If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
                filePath = fbd.SelectedPath
                sNameD = ZamenaSymbols(sNameD)
                filePath = filePath & "\" & sNameD

                Dim pps As New FastReport.Export.OoXML.Word2007Export
                ' IsCALVOVIO drives three things: Wysiwyg export, font size 10 instead of 12, and
                ' whether the first table is reformatted.
                pps.Wysiwyg = IsCALVOVIO
                pps.MatrixBased = True
                ' An export exception shows its error text, with the open-file hint for I/O errors,
                ' and ends the method before Word is started.
                Try
                    pps.Export(report1, filePath + ".docx")
                Catch ex As Exception
                    MsgBox(ExportErrorText(ex))
                    pps = Nothing
                    Exit Sub
                End Try
                ' Word is driven through CreateObject with late binding, so every member used
                ' below is resolved by name at run time. This requires Option Strict Off for this
                ' file.
                Dim WordApp = CreateObject("Word.Application")
                WordApp.Visible = False
                WordApp.Documents.Open(filePath + ".docx")
                WordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
                WordApp.ActiveDocument.Styles(-1).Font.Size = If(IsCALVOVIO, 10, 12)
                WordApp.ActiveDocument.Styles(-1).LanguageID = 1049


                ' Without IsCALVOVIO, the first table keeps its spacing and only later tables are
                ' reset. With IsCALVOVIO, every table is reset.
                Dim nac As Integer = 0
                For Each tbl In WordApp.ActiveDocument.Tables
                    If Not IsCALVOVIO Then
                        nac = nac + 1
                        If nac = 1 Then
                            Continue For
                        End If
                    End If


                    ' Every processed table gets zero spacing before and after its paragraphs,
                    ' with automatic spacing turned off, single line spacing and row HeightRule 0.
                    With tbl.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0 'wdLineSpaceSingle
                    End With
                    tbl.Rows.HeightRule = 0
                Next

                ' A failed save is reported, Word is closed without saving and the method ends.
                Try
                    WordApp.ActiveDocument.SaveAs(filePath + ".docx")
                Catch ex As Exception
                    MsgBox("Файл уже открыт. Операция прервана")
                    WordApp.ActiveDocument.Close(0)
                    WordApp.Quit()
                    WordApp = Nothing
                    Exit Sub
                End Try

                ' After the checked SaveAs succeeds, the document is saved again to the same path,
                ' then closed, and Word quits. The success message shows the full path with .docx.
                WordApp.ActiveDocument.SaveAs(filePath + ".docx")
                WordApp.ActiveDocument.Close()
                WordApp.Quit()
                WordApp = Nothing
                MsgBox("Шаблон ОПОП успешно создан в папке: " & filePath & ".docx", MsgBoxStyle.Information)
            End If

        End If
    End Sub


End Class
