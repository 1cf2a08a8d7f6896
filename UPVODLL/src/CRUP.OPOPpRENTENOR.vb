' Builds the OPOP description document for the loaded curriculum plan from a FastReport template
' and saves it as a Word .docx file. CreateOPOPp_RENTENOR reads plan data through PlanDS,
' MyPlanRow and PlanParamRow and collects extra text and options in an fFormVELVALIO dialog. It
' then uses the level flags (EduBak, EduSpec, EduMag, EduAsp, EduAssist, EduOrd) and the dialog
' answers to show, hide or delete template bands and rows, rewrite headings and set report
' parameters. The order of steps is fixed: Load, BeginInit, all template edits and parameters,
' EndInit, Prepare, then export. After the export, the file is reopened through Word automation,
' where the base font and table spacing are normalized and the file is saved again.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.Data.OleDb
Imports FastReport
Imports FastReport.Export.Html
Imports FastReport.Export.RTF
Imports FastReport.Data
Imports FastReport.Export
Imports FastReport.Math
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid.Views
Imports System.Math
Imports System.IO

Partial Public Class CRUP

    ''' <summary>
    ''' Runs the whole pipeline in one pass. There are four early exits: missing template, cancelled
    ''' dialog, cancelled folder dialog and failed Word save. Only the missing-template and
    ''' failed-save exits show a message. After a failed save, the exported file stays on disk
    ''' without the Word formatting. Template objects are found by name with FindObject and cast
    ''' directly, so each named band, row, cell and text object must exist in KSUOPOPp.frx. A
    ''' missing name makes the cast or the member access throw.
    ''' </summary>
    Sub CreateOPOPp_RENTENOR()
        ' The existence check runs before anything else, so a missing template stops the method at
        ' once and the resolved path is shown in the message.
        Dim StrPath1 As String = Main.CorPath("Dat\KSUOPOPp.frx")
        If Not System.IO.File.Exists(StrPath1) Then
            MsgBox("Не найден шаблон протокола! Путь: " & StrPath1, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Takes only top-level competences (rows without a parent), ordered by Номер. This one
        ' array is reused by all five competence passes near the end, so every list follows the
        ' same order.
        Dim rowsKomp() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC")
        Dim Report As New FastReport.Report
        Dim spisokObl As String

        ' All FindObject calls below work on this loaded in-memory copy. The .frx file on disk is
        ' only read, never written.
        Report.Load(StrPath1)
        If Report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        spisokObl = ""
        ' BeginInit is paired with the EndInit just before Prepare, and every template change
        ' below happens between the two. The cancel path drops the report without reaching
        ' EndInit.
        Report.BeginInit()
        ' Specialty code and name come from the ООП row keyed by the plan's КодООП. The name
        ' passes through ZamenaBigOnSmall before it becomes sSpecName. The plan must reference an
        ' existing ООП row, because indexing a missing row throws.
        Report.SetParameterValue("sSpecCode", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
        Report.SetParameterValue("sSpecName", ZamenaBigOnSmall(Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))))
        Report.SetParameterValue("strKvalif", Main.GetStrValueIsDBNull(MyPlanRow("Квалификация")))
        Report.SetParameterValue("strNumGos", Main.GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))
        Report.SetParameterValue("strYear", Main.GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))
        ' The dialog is created for each call and prefilled before ShowDialog. Its controls and
        ' its dt table are read after it closes, up to Prepare, so it is disposed only after that.
        Dim FormOPOP As fFormVELVALIO
        FormOPOP = New fFormVELVALIO

        ' The defaults for these two fields come from PlanParamRow. Whatever the user leaves in
        ' TextBox5 and TextBox4 is written later to sProcDB and sProcLec, so the values go from
        ' plan parameters through the dialog into report parameters.
        FormOPOP.TextBox5.Text = Main.GetValueIsDBNull(PlanParamRow("DVVpersent30Min"))
        FormOPOP.TextBox4.Text = Main.GetValueIsDBNull(PlanParamRow("LectMax"))

        ' The level flags only enable or reveal dialog parts here. CheckBox6 matters below,
        ' because it decides whether CheckBox3's caption goes to the sTehn1 list or to the sTehn
        ' list.
        If Me.EduMag Or Me.EduAsp Then
            FormOPOP.CheckBox6.Enabled = True
            FormOPOP.DataGridView1.Enabled = True
        End If

        If Me.EduOrd Then
            FormOPOP.txbProf.Enabled = False
            FormOPOP.GroupBox13.Enabled = True
        End If

        If Me.EduAsp Then
            FormOPOP.GroupBox12.Visible = False
        End If

        ' GroupBox8 is shown only for the exact code 27.06.01, compared against the raw Шифр
        ' value.
        If PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр") = "27.06.01" Then
            FormOPOP.GroupBox8.Visible = True
        End If

        ' Only Cancel aborts. Any other dialog result continues into the report build.
        If FormOPOP.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Report = Nothing
            FormOPOP.Dispose()
            Exit Sub
        Else
            ' These three text objects receive the duration and volume sentences for the three
            ' study forms further down. Each is written only when its form checkbox is ticked.
            Dim txOF As FastReport.TextObject = Report.FindObject("txOF")
            Dim txOZF As FastReport.TextObject = Report.FindObject("txOZF")
            Dim txZF As FastReport.TextObject = Report.FindObject("txZF")

            ' For ordinatura the template is renumbered into six sections. Row14, Row15 and Row119
            ' are removed, and the section and subsection headings are rewritten. Most headings
            ' are written twice with the same wording, once to a table cell and once to a text
            ' object, so the two copies must be edited together when a heading changes.
            If EduOrd Then
                CType(Report.Report.FindObject("dt5Ord"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Row15"), FastReport.Table.TableRow).Delete()
                CType(Report.Report.FindObject("Row14"), FastReport.Table.TableRow).Delete()
                CType(Report.Report.FindObject("Cell83"), FastReport.Table.TableCell).Text = "Раздел 1. ХАРАКТЕРИСТИКА СПЕЦИАЛЬНОСТИ"
                CType(Report.Report.FindObject("Row119"), FastReport.Table.TableRow).Delete()
                CType(Report.Report.FindObject("Data27"), FastReport.DataBand).Visible = False
                CType(Report.Report.FindObject("Text12"), FastReport.TextObject).Text = "Раздел 1. ХАРАКТЕРИСТИКА СПЕЦИАЛЬНОСТИ"

                CType(Report.Report.FindObject("Cell99"), FastReport.Table.TableCell).Text = "1.3. Форма обучения"
                CType(Report.Report.FindObject("Text72"), FastReport.TextObject).Text = "1.3. Форма обучения"
                CType(Report.Report.FindObject("Cell361"), FastReport.Table.TableCell).Text = "1.4. Объем ОПОП ВО"
                CType(Report.Report.FindObject("Text75"), FastReport.TextObject).Text = "1.4. Объем ОПОП ВО"
                CType(Report.Report.FindObject("Cell358"), FastReport.Table.TableCell).Text = "1.5. Срок получения образования по ОПОП ВО"
                CType(Report.Report.FindObject("Text74"), FastReport.TextObject).Text = "1.5. Срок получения образования по ОПОП ВО"
                CType(Report.Report.FindObject("Cell355"), FastReport.Table.TableCell).Text = "1.6. Язык реализации ОПОП ВО"
                CType(Report.Report.FindObject("Text72"), FastReport.TextObject).Text = "1.6. Язык реализации ОПОП ВО"
                CType(Report.Report.FindObject("Cell401"), FastReport.Table.TableCell).Text = "1.7. Сведения, составляющие государственную тайну"
                CType(Report.Report.FindObject("Text81"), FastReport.TextObject).Text = "1.7. Сведения, составляющие государственную тайну"


                CType(Report.Report.FindObject("Cell369"), FastReport.Table.TableCell).Text = "Раздел 2. ХАРАКТЕРИСТИКА ПРОФЕССИОНАЛЬНОЙ ДЕЯТЕЛЬНОСТИ ВЫПУСКНИКОВ, ОСВОИВШИХ ОПОП ВО"
                CType(Report.Report.FindObject("Text147"), FastReport.TextObject).Text = "Раздел 2. ХАРАКТЕРИСТИКА ПРОФЕССИОНАЛЬНОЙ ДЕЯТЕЛЬНОСТИ ВЫПУСКНИКОВ, ОСВОИВШИХ ОПОП ВО"
                CType(Report.Report.FindObject("Cell367"), FastReport.Table.TableCell).Text = "2.1. Область профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Text77"), FastReport.TextObject).Text = "2.1. Область профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Cell364"), FastReport.Table.TableCell).Text = "2.2. Объекты профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Text79"), FastReport.TextObject).Text = "2.2. Объекты профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Cell383"), FastReport.Table.TableCell).Text = "2.3. Виды профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Text149"), FastReport.TextObject).Text = "2.3. Виды профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Cell380"), FastReport.Table.TableCell).Text = "2.4. Задачи профессиональной деятельности выпускника"
                CType(Report.Report.FindObject("Text151"), FastReport.TextObject).Text = "2.4. Задачи профессиональной деятельности выпускника"

                CType(Report.Report.FindObject("Cell115"), FastReport.Table.TableCell).Text = "Раздел 3. РЕЗУЛЬТАТЫ ОСВОЕНИЯ ОПОП ВО"
                CType(Report.Report.FindObject("Text94"), FastReport.TextObject).Text = "Раздел 3. РЕЗУЛЬТАТЫ ОСВОЕНИЯ ОПОП ВО"
                CType(Report.Report.FindObject("Cell119"), FastReport.Table.TableCell).Text = "3.1. Компетенции выпускника"
                CType(Report.Report.FindObject("Text95"), FastReport.TextObject).Text = "3.1. Компетенции выпускника"
                CType(Report.Report.FindObject("Cell122"), FastReport.Table.TableCell).Text = "3.2. Матрица формирования компетенций"
                CType(Report.Report.FindObject("Text155"), FastReport.TextObject).Text = "3.2. Матрица формирования компетенций"
                CType(Report.Report.FindObject("Cell125"), FastReport.Table.TableCell).Text = "3.3. Карта компетенций"
                CType(Report.Report.FindObject("Text160"), FastReport.TextObject).Text = "3.3. Карта компетенций"

                CType(Report.Report.FindObject("Cell133"), FastReport.Table.TableCell).Text = "Раздел 4.СТРУКТУРА ОПОП ВО"
                CType(Report.Report.FindObject("Cell137"), FastReport.Table.TableCell).Text = "4.1. Структура ОПОП ВО"
                CType(Report.Report.FindObject("Cell140"), FastReport.Table.TableCell).Text = "4.2. Учебный план и календарный учебный график"
                CType(Report.Report.FindObject("Cell149"), FastReport.Table.TableCell).Text = "4.3. Рабочие программы дисциплин (модулей) и практик"
                CType(Report.Report.FindObject("Cell152"), FastReport.Table.TableCell).Text = "4.4. Программа государственной итоговой аттестации"
                CType(Report.Report.FindObject("Cell155"), FastReport.Table.TableCell).Text = "4.5. Фонды оценочных средств"

                CType(Report.Report.FindObject("Cell157"), FastReport.Table.TableCell).Text = "Раздел 5. УСЛОВИЯ РЕАЛИЗАЦИ ОПОП ВО"
                CType(Report.Report.FindObject("Text211"), FastReport.TextObject).Text = "Раздел 5. УСЛОВИЯ РЕАЛИЗАЦИ ОПОП ВО"
                CType(Report.Report.FindObject("Cell398"), FastReport.Table.TableCell).Text = "5.1. Общесистемные требования к реализации ОПОП ВО"
                CType(Report.Report.FindObject("Text212"), FastReport.TextObject).Text = "5.1. Общесистемные требования к реализации ОПОП ВО"
                CType(Report.Report.FindObject("Cell395"), FastReport.Table.TableCell).Text = "5.2. Кадровые условия реализации ОПОП ВО"
                CType(Report.Report.FindObject("Text126"), FastReport.TextObject).Text = "5.2. Кадровые условия реализации ОПОП ВО"
                CType(Report.Report.FindObject("Cell392"), FastReport.Table.TableCell).Text = "5.3. Материально-техническое и учебно-методическое обеспечение ОПОП ВО"


                CType(Report.Report.FindObject("Cell389"), FastReport.Table.TableCell).Text = "5.4. Финансовое обеспечение ОПОП ВО"
                CType(Report.Report.FindObject("Text245"), FastReport.TextObject).Text = "5.4. Финансовое обеспечение ОПОП ВО"

                CType(Report.Report.FindObject("Cell385"), FastReport.Table.TableCell).Text = "Раздел 6.ОСОБЕННОСТИ РЕАЛИЗАЦИИ ОПОП ВО ДЛЯ ЛИЦ С ОГРАНИЧЕННЫМИ ВОЗМОЖНОСТЯМИ ЗДОРОВЬЯ И ИНВАЛИДОВ"
                CType(Report.Report.FindObject("Text247"), FastReport.TextObject).Text = "Раздел 6.ОСОБЕННОСТИ РЕАЛИЗАЦИИ ОПОП ВО ДЛЯ ЛИЦ С ОГРАНИЧЕННЫМИ ВОЗМОЖНОСТЯМИ ЗДОРОВЬЯ И ИНВАЛИДОВ"

                ' These ordinatura bands are switched on here. The same pattern of per-level
                ' bands, named with suffixes such as Ord, Asp, Bak and Mag, repeats in the blocks
                ' below.
                CType(Report.Report.FindObject("Data37"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dbMKOrd"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtStrOrd"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtB2Ord"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dt61Ord"), FastReport.DataBand).Visible = True
            Else
                ' Data20 is deleted for every plan that is not ordinatura. A deleted object can no
                ' longer be found by name, so no later step may reference Data20.
                CType(Report.Report.FindObject("Data20"), FastReport.DataBand).Delete()
            End If

            ' Aspirantura switches on its own bands, removes Row120, Data34 and Data23, and
            ' appends to Cell58's existing text. Data32 appears only when CheckBox7 is ticked in
            ' the dialog.
            If EduAsp Then
                CType(Report.Report.FindObject("dtB2Asp"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtStrAsp"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Row120"), FastReport.Table.TableRow).Delete()
                CType(Report.Report.FindObject("Cell58"), FastReport.Table.TableCell).Text &= " – программа подготовки научно-педагогических кадров в аспирантуре по направлению подготовки кадров высшей квалификации"
                If FormOPOP.CheckBox7.Checked Then
                    CType(Report.Report.FindObject("Data32"), FastReport.DataBand).Visible = True
                End If
                CType(Report.Report.FindObject("Data34"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Data36"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dbMKAsp"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dttb"), FastReport.DataBand).Visible = False
                CType(Report.Report.FindObject("dt61Asp"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Data23"), FastReport.DataBand).Delete()

                ' The first two characters of Шифр are joined into a two-character string. For
                ' example, a code 40.06.01 gives "4" + "0" = "40" and sets sAspUr. For any other
                ' prefix, sAspUr keeps the template's value.
                If (PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(0) + PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(1)) = "40" Then
                    Report.SetParameterValue("sAspUr", " из них не менее 50 % имеют ученую степень доктора наук и (или) ученое звание профессора")
                End If

            Else
                ' Outside aspirantura, Data9 and Data2 are deleted and dttbAsp is hidden. dttb
                ' keeps whatever state the template gives it.
                CType(Report.Report.FindObject("Data9"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Data2"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("dttbAsp"), FastReport.DataBand).Visible = False
            End If

            ' Bachelor and specialist plans show their bands and rewrite the section 6 headings.
            ' These writes come after the ordinatura block, so if both blocks ran, Cell395,
            ' Cell392, Cell389 and Text245 would keep the text set here.
            If EduBak Or EduSpec Then
                CType(Report.Report.FindObject("dt5Bak"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtStrBak"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Data1"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Child1"), FastReport.ChildBand).Visible = True
                CType(Report.Report.FindObject("dbMKBak"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Cell395"), FastReport.Table.TableCell).Text = "6.2. Требования к кадровым условиям реализации ОПОП ВО"
                CType(Report.Report.FindObject("Cell392"), FastReport.Table.TableCell).Text = "6.3. Требования к материально-техническому и учебно-методическому обеспечению ОПОП ВО"
                CType(Report.Report.FindObject("Cell389"), FastReport.Table.TableCell).Text = "6.4. Требования к финансовым условиям реализации ОПОП ВО"
                CType(Report.Report.FindObject("Text245"), FastReport.TextObject).Text = "6.4. Требования к финансовым условиям реализации ОПОП ВО"
            Else
                CType(Report.Report.FindObject("Data63Bak"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Data63Bak1"), FastReport.DataBand).Delete()
                ' Text126 gets the 6.2 wording only when the plan is not ordinatura. This keeps
                ' the 5.2 heading written in the ordinatura block.
                If Not Me.EduOrd Then
                    CType(Report.Report.FindObject("Text126"), FastReport.TextObject).Text = "6.2. Кадровые условия реализации ОПОП ВО"
                End If

            End If

            ' For 38.05.01, Data11 is deleted and Child1 hidden, which overrides the Visible =
            ' True set just above for bachelor or specialist plans. Exactly one of dt38050101 and
            ' dt380501 is then shown, chosen by whether КодАктивногоООП equals 7712. Every other
            ' code loses Data223 and Data19 instead.
            If PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр") = "38.05.01" Then
                CType(Report.Report.FindObject("Data11"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Child1"), FastReport.ChildBand).Visible = False
                If (GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) = 7712 Then
                    CType(Report.Report.FindObject("dt38050101"), FastReport.DataBand).Visible = True
                Else
                    CType(Report.Report.FindObject("dt380501"), FastReport.DataBand).Visible = True
                End If
            Else
                CType(Report.Report.FindObject("Data223"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Data19"), FastReport.DataBand).Delete()
            End If

            If EduSpec Then
                ' For 31.05.01, 31.05.02 and 31.05.03, both practice parameters are empty. Every
                ' other specialty gets the pre-diploma phrase in sPriddPr and an extra paragraph
                ' in sPriddPr1, prefixed with a line break.
                If PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр") = "31.05.01" Or
                   PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр") = "31.05.02" Or
                   PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр") = "31.05.03" Then
                    Report.SetParameterValue("sPriddPr", "")
                    Report.SetParameterValue("sPriddPr1", "")
                Else
                    Report.SetParameterValue("sPriddPr", ", в том числе преддипломная практика")
                    Report.SetParameterValue("sPriddPr1", vbCrLf & "Преддипломная практика проводится для выполнения выпускной квалификационной работы и является обязательной.")
                End If

                CType(Report.Report.FindObject("dtB2Spec"), FastReport.DataBand).Visible = True
            End If

            'Вставка коммисии в отчет
            Report.RegisterData(FormOPOP.dt.DefaultView, "Commis")
            ' The dialog's commission table is registered through its DefaultView under the name
            ' Commis, enabled and bound to dtCommis. Registered sources start disabled in
            ' FastReport, so the Enabled step is what lets the band read rows. Any sort or filter
            ' on that view carries into the printed list.
            CType(Report.GetDataSource("Commis"), FastReport.Data.DataComponentBase).Enabled = True
            CType(Report.Report.FindObject("dtCommis"), FastReport.DataBand).DataSource = Report.Report.GetDataSource("Commis")
            ' The commission band prints only for master and aspirantura plans. For all other
            ' levels it is hidden and Data10 is deleted.
            If Me.EduAsp Or Me.EduMag Then
                CType(Report.Report.FindObject("dtCommis"), FastReport.DataBand).Visible = True
            Else
                CType(Report.Report.FindObject("dtCommis"), FastReport.DataBand).Visible = False
                CType(Report.Report.FindObject("Data10"), FastReport.DataBand).Delete()
            End If


            ' Master plans show their bands. Child3 is deleted unless chTaina is ticked, so it
            ' survives only in that case.
            If EduMag Then
                CType(Report.Report.FindObject("dt5Mag"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtStrMag"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dbMKMag"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("dtB2Mag"), FastReport.DataBand).Visible = True
                If Not FormOPOP.chTaina.Checked Then CType(Report.Report.FindObject("Child3"), FastReport.ChildBand).Delete()

                ' Uses the same two-character prefix test as aspirantura: "49" shows DataU49 and
                ' "53" shows DataU53. Any prefix other than "10" deletes Child4 and empties
                ' s10MTO. Prefix "10" fills s10MTO with a leading line break and sets s10Kaf to
                ' the name of the department in КодПрофКафедры, or to an empty string when that
                ' column is DBNull.
                If (PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(0) + PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(1)) = "49" Then
                    CType(Report.Report.FindObject("DataU49"), FastReport.DataBand).Visible = True
                End If

                If (PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(0) + PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(1)) = "53" Then
                    CType(Report.Report.FindObject("DataU53"), FastReport.DataBand).Visible = True
                End If

                If (PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(0) + PlanDS.ООП.FindByКод(MyPlanRow("КодООП"))("Шифр")(1)) <> "10" Then
                    CType(Report.Report.FindObject("Child4"), FastReport.ChildBand).Delete()
                    Report.SetParameterValue("s10MTO", "")

                Else
                    Report.SetParameterValue("s10MTO", vbCrLf & "Фонд дополнительной литературы помимо учебной включает официальные, справочно-библиографические и специализированные отечественные и зарубежные периодические издания, а также правовые нормативные акты и нормативные методические документы в области информационной безопасности, в том числе ограниченного доступа, в расчете один-два экземпляра на каждые 100 обучающихся по данному направлению подготовки.")
                    If Not IsDBNull(MyPlanRow("КодПрофКафедры")) Then
                        Dim sKafedra As String = Main.GetStrValueIsDBNull(PlanDS.Кафедры.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодПрофКафедры")))("Название"))
                        Report.SetParameterValue("s10Kaf", sKafedra)
                    Else
                        Report.SetParameterValue("s10Kaf", "")
                    End If
                End If
            Else
                ' Plans that are not master plans have the master-only bands deleted rather than
                ' hidden, including DataMTO53 and DataMTO10.
                CType(Report.Report.FindObject("Data63Mag"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("DataMTO53"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("DataMTO10"), FastReport.DataBand).Delete()
                CType(Report.Report.FindObject("Data21"), FastReport.DataBand).Delete()

            End If

            If EduMag Or EduBak Or EduSpec Then
                CType(Report.Report.FindObject("dt61Bak"), FastReport.DataBand).Visible = True
                CType(Report.Report.FindObject("Data35"), FastReport.DataBand).Visible = True

            End If

            If EduBak Then
                CType(Report.Report.FindObject("dtB2Bak"), FastReport.DataBand).Visible = True
            End If

            Dim spoborT As String
            Dim sSpisokTehnT As String
            spisokObl = ""
            sSpisokTehnT = ""
            ' CheckBox1 to CheckBox3 pair with CheckBox4 to CheckBox6. A ticked box's caption goes
            ' to sTehn1 when its partner is ticked, and to sTehn otherwise. Each item gets a "─ "
            ' prefix, and items are separated by line breaks. Example: CheckBox1 with CheckBox4,
            ' plus CheckBox2 without CheckBox5, give sTehn1 = "─ " & CheckBox1.Text and sTehn = "─
            ' " & CheckBox2.Text.
            If FormOPOP.CheckBox1.Checked Or FormOPOP.CheckBox2.Checked Or FormOPOP.CheckBox3.Checked Then
                If FormOPOP.CheckBox1.Checked Then
                    If FormOPOP.CheckBox4.Checked Then
                        sSpisokTehnT &= IIf(sSpisokTehnT = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox1.Text
                    Else
                        spisokObl &= IIf(spisokObl = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox1.Text
                    End If
                End If


                If FormOPOP.CheckBox2.Checked Then
                    If FormOPOP.CheckBox5.Checked Then
                        sSpisokTehnT &= IIf(sSpisokTehnT = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox2.Text
                    Else
                        spisokObl &= IIf(spisokObl = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox2.Text
                    End If
                End If
                If FormOPOP.CheckBox3.Checked Then
                    If FormOPOP.CheckBox6.Checked Then
                        sSpisokTehnT &= IIf(sSpisokTehnT = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox3.Text
                    Else
                        spisokObl &= IIf(spisokObl = "", "", vbCrLf) & "─ " & FormOPOP.CheckBox3.Text
                    End If
                End If
                Report.SetParameterValue("sTehn1", sSpisokTehnT)
                Report.SetParameterValue("sTehn", spisokObl)
            End If
            ' An empty list hides its band. When none of CheckBox1 to CheckBox3 is ticked, neither
            ' parameter is set and both bands are hidden.
            If sSpisokTehnT = "" Then
                CType(Report.Report.FindObject("dbTehn1"), FastReport.DataBand).Visible = False
            End If
            If spisokObl = "" Then
                CType(Report.Report.FindObject("dbTehn"), FastReport.DataBand).Visible = False
            End If

            ' Text213 ends with ";" when one of dbT1 to dbT4 follows it, and with "." otherwise.
            ' The branches match four exact combinations of CheckBox1, CheckBox2, CheckBox4 and
            ' CheckBox5. Any other combination, for instance CheckBox1 and CheckBox2 with only
            ' CheckBox4 ticked, falls to "." and shows none of the four bands.
            Dim Text213 As FastReport.TextObject = Report.FindObject("Text213")
            If FormOPOP.CheckBox1.Checked And FormOPOP.CheckBox2.Checked And FormOPOP.CheckBox4.Checked And FormOPOP.CheckBox5.Checked Then
                Text213.Text &= ";"
                CType(Report.Report.FindObject("dbT1"), FastReport.DataBand).Visible = True
            ElseIf FormOPOP.CheckBox1.Checked And FormOPOP.CheckBox2.Checked And FormOPOP.CheckBox4.Checked = False And FormOPOP.CheckBox5.Checked = False Then
                Text213.Text &= ";"
                CType(Report.Report.FindObject("dbT2"), FastReport.DataBand).Visible = True
            ElseIf FormOPOP.CheckBox1.Checked And FormOPOP.CheckBox2.Checked = False And FormOPOP.CheckBox4.Checked = False And FormOPOP.CheckBox5.Checked = False Then
                Text213.Text &= ";"
                CType(Report.Report.FindObject("dbT3"), FastReport.DataBand).Visible = True
            ElseIf FormOPOP.CheckBox1.Checked = False And FormOPOP.CheckBox2.Checked And FormOPOP.CheckBox4.Checked = False And FormOPOP.CheckBox5.Checked = False Then
                Text213.Text &= ";"
                CType(Report.Report.FindObject("dbT4"), FastReport.DataBand).Visible = True
            Else
                Text213.Text &= "."
            End If

            ' dbSet1 or dbSet2 appears only when CheckBox3 is ticked, and CheckBox6 picks which
            ' one. With CheckBox3 clear, neither band is shown.
            If FormOPOP.CheckBox3.Checked And FormOPOP.CheckBox6.Checked Then
                CType(Report.Report.FindObject("dbSet1"), FastReport.DataBand).Visible = True
            ElseIf FormOPOP.CheckBox3.Checked And FormOPOP.CheckBox6.Checked = False Then
                CType(Report.Report.FindObject("dbSet2"), FastReport.DataBand).Visible = True
            End If


            ' sPartPr names the parts that hold practice volume, using ZETBlockItog totals of the
            ' practice blocks (ТипОбъекта=3) with ТипБлока 2 and 3. Both totals positive give
            ' "базовой и вариативной", only the second gives "вариативной", and neither gives an
            ' empty string. Unlike the sPrB and sPrV sums below, these selections do not exclude
            ' Факультативы rows.
            spoborT = ""
            Dim ZETPlan As Single = 0
            Dim rowsPart() As dsSOLBEFEN.ПланыЦиклыRow = PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=3")
            For Each PartRow As dsSOLBEFEN.ПланыЦиклыRow In rowsPart
                ZETPlan += ZETBlockItog(PartRow.Код, 0, 0, False, False)
            Next
            If ZETPlan > 0 Then spoborT &= "базовой"
            ZETPlan = 0
            rowsPart = PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта=3")
            For Each PartRow As dsSOLBEFEN.ПланыЦиклыRow In rowsPart
                ZETPlan += ZETBlockItog(PartRow.Код, 0, 0, False, False)
            Next
            If ZETPlan > 0 Then spoborT &= IIf(spoborT = "", "вариативной", " и вариативной")
            Report.SetParameterValue("sPartPr", spoborT)

            ' The sTainaGIA paragraph needs chTaina and at least one of CheckBox1 or CheckBox2.
            ' Otherwise the parameter is set to an empty string, so the template prints nothing
            ' there.
            If FormOPOP.chTaina.Checked And (FormOPOP.CheckBox1.Checked Or FormOPOP.CheckBox2.Checked) Then
                Report.SetParameterValue("sTainaGIA", vbNewLine & "Реализация части (частей) образовательной программы и государственной итоговой аттестации, в рамках которой (которых) до обучающихся доводятся сведения ограниченного доступа и (или) в учебных целях используются секретные образцы вооружения, военной техники, их комплектующие изделия, не допускается с применением электронного обучения, дистанционных образовательных технологий.")
            Else
                Report.SetParameterValue("sTainaGIA", "")
            End If


            ' Free-text dialog fields go straight into parameters without trimming. txbLang is
            ' also passed in lower case as txbLang1, for use inside a sentence.
            Report.SetParameterValue("sOrdDisc", FormOPOP.TextBox6.Text)
            Report.SetParameterValue("sProcLec", FormOPOP.TextBox4.Text)
            Report.SetParameterValue("sProcDB", FormOPOP.TextBox5.Text)
            Report.SetParameterValue("sObl", FormOPOP.txbObl.Text)
            Report.SetParameterValue("sObj", FormOPOP.txbObj.Text)
            Report.SetParameterValue("sZadachi", FormOPOP.txbZad.Text)

            Report.SetParameterValue("txbProf", FormOPOP.txbProf.Text)
            Report.SetParameterValue("txbSet", FormOPOP.txbSet.Text)
            Report.SetParameterValue("txbLang", FormOPOP.txbLang.Text)
            Report.SetParameterValue("txbLang1", LCase(FormOPOP.txbLang.Text))

            Report.SetParameterValue("sObrazDisc", FormOPOP.TextBox1.Text)
            Report.SetParameterValue("sRabotDisc", FormOPOP.TextBox2.Text)
            Report.SetParameterValue("sStepDisc", FormOPOP.TextBox3.Text)
            Report.SetParameterValue("sPersState", FormOPOP.TextBox7.Text)


            Report.SetParameterValue("sValFin", FormOPOP.TextBox8.Text)
            ' sMTO gets a leading line break only when TextBox9 has text, so an empty field adds
            ' no blank line. sPriddPr1, s10MTO and sTainaGIA use the same prefix pattern.
            If FormOPOP.TextBox9.Text = "" Then
                Report.SetParameterValue("sMTO", "")
            Else
                Report.SetParameterValue("sMTO", vbCrLf & FormOPOP.TextBox9.Text)
            End If


            ' Data26 is deleted when txbProf holds nothing or only whitespace.
            If (Trim(FormOPOP.txbProf.Text)) = "" Then
                CType(Report.Report.FindObject("Data26"), FastReport.DataBand).Delete()
            End If

            ' DateGos is set only for a non-null date, so a null keeps the template default.
            ' strDateGos further down is always set, as text.
            If Not IsDBNull(MyPlanRow("ДатаГОСа")) Then Report.SetParameterValue("DateGos", MyPlanRow("ДатаГОСа"))

            ' Two lists of study forms are built in parallel. spoborT joins checkbox captions with
            ' "/" for sSpisokForm1, and spoborT1 joins adjectives with ", " for sSpisokForm.
            ' Example: chOF and chZF ticked give spoborT1 = "очной, заочной". An unticked form
            ' hides its band, and an unticked full-time form also hides dbB1FK.
            spoborT = ""
            Dim spoborT1 As String = ""
            If FormOPOP.chOF.Checked Then
                spoborT &= IIf(spoborT = "", "", "/") & FormOPOP.chOF.Text
                spoborT1 &= IIf(spoborT1 = "", "", ", ") & "очной"

                ' The spinner values go through CInt before SrokNiceVELVALIO. The full-time
                ' sentence states a fixed 60 credits per year, while the other two forms say not
                ' more than 75.
                txOF.Text = "Срок получения образования по ОПОП ВО в очной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(CInt(FormOPOP.ndGOF.Value), CInt(FormOPOP.ndMOF.Value)) & "."
                txOF.Text &= " Объем ОПОП ВО в очной форме обучения, реализуемый за один учебный год, составляет 60 з.е."
            Else
                CType(Report.Report.FindObject("dbOF"), FastReport.DataBand).Visible = False
                CType(Report.Report.FindObject("dbB1FK"), FastReport.DataBand).Visible = False
            End If

            If FormOPOP.chOZF.Checked Then
                spoborT &= IIf(spoborT = "", "", "/") & FormOPOP.chOZF.Text
                spoborT1 &= IIf(spoborT1 = "", "", ", ") & "очно-заочной"

                txOZF.Text = "Срок получения образования по ОПОП ВО в очно-заочной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(CInt(FormOPOP.ndGOZF.Value), CInt(FormOPOP.ndMOZF.Value)) & "."
                txOZF.Text &= " Объем ОПОП ВО в очно-заочной форме обучения, реализуемый за один учебный год, составляет не более 75 з.е."

            Else
                CType(Report.Report.FindObject("dbOZF"), FastReport.DataBand).Visible = False
            End If

            If FormOPOP.chZF.Checked Then
                spoborT &= IIf(spoborT = "", "", "/") & FormOPOP.chZF.Text
                spoborT1 &= IIf(spoborT1 = "", "", ", ") & "заочной"

                txZF.Text = "Срок получения образования по ОПОП ВО в заочной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(CInt(FormOPOP.ndGZF.Value), CInt(FormOPOP.ndMZF.Value)) & "."
                txZF.Text &= " Объем ОПОП ВО в заочной форме обучения, реализуемый за один учебный год, составляет не более 75 з.е."
            Else
                CType(Report.Report.FindObject("dbZF"), FastReport.DataBand).Visible = False
            End If

            Report.SetParameterValue("sSpisokForm1", spoborT)
            Report.SetParameterValue("sSpisokForm", spoborT1)
            ' sValueAll is the ZETFullItog total converted with CStr, which formats the number
            ' using the current culture.
            Report.SetParameterValue("sValueAll", CStr(ZETFullItog(0, 0, False, False)))


            'Исправление 03092019----НАЧАЛО--
            'Типы задач профессиональной деятельности
            spoborT = ""
            ' Activity types come from the ПланыВидыДеятельности rows of the active ООП that have
            ' IsSelect set. Each name is read through FindByКод, so every selected row must point
            ' to an existing ВидыДеятельности row.
            Dim rowsZad() As dsSOLBEFEN.ПланыВидыДеятельностиRow = PlanDS.ПланыВидыДеятельности.Select("КодООП=" & MyPlanRow("КодАктивногоООП") & " and IsSelect=true")
            Dim ZadRow As dsSOLBEFEN.ПланыВидыДеятельностиRow
            For Each ZadRow In rowsZad
                spoborT &= IIf(spoborT = "", "", vbCrLf) & "─ " & PlanDS.ВидыДеятельности.FindByКод(ZadRow.КодВидаДеятельности).Наименование
            Next
            Report.SetParameterValue("sTypeZad", spoborT)

            'Исправление 03092019----КОНЕЦ--

            If (EduBak Or EduMag) And (GetValueIsDBNull(MyPlanRow("КодПрограммы"))) = 3 Then
                ' The chain is tested in order. Bachelor and master plans are classified by
                ' КодПрограммы 3 or 4. Specialist plans are classified by whether the active ООП
                ' differs from the base ООП. Any other case, including a bachelor plan with
                ' another КодПрограммы, leaves sVidProg empty.
                Report.SetParameterValue("sVidProg", IIf(EduBak, "ОПОП ВО является программой академического бакалавриата.", "ОПОП ВО является программой академической магистратуры."))
            ElseIf (EduBak Or EduMag) And (GetValueIsDBNull(MyPlanRow("КодПрограммы"))) = 4 Then
                Report.SetParameterValue("sVidProg", IIf(EduBak, "ОПОП ВО является программой прикладного бакалавриата.", "ОПОП ВО является программой прикладной магистратуры."))
            ElseIf (MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП")) And EduSpec Then
                Report.SetParameterValue("sVidProg", "Специализация, к которой готовятся выпускники, освоившие ОПОП ВО: " + Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
            ElseIf MyPlanRow("КодООП") = MyPlanRow("КодАктивногоООП") And EduSpec Then
                Report.SetParameterValue("sVidProg", "Специализация не предусмотрена.")
            Else
                Report.SetParameterValue("sVidProg", "")
            End If

            If FormOPOP.chTaina.Checked Then
                Report.SetParameterValue("sTaina", "ОПОП ВО содержит сведения составляющие государственную тайну, разрабатывается и реализуется в соответствии с требованиями, предусмотренными законодательством Российской Федерации и иными нормативными правовыми актами в области защиты государственной тайны.")
            Else
                Report.SetParameterValue("sTaina", "ОПОП ВО не содержит сведений, составляющих государственную тайну.")
            End If

            Report.SetParameterValue("strDateGos", Main.GetStrValueIsDBNull(MyPlanRow("ДатаГОСа")))
            ' The defaults for sTypeProg, sTypeProg1 and sProfilHeader1 are set first and
            ' overridden for specialist and ordinatura plans. The ElseIf chain takes only the
            ' first true flag, in the order bachelor, specialist, master, aspirantura,
            ' assistantship, ordinatura. With no flag set, sProfilHeader, sUrovVO and sPrikazVO
            ' are never set.
            Report.SetParameterValue("sTypeProg", "направлению подготовки")
            Report.SetParameterValue("sTypeProg1", "НАПРАВЛЕНИЯ ПОДГОТОВКИ")
            Report.SetParameterValue("sProfilHeader1", ", направленность (профиль) подготовки ")
            If EduBak Then
                Report.SetParameterValue("sProfilHeader", "")
                Report.SetParameterValue("sUrovVO", "бакалавриата")
                Report.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
            ElseIf EduSpec Then
                Report.SetParameterValue("sTypeProg", "специальности")
                Report.SetParameterValue("sTypeProg1", "СПЕЦИАЛЬНОСТИ")
                Report.SetParameterValue("sProfilHeader", "")
                Report.SetParameterValue("sProfilHeader1", ", специализация ")
                Report.SetParameterValue("sUrovVO", "специалитета")
                Report.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
            ElseIf EduMag Then
                Report.SetParameterValue("sProfilHeader", "программа магистратуры")
                Report.SetParameterValue("sUrovVO", "магистратуры")
                Report.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам бакалавриата, программам специалитета, программам магистратуры, утвержденный приказом Минобрнауки России от 5 апреля 2017 года № 301 (далее – Порядок организации образовательной деятельности);")
            ElseIf EduAsp Then
                ' Aspirantura, assistantship and ordinatura all replace CellPrikGIA with the same
                ' text. The other levels keep the template's cell text.
                CType(Report.Report.FindObject("CellPrikGIA"), FastReport.Table.TableCell).Text = "Порядок проведения государственной итоговой аттестации по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), программам ординатуры, программам ассистентуры-стажировки», утвержденный приказом Минобрнауки России от 18 марта 2016 г. № 227;"

                Report.SetParameterValue("sTypeProg", "направлению подготовки кадров высшей квалификации")
                Report.SetParameterValue("sProfilHeader", "программа программа подготовки научно-педагогических кадров в аспирантуре")
                Report.SetParameterValue("sUrovVO", "аспирантуры")
                Report.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1259 (далее – Порядок организации образовательной деятельности);")
            ElseIf EduAssist Then
                CType(Report.Report.FindObject("CellPrikGIA"), FastReport.Table.TableCell).Text = "Порядок проведения государственной итоговой аттестации по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), программам ординатуры, программам ассистентуры-стажировки», утвержденный приказом Минобрнауки России от 18 марта 2016 г. № 227;"
                Report.SetParameterValue("sProfilHeader", "программа ассистентуры-стажировки")
                Report.SetParameterValue("sUrovVO", "ассистентуры-стажировки")
                Report.SetParameterValue("sPrikazVO", "порядок организации и осуществления образовательной деятельности по программам ассистентуры-стажировки, включающий в себя порядок приема на обучение по программам ассистентуры-стажировки, утвержденный приказом Министерством культуры Российской Федерации от 12 января 2015 года № 1 (далее – Порядок организации образовательной деятельности);")
            ElseIf EduOrd Then
                CType(Report.Report.FindObject("CellPrikGIA"), FastReport.Table.TableCell).Text = "Порядок проведения государственной итоговой аттестации по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), программам ординатуры, программам ассистентуры-стажировки», утвержденный приказом Минобрнауки России от 18 марта 2016 г. № 227;"
                Report.SetParameterValue("sTypeProg", "специальности")
                Report.SetParameterValue("sProfilHeader1", "")
                Report.SetParameterValue("sTypeProg1", "СПЕЦИАЛЬНОСТИ")
                Report.SetParameterValue("sProfilHeader", "программа подготовки кадров высшей квалификации в ординатуре")
                Report.SetParameterValue("sUrovVO", "ординатуры")
                Report.SetParameterValue("sPrikazVO", "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам ординатуры, утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1258 (далее – Порядок организации образовательной деятельности);")
            End If
            ' sNameProf carries the active ООП's name only when it differs from the base ООП.
            ' Otherwise it is empty.
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then
                Report.SetParameterValue("sNameProf", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
            Else
                Report.SetParameterValue("sNameProf", "")
            End If

            If EduSpec Then
                Report.SetParameterValue("sSpecType", "Специальность")
                Report.SetParameterValue("sSpecTypeDat", "по специальности")
            Else
                Report.SetParameterValue("sSpecType", "Направление подготовки")
                Report.SetParameterValue("sSpecTypeDat", "по направлению подготовки")
            End If

            spoborT = ""
            ' Institute and faculty are looked up only for non-null keys. The institute reads the
            ' typed Полное_название property directly, so a key with no matching Филиалы row
            ' throws.
            If Not IsDBNull(MyPlanRow("КодПодразделения")) Then
                spoborT = PlanDS.Филиалы.FindByКод_филиала(Main.GetValueIsDBNull(MyPlanRow("КодПодразделения"))).Полное_название
                Report.SetParameterValue("strInstitute", spoborT)
            Else
                Report.SetParameterValue("strInstitute", "")
            End If

            spoborT = ""
            If Not IsDBNull(MyPlanRow("КодФакультета")) Then
                spoborT = Main.GetStrValueIsDBNull(PlanDS.Факультеты.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодФакультета")))("Факультет"))
                Report.SetParameterValue("strFacul", spoborT)
            Else
                Report.SetParameterValue("strFacul", "")
            End If


            spoborT = ""
            ' sOblasti lists groups in Код order, one "─ " line for each group with at least one
            ' ПланыПрофСтандарты row for this plan. Each line is the group code, a space and the
            ' group name passed through ZamenaBigOnSmall.
            Dim rowsDG() As dsSOLBEFEN.псГруппыRow = PlanDS.псГруппы.Select("", "Код ASC")
            Dim DGRow As dsSOLBEFEN.псГруппыRow
            For Each DGRow In rowsDG
                If PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код & "and КодГруппыПС=" & DGRow.Код).Length <> 0 Then
                    spoborT &= IIf(spoborT = "", "", vbCrLf) & "─ " & Main.GetStrValueIsDBNull(DGRow("КодГруппы")) & " " & ZamenaBigOnSmall(Main.GetStrValueIsDBNull(DGRow("Группа")))
                End If
            Next
            Report.SetParameterValue("sOblasti", spoborT)

            Dim sTypeP As String
            Dim sTypeHP As String
            Dim iTypeP As Integer
            Dim iTypeHP As Integer
            sTypeP = ""
            sTypeHP = ""
            iTypeP = 0
            iTypeHP = 0
            ' Practices are plan rows with ТипОбъекта = 3 that are named and counted in the plan,
            ' taken in Порядок order. Rows with ВидПрактики = 6 go to sTypeUchPr and all others to
            ' sTypeProPr. The counts only choose the heading word. Example: two rows of kind 6 and
            ' one other give sCountUP = "Типы" and sCountPP = "Тип", and zero also gives "Тип".
            Dim rowsP() As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = 3", "Порядок ASC")
            Dim Praktika As dsSOLBEFEN.ПланыСтрокиRow
            For Each Praktika In rowsP
                If Praktika.ВидПрактики = 6 Then
                    sTypeP &= IIf(sTypeP = "", "", vbCrLf) & Praktika.Дисциплина
                    iTypeP += 1
                Else
                    sTypeHP &= IIf(sTypeHP = "", "", vbCrLf) & Praktika.Дисциплина
                    iTypeHP += 1
                End If
            Next
            Report.SetParameterValue("sCountUP", IIf(iTypeP > 1, "Типы", "Тип"))
            Report.SetParameterValue("sCountPP", IIf(iTypeHP > 1, "Типы", "Тип"))

            Report.SetParameterValue("sTypeUchPr", sTypeP)
            Report.SetParameterValue("sTypeProPr", sTypeHP)

            'Государственные аттестациые испытания
            spoborT = ""
            ' State attestation items are the named, counted rows with ТипОбъекта = 6, one per
            ' line in Порядок order.
            Dim rowsGIA() As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = 6", "Порядок ASC")
            Dim GIA As dsSOLBEFEN.ПланыСтрокиRow
            For Each GIA In rowsGIA
                spoborT &= IIf(spoborT = "", "", vbCrLf) & GIA.Дисциплина
            Next
            Report.SetParameterValue("sGIA", spoborT)

            'ZET план
            ZETPlan = 0
            ' Each total below resets ZETPlan, sums ZETBlockItog over a ПланыЦиклы selection and
            ' stores the sum with CStr. sDAll covers top-level discipline blocks without optional
            ' ones, and sDB and sDV split that total by ТипБлока 2 and 3. sPrAll covers top-level
            ' practice blocks, and sPrB and sPrV split practices by ТипБлока. sGAll covers
            ' top-level attestation blocks.
            Dim rowsBlock() As dsSOLBEFEN.ПланыЦиклыRow = PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 2 and Факультативы=false")
            Dim BlockPart As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPart In rowsBlock
                ZETPlan += ZETBlockItog(BlockPart.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sDAll", CStr(ZETPlan))

            ZETPlan = 0
            rowsBlock = PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта = 2 and Факультативы=false")
            Dim BlockPart1 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPart1 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPart1.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sDB", CStr(ZETPlan))

            ZETPlan = 0
            rowsBlock = PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта = 2 and Факультативы=false")
            Dim BlockPart2 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPart2 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPart2.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sDV", CStr(ZETPlan))

            ZETPlan = 0
            ' Unlike the neighbouring sums, this top-level practice selection has no Факультативы
            ' filter.
            rowsBlock = PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 3")
            Dim BlockPr1 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPr1 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPr1.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sPrAll", CStr(ZETPlan))

            'Выводим старый объем практик
            ZETPlan = 0
            rowsBlock = PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта = 3 and Факультативы=false")
            Dim BlockPr2 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPr2 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPr2.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sPrB", CStr(ZETPlan))
            ' A zero base practice total deletes Row133, and a zero variable total deletes Row134
            ' below. Aspirantura plans keep both rows even when the totals are zero.
            If ZETPlan = 0 And (EduAsp = False) Then CType(Report.Report.FindObject("Row133"), FastReport.Table.TableRow).Delete()

            ZETPlan = 0
            rowsBlock = PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта = 3 and Факультативы=false")
            Dim BlockPr3 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPr3 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPr3.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sPrV", CStr(ZETPlan))
            If ZETPlan = 0 And (EduAsp = False) Then CType(Report.Report.FindObject("Row134"), FastReport.Table.TableRow).Delete()

            ZETPlan = 0
            rowsBlock = PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 6")
            Dim BlockPr4 As dsSOLBEFEN.ПланыЦиклыRow
            For Each BlockPr4 In rowsBlock
                ZETPlan += ZETBlockItog(BlockPr4.Код, 0, 0, False, False)
            Next
            Report.SetParameterValue("sGAll", CStr(ZETPlan))


            'Заплоняем ОК
            spoborT = ""
            ' Each competence list is a separate pass over rowsKomp. A row joins a list when its
            ' code holds the marker or its Тип equals the matching CmptType value, so one row can
            ' appear in several lists. An empty list hides its band. Otherwise the intro sentence
            ' is prepended and the text object filled.
            For Each rowKomp As dsSOLBEFEN.ПланыКомпетенцииRow In rowsKomp
                ' "ОК" is matched anywhere in the code, so "ОК-4" is taken. "ОПК-1" has no
                ' adjacent "ОК" pair, so it is not caught by this test.
                If InStrRev(Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")), "ОК") > 0 Or GetValueIsDBNull(rowKomp("Тип")) = CmptType.Commonculture Then
                    spoborT &= IIf(spoborT = "", "", vbCrLf) & Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")) & " " & Main.GetStrValueIsDBNull(rowKomp("Наименование"))
                End If
            Next

            If spoborT = "" Then
                CType(Report.Report.FindObject("DataOK"), FastReport.DataBand).Visible = False
            Else
                spoborT = "ОПОП ВО устанавливает следующие общекультурные компетенции:" & vbCrLf & spoborT
                CType(Report.Report.FindObject("TextOK"), FastReport.TextObject).Text = spoborT
            End If

            'Заплоняем УК
            spoborT = ""
            For Each rowKomp As dsSOLBEFEN.ПланыКомпетенцииRow In rowsKomp
                If InStrRev(Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")), "УК") > 0 Or GetValueIsDBNull(rowKomp("Тип")) = CmptType.Universal Then
                    spoborT &= IIf(spoborT = "", "", vbCrLf) & Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")) & " " & Main.GetStrValueIsDBNull(rowKomp("Наименование"))
                End If
            Next

            If spoborT = "" Then
                CType(Report.Report.FindObject("DataUK"), FastReport.DataBand).Visible = False
            Else
                spoborT = "ОПОП ВО устанавливает следующие универсальные компетенции:" & vbCrLf & spoborT
                CType(Report.Report.FindObject("TextUK"), FastReport.TextObject).Text = spoborT
            End If

            'Заполняем ОПК
            spoborT = ""
            For Each rowKomp As dsSOLBEFEN.ПланыКомпетенцииRow In rowsKomp
                If InStrRev(Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")), "ОПК") > 0 Or GetValueIsDBNull(rowKomp("Тип")) = CmptType.common_professional Then
                    spoborT &= IIf(spoborT = "", "", vbCrLf) & Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")) & " " & Main.GetStrValueIsDBNull(rowKomp("Наименование"))
                End If
            Next

            If spoborT = "" Then
                CType(Report.Report.FindObject("DataOPK"), FastReport.DataBand).Visible = False
            Else
                spoborT = "ОПОП ВО устанавливает следующие общепрофессиональные компетенции:" & vbCrLf & spoborT
                CType(Report.Report.FindObject("TextOPK"), FastReport.TextObject).Text = spoborT
            End If


            'Заполняем ПК
            spoborT = ""
            For Each rowKomp As dsSOLBEFEN.ПланыКомпетенцииRow In rowsKomp
                ' Professional competences must start with "ПК". InStr("ОПК-1", "ПК") is 2, so
                ' that code is left out, while "ПК-3" is taken. A match is also dropped unless
                ' ПланыКомпетенцииДисциплины links it to at least one discipline.
                If InStr(Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")), "ПК") = 1 Or GetValueIsDBNull(rowKomp("Тип")) = CmptType.Professional Then
                    If (PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowKomp.Код).Length <> 0) Then
                        spoborT &= IIf(spoborT = "", "", vbCrLf) & Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")) & " " & Main.GetStrValueIsDBNull(rowKomp("Наименование"))
                    End If
                End If
            Next

            If spoborT = "" Then
                CType(Report.Report.FindObject("DataPK"), FastReport.DataBand).Visible = False
            Else
                spoborT = "ОПОП ВО устанавливает следующие профессиональные компетенции:" & vbCrLf & spoborT
                CType(Report.Report.FindObject("TextPK"), FastReport.TextObject).Text = spoborT
            End If

            'Заполняем ПСК
            spoborT = ""
            For Each rowKomp As dsSOLBEFEN.ПланыКомпетенцииRow In rowsKomp
                ' "ПСК" contains no "ПК" pair, so specialized codes stay out of the professional
                ' list by the code test. A row whose Тип is CmptType.Professional can still appear
                ' in both lists.
                If InStrRev(Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")), "ПСК") > 0 Or GetValueIsDBNull(rowKomp("Тип")) = CmptType.ProfessionalSped Then
                    spoborT &= IIf(spoborT = "", "", vbCrLf) & Main.GetStrValueIsDBNull(rowKomp("ШифрКомпетенции")) & " " & Main.GetStrValueIsDBNull(rowKomp("Наименование"))
                End If
            Next

            If spoborT = "" Then
                CType(Report.Report.FindObject("DataPSK"), FastReport.DataBand).Visible = False
            Else
                spoborT = "ОПОП ВО устанавливает следующие профессионально-специализированные компетенции:" & vbCrLf & spoborT
                CType(Report.Report.FindObject("TextPSK"), FastReport.TextObject).Text = spoborT

                ' When specialized competences exist, Text96 is replaced with a sentence that
                ' names them alongside the other kinds.
                CType(Report.Report.FindObject("Text96"), FastReport.TextObject).Text = "В результате освоения ОПОП ВО у выпускника формируются общекультурные, общепрофессиональные, профессиональные компетенции и профессионально-специализированные компетенции."
            End If

            ' Prepare builds the pages from the current parameters and visibilities. The dialog is
            ' disposed only after Prepare, because the Commis source is its dt table.
            Report.EndInit()
            Report.Prepare()
            FormOPOP.Dispose()

            Dim FName As String
            ' The output name is ИмяФайла plus a fixed suffix, passed through ZamenaSymbols and
            ' joined to the chosen folder with "\". The .docx extension is added at each use.
            ' Cancelling the folder dialog ends the method silently, with the prepared report
            ' unsaved.
            FName = Main.GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) & "_Описание_ОПОП"
            spoborT = ""
            Dim FolderBrowserDialog1 As New FolderBrowserDialog
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                spoborT = FolderBrowserDialog1.SelectedPath
                FName = ZamenaSymbols(FName)
                spoborT = spoborT & "\" & FName

                ' Wysiwyg and MatrixBased set the Word 2007 exporter's layout mode. The file is
                ' written before Word starts, so it exists even if the later formatting steps
                ' fail.
                Dim exportToWord As New FastReport.Export.OoXML.Word2007Export
                exportToWord.Wysiwyg = True
                exportToWord.MatrixBased = True
                exportToWord.Export(Report, spoborT & ".docx")

                ' Word is driven through late-bound COM. CreateObject runs before the Try, so if
                ' it fails, the exception leaves the method without reaching the Finally. Inside
                ' the Try, the document opens hidden and the Normal style (index -1) gets 12-point
                ' Times New Roman. Every table then gets zero spacing before and after, single
                ' line spacing and automatic row height.
                Dim oWD As Object = CreateObject("Word.Application")
                Try
                oWD.Visible = False
                oWD.Documents.Open(spoborT & ".docx")

                oWD.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
                oWD.ActiveDocument.Styles(-1).Font.Size = 12

                Dim tb As Object

                For Each tb In oWD.ActiveDocument.Tables
                    With tb.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0
                    End With
                    tb.Rows.HeightRule = 0

                Next

                ' A failing SaveAs shows the message and exits. Exit Sub inside the outer Try
                ' still runs the Finally, which quits Word with 0 so nothing more is saved. On
                ' success, the document is saved and closed before the Finally quits Word, and
                ' then the success message is shown.
                Try
                    oWD.ActiveDocument.SaveAs(spoborT & ".docx")
                Catch ex As Exception
                    MsgBox("Файл уже открыт. Операция прервана")
                    Exit Sub
                End Try

                oWD.ActiveDocument.SaveAs(spoborT & ".docx")
                oWD.ActiveDocument.Close
                Finally
                oWD.Quit(0)
                oWD = Nothing
                End Try
                MsgBox("Протокол успешно создан в папке: " & spoborT & ".docx", MsgBoxStyle.Information)

            End If
        End If
    End Sub

End Class
