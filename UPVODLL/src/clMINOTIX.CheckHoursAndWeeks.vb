' Compares each fRUP plan row of object type 2 or 3 that has a non-empty Дисциплина with the
' matching row in every workspace of lstWS_IUP, and records each mismatch through AddNewCheckRow.
' CheckHoursAndWeeks takes each row in turn. It first compares the total volume, then the list of
' semesters that hold hours. Then, for each semester position from fImestr on, it calls
' CheckHAndWInImestr once for the main work type, each control form, each work type and, for some
' rows, weeks. Semesters are absolute numbers, (course − 1) × fRUP.CountI + semester, converted
' back the same way in both methods. The ByRef isCheck flag is shared by both methods and is only
' ever set to False here.
Imports SOLBEFEN.[Global]
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraRichEdit
Imports System.Drawing
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpreadsheet
Imports System.Security.Cryptography
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.Export.Xls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports SOLBEFEN
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraBars
Imports System.Windows.Forms
Partial Public Class clMINOTIX

#Region "Алгоритм проверки сложный"
#Region "Проверка общего объема и чачсов по семестрам"
    'проверка распределения общего объема часов или з.е. и часов по семестрам в ИУП и РУП
    Private Sub CheckHoursAndWeeks(ByVal lstWS_IUP As List(Of clsWorkSpace), ByRef isCheck As Boolean)
        ' Sorting by Порядок fixes the order in which check rows are added for the plan.
        Dim arrRows As dsSOLBEFEN.ПланыСтрокиRow() = fRUP.PlanDS.ПланыСтроки.Select("(ТипОбъекта=" & CInt(2) & " or ТипОбъекта=" & CInt(3) & ") and Дисциплина<>''", "Порядок ASC")
        Dim Курсов As Integer = (fImestr - 1) \ fRUP.CountI + 1

        Dim isWrite As Boolean
        Dim NewValue As String
        Dim OldValue As String
        Dim OldValueSem As String
        Dim ln As Integer
        Dim indUP As Integer
        Dim lstUP As List(Of String)
        Dim lstCodeObj As List(Of Integer)
        Dim lstValue4UP As List(Of String)

        ' Union of work-type codes chosen in the fRUP plan and in every workspace, without
        ' duplicates, so a type chosen in only one plan is still compared semester by semester.
        Dim lstHoursType As New List(Of Integer)
        For Each objTypeWork As dsSOLBEFEN.ВыбранныеВидыРаботRow In fRUP.PlanDS.ВыбранныеВидыРабот
            lstHoursType.Add(objTypeWork.КодВидаРабот)
        Next
        For Each objWS As clsWorkSpace In lstWS_IUP
            For Each objTypeWork As dsSOLBEFEN.ВыбранныеВидыРаботRow In objWS.plds.ВыбранныеВидыРабот
                If Not lstHoursType.Contains(objTypeWork.КодВидаРабот) Then lstHoursType.Add(objTypeWork.КодВидаРабот)
            Next
        Next

        For Each objRow As dsSOLBEFEN.ПланыСтрокиRow In arrRows
            'проверка объема часов в ИУП от объема в РУП
            With objRow
                ' Per-row state is reset here; lstUP, lstCodeObj and lstValue4UP stay parallel,
                ' one entry per workspace in lstWS_IUP order.
                isWrite = False
                OldValueSem = ""
                OldValue = ""
                ln = 0
                indUP = 0
                lstUP = New List(Of String)
                lstCodeObj = New List(Of Integer)
                lstValue4UP = New List(Of String)
                For Each objWS As clsWorkSpace In lstWS_IUP
                    lstUP.Add(objWS.PRow.ИмяФайла)
                    lstCodeObj.Add(0)
                    Dim objRowUP As dsSOLBEFEN.ПланыСтрокиRow = GetObjectByName(objRow, objWS.plds.ПланыСтроки)
                    ' A workspace row that is absent, or whose ЧасовИзучено is above zero, is not
                    ' compared, but it still gets a blank value so the parallel lists keep their
                    ' positions.
                    If objRowUP Is Nothing OrElse GetValueIsDBNull(objRowUP("ЧасовИзучено")) > 0 Then
                        lstValue4UP.Add("")
                        indUP += 1
                    Else
                        lstCodeObj.Item(indUP) = objRowUP.Код
                        ' With fRUP.IsWithoutZE or the row's СчитатьБезЗЕТ set, the total is
                        ' compared in hours (ЧасовПоЗЕТ), otherwise in credit units
                        ' (ТрудоемкостьКредитов); the same test later picks the work type and the
                        ' check index.
                        If fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ Then
                            ' OldValue is only filled when some workspace matches, but it always
                            ' holds the fRUP row's own value.
                            OldValue = GetValueIsDBNull(objRow("ЧасовПоЗЕТ")).ToString()
                            lstValue4UP.Add(CStr(GetValueIsDBNull(objRowUP("ЧасовПоЗЕТ"))))
                            If GetValueIsDBNull(objRow("ЧасовПоЗЕТ")) <> GetValueIsDBNull(objRowUP("ЧасовПоЗЕТ")) Then
                                isWrite = True
                            End If
                        Else
                            OldValue = GetValueIsDBNull(objRow("ТрудоемкостьКредитов")).ToString()
                            lstValue4UP.Add(CStr(GetValueIsDBNull(objRowUP("ТрудоемкостьКредитов"))))
                            If GetValueIsDBNull(objRow("ТрудоемкостьКредитов")) <> GetValueIsDBNull(objRowUP("ТрудоемкостьКредитов")) Then
                                isWrite = True
                            End If
                        End If
                        indUP += 1
                    End If
                Next

            End With
            ' Index 8 reports an hours total and 7 a credit-unit total; object type 6 is named
            ' ГИА, other types take their name from Me(ТипОбъекта, 3) in lower case.
            If isWrite Then
                Dim NameObj As String = If(objRow.ТипОбъекта <> 6, LCase(Me(objRow.ТипОбъекта, 3)), "ГИА")
                AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, 5, NameCheck(5) & " " & NameObj & " " & objRow.ДисциплинаКод & " """ & objRow.Дисциплина & """", If(fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ, 8, 7), "Несоответствие общего объема " & If(fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ, "часов", "з.е."), objRow.Код, OldValue, lstUP, lstCodeObj, lstValue4UP, 0, Nothing, Nothing, Nothing)
            End If

            'проверка объема часов в ИУП от объема в РУП по семестрам
            With objRow
                isWrite = False
                indUP = 0
                lstUP = New List(Of String)
                lstCodeObj = New List(Of Integer)
                lstValue4UP = New List(Of String)
                Dim lstCodeObjIUP As New List(Of Integer)
                Dim lstCodeObjIUP4Sem As New List(Of Integer)
                Dim lstSemIUP As New Dictionary(Of Integer, List(Of Integer))
                Dim CodeObjs As dsSOLBEFEN.ПланыНовыеЧасыRow()
                ' Semester numbers of the fRUP row come from rows with hours type 1 and positive
                ' course and semester, in course-then-semester order. Example: with fRUP.CountI =
                ' 2, course 3 semester 1 gives (3 − 1) × 2 + 1 = 5.
                CodeObjs = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objRow.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and КодВидаРаботы=" & If(fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ, CInt(HoursType.Нагрузка), CInt(ViewWorks.trudoem)), "Курс ASC, Семестр ASC")
                For Each CodeObj In CodeObjs
                    lstCodeObjIUP4Sem.Add((CodeObj.Курс - 1) * fRUP.CountI + CodeObj.Семестр)
                Next
                For Each Sem In lstCodeObjIUP4Sem
                    ' OldValueSem becomes text such as "1, 2, 5"; it was emptied with the other
                    ' per-row state above.
                    OldValueSem = OldValueSem & If(OldValueSem = "", "", ", ") & Sem
                Next

                ' MaxCountSem ends as the longest semester list among the fRUP row and all matched
                ' workspaces, so positions present only in a workspace are still visited below.
                Dim MaxCountSem = lstCodeObjIUP4Sem.Count
                For Each objWS As clsWorkSpace In lstWS_IUP
                    lstUP.Add(objWS.PRow.ИмяФайла)
                    lstCodeObjIUP.Add(0)
                    Dim objRowUP As dsSOLBEFEN.ПланыСтрокиRow = GetObjectByName(objRow, objWS.plds.ПланыСтроки)
                    If objRowUP Is Nothing OrElse GetValueIsDBNull(objRowUP("ЧасовИзучено")) > 0 Then
                        indUP += 1
                    Else
                        Dim lstCodeObjUP As dsSOLBEFEN.ПланыНовыеЧасыRow() = objWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" & objRowUP.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and КодВидаРаботы=" & If(fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ, CInt(HoursType.Нагрузка), CInt(ViewWorks.trudoem)), "Курс ASC, Семестр ASC")
                        Dim lstCodeObjUP4Sem As New List(Of Integer)
                        For Each CodeObj In lstCodeObjUP
                            lstCodeObjUP4Sem.Add((CodeObj.Курс - 1) * fRUP.CountI + CodeObj.Семестр)
                        Next
                        MaxCountSem = Math.Max(MaxCountSem, lstCodeObjUP4Sem.Count)
                        ' lstSemIUP is keyed by workspace position and gets an entry for each
                        ' matched workspace, an empty list when it has no semesters.
                        lstSemIUP.Add(indUP, lstCodeObjUP4Sem)
                        lstCodeObjIUP.Item(indUP) = objRowUP.Код
                        indUP += 1
                    End If

                Next
                'проверка объема часов по семестрам в ИУП от объема в РУП
                Dim iCounyIUP As Integer = lstWS_IUP.Count - 1
                ' Semester lists are compared as joined text, so contents and order must both
                ' agree; an unmatched workspace is shown only as " сем.".
                indUP = 0
                While indUP <= iCounyIUP
                    NewValue = ""
                    If lstSemIUP.ContainsKey(indUP) Then
                        For Each Sem In lstSemIUP(indUP)
                            NewValue = NewValue & If(NewValue = "", "", ", ") & Sem
                        Next
                        If NewValue <> OldValueSem Then
                            isWrite = True
                            isCheck = False
                        End If
                    End If
                    lstValue4UP.Add(NewValue & " сем.")
                    indUP += 1
                End While
                If isWrite Then
                    Dim NameObj As String = If(objRow.ТипОбъекта <> 6, LCase(Me(objRow.ТипОбъекта, 3)), "ГИА")
                    ' Check index 6 reports the semester mismatch against the ПланыНовыеЧасы
                    ' table, passing each workspace's object code in lstCodeObjIUP.
                    AddNewCheckRow(fRUP.PlanDS.ПланыНовыеЧасы.TableName, 5, NameCheck(5) & " " & NameObj & " " & objRow.ДисциплинаКод & " """ & objRow.Дисциплина & """", 6, "Несоответствие семестра", objRow.Код, OldValueSem & " сем.", lstUP, lstCodeObj, lstValue4UP, objRow.Код, lstCodeObjIUP, Nothing, Nothing)
                End If
                'проверка объема часов по семестрам в из РУП в ИУП
                For Indx As Integer = 0 To MaxCountSem - 1
                    ' A position is checked in detail when the fRUP row has no semester there or
                    ' its semester there is at or after fImestr. Example: fImestr = 3 and fRUP
                    ' semesters 1, 2, 5 leave only the third position (semester 5) and any later
                    ' workspace-only positions.
                    If Indx >= lstCodeObjIUP4Sem.Count OrElse lstCodeObjIUP4Sem.Item(Indx) >= fImestr Then
                        CheckHAndWInImestr(lstWS_IUP, objRow, lstCodeObjIUP4Sem, lstSemIUP, Indx, If(fRUP.IsWithoutZE OrElse objRow.СчитатьБезЗЕТ, CInt(HoursType.Нагрузка), CInt(ViewWorks.trudoem)), isCheck)
                        For Each objCtrl As CControlType In fRUP.Plan.ControlsColl
                            ' Each control form in fRUP.Plan.ControlsColl is checked with isCtrl
                            ' True, so a mismatch is reported as a control-form count.
                            CheckHAndWInImestr(lstWS_IUP, objRow, lstCodeObjIUP4Sem, lstSemIUP, Indx, objCtrl.Code, isCheck, True)
                        Next
                        For Each objKod As Integer In lstHoursType
                            CheckHAndWInImestr(lstWS_IUP, objRow, lstCodeObjIUP4Sem, lstSemIUP, Indx, objKod, isCheck)
                        Next
                        ' AndAlso binds tighter than OrElse: weeks are checked for type 3 rows
                        ' without РассредПрактика, and for type 6 rows.
                        If objRow.ТипОбъекта = 3 AndAlso Not objRow.РассредПрактика OrElse objRow.ТипОбъекта = 6 Then 'для ГОС и ГИА рассчитываем недели
                            CheckHAndWInImestr(lstWS_IUP, objRow, lstCodeObjIUP4Sem, lstSemIUP, Indx, CInt(ViewWorks.num_weeks), isCheck)
                        End If
                    End If
                Next

            End With
        Next
    End Sub
    'проверка количества часов и недель по семестрам РУП и ИУП
    Private Sub CheckHAndWInImestr(ByVal lstWS_IUP As List(Of clsWorkSpace), ByVal objRow As dsSOLBEFEN.ПланыСтрокиRow, ByVal vImestr As List(Of Integer), ByVal vImestrsIUP As Dictionary(Of Integer, List(Of Integer)), ByVal vIndexIm As Integer, ByVal vHoursType As Integer, ByRef isCheck As Boolean, Optional isCtrl As Boolean = False)
        ' Compares one semester position vIndexIm of objRow for one work type between the fRUP
        ' plan and each workspace, adding a single check row that lists every workspace when any
        ' amount differs.
        With objRow
            Dim isWrite As Boolean = False
            Dim lstUP As New List(Of String)
            Dim lstValue4UP As New List(Of Integer)
            Dim lstValue4TypeObj As New List(Of String)
            Dim lstCodeObj As New List(Of Integer)
            Dim lstCodeObj4Kurs As New List(Of Integer)
            Dim lstCodeObj4Sem As New List(Of Integer)
            Dim CodeObjs As dsSOLBEFEN.ПланыНовыеЧасыRow()
            Dim CodeObjIUP As Integer = 0
            Dim NewValue As Single = 0
            Dim Kurs As Integer
            Dim Sem As Integer
            Dim OldValue As String = ""
            ' The reference value comes from the fRUP semester at this position; past the end of
            ' the fRUP list, NewValue stays 0 and OldValue empty unless the workspace branch below
            ' fills them.
            If vIndexIm < vImestr.Count Then
                OldValue = vImestr.Item(vIndexIm)
                'семестр
                Kurs = (vImestr.Item(vIndexIm) - 1) \ fRUP.CountI + 1
                ' Back from an absolute semester: with CountI = 2 and semester 5, Kurs = (5 − 1) \
                ' 2 + 1 = 3 and Sem = 5 − 2 × 2 = 1.
                Sem = vImestr.Item(vIndexIm) - (Kurs - 1) * fRUP.CountI
                CodeObjs = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objRow.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & Sem & " and КодВидаРаботы=" & vHoursType, "Курс ASC, Семестр ASC")
                If CodeObjs.Length > 0 Then
                    CodeObjIUP = CodeObjs(0).Код
                    ' Only the first matching row is read. Weeks turn into days at six per week,
                    ' so 2 weeks and 3 days give 2 × 6 + 3 = 15; other types use Количество.
                    NewValue = If(vHoursType <> CInt(ViewWorks.num_weeks), GetValueIsDBNull(CodeObjs(0)("Количество")), GetValueIsDBNull(CodeObjs(0)("Недель")) * 6 + GetValueIsDBNull(CodeObjs(0)("Дней")))
                End If

            End If
            Dim indUP As Integer = 0
            'проверяемый вид и его значение для семестросодержащих объектов учебного процесса (ИУП, ТМ)
            Dim vCodeObjIUP As Integer
            ' Unit suffix for messages: з.е. for credit units, нед. for weeks, час. for other work
            ' types, and шт. whenever a control form is checked.
            Dim str As String = ""
            If Not isCtrl Then
                Select Case vHoursType
                    Case CInt(ViewWorks.trudoem)
                        str = " з.е."
                    Case CInt(ViewWorks.num_weeks)
                        str = " нед."
                    Case Else
                        str = " час."

                End Select
            Else
                str = " шт."
            End If


            ' Every workspace first gets default entries, so all six lists stay aligned with
            ' indUP, including workspaces that are skipped.
            For Each objWS As clsWorkSpace In lstWS_IUP
                Dim vValue1UP As Single = 0
                lstUP.Add(objWS.PRow.ИмяФайла)
                lstValue4UP.Add(0)
                lstCodeObj.Add(0)
                lstValue4TypeObj.Add("отсутствует")
                lstCodeObj4Kurs.Add(0)
                lstCodeObj4Sem.Add(0)
                Dim objRowUP As dsSOLBEFEN.ПланыСтрокиRow = GetObjectByName(objRow, objWS.plds.ПланыСтроки)
                If objRowUP Is Nothing OrElse GetValueIsDBNull(objRowUP("ЧасовИзучено")) > 0 Then
                    indUP += 1
                Else
                    If vImestrsIUP.ContainsKey(indUP) Then
                        Dim isSemNoEquals As Boolean = False


                        ' When the two lists differ in length, which list reaches this position
                        ' decides the semester. If both reach it, the workspace semester is used,
                        ' but the comparison is skipped when that semester differs from the fRUP
                        ' one yet appears elsewhere in the fRUP list.
                        If vImestr.Count <> vImestrsIUP(indUP).Count Then
                            If vIndexIm < vImestrsIUP(indUP).Count AndAlso vIndexIm < vImestr.Count Then
                                vCodeObjIUP = vImestrsIUP(indUP).Item(vIndexIm)
                                If vImestr.Item(vIndexIm) <> vImestrsIUP(indUP).Item(vIndexIm) Then
                                    If vImestr.Contains(vImestrsIUP(indUP).Item(vIndexIm)) Then isSemNoEquals = True
                                End If
                            ElseIf vIndexIm < vImestr.Count Then
                                If vImestrsIUP(indUP).Contains(vImestr.Item(vIndexIm)) Then vCodeObjIUP = vImestr.Item(vIndexIm) Else isSemNoEquals = True
                            ElseIf vIndexIm < vImestrsIUP(indUP).Count Then
                                vCodeObjIUP = vImestrsIUP(indUP).Item(vIndexIm)
                                OldValue = vCodeObjIUP
                                If vImestr.Contains(vImestrsIUP(indUP).Item(vIndexIm)) Then
                                    'нет семестров не рассчитываем, но если их можно заменить то пересчитываем
                                    'семестр
                                    Kurs = (vImestrsIUP(indUP).Item(vIndexIm) - 1) \ fRUP.CountI + 1
                                    Sem = vImestrsIUP(indUP).Item(vIndexIm) - (Kurs - 1) * fRUP.CountI
                                    CodeObjs = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & objRow.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & Sem & " and КодВидаРаботы=" & vHoursType, "Курс ASC, Семестр ASC")
                                    If CodeObjs.Length > 0 Then
                                        CodeObjIUP = CodeObjs(0).Код
                                        NewValue = If(vHoursType <> CInt(ViewWorks.num_weeks), GetValueIsDBNull(CodeObjs(0)("Количество")), GetValueIsDBNull(CodeObjs(0)("Недель")) * 6 + GetValueIsDBNull(CodeObjs(0)("Дней")))
                                    End If
                                End If
                            Else
                                ' Neither list reaches this position, so nothing is read.
                                isSemNoEquals = True
                            End If
                        Else
                            ' Equal lengths: the workspace semester at this position is used as
                            ' is, even when the fRUP semester there differs.
                            If vIndexIm < vImestrsIUP(indUP).Count Then vCodeObjIUP = vImestrsIUP(indUP).Item(vIndexIm) Else isSemNoEquals = True
                        End If
                        ' A skipped workspace keeps vValue1UP = 0, so it is flagged whenever
                        ' NewValue is nonzero.
                        If Not isSemNoEquals Then
                            Kurs = (vCodeObjIUP - 1) \ fRUP.CountI + 1
                            Sem = vCodeObjIUP - (Kurs - 1) * fRUP.CountI
                            ' Kurs and Sem are recomputed from the chosen semester, and the
                            ' workspace's own object code is used in the query.
                            Dim CodeObjsUP As dsSOLBEFEN.ПланыНовыеЧасыRow() = objWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" & objRowUP.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & Sem & " and КодВидаРаботы=" & vHoursType, "Курс ASC, Семестр ASC")
                            If CodeObjsUP.Length > 0 Then
                                ' lstValue4UP holds the code of the workspace hours row, not its
                                ' amount.
                                lstValue4UP.Item(indUP) = CodeObjsUP(0).Код
                                vValue1UP = If(vHoursType <> CInt(ViewWorks.num_weeks), GetValueIsDBNull(CodeObjsUP(0)("Количество")), GetValueIsDBNull(CodeObjsUP(0)("Недель")) * 6 + GetValueIsDBNull(CodeObjsUP(0)("Дней")))
                            End If
                            If vHoursType = CInt(ViewWorks.num_weeks) AndAlso CodeObjsUP.Length > 0 Then
                                ' Week text shows weeks and days separately, such as "2 нед. 3
                                ' дн.", leaving out any zero part.
                                lstValue4TypeObj.Item(indUP) = If(GetValueIsDBNull(CodeObjsUP(0)("Недель")) > 0, GetValueIsDBNull(CodeObjsUP(0)("Недель")) & str & " ", "") & If(GetValueIsDBNull(CodeObjsUP(0)("Дней")) > 0, GetValueIsDBNull(CodeObjsUP(0)("Дней")) & " дн.", "")
                            ElseIf vValue1UP <> 0 Then
                                lstValue4TypeObj.Item(indUP) = vValue1UP & str
                            Else
                                lstValue4TypeObj.Item(indUP) = "отсутствует"
                            End If
                            lstCodeObj.Item(indUP) = objRowUP.Код
                            lstCodeObj4Kurs.Item(indUP) = Kurs
                            lstCodeObj4Sem.Item(indUP) = Sem

                        End If
                    End If

                    ' For weeks both sides are day totals from the same formula, so 1 week 6 days
                    ' (12) equals 2 weeks 0 days (12) and is not flagged.
                    If vValue1UP <> NewValue Then
                        isWrite = True
                        isCheck = False
                    End If
                    indUP = indUP + 1
                End If
            Next

            ' Check index 7 is credit units, 9 weeks, 8 other hours and 24 control forms; a code
            ' with no reference row leaves the parentheses empty.
            If isWrite Then
                Dim NameObj As String = If(objRow.ТипОбъекта <> 6, LCase(Me(objRow.ТипОбъекта, 3)), "ГИА")
                Dim prCheck = ""
                Dim indCheck = 0
                If Not isCtrl Then
                    Select Case vHoursType
                        Case CInt(ViewWorks.trudoem)
                            prCheck = "Несоответствие з.е., "
                            indCheck = 7
                        Case CInt(ViewWorks.num_weeks)
                            prCheck = "Несоответствие недель, "
                            indCheck = 9
                        Case Else
                            prCheck = "Несоответствие часов (" & fRUP.PlanDS.СправочникВидыРабот.FindByКод(vHoursType)?.Аббревиатура & "), "
                            indCheck = 8
                    End Select
                Else
                    prCheck = "Несоответствие форм контроля (" & fRUP.PlanDS.СправочникВидыРабот.FindByКод(vHoursType)?.Аббревиатура & "), "
                    indCheck = 24
                End If
                ' The fRUP value shown reuses the last fRUP query, so in the workspace-only case
                ' it reflects the semester reread above; a NewValue of 0 is reported as
                ' отсутствует.
                Dim vNewValue As String = If(vHoursType <> ViewWorks.num_weeks, NewValue & str, If(CodeObjs IsNot Nothing AndAlso CodeObjs.Length > 0 AndAlso GetValueIsDBNull(CodeObjs(0)("Недель")) > 0, GetValueIsDBNull(CodeObjs(0)("Недель")) & str & " ", "") & If(CodeObjs IsNot Nothing AndAlso CodeObjs.Length > 0 AndAlso GetValueIsDBNull(CodeObjs(0)("Дней")) > 0, GetValueIsDBNull(CodeObjs(0)("Дней")) & " дн.", ""))
                AddNewCheckRow(fRUP.PlanDS.ПланыНовыеЧасы.TableName, 5, NameCheck(5) & " " & NameObj & " " & objRow.ДисциплинаКод & " """ & objRow.Дисциплина & """", indCheck, prCheck & OldValue & " сем.", CodeObjIUP, If(NewValue <> 0, vNewValue, "отсутствует"), lstUP, lstValue4UP, lstValue4TypeObj, objRow.Код, lstCodeObj, lstCodeObj4Kurs, lstCodeObj4Sem)
            End If
        End With

    End Sub
#End Region
#End Region

End Class
