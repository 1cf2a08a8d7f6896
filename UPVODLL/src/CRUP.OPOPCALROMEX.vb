' Builds a Word document describing an educational programme from the currently loaded plan
' (PlanDS, MyPlanRow, PlanParamRow) by filling a FastReport template and exporting it. First it
' finds the .frx template and opens FormCALROMEX, prefilled from the plan, so the user can check
' study forms, durations and free-text fields. It then sets report parameters and binds several
' in-memory DataTables (standards, UK/OPK/PK competences, sections, elements) to named data bands.
' Band visibility follows the form's checkboxes and the education-level flags. Finally it exports
' the prepared report to .docx in a chosen folder and reopens it through Word automation to adjust
' fonts and table spacing.
Imports System.Windows.Forms
Imports FastReport
Imports FastReport.Export.OoXML
Imports FastReport.Table

Partial Public Class CRUP

    ''' <summary>
    ''' Shows message boxes and returns early at each failure point (template missing, dialog
    ''' cancelled, folder not chosen, export or save failure), so no document is produced in those
    ''' cases.
    ''' </summary>
    Public Sub CreateOPOP_CALROMEX()

        ' With an empty NetPath the local template from CorPath is used; otherwise the template
        ' under NetPath is preferred and the local one is used only when the network copy does not
        ' exist.
        Dim PathFrx As String = ""
        'проверяем наличие папки
        If NetPath = "" Then
            PathFrx = CorPath("Dat\КИУOPOP.frx")
        Else
            If Not IO.File.Exists(IO.Path.Combine(NetPath, "Dat\КИУOPOP.frx")) Then
                PathFrx = CorPath("Dat\КИУOPOP.frx")
            Else
                PathFrx = IO.Path.Combine(NetPath, "Dat\КИУOPOP.frx")
            End If
        End If


        ' Checked after the path choice, so a missing fallback template still stops here with the
        ' full path shown.
        If Not IO.File.Exists(PathFrx) Then
            MsgBox("Не найден шаблон протокола! Путь: " & PathFrx, MsgBoxStyle.Critical)
            Exit Sub
        Else
            Dim temp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow() = PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC")

            ' The loaded report is the template that every later SetParameterValue and FindObject
            ' call writes into, so each object name used below must exist in the .frx.
            Dim Report As New Report
            Report.Load(PathFrx)
            'проверяем наличие шаблона
            If IsNothing(Report) Then
                MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim PathWord As String = "", kval As String = ""

            Report.Load(PathFrx)
            ' Paired with EndInit just before Prepare; every parameter and data-source change is
            ' made between the two.
            Report.BeginInit()

            'запрос параметры
            Dim dtElemPS As New DataTable : CreateTableCALROMEX(dtElemPS)
            ' dtElemPS is filled by CreateTableCALROMEX and handed to the dialog, and the same
            ' table is bound to the dbElemPS band at the end, so rows the user edits in the form
            ' are printed.
            Dim OtchCALROMEXForm As New FormCALROMEX(dtElemPS)
            ' Each set flag ticks its checkbox and fills its month spinner, while the years value
            ' from СрокОбучения is copied into all three year spinners, so switching on another
            ' form in the dialog starts with the plan's years.
            If OchF = True Then
                OtchCALROMEXForm.chOF.Checked = True
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбученияМесяцев")) = False Then OtchCALROMEXForm.ndMOF.Value = MyPlanRow("СрокОбученияМесяцев")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGZF.Value = MyPlanRow("СрокОбучения")
            End If
            If OZF = True Then
                OtchCALROMEXForm.chOZF.Checked = True
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбученияМесяцев")) = False Then OtchCALROMEXForm.ndMOZF.Value = MyPlanRow("СрокОбученияМесяцев")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGZF.Value = MyPlanRow("СрокОбучения")
            End If
            If ZaochF = True Then
                OtchCALROMEXForm.chZF.Checked = True
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGZF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбученияМесяцев")) = False Then OtchCALROMEXForm.ndMZF.Value = MyPlanRow("СрокОбученияМесяцев")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOF.Value = MyPlanRow("СрокОбучения")
                If IsDBNull(MyPlanRow("СрокОбучения")) = False Then OtchCALROMEXForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
            End If

            ' Looks up the faculty name by code; the code is expected to be present in Факультеты,
            ' because FindByКод returning no row would fail when .Факультет is read.
            If IsDBNull(MyPlanRow("КодФакультета")) = False Then
                OtchCALROMEXForm.txbFac.Text = CStr(GetStrValueIsDBNull(PlanDS.Факультеты.FindByКод(CInt(MyPlanRow("КодФакультета"))).Факультет))
            End If

            ' On Cancel the dialog is disposed and the method returns before anything is written
            ' to disk.
            If OtchCALROMEXForm.ShowDialog = DialogResult.Cancel Then
                Report = Nothing
                OtchCALROMEXForm.Dispose()
                Exit Sub
            End If

            ' Both the formatted date and the year come from the same approval date; when it is
            ' DBNull the template's own values for strDate and strYear stay as they are.
            If IsDBNull(MyPlanRow("ДатаУтверСоветом")) = False Then
                Dim myDate As Date = CDate(MyPlanRow("ДатаУтверСоветом"))
                ' MMMM produces a month name in the current culture, and the guillemets and spaces
                ' are literal text around the day.
                Report.SetParameterValue("strDate", myDate.ToString("«dd»   MMMM   yyyy") & "г.")
                Report.SetParameterValue("strYear", myDate.Year.ToString)
            End If

            'стандартные измен в отчет

            If IsDBNull(MyPlanRow("НомПротокСовета")) = False Then Report.SetParameterValue("strNumProt", MyPlanRow("НомПротокСовета").ToString)

            'уровень образования переменные:
            If EduBak Then
                Report.SetParameterValue("sUrovVO", "Бакалавриат")
                Report.SetParameterValue("ssmallUrovVO", "бакалавриат")
                Report.SetParameterValue("sUrovVORod", "бакалавриата")
                Report.SetParameterValue("sUrovVORodBig", "БАКАЛАВРИАТА")
            End If

            If EduMag Then
                Report.SetParameterValue("sUrovVO", "Магистратура")
                Report.SetParameterValue("ssmallUrovVO", "магистратура")
                Report.SetParameterValue("sUrovVORod", "магистратуры")
                Report.SetParameterValue("sUrovVORodBig", "МАГИСТРАТУРЫ")
            End If

            If EduSpec Then
                Report.SetParameterValue("sUrovVO", "Специалитет")
                Report.SetParameterValue("ssmallUrovVO", "специалитет")
                Report.SetParameterValue("sUrovVORod", "специалитета")
                Report.SetParameterValue("sUrovVORodBig", "СПЕЦИАЛИТЕТА")
            End If

            ' Only EduSpec switches the wording to specialty; magistracy and bachelor plans both
            ' get the direction-of-training wording.
            If EduSpec Then
                Report.SetParameterValue("sSpecType", "Специальность")
                Report.SetParameterValue("sSpecTypeDat", "по специальности")
            Else
                Report.SetParameterValue("sSpecType", "Направление подготовки")
                Report.SetParameterValue("sSpecTypeDat", "по направлению подготовки")
            End If


            Dim TempStr As String

            ' A non-empty ProfilHeader from the plan parameters overrides the default profile
            ' heading, which otherwise depends on EduSpec.
            If GetStrValueIsDBNull(PlanParamRow("ProfilHeader")) = "" Then 'смотрим заголовок профиля, вставленный в шаблон
                If EduSpec Then
                    Report.SetParameterValue("sTypeProf", "Специализация")
                Else
                    Report.SetParameterValue("sTypeProf", "Направленность (профиль)")
                End If
            Else
                Report.SetParameterValue("sTypeProf", GetStrValueIsDBNull(PlanParamRow("ProfilHeader")))
            End If

            ' Free-text fields are read from the dialog after it closes and before it is disposed
            ' further down.
            Report.SetParameterValue("sFac", OtchCALROMEXForm.txbFac.Text)
            Report.SetParameterValue("sVosp", OtchCALROMEXForm.txbVosp.Text)
            Report.SetParameterValue("sTaget", OtchCALROMEXForm.txbTaget.Text)

            Report.SetParameterValue("sObject", OtchCALROMEXForm.txbObject.Text)
            Report.SetParameterValue("sObrazDisc", OtchCALROMEXForm.TextBox1.Text)
            Report.SetParameterValue("sRabotDisc", OtchCALROMEXForm.TextBox2.Text)
            Report.SetParameterValue("sStepDisc", OtchCALROMEXForm.TextBox3.Text)

            'работаем с блоками
            Dim B1, Summa As Single : B1 = 0 : Summa = 0
            ' Block 1 sums ZETBlockItog over top-level cycles of ТипОбъекта 2 that are not
            ' Факультативы, so optional cycles are excluded from both the block cell and the
            ' total.
            For Each rowCiklPl As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 2 and Факультативы=false") 'Блок1
                B1 = B1 + CSng(ZETBlockItog(rowCiklPl.Код, 0, 0, False, False))
            Next
            Summa = Summa + B1
            ' The Single is converted implicitly to the cell's string Text, so a value of 12.5 is
            ' shown in the current culture's number format.
            CType(Report.FindObject("CellB1"), TableCell).Text = B1

            Dim B2 As Single : B2 = 0
            For Each rowCiklPl As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 3") 'Блок2
                B2 = B2 + CSng(ZETBlockItog(rowCiklPl.Код, 0, 0, False, False))
            Next
            Summa = Summa + B2
            CType(Report.FindObject("CellB2"), TableCell).Text = B2

            Dim B3 As Single : B3 = 0
            ' The same top-level cycles of ТипОбъекта 6 are summed again later for the GIA hours
            ' figure.
            For Each rowCiklPl As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 6") 'Блок3
                B3 = B3 + CSng(ZETBlockItog(rowCiklPl.Код, 0, 0, False, False))
            Next
            Summa = Summa + B3
            CType(Report.FindObject("CellB3"), TableCell).Text = B3

            ' CellB4 and sZETSum hold B1 + B2 + B3; for example 200, 25 and 15 give 240.
            CType(Report.FindObject("CellB4"), TableCell).Text = Summa  'ИТОГО

            Report.SetParameterValue("sZETSum", CStr(Summa))

            'форма обучения
            Dim txOF As TextObject = DirectCast(Report.FindObject("txOF"), TextObject)
            Dim txOZF As TextObject = DirectCast(Report.FindObject("txOZF"), TextObject)
            Dim txZF As TextObject = DirectCast(Report.FindObject("txZF"), TextObject)

            ' When КодООП is set, the ООП row supplies the code and name twice: once as is (name
            ' passed through ZamenaBigOnSmall) and once upper-cased with UCase for the B variants.
            If IsDBNull(MyPlanRow("КодООП")) = False Then
                Report.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Шифр")))
                Report.SetParameterValue("sSpecName", ZamenaBigOnSmall(CStr(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Название")))))
                Report.SetParameterValue("sSpecCodeB", UCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Шифр"))))
                Report.SetParameterValue("sSpecNameB", UCase(ZamenaBigOnSmall(CStr(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодООП"))))("Название"))))))
            End If

            Report.SetParameterValue("strKvalif", GetStrValueIsDBNull(MyPlanRow("Квалификация"))) 'квалификация

            'название ОПОП
            If GetValueIsDBNull(MyPlanRow("КодООП")) <> GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) Then
                kval = CStr(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))))("Название")))
                Report.SetParameterValue("sNameProf", kval)
            Else
                Report.SetParameterValue("sNameProf", "")
            End If


            Report.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))
            ' DateGos is passed as the raw field value, leaving its formatting to the template.
            If IsDBNull(MyPlanRow("ДатаГОСа")) = False Then Report.SetParameterValue("DateGos", MyPlanRow("ДатаГОСа"))

            PathWord = ""

            TempStr = ""

            ' The dialog checkboxes, not the original plan flags, decide which study-form bands
            ' appear, so the user can add or remove forms; an unticked form hides its whole band.
            If OtchCALROMEXForm.chOF.Checked = True Then 'оч
                ' SrokNiceKSU receives the years and months chosen in the dialog for this form,
                ' converted to Integer.
                txOF.Text = "─ в очной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceKSU(CInt(OtchCALROMEXForm.ndGOF.Value), CInt(OtchCALROMEXForm.ndMOF.Value)) & ";"
            Else : CType(Report.FindObject("dbOF"), DataBand).Visible = False
            End If

            If OtchCALROMEXForm.chOZF.Checked = True Then 'очозаоч
                txOZF.Text = "─ в очно-заочной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceKSU(CInt(OtchCALROMEXForm.ndGOZF.Value), CInt(OtchCALROMEXForm.ndMOZF.Value)) & ";"
            Else : CType(Report.FindObject("dbOZF"), DataBand).Visible = False
            End If

            If OtchCALROMEXForm.chZF.Checked = True Then 'заоч
                txZF.Text = "─ в заочной форме обучения, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceKSU(CInt(OtchCALROMEXForm.ndGZF.Value), CInt(OtchCALROMEXForm.ndMZF.Value)) & ";"
            Else : CType(Report.FindObject("dbZF"), DataBand).Visible = False
            End If


            ''индивид
            Dim txtIndSrok As TextObject = DirectCast(Report.FindObject("txtIndSrok"), TextObject)

            ' Magistracy shows the DBKadMag and dbTrebMag bands, the half-year individual-plan
            ' wording and a custom Text3; every other level, specialist included, shows the Bak
            ' bands and the one-year wording with Text3 left as in the template.
            If EduMag Then
                CType(Report.FindObject("DBKadMag"), DataBand).Visible = True
                CType(Report.FindObject("dbTrebMag"), DataBand).Visible = True

                txtIndSrok.Text = "при обучении по индивидуальному учебному плану инвалидов и лиц с ОВЗ может быть увеличен по их заявлению не более чем на полгода по сравнению со сроком получения образования, установленным для соответствующей формы обучения."

                CType(Report.FindObject("Text3"), TextObject).Text = "Результаты освоения ООП ВО магистратуры определяются приобретаемыми выпускником компетенциями, т. е. его способностью применять знания, умения и личные качества в соответствии с задачами профессиональной деятельности." & vbCrLf & "В результате освоения программы магистратуры у выпускника должны быть сформированы универсальные, общепрофессиональные и профессиональные компетенции." & vbCrLf & "В результате освоения программы магистратуры у выпускника должны быть сформированы следующие универсальные компетенции:"
            Else
                CType(Report.FindObject("dbTrebBak"), DataBand).Visible = True
                CType(Report.FindObject("DBKadBak"), DataBand).Visible = True

                txtIndSrok.Text = "при обучении по индивидуальному учебному плану инвалидов и лиц с ОВЗ может быть увеличен по их заявлению не более чем на 1 год по сравнению со сроком получения образования, установленным для соответствующей формы обучения."
            End If

            'Data
            TempStr = "Области профессиональной деятельности и сферы профессиональной деятельности, в которых выпускники, освоившие программу, могут осуществлять профессиональную деятельность:"
            ' The heading is placed in TempStr first, so each group and standard line is appended
            ' after a line break; a group appears only if the plan has at least one standards row
            ' for it, followed by its standards prefixed with a dash.
            For Each GRow As SOLBEFEN.dsSOLBEFEN.псГруппыRow In PlanDS.псГруппы.Select("", "Код ASC") 'псГруппы
                If PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код & "and КодГруппыПС=" & GRow.Код).Length <> 0 Then
                    TempStr = TempStr + If(TempStr = "", "", vbCrLf) + GetStrValueIsDBNull(GRow("КодГруппы")) + " " + ZamenaBigOnSmall(CStr(GetStrValueIsDBNull(GRow("Группа"))))
                    ' IsNull(КодПС, 0)>0 skips link rows that name a group but no concrete
                    ' standard, so a group can be printed with no standard lines under it.
                    For Each PSRow As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код & " and КодГруппыПС=" & GRow.Код)
                        TempStr = TempStr + If(TempStr = "", "", vbCrLf) + "─ " + (PlanDS.псСтандарты.FindByКод(PSRow.КодПС))("НомерВГруппе") + " " + ZamenaBigOnSmall(CStr(GetStrValueIsDBNull((PlanDS.псСтандарты.FindByКод(PSRow.КодПС))("НаименованиеСтандарта"))))
                    Next
                End If
            Next
            Report.SetParameterValue("sOblasti", TempStr)


            TempStr = ""
            ' Only activity kinds marked IsSelect for the active ООП are listed, joined with a
            ' semicolon and line break; a final period is always added, so with no rows the
            ' parameter is just ".".
            For Each RowPlVidProf As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
                TempStr = TempStr & If(TempStr = "", "", ";" & vbCrLf) & CType(PlanDS.ВидыДеятельности.FindByКод(RowPlVidProf.КодВидаДеятельности), SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow).Наименование
            Next
            Report.SetParameterValue("sTypeZad", TempStr & ".")

            'таблица ПС
            Dim dtPS As New DataTable
            Dim rowPS As DataRow = Nothing
            dtPS.Columns.Add("Number", Type.GetType("System.String"))
            dtPS.Columns.Add("Code", Type.GetType("System.String"))
            dtPS.Columns.Add("Oblast", Type.GetType("System.String"))
            dtPS.Columns.Add("Name", Type.GetType("System.String"))

            Dim Num As Integer
            ' Standards are numbered 1, 2, 3 in КодГруппыПС order; each row looks up the
            ' standard's number, its group name and its title.
            If (PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC").Length > 0) Then
                Num = 0
                For Each rowPlPS As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC")
                    Num = Num + 1
                    rowPS = dtPS.NewRow

                    rowPS("Number") = Num
                    rowPS("Code") = (PlanDS.псСтандарты.FindByКод(rowPlPS.КодПС))("НомерВГруппе").ToString
                    rowPS("Oblast") = ZamenaBigOnSmall(CType(PlanDS.псГруппы.FindByКод(CInt((PlanDS.псСтандарты.FindByКод(rowPlPS.КодПС))("КодГруппы"))), SOLBEFEN.dsSOLBEFEN.псГруппыRow).Группа.ToString)
                    rowPS("Name") = ZamenaBigOnSmall(CType(PlanDS.псСтандарты.FindByКод(rowPlPS.КодПС), SOLBEFEN.dsSOLBEFEN.псСтандартыRow).НаименованиеСтандарта)


                    dtPS.Rows.Add(rowPS)
                Next
            Else

                ' When the plan has no standards a single blank row is added so the dbPS band
                ' still prints one empty table row.
                rowPS = dtPS.NewRow
                rowPS("Number") = ""
                rowPS("Code") = ""
                rowPS("Oblast") = ""
                rowPS("Name") = ""
                dtPS.Rows.Add(rowPS)
            End If

            ' Each table is registered under a name, enabled and bound to a band by name; a name
            ' that differs from the template's band makes FindObject return Nothing and the cast
            ' fail.
            Report.RegisterData(dtPS.DefaultView, "dtPS")
            Report.GetDataSource("dtPS").Enabled = True
            CType(Report.FindObject("dbPS"), DataBand).DataSource = Report.GetDataSource("dtPS")


            Dim dtUK As New DataTable
            Dim rowUK As DataRow = Nothing
            dtUK.Columns.Add("Groop", Type.GetType("System.String"))
            dtUK.Columns.Add("Name", Type.GetType("System.String"))
            dtUK.Columns.Add("Indic", Type.GetType("System.String"))

            ' The existence check counts any matching competence, but the loop keeps only
            ' top-level rows (КодРодителя null) ordered by Номер; with no matches dtUK stays empty
            ' and the DbUK band prints no rows.
            If (PlanDS.ПланыКомпетенции.Select("Тип = 2 or ШифрКомпетенции Like 'УК%'").Length > 0) Then
                For Each rowPlKomp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = 2 or ШифрКомпетенции Like 'УК%')", "Номер ASC")
                    rowUK = dtUK.NewRow

                    If IsDBNull(rowPlKomp("Категория")) = False Then
                        rowUK("Groop") = rowPlKomp("Категория").ToString
                    Else
                        rowUK("Groop") = ""
                    End If
                    rowUK("Name") = GetStrValueIsDBNull(rowPlKomp("ШифрКомпетенции")) + " " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp("Наименование"))))

                    Dim Temp1 As String = ""
                    ' Indicators are the child rows whose КодРодителя is this competence, each
                    ' formatted as code, dash, name and joined by line breaks.
                    For Each rowPlKomp2 As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & rowPlKomp.Код, "Номер ASC")
                        Temp1 = Temp1 + If(Temp1 = "", "", vbCrLf) + GetStrValueIsDBNull(rowPlKomp2("ШифрКомпетенции")) + " ─ " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp2("Наименование"))))
                    Next

                    ' A single space replaces an empty indicator list so the cell is not empty.
                    rowUK("Indic") = If(Temp1 = "", " ", Temp1)

                    dtUK.Rows.Add(rowUK)
                Next
            End If

            Report.RegisterData(dtUK.DefaultView, "dtUK")
            Report.GetDataSource("dtUK").Enabled = True
            CType(Report.FindObject("DbUK"), FastReport.DataBand).DataSource = Report.GetDataSource("dtUK")

            Dim dtOPK As New DataTable
            Dim rowOPK As DataRow = Nothing
            dtOPK.Columns.Add("Name", Type.GetType("System.String"))
            dtOPK.Columns.Add("Indic", Type.GetType("System.String"))

            ' Same top-level and indicator logic as the UK table, selected by Тип 3 or an ОПК
            ' prefix, without a category column.
            If (PlanDS.ПланыКомпетенции.Select("Тип = 3 or ШифрКомпетенции Like 'ОПК%'").Length > 0) Then
                For Each rowPlKomp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = 3 or ШифрКомпетенции Like 'ОПК%')", "Номер ASC")
                    rowOPK = dtOPK.NewRow

                    rowOPK("Name") = GetStrValueIsDBNull(rowPlKomp("ШифрКомпетенции")) + " " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp("Наименование"))))

                    Dim Temp1 As String = ""
                    For Each rowPlKomp2 As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & rowPlKomp.Код, "Номер ASC")
                        Temp1 = Temp1 + If(Temp1 = "", "", vbCrLf) + GetStrValueIsDBNull(rowPlKomp2("ШифрКомпетенции")) + " ─ " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp2("Наименование"))))
                    Next

                    rowOPK("Indic") = If(Temp1 = "", " ", Temp1)

                    dtOPK.Rows.Add(rowOPK)
                Next
            End If

            Report.RegisterData(dtOPK.DefaultView, "dtOPK")
            Report.GetDataSource("dtOPK").Enabled = True
            CType(Report.FindObject("DbOPK"), DataBand).DataSource = Report.GetDataSource("dtOPK")

            Dim dtPK As New DataTable
            Dim rowPK As DataRow = Nothing
            dtPK.Columns.Add("Name", Type.GetType("System.String"))
            dtPK.Columns.Add("Indic", Type.GetType("System.String"))
            dtPK.Columns.Add("PS", Type.GetType("System.String"))

            ' PK competences use the same selection and indicator logic as UK and OPK, plus a PS
            ' column describing the professional-standard basis for each competence.
            If (PlanDS.ПланыКомпетенции.Select("Тип = 4 or ШифрКомпетенции Like 'ПК%'").Length > 0) Then
                For Each rowPlKomp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = 4 or ШифрКомпетенции Like 'ПК%')", "Номер ASC")
                    rowPK = dtPK.NewRow

                    rowPK("Name") = GetStrValueIsDBNull(rowPlKomp("ШифрКомпетенции")) + " " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp("Наименование"))))

                    Dim Temp1 As String = ""
                    For Each rowPlKomp2 As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя = " & rowPlKomp.Код, "Номер ASC")
                        Temp1 = Temp1 + If(Temp1 = "", "", vbCrLf) + GetStrValueIsDBNull(rowPlKomp2("ШифрКомпетенции")) + " ─ " + Trim(CStr(GetStrValueIsDBNull(rowPlKomp2("Наименование"))))
                    Next

                    rowPK("Indic") = If(Temp1 = "", " ", Temp1)

                    ' TempStr is free to reuse here because sOblasti and sTypeZad have already
                    ' been passed to the report.
                    TempStr = ""
                    ' TempListTF holds standard codes already named for this competence, despite
                    ' its name, and TempListOTF holds generalized-function codes, so each standard
                    ' and each OTF is written once per competence.
                    Dim TempListTF As New List(Of Integer)
                    Dim TempListOTF As New List(Of Integer)

                    ' Only link rows with at least one of КодПС, КодОТФ or КодТФ above zero are
                    ' read; a labour function is written only when its row also has an OTF.
                    For Each row As DataRow In PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(isNull(КодПС,0)>0 or isNull(КодОТФ,0)>0 or isNull(КодТФ,0)>0) and КодКомпетенции=" & rowPlKomp.Код)
                        Dim rowPKPS As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow = row
                        Dim TF As Integer = CInt(GetValueIsDBNull(rowPKPS("КодТФ")))
                        Dim OTF As Integer = CInt(GetValueIsDBNull(rowPKPS("КодОТФ")))
                        Dim PS As Integer = CInt(GetValueIsDBNull(rowPKPS("КодПС")))

                        If PS > 0 AndAlso TempListTF.Contains(PS) = False Then
                            ' Example: links (PS 5, OTF 7, TF 9) and (PS 5, OTF 7, TF 10) give the
                            ' standard 5 intro once, OTF 7 once, then both labour functions 9 and
                            ' 10.
                            TempStr = TempStr + If(TempStr = "", "Определена на основании профессионального стандарта ", ", ") + ((PlanDS.псСтандарты.FindByКод(PS))("НомерВГруппе")) + " " + ZamenaBigOnSmall(CStr(GetStrValueIsDBNull((PlanDS.псСтандарты.FindByКод(PS))("НаименованиеСтандарта"))))
                            TempListTF.Add(PS)
                        End If
                        If OTF > 0 Then
                            If TempListOTF.Contains(OTF) = False Then
                                TempStr = TempStr + ", обобщенной трудовой функции «" + ZamenaBigOnSmall(CStr(GetStrValueIsDBNull((PlanDS.псОбобщенныеФункции.FindByКод(OTF))("ОбобщеннаяФункция")))) + "»"
                                TempListOTF.Add(OTF)
                            End If
                            If TF > 0 Then
                                TempStr = TempStr + ", трудовой функции «" + ZamenaBigOnSmall(CStr(GetStrValueIsDBNull((PlanDS.псФункции.FindByКод(TF))("Функция")))) + "»"
                            End If
                        End If
                    Next
                    ' A competence with no usable links gets the fixed labour-market wording
                    ' instead of an empty cell.
                    If TempStr = "" Then
                        TempStr = "Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников"
                    End If
                    rowPK("PS") = TempStr
                    dtPK.Rows.Add(rowPK)
                Next
            End If

            Report.RegisterData(dtPK.DefaultView, "dtPK")
            Report.GetDataSource("dtPK").Enabled = True
            CType(Report.FindObject("DbPK"), DataBand).DataSource = Report.GetDataSource("dtPK")


            'типы дисциплин
            Dim TypeUchPr As String = "", TypeProPr As String = ""
            ' Practices are plan rows of ТипОбъекта 3 that have a name and count in the plan,
            ' taken in Порядок order; ВидПрактики 6 goes to TypeUchPr and every other kind to
            ' TypeProPr.
            For Each rowPlanUP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = 3", "Порядок ASC")
                If rowPlanUP.РассредПрактика = False Then
                    Dim KolKurs As String = ""

                    Dim KolDni As Integer = 0, KolNedTemp As Integer = 0
                    ' Compute returns DBNull when no rows match, so the sums go through
                    ' GetValueIsDBNull before CInt; only hours type 1 with work kind 51 are
                    ' counted.
                    KolNedTemp = CInt(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодТипаЧасов=1 and КодОбъекта=" & rowPlanUP.Код & " and КодВидаРаботы=51")))
                    KolDni = CInt(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодТипаЧасов=1 and КодОбъекта=" & rowPlanUP.Код & " and КодВидаРаботы=51")))
                    ' Every 6 days carry into one week and the remainder stays as days; for
                    ' example 2 weeks and 8 days become 3 weeks and 2 days.
                    KolNedTemp = CInt(KolNedTemp + Math.Floor(KolDni / 6))

                    KolDni = KolDni Mod 6

                    KolKurs = CStr(KolNedTemp)

                    ' Week wording follows Russian plural rules: 11 to 19 take недель, otherwise
                    ' the last digit picks неделя (1), недели (2 to 4) or недель; zero weeks with
                    ' leftover days drop the week part, while zero weeks and zero days print "0
                    ' недель".
                    If KolNedTemp = 0 And KolDni > 0 Then
                        KolKurs = ""
                    ElseIf KolNedTemp > 10 And KolNedTemp < 20 Then
                        KolKurs = KolKurs & " недель"
                    Else
                        Select Case KolNedTemp Mod 10
                            Case 1 : KolKurs = KolKurs & " неделя"
                            Case 2, 3, 4 : KolKurs = KolKurs & " недели"
                            Case Else : KolKurs = KolKurs & " недель"
                        End Select
                    End If

                    ' After Mod 6 the days are 0 to 5, so 1 gives день, 2 to 4 give дня and 5
                    ' gives дней; 3 weeks and 2 days read "3 недели и 2 дня".
                    If KolDni > 0 Then
                        KolKurs = KolKurs & If(KolKurs = "", "", " и ") & CStr(KolDni)
                        Select Case KolDni Mod 10
                            Case 1 : KolKurs = KolKurs & " день"
                            Case 2, 3, 4 : KolKurs = KolKurs & " дня"
                            Case Else : KolKurs = KolKurs & " дней"
                        End Select
                    End If

                    If rowPlanUP.ВидПрактики = 6 Then
                        TypeUchPr = TypeUchPr & If(TypeUchPr = "", "", vbCrLf) & rowPlanUP.Дисциплина & " " & KolKurs & " (" & rowPlanUP.ЗЕТфакт.ToString & " з.е.)"
                    Else
                        TypeProPr = TypeProPr & If(TypeProPr = "", "", vbCrLf) & rowPlanUP.Дисциплина & " " & KolKurs & " (" & rowPlanUP.ЗЕТфакт.ToString & " з.е.)"
                    End If
                Else
                    ' Rows flagged РассредПрактика list only the name and credits, without a
                    ' duration.
                    If rowPlanUP.ВидПрактики = 6 Then
                        TypeUchPr = TypeUchPr & If(TypeUchPr = "", "", vbCrLf) & rowPlanUP.Дисциплина & " " & rowPlanUP.ЗЕТфакт.ToString & " з.е."
                    Else
                        TypeProPr = TypeProPr & If(TypeProPr = "", "", vbCrLf) & rowPlanUP.Дисциплина & " " & rowPlanUP.ЗЕТфакт.ToString & " з.е."
                    End If
                End If
            Next

            Report.SetParameterValue("sTypeUchPr", TypeUchPr)
            Report.SetParameterValue("sTypeProPr", TypeProPr)


            'ГИА
            Dim TypeDis As String = ""
            ' GIA items are plan rows of ТипОбъекта 6 listed by name in Порядок order, one per
            ' line.
            For Each rowPlanUP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = 6", "Порядок ASC")
                TypeDis = TypeDis & If(TypeDis = "", "", vbCrLf) & rowPlanUP.Дисциплина
            Next
            Report.SetParameterValue("sGIA", TypeDis)

            Dim GIASum As Single : GIASum = 0
            For Each rowCiklPl As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select("КодРодителя Is null and ТипОбъекта = 6") 'ЦиклГИА
                GIASum = GIASum + CSng(ZETBlockItog(rowCiklPl.Код, 0, 0, False, False))
            Next
            ' The summed credits are multiplied by 36 for the hours in the label, for example 9
            ' credits become 324.
            GIASum = 36 * GIASum
            Report.SetParameterValue("sGAll", "з.е. (" & GIASum.ToString & " ч.)")

            'Данные по таблице с разделами
            Dim dtRazr As New DataTable
            Dim rowRazr As DataRow = Nothing
            dtRazr.Columns.Add("Name", Type.GetType("System.String"))

            ' nRazr blank rows, each holding only a line break, give the dbRazr band that many
            ' empty rows; a value of 0 yields none.
            For i As Integer = 1 To CInt(OtchCALROMEXForm.nRazr.Value)
                rowRazr = dtRazr.NewRow

                rowRazr("Name") = vbCrLf

                dtRazr.Rows.Add(rowRazr)
            Next

            Report.RegisterData(dtRazr.DefaultView, "dtRazr")
            Report.GetDataSource("dtRazr").Enabled = True
            CType(Report.FindObject("dbRazr"), DataBand).DataSource = Report.GetDataSource("dtRazr")

            'Таблица с элементами ПС
            Dim MyDV As DataView = dtElemPS.DefaultView
            ' The element table from the dialog is printed sorted by Oblast through its default
            ' view.
            MyDV.Sort = "Oblast"
            Report.RegisterData(MyDV, "dtElemPS")
            Report.GetDataSource("dtElemPS").Enabled = True
            CType(Report.FindObject("dbElemPS"), DataBand).DataSource = Report.GetDataSource("dtElemPS")

            Report.EndInit()
            ' Prepare builds the pages from all parameters and bound tables; the dialog is
            ' disposed only afterwards because its values were read up to this point.
            Report.Prepare()
            OtchCALROMEXForm.Dispose()

            ' The output name is the plan's ИмяФайла plus a fixed suffix; ZamenaSymbols is applied
            ' to it once a folder is chosen.
            Dim FileWord As String = GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + "_Описание_ОПОП"

            PathWord = ""
            Dim Debug_Invisible As Object

            Dim FBDialog As New FolderBrowserDialog

            ' Cancelling the folder dialog leaves the prepared report unsaved and ends the method
            ' without a message.
            If FBDialog.ShowDialog() = DialogResult.OK Then
                PathWord = FBDialog.SelectedPath
                FileWord = ZamenaSymbols(FileWord)
                PathWord = PathWord & "\" & FileWord
                Dim Word2007 As New Word2007Export
                ' With Wysiwyg off and MatrixBased on, the Word2007Export exporter lays out the
                ' .docx from a table grid rather than positioned objects.
                Word2007.Wysiwyg = False
                Word2007.MatrixBased = True
                Try
                    ' An export error, for example a file locked at that path, shows the message
                    ' and stops before Word is started.
                    Word2007.Export(Report, PathWord & ".docx")
                Catch ex As Exception
                    MsgBox(ex.Message, 16)
                    Word2007 = Nothing
                    Exit Sub
                End Try

                Try
                ' Word is driven through late-bound COM calls on an Object, so member names are
                ' only resolved at run time.
                Debug_Invisible = CreateObject("Word.Application", "")
                Debug_Invisible.Visible = False
                Debug_Invisible.Documents.Open(PathWord & ".docx")
                ' Styles(-1) is Word's Normal style, so setting its font to Times New Roman 14
                ' changes every paragraph that uses that style.
                Debug_Invisible.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
                Debug_Invisible.ActiveDocument.Styles(-1).Font.Size = 14

                Dim Counttb As Integer = 0

                ' The first table in the document is left as exported; every later table gets zero
                ' space before and after paragraphs, line-spacing rule 1 and automatic row height
                ' (HeightRule 0).
                For Each Tableb As Object In Debug_Invisible.ActiveDocument.Tables
                    Counttb = Counttb + 1
                    If Counttb <> 1 Then
                        With Tableb.Range.ParagraphFormat
                            .SpaceBefore = 0
                            .SpaceBeforeAuto = False
                            .SpaceAfter = 0
                            .SpaceAfterAuto = False
                            .LineSpacingRule = 1
                        End With
                        Tableb.Rows.HeightRule = 0

                    End If
                Next
                ' If saving fails the user is told the file is already open and the method exits,
                ' and the Finally block then quits Word.
                Try
                    Debug_Invisible.ActiveDocument.SaveAs(PathWord & ".docx")
                Catch ex As Exception
                    MsgBox("Файл уже открыт. Операция прервана")
                    Exit Sub
                End Try

                Debug_Invisible.ActiveDocument.SaveAs(PathWord & ".docx")
                ' Closing, quitting and clearing the reference here means the Finally block has
                ' nothing left to quit after a successful run.
                Debug_Invisible.ActiveDocument.Close
                Debug_Invisible.Quit
                Debug_Invisible = Nothing
                MsgBox("Протокол успешно создан в папке: " & PathWord & ".docx", MsgBoxStyle.Information)
                Finally
                    ' Quits Word without saving whenever the reference is still set, so an
                    ' exception or early exit inside the Try does not leave a hidden Word process
                    ' running.
                    If Debug_Invisible IsNot Nothing Then Debug_Invisible.Quit(0)
                End Try
            End If

        End If
    End Sub

End Class
