' Runs a series of hour checks over the discipline rows that SelectProf admits and reports each
' one as its own element in ResultXml. The checks cover: odd classroom hours; classroom hours that
' don't divide evenly by the actual weeks; semesters that lack classroom, contact or self-study
' hours; negative self-study totals; negative part-time session quantities; code-106 hours outside
' the form's limits; negative session reserves; and ZET-based hours against session hours. Every
' check reads the ПланыСтроки and ПланыНовыеЧасы tables of Rup.PlanDS, either through
' DataTable.Select filter strings or through Compute sums. The order of the checks is fixed by the
' order of the code. Form checkboxes and the plan's part-time flags decide which checks run.
Imports UPVODLL.Main
Imports System.Xml

Partial Public Class cGlobalCheck

    ''' <summary>
    ''' Writes one report element per enabled check into the element already open on ResultXml, and
    ''' closes each one before the next section starts. Each section first scans until the first
    ''' deviation, where it only sets the Отклонение attribute. If something was found, a second
    ''' pass then writes one child per deviation. The split is needed because XmlTextWriter takes
    ''' attributes only before the element's first child, so the flag must be known before any child
    ''' is written. Any deviation also clears bBench.
    ''' </summary>
    Private Sub Chasy(ByRef ResultXml As XmlTextWriter, idProf As Integer)

        ' These locals are shared by every section and reassigned inside each one. iCount1 walks
        ' courses, and iCount2 walks terms or sessions. Their values carry no meaning from one
        ' section into the next.
        Dim iCount1 As Integer = 0
        Dim iCount2 As Integer = 0
        Dim bOstatok2 As Boolean = False
        Dim sDisc2 As String = ""
        Dim sVidZan2 As String
        ' oRowsH receives the code-106 rows that are matched to each code-5 or code-4 row in the
        ' КР_Час and КП_Час sections. oRows2 holds the discipline rows that each section selects
        ' for itself.
        Dim oRowsH() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim oRows2() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim oStroki1 As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim iC1 As Integer
        ' oRowsH1 holds the hour rows of one discipline in one course-term or course-session cell
        ' while a listing pass builds its children.
        Dim oRowsH1() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim bRun2 As Boolean
        ' iCH11 is a Single, so a Compute sum keeps its fraction when it goes into the
        ' divisibility test of the sum variant of Крат_Час.
        Dim iCH11 As Single
        ' iCHI11 and iCHI111 are Integers. The session-hour total and the ZET product are both
        ' rounded to whole numbers when stored, so Часы_ЗЕТ_Сессий compares whole numbers.
        Dim iCHI11 As Integer
        Dim oStroki11 As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim iC11 As Integer, iCS11 As Integer
        Dim oRowsH11C() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim bRun22 As Boolean
        Dim iCHI111 As Integer
        Dim oRowsH1111() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        ' Чет_Час is opened here and closed at the end of this block. Any Отклонение attribute
        ' must therefore be written before the first Дисциплина child inside it.
        If Form.chkHoursCouple.Checked Then
            ResultXml.WriteStartElement("Чет_Час")

            ' Keeps only discipline rows (ТипОбъекта=2 with a non-empty Дисциплина) within the
            ' SelectProf scope. If nothing matches, Select returns an empty array, the scan finds
            ' nothing and the section reports Отклонение 0.
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")
            sVidZan2 = ""
            For Each VZ As cVidZan In Rup.Plan.CollAudVZ
                ' Builds an OR filter over the classroom kinds that have InAudN set. For example,
                ' IDs 101 and 102 give "(КодВидаРаботы=101 or КодВидаРаботы=102)". The closing
                ' bracket is added after the loop.
                If VZ.InAudN Then sVidZan2 &= If(sVidZan2 = "", "(", " or ") & "КодВидаРаботы=" & VZ.ID
            Next
            sVidZan2 &= ")"
            For Each Rows2 In oRows2
                ' Reads hour rows of type 1 for the chosen classroom kinds that have a positive
                ' quantity and are placed in a term or a session. IsNull(..., 0) makes an empty
                ' cell count as 0, so such rows drop out.
                oRowsH11C = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & Rows2.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and IsNull(Количество,0)>0 and (IsNull(Семестр,0)>0 or IsNull(Сессия,0)>0)")
                For Each row In oRowsH11C
                    ' Mod 2 leaves 1 for an odd count: 35 Mod 2 = 1 flags the row, while 36 gives
                    ' 0. Exit For leaves only the row loop, and the discipline loop is stopped by
                    ' the test that follows it.
                    If row.Количество Mod 2 > 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        bBench = False
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next

            ' The listing reads term rows when the plan has no sessions (CountS = 0) and session
            ' rows otherwise. The scan above accepted either kind of row.
            If bOstatok2 Then
                ' With no sessions, the listing walks a grid of Rup.CountC courses by Rup.CountI
                ' terms for each discipline and runs one Select per cell.
                If Rup.CountS = 0 Then
                    For Each oStroki11 In oRows2
                        iC11 = Rup.CountC
                        iCount1 = 1
                        Do While iCount1 <= iC11
                            iCS11 = Rup.CountI
                            iCount2 = 1
                            Do While iCount2 <= iCS11
                                ' IsNull(Сессия,0)=0 keeps only term rows, so a cell holds exactly
                                ' the rows of that course and term.
                                oRowsH1 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & oStroki11.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & iCount1 & " and Семестр=" & iCount2 & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                                ' sDisc2 and bRun22 are reset for each cell, so Вид only ever
                                ' lists kinds from the current term.
                                sDisc2 = ""
                                bRun22 = False
                                ' The first odd row opens the child. The loop below then gathers
                                ' every odd row of the same semester into Вид, so one child covers
                                ' all kinds in that semester.
                                For Each row1 In oRowsH1
                                    If row1.Количество Mod 2 = 1 Then
                                        ResultXml.WriteStartElement("Дисциплина")
                                        ResultXml.WriteAttributeString("Название", oStroki11.Дисциплина)
                                        ResultXml.WriteAttributeString("Тип", "1")
                                        ' Terms are numbered through the whole plan as (course -
                                        ' 1) × terms per course + term. With 2 terms per course,
                                        ' course 3 term 1 becomes 5.
                                        ResultXml.WriteAttributeString("Семестр", ((iCount1 - 1) * Rup.CountI + iCount2).ToString)
                                        bRun22 = True
                                        Exit For
                                    End If
                                Next
                                If bRun22 Then
                                    For Each rows In oRowsH1
                                        If rows.Количество Mod 2 = 1 Then
                                            ' Each odd row adds its kind name from GetVZ and its
                                            ' hours. For example, two odd rows of 17 and 35 hours
                                            ' give "A (17 часов), B (35 часов)", where A and B are
                                            ' the kind names.
                                            sDisc2 &= If(sDisc2 = "", "", ", ") & Rup.Plan.GetVZ(rows.КодВидаРаботы).Name & " (" & rows.Количество & " часов)"
                                        End If
                                    Next
                                    ' The child has no children of its own, so Вид can still be
                                    ' added after the other attributes, just before the element is
                                    ' closed.
                                    ResultXml.WriteAttributeString("Вид", sDisc2)
                                    ResultXml.WriteEndElement()
                                End If
                                iCount2 += 1
                            Loop
                            iCount1 += 1
                        Loop
                    Next
                End If
                ' Plans with sessions use a grid of Rup.CountC courses by Rup.CountS sessions
                ' instead of terms.
                If Rup.CountS > 0 Then
                    For Each oStroki11 In oRows2
                        iC11 = Rup.CountC
                        iCount1 = 1
                        Do While iCount1 <= iC11
                            iCS11 = Rup.CountS
                            iCount2 = 1
                            Do While iCount2 <= iCS11
                                ' IsNull(Семестр,0)=0 keeps only session rows, which mirrors the
                                ' term-only filter of the branch above.
                                oRowsH1 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & oStroki11.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & iCount1 & " and Сессия=" & iCount2 & " and IsNull(Семестр,0)=0 and IsNull(Количество,0)>0")
                                sDisc2 = ""
                                bRun22 = False
                                For Each row1 In oRowsH1
                                    If row1.Количество Mod 2 = 1 Then
                                        ResultXml.WriteStartElement("Дисциплина")
                                        ResultXml.WriteAttributeString("Название", oStroki11.Дисциплина)
                                        ResultXml.WriteAttributeString("Тип", "2")
                                        ' In session mode Семестр carries the course number, and
                                        ' the session name goes into Сессия.
                                        ResultXml.WriteAttributeString("Семестр", iCount1)
                                        ' The session's display name comes from Rup.NameSession
                                        ' for this course and session number.
                                        ResultXml.WriteAttributeString("Сессия", Rup.NameSession(iCount1, iCount2, False))
                                        bRun22 = True
                                        Exit For
                                    End If
                                Next
                                If bRun22 Then
                                    For Each rows In oRowsH1
                                        If rows.Количество Mod 2 = 1 Then
                                            sDisc2 &= If(sDisc2 = "", "", ", ") & Rup.Plan.GetVZ(rows.КодВидаРаботы).Name & " (" & rows.Количество & " часов)"
                                        End If
                                    Next
                                    ResultXml.WriteAttributeString("Вид", sDisc2)
                                    ResultXml.WriteEndElement()
                                End If
                                iCount2 += 1
                            Loop
                            iCount1 += 1
                        Loop
                    Next
                End If
            Else
                ' No odd row was found in any discipline, so the section is marked clean and gets
                ' no children.
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ' Closes Чет_Час. Every child opened in the listing has already been closed inside its
            ' own cell.
            ResultXml.WriteEndElement()
        End If

        ' Every section reuses bOstatok2 as its found flag, so it must start False in each. A
        ' leftover True would send a clean section into the listing branch without writing any
        ' Отклонение attribute.
        bOstatok2 = False
        If Form.chkHoursKratNed.Checked And Form.rbtHoursKratNedVZ.Checked Then
            ' The two Крат_Час sections are chosen by radio buttons. In the report they differ by
            ' Тип: 1 checks each kind's row, 2 checks the semester total.
            ResultXml.WriteStartElement("Крат_Час")
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")
            sVidZan2 = ""
            For Each VZ As cVidZan In Rup.Plan.CollAudVZ
                If VZ.InAudN Then sVidZan2 &= If(sVidZan2 = "", "(", " or ") & "КодВидаРаботы=" & VZ.ID
            Next
            sVidZan2 &= ")"
            For Each Rows2 In oRows2
                ' Unlike Чет_Час, only term rows are read here (Сессия empty or 0, Семестр above
                ' 0). Session rows never take part in the divisibility check.
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & Rows2.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and IsNull(Количество,0)>0 and IsNull(Сессия,0)=0 and IsNull(Семестр,0)>0")
                For Each row In oRowsH1111
                    ' WeekTOFact > 0 guards the divisions below, so semesters without actual weeks
                    ' are never checked. Rows with Семестр above FRup.CountI are skipped as well.
                    If row.Семестр <= FRup.CountI AndAlso Rup.Plan.WeekTOFact(row.Курс, row.Семестр) > 0 Then
                        ' CInt(x / w) - x / w = 0 holds only when x / w is a whole number. A row
                        ' is flagged when its hours don't divide evenly by the actual weeks and,
                        ' if TypeHours is 0, neither do hours + 1. Example: with 18 weeks and 35
                        ' hours under TypeHours 0, 35 / 18 is fractional but 36 / 18 = 2, so the
                        ' row passes. With any other TypeHours the second test repeats the first,
                        ' and 35 is flagged.
                        If Not (CInt(row.Количество / Rup.Plan.WeekTOFact(row.Курс, row.Семестр)) - row.Количество / Rup.Plan.WeekTOFact(row.Курс, row.Семестр) = 0) And Not (CInt((row.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(row.Курс, row.Семестр)) - (row.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(row.Курс, row.Семестр) = 0) Then
                            ' In the deviation case Тип is written here, next to Отклонение. In
                            ' the clean case the else branch writes it, so the attribute is
                            ' present either way.
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            ResultXml.WriteAttributeString("Тип", "1")
                            bOstatok2 = True
                            bBench = False
                            Exit For
                        End If
                    End If
                Next
                If bOstatok2 Then Exit For
            Next
            If bOstatok2 Then
                For Each oStroki1 In oRows2
                    ' The listing walks Rup.Plan.CountC courses by Rup.Plan.CountI terms, while
                    ' the scan above iterated the rows directly. Both use the same divisibility
                    ' test, so every row that fails falls into some visited cell.
                    iC1 = Rup.Plan.CountC
                    iCount1 = 1
                    Do While iCount1 <= iC1
                        iCS11 = Rup.Plan.CountI
                        iCount2 = 1
                        Do While iCount2 <= iCS11
                            ' Semesters without actual weeks are skipped here too, so no child is
                            ' written for them.
                            If Rup.Plan.WeekTOFact(iCount1, iCount2) > 0 Then
                                ' Reads the term rows of one discipline in one course and term, so
                                ' each Дисциплина child covers one semester.
                                oRowsH1 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & oStroki1.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & iCount1 & " and Семестр=" & iCount2 & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                                bRun2 = False
                                ' The first failing row opens the child and records the actual
                                ' weeks as Недели. The loop after it gathers every failing kind in
                                ' the cell into Текст_Ошибки.
                                For Each row1 In oRowsH1
                                    If row1.Семестр <= FRup.CountI AndAlso Rup.Plan.WeekTOFact(row1.Курс, row1.Семестр) > 0 Then
                                        If Not (CInt(row1.Количество / Rup.Plan.WeekTOFact(row1.Курс, row1.Семестр)) - row1.Количество / Rup.Plan.WeekTOFact(row1.Курс, row1.Семестр) = 0) And Not (CInt((row1.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(row1.Курс, row1.Семестр)) - (row1.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(row1.Курс, row1.Семестр) = 0) Then
                                            ResultXml.WriteStartElement("Дисциплина")
                                            ResultXml.WriteAttributeString("Название", oStroki1.Дисциплина)
                                            ' Uses the same plan-wide numbering as Чет_Час, but
                                            ' takes terms per course from Rup.Plan.CountI.
                                            ResultXml.WriteAttributeString("Семестр", ((iCount1 - 1) * Rup.Plan.CountI + iCount2).ToString)
                                            ResultXml.WriteAttributeString("Недели", Rup.Plan.WeekTOFact(iCount1, iCount2))
                                            bRun2 = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                If bRun2 Then
                                    ' The text is reset for each cell, so it only names kinds of
                                    ' the current discipline and semester.
                                    sDisc2 = ""
                                    For Each rows In oRowsH1
                                        ' Each row of the cell is tested again with the same
                                        ' divisibility rule. This lets the text list all failing
                                        ' kinds, not just the first, and zero-week semesters are
                                        ' still skipped.
                                        If Rup.Plan.WeekTOFact(rows.Курс, rows.Семестр) > 0 Then
                                            If Not (CInt(rows.Количество / Rup.Plan.WeekTOFact(rows.Курс, rows.Семестр)) - rows.Количество / Rup.Plan.WeekTOFact(rows.Курс, rows.Семестр) = 0) And Not (CInt((rows.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(rows.Курс, rows.Семестр)) - (rows.Количество + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(rows.Курс, rows.Семестр) = 0) Then
                                                ' The first entry gets a leading space, not a comma.
                                                ' For example, rows of 35 and 17 hours give " A
                                                ' (35), B (17)".
                                                sDisc2 &= If(sDisc2 = "", " ", ", ") & Rup.Plan.GetVZ(rows.КодВидаРаботы).Name & " (" & rows.Количество & ")"
                                            End If
                                        End If
                                    Next
                                    ResultXml.WriteAttributeString("Текст_Ошибки", sDisc2)
                                    ResultXml.WriteEndElement()
                                End If
                            End If
                            iCount2 += 1
                        Loop
                        iCount1 += 1
                    Loop
                Next
            Else
                ' The clean case still writes Тип 1, which is what tells this Крат_Час element
                ' apart from the sum variant.
                ResultXml.WriteAttributeString("Тип", "1")
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' The sum variant runs only when the sum radio button is chosen. It also writes a Крат_Час
        ' element but reports Тип 2.
        If Form.chkHoursKratNed.Checked And Form.rbtHoursKratNedSum.Checked Then
            ResultXml.WriteStartElement("Крат_Час")
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")
            sVidZan2 = ""
            For Each VZ As cVidZan In Rup.Plan.CollAudVZ
                If VZ.InAudN Then sVidZan2 &= If(sVidZan2 = "", "(", " or ") & "КодВидаРаботы=" & VZ.ID
            Next
            sVidZan2 &= ")"
            For Each Rows2 In oRows2
                ' Every discipline is checked cell by cell over Rup.Plan.CountC courses by
                ' Rup.Plan.CountI terms, and cells with no actual weeks are skipped.
                iC1 = Rup.Plan.CountC
                iCount1 = 1
                Do While iCount1 <= iC1
                    iCS11 = Rup.Plan.CountI
                    iCount2 = 1
                    Do While iCount2 <= iCS11
                        If Rup.Plan.WeekTOFact(iCount1, iCount2) > 0 Then
                            ' Compute returns DBNull when no row matches, and the result passes
                            ' through GetValueIsDBNull before being stored. A total of 0 divides
                            ' evenly by any week count, so a semester with no classroom hours is
                            ' not flagged here.
                            iCH11 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Rows2.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & iCount1 & " and Семестр=" & iCount2 & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))
                            ' Same divisibility rule as the per-row check, but applied to the
                            ' discipline's total classroom hours in the semester. Rows that are
                            ' uneven one by one can still pass together: 20 + 16 hours over 18
                            ' weeks sum to 36, which divides evenly.
                            If Not (CInt(iCH11 / Rup.Plan.WeekTOFact(iCount1, iCount2)) - iCH11 / Rup.Plan.WeekTOFact(iCount1, iCount2) = 0) And Not (CInt((iCH11 + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(iCount1, iCount2)) - (iCH11 + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(iCount1, iCount2) = 0) Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                ResultXml.WriteAttributeString("Тип", "2")
                                bOstatok2 = True
                                bBench = False
                                Exit Do
                            End If
                        End If
                        iCount2 += 1
                    Loop
                    ' Exit Do above leaves only the inner loop. These exits also stop the course
                    ' loop and the discipline loop.
                    If bOstatok2 Then Exit Do
                    iCount1 += 1
                Loop
                If bOstatok2 Then Exit For
            Next
            If bOstatok2 Then
                For Each oStroki1 In oRows2
                    iC1 = Rup.Plan.CountC
                    iCount1 = 1
                    Do While iCount1 <= iC1
                        iCS11 = Rup.Plan.CountI
                        iCount2 = 1
                        Do While iCount2 <= iCS11
                            If Rup.Plan.WeekTOFact(iCount1, iCount2) > 0 Then
                                ' The listing recomputes the same sum for each cell and writes one
                                ' child per failing discipline-semester. It reports the total as
                                ' Час_Сумма instead of naming kinds.
                                iCH11 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & oStroki1.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & iCount1 & " and Семестр=" & iCount2 & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))
                                If Not (CInt(iCH11 / Rup.Plan.WeekTOFact(iCount1, iCount2)) - iCH11 / Rup.Plan.WeekTOFact(iCount1, iCount2) = 0) And Not (CInt((iCH11 + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(iCount1, iCount2)) - (iCH11 + If(FRup.PlanParamRow("TypeHours") = 0, 1, 0)) / Rup.Plan.WeekTOFact(iCount1, iCount2) = 0) Then
                                    ResultXml.WriteStartElement("Дисциплина")
                                    ResultXml.WriteAttributeString("Название", oStroki1.Дисциплина)
                                    ResultXml.WriteAttributeString("Семестр", ((iCount1 - 1) * Rup.Plan.CountI + iCount2).ToString)
                                    ResultXml.WriteAttributeString("Недели", Rup.Plan.WeekTOFact(iCount1, iCount2))
                                    ' iCH11 is a Single and becomes the attribute text through
                                    ' Visual Basic's implicit conversion to String.
                                    ResultXml.WriteAttributeString("Час_Сумма", iCH11)
                                    ResultXml.WriteEndElement()
                                End If
                            End If
                            iCount2 += 1
                        Loop
                        iCount1 += 1
                    Loop
                Next
            Else
                ResultXml.WriteAttributeString("Тип", "2")
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        bOstatok2 = False
        ' Ауд_Сем checks that each semester where a discipline has code-1000 hours also has
        ' classroom hours of the InAudN kinds.
        If Form.chkHoursAudSemTrue.Checked Then

            ResultXml.WriteStartElement("Ауд_Сем")
            ' sBlokCode stays empty unless the plan is asAspFGT2022 and a matching cycle exists.
            ' In every other case the discipline filter is unchanged.
            Dim sBlokCode = ""
            If Rup.asAspFGT2022 Then

                ' Deleted rows are excluded first, because reading a column of a deleted DataRow
                ' throws. For asAspFGT2022 plans, disciplines in the block of the cycle with
                ' СтарыйКод 80 are left out of this check.
                Dim oBlokCycle = Rup.PlanDS.ПланыЦиклы.FirstOrDefault(Function(blk) blk.RowState <> DataRowState.Deleted AndAlso Not blk.IsСтарыйКодNull AndAlso blk.СтарыйКод = 80)
                If Not oBlokCycle Is Nothing Then
                    ' The text is placed right after SelectProf, so the full filter reads like "…
                    ' and КодБлока<>N and ТипОбъекта=2 and Дисциплина<>''".
                    sBlokCode = " and КодБлока<>" & oBlokCycle.Код
                End If
            End If
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & sBlokCode & " and ТипОбъекта=2 and Дисциплина<>''")
            sVidZan2 = ""
            For Each VZ As cVidZan In Rup.Plan.CollAudVZ
                If VZ.InAudN Then sVidZan2 &= If(sVidZan2 = "", "(", " or ") & "КодВидаРаботы=" & VZ.ID
            Next
            sVidZan2 &= ")"
            For Each СтрокаПлана In oRows2
                ' Semesters come from the discipline's positive КодВидаРаботы=1000 rows; session
                ' rows are excluded. For each such semester the sum over the InAudN classroom
                ' kinds must be non-zero, otherwise it is a deviation.
                oRowsH11C = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & СтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                         & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                For Each row In oRowsH11C
                    ' CInt rounds the total before comparing with 0. A positive total of 0.5 or
                    ' less becomes 0 under banker's rounding and is treated as missing.
                    If CInt(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & СтрокаПлана.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                        bBench = False
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next
            If bOstatok2 Then
                For Each оСтрокаПлана In oRows2
                    ' Sorting by course and then term makes the children of each discipline appear
                    ' in semester order.
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0", _
                                                             "Курс ASC, Семестр ASC")
                    For Each row In oRowsH1111
                        If CInt(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sVidZan2 & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", оСтрокаПлана.Дисциплина)
                            ' Course and term become one plan-wide number. With Rup.CountI 2,
                            ' course 2 term 2 gives (2 - 1) × 2 + 2 = 4.
                            ResultXml.WriteAttributeString("Семестр", ((row.Курс - 1) * Rup.CountI + row.Семестр).ToString)
                            ' ПоКурсам is "1" when the plan has one term per course, in which case
                            ' Семестр equals the course number.
                            ResultXml.WriteAttributeString("ПоКурсам", If(Rup.CountI = 1, "1", "0"))

                            ResultXml.WriteEndElement()
                        End If

                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' Контакт_Сем follows the same semester rule as Ауд_Сем and has the same block exclusion,
        ' but counts hours over a different set of kinds.
        If Form.chkHoursKontactSemTrue.Checked Then
            ResultXml.WriteStartElement("Контакт_Сем")
            Dim sBlokCode = ""
            If Rup.asAspFGT2022 Then

                Dim oBlokCycle = Rup.PlanDS.ПланыЦиклы.FirstOrDefault(Function(blk) blk.RowState <> DataRowState.Deleted AndAlso Not blk.IsСтарыйКодNull AndAlso blk.СтарыйКод = 80)
                If Not oBlokCycle Is Nothing Then
                    sBlokCode = " and КодБлока<>" & oBlokCycle.Код
                End If
            End If
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & sBlokCode & " and ТипОбъекта=2 and Дисциплина<>''")
            Dim sVidZan = ""
            For Each VZ As cVidZan In Rup.Plan.CollAudVZ
                ' This filter uses IsAud, not InAudN as the sections above do, so the set of kinds
                ' counted here can differ.
                If VZ.IsAud Then sVidZan &= If(sVidZan = "", "(", " or ") & "КодВидаРаботы=" & VZ.ID
            Next
            sVidZan &= ")"

            For Each oStroki11 In oRows2
                ' As before, the semesters come from the discipline's positive code-1000 term
                ' rows, so a semester without code-1000 hours is never checked.
                oRowsH11C = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & oStroki11.Код & " and КодВидаРаботы=1000 and " _
                                                         & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                For Each row1 In oRowsH11C
                    ' A rounded total of 0 over the IsAud kinds in a code-1000 semester is a
                    ' deviation, and the first one stops the scan.
                    If CInt(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & oStroki11.Код & " and " & sVidZan & " and КодТипаЧасов=1 and Курс=" & row1.Курс & " and Семестр=" & row1.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        bBench = False
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next


            If bOstatok2 Then
                For Each оСтрокаПлана In oRows2
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0", _
                                                             "Курс ASC, Семестр ASC")
                    For Each row In oRowsH1111
                        ' The listing reruns the same sum for each code-1000 row in course and
                        ' term order and writes one Дисциплина child per empty semester.
                        If CInt(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sVidZan & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", оСтрокаПлана.Дисциплина)
                            ResultXml.WriteAttributeString("Семестр", ((row.Курс - 1) * Rup.CountI + row.Семестр).ToString)
                            ResultXml.WriteAttributeString("ПоКурсам", If(Rup.CountI = 1, "1", "0"))


                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' СРС_Сем checks that each code-1000 semester of a discipline also has hours of the work
        ' kind that GetVZ(107) returns.
        If Form.chkHoursSRSSemTrue.Checked Then
            ResultXml.WriteStartElement("СРС_Сем")

            Dim sBlokCode = ""
            If Rup.asAspFGT2022 Then

                Dim oBlokCycle = Rup.PlanDS.ПланыЦиклы.FirstOrDefault(Function(blk) blk.RowState <> DataRowState.Deleted AndAlso Not blk.IsСтарыйКодNull AndAlso blk.СтарыйКод = 80)
                If Not oBlokCycle Is Nothing Then
                    sBlokCode = " and КодБлока<>" & oBlokCycle.Код
                End If
            End If
            ' Besides the block exclusion, this selection also drops disciplines marked
            ' СчитатьБезЗЕТ.
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & sBlokCode & " and ТипОбъекта=2 and Дисциплина<>'' and СчитатьБезЗЕТ=false")
            ' The filter uses the ID returned by GetVZ(107), not the literal 107. Disciplines
            ' marked СчитатьБезЗЕТ are left out of this check.
            Dim sSRS = "КодВидаРаботы=" & Rup.Plan.GetVZ(107).ID
            For Each оСтрокаПлана In oRows2
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                For Each row In oRowsH1111
                    ' CSng keeps the fraction, so only a total of exactly 0 counts as missing.
                    ' Unlike the CInt checks above, a total of 0.5 here passes.
                    If CSng(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        bBench = False
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next

            If bOstatok2 Then
                For Each оСтрокаПлана In oRows2
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0", _
                                                             "Курс ASC, Семестр ASC")
                    For Each row In oRowsH1111
                        ' The same zero test is repeated for each semester, in course and term
                        ' order, to list each empty one.
                        If CSng(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"))) = 0 Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", оСтрокаПлана.Дисциплина)
                            ResultXml.WriteAttributeString("Семестр", ((row.Курс - 1) * Rup.CountI + row.Семестр).ToString)
                            ResultXml.WriteAttributeString("ПоКурсам", If(Rup.CountI = 1, "1", "0"))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        If Not bOstatok2 Then
            ' bOstatok2 was just set to False, so this section always runs and no checkbox
            ' controls it.
            ResultXml.WriteStartElement("Отр_СРС_Сем")
            ' This selection applies neither the block exclusion nor the СчитатьБезЗЕТ filter, so
            ' every discipline in the SelectProf scope is checked.
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")

            Dim sSRS = "КодВидаРаботы=" & Rup.Plan.GetVZ(107).ID
            For Each оСтрокаПлана In oRows2
                ' Semesters still come from positive code-1000 term rows. A negative self-study
                ' total elsewhere goes unchecked.
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                For Each row In oRowsH1111
                    ' Unlike the checks above, this sum has no Количество>0 filter. Negative
                    ' entries are therefore counted, and a total below zero is the deviation.
                    If CSng(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 "))) < 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bBench = False
                        bOstatok2 = True
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next

            If bOstatok2 Then

                For Each оСтрокаПлана In oRows2
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and КодВидаРаботы=1000 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0", _
                                                             "Курс ASC, Семестр ASC")
                    For Each row In oRowsH1111
                        ' The listing repeats the unfiltered sum and writes a child for every
                        ' semester whose self-study total is below zero.
                        If CSng(GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and Курс=" & row.Курс & " and Семестр=" & row.Семестр & " and IsNull(Сессия,0)=0 "))) < 0 Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", оСтрокаПлана.Дисциплина)
                            ResultXml.WriteAttributeString("Семестр", ((row.Курс - 1) * Rup.CountI + row.Семестр).ToString)
                            ResultXml.WriteAttributeString("ПоКурсам", If(Rup.CountI = 1, "1", "0"))
                            ResultXml.WriteEndElement()
                        End If

                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' Only for asZaochF plans. Looks at session rows (Семестр empty or 0, Сессия above 0)
        ' whose КодВидаРаботы is below 50 and whose quantity is negative. Every such row is
        ' listed, ordered by course, session and kind.
        If Not bOstatok2 AndAlso Rup.asZaochF Then
            ' Reported only for asZaochF plans. The element is still written with Отклонение 0
            ' when no negative quantity exists.
            ResultXml.WriteStartElement("Отр_Колич_ФормК")
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>'' and СчитатьБезЗЕТ=false")

            Dim sSRS = "КодВидаРаботы<50"
            For Each оСтрокаПлана In oRows2
                ' IsNull(Количество,0)<0 counts an empty quantity as 0, so only rows with a stored
                ' negative value match.
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and " _
                                                         & "IsNull(Курс,0)>0 and IsNull(Семестр,0)=0 and IsNull(Сессия,0)>0 and IsNull(Количество,0)<0")

                ' No sum is taken here: a single matching row anywhere flags the section.
                If oRowsH1111.Length > 0 Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    bBench = False
                    bOstatok2 = True
                    Exit For
                End If
            Next

            If bOstatok2 Then

                For Each оСтрокаПлана In oRows2
                    ' Sorting by course, then session, then kind makes the children of each
                    ' discipline appear in session order.
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & оСтрокаПлана.Код & " and " & sSRS & " and КодТипаЧасов=1 and " _
                                                             & "IsNull(Курс,0)>0 and IsNull(Семестр,0)=0 and IsNull(Сессия,0)>0 and IsNull(Количество,0)<0", _
                                                             "Курс ASC, Сессия ASC, КодВидаРаботы ASC")
                    For Each row In oRowsH1111

                        ResultXml.WriteStartElement("Дисциплина")
                        ResultXml.WriteAttributeString("Название", оСтрокаПлана.Дисциплина)
                        ' This child carries Курс and a session name instead of a plan-wide
                        ' Семестр, because these rows belong to sessions, not terms.
                        ResultXml.WriteAttributeString("Курс", row.Курс)
                        ResultXml.WriteAttributeString("Сессия", Rup.NameSession(row.Курс, row.Сессия, False))
                        ' Looks up the work kind by key so the report shows the name of the form
                        ' of control instead of its code.
                        ResultXml.WriteAttributeString("ФормаКонтроля", Rup.PlanDS.СправочникВидыРабот.FindByКод(row.КодВидаРаботы).Название)
                        ResultXml.WriteEndElement()


                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' КР_Час runs only when the plan is neither ZaochF nor asZaochF. For part-time plans the
        ' same checkbox turns on Часы_Сессий instead.
        If Form.chkHoursKSRForKR.Checked AndAlso Not Rup.ZaochF AndAlso Not Rup.asZaochF Then
            ResultXml.WriteStartElement("КР_Час")
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")
            For Each CR In oRows2
                ' Takes the discipline's positive code-5 rows that are not marked Переаттестовано.
                ' Each one names a course and term whose code-106 hours are then checked.
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CR.Код & " and КодВидаРаботы=5 and IsNull(Количество,0)>0 and Переаттестовано=false")
                For Each НовыеЧасы In oRowsH1111
                    ' For each code-5 row that is not re-certified, the code-106 hours of the same
                    ' course and semester are compared with the form's limits. Only the first
                    ' matching 106 row is read. When none exists, k106 stays 0, which fails
                    ' whenever the minimum is above 0.
                    oRowsH = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & НовыеЧасы.КодОбъекта & " and КодВидаРаботы=106 and Курс=" & НовыеЧасы.Курс & " and Семестр=" & НовыеЧасы.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                    ' Dim k106 = 0 infers Integer, so a fractional Количество is rounded when it
                    ' is assigned on the next lines.
                    Dim k106 = 0
                    If oRowsH.Length > 0 Then
                        k106 = oRowsH(0).Количество
                    End If
                    ' Or evaluates both bounds. For example, with Min 2 and Max 6, a k106 of 8 or
                    ' of 0 is a deviation, and 4 passes.
                    If k106 > Form.numHoursKSRForKRMax.Value Or k106 < Form.numHoursKSRForKRMin.Value Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        bBench = False
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next
            If bOstatok2 Then

                For Each CR In oRows2
                    ' The listing sorts the code-5 rows by course and term, so a discipline's
                    ' children follow semester order.
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CR.Код & " and КодВидаРаботы=5 and IsNull(Количество,0)>0 and Переаттестовано=false", "Курс ASC, Семестр ASC")
                    For Each НовыеЧасы In oRowsH1111
                        oRowsH = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & НовыеЧасы.КодОбъекта & " and КодВидаРаботы=106 and Курс=" & НовыеЧасы.Курс & " and Семестр=" & НовыеЧасы.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                        Dim k106 = 0
                        If oRowsH.Length > 0 Then
                            k106 = oRowsH(0).Количество
                        End If
                        If k106 > Form.numHoursKSRForKRMax.Value Or k106 < Form.numHoursKSRForKRMin.Value Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", CR.Дисциплина)
                            ' Семестр uses the same plan-wide numbering as the semester checks
                            ' above, with Rup.CountI terms per course.
                            ResultXml.WriteAttributeString("Семестр", ((НовыеЧасы.Курс - 1) * Rup.CountI + НовыеЧасы.Семестр).ToString)
                            ' Факт is the rounded code-106 hours, or 0 when that semester has no
                            ' code-106 row.
                            ResultXml.WriteAttributeString("Факт", k106)
                            ' The limits come from numeric controls as Decimal. Convert.ToInt32
                            ' rounds them to whole numbers for the report, while the comparison
                            ' above used the unrounded values.
                            ResultXml.WriteAttributeString("Мин", Convert.ToInt32(Form.numHoursKSRForKRMin.Value))
                            ResultXml.WriteAttributeString("Макс", Convert.ToInt32(Form.numHoursKSRForKRMax.Value))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        bOstatok2 = False
        ' КП_Час repeats the КР_Час check for code-4 rows and compares the code-106 hours with the
        ' КП limits.
        If Form.chkHoursKSRForKP.Checked AndAlso Not Rup.ZaochF AndAlso Not Rup.asZaochF Then
            ResultXml.WriteStartElement("КП_Час")
            oRows2 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and Дисциплина<>''")
            For Each CR In oRows2
                ' Only code-4 rows that are positive and not re-certified name a course and term
                ' whose code-106 hours are checked.
                oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CR.Код & " and КодВидаРаботы=4 and IsNull(Количество,0)>0 and Переаттестовано=false")
                For Each НовыеЧасы In oRowsH1111
                    oRowsH = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & НовыеЧасы.КодОбъекта & " and КодВидаРаботы=106 and Курс=" & НовыеЧасы.Курс & " and Семестр=" & НовыеЧасы.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")
                    Dim k106 = 0
                    If oRowsH.Length > 0 Then
                        k106 = oRowsH(0).Количество
                    End If
                    ' Both КП limits are read from the form on each test, so a value outside
                    ' either bound is a deviation.
                    If k106 > Form.numHoursKSRForKPMax.Value Or k106 < Form.numHoursKSRForKPMin.Value Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bOstatok2 = True
                        bBench = False
                        Exit For
                    End If
                Next
                If bOstatok2 Then Exit For
            Next

            If bOstatok2 Then

                For Each CR In oRows2
                    ' The code-4 rows are sorted by course and term so the children follow
                    ' semester order.
                    oRowsH1111 = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CR.Код & " and КодВидаРаботы=4 and IsNull(Количество,0)>0 and Переаттестовано=false", "Курс ASC, Семестр ASC")
                    For Each НовыеЧасы In oRowsH1111
                        oRowsH = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & НовыеЧасы.КодОбъекта & " and КодВидаРаботы=106 and Курс=" & НовыеЧасы.Курс & " and Семестр=" & НовыеЧасы.Семестр & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0")

                        Dim k106 = 0
                        If oRowsH.Length > 0 Then
                            k106 = oRowsH(0).Количество
                        End If
                        ' The same bounds test as the scan decides which code-4 rows get a
                        ' Дисциплина child.
                        If k106 > Form.numHoursKSRForKPMax.Value Or k106 < Form.numHoursKSRForKPMin.Value Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", CR.Дисциплина)
                            ResultXml.WriteAttributeString("Семестр", ((НовыеЧасы.Курс - 1) * Rup.CountI + НовыеЧасы.Семестр).ToString)
                            ResultXml.WriteAttributeString("Факт", k106)
                            ' Like КР_Час, the listing reports the rounded limits next to the
                            ' actual code-106 hours.
                            ResultXml.WriteAttributeString("Мин", Convert.ToInt32(Form.numHoursKSRForKPMin.Value))
                            ResultXml.WriteAttributeString("Макс", Convert.ToInt32(Form.numHoursKSRForKPMax.Value))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        ' This part-time check is switched by the coursework-paper checkbox. bOstatok2 needs no
        ' reset here: the КП section, the only one since the last reset, runs only for plans that
        ' are not part-time, and this one only for part-time plans.
        If Form.chkHoursKSRForKR.Checked Then
            ' Часы_Сессий is written only for plans flagged ZaochF or asZaochF. For other plans
            ' this checkbox instead ran КР_Час above.
            If Rup.ZaochF OrElse Rup.asZaochF Then
                ResultXml.WriteStartElement("Часы_Сессий")
                iC1 = Rup.Plan.CountC
                iCount1 = 1
                Do While iCount1 <= iC1
                    iCS11 = Rup.Plan.CountS
                    iCount2 = 1
                    ' Each course has Rup.Plan.CountS sessions, and GlRezerv is called for every
                    ' course-session pair together with idProf.
                    Do While iCount2 <= iCS11
                        ' Walks every course and session of the plan. A negative GlRezerv value is
                        ' a deviation, and the listing reports its absolute value as Факт.
                        If GlRezerv(iCount1, iCount2, idProf) < 0 Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            bOstatok2 = True
                            bBench = False
                            Exit Do
                        End If
                        iCount2 += 1
                    Loop
                    If bOstatok2 Then Exit Do
                    iCount1 += 1
                Loop
                If bOstatok2 Then
                    iC1 = Rup.Plan.CountC
                    iCount1 = 1
                    Do While iCount1 <= iC1
                        iCS11 = Rup.Plan.CountS
                        iCount2 = 1
                        Do While iCount2 <= iCS11
                            ' The listing calls GlRezerv again for each pair, and once more for
                            ' Факт when the value is negative.
                            If GlRezerv(iCount1, iCount2, idProf) < 0 Then
                                ResultXml.WriteStartElement("Сессия")
                                ResultXml.WriteAttributeString("Курс", iCount1)
                                sDisc2 = Rup.NameSession(iCount1, iCount2, False)
                                ResultXml.WriteAttributeString("Название", sDisc2)
                                ' Math.Abs turns the shortfall into a positive number. For
                                ' example, a GlRezerv of -12 is reported as Факт 12.
                                ResultXml.WriteAttributeString("Факт", Math.Abs(GlRezerv(iCount1, iCount2, idProf)))
                                ResultXml.WriteEndElement()
                            End If
                            iCount2 += 1
                        Loop
                        iCount1 += 1
                    Loop
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                ResultXml.WriteEndElement()
            End If
        End If

        bOstatok2 = False
        If Form.chkHoursKSRForKP.Checked Then
            If Rup.ZaochF OrElse Rup.asZaochF Then
                ' Часы_ЗЕТ_Сессий is written only for part-time plans when the КП checkbox is on.
                ' The same checkbox runs КП_Час for other plans.
                ResultXml.WriteStartElement("Часы_ЗЕТ_Сессий")
                Dim oRows23() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                ' Sorted by ДисциплинаКод so the listing follows discipline order. Rows marked
                ' СчитатьБезЗЕТ are excluded.
                oRows23 = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=2 and СчитатьБезЗЕТ=false and Дисциплина<>''", "ДисциплинаКод ASC")

                For Each Stroka In oRows23
                    iC11 = Rup.Plan.CountC
                    iCount1 = 1
                    Do While iCount1 <= iC11
                        ' Per course, the code-50 total from rows with Семестр 1, multiplied by
                        ' the discipline's ЧасовВЗЕТ, must equal the sum of code-1000 session
                        ' hours. Example: 3 × 36 = 108 needs exactly 108 session hours. The
                        ' product is stored in an Integer, so a fractional result is rounded
                        ' before the comparison.
                        iCHI111 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Stroka.Код & " and КодВидаРаботы=50 and КодТипаЧасов=1 and Курс=" & iCount1 & " and IsNull(Семестр,0)=1 and IsNull(Количество,0)>0")) * GetValueIsDBNull(Stroka("ЧасовВЗЕТ"))
                        ' Sums the code-1000 hours of this course over all its sessions. Term rows
                        ' are excluded by IsNull(Сессия,0)>0.
                        iCHI11 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Stroka.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=1 and Курс=" & iCount1 & " and IsNull(Сессия,0)>0 and IsNull(Количество,0)>0"))
                        ' Any mismatch is a deviation, including a course with no code-50 hours
                        ' but with session hours. For example, 2 × 36 = 72 against 80 session
                        ' hours is flagged.
                        If iCHI111 <> iCHI11 Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            bOstatok2 = True
                            bBench = False
                            ' Exit Do leaves only the course loop. The test after it also stops
                            ' the discipline loop once a mismatch is found.
                            Exit Do
                        End If
                        iCount1 += 1
                    Loop
                    If bOstatok2 Then Exit For
                Next
                If bOstatok2 Then
                    For Each Stroka In oRows23
                        iC11 = Rup.Plan.CountC

                        iCount1 = 1

                        Do While iCount1 <= iC11
                            ' The listing recomputes both values for each course of each
                            ' discipline. For every course where they differ it writes ПоЗЕТ (the
                            ' product) and Факт (the session total).
                            iCHI111 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Stroka.Код & " and КодВидаРаботы=50 and КодТипаЧасов=1 and Курс=" & iCount1 & " and IsNull(Семестр,0)=1 and IsNull(Количество,0)>0")) * GetValueIsDBNull(Stroka("ЧасовВЗЕТ"))
                            iCHI11 = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Stroka.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=1 and Курс=" & iCount1 & " and IsNull(Сессия,0)>0 and IsNull(Количество,0)>0"))
                            If iCHI111 <> iCHI11 Then
                                ResultXml.WriteStartElement("Дисциплина")
                                ResultXml.WriteAttributeString("Название", Stroka.Дисциплина)
                                ResultXml.WriteAttributeString("Курс", iCount1)
                                ResultXml.WriteAttributeString("ПоЗЕТ", iCHI111)
                                ResultXml.WriteAttributeString("Факт", iCHI11)
                                ResultXml.WriteEndElement()
                            End If
                            iCount1 += 1
                        Loop
                    Next


                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                ' Closes Часы_ЗЕТ_Сессий. After this section every element opened in this method
                ' has been closed, and the caller's open element is left as it was.
                ResultXml.WriteEndElement()
            End If
        End If


    End Sub

End Class
