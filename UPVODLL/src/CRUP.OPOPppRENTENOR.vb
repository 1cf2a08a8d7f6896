' Builds an educational-program description from a FastReport template, the loaded plan (PlanDS,
' MyPlanRow, PlanParamRow) and the choices made in an fFormVELVALIO dialog, then saves it as a
' Word document. The template is loaded first, and BeginInit opens a block where the dialog is
' shown and parameters are set. Inside that block, bands are hidden or deleted to match the
' options, and table rows for competences and professional standards are appended at run time.
' EndInit and Prepare then close the block and render the report. The rendered report is exported
' to .docx, and a hidden Word instance driven through COM late binding reformats and resaves that
' file. The level flags EduBak, EduSpec, EduMag, EduAsp, EduAssist and EduOrd, set elsewhere in
' the class, decide which texts and bands appear.
Imports SOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' Fills the KSUOPOPpp template from the current plan and the options chosen in fFormVELVALIO.
    ''' It exports the result to Word, normalises fonts and table spacing, and saves the file as
    ''' "&lt;ИмяФайла&gt;_Описание_ОПОП.docx" in a folder the user picks.
    ''' </summary>
    Public Sub CreateOPOPpp_RENTENOR()
        '------------------------------------------
        'Протокол согласования ОПОП
        '------------------------------------------

        'Проверка наличия шаблона
        Dim fn As String = Main.CorPath("Dat\KSUOPOPpp.frx")
        ' The template path is resolved through Main.CorPath. When the file is absent, the method
        ' returns before any report object or dialog is created.
        If Not System.IO.File.Exists(fn) Then
            MsgBox(System.Convert.ToString("Не найден шаблон протокола! Путь: ") & fn, MsgBoxStyle.Critical)
            Exit Sub
        End If

        'Структура компетенций
        Dim ArrUK() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC")

        'Подгатавливаем отчет
        Dim objRep As New FastReport.Report

        ' ArrUK, fetched just above, holds the top-level competences ordered by Номер. It is read
        ' twice below, once for the tbUK table and once for the tbOPK table.
        objRep.Load(fn)

        If objRep Is Nothing Then MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical) : Exit Sub

        Dim s As String = ""
        ' BeginInit is paired with EndInit just before Prepare. Every parameter assignment and
        ' every table row added at run time happens between the two calls.
        objRep.BeginInit()

        ' The code and name both come from the ООП row keyed by the plan's КодООП. Only the name
        ' goes through ZamenaBigOnSmall.
        objRep.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow!КодООП))!Шифр))
        objRep.SetParameterValue("sSpecName", ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow!КодООП))!Название)))
        objRep.SetParameterValue("strKvalif", GetStrValueIsDBNull(MyPlanRow!Квалификация))
        objRep.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow!НомерФГОС))
        objRep.SetParameterValue("strYear", GetStrValueIsDBNull(MyPlanRow!ГодНачалаПодготовки))

        ' The dialog is adjusted before it is shown. When OST is greater than 3.5, group boxes 8
        ' to 14 are hidden. CheckBox6 and DataGridView1 are enabled here only under EduMag;
        ' otherwise they keep the state the form itself gives them.
        Dim fm As New fFormVELVALIO
        If OST > 3.5 Then
            fm.GroupBox8.Visible = False
            fm.GroupBox9.Visible = False
            fm.GroupBox10.Visible = False
            fm.GroupBox11.Visible = False
            fm.GroupBox12.Visible = False
            fm.GroupBox13.Visible = False
            fm.GroupBox14.Visible = False
        End If

        If EduMag Then
            fm.CheckBox6.Enabled = True
            fm.DataGridView1.Enabled = True
        End If

        ' Cancel drops the report and disposes the form. Any other result continues, and the form
        ' is then kept until after Prepare, because its controls and fm.dt are read throughout the
        ' build.
        If fm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            objRep = Nothing
            fm.Dispose()
            Exit Sub
        End If

        ' These three text objects are looked up once. Each one is overwritten later only if its
        ' study-form checkbox is checked.
        Dim txOF As FastReport.TextObject = objRep.FindObject("txOF"), txOZF As FastReport.TextObject = objRep.FindObject("txOZF"), txZF As FastReport.TextObject = objRep.FindObject("txZF")

        ' Under EduMag, the default view of the dialog's table fm.dt is registered as "Commis" and
        ' bound to the dtCommis band. For every other level, dtCommis, dbRucMag and Data10 are
        ' removed from the report instead.
        If EduMag Then
            objRep.RegisterData(fm.dt.DefaultView, "Commis")
            objRep.GetDataSource("Commis").Enabled = True
            TryCast(objRep.Report.FindObject("dtCommis"), FastReport.DataBand).DataSource = objRep.Report.GetDataSource("Commis")
            TryCast(objRep.Report.FindObject("dtCommis"), FastReport.DataBand).Visible = True

        Else
            TryCast(objRep.Report.FindObject("dtCommis"), FastReport.DataBand).Delete()
            TryCast(objRep.Report.FindObject("dbRucMag"), FastReport.DataBand).Delete()
            TryCast(objRep.Report.FindObject("Data10"), FastReport.DataBand).Delete()
        End If

        Dim s1 As String = ""
        s = ""

        ' Each checked item among CheckBox1..3 goes into s when its partner (CheckBox4, 5 or 6
        ' respectively) is checked, and into s1 otherwise. Every item is written on its own line,
        ' prefixed with the box-drawing dash ChrW(9472). Example: with 1 and 4 checked, and 2
        ' checked but 5 not, s = "─ " & CheckBox1.Text and s1 = "─ " & CheckBox2.Text.
        If fm.CheckBox1.Checked Or fm.CheckBox2.Checked Or fm.CheckBox3.Checked Then
            If fm.CheckBox1.Checked Then
                If fm.CheckBox4.Checked Then
                    s = s & If(s = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox1.Text
                Else
                    s1 = s1 & If(s1 = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox1.Text
                End If
            End If
            If fm.CheckBox2.Checked Then
                If fm.CheckBox5.Checked Then
                    s = s & If(s = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox2.Text
                Else
                    s1 = s1 & If(s1 = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox2.Text
                End If
            End If
            If fm.CheckBox3.Checked Then
                If fm.CheckBox6.Checked Then
                    s = s & If(s = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox3.Text
                Else
                    s1 = s1 & If(s1 = "", "", vbNewLine) & ChrW(9472) & " " & fm.CheckBox3.Text
                End If
            End If
            objRep.SetParameterValue("sTehn1", s)
            objRep.SetParameterValue("sTehn", s1)
        End If

        ' An empty list hides its band. When none of CheckBox1..3 is checked, both strings stay
        ' empty, so both bands are hidden and the parameters keep their template values.
        If s = "" Then TryCast(objRep.Report.FindObject("dbTehn1"), FastReport.DataBand).Visible = False

        If s1 = "" Then TryCast(objRep.Report.FindObject("dbTehn"), FastReport.DataBand).Visible = False

        Dim Text110 As FastReport.TextObject = objRep.FindObject("Text110")


        ' In VB, "Not x = True" parses as "Not (x = True)", so each test reduces to plain flag
        ' checks. Four combinations add ";" and show one of dbT1..dbT4: 1+2 with 4+5, 1+2 with
        ' neither, 1 alone with neither, or 2 alone with neither. Every other mix, for example 1
        ' and 4 checked without 2, appends "." and shows no dbT band.
        If fm.CheckBox1.Checked And fm.CheckBox2.Checked And fm.CheckBox4.Checked And fm.CheckBox5.Checked = True Then
            Text110.Text = Text110.Text & ";"
            TryCast(objRep.Report.FindObject("dbT1"), FastReport.DataBand).Visible = True
        ElseIf fm.CheckBox1.Checked And fm.CheckBox2.Checked And Not fm.CheckBox4.Checked And Not fm.CheckBox5.Checked = True Then
            Text110.Text = Text110.Text & ";"
            TryCast(objRep.Report.FindObject("dbT2"), FastReport.DataBand).Visible = True
        ElseIf fm.CheckBox1.Checked And Not fm.CheckBox2.Checked And Not fm.CheckBox4.Checked And Not fm.CheckBox5.Checked = True Then
            Text110.Text = Text110.Text & ";"
            TryCast(objRep.Report.FindObject("dbT3"), FastReport.DataBand).Visible = True
        ElseIf Not fm.CheckBox1.Checked And fm.CheckBox2.Checked And Not fm.CheckBox4.Checked And Not fm.CheckBox5.Checked = True Then
            Text110.Text = Text110.Text & ";"
            TryCast(objRep.Report.FindObject("dbT4"), FastReport.DataBand).Visible = True
        Else
            Text110.Text = Text110.Text & "."
        End If

        ' CheckBox3 with CheckBox6 shows dbSet1, and CheckBox3 without it shows dbSet2. When
        ' CheckBox3 is unchecked, neither band is touched here.
        If fm.CheckBox3.Checked And fm.CheckBox6.Checked = True Then
            TryCast(objRep.Report.FindObject("dbSet1"), FastReport.DataBand).Visible = True
        ElseIf fm.CheckBox3.Checked And Not fm.CheckBox6.Checked = True Then
            TryCast(objRep.Report.FindObject("dbSet2"), FastReport.DataBand).Visible = True
        End If

        ' The language text is passed twice: as typed for txbLang, and lowercased with LCase for
        ' txbLang1.
        objRep.SetParameterValue("txbProf", fm.txbProf.Text)
        objRep.SetParameterValue("txbSet", fm.txbSet.Text)
        objRep.SetParameterValue("txbLang", fm.txbLang.Text)
        objRep.SetParameterValue("txbLang1", LCase(fm.txbLang.Text))
        objRep.SetParameterValue("sObrazDisc", fm.TextBox1.Text)
        objRep.SetParameterValue("sRabotDisc", fm.TextBox2.Text)
        objRep.SetParameterValue("sStepDisc", fm.TextBox3.Text)

        ' A profile field that is empty or only spaces deletes the Data26 band entirely.
        If Trim(fm.txbProf.Text) = "" Then TryCast(objRep.Report.FindObject("Data26"), FastReport.DataBand).Delete()

        ' DateGos is set only when the plan has a date. strDateGos, further down, is always set
        ' through GetStrValueIsDBNull.
        If Not IsDBNull(MyPlanRow!ДатаГОСа) Then objRep.SetParameterValue("DateGos", MyPlanRow!ДатаГОСа)

        s = ""
        s1 = ""

        ' Each checked form of study appends the checkbox text to s with "/" as separator, and an
        ' adjective to s1 with ", " as separator. It also writes the duration sentence built by
        ' SrokNiceVELVALIO(years, months). Example: chOF and chZF checked give s1 = "очной,
        ' заочной". An unchecked form hides its band, and unchecking chOF also hides dbB1FK.
        If fm.chOF.Checked Then
            s = s & If(s = "", "", "/") & fm.chOF.Text
            s1 = s1 & If(s1 = "", "", ", ") & "очной"
            txOF.Text = "Для освоения ОПОП ВО в очной форме срок получения образования составляет:" & SrokNiceVELVALIO(fm.ndGOF.Value, fm.ndMOF.Value)
        Else
            TryCast(objRep.Report.FindObject("dbOF"), FastReport.DataBand).Visible = False
            TryCast(objRep.Report.FindObject("dbB1FK"), FastReport.DataBand).Visible = False
        End If

        If fm.chOZF.Checked Then
            s = s & If(s = "", "", "/") & fm.chOZF.Text
            s1 = s1 & If(s1 = "", "", ", ") & "очно-заочной"
            txOZF.Text = "Для освоения ОПОП ВО в очно-заочной форме срок получения образования составляет:" & SrokNiceVELVALIO(fm.ndGOZF.Value, fm.ndMOZF.Value)
        Else
            TryCast(objRep.Report.FindObject("dbOZF"), FastReport.DataBand).Visible = False
        End If

        If fm.chZF.Checked Then
            s = s & If(s = "", "", "/") & fm.chZF.Text
            s1 = s1 & If(s1 = "", "", ", ") & "заочной"
            txZF.Text = "Для освоения ОПОП ВО в заочной форме срок получения образования составляет:" & SrokNiceVELVALIO(fm.ndGZF.Value, fm.ndMZF.Value)
        Else
            TryCast(objRep.Report.FindObject("dbZF"), FastReport.DataBand).Visible = False
        End If

        objRep.SetParameterValue("sSpisokForm1", s)
        objRep.SetParameterValue("sSpisokForm", s1)

        ' The plan's total credit value comes from ZETFullItog and is passed in as text.
        objRep.SetParameterValue("sValueAll", CStr(ZETFullItog(0, 0, False, False)))

        ' For EduBak or EduSpec the dbB1Mag band is hidden; for any other level dbB1Bak and dbB1FK
        ' are hidden. As a result, dbB1FK can stay visible only for those two levels and only when
        ' chOF is checked.
        If EduBak Or EduSpec Then
            TryCast(objRep.Report.FindObject("dbB1Mag"), FastReport.DataBand).Visible = False
        Else
            TryCast(objRep.Report.FindObject("dbB1Bak"), FastReport.DataBand).Visible = False
            TryCast(objRep.Report.FindObject("dbB1FK"), FastReport.DataBand).Visible = False
        End If

        ' s becomes the first two characters of the trimmed Шифр, so the code must have at least
        ' two characters. Example: " 44.03.01" trims to "44.03.01" and yields "44".
        s = LTrim(PlanDS.ООП.FindByКод(MyPlanRow!КодООП)!Шифр)(0) & LTrim(PlanDS.ООП.FindByКод(MyPlanRow!КодООП)!Шифр)(1)

        ' The prefix "04" shows dbHimiki and "33" shows dbFarma. Any other prefix leaves both
        ' bands as the template has them.
        If s = "04" Then
            TryCast(objRep.Report.FindObject("dbHimiki"), FastReport.DataBand).Visible = True
        ElseIf s = "33" Then
            TryCast(objRep.Report.FindObject("dbFarma"), FastReport.DataBand).Visible = True
        End If

        ' Only the prefix "44" adds the extra clause to sPedObraz. Every other prefix sets it to
        ' an empty string.
        If s = "44" Then
            objRep.SetParameterValue("sPedObraz", ", либо без ученых степеней и званий, но приравненных к таковым в соответствии с требованиями ФГОС ВО")
        Else
            objRep.SetParameterValue("sPedObraz", "")
        End If

        s = ""
        ' ArrVD holds the selected activity types (IsSelect=true) of the active ООП, in table
        ' order, since no sort is given. It is listed here and reused later, where its order sets
        ' the numbering of the tbPK tables.
        Dim ArrVD() As dsSOLBEFEN.ПланыВидыДеятельностиRow = PlanDS.ПланыВидыДеятельности.Select("КодООП=" & MyPlanRow!КодАктивногоООП & " and IsSelect=true")
        For Each row As dsSOLBEFEN.ПланыВидыДеятельностиRow In ArrVD
            s = s & If(s = "", "", vbNewLine) & ChrW(9472) & " " & PlanDS.ВидыДеятельности.FindByКод(row.КодВидаДеятельности).Наименование
        Next
        objRep.SetParameterValue("sTypeZad", s)

        ' chTaina chooses between two fixed sentences for sTaina.
        If fm.chTaina.Checked Then
            objRep.SetParameterValue("sTaina", "ОПОП ВО содержит сведения составляющие государственную тайну, разрабатывается и реализуется в соответствии с требованиями, предусмотренными законодательством Российской Федерации и иными нормативными правовыми актами в области защиты государственной тайны.")
        Else
            objRep.SetParameterValue("sTaina", "ОПОП ВО не содержит сведений, составляющих государственную тайну.")
        End If
        objRep.SetParameterValue("strDateGos", GetStrValueIsDBNull(MyPlanRow!ДатаГОСа))

        ' sTypeProg starts with the default wording, and only EduSpec overrides it. The level
        ' flags are tested in order and the first true one wins. If none is true, sProfilHeader,
        ' sUrovVO and sPrikazVO stay at their template values.
        objRep.SetParameterValue("sTypeProg", "направлению подготовки")
        If EduBak Then
            objRep.SetParameterValue("sProfilHeader", "Программа бакалавриата")

            objRep.SetParameterValue("sUrovVO", "бакалавриата")

            objRep.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
        ElseIf EduSpec Then
            objRep.SetParameterValue("sTypeProg", "специальности")

            objRep.SetParameterValue("sProfilHeader", "Программа специалитета")

            objRep.SetParameterValue("sUrovVO", "специалитета")

            objRep.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
        ElseIf EduMag Then
            objRep.SetParameterValue("sProfilHeader", "Программа магистратуры")

            objRep.SetParameterValue("sUrovVO", "магистратуры")

            objRep.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
        ElseIf EduAsp Then
            objRep.SetParameterValue("sProfilHeader", "Программа аспирантуры")

            objRep.SetParameterValue("sUrovVO", "аспирантуры")

            objRep.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1259 (далее – Порядок организации образовательной деятельности);")
        ElseIf EduAssist Then
            objRep.SetParameterValue("sProfilHeader", "Программа ассистентуры-стажировки")

            objRep.SetParameterValue("sUrovVO", "ассистентуры-стажировки")

            objRep.SetParameterValue("sPrikazVO", "порядок организации и осуществления образовательной деятельности по программам ассистентуры-стажировки, включающий в себя порядок приема на обучение по программам ассистентуры-стажировки, утвержденный приказом Министерством культуры Российской Федерации от 12 января 2015 года № 1 (далее – Порядок организации образовательной деятельности);")
        ElseIf EduOrd Then
            objRep.SetParameterValue("sProfilHeader", "Программа ординатуры")

            objRep.SetParameterValue("sUrovVO", "ординатуры")

            objRep.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам ординатуры, утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1258 (далее – Порядок организации образовательной деятельности);")
        End If

        ' A non-empty ProfilHeader in the plan parameters replaces the level's default header.
        If GetStrValueIsDBNull(PlanParamRow!ProfilHeader) <> "" Then objRep.SetParameterValue("sProfilHeader", GetStrValueIsDBNull(PlanParamRow!ProfilHeader))

        ' sNameProf is filled only when the active ООП differs from the plan's own ООП; otherwise
        ' it is cleared.
        If MyPlanRow!КодООП <> MyPlanRow!КодАктивногоООП Then
            objRep.SetParameterValue("sNameProf", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow!КодАктивногоООП))!Название))
        Else
            objRep.SetParameterValue("sNameProf", "")
        End If

        If EduSpec Then
            objRep.SetParameterValue("sSpecType", "Специальность")
            objRep.SetParameterValue("sSpecTypeDat", "по специальности")
        Else
            objRep.SetParameterValue("sSpecType", "Направление подготовки")
            objRep.SetParameterValue("sSpecTypeDat", "по направлению подготовки")
        End If

        s = ""
        ' When КодПодразделения is set, the full name is read from Филиалы; when it is null, the
        ' institute parameter is blank. Faculty is handled the same way below.
        If Not IsDBNull(MyPlanRow!КодПодразделения) Then
            s = PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow!КодПодразделения)).Полное_название
            objRep.SetParameterValue("strInstitute", s)
        Else
            objRep.SetParameterValue("strInstitute", "")
        End If

        s = ""
        If Not IsDBNull(MyPlanRow!КодФакультета) Then
            s = GetStrValueIsDBNull(PlanDS.Факультеты.FindByКод(GetValueIsDBNull(MyPlanRow!КодФакультета))!Факультет)
            objRep.SetParameterValue("strFacul", s)
        Else
            objRep.SetParameterValue("strFacul", "")
        End If

        s = ""
        ' Professional-standard groups are walked in Код order. A group is listed only when
        ' ПланыПрофСтандарты has at least one row for this plan and that group. Each line holds
        ' the group code followed by the group name passed through ZamenaBigOnSmall.
        For Each row As dsSOLBEFEN.псГруппыRow In PlanDS.псГруппы.Select("", "Код ASC")
            If PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код & "and КодГруппыПС=" & row.Код).Length <> 0 Then
                s = (s & If(s = "", "", vbNewLine) & ChrW(9472) & " ") + GetStrValueIsDBNull(row!КодГруппы) + " " + ZamenaBigOnSmall(GetStrValueIsDBNull(row!Группа))
            End If
        Next
        objRep.SetParameterValue("sOblasti", s)

        Dim sTypeUchPr As String = "", sTypeProPr As String = ""
        Dim nTypeUchPr As Integer = 0, nTypeProPr As Integer = 0

        ' Counted plan rows of ТипОбъекта 3 with a discipline are split by ВидПрактики. Value 6
        ' goes to sTypeUchPr and every other value to sTypeProPr, one name per line, in Порядок
        ' order.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = " & 3, "Порядок ASC")
            If row.ВидПрактики = 6 Then
                sTypeUchPr = sTypeUchPr & If(sTypeUchPr = "", "", vbNewLine) & row.Дисциплина
                nTypeUchPr += 1
            Else
                sTypeProPr = sTypeProPr & If(sTypeProPr = "", "", vbNewLine) & row.Дисциплина
                nTypeProPr += 1
            End If
        Next

        ' The counts choose the header word: more than one gives "Типы", and zero or one gives
        ' "Тип". Example: two rows with ВидПрактики 6 and one other give "Типы" and "Тип".
        objRep.SetParameterValue("sCountUP", If(nTypeUchPr > 1, "Типы", "Тип"))
        objRep.SetParameterValue("sCountPP", If(nTypeProPr > 1, "Типы", "Тип"))
        objRep.SetParameterValue("sTypeUchPr", sTypeUchPr)
        objRep.SetParameterValue("sTypeProPr", sTypeProPr)

        s = ""
        ' Rows of ТипОбъекта 6 are listed the same way, one name per line, for sGIA.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = " & 6, "Порядок ASC")
            s = s & If(s = "", "", vbNewLine) & row.Дисциплина
        Next
        objRep.SetParameterValue("sGIA", s)

        ' Each of CellB1..CellB3 receives the sum of ZETBlockItog over top-level cycles of one
        ' ТипОбъекта: 2 (excluding Факультативы), then 3, then 6. valZET is reset between the
        ' sums. Example: blocks of 57 and 60 put 117 in CellB1.
        Dim valZET As Single = 0

        For Each row As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 2 and Факультативы=false")
            valZET = valZET + ZETBlockItog(row.Код, 0, 0, False, False)
        Next

        TryCast(objRep.Report.FindObject("CellB1"), FastReport.Table.TableCell).Text = valZET


        valZET = 0

        For Each row As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 3")
            valZET = valZET + ZETBlockItog(row.Код, 0, 0, False, False)
        Next

        TryCast(objRep.Report.FindObject("CellB2"), FastReport.Table.TableCell).Text = valZET


        valZET = 0

        For Each row As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 6")
            valZET = valZET + ZETBlockItog(row.Код, 0, 0, False, False)
        Next

        TryCast(objRep.Report.FindObject("CellB3"), FastReport.Table.TableCell).Text = valZET

        ' The first tDM and tDR values are only initial objects, since each loop below creates
        ' fresh ones for every row.
        Dim tDM As New FastReport.Table.TableCell, tDR As New FastReport.Table.TableRow, tbk As FastReport.Table.TableObject = objRep.FindObject("tbUK")

        For Each row As dsSOLBEFEN.ПланыКомпетенцииRow In ArrUK
            ' A top-level competence goes into tbUK when its code contains "УК" anywhere (InStrRev
            ' > 0) or its Тип is OKSP. Each new row holds two cells: the code with the name, and
            ' the child competences (КодРодителя = this Код) in Номер order. The "" guard keeps
            ' the first child from starting with a line break.
            If InStrRev(GetStrValueIsDBNull(row!ШифрКомпетенции), "УК") > 0 Or GetValueIsDBNull(row!Тип) = SOLBEFEN.Global.CmptType.OKSP Then
                tDR = New FastReport.Table.TableRow
                tDR.AutoSize = True
                tbk.AddChild(tDR)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)

                tDM.Text = GetStrValueIsDBNull(row!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row!Наименование)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)
                For Each row1 As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & row.Код, "Номер ASC")
                    tDM.Text = (tDM.Text & If(tDM.Text = "", "", vbNewLine)) + GetStrValueIsDBNull(row1!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row1!Наименование)
                Next

            End If
        Next

        ' tbOPK is built the same way. Here the test is for "ОПК" in the code or a Тип of PPK.
        Dim tbp As FastReport.Table.TableObject = objRep.FindObject("tbOPK")
        For Each row As dsSOLBEFEN.ПланыКомпетенцииRow In ArrUK
            If InStrRev(GetStrValueIsDBNull(row!ШифрКомпетенции), "ОПК") > 0 Or GetValueIsDBNull(row!Тип) = SOLBEFEN.Global.CmptType.PPK Then
                tDR = New FastReport.Table.TableRow
                tDR.AutoSize = True
                tbp.AddChild(tDR)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)

                tDM.Text = GetStrValueIsDBNull(row!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row!Наименование)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)
                For Each row1 As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & row.Код, "Номер ASC")
                    tDM.Text = (tDM.Text & If(tDM.Text = "", "", vbNewLine)) + GetStrValueIsDBNull(row1!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row1!Наименование)
                Next

            End If
        Next

        '-----------------------------
        'ПК
        Dim nPK As Integer = 0
        ' nPK numbers the template objects tbPKn and TextVdn, so the n-th selected activity type
        ' fills table n and its heading. Each row adds three cells: the competence, its children,
        ' and its linked professional standards.
        For Each row As dsSOLBEFEN.ПланыВидыДеятельностиRow In ArrVD
            nPK += 1
            Dim tbpk As FastReport.Table.TableObject = objRep.FindObject("tbPK" & nPK)
            DirectCast(objRep.FindObject("TextVd" & nPK), FastReport.TextObject).Text = PlanDS.ВидыДеятельности.FindByКод(row.КодВидаДеятельности).Наименование

            ' Only top-level competences that belong to this activity type are listed, in Номер
            ' order.
            For Each row1 As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and КодВидаДеятельности=" & row.КодВидаДеятельности, "Номер ASC")
                tDR = New FastReport.Table.TableRow
                tDR.AutoSize = True
                tbpk.AddChild(tDR)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)

                tDM.Text = GetStrValueIsDBNull(row1!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row1!Наименование)

                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)
                For Each row2 As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & row1.Код, "Номер ASC")
                    tDM.Text = (tDM.Text & If(tDM.Text = "", "", vbNewLine)) + GetStrValueIsDBNull(row2!ШифрКомпетенции) + " " + GetStrValueIsDBNull(row2!Наименование)
                Next

                'профстандарты
                tDM = New FastReport.Table.TableCell
                OpCellVELVALIO(tDM)
                tDR.AddChild(tDM)
                OpCellVELVALIO(tDM)

                ' Links whose КодГруппыПС or КодПС is null or zero are skipped, because IsNull
                ' maps null to 0. Each remaining standard contributes НомерВГруппе and
                ' НаименованиеСтандарта from псСтандарты on its own line, ordered by group.
                For Each row2 As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In PlanDS.ПланыКомпетенцииПрофСтандарты.Select("IsNull(КодГруппыПС,0)>0 and IsNull(КодПС,0)>0 and КодКомпетенции=" & row1.Код, "КодГруппыПС ASC")
                    tDM.Text = tDM.Text & If(tDM.Text = "", "", vbNewLine) & ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псСтандарты.FindByКод(row2.КодПС)!НомерВГруппе)) & " " & ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.псСтандарты.FindByКод(row2.КодПС)!НаименованиеСтандарта))
                Next


            Next

            ' Template objects are used only up to index 10, so any activity types after the tenth
            ' are not printed.
            If nPK = 10 Then Exit For

        Next

        ' Every unused slot hides its DataPk band. Example: three activity types leave nPK = 3 and
        ' hide DataPk4..DataPk10; an empty ArrVD hides all ten.
        For j As Integer = nPK + 1 To 10
            TryCast(objRep.Report.FindObject("DataPk" & j), FastReport.DataBand).Visible = False
        Next
        ' Prepare renders the pages from the objects as they stand now, and the export below works
        ' from that rendered result.
        objRep.EndInit()
        objRep.Prepare()
        fm.Dispose()

        ' The base name comes from ИмяФайла. ZamenaSymbols is applied only after a folder is
        ' chosen. Cancelling the folder dialog saves nothing and shows no message.
        Dim fName As String = GetStrValueIsDBNull(MyPlanRow!ИмяФайла) + "_Описание_ОПОП"

        s = ""

        Dim dlg As New FolderBrowserDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            s = dlg.SelectedPath

            fName = ZamenaSymbols(fName)

            s = s & "\" & fName

            ' The Word 2007 export runs with Wysiwyg and MatrixBased on. The .docx written here is
            ' then reopened in Word for formatting.
            Dim WeX As New FastReport.Export.OoXML.Word2007Export With {.Wysiwyg = True, .MatrixBased = True}
            WeX.Export(objRep, s & ".docx")

            Dim oApp
            ' oApp is declared without a type, so every Word call is late-bound COM resolved at
            ' run time. Word stays hidden throughout.
            oApp = CreateObject("Word.Application")
            oApp.Visible = False
            oApp.Documents.Open(s & ".docx")

            ' Style -1 is Word's Normal style, set here to Times New Roman 12. Then, in every
            ' table, spacing before and after is set to zero, line spacing to single (rule 0), and
            ' row height to automatic (rule 0).
            oApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            oApp.ActiveDocument.Styles(-1).Font.Size = 12
            For Each pTbl In oApp.ActiveDocument.Tables
                With pTbl.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                pTbl.Rows.HeightRule = 0
            Next
            ' When SaveAs fails, the user is told the file is already open. The document is then
            ' closed without saving (0), and Word is quit and released before returning.
            Try
                oApp.ActiveDocument.SaveAs(s & ".docx")
            Catch ex As Exception
                MsgBox("Файл уже открыт. Операция прервана")
                oApp.ActiveDocument.Close(0)
                oApp.Quit()
                oApp = Nothing
                Exit Sub
            End Try

            ' After saving, the document is closed and Word is quit, and the COM reference is
            ' dropped so no hidden Word instance is left.
            oApp.ActiveDocument.SaveAs(s & ".docx")
            oApp.ActiveDocument.Close()
            oApp.Quit()
            oApp = Nothing

            ' The message shows the full path of the saved .docx.
            MsgBox("Протокол успешно создан в папке: " & s & ".docx", MsgBoxStyle.Information)
        End If
    End Sub

End Class
