' Builds a FastReport document from a template, fills its parameters, text objects and two data
' bands from the current plan's rows in PlanDS and from a dialog, exports it to a .docx file in a
' folder the user picks, and then reformats that file through Word automation. Control runs in a
' fixed order: locate the template, read three text fields for the plan's КодООП from an Access
' database, preload an fFormJALRORIO dialog from MyPlanRow, show it, then set parameters and band
' visibility from the dialog's final state. The value of MyPlanRow("ТипГОСа") compared with 3.5
' chooses between two layouts of sections, headings and numbering throughout. Competence lists go
' into two in-memory DataTables registered as the data sources "Comp" and "CompPK" before EndInit
' and Prepare. Cancelling either the dialog or the folder browser ends the method without writing
' a file.
Imports FastReport

Partial Public Class CRUP
    '''  RALTEDOR
    Public Sub CreateOPOPpp_JALRORIO()
        Dim fServer As String

        ' An empty Main.NetPath means no network folder is set, so the template comes from
        ' Main.CorPath; a set NetPath is used only when the template file actually exists there,
        ' otherwise the same CorPath location is used.
        If Main.NetPath = "" Then
            fServer = Main.CorPath("Dat\МИРЭАOPOP.frx")
        Else
            If Not System.IO.File.Exists(System.IO.Path.Combine(Main.NetPath, "Dat\МИРЭАOPOP.frx")) Then
                fServer = Main.CorPath("Dat\МИРЭАOPOP.frx")
            Else
                fServer = System.IO.Path.Combine(Main.NetPath, "Dat\МИРЭАOPOP.frx")
            End If
        End If

        ' The CorPath fallback above is never checked for existence, so this guard stops before
        ' FastReport is asked to load a missing file.
        If Not System.IO.File.Exists(fServer) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + fServer, MsgBoxStyle.Critical)
            Return
        End If

        Dim SortedRows As dsSOLBEFEN.ПланыКомпетенцииRow()
        SortedRows = Me.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC")

        Dim tmpReportExcel As FastReport.Report = New FastReport.Report()
        tmpReportExcel.Load(fServer)

        If tmpReportExcel Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Return
        End If

        ' Stays empty unless the plan's active program differs from its main program; sNameProf is
        ' then passed as an empty string.
        Dim ProfName As String = ""

        '****************************************************
        '******************** Чтение госТексты **************
        '****************************************************
        Dim CompFileName As String = CorPath("Dat\CompetenceTbl.mdb")
        Dim ConnStr As String


        ' tmpDS stays Nothing when the database file is missing or the connection fails to open;
        ' Succ records whether Open succeeded, and the reading block below checks both.
        Dim tmpDS As DataSet = Nothing
        Dim Succ As Boolean = False

        ' A missing database is reported but does not stop the method; the three texts then stay
        ' empty and the placeholder wording further down is used.
        If Not System.IO.File.Exists(CompFileName) Then
            MsgBox("Отсутствует файл '" & CompFileName & "'", MsgBoxStyle.Critical, "Ошибка")
        Else
            ConnStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" & CompFileName & "'"
            Using cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(ConnStr)
                Try
                    cn.Open()
                    Succ = True
                Catch ex As Exception
                    ' Any exception from Open is reported as the Jet provider not being
                    ' registered, whatever its real cause.
                    MsgBox("Поставщик Microsoft.Jet.OLEDB.4.0 не зарегистрирован на локальном компьютере.")
                    cn.Dispose()
                End Try

                If Succ Then
                    Try
                        ' создаем адаптер
                        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter( _
                                        "SELECT госТексты.ОбластьДеятельности, госТексты.ОбъектыДеятельности, госТексты.ЗадачиДеятельности " & _
                                        "FROM госТексты" & _
                                        " WHERE госТексты.КодГОС = ?;", cn)
                        ' OLE DB matches parameters by position to the ? placeholder, not by name,
                        ' so this single value MyPlanRow.КодООП fills the one placeholder in the
                        ' query.
                        adapter.SelectCommand.Parameters.AddWithValue("КодГОС", MyPlanRow.КодООП)
                        tmpDS = New DataSet()
                        tmpDS.Clear()
                        ' Fill creates the table "госТексты" inside tmpDS; any exception here is
                        ' swallowed, so a failed query simply leaves the three texts empty.
                        adapter.Fill(tmpDS, "госТексты")

                    Catch ex As Exception

                    End Try
                End If
            End Using
        End If


        ' These keep their empty defaults unless at least one row is read; an empty value later
        ' selects the "Укажите ..." placeholder text.
        Dim sTmpOblast As String = ""
        Dim sTmpObject As String = ""
        Dim sTmpZad As String = ""


        If Succ Then
            If Not tmpDS Is Nothing Then
                If Not tmpDS.Tables("госТексты") Is Nothing Then
                    If tmpDS.Tables("госТексты").Rows.Count > 0 Then
                        Dim X As System.Collections.IEnumerator
                        Try
                            X = tmpDS.Tables("госТексты").Rows.GetEnumerator()

                            Dim tmpRow As DataRow

                            ' Each row overwrites all three strings, so with several rows for one
                            ' КодГОС the last row's texts are the ones used.
                            While X.MoveNext()

                                tmpRow = CType(X.Current, DataRow)
                                sTmpOblast = tmpRow("ОбластьДеятельности").ToString
                                sTmpObject = tmpRow("ОбъектыДеятельности").ToString
                                sTmpZad = tmpRow("ЗадачиДеятельности").ToString
                            End While

                        Finally
                            ' Disposes the enumerator when it implements IDisposable, the same
                            ' cleanup a For Each loop performs.
                            If TypeOf X Is IDisposable Then
                                TryCast(X, IDisposable).Dispose()
                            End If

                        End Try
                    End If
                End If
            End If
        End If


        'Fast Report
        Dim report As FastReport.Report = tmpReportExcel

        ' Opens an edit bracket on the report that is closed by EndInit just before Prepare; every
        ' parameter, text and band change below happens inside it.
        report.BeginInit()

        ' The dialog is created before it is shown so its checkboxes, year and month boxes and
        ' radio buttons can be preloaded from the plan row.
        Dim MyMakPniFaspaForm As fFormJALRORIO = New fFormJALRORIO


        ' Each study form flag checks its own box and copies years and months into its own boxes,
        ' and also copies the years into the other two forms' year boxes, so a form the user turns
        ' on in the dialog already has a year; a DBNull value leaves the dialog's default.
        If OchF Then
            MyMakPniFaspaForm.chOF.Checked = True
            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGOF.Value = MyPlanRow("СрокОбучения")
            End If

            If Not IsDBNull(MyPlanRow("СрокОбученияМесяцев")) Then
                MyMakPniFaspaForm.ndMOF.Value = MyPlanRow("СрокОбученияМесяцев")
            End If


            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
                MyMakPniFaspaForm.ndGZF.Value = MyPlanRow("СрокОбучения")
            End If
        End If

        If OZF Then
            MyMakPniFaspaForm.chOZF.Checked = True
            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
            End If

            If Not IsDBNull(MyPlanRow("СрокОбученияМесяцев")) Then
                MyMakPniFaspaForm.ndMOZF.Value = MyPlanRow("СрокОбученияМесяцев")
            End If

            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGOF.Value = MyPlanRow("СрокОбучения")
                MyMakPniFaspaForm.ndGZF.Value = MyPlanRow("СрокОбучения")
            End If
        End If


        If ZaochF Then
            MyMakPniFaspaForm.chZF.Checked = True
            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGZF.Value = MyPlanRow("СрокОбучения")
            End If

            If Not IsDBNull(MyPlanRow("СрокОбученияМесяцев")) Then
                MyMakPniFaspaForm.ndMZF.Value = MyPlanRow("СрокОбученияМесяцев")
            End If

            If Not IsDBNull(MyPlanRow("СрокОбучения")) Then
                MyMakPniFaspaForm.ndGOF.Value = MyPlanRow("СрокОбучения")
                MyMakPniFaspaForm.ndGOZF.Value = MyPlanRow("СрокОбучения")
            End If
        End If


        ' A ТипГОСа of 4 selects chState and RadioButton1, while 3 selects RadioButton2 and clears
        ' chState; the Object-to-number comparison relies on late binding.
        If MyPlanRow("ТипГОСа") > 3.5 Then
            MyMakPniFaspaForm.chState.Checked = True
            MyMakPniFaspaForm.RadioButton1.Checked = True
            MyMakPniFaspaForm.RadioButton2.Checked = False
        Else
            MyMakPniFaspaForm.RadioButton2.Checked = True
            MyMakPniFaspaForm.RadioButton1.Checked = False
            MyMakPniFaspaForm.chState.Checked = False
        End If


        ' Cancel disposes the dialog and returns before any parameter is set, so nothing is
        ' prepared or exported.
        If MyMakPniFaspaForm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            report = Nothing
            MyMakPniFaspaForm.Dispose()
            Return
        End If


        ' Looked up once here; each text object is written only if its form stays checked in the
        ' dialog, otherwise its band is hidden instead.
        Dim txOF As FastReport.TextObject = report.FindObject("txOF")
        Dim txOZF As FastReport.TextObject = report.FindObject("txOZF")
        Dim txZF As FastReport.TextObject = report.FindObject("txZF")


        ' Шифр and Название come from the ООП row whose Код equals the plan's КодООП.
        report.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
        report.SetParameterValue("sSpecName", ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))))
        report.SetParameterValue("strKvalif", GetStrValueIsDBNull(MyPlanRow("Квалификация")))

        ' When КодООП equals КодАктивногоООП there is no separate profile, and ProfName stays
        ' empty.
        If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then
            ProfName = (GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
        End If

        report.SetParameterValue("sNameProf", ProfName)
        report.SetParameterValue("strNumGos", GetStrValueIsDBNull(MyPlanRow("НомерФГОС")))

        ' DateGos is set only when the plan has a value; otherwise the parameter keeps whatever
        ' value the template holds.
        If Not IsDBNull(MyPlanRow("ДатаГОСа")) Then
            report.SetParameterValue("DateGos", MyPlanRow("ДатаГОСа"))
        End If

        If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
            ' Only the year part of ДатаУтверСоветом reaches the report as strYear.
            Dim tempDateTime As DateTime = MyPlanRow("ДатаУтверСоветом")
            report.SetParameterValue("strYear", tempDateTime.Year)
        End If


        ' EduSpec picks the noun and its matching prepositional phrase together, so the two
        ' parameters always agree.
        If EduSpec Then
            report.SetParameterValue("sSpecType", "Специальность")
            report.SetParameterValue("sSpecTypeDat", "по специальности")
        Else
            report.SetParameterValue("sSpecType", "Направление подготовки")
            report.SetParameterValue("sSpecTypeDat", "по направлению подготовки")
        End If

        ' A null or empty ProfilHeader falls back to a default heading chosen again by EduSpec;
        ' any other value is used as written.
        If GetStrValueIsDBNull(PlanParamRow("ProfilHeader")) = "" Then
            report.SetParameterValue("sTypeProf", IIf(EduSpec, "Специализация", "Направленность (профиль)"))
        Else
            report.SetParameterValue("sTypeProf", GetStrValueIsDBNull(PlanParamRow("ProfilHeader")))
        End If


        ' RadioButton1 leaves sStateType empty; the other choice inserts the prefix "научно-" into
        ' the template wording.
        If MyMakPniFaspaForm.RadioButton1.Checked Then
            report.SetParameterValue("sStateType", "")
        Else
            report.SetParameterValue("sStateType", "научно-")
        End If

        ' chState checked hides the dtState band; unchecked with ТипГОСа above 3.5 rewrites
        ' txState to embed TextBox7's value; unchecked at 3.5 or below leaves txState as the
        ' template has it.
        If MyMakPniFaspaForm.chState.Checked Then
            Dim dbState As DataBand = CType(report.Report.FindObject("dtState"), DataBand)
            dbState.Visible = False
        Else
            If MyPlanRow("ТипГОСа") > 3.5 Then
                Dim txState As FastReport.TextObject = report.Report.FindObject("txState")
                txState.Text = "Доля педагогических работников Организации (исходя из количества замещаемых ставок, приведенного к целочисленным значениям) должна составлять не менее " & MyMakPniFaspaForm.TextBox7.Text & " " & "процентов от общего количества лиц, привлекаемых к реализации программы."
            End If
        End If

        ' Each box's raw text is kept in front of the sNiceProc result for the same value parsed
        ' with CSng, so text that CSng cannot convert raises an exception here.
        report.SetParameterValue("sObrazDisc", MyMakPniFaspaForm.TextBox1.Text & " " & sNiceProc(CSng(MyMakPniFaspaForm.TextBox1.Text)))
        report.SetParameterValue("sRabotDisc", MyMakPniFaspaForm.TextBox2.Text & " " & sNiceProc(CSng(MyMakPniFaspaForm.TextBox2.Text)))
        report.SetParameterValue("sStepDisc", MyMakPniFaspaForm.TextBox3.Text & " " & sNiceProc(CSng(MyMakPniFaspaForm.TextBox3.Text)))
        report.SetParameterValue("sPersState", MyMakPniFaspaForm.TextBox7.Text & " " & sNiceProc(CSng(MyMakPniFaspaForm.TextBox7.Text)))


        ' slForm1 joins the checked forms' checkbox captions with "/", slForm joins fixed phrases
        ' with ", "; the IIf on empty avoids a leading separator, e.g. chOF and chZF checked give
        ' slForm "очной, заочной".
        Dim slForm1, slForm As String
        slForm1 = ""
        slForm = ""

        If MyMakPniFaspaForm.chOF.Checked Then
            slForm1 = slForm1 & IIf(slForm1 = "", "", "/") & MyMakPniFaspaForm.chOF.Text
            slForm = slForm & IIf(slForm = "", "", ", ") & "очной"

            ' SrokNiceVELVALIO receives the dialog's year and month values for this form, each
            ' converted to Int32.
            txOF.Text = "Срок получения образования по программе в очной, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(Convert.ToInt32(MyMakPniFaspaForm.ndGOF.Value), Convert.ToInt32(MyMakPniFaspaForm.ndMOF.Value)) & "."
        Else
            ' Hiding the whole band removes this form's duration sentence from the output instead
            ' of leaving an empty line.
            Dim dbOF As DataBand = CType(report.Report.FindObject("dbOF"), DataBand)
            dbOF.Visible = False
        End If

        If MyMakPniFaspaForm.chOZF.Checked Then
            slForm1 = slForm1 & IIf(slForm1 = "", "", "/") & MyMakPniFaspaForm.chOZF.Text
            slForm = slForm & IIf(slForm = "", "", ", ") & "очно-заочной"

            txOZF.Text = "Срок получения образования по программе в очно-заочной, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(Convert.ToInt32(MyMakPniFaspaForm.ndGOZF.Value), Convert.ToInt32(MyMakPniFaspaForm.ndMOZF.Value)) & "."
        Else
            Dim dbOZF As DataBand = CType(report.Report.FindObject("dbOZF"), DataBand)
            dbOZF.Visible = False
        End If

        If MyMakPniFaspaForm.chZF.Checked Then
            slForm1 = slForm1 & IIf(slForm1 = "", "", "/") & MyMakPniFaspaForm.chZF.Text

            slForm = slForm & IIf(slForm = "", "", ", ") & "заочной"

            txZF.Text = "Срок получения образования по программе в заочной, включая каникулы, предоставляемые после прохождения государственной итоговой аттестации, составляет " & SrokNiceVELVALIO(Convert.ToInt32(MyMakPniFaspaForm.ndGZF.Value), Convert.ToInt32(MyMakPniFaspaForm.ndMZF.Value)) & "."
        Else
            Dim dbZF As DataBand = CType(report.Report.FindObject("dbZF"), DataBand)
            dbZF.Visible = False
        End If

        report.SetParameterValue("sSpisokForm1", slForm1)
        report.SetParameterValue("sSpisokForm", slForm)

        ' The value from ZETFullItog(0, 0, False, False) is converted to text with CStr for
        ' sValueAll.
        report.SetParameterValue("sValueAll", CStr(ZETFullItog(0, 0, False, False)))



        ' The flags are tested in order, so if several are set EduAsp wins, then EduAssist, then
        ' EduOrd; with none set CellPor keeps the template text.
        If EduAsp Then
            Dim CellPor As FastReport.Table.TableCell = report.Report.FindObject("CellPor")
            CellPor.Text = "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам подготовки научно-педагогических кадров в аспирантуре (адъюнктуре), утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1259 (далее – Порядок организации образовательной деятельности);"
        ElseIf EduAssist Then
            Dim CellPor As FastReport.Table.TableCell = report.Report.FindObject("CellPor")
            CellPor.Text = "Порядок организации и осуществления образовательной деятельности по программам ассистентуры-стажировки, включающий в себя порядок приема на обучение по программам ассистентуры-стажировки, утвержденный приказом Министерством культуры Российской Федерации от 12 января 2015 года № 1 (далее – Порядок организации образовательной деятельности);"
        ElseIf EduOrd Then
            Dim CellPor As FastReport.Table.TableCell = report.Report.FindObject("CellPor")
            CellPor.Text = "Порядок организации и осуществления образовательной деятельности по образовательным программам высшего образования – программам ординатуры, утвержденный приказом Минобрнауки России от 19 ноября 2013 года № 1258 (далее – Порядок организации образовательной деятельности);"
        End If

        'проф.стандарты
        Dim tmpPS As String = ""

        ' Joins, one per line, each standard attached to this plan with a positive КодПС, ordered
        ' by КодГруппыПС, as its НомерВГруппе followed by its name through ZamenaBigOnSmall.
        For Each tmpPlanPSRow As dsSOLBEFEN.ПланыПрофСтандартыRow In Me.PlanDS.ПланыПрофСтандарты.Select("IsNull(КодПС, 0)>0 and КодПлана=" & MyPlanRow.Код, "КодГруппыПС ASC")
            tmpPS = tmpPS + IIf(tmpPS = "", "", vbNewLine) + "Профессиональный стандарт " + Me.PlanDS.псСтандарты.FindByКод(tmpPlanPSRow.КодПС)("НомерВГруппе") + " " + ZamenaBigOnSmall(Me.PlanDS.псСтандарты.FindByКод(tmpPlanPSRow.КодПС).НаименованиеСтандарта)
        Next

        ' With no standards the whole RowProfStands table row is hidden rather than printing an
        ' empty sProfStads.
        If tmpPS = "" Then
            Dim rws As FastReport.Table.TableRow = CType(report.Report.FindObject("RowProfStands"), FastReport.Table.TableRow)
            rws.Visible = False
        Else
            report.SetParameterValue("sProfStads", tmpPS)
        End If


        'Технологии

        If MyMakPniFaspaForm.CheckBox1.Checked Then
            report.SetParameterValue("sTehn", "Может реализовываться с применением электронного обучения и дистанционных образовательных технологий.")
        Else
            report.SetParameterValue("sTehn", "Образовательная программа реализуется без применения электронных и дистанционных образовательных технологий.")
        End If

        ' CheckBox3 chooses between two fixed sentences for sTehn1, as CheckBox1 does above for
        ' sTehn.
        If MyMakPniFaspaForm.CheckBox3.Checked Then
            report.SetParameterValue("sTehn1", "Используется.")
        Else
            report.SetParameterValue("sTehn1", "Не используется.")
        End If

        'Тайна
        If MyMakPniFaspaForm.chTaina.Checked Then
            report.SetParameterValue("sTaina", "ОПОП ВО содержит сведения, составляющие государственную тайну, разрабатывается и реализуется в соответствии с требованиями, предусмотренными законодательством Российской Федерации и иными нормативными правовыми актами в области защиты государственной тайны.")
        Else
            report.SetParameterValue("sTaina", "ОПОП ВО не содержит сведений, составляющих государственную тайну.")
        End If


        'Области

        Dim s As String

        s = ""

        ' For ТипГОСа above 3.5 the text is a header plus one line per псГруппы row, in Код order,
        ' that has at least one ПланыПрофСтандарты row for this plan with that КодГруппыПС.
        If MyPlanRow("ТипГОСа") > 3.5 Then
            s = "Области профессиональной деятельности и сферы профессиональной деятельности, в которых выпускники, освоившие программу, могут осуществлять профессиональную деятельность:"
            For Each row1 As dsSOLBEFEN.псГруппыRow In PlanDS.псГруппы.Select("", "Код ASC")
                If PlanDS.ПланыПрофСтандарты.Select("КодПлана=" & MyPlanRow.Код & "and КодГруппыПС=" & row1.Код).Length <> 0 Then
                    s = s + IIf(s = "", "", vbNewLine) + GetStrValueIsDBNull(row1("КодГруппы")) + " " + ZamenaBigOnSmall(GetStrValueIsDBNull(row1("Группа")))
                End If
            Next

        Else
            Dim k As Integer
            k = 0
            ' Finds the first pair of characters that lowercases to "об"; if none is found the
            ' loop runs to completion and leaves k at Length - 1, e.g. a 10-character text without
            ' the pair ends with k = 9.
            For k = 0 To sTmpOblast.Length - 2
                If LCase(sTmpOblast(k) & sTmpOblast(k + 1)) = "об" Then
                    Exit For
                End If
            Next

            ' This catches both the no-match case and an empty text: for an empty string the loop
            ' never runs, k stays 0 and 0 >= -1 holds, so the placeholder sentence is used.
            If k >= sTmpOblast.Length - 1 Then
                s = "Область профессиональной деятельности выпускников, освоивших образовательную программу, включает:" & vbCrLf & "Укажите области профессиональной деятельности"
            Else
                ' Keeps the text from the matched pair onward, e.g. "  Область..." with k = 2
                ' starts at "Область", then strips trailing characters with codes 1 to 32 such as
                ' CR, LF and spaces.
                s = Right(sTmpOblast, sTmpOblast.Length - k)
                While (Asc(s.Chars(s.Length - 1)) < 33 And Asc(s.Chars(s.Length - 1)) > 0)
                    s = s.Substring(0, s.Length - 1)
                End While
            End If
        End If

        report.SetParameterValue("sOblasti", s)


        'Объекты
        Dim k1 As Integer

        s = ""
        ' The objects section exists only in the older layout; above 3.5 its band is hidden and
        ' sObject is set to an empty string, otherwise the same "об" scan as for sOblasti is
        ' applied to sTmpObject.
        If MyPlanRow("ТипГОСа") > 3.5 Then
            Dim dbObject As DataBand = CType(report.Report.FindObject("dbObject"), DataBand)
            dbObject.Visible = False
        Else
            k1 = 0
            For k1 = 0 To sTmpObject.Length - 2
                If LCase(sTmpObject(k1) & sTmpObject(k1 + 1)) = "об" Then
                    Exit For
                End If
            Next

            If k1 >= sTmpObject.Length - 1 Then
                s = "Объекты профессиональной деятельности выпускника:" & vbCrLf & "Укажите объекты профессиональной деятельности"
            Else
                s = Right(sTmpObject, sTmpObject.Length - k1)
                While (Asc(s.Chars(s.Length - 1)) < 33 And Asc(s.Chars(s.Length - 1)) > 0)
                    s = s.Substring(0, s.Length - 1)
                End While
            End If
        End If

        report.SetParameterValue("sObject", s)


        s = ""
        ' The heading number differs by one between the two layouts, matching the shifted sNum13
        ' to sNum16 values set below.
        If (MyPlanRow("ТипГОСа") > 3.5) Then
            report.SetParameterValue("sNumber11", "10. Типы задач профессиональной деятельности, к которым готовятся выпускники")
        Else
            report.SetParameterValue("sNumber11", "11. Виды профессиональной деятельности, к которым готовятся выпускники")
        End If
        ' Selected activity kinds (IsSelect true) of the active program; the same array drives
        ' sTypeZad, the task extraction and the rows of CompPK.
        Dim tmpVidDeyatRows As dsSOLBEFEN.ПланыВидыДеятельностиRow() = Me.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & MyPlanRow("КодАктивногоООП") & " and IsSelect=true")
        For Each MyVidDeyatRow As dsSOLBEFEN.ПланыВидыДеятельностиRow In tmpVidDeyatRows
            ' Names are joined with ";" and a line break; the header and final period are added
            ' next, so an empty selection yields the header followed by a lone ".".
            s = s & IIf(s = "", "", ";" & vbCrLf) & PlanDS.ВидыДеятельности.FindByКод(MyVidDeyatRow.КодВидаДеятельности).Наименование
        Next


        s = IIf(MyPlanRow("ТипГОСа") > 3.5, "Типы задач профессиональной деятельности, к которым готовятся выпускники:", "Виды профессиональной деятельности, к которым готовятся выпускники:") & vbCrLf & s & "."
        report.SetParameterValue("sTypeZad", s)

        s = ""


        If MyPlanRow("ТипГОСа") > 3.5 Then
            Dim db3p As DataBand = CType(report.Report.FindObject("dbZadachi"), DataBand)
            db3p.Visible = False
        Else
            Dim k2, i2 As Integer
            k2 = 0
            i2 = 0

            For Each MyVidDeyatRow As dsSOLBEFEN.ПланыВидыДеятельностиRow In tmpVidDeyatRows

                ' k2 is the 1-based position of this kind's name in sTmpZad, or 0 when it does not
                ' occur.
                k2 = InStr(sTmpZad, GoodStringForEqual(PlanDS.ВидыДеятельности.FindByКод(MyVidDeyatRow.КодВидаДеятельности).Наименование))
                ' The end limit starts at the position of the specializations phrase when EduSpec
                ' is set and the phrase occurs, otherwise at the text length.
                i2 = IIf(EduSpec And InStr(sTmpZad, GoodStringForEqual("в соответствии со специализациями;")) > 0, InStr(sTmpZad, GoodStringForEqual("в соответствии со специализациями;")), sTmpZad.Length)


                'Перебираем все Виды Деятельности
                Dim tRows As dsSOLBEFEN.ПланыВидыДеятельностиRow() = Me.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & MyPlanRow("КодАктивногоООП"))
                ' Every kind of the active program, selected or not, can end the slice: any name
                ' found after k2 and before the current limit moves i2 down, so i2 ends at the
                ' nearest following kind name; the kind's own name sits at k2 and is never chosen.
                For Each MyVidDeyatRow1 As dsSOLBEFEN.ПланыВидыДеятельностиRow In tRows
                    If (InStr(sTmpZad, GoodStringForEqual(PlanDS.ВидыДеятельности.FindByКод(MyVidDeyatRow1.КодВидаДеятельности).Наименование)) > k2 And InStr(sTmpZad, GoodStringForEqual(PlanDS.ВидыДеятельности.FindByКод(MyVidDeyatRow1.КодВидаДеятельности).Наименование)) < i2) Then
                        i2 = InStr(sTmpZad, GoodStringForEqual(PlanDS.ВидыДеятельности.FindByКод(MyVidDeyatRow1.КодВидаДеятельности).Наименование))
                    End If
                Next

                ' Takes the text from this kind's name up to the next name, e.g. names at 10 and
                ' 40 give Substring(9, 30); a kind whose name is absent (k2 = 0) adds nothing.
                If k2 > 0 And i2 >= k2 Then s = s & sTmpZad.Substring(k2 - 1, i2 - k2)
            Next

            s = RTrim(s)


            ' After RTrim, trailing characters with codes 1 to 32 are stripped too, with an
            ' empty-string guard, since no slice may have been taken at all.
            While s <> "" AndAlso (Asc(s.Chars(s.Length - 1)) < 33 And Asc(s.Chars(s.Length - 1)) > 0)
                s = s.Substring(0, s.Length - 1)
            End While

            ' One trailing ";" is dropped and a "." is added unless the text already ends with
            ' one; an empty result stays empty before the ZadSpec text is appended.
            If s <> "" AndAlso s(s.Length - 1) = ";" Then s = s.Substring(0, s.Length - 1)
            If s <> "" AndAlso s(s.Length - 1) <> "." Then s = s & IIf(s = "", "", ".")

            report.SetParameterValue("sZadachi", s & ZadSpec(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр"))))
        End If

        ' Exactly one of the two bands db3p and db3pp is hidden, and the later section numbers are
        ' 11 to 14 in the newer layout and 13 to 16 in the older one.
        If MyPlanRow("ТипГОСа") > 3.5 Then
            Dim db3p As DataBand = CType(report.Report.FindObject("db3p"), DataBand)
            db3p.Visible = False
            report.SetParameterValue("sTypeVD", "типу (типам) задач профессиональной деятельности")
            report.SetParameterValue("sNum13", "11")
            report.SetParameterValue("sNum14", "12")
            report.SetParameterValue("sNum15", "13")
            report.SetParameterValue("sNum16", "14")
        Else
            Dim db3p As DataBand = CType(report.Report.FindObject("db3pp"), DataBand)
            db3p.Visible = False
            report.SetParameterValue("sTypeVD", "виду(видам) профессиональной деятельности")
            report.SetParameterValue("sNum13", "13")
            report.SetParameterValue("sNum14", "14")
            report.SetParameterValue("sNum15", "15")
            report.SetParameterValue("sNum16", "16")
        End If


        'Компетенции
        Dim s1 As String
        Dim s3 As String

        ' s1 and s3 collect the names of the groups present in two grammatical forms,
        ' comma-separated, with " и " before the professional group that is appended last.
        s1 = ""
        s3 = ""

        Dim dtComp As DataTable
        Dim dtRowComp As DataRow

        ' One row per competence group present: Type holds the label, Body the listed competences,
        ' and Osnovanie is left empty for these groups.
        dtComp = New DataTable()
        dtRowComp = Nothing

        dtComp.Columns.Add("Type", Type.GetType("System.String"))
        dtComp.Columns.Add("Body", Type.GetType("System.String"))
        dtComp.Columns.Add("Osnovanie", Type.GetType("System.String"))

        'Общекультурные
        If Me.PlanDS.ПланыКомпетенции.Select("Тип = " & 1 & " or ШифрКомпетенции Like 'ОК%'").Length > 0 Then
            s1 = s1 & "общекультурные"
            s3 = s3 & "общекультурных"

            dtRowComp = dtComp.NewRow()
            dtRowComp("Type") = "общекультурными"
            dtRowComp("Osnovanie") = ""

            s = ""
            For Each tmpRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & 1 & " or ШифрКомпетенции Like 'ОК%')", "Номер ASC")
                s = s + IIf(s = "", "", vbNewLine) + Trim(GetStrValueIsDBNull(tmpRowComp("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowComp("ШифрКомпетенции")) + ")"

                For Each tmpRowKompet As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & tmpRowComp.Код, "Номер ASC")
                    s = s + IIf(s = "", "", vbNewLine) + "- " + Trim(GetStrValueIsDBNull(tmpRowKompet("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowKompet("ШифрКомпетенции")) + ")"
                Next
            Next

            dtRowComp("Body") = s
            dtComp.Rows.Add(dtRowComp)

        End If


        'универсальные
        If Me.PlanDS.ПланыКомпетенции.Select("Тип = " & 2 & " or ШифрКомпетенции Like 'УК%'").Length > 0 Then
            s1 = s1 & IIf(s1 = "", "", ", ") & "универсальные"
            s3 = s3 & IIf(s3 = "", "", ", ") & "универсальных"

            dtRowComp = dtComp.NewRow()
            dtRowComp("Type") = "универсальными"
            dtRowComp("Osnovanie") = ""

            s = ""
            For Each tmpRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and (Тип = " & 2 & " or ШифрКомпетенции Like 'УК%')", "Номер ASC")
                s = s + IIf(s = "", "", vbNewLine) + Trim(GetStrValueIsDBNull(tmpRowComp("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowComp("ШифрКомпетенции")) + ")"

                For Each tmpRowKompet As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & tmpRowComp.Код, "Номер ASC")
                    s = s + IIf(s = "", "", vbNewLine) + "- " + Trim(GetStrValueIsDBNull(tmpRowKompet("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowKompet("ШифрКомпетенции")) + ")"
                Next
            Next

            dtRowComp("Body") = s
            dtComp.Rows.Add(dtRowComp)
        End If


        'общепрофессиональные
        If Me.PlanDS.ПланыКомпетенции.Select("Тип = " & 3 & " or ШифрКомпетенции Like 'ОПК%'").Length > 0 Then
            s1 = s1 & IIf(s1 = "", "", ", ") & "общепрофессиональные"
            s3 = s3 & IIf(s3 = "", "", ", ") & "общепрофессиональных"

            dtRowComp = dtComp.NewRow()
            dtRowComp("Type") = "общепрофессиональными"
            dtRowComp("Osnovanie") = ""

            s = ""
            ' This group and the one below add DefFilterOOPCode("КодООП", 0) to their row filter,
            ' unlike the two groups above.
            For Each tmpRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & 3 & " or ШифрКомпетенции Like 'ОПК%')", "Номер ASC")
                s = s + IIf(s = "", "", vbNewLine) + Trim(GetStrValueIsDBNull(tmpRowComp("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowComp("ШифрКомпетенции")) + ")"

                For Each tmpRowKompet As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & tmpRowComp.Код, "Номер ASC")
                    s = s + IIf(s = "", "", vbNewLine) + "- " + Trim(GetStrValueIsDBNull(tmpRowKompet("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowKompet("ШифрКомпетенции")) + ")"
                Next
            Next

            dtRowComp("Body") = s
            dtComp.Rows.Add(dtRowComp)
        End If

        'профессионально-специализированные
        If Me.PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and (Тип = " & 5 & " or ШифрКомпетенции Like 'ПСК%')").Length > 0 Then
            s1 = s1 & IIf(s1 = "", "", ", ") & "профессионально-специализированные"
            s3 = s3 & IIf(s3 = "", "", ", ") & "профессионально-специализированных"

            dtRowComp = dtComp.NewRow()
            dtRowComp("Type") = "профессионально-специализированными"
            dtRowComp("Osnovanie") = ""

            s = ""
            For Each tmpRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & 5 & " or ШифрКомпетенции Like 'ПСК%')", "Номер ASC")
                s = s + IIf(s = "", "", vbNewLine) + Trim(GetStrValueIsDBNull(tmpRowComp("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowComp("ШифрКомпетенции")) + ")"

                For Each tmpRowKompet As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & tmpRowComp.Код, "Номер ASC")
                    s = s + IIf(s = "", "", vbNewLine) + "- " + Trim(GetStrValueIsDBNull(tmpRowKompet("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowKompet("ШифрКомпетенции")) + ")"
                Next
            Next

            dtRowComp("Body") = s
            dtComp.Rows.Add(dtRowComp)
        End If

        ' Registering the view alone does not bind it: the source is also enabled and assigned as
        ' the DataSource of the dtComp band so the band repeats once per row.
        report.RegisterData(dtComp.DefaultView, "Comp")
        CType(report.GetDataSource("Comp"), FastReport.Data.DataComponentBase).Enabled = True
        CType(report.Report.FindObject("dtComp"), DataBand).DataSource = report.Report.GetDataSource("Comp")


        'ПК
        Dim dtPK As DataTable

        ' One row per selected activity kind: Vd holds the kind's name and Body its professional
        ' competences, so a kind with no matching competences still gets a row with an empty Body.
        dtPK = New DataTable()

        dtPK.Columns.Add("Vd", Type.GetType("System.String"))
        dtPK.Columns.Add("Body", Type.GetType("System.String"))

        If Me.PlanDS.ПланыКомпетенции.Select("Тип = " & 4 & " or ШифрКомпетенции Like 'ПК%'").Length > 0 Then
            s1 = s1 & IIf(s1 = "", "", " и ") & "профессиональные"
            s3 = s3 & IIf(s3 = "", "", " и ") & "профессиональных"

            For Each tmpRowVidDeyat As dsSOLBEFEN.ПланыВидыДеятельностиRow In tmpVidDeyatRows
                dtRowComp = dtPK.NewRow()
                dtRowComp("Vd") = Trim(PlanDS.ВидыДеятельности.FindByКод(tmpRowVidDeyat.КодВидаДеятельности).Наименование)

                s = ""
                ' IsNull(КодВидаДеятельности, 0) turns a missing kind into 0, so such competences
                ' match no real kind code.
                For Each tmpRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & 4 & " or ШифрКомпетенции Like 'ПК%') and IsNull(КодВидаДеятельности, 0) = " & tmpRowVidDeyat.КодВидаДеятельности, "Номер ASC")
                    s = s + IIf(s = "", "", vbNewLine) + Trim(GetStrValueIsDBNull(tmpRowComp("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowComp("ШифрКомпетенции")) + ")"

                    Dim Osnovanie As String = ""
                    ' In the newer layout each root competence gets a parenthetical basis built
                    ' from its links in ПланыКомпетенцииПрофСтандарты; the two lists are created
                    ' per competence, so de-duplication does not cross competences.
                    If MyPlanRow("ТипГОСа") > 3.5 Then
                        Dim Otf As New List(Of Integer), psCodes As New List(Of Integer)

                        For Each tmpCompPSRow As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In
                           Me.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(isNull(КодПС,0)>0 or isNull(КодОТФ,0)>0 or isNull(КодТФ,0)>0) and КодКомпетенции=" & tmpRowComp.Код)
                            ' KodPS holds the КодТФ value, while kodPst holds КодПС.
                            Dim KodPS As Integer = GetValueIsDBNull(tmpCompPSRow("КодТФ"))
                            Dim KodOtf As Integer = GetValueIsDBNull(tmpCompPSRow("КодОТФ"))
                            Dim kodPst As Integer = GetValueIsDBNull(tmpCompPSRow("КодПС"))

                            ' Each standard is added once per competence: the first opens the
                            ' basis phrase and later ones are comma-joined.
                            If kodPst > 0 AndAlso Not psCodes.Contains(kodPst) Then
                                Osnovanie = Osnovanie + IIf(Osnovanie = "", " (Определена на основании профессионального стандарта ", ", ") + Me.PlanDS.псСтандарты.FindByКод(kodPst)("НомерВГруппе") + " «" + ZamenaBigOnSmall(GetStrValueIsDBNull(Me.PlanDS.псСтандарты.FindByКод(kodPst)("НаименованиеСтандарта"))) + "»"
                                psCodes.Add(kodPst)
                            End If

                            ' Generalized functions are added only when chOTF is checked, once per
                            ' code; a КодТФ entry is added only under that same condition and when
                            ' chTF is checked, and is not de-duplicated.
                            If KodOtf > 0 And MyMakPniFaspaForm.chOTF.Checked Then
                                If Not Otf.Contains(KodOtf) Then
                                    Osnovanie = Osnovanie & ", обобщенной трудовой функции «" & ZamenaBigOnSmall(GetStrValueIsDBNull(Me.PlanDS.псОбобщенныеФункции.FindByКод(KodOtf)("ОбобщеннаяФункция"))) & "»"
                                    Otf.Add(KodOtf)
                                End If

                                If KodPS > 0 And MyMakPniFaspaForm.chTF.Checked Then
                                    Osnovanie = Osnovanie & ", трудовой функции «" & ZamenaBigOnSmall(GetStrValueIsDBNull(Me.PlanDS.псФункции.FindByКод(KodPS)("Функция"))) & "»"
                                End If
                            End If
                        Next


                        ' With no links collected a fixed generic sentence is used; either way a
                        ' closing ")" is appended after the basis.
                        s = s & IIf(Osnovanie = "", " (Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников", " " & Osnovanie) & ")"
                    End If


                    ' Child competences are listed after the basis text, each on its own line
                    ' prefixed "- ".
                    For Each tmpRowKompet As dsSOLBEFEN.ПланыКомпетенцииRow In Me.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & tmpRowComp.Код, "Номер ASC")
                        s = s + IIf(s = "", "", vbNewLine) + "- " + Trim(GetStrValueIsDBNull(tmpRowKompet("Наименование"))) + " (" + GetStrValueIsDBNull(tmpRowKompet("ШифрКомпетенции")) + ")"
                    Next
                Next
                dtRowComp("Body") = s
                dtPK.Rows.Add(dtRowComp)
            Next

        End If

        ' Set after the professional group so both lists include it when present.
        report.SetParameterValue("sSpisokComp", s1)
        report.SetParameterValue("sSpisokComp3", s3)

        report.RegisterData(dtPK.DefaultView, "CompPK")
        CType(report.GetDataSource("CompPK"), FastReport.Data.DataComponentBase).Enabled = True
        CType(report.Report.FindObject("dtCompPK"), DataBand).DataSource = report.Report.GetDataSource("CompPK")

        ' EndInit closes the edit bracket and Prepare builds the pages from the registered sources
        ' and parameters; the dialog is disposed only after all its values have been read.
        report.EndInit()
        report.Prepare()
        MyMakPniFaspaForm.Dispose()

        ' The file name is the plan's ИмяФайла plus a fixed suffix, passed through ZamenaSymbols
        ' before it is joined to the chosen folder; ".docx" is appended at each use.
        Dim s2 As String = GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + "_Описание_ОПОП"
        Dim sPath As String = ""
        Dim MyFolderBrowser As FolderBrowserDialog = New FolderBrowserDialog()
        If MyFolderBrowser.ShowDialog() = DialogResult.OK Then
            sPath = MyFolderBrowser.SelectedPath
            s2 = ZamenaSymbols(s2)
            sPath = sPath & "\" & s2

            Dim export1 As FastReport.Export.OoXML.Word2007Export = New FastReport.Export.OoXML.Word2007Export()
            export1.Wysiwyg = False
            export1.MatrixBased = True

            Try
                export1.Export(report, sPath & ".docx")

            Catch ex As Exception
                ' A failed export is reported with its own message. The method then returns
                ' before Word is started.
                MsgBox(ex.Message, 16)
                export1 = Nothing
                Return
            End Try

            ' Word is started through late-bound automation; the Finally below quits it with
            ' argument 0 (no save prompt) even when a step inside fails.
            Dim myWordApp As Object = CreateObject("Word.Application")
            Try
            myWordApp.Visible = False
            myWordApp.Documents.Open(sPath & ".docx")

            ' Style index -1 is Word's built-in Normal style, so the font change reaches all text
            ' based on it.
            myWordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            myWordApp.ActiveDocument.Styles(-1).Font.Size = 14

            Dim i As Int32 = 0
            ' The counter skips the first table; every other table gets zero spacing before and
            ' after, line-spacing rule 1 and row height rule 0 (automatic).
            For Each tbl As Object In myWordApp.ActiveDocument.Tables
                i += 1
                If i <> 1 Then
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

            ' A failed save is reported as the file being open and ends the method; the Finally
            ' still quits Word.
            Try
                myWordApp.ActiveDocument.SaveAs(sPath & ".docx")
            Catch ex As Exception
                MsgBox("Файл уже открыт. Операция прервана")
                Return
            End Try

            myWordApp.ActiveDocument.SaveAs(sPath & ".docx")

            myWordApp.ActiveDocument.Close()

            Finally
            myWordApp.Quit(0)
            myWordApp = Nothing
            End Try

            ' Shown only after the export and both saves have completed without an exception.
            MsgBox("Протокол успешно создан в папке: " & sPath & ".docx", MsgBoxStyle.Information)
        End If




    End Sub



End Class
