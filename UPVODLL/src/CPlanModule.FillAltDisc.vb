' Keeps the alternative rows of an elective discipline group in step with the elective row that
' heads it, in the per-level tables returned by Item(level). Each parameterless FillXxxAltDisc
' method walks levels 2 through fRUP.CountLevel and picks the elective rows there. It hands each
' one to a per-row overload, which finds its siblings under the same IDParent. That overload calls
' a two-row overload, which copies one group of values and then runs the matching Change method on
' the alternative. FillAltDisc and FillAltDiscs bundle these groups behind flags, pulling values
' into one alternative or pushing them out from one elective, and ChangeET does the same
' propagation for a single edited ET cell.
Imports SOLBEFEN.Global, System.Data.Common, System.Data.SqlClient, DevExpress.XtraRichEdit.Model, DevExpress.XtraPrinting.XamlExport, VB = Microsoft.VisualBasic

Partial Public Class CPlanModule

    ''' <summary>
    ''' Copies the grid row's Subject into ПредметнаяОбласть of the ПланыСтроки row whose primary
    ''' key equals row("ID"); a null row or a key with no match changes nothing.
    ''' </summary>
    Public Sub ChangeSubject(ByVal row As DataRow)
        If row Is Nothing Then Return
        Dim rowPl = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
        If rowPl IsNot Nothing Then rowPl("ПредметнаяОбласть") = row("Subject")
    End Sub

    ''' <summary>
    ''' Same lookup as ChangeSubject, but copies Level into Уровень.
    ''' </summary>
    Public Sub ChangeLevel(ByVal row As DataRow)
        If row Is Nothing Then Return
        Dim rowPl = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
        If rowPl IsNot Nothing Then rowPl("Уровень") = row("Level")
    End Sub

    ''' <summary>
    ''' Stores an edit to one ETn cell of a plan row and, for an elective whose alternatives must
    ''' stay equal, repeats it on each alternative; rows with an empty Name are ignored.
    ''' </summary>
    Public Sub ChangeET(ByVal vColumnName As String, ByVal vRow As DataRow)
        Dim vНомерКурса, vНомерСессии As Integer
        Dim vNewValue As Decimal = 0
        Dim vColumnNameStart As String = vColumnName
        If vRow("Name").ToString <> "" Then
            vRow(vColumnName) = SetValueIsDBNull(vRow(vColumnName))
            vNewValue = CDec(GetValueIsDBNull(vRow(vColumnName)))
            ' Removing "ET" leaves the flat position, which is split into course and session with
            ' CountI sessions per course: with CountI = 3, ET5 gives course (5-1)\3+1 = 2 and
            ' session 5-(2-1)*3 = 2. A name that is not ET followed by a number fails this
            ' implicit conversion.
            Dim vPosEndET As Integer = Replace(vColumnName, "ET", "")
            vНомерКурса = (vPosEndET - 1) \ CountI + 1
            vНомерСессии = vPosEndET - (vНомерКурса - 1) * CountI
            ' For a nested row, the parent's summing row one level up is refreshed for the same
            ' course and session before this row's value goes through UpdateET.
            If vRow("LevelNum") > 1 Then FillETImestr(vRow("IDParent"), vRow("LevelNum") - 1, vНомерКурса, vНомерСессии, False) 'проверяем суммирующую строку
            UpdateET(vRow("ID"), vNewValue, vНомерКурса, vНомерСессии, Nothing, False)

            ' The row's pending edit is closed before any sibling is changed.
            vRow.EndEdit()

            ' Propagation happens only for a vsInVuZObject row with PzType vtNone that is neither
            ' multiselect nor DVnotEquals, and only while the plan's IsNotEqualsOther parameter is
            ' not set.
            If vRow("VidObject") = VidObject.vsInVuZObject _
            AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) _
            AndAlso Not IsMultiselect(vRow) _
            AndAlso Not IsDVnotEquals(vRow) _
            AndAlso GetValueIsDBNull(vRow("PzType")) = PzType.vtNone Then
                ' Siblings are the other non-empty rows at this level under the same IDParent,
                ' excluding vtUpOP. Each gets the value and goes through ChangeET itself, so its
                ' parent's summing row and UpdateET run as well.
                Dim aSelectAlt = Item(vRow("LevelNum")).Select("ID<>" & vRow("ID") & " and IDParent=" & vRow("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
                For Each rowAlt In aSelectAlt
                    rowAlt(vColumnNameStart) = vRow(vColumnNameStart)
                    ChangeET(vColumnNameStart, rowAlt)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes alternatives across the whole plan; the flags choose control types, VZ and the
    ''' remaining groups. Within the last group the order is ZETExp, ZETPereatt, HoursPereatt, ZET,
    ''' VarSPO.
    ''' </summary>
    Public Sub FillAltDisc(Optional ByVal vIsFillCtrl As Boolean = True, Optional ByVal vIsFillVZ As Boolean = True, Optional ByVal vIsFillOther As Boolean = True)
        If vIsFillCtrl Then FillControlAltDisc()
        If vIsFillVZ Then FillVZAltDisc()
        If vIsFillOther Then
            FillZETExpAltDisc()
            FillZETPereattAltDisc()
            FillHoursPereattAltDisc()
            FillZETAltDisc()
            FillVarSPOAltDisc()
        End If
    End Sub

    ''' <summary>
    ''' Pulls values into a single alternative from the vsInVuZObject row under the same parent.
    ''' When several match, only the first one returned is used, and with none the row is left
    ''' unchanged. Unlike the bulk overload, this path does not copy HoursPereatt.
    ''' </summary>
    Public Sub FillAltDisc(ByVal vAltRow As DataRow, ByVal vIsFillCtrl As Boolean, ByVal vIsFillVZ As Boolean, ByVal vIsFillOther As Boolean)
        Dim aSelectElect() As DataRow = Item(vAltRow("LevelNum")).Select("IDParent=" & vAltRow("IDParent") & " and VidObject=" & VidObject.vsInVuZObject)
        If aSelectElect.Length = 0 Then Return
        ' A vtPZSel alternative also takes the elective's TypePr before the other groups are
        ' copied.
        If vAltRow("TypeObject") = TypeObject.vtPZSel Then vAltRow("TypePr") = aSelectElect(0)("TypePr")
        If vIsFillCtrl Then FillControlAltDisc(aSelectElect(0), vAltRow)
        If vIsFillVZ Then FillVZAltDisc(aSelectElect(0), vAltRow)
        If vIsFillOther Then
            ' ZETExp and HoursItogo are both written before ChangeZETExp runs, and ZETPereatt is
            ' written before ChangeZETPereatt, so each recalculation starts from the elective's
            ' values.
            vAltRow("ZETExp") = aSelectElect(0)("ZETExp")
            vAltRow("HoursItogo") = aSelectElect(0)("HoursItogo")
            ChangeZETExp(vAltRow)
            vAltRow("ZETPereatt") = aSelectElect(0)("ZETPereatt")
            ChangeZETPereatt(vAltRow)
            FillZETAltDisc(aSelectElect(0), vAltRow)
            FillVarSPOAltDisc(aSelectElect(0), vAltRow)
        End If
    End Sub

    ''' <summary>
    ''' Pushes values outward from one elective row to all its alternatives, the reverse direction
    ''' of the single-row FillAltDisc overload.
    ''' </summary>
    Public Sub FillAltDiscs(ByVal vElectRow As DataRow, ByVal vIsFillCtrl As Boolean, ByVal vIsFillVZ As Boolean, ByVal vIsFillOther As Boolean)
        If vElectRow("TypeObject") = TypeObject.vtPZSel Then
            ' For a vtPZSel elective, each non-empty vsMeasure sibling that is not vtUpOP takes
            ' its TypePr, and only then gets a fresh Index from NewIndex.
            Dim aSelectAlt() As DataRow = Item(vElectRow("LevelNum")).Select("ID<>" & vElectRow("ID") & " and IDParent=" & GetValueIsDBNull(vElectRow("IDParent")) & " and VidObject=" & VidObject.vsMeasure & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
            For Each rowAlt In aSelectAlt
                rowAlt("TypePr") = vElectRow("TypePr")
                rowAlt("Index") = NewIndex(rowAlt("ID"), rowAlt("LevelNum"), False)
            Next
        End If
        If vIsFillCtrl Then FillControlAltDisc(vElectRow)
        If vIsFillVZ Then FillVZAltDisc(vElectRow)
        If vIsFillOther Then
            FillZETExpAltDisc(vElectRow)
            FillZETPereattAltDisc(vElectRow)
            FillHoursPereattAltDisc(vElectRow)
            FillZETAltDisc(vElectRow)
            FillVarSPOAltDisc(vElectRow)
        End If
    End Sub

    Public Sub FillZETExpAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            ' Electives are taken only from level 2 upward; rows typed vtUpOP or vtPZSelAlt are
            ' never treated as group heads.
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillZETExpAltDisc(row)
            Next
        Next
    End Sub

    Public Sub FillZETExpAltDisc(ByVal vElectDisc As DataRow)
        ' Multiselect and DVnotEquals electives are skipped, so their alternatives keep their own
        ' ZETExp and HoursItogo.
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        ' Siblings are matched by IDParent at the same level and must be non-empty and not vtUpOP;
        ' VidObject is not filtered here.
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
        For Each rowAlt In aSelectAlt
            ' Both values are set before ChangeZETExp, so it never sees a row with only one of the
            ' pair updated.
            rowAlt("ZETExp") = vElectDisc("ZETExp")
            rowAlt("HoursItogo") = vElectDisc("HoursItogo")
            ChangeZETExp(rowAlt)
        Next
    End Sub

    Public Sub FillZETPereattAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillZETPereattAltDisc(row)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same sibling rule as FillZETExpAltDisc, copying ZETPereatt and running ChangeZETPereatt for
    ''' each alternative.
    ''' </summary>
    Public Sub FillZETPereattAltDisc(ByVal vElectDisc As DataRow)
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
        For Each rowAlt In aSelectAlt
            rowAlt("ZETPereatt") = vElectDisc("ZETPereatt")
            ChangeZETPereatt(rowAlt)
        Next
    End Sub

    Public Sub FillZETAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillZETAltDisc(row)
            Next
        Next
    End Sub

    Public Sub FillZETAltDisc(ByVal vElectDisc As DataRow)
        ' Multiselect and DVnotEquals electives are skipped before any ZET column is copied.
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
        For Each rowAlt In aSelectAlt
            FillZETAltDisc(vElectDisc, rowAlt)
        Next
    End Sub

    Public Sub FillZETAltDisc(ByVal vElectDisc As DataRow, ByVal vAltDisc As DataRow)
        ' Plans marked IsWithoutZE keep no ZET values per session, so nothing is copied.
        If RUP.IsWithoutZE Then Exit Sub
        For vC As Integer = 1 To CountC
            For vI As Integer = 1 To CountI
                ' The column number (vC-1)*CountI+vI inverts the split in ChangeET: with CountI =
                ' 2, course 2 session 1 maps to ZET3. ChangeZET runs on each column right after it
                ' is copied.
                vAltDisc("ZET" & ((vC - 1) * CountI + vI)) = vElectDisc("ZET" & ((vC - 1) * CountI + vI))
                ChangeZET("ZET" & ((vC - 1) * CountI + vI), vAltDisc, False)
            Next
        Next
    End Sub

    Public Sub FillVarSPOAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillVarSPOAltDisc(row)
            Next
        Next
    End Sub
    Public Sub FillVarSPOAltDisc(ByVal vElectDisc As DataRow)
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
        For Each rowAlt In aSelectAlt
            FillVarSPOAltDisc(vElectDisc, rowAlt)
        Next
    End Sub

    Public Sub FillVarSPOAltDisc(ByVal vElectDisc As DataRow, ByVal vAltDisc As DataRow)
        ' Only EduSPO_NPO plans carry VarMaxVar and VarAudVar.
        If Not RUP.EduSPO_NPO Then Exit Sub
        ' Both values are copied before ChangeVarSPO, which then runs with False and afterwards
        ' with True.
        vAltDisc("VarMaxVar") = vElectDisc("VarMaxVar")
        vAltDisc("VarAudVar") = vElectDisc("VarAudVar")
        ChangeVarSPO(vAltDisc, False)
        ChangeVarSPO(vAltDisc, True)
    End Sub

    Public Sub FillControlAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillControlAltDisc(row)
            Next
        Next
    End Sub

    Public Sub FillControlAltDisc(ByVal vElectDisc As DataRow)
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        ' Unlike the ZET groups, only vsMeasure siblings receive control types.
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and VidObject=" & VidObject.vsMeasure & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.vtUpOP)
        For Each rowAlt In aSelectAlt
            FillControlAltDisc(vElectDisc, rowAlt)
        Next
    End Sub

    Public Sub FillControlAltDisc(ByVal vElectDisc As DataRow, ByVal vAltDisc As DataRow)
        ' Each control type copies its main column and its "P" column, then runs ChangeControls
        ' and ChangeControlsPereatt.
        For Each vCT As CControlType In fRUP.Plan.ControlsColl
            vAltDisc(vCT.ExtShortName) = vElectDisc(vCT.ExtShortName)
            vAltDisc(vCT.ExtShortName & "P") = vElectDisc(vCT.ExtShortName & "P")
            ChangeControls(vCT, vAltDisc)
            ChangeControlsPereatt(vCT, vAltDisc)
            Dim rowAlt() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing
            Dim vRowAltNewStr() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing
            ' asZaochF plans also sync the per-session counts in ПланыНовыеЧасы, over courses 1 to
            ' CountC and sessions 1 to fRUP.CountS.
            If fRUP.asZaochF Then
                For vC As Integer = 1 To CountC
                    For vS As Integer = 1 To fRUP.CountS
                        ' rowAlt holds the elective's records for this control code, course and
                        ' session; vRowAltNewStr holds the alternative's records for the same
                        ' keys.
                        rowAlt = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & GetValueIsDBNull(vElectDisc("ID")) & " and КодВидаРаботы=" & vCT.Code &
                                               " and Курс=" & vC & " and Сессия=" & vS)
                        vRowAltNewStr = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & GetValueIsDBNull(vAltDisc("ID")) & " and КодВидаРаботы=" & vCT.Code &
                                       " and Курс=" & vC & " and Сессия=" & vS)

                        ' The elective's Количество from its first record is written to the
                        ' alternative. If only the alternative has a record, it is set to 0, so it
                        ' keeps no count the elective lacks. When neither has one, nothing is
                        ' written.
                        If rowAlt.Length > 0 Then
                            UpdateControlsSes(vCT, vAltDisc, vC, vS, GetValueIsDBNull(rowAlt(0)("Количество")), False)

                        Else
                            If vRowAltNewStr.Length > 0 Then UpdateControlsSes(vCT, vAltDisc, vC, vS, 0, False)
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    Public Sub FillHoursPereattAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillHoursPereattAltDisc(row)
            Next
        Next
    End Sub

    Public Sub FillHoursPereattAltDisc(ByVal vElectDisc As DataRow)
        If CBool(IsMultiselect(vElectDisc)) OrElse CBool(IsDVnotEquals(vElectDisc)) Then Exit Sub
        ' This filter has no vtUpOP or VidObject condition, so HoursPereatt reaches every
        ' non-empty sibling under the parent.
        Dim aSelectAlt() As DataRow = Item(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true")
        For Each rowAlt In aSelectAlt
            rowAlt("HoursPereatt") = vElectDisc("HoursPereatt")
            ChangeHoursPereatt(rowAlt)
        Next
    End Sub

    Public Sub FillVZAltDisc()
        'Для всех уровней выше 2го, разворачиваем выбартанные дисциплины
        For vLevel As Integer = 2 To Me.fRUP.CountLevel
            ' Same level walk and elective filter as the other bulk methods, with the per-row work
            ' done by FillVZAltDisc(row).
            Dim aSelect() As DataRow = Item(vLevel).Select("VidObject=" & VidObject.vsInVuZObject & " and TypeObject<>" & TypeObject.vtUpOP & " and TypeObject<>" & TypeObject.vtPZSelAlt)
            For Each row As DataRow In aSelect
                FillVZAltDisc(row)
            Next
        Next
    End Sub

End Class
