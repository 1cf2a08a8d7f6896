' Keeps sibling discipline rows (same level, same IDParent) in step and checks them, and maintains
' rows of the ПланыРазбиения table. FillVZAltDisc copies per-period hour columns from one source
' row to each sibling, calling ChangeHours after most copied values. SetParamEqualsAltDisc
' compares every discipline with its siblings and stores in fRUP.PlanParamRow which kinds of value
' differ. AddNewRazbRow and AddNullKafRow make sure each КодПланыНовыеЧасы has a row whose
' КодКафедры is null or 0, and remove a second such row when it arrives. CalculateTrud recomputes
' Трудоемкость for one distribution row from its norms.
Imports SOLBEFEN.Global
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraRichEdit.API.Native
Imports FastReport

Partial Public Class CPlanModule

#Region "Свойоства и функции обновленной структуры с начала и до..."

    ''' <summary>
    ''' Copies nothing when the IsMultiselect or IsDVnotEquals check on the source row succeeds;
    ''' otherwise every sibling gets the source's hours.
    ''' </summary>
    Public Sub FillVZAltDisc(ByVal vElectDisc As DataRow)
        If IsMultiselect(vElectDisc) OrElse IsDVnotEquals(vElectDisc) Then Exit Sub
        Dim vAltDiscAr() As DataRow
        ' Siblings are rows of the same level table with the same IDParent, excluding the source
        ' row itself, rows with IsNotEmpty false and rows of type Vidano.
        vAltDiscAr = Me(vElectDisc("LevelNum")).Select("ID<>" & vElectDisc("ID") & " and IDParent=" & GetValueIsDBNull(vElectDisc("IDParent")) & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Vidano)
        For Each vAltDisc As DataRow In vAltDiscAr
            FillVZAltDisc(vElectDisc, vAltDisc)
        Next
    End Sub

    ''' <summary>
    ''' Column names are a base name from ColumnsVZColl plus a suffix and a flat period index;
    ''' columns are overwritten in the sibling, not merged.
    ''' </summary>
    Public Sub FillVZAltDisc(ByVal vElectDisc As DataRow, ByVal vAltDisc As DataRow)
        ' The course-level total for ColumnsVZColl(1000) is copied for each course without a
        ' ChangeHours call; only the per-period columns below trigger it.
        For vC As Integer = 1 To CountC
            vAltDisc(ColumnsVZColl(1000).Name & CStr(vC)) = vElectDisc(ColumnsVZColl(1000).Name & CStr(vC))
            If CountS > 0 Then
                For vS As Integer = 1 To CountS
                    ' With sub-periods the flat index is (vC - 1) * CountS + vS, so with CountS =
                    ' 2, course 3 and sub-period 1 the column suffix is "_S5".
                    vAltDisc(ColumnsVZColl(1000).Name & "_S" & CStr((vC - 1) * CountS + vS)) = vElectDisc(ColumnsVZColl(1000).Name & "_S" & CStr((vC - 1) * CountS + vS))
                    ChangeHours(ColumnsVZColl(1000).Name & "_S" & CStr((vC - 1) * CountS + vS), vAltDisc, 1000, False)
                    For Each vVZ As cVidZan In fRUP.Plan.CollVZ
                        ' ID 107 is skipped only for its base column; its Inter, Dist and
                        ' PrPreparing variants are still copied when the flags allow.
                        If vVZ.ID <> 107 Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "_S" & CStr((vC - 1) * CountS + vS)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "_S" & CStr((vC - 1) * CountS + vS))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "_S" & CStr((vC - 1) * CountS + vS), vAltDisc, vVZ.ID, False)
                        End If
                        If vVZ.HasInter Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "Inter_S" & CStr((vC - 1) * CountS + vS)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "Inter_S" & CStr((vC - 1) * CountS + vS))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "Inter_S" & CStr((vC - 1) * CountS + vS), vAltDisc, vVZ.ID, False)
                        End If
                        If vVZ.HasDistH Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "Dist_S" & CStr((vC - 1) * CountS + vS)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "Dist_S" & CStr((vC - 1) * CountS + vS))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "Dist_S" & CStr((vC - 1) * CountS + vS), vAltDisc, vVZ.ID, False)
                        End If
                        If vVZ.HasPrPreparing Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "PrPreparing_S" & CStr((vC - 1) * CountS + vS)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "PrPreparing_S" & CStr((vC - 1) * CountS + vS))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "PrPreparing_S" & CStr((vC - 1) * CountS + vS), vAltDisc, vVZ.ID, False)
                        End If
                    Next
                Next
            Else
                ' Used only when CountS is 0; the index is (vC - 1) * CountI + vI, for example
                ' CountI = 2, course 2, term 2 gives suffix "4", with no "_S".
                For vI As Integer = 1 To CountI
                    vAltDisc(ColumnsVZColl(1000).Name & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(1000).Name & CStr((vC - 1) * CountI + vI))
                    ChangeHours(ColumnsVZColl(1000).Name & CStr((vC - 1) * CountI + vI), vAltDisc, 1000, False)
                    For Each vVZ As cVidZan In fRUP.Plan.CollVZ
                        If vVZ.ID <> 107 Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI), vAltDisc, vVZ.ID, False)
                        End If
                        ' The per-week ("ВНед") value is copied only in this branch and, unlike
                        ' the other columns, is not followed by ChangeHours.
                        If vVZ.InAudN Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "ВНед" & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "ВНед" & CStr((vC - 1) * CountI + vI))
                        End If
                        If vVZ.HasInter Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "Inter" & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "Inter" & CStr((vC - 1) * CountI + vI))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "Inter" & CStr((vC - 1) * CountI + vI), vAltDisc, vVZ.ID, False)
                        End If
                        If vVZ.HasDistH Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "Dist" & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "Dist" & CStr((vC - 1) * CountI + vI))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "Dist" & CStr((vC - 1) * CountI + vI), vAltDisc, vVZ.ID, False)
                        End If
                        If vVZ.HasPrPreparing Then
                            vAltDisc(ColumnsVZColl(vVZ.ID).Name & "PrPreparing" & CStr((vC - 1) * CountI + vI)) = vElectDisc(ColumnsVZColl(vVZ.ID).Name & "PrPreparing" & CStr((vC - 1) * CountI + vI))
                            ChangeHours(ColumnsVZColl(vVZ.ID).Name & "PrPreparing" & CStr((vC - 1) * CountI + vI), vAltDisc, vVZ.ID, False)
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each flag is set by any difference found and never cleared; the scan stops after the first
    ''' sibling that sets any flag, so flags are read as "a difference exists", not a full
    ''' inventory.
    ''' </summary>
    Public Sub SetParamEqualsAltDisc()
        Dim vIsNotEqualsCtrl As Boolean = False
        Dim vIsNotEqualsVZ As Boolean = False
        Dim vIsNotEqualsOther As Boolean = False
        Dim vIsExitFor As Boolean = False
        For vLev As Integer = 2 To fRUP.CountLevel
            ' Scanning starts at level 2 and covers only discipline rows, leaving out Vidano and
            ' Praktiki types.
            For Each vDiscRow As DataRow In Me(vLev).Select("VidObject=" & TypeObjectUpr.Distipliny & " and TypeObject<>" & TypeObject.Vidano & " and TypeObject<>" & TypeObject.Praktiki)
                Dim vAltDiscAr() As DataRow
                vAltDiscAr = Me(vDiscRow("LevelNum")).Select("ID<>" & vDiscRow("ID") & " and IDParent=" & vDiscRow("IDParent") & " and IsNotEmpty=true  AND TypeObject <> " & TypeObject.Vidano)
                For Each vAltDisc As DataRow In vAltDiscAr
                    ' A sibling value of 0 is never counted as a difference, so a sibling with
                    ' ZETExp 0 matches any source value, while 3 against 4 sets the "other" flag.
                    If GetValueIsDBNull(vAltDisc("ZETExp")) <> 0 AndAlso GetValueIsDBNull(vAltDisc("ZETExp")) <> GetValueIsDBNull(vDiscRow("ZETExp")) AndAlso GetValueIsDBNull(vAltDisc("ZETExp")) <> 0 Then vIsNotEqualsOther = True
                    If GetValueIsDBNull(vAltDisc("ZETPereatt")) <> 0 AndAlso GetValueIsDBNull(vAltDisc("ZETPereatt")) <> GetValueIsDBNull(vDiscRow("ZETPereatt")) AndAlso GetValueIsDBNull(vAltDisc("ZETPereatt")) <> 0 Then vIsNotEqualsOther = True
                    If GetValueIsDBNull(vAltDisc("HoursItogo")) <> 0 AndAlso GetValueIsDBNull(vAltDisc("HoursItogo")) <> GetValueIsDBNull(vDiscRow("HoursItogo")) AndAlso GetValueIsDBNull(vAltDisc("HoursItogo")) <> 0 Then vIsNotEqualsOther = True
                    For Each vControlType As CControlType In fRUP.Plan.ControlsColl
                        If GetStrValueIsDBNull(vAltDisc(vControlType.ExtShortName)) <> "" OrElse GetValueIsDBNull(vAltDisc(vControlType.ExtShortName & "P")) Then
                        End If
                        ' Form-of-control differs when the sibling's text is non-empty and
                        ' different, or when its "P" column differs and the sibling's value is
                        ' true.
                        If (GetStrValueIsDBNull(vAltDisc(vControlType.ExtShortName)) <> GetStrValueIsDBNull(vDiscRow(vControlType.ExtShortName)) AndAlso GetStrValueIsDBNull(vAltDisc(vControlType.ExtShortName)) <> "") OrElse (GetValueIsDBNull(vAltDisc(vControlType.ExtShortName & "P")) <> GetValueIsDBNull(vDiscRow(vControlType.ExtShortName & "P")) AndAlso GetValueIsDBNull(vAltDisc(vControlType.ExtShortName & "P"))) Then vIsNotEqualsCtrl = True
                    Next
                    For vC As Integer = 1 To CountC
                        For vI As Integer = 1 To CountI
                            If GetValueIsDBNull(vAltDisc("ZET" & CStr((vC - 1) * CountI + vI))) <> 0 AndAlso GetValueIsDBNull(vAltDisc("ZET" & CStr((vC - 1) * CountI + vI))) <> GetValueIsDBNull(vDiscRow("ZET" & CStr((vC - 1) * CountI + vI))) AndAlso GetValueIsDBNull(vAltDisc("ZET" & CStr((vC - 1) * CountI + vI))) <> 0 Then vIsNotEqualsOther = True
                            For Each vVZ As cVidZan In fRUP.Plan.CollVZ
                                ' Only the CountI term columns are compared here; the "_S"
                                ' sub-period columns are not examined.
                                If GetValueIsDBNull(vAltDisc(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI))) <> 0 AndAlso GetValueIsDBNull(vAltDisc(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI))) <> GetValueIsDBNull(vDiscRow(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI))) AndAlso GetValueIsDBNull(vAltDisc(ColumnsVZColl(vVZ.ID).Name & CStr((vC - 1) * CountI + vI))) <> 0 Then
                                    ' A difference in ID 108 hours is counted as a control
                                    ' difference rather than an hours difference.
                                    If vVZ.ID = 108 Then vIsNotEqualsCtrl = True Else vIsNotEqualsVZ = True
                                End If
                            Next
                        Next
                    Next
                    ' All comparisons for the current sibling finish before the exit, so one
                    ' sibling can set several flags at once.
                    If vIsNotEqualsCtrl Or vIsNotEqualsVZ Or vIsNotEqualsOther Then vIsExitFor = True : Exit For
                Next
                If vIsExitFor Then Exit For
            Next
            If vIsExitFor Then Exit For
        Next
        ' IsEqualsDV is true only when none of the three flags was set.
        fRUP.PlanParamRow.IsEqualsDV = Not vIsNotEqualsCtrl And Not vIsNotEqualsVZ And Not vIsNotEqualsOther
        fRUP.PlanParamRow.IsNotEqualsCtrl = vIsNotEqualsCtrl
        fRUP.PlanParamRow.IsNotEqualsVZ = vIsNotEqualsVZ
        fRUP.PlanParamRow.IsNotEqualsOther = vIsNotEqualsOther
    End Sub

    ''' <summary>
    ''' A row with a department ensures the department-less row exists for its key; a
    ''' department-less row is deleted when another department-less row (different Код) already has
    ''' that key.
    ''' </summary>
    Public Sub AddNewRazbRow(ByVal vRow As DataRow)
        If Not IsDBNull(vRow("КодКафедры")) Then
            RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vRow("КодПланыНовыеЧасы"))
            AddNullKafRow(vRow("КодПланыНовыеЧасы"))
        Else
            ' IsNull(КодКафедры,0)=0 treats null and 0 the same, so both count as "no department".
            If RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vRow("КодПланыНовыеЧасы") & " and IsNull(КодКафедры,0)=0 and Код<>" & vRow("Код")).Length > 0 Then vRow.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Calls AddDistr with the key and zero or empty values only when no department-less row exists
    ''' yet, so repeated calls do not add duplicates.
    ''' </summary>
    Public Sub AddNullKafRow(ByVal IDpnh As Integer)
        If RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & IDpnh.ToString & " and IsNull(КодКафедры,0)=0").Length = 0 Then
            Me.AddDistr(IDpnh, 0, 0, 0, 0, 0D, 0D, 0D, 0D, False, "", 0, False)
        End If
    End Sub

    ''' <summary>
    ''' IdDistr must be the Код of an existing ПланыРазбиения row; FindByКод yields Nothing
    ''' otherwise and the reads below fail.
    ''' </summary>
    Public Sub CalculateTrud(ByVal IdDistr As Integer)
        Dim vPlanRazbRow As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.FindByКод(IdDistr)
        RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " and Курс=" & vPlanRazbRow("Курс"))
        Dim vnp As Integer = 1
        ' Fixed part is students * НормативНаСтуд + НормативНаПодгр; weekly part uses (Недель*6 +
        ' Дней)/6 weeks. For 20 students, norms 0.5, 2, 0.1, 1, 2 weeks and 3 days: 12 + 3 * 2.5 =
        ' 19.5. Only the weekly part is rounded to 2 decimals, and Math.Round rounds halves to
        ' even by default.
        Dim vTrudoem As Decimal = GetValueIsDBNull(vPlanRazbRow("КоличествоСтудентов")) * GetValueIsDBNull(vPlanRazbRow("НормативНаСтуд")) + vnp * GetValueIsDBNull(vPlanRazbRow("НормативНаПодгр")) + Math.Round((GetValueIsDBNull(vPlanRazbRow("КоличествоСтудентов")) * GetValueIsDBNull(vPlanRazbRow("НормативНаСтудВНед")) + vnp * GetValueIsDBNull(vPlanRazbRow("НормативНаПодгрВНед"))) * (GetValueIsDBNull(vPlanRazbRow("Недель")) * 6 + GetValueIsDBNull(vPlanRazbRow("Дней"))) / 6 * 100) / 100
        ' The stored value is rewritten only when it differs from the computed one.
        If GetValueIsDBNull(vPlanRazbRow("Трудоемкость")) <> vTrudoem Then
            vPlanRazbRow("Трудоемкость") = SetValueIsDBNull(vTrudoem)
        End If
    End Sub

#End Region

End Class
