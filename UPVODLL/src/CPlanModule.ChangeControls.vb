' Keeps the control-form columns of the plan grid rows and the matching hour rows in
' ПланыНовыеЧасы in step. The row-level ChangeControls reads one control type's semester string
' from a grid row. It resets that type's non-session hour rows, recounts them from the string's
' characters, then rebuilds the string from the surviving rows and writes it back. It then passes
' the result to sibling rows that must share controls, and upwards by calling FillControls on the
' parent and recounting it. UpdateCxcFK and the ID overload are entry points that resolve control
' types and grid rows before calling it, while ChangeControlsPereatt syncs the re-attestation flag
' column with the same sibling propagation.
Imports UPVODLL.CPlan
Imports SOLBEFEN.Global
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Partial Public Class CPlanModule

#Region "Изменение контролей после добавления строк комплексных ФК"

    ''' <summary>
    ''' Recounts controls for each control type named by a complex FK against each plan line that
    ''' has a complex FK line with a course; both lists are de-duplicated first so each pair is
    ''' processed once.
    ''' </summary>
    Public Sub UpdateCxcFK()
        Dim dt As New List(Of CControlType)
        For Each keyRowKomplFK As SOLBEFEN.dsSOLBEFEN.КомплексныеФКRow In RUP.PlanDS.КомплексныеФК.Select("КодВидаРабот is not null")
            ' Work-type codes that ControlType does not resolve to an object are skipped.
            Dim vContr As CControlType = RUP.ModulPlan.ParentPlan.ControlType(keyRowKomplFK.КодВидаРабот)
            If Not vContr Is Nothing AndAlso Not dt.Contains(vContr) Then
                dt.Add(vContr)
            End If
        Next

        Dim dtObj As New List(Of Integer)

        For Each keyRowStrokiKomplFK As SOLBEFEN.dsSOLBEFEN.Строки_КомплексныеФКRow In RUP.PlanDS.Строки_КомплексныеФК.Select("КодСтроки is not null AND Курс is not null")
            If Not dtObj.Contains(keyRowStrokiKomplFK.КодСтроки) Then
                dtObj.Add(keyRowStrokiKomplFK.КодСтроки)
            End If
        Next

        ' The calls form a full cross product, so with 2 types and 3 lines ChangeControls runs 6
        ' times, whether or not a given type and line are linked.
        For Each vContr As CControlType In dt
            For Each objId As Integer In dtObj
                ChangeControls(vContr, objId)
            Next
        Next

    End Sub


#End Region

#Region "Пересчет контролей"
    ''' <summary>
    ''' Maps a ПланыСтроки key to the grid row at its nesting level and delegates to the row
    ''' overload; nothing happens if the key is unknown or the level table has no non-empty row with
    ''' that ID.
    ''' </summary>
    Public Sub ChangeControls(ByVal vContr As CControlType, ByVal rowId As Integer)
        Dim rowLevelObjs As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(rowId)
        If Not rowLevelObjs Is Nothing Then
            Dim lLevel As Integer = GetValueIsDBNull(rowLevelObjs.Item("УровеньВложения"))
            ' A stored level of 0 is looked up in the level-1 table.
            If lLevel = 0 Then lLevel = 1
            Dim rowPlans As DataRow() = RUP.ModulPlan.Item(lLevel).Select("ID=" & rowLevelObjs.Код & " and IsNotEmpty=true")
            If rowPlans.Length > 0 Then
                ChangeControls(vContr, rowPlans(0))
            End If
        End If
    End Sub

    Public Sub ChangeControls(ByVal vContr As CControlType, ByVal row As DataRow)
        Dim ControlsArray As String
        Dim dCount As Integer
        Dim RowCtrl As DataRow = Nothing

        Dim IDParent As Long
        Dim levelnum As Integer

        ' Stars only mark complex FK and are stripped before parsing; they are re-added when the
        ' text is rebuilt below.
        ControlsArray = CStr(GetStrValueIsDBNull(row(vContr.ExtShortName)).Replace("*", ""))

        ' Rows with an empty Name are left untouched, with no propagation to siblings or parents
        ' either.
        If row.Item("Name").ToString <> "" Then

            IDParent = CLng(GetValueIsDBNull(row.Item("IDParent")))
            levelnum = CInt(row.Item("LevelNum"))
            If Not ControlsArray Is Nothing Then

                ' Every plain (non-session, not re-attested) row of this control type is first set
                ' to zero so the counting loop below rebuilds counts from scratch; rows still at
                ' zero afterwards are deleted.
                Dim rowCtrls() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = CType(fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and IsNull(Сессия,0)=0 and Переаттестовано=false"), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
                For Each rowCtrlItem As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rowCtrls
                    rowCtrlItem.Количество = 0
                    ' The row's absolute semester is (Курс - 1) * CountI + Семестр; if its code no
                    ' longer occurs in the string, this control's session rows for that course are
                    ' zeroed too and their session data refreshed.
                    If InStr(ControlsArray, GetStrImestrNum((GetValueIsDBNull(rowCtrlItem.Item("Курс")) - 1) * CountI + GetValueIsDBNull(rowCtrlItem.Item("Семестр")))) = 0 Then

                        Dim rowCtrlSes() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = CType(fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and IsNull(Курс,0)=" & rowCtrlItem.Курс & " and IsNull(Сессия,0)>0 and Переаттестовано=false"), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
                        For Each rowCtrlSes2 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rowCtrlSes
                            rowCtrlSes2.Количество = 0
                            UpdateControlsSes(vContr, row, rowCtrlSes2.Курс, rowCtrlSes2.Сессия, 0, False)
                            If RUP.Settings.AutoRaspControlHours Then FillSessionCtrlHours(CInt(row.Item("ID")), CInt(row.Item("LevelNum")), rowCtrlSes2.Курс, rowCtrlSes2.Сессия, False)
                        Next
                    End If
                Next

                ' Each character names one control in one absolute semester, so a repeated
                ' character adds one more to the same semester.
                For num2 As Integer = 1 To ControlsArray.Length
                    dCount = GetNumImestrStr(UCase(ControlsArray(num2 - 1)))
                    If num2 < ControlsArray.Length Then
                        ' When the plan has at least 10 semesters, "1" followed by "0" is read as
                        ' semester 10 instead of semester 1.
                        If ControlsArray(num2 - 1) = "1" And ControlsArray(num2) = "0" And CountC * CountI >= 10 Then
                            dCount = 10
                        End If
                    End If
                    ' Splits the absolute semester into course and semester within the course:
                    ' with CountI = 2, semester 5 gives lKurs = (4 \ 2) + 1 = 3 and dCount = 5 - 2
                    ' * 2 = 1.
                    Dim lKurs As Integer = ((dCount - 1) \ fRUP.CountI) + 1
                    dCount = dCount - (lKurs - 1) * fRUP.CountI

                    Dim flag As Boolean = False
                    RowCtrl = Nothing

                    ' For control codes 4 and 5 only rows still at zero are reused, so each repeat
                    ' of the character gets its own row instead of a higher count.
                    rowCtrls = CType(fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and Курс=" & lKurs & " and Семестр=" & dCount & " and IsNull(Сессия,0)=0" & If(vContr.Code = 4 Or vContr.Code = 5, " and IsNull(Количество,0)=0", "")), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
                    ' This count also covers session and re-attested rows, and it is compared with
                    ' MaxCountInIMestr to cap how many rows one course and semester may hold.
                    Dim pereattsCount As Integer = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and Курс=" & lKurs & " and Семестр=" & dCount).Length
                    ' A new row is created only for a course and semester inside the plan's range;
                    ' characters outside it are ignored.
                    If rowCtrls.Length = 0 AndAlso lKurs > 0 AndAlso lKurs <= CountC AndAlso dCount > 0 AndAlso dCount <= CountI AndAlso pereattsCount < vContr.MaxCountInIMestr Then
                        Dim row2 As DataRow = fRUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow

                        row2.Item("КодОбъекта") = row.Item("ID")
                        row2.Item("КодВидаРаботы") = vContr.Code
                        row2.Item("КодТипаЧасов") = HoursForm.Лекции
                        row2.Item("Курс") = SetValueIsDBNull(lKurs)
                        row2.Item("Семестр") = SetValueIsDBNull(dCount)
                        row2.Item("Сессия") = SetValueIsDBNull(0)
                        ' A new row starts at 1, and flag marks it so the increment below does not
                        ' count it twice.
                        row2.Item("Количество") = 1
                        row2.Item("Переаттестовано") = False
                        fRUP.PlanDS.ПланыНовыеЧасы.Rows.Add(row2)

                        If fRUP.flagForMINOTIX Then
                            AddDistr(CType(row2.Item("Код"), Integer), CType(GetValueIsDBNull(row.Item("Kaf")), Integer), 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
                        End If
                        flag = True
                        RowCtrl = row2
                    ElseIf rowCtrls.Length > 0 Then
                        RowCtrl = rowCtrls(0)
                    End If
                    If RowCtrl IsNot Nothing Then
                        ' A reused row was reset to zero above, so after the loop its Количество
                        ' equals the number of times its semester occurs in the string.
                        If Not flag Then RowCtrl.Item("Количество") = GetValueIsDBNull(RowCtrl.Item("Количество")) + 1

                        ' Except for Раздел_рекурсия and Практики_3 objects, the count is clipped
                        ' to MaxCountInIMestr.
                        If row.Item("TypeObject") <> TypeObject.Раздел_рекурсия And row.Item("TypeObject") <> TypeObject.Практики_3 And GetValueIsDBNull(RowCtrl.Item("Количество")) > vContr.MaxCountInIMestr Then
                            RowCtrl.Item("Количество") = vContr.MaxCountInIMestr
                        End If
                        ' Codes 4 and 5 need a distribution row without a department; one is added
                        ' when it is missing.
                        If (vContr.Code = 4) Or (vContr.Code = 5) Then
                            If fRUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowCtrl.Item("Код") & " and IsNull(КодКафедры,0)=0").Length = 0 Then
                                AddDistr(CType(RowCtrl.Item("Код"), Integer), 0, 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
                            End If
                        End If
                    End If
                Next
            End If

            ' Sorting by course and semester makes the rebuilt text list semesters in order,
            ' whatever order they were typed in: a string naming semester 3 and then 1 comes back
            ' as 1 then 3.
            Dim rowsCtrls As DataRow() = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and IsNull(Сессия,0)=0 and Переаттестовано=false", "Курс ASC, Семестр ASC")
            Dim текстязч As String = "" ' № семестров, зачетных по часам
            For Each rowNewCtrH As DataRow In rowsCtrls
                If GetValueIsDBNull(rowNewCtrH.Item("Количество")) > 0 Then
                    Dim Kurs As Integer = CInt(rowNewCtrH.Item("Курс"))
                    Dim Semestr As Integer = CInt(rowNewCtrH.Item("Семестр"))
                    Dim nn2 As Integer = (Kurs - 1) * CountI + Semestr
                    For jj As Integer = 1 To CInt(GetValueIsDBNull(rowNewCtrH.Item("Количество")))
                        текстязч = текстязч & GetStrImestrNum(nn2)
                    Next
                    ' One star follows a semester's codes when any complex FK line of this object
                    ' in that course (and semester, when CountS is 0) belongs to a complex FK of
                    ' this control type.
                    If RUP.Settings.MarkingCxcFK Then
                        Dim rowsCxcFK As SOLBEFEN.dsSOLBEFEN.Строки_КомплексныеФКRow() = CType(RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК is not null AND КодСтроки=" & row.Item("ID") & " AND Курс=" & Kurs & If(RUP.CountS = 0, " AND Семестр=" & Semestr, "")), SOLBEFEN.dsSOLBEFEN.Строки_КомплексныеФКRow())
                        For Each rowCxcFK As SOLBEFEN.dsSOLBEFEN.Строки_КомплексныеФКRow In rowsCxcFK
                            If RUP.PlanDS.КомплексныеФК.Select("Код=" & rowCxcFK.Item("КодКомплекснойФК") & " AND КодВидаРабот=" & vContr.Code).Length > 0 Then
                                текстязч = текстязч & "*"
                                Exit For
                            End If
                        Next
                    End If


                    ' For Практика, Государственная_ИА, Итоговая_аттестация with TypePr
                    ' Защита_рабочей_программы, and Раздел rows with IsDiff set or with session
                    ' lecture contact hours in this course, plans with ZaochF or asZaochF also
                    ' refresh session or semester control hours.
                    If ((row.Item("TypeObject") = TypeObject.Практика) Or (row.Item("TypeObject") = TypeObject.Государственная_ИА) Or ((row.Item("TypeObject") = TypeObject.Итоговая_аттестация) And (GetValueIsDBNull(row.Item("TypePr")) = CNs.Защита_рабочей_программы)) Or ((row.Item("TypeObject") = TypeObject.Раздел) And (row.Item("IsDiff") Or fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & HoursType.Часы_контактной_работы & " and КодТипаЧасов=" & HoursForm.Лекции & " and Курс=" & Kurs & " and IsNull(Сессия,0)>0 and Количество>0").Length > 0))) Then
                        If RUP.ZaochF OrElse RUP.asZaochF Then
                            If CountS > 0 Then
                                ' With sessions, the session numbered CountS is the one updated.
                                UpdateControlsSes(vContr, row, Kurs, CountS, 0, False)
                                If RUP.Settings.AutoRaspControlHours Then FillSessionCtrlHours(CInt(row.Item("ID")), CInt(row.Item("LevelNum")), Kurs, CountS, False)
                            Else
                                If RUP.Settings.AutoRaspControlHours Then FillImestrCtrlHoursZ(CInt(row.Item("ID")), CInt(row.Item("LevelNum")), Kurs, Semestr, False)
                            End If
                        End If
                    End If
                Else
                    ' Rows left at zero match no character of the string any more.
                    rowNewCtrH.Delete() 'Удаление из ПланыНовыеЧасы
                End If
            Next
            ' Writing back the normalised text leaves the column and the hour rows in agreement
            ' after the call.
            row.Item(vContr.ExtShortName) = текстязч
            Dim rowParent As DataRow = Nothing

            If levelnum > 1 Then
                rowParent = Me(levelnum - 1).Rows.Find(IDParent)
            End If
            ' When the plan requires equal controls among alternatives, the text is copied to
            ' every non-empty sibling with the same parent, except Практики_3 objects, and each
            ' sibling is recounted by a recursive call.
            If row.Item("VidObject") = VidObject.Дисциплина_практика AndAlso row.Item("TypeObject") <> TypeObject.Раздел_рекурсия AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow.Item("IsNotEqualsCtrl")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row.Item("PzType")) = 0 Then
                Dim rowPlans As DataRow() = Me(levelnum).Select("ID<>" & row.Item("ID") & " AND IDParent=" & IDParent & " AND IsNotEmpty=true AND TypeObject <> " & TypeObject.Практики_3)
                For Each rowPlan As DataRow In rowPlans
                    rowPlan.Item(vContr.ExtShortName) = row.Item(vContr.ExtShortName)
                    ChangeControls(vContr, rowPlan)
                Next
            End If

            ' Rows below the top level that are not sections refresh their parent's controls with
            ' FillControls and then recount the parent the same way, so the change climbs level by
            ' level.
            If (levelnum > 1) And (row.Item("VidObject") <> VidObject.Раздел) Then
                FillControls(CInt(IDParent), levelnum - 1, vContr, False)
                rowParent = Me(levelnum - 1).Rows.Find(IDParent)
                If Not rowParent Is Nothing Then
                    ChangeControls(vContr, rowParent)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Synchronises the re-attestation flag column, the control's short name plus "P", with this
    ''' control type's row whose Курс is empty or 0.
    ''' </summary>
    Public Sub ChangeControlsPereatt(ByVal vContr As CControlType, ByVal row As DataRow)
        Dim rowPereatt As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = CType(fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Item("ID") & " and КодВидаРаботы=" & vContr.Code & " and IsNull(Курс,0)=0"), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
        If rowPereatt.Length > 0 Then
            ' An existing row takes the flag's value and is deleted when the flag is off.
            rowPereatt(0).Переаттестовано = GetValueIsDBNull(row.Item(vContr.ExtShortName & "P"))
            If Not GetValueIsDBNull(row.Item(vContr.ExtShortName & "P")) Then
                rowPereatt(0).Delete()
            End If
        Else
            ' When no such row exists, a set flag creates one through AddContrl with course,
            ' semester and session 0, count 1 and re-attestation on.
            If GetValueIsDBNull(row.Item(vContr.ExtShortName & "P")) Then
                AddContrl(row.Item("ID"), 0, 0, 0, vContr.Code, 1, True)
            End If
        End If

        ' Uses the same sibling propagation as ChangeControls, but without the Раздел_рекурсия
        ' exclusion, and reads the level and parent from the row itself.
        If ((row.Item("VidObject") = VidObject.Дисциплина_практика) AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow.Item("IsNotEqualsCtrl")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row.Item("PzType")) = 0) Then
            Dim rowPlans1 As DataRow() = Me(row.Item("LevelNum")).Select("ID<>" & row.Item("ID") & " and IDParent=" & row.Item("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Практики_3)
            For Each rowPlan As DataRow In rowPlans1
                rowPlan.Item(vContr.ExtShortName & "P") = row.Item(vContr.ExtShortName & "P")
                ChangeControlsPereatt(vContr, rowPlan)
            Next
        End If
    End Sub

#End Region


End Class
