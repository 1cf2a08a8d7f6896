' Builds a protocol report from a FastReport template. CreateProtokolKSAU loads the template,
' fills its text parameters from MyPlanRow and the shared PlanDS plan dataset, and sends each
' qualifying plan row into one of two tables before showing the report. DosdachForSIRAO appends
' rows to a given table from the same PlanDS data, one row per unit of a work-type record, and
' merges the credit and hour columns across all rows of one discipline. It uses NullCell for empty
' filler cells. Both methods read class-wide settings such as CountS, which switches between
' semester and course numbering, and the table's name decides which columns are produced.
Imports SOLBEFEN
Imports UPVODLL.Main
Partial Public Class CRUP

    ''' <summary>
    ''' Each plan row yields one table row per unit of Количество in each of its matching
    ''' ПланыНовыеЧасы records, so a record with Количество 3 gives three rows and one with 0 gives
    ''' none. The value of dt.Name shapes the columns: "Table6" and "Table7" get an extra semester
    ''' or course column, and "Table7" replaces the final work-type column with four empty cells.
    ''' </summary>
    Public Sub DosdachForSIRAO(ByVal vCollection() As dsSOLBEFEN.ПланыСтрокиRow, ByVal dt As FastReport.Table.TableObject, ByVal FK As dsSOLBEFEN.СправочникВидыРаботDataTable, ByVal font As Drawing.Font)
        ' i numbers rows across all disciplines and is never reset, so numbering continues from
        ' one discipline to the next.
        Dim i As Integer = 0, iSessID As Integer = 0
        Dim isBreak As Boolean = False
        Dim t As New FastReport.Table.TableCell
        Dim t3 As New FastReport.Table.TableCell
        Dim t4 As New FastReport.Table.TableCell
        Dim rowsPlanNew() As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim sTemp As String = ""

        For Each vRow In vCollection
            ' isBreak is false only for the first table row of the current discipline. That row
            ' receives the spanning t3 and t4 cells, and every later row receives placeholders
            ' instead.
            isBreak = False
            ' t3 and t4 are fresh for each discipline, so the row span grown below belongs only to
            ' this discipline's block of rows.
            t3 = New FastReport.Table.TableCell
            t4 = New FastReport.Table.TableCell

            If CountS = 0 Then
                ' Only work types 1 to 49 are taken, highest code first. When CountS is nonzero,
                ' only records with Семестр=1 are taken.
                rowsPlanNew = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & vRow.Код & " and КодВидаРаботы<50 and КодВидаРаботы>0", "КодВидаРаботы DESC")
            Else
                rowsPlanNew = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & vRow.Код & " and КодВидаРаботы<50 and КодВидаРаботы>0 and Семестр=1", "КодВидаРаботы DESC")
            End If

            For Each pn In rowsPlanNew
                For j As Integer = 1 To pn.Количество
                    i = i + 1
                    Dim ts As New FastReport.Table.TableRow
                    dt.Rows.Add(ts)
                    ts.AutoSize = True
                    ' Table7 rows keep a minimum height of 35 even though AutoSize is on.
                    If dt.Name = "Table7" Then
                        ts.MinHeight = 35
                    End If
                    ''''''''''''''''''''''''''''''''''ПП н/п''''''''''''''''''''''''''''''''''''''''''''''
                    t = New FastReport.Table.TableCell
                    ts.AddChild(t)
                    t.WordWrap = True
                    t.Font = font
                    ' The running number counts across the whole table, not per discipline.
                    t.Text = i
                    t.VertAlign = FastReport.VertAlign.Center
                    t.HorzAlign = FastReport.HorzAlign.Center
                    t.Border.Lines = (FastReport.BorderLines.All)
                    ''''''''''''''''''''''''''''Дисциплины''''''''''''''''''''''''''''''''''''''''''''''''
                    t = New FastReport.Table.TableCell
                    ts.AddChild(t)
                    t.WordWrap = True
                    t.Font = font
                    t.Text = vRow.Дисциплина
                    t.VertAlign = FastReport.VertAlign.Center
                    t.Border.Lines = (FastReport.BorderLines.All)
                    If dt.Name = "Table6" Or dt.Name = "Table7" Then
                        t = New FastReport.Table.TableCell
                        ts.AddChild(t)
                        t.WordWrap = True
                        t.Font = font
                        t.Border.Lines = (FastReport.BorderLines.All)
                        If CountS = 0 Then
                            ' The absolute semester is built from the course and the semester
                            ' within it: with CountI = 2, course 3 and semester 1, it gives 1 +
                            ' 2*(3-1) = 5.
                            sTemp = (pn.Семестр + CountI * (pn.Курс - 1))
                        Else
                            ' In course mode, the first copy of a record takes the smallest Сессия
                            ' and every later copy takes the largest. Both are drawn from records
                            ' of this object, work type and course that have Семестр=0.
                            If j = 1 Then
                                iSessID = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("min(Сессия)", "КодОбъекта= " & vRow.Код & " and КодВидаРаботы= " & pn.КодВидаРаботы & " and Курс= " & pn.Курс & " and Семестр=0"))
                            Else
                                iSessID = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("max(Сессия)", "КодОбъекта= " & vRow.Код & " and КодВидаРаботы= " & pn.КодВидаРаботы & " and Курс= " & pn.Курс & " and Семестр=0"))
                            End If
                            ' A session value of 3 selects the second half-year label. Table6
                            ' shows only the course number, while Table7 appends the half-year,
                            ' for example "2к (1сем)".
                            If iSessID <> 3 Then
                                sTemp = pn.Курс & If(dt.Name = "Table7", "к (1сем)", "")
                            Else
                                sTemp = pn.Курс & If(dt.Name = "Table7", "к (2сем)", "")
                            End If
                        End If
                        t.HorzAlign = FastReport.HorzAlign.Center
                        t.VertAlign = FastReport.VertAlign.Center
                        If dt.Name = "Table6" Then
                            t.Text = sTemp
                        Else
                            ' Table7 puts the work-type name and the period in one cell, separated
                            ' by "/ ".
                            t.Text = GetStrValueIsDBNull(FK.FindByКод(GetStrValueIsDBNull(pn.КодВидаРаботы)).Название) + "/ " + sTemp
                        End If

                    End If

                    ' On later rows, a placeholder cell keeps this row's column count equal to the
                    ' first row's. Meanwhile t3, added on the first row, grows its RowSpan by one
                    ' to cover the placeholder.
                    If isBreak = True Then

                        t = New FastReport.Table.TableCell
                        ts.AddChild(t)
                        t.WordWrap = True
                        If dt.Name = "Table7" Then
                            t.Font = New System.Drawing.Font("Times New Roman", 8)
                        Else
                            t.Font = font
                        End If
                        t.VertAlign = FastReport.VertAlign.Center
                        t.HorzAlign = FastReport.HorzAlign.Center
                        t.Border.Lines = (FastReport.BorderLines.All)
                        t.Text = ""
                        t3.RowSpan = t3.RowSpan + 1
                    Else
                        ' On the first row of the discipline, t3 shows the credits and hours
                        ' already studied: ЗЕТизучено 3 and ЧасовИзучено 108 give "3зет/108час".
                        ts.AddChild(t3)
                        t3.WordWrap = True
                        If dt.Name = "Table7" Then
                            t3.Font = New System.Drawing.Font("Times New Roman", 8)
                        Else
                            t3.Font = font
                        End If
                        t3.Border.Lines = (FastReport.BorderLines.All)
                        t3.HorzAlign = FastReport.HorzAlign.Center
                        t3.VertAlign = FastReport.VertAlign.Center
                        t3.Text = CStr(GetValueIsDBNull(vRow("ЗЕТизучено"))) & "зет" & "/" & CStr(GetValueIsDBNull(vRow("ЧасовИзучено"))) & "час"
                    End If
                    ' t4 follows the same spanning scheme as t3: a placeholder on later rows, with
                    ' t4's RowSpan grown by one.
                    If isBreak = True Then
                        t = New FastReport.Table.TableCell
                        ts.AddChild(t)
                        t.WordWrap = True
                        If dt.Name = "Table7" Then
                            t.Font = New System.Drawing.Font("Times New Roman", 8)
                        Else
                            t.Font = font
                        End If
                        t.VertAlign = FastReport.VertAlign.Center
                        t.HorzAlign = FastReport.HorzAlign.Center
                        t.Border.Lines = (FastReport.BorderLines.All)
                        t.Text = ""
                        t4.RowSpan = t4.RowSpan + 1
                    Else
                        ts.AddChild(t4)
                        t4.WordWrap = True
                        If dt.Name = "Table7" Then
                            t4.Font = New System.Drawing.Font("Times New Roman", 8)
                        Else
                            t4.Font = font
                        End If
                        t4.Border.Lines = (FastReport.BorderLines.All)
                        t4.HorzAlign = FastReport.HorzAlign.Center
                        t4.VertAlign = FastReport.VertAlign.Center
                        ' The remaining amount is planned minus studied. ЗЕТфакт 5 with ЗЕТизучено
                        ' 3, and ЧасовПоПлану 180 with ЧасовИзучено 108, give "2зет/72час".
                        t4.Text = CStr(GetValueIsDBNull(vRow("ЗЕТфакт")) - GetValueIsDBNull(vRow("ЗЕТизучено"))) & "зет" & "/" & CStr(GetValueIsDBNull(vRow("ЧасовПоПлану")) - GetValueIsDBNull(vRow("ЧасовИзучено"))) & "час"
                    End If
                    ' Tables other than Table7 end with the work-type name. Table7 already holds
                    ' that name in its period column, so it fills four blank columns instead.
                    If dt.Name <> "Table7" Then
                        t = New FastReport.Table.TableCell
                        ts.AddChild(t)
                        t.WordWrap = True
                        t.Font = font
                        t.Border.Lines = (FastReport.BorderLines.All)
                        t.HorzAlign = FastReport.HorzAlign.Center
                        t.VertAlign = FastReport.VertAlign.Center
                        t.Text = GetStrValueIsDBNull(FK.FindByКод(GetStrValueIsDBNull(pn.КодВидаРаботы)).Название)
                    Else
                        NullCell(ts, font)
                        NullCell(ts, font)
                        NullCell(ts, font)
                        NullCell(ts, font)
                    End If
                    ' Every further row for this discipline, whether another copy or a later
                    ' record, now gets placeholders instead of t3 and t4.
                    isBreak = True

                Next
            Next

        Next

    End Sub

    ''' <summary>
    ''' Appends one empty, bordered, centred cell to the row, so rows built with it keep the same
    ''' number of columns as the others.
    ''' </summary>
    Private Sub NullCell(ByVal row As FastReport.Table.TableRow, ByVal font As Drawing.Font)

        Dim t3 As FastReport.Table.TableCell = New FastReport.Table.TableCell
        row.AddChild(t3)
        t3.WordWrap = True
        t3.Font = font
        t3.Text = ""
        t3.VertAlign = FastReport.VertAlign.Center
        t3.HorzAlign = FastReport.HorzAlign.Center
        t3.Border.Lines = (FastReport.BorderLines.All)

    End Sub


    ''' <summary>
    ''' Stops with a message if the template file is missing. Otherwise it fills the parameters,
    ''' populates tPerez and tDosd, hides any data band whose table got no rows, and opens the
    ''' report with Show.
    ''' </summary>
    Public Sub CreateProtokolKSAU()

        Dim pathReportFile As String = CorPath("Dat\ProtokolKSAU.frx")

        If Not IO.File.Exists(pathReportFile) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & pathReportFile, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim myReport As New FastReport.Report()
        myReport.Load(pathReportFile)
        If myReport Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! " & "Сообщите разработчику.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        myReport.BeginInit()

        myReport.SetParameterValue("sStudentFIO", GetStrValueIsDBNull(MyPlanRow("ФИО")))
        myReport.SetParameterValue("sSpecCode", Title.SpecCode)

        If GetStrValueIsDBNull(MyPlanRow("КодООП")) <> "" Then
            myReport.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))
        End If

        ' The profile name is looked up from КодАктивногоООП whenever any ПланыПрофили row exists;
        ' otherwise the parameter is set to an empty string.
        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            myReport.SetParameterValue("sProfilName", PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))).Название)
        Else
            myReport.SetParameterValue("sProfilName", "")

        End If


        ' sSpecDP and sSpec make the same choice, in two grammatical forms of the Russian phrase.
        If EduSpec = True Then
            myReport.SetParameterValue("sSpecDP", "специальности")
        Else
            myReport.SetParameterValue("sSpecDP", "направлению подготовки")
        End If

        If EduSpec = True Then
            myReport.SetParameterValue("sSpec", "специальности")
        Else
            myReport.SetParameterValue("sSpec", "направления подготовки")
        End If

        ' For codes 3 and 4, EduBak picks the bachelor or the master wording. Programme codes
        ' other than 0, 3 and 4 leave sTypeProg unset.
        If GetValueIsDBNull(MyPlanRow("КодПрограммы")) = CStr(0) Then
            myReport.SetParameterValue("sTypeProg", "")
        ElseIf GetValueIsDBNull(MyPlanRow("КодПрограммы")) = CStr(3) Then
            myReport.SetParameterValue("sTypeProg", If(EduBak = True, "академический бакалавриат", "академическая магистратура"))
        ElseIf GetValueIsDBNull(MyPlanRow("КодПрограммы")) = CStr(4) Then
            myReport.SetParameterValue("sTypeProg", If(EduBak = True, "прикладной бакалавриат", "прикладная магистратура"))
        End If

        If CountS = 0 Then
            myReport.SetParameterValue("strVidSem", "Семестр")
        Else
            myReport.SetParameterValue("strVidSem", "Курс")
        End If


        ' FormType values other than 1, 2 and 3 leave sFormType unset.
        Select Case FormType

            Case 1
                myReport.SetParameterValue("sFormType", "очную")
            Case 3
                myReport.SetParameterValue("sFormType", "очно-заочную")
            Case 2
                myReport.SetParameterValue("sFormType", "заочную")
        End Select


        ' In course mode, the template's semester picker nSem is hidden, disabled and set to 0,
        ' its label lSem is hidden, and sNumSem is emptied.
        If CountS > 0 Then
            Dim groupInstitute As FastReport.Dialog.NumericUpDownControl = New FastReport.Dialog.NumericUpDownControl()
            groupInstitute = CType(myReport.FindObject("nSem"), FastReport.Dialog.NumericUpDownControl)
            groupInstitute.Visible() = False
            groupInstitute.Enabled() = False
            groupInstitute.Value() = 0


            Dim groupInstitute2 As FastReport.Dialog.LabelControl = New FastReport.Dialog.LabelControl()
            groupInstitute2 = CType(myReport.FindObject("lSem"), FastReport.Dialog.LabelControl)
            groupInstitute2.Visible() = False


            myReport.SetParameterValue("sNumSem", "")

        End If

        Dim t1 As FastReport.Table.TableObject, t2 As FastReport.Table.TableObject


        t1 = CType(myReport.FindObject("tPerez"), FastReport.Table.TableObject)

        t2 = CType(myReport.FindObject("tDosd"), FastReport.Table.TableObject)


        Dim s As String = ""
        Dim iCountRowPerez As Integer = 1
        Dim iCountRowDosd As Integer = 1

        ' Rows of object types 5 and 1 are excluded, and only rows with a positive ТипПерезачета
        ' are taken, in discipline-code order.
        s = "ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0"

        For Each vPlanRowStrock As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select(s, "ДисциплинаКод ASC")

            ' Rows are routed only when TypeReduce is 2. A detail with ТипЗачета other than 3
            ' sends the row to tPerez, a detail with ТипЗачета 3 sends it to tDosd, and a row with
            ' both kinds appears in both tables.
            If (TypeReduce = 2) And (PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & vPlanRowStrock.Код & " and ТипЗачета <> 3").Length > 0) Then

                CreateRowTableKSAU(t1, vPlanRowStrock, iCountRowPerez, New Drawing.Font("Times New Roman", 12), False)

            End If

            If (TypeReduce = 2) And (PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & vPlanRowStrock.Код & " and ТипЗачета = 3").Length > 0) Then

                CreateRowTableKSAU(t2, vPlanRowStrock, iCountRowDosd, New Drawing.Font("Times New Roman", 12), True)

            End If

        Next

        Dim d As FastReport.DataBand = New FastReport.DataBand()

        ' A counter still at its starting value 1 is treated as an empty table, so its data band
        ' is hidden. sNumDosd becomes "2" when the tPerez band is hidden and "3" otherwise.
        If iCountRowPerez = 1 Then
            CType(myReport.FindObject("Data1"), FastReport.DataBand).Visible() = False
            myReport.SetParameterValue("sNumDosd", "2")
        Else
            myReport.SetParameterValue("sNumDosd", "3")
        End If
        If iCountRowDosd = 1 Then
            CType(myReport.FindObject("Data2"), FastReport.DataBand).Visible() = False
        End If


        ' EndInit closes the BeginInit block opened before the edits, and Show then displays the
        ' filled report.
        myReport.EndInit()

        myReport.Show()

    End Sub


End Class
