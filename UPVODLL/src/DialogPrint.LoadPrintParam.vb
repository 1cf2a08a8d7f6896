' Backs the print dialog: it manages per-document signer lists for electronic signatures, shows
' and hides the settings panels, and loads saved print parameters into the dialog's controls.
' Signer data lives in the RUP.PlanDS.ДолжЛица_Планы rows of the current plan, where Утвердил
' separates approvers from agreeing persons and Тип separates document kinds, with null or 0 as
' the shared default set. Before the commission dialog opens for a kind, the default rows are
' copied under that kind's Тип, so each kind then has its own set. LoadPrintParam reads an
' integer-keyed dictionary of string values and maps each key to one control.
Imports DevExpress.XtraEditors.Controls
Imports SOLBEFEN

Partial Public Class DialogPrint
    Inherits System.Windows.Forms.Form

#Region "Электр. подпись"
    ''' <summary>
    ''' The tooltip is rebuilt only when the signature dialog closes with OK, so a cancelled dialog
    ''' leaves the old tooltip text in place.
    ''' </summary>
    Private Sub ElectSignSettings()
        Using dlg = New DialogElectSign(RUP)
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                AddToolTip()
            End If
        End Using
    End Sub

    Private Sub AddToolTip()
        ' The text is fetched from RUP.Settings on every call, so the tooltip shows whatever the
        ' settings hold at the moment it is rebuilt.
        ToolTip1.SetToolTip(Me.btnElectSignSettings, RUP.Settings.GetESignInfo())
    End Sub

    ''' <summary>
    ''' Each signature button passes a fixed kind code: 2 here, 3 for the education part button and
    ''' 4 for the NI part button; the code becomes the Тип of any copied signer rows.
    ''' </summary>
    Private Sub btnGYPSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGYPSign.Click
        SignSettings(2)
    End Sub

    Private Sub btnEduPartSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEduPartSign.Click
        SignSettings(3)
    End Sub

    Private Sub btnNIPartSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNIPartSign.Click
        SignSettings(4)
    End Sub

    ''' <summary>
    ''' Both copy steps run before the dialog is created, so dlgAttComis is opened with rows for
    ''' this Тип already present in the dataset.
    ''' </summary>
    Private Sub SignSettings(ByVal type As Integer)
        SetUtvInfo(type)
        SetSoglInfo(type)
        Using dlg = New dlgAttComis(RUP, type)
            dlg.ShowDialog()
        End Using
    End Sub

    ' Проверяем наличие раздельной подписи для текущего вида документа,
    ' если данных нет, то добавляем дублирование
    Private Sub SetUtvInfo(ByVal type As Integer)
        ' The check counts only approvers with a filled КодДолжЛица, but the copy below takes
        ' every default approver row. Example: type 3, no approver row has Тип 3, and two approver
        ' rows have Тип null or 0; both are copied with Тип set to 3. If even one approver row
        ' with Тип 3 exists, nothing is copied.
        If RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица is not null AND Утвердил=true AND IsNull(Тип,0)={type}").Length = 0 Then
            Dim utvs = RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND Утвердил=true AND IsNull(Тип,0)=0")
            For i = 0 To utvs.Length - 1
                Dim row As dsSOLBEFEN.ДолжЛица_ПланыRow = utvs(i)
                Dim nrow = RUP.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow
                ' Код is left out of the copy, so the new row does not take the source row's Код
                ' value; everything else, including КодДолжЛица, is carried over.
                ImportDataRow(row, nrow, {"Код"}, False, False)
                nrow.Тип = type
                RUP.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(nrow)
            Next
        End If
    End Sub

    Private Sub SetSoglInfo(ByVal type As Integer)
        ' Builds the filter on the ООП of the signer rows. With no КодООП on the plan, only rows
        ' with a null or 0 КодООП match. Otherwise the active ООП code is used, unless it is null
        ' or IsEqualsPersons is set, in which case the plan's own КодООП is used. Example: КодООП
        ' 5, КодАктивногоООП 7, IsEqualsPersons false gives "IsNull(КодООП,0)=7".
        Dim condOOP = If(IsDBNull(RUP.MyPlanRow("КодООП")), "IsNull(КодООП,0)=0", "IsNull(КодООП,0)=" & If(IsDBNull(RUP.MyPlanRow("КодАктивногоООП")) Or RUP.PlanParamRow.IsEqualsPersons, GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")))
        ' Agreeing persons are rows with Утвердил false; like approvers, they are copied only when
        ' this Тип has none for the chosen ООП.
        If RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица is not null AND Утвердил=false AND IsNull(Тип,0)={type} AND {condOOP}").Length = 0 Then
            ' доп. поиск по коду ООП
            Dim utvs = RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица is not null AND Утвердил=false AND IsNull(Тип,0)=0 AND {condOOP}")
            For i = 0 To utvs.Length - 1
                Dim row As dsSOLBEFEN.ДолжЛица_ПланыRow = utvs(i)
                ' Rows added in earlier passes of this loop are already in the table, so if the
                ' default set lists the same official twice, the second copy is skipped and the
                ' kind gets that person once.
                If RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица={row.КодДолжЛица} AND Утвердил=false AND IsNull(Тип,0)={type} AND {condOOP}").Length <= 0 Then
                    Dim nrow = RUP.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow
                    ImportDataRow(row, nrow, {"Код"}, False, False)
                    nrow.Тип = type
                    RUP.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(nrow)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the official of the first matching approver row, or Nothing when no approver row
    ''' exists for the type. It also returns Nothing when that first row's code is not found in
    ''' ДолжностныеЛица, without trying later rows.
    ''' </summary>
    Private Function GetUtvInfo(ByVal type As Integer) As dsSOLBEFEN.ДолжностныеЛицаRow
        Dim utvs = RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица is not null AND Утвердил=true AND IsNull(Тип,0)={type}")
        For i = 0 To utvs.Length - 1
            Dim row As dsSOLBEFEN.ДолжЛица_ПланыRow = utvs(i)
            Return RUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Collects the distinct officials who agree a document of the given type. Codes absent from
    ''' ДолжностныеЛица are skipped, and an empty list is returned when no row matches. FindByКод
    ''' yields the same row object for the same code, so Contains removes repeats of one official.
    ''' </summary>
    Public Function GetSoglInfo(ByVal type As Integer) As List(Of dsSOLBEFEN.ДолжностныеЛицаRow)
        Dim res As New List(Of dsSOLBEFEN.ДолжностныеЛицаRow)
        Dim drow As dsSOLBEFEN.ДолжностныеЛицаRow = Nothing
        Dim soglas = RUP.PlanDS.ДолжЛица_Планы.Select($"КодПлана={RUP.MyPlanRow.Код} AND КодДолжЛица is not null AND Утвердил=false AND IsNull(Тип,0)={type}")
        For i = 0 To soglas.Length - 1
            Dim row As dsSOLBEFEN.ДолжЛица_ПланыRow = soglas(i)
            drow = RUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица)
            If drow IsNot Nothing AndAlso Not res.Contains(drow) Then res.Add(drow)
        Next
        Return res
    End Function

#End Region ' Электр. подпись

#Region "Настройки"
    Private Sub bPersGrSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPersGrSettings.Click
        ' Each settings button only flips the visibility of its panel; the panel's checkboxes keep
        ' their state while hidden.
        GrHeadSettings.Visible = Not GrHeadSettings.Visible
    End Sub

    Private Sub bEduPartSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEduPartSettings.Click
        EduPartSettings.Visible = Not EduPartSettings.Visible
    End Sub

    Private Sub bNIRPartSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNIRPartSettings.Click
        NIRPartSettings.Visible = Not NIRPartSettings.Visible
    End Sub

    Private Sub linkPlanHideSettings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkPlanHideSettings.LinkClicked
        gbPlanHideSettings.Visible = Not gbPlanHideSettings.Visible
    End Sub

    ''' <summary>
    ''' The count covers every CheckBox placed directly in gbPlanHideSettings, not only the four
    ''' that raise this event. Nested containers are not searched. Example: two boxes checked gives
    ''' "[выбрано 2]". Because LoadPrintParam sets these boxes, the label also updates after
    ''' loading.
    ''' </summary>
    Private Sub chkPlan_HideKafName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlan_HideСчитатьВПлане.CheckedChanged,
                                                                                                                         chkHideVZWithoutHours.CheckedChanged,
                                                                                                                         chkPlan_HideKafName.CheckedChanged,
                                                                                                                         chkPlan_HideCmpt.CheckedChanged
        Dim checked As Integer = 0
        For Each ctrl As Control In gbPlanHideSettings.Controls
            If TypeOf ctrl Is CheckBox Then
                If CType(ctrl, CheckBox).Checked Then
                    checked += 1
                End If
            End If
        Next
        Me.linkPlanHideSettings.Text = "Принудительно скрывать [выбрано " + checked.ToString + "]:"
    End Sub

#End Region ' Настройки

#Region "Загрузка сохраненных настроек для печати"
    ''' <summary>
    ''' The global set is tried first, except in offline mode, and the other set is used when that
    ''' result is empty. If both are empty the method returns and every control keeps its current
    ''' state. Once a set is found, any key missing from it reads as "" and clears its checkbox.
    ''' </summary>
    Public Sub LoadPrintParam()
        Dim dictionary As New Dictionary(Of Integer, String)
        If Not OfflineDB Then
            dictionary = SOLBEFEN.Plan.PrintParams.GetGlobalPrintParamValues(RUP.MyWS)
        End If
        If dictionary.Count = 0 Then
            dictionary = SOLBEFEN.Plan.PrintParams.GetPrintParamValues(RUP.MyWS)
            If dictionary.Count = 0 Then Return
        End If

        ' Keys from 1000 up hold general options; keys 1 to 24 select which sections are printed.
        chkPrintSelect.Checked = GetPrintParamValue(dictionary, 1000) = "1"
        chkHideHeaderFooter.Checked = GetPrintParamValue(dictionary, 1001) = "1"
        chkElectSign.Checked = GetPrintParamValue(dictionary, 1002) = "1"
        chkAllProfil.Checked = GetPrintParamValue(dictionary, 1004) = "1"

        chkPrintTitle.Checked = GetPrintParamValue(dictionary, 1) = "1"
        chkPrintGYP.Checked = GetPrintParamValue(dictionary, 2) = "1"
        chkPrintPlan.Checked = GetPrintParamValue(dictionary, 3) = "1"
        chkPrintPlanSvod.Checked = GetPrintParamValue(dictionary, 4) = "1"
        chkPrintPlanEduPart.Checked = GetPrintParamValue(dictionary, 5) = "1"
        chkPrintPlanNIPart.Checked = GetPrintParamValue(dictionary, 6) = "1"
        chkPrintCmpt.Checked = GetPrintParamValue(dictionary, 7) = "1"
        chkPrintCmptDistr.Checked = GetPrintParamValue(dictionary, 8) = "1"
        chkPrintCmptPS.Checked = GetPrintParamValue(dictionary, 9) = "1"
        chkPrintPSCmpt.Checked = GetPrintParamValue(dictionary, 10) = "1"
        chkPrintPivotTbl.Checked = GetPrintParamValue(dictionary, 11) = "1"
        chkPrintKP.Checked = GetPrintParamValue(dictionary, 12) = "1"
        chkPrintPractices.Checked = GetPrintParamValue(dictionary, 13) = "1"
        chkPrintCD.Checked = GetPrintParamValue(dictionary, 14) = "1"
        chkPrintIGA.Checked = GetPrintParamValue(dictionary, 15) = "1"
        chkPrintKaf.Checked = GetPrintParamValue(dictionary, 16) = "1"
        chkPrintNorms.Checked = GetPrintParamValue(dictionary, 17) = "1"
        chkPrintNote.Checked = GetPrintParamValue(dictionary, 18) = "1"
        chkPrintSpec.Checked = GetPrintParamValue(dictionary, 19) = "1"
        chkPrintPrPrep.Checked = GetPrintParamValue(dictionary, 20) = "1"
        chkPrintAuds.Checked = GetPrintParamValue(dictionary, 21) = "1"
        chkPrintOPStruct.Checked = GetPrintParamValue(dictionary, 22) = "1"
        chkPrintReduceTbl.Checked = GetPrintParamValue(dictionary, 23) = "1"
        chkPrintCourses.Checked = GetPrintParamValue(dictionary, 24) = "1"

        chkTitleS_Kafedra.Checked = GetPrintParamValue(dictionary, 125) = "1"
        chkTitleS_Facultet.Checked = GetPrintParamValue(dictionary, 126) = "1"
        chkTitleS_UchYear.Checked = GetPrintParamValue(dictionary, 127) = "1"
        chkTitleS_YearBegin.Checked = GetPrintParamValue(dictionary, 128) = "1"
        chkTitleS_SpecCode.Checked = GetPrintParamValue(dictionary, 129) = "1"
        chkTitleS_Kvalif.Checked = GetPrintParamValue(dictionary, 130) = "1"
        chkTitleS_HidePS.Checked = GetPrintParamValue(dictionary, 131) = "1"
        chkTitleS_HideGrPS.Checked = GetPrintParamValue(dictionary, 132) = "1"
        chkTitleS_HideVD.Checked = GetPrintParamValue(dictionary, 133) = "1"
        chkTitleS_HideCheckVD.Checked = GetPrintParamValue(dictionary, 134) = "1"
        chkTitleS_Utv.Checked = GetPrintParamValue(dictionary, 135) = "1"
        chkTitleS_Odobr.Checked = GetPrintParamValue(dictionary, 136) = "1"
        chkTitleS_Sogl.Checked = GetPrintParamValue(dictionary, 137) = "1"
        chkTitleS_OdobrProtocol.Checked = GetPrintParamValue(dictionary, 138) = "1"
        chkTitleS_DateUtv.Checked = GetPrintParamValue(dictionary, 139) = "1"
        chkTitleS_PrintPrefix.Checked = GetPrintParamValue(dictionary, 140) = "1"

        chkReadablePDF_Title.Checked = GetPrintParamValue(dictionary, 150) = "1"
        chkGYPS_HideEmptyCourses.Checked = GetPrintParamValue(dictionary, 115) = "1"
        ' Radio buttons are assigned one by one, so a radio is selected only when its own key
        ' holds "1".
        rbGYPS_PrintCoursesWithCont.Checked = GetPrintParamValue(dictionary, 116) = "1"
        chkGYPS_HideSvod.Checked = GetPrintParamValue(dictionary, 117) = "1"

        chkGYPS_HideSvodDO.Checked = GetPrintParamValue(dictionary, 118) = "1"

        chkGYPS_HideEdu.Checked = GetPrintParamValue(dictionary, 119) = "1"
        chkGYPS_HideSvodDO.Checked = GetPrintParamValue(dictionary, 118) = "1"
        chkGYPS_HideEdu.Checked = GetPrintParamValue(dictionary, 119) = "1"
        chkGYPS_HideContingent.Checked = GetPrintParamValue(dictionary, 120) = "1"
        chkGYPS_HideDays.Checked = GetPrintParamValue(dictionary, 121) = "1"
        rbGYPS_PrintActiveCourse.Checked = GetPrintParamValue(dictionary, 122) = "1"
        chkGYPS_PrintNumCourse.Checked = GetPrintParamValue(dictionary, 123) = "1"
        chkReadablePDF_GYP.Checked = GetPrintParamValue(dictionary, 147) = "1"
        chkGYPS_PrintSesGr.Checked = GetPrintParamValue(dictionary, 148) = "1"
        chkGYPS_HideSesWithoutDate.Checked = GetPrintParamValue(dictionary, 149) = "1"
        chkPersonalGYP.Checked = GetPrintParamValue(dictionary, 100) = "1"

        ' The three header panels share one layout but use separate key ranges: here 155 to 167
        ' plus 198 for the signature box, 176 to 186 for the education part and 187 to 197 for the
        ' NI part.
        GrHeadSettings.chkKolontitle.Checked = GetPrintParamValue(dictionary, 155) = "1"
        GrHeadSettings.chkCaption.Checked = GetPrintParamValue(dictionary, 156) = "1"
        GrHeadSettings.chkOOP.Checked = GetPrintParamValue(dictionary, 157) = "1"
        GrHeadSettings.chkApprove.Checked = GetPrintParamValue(dictionary, 158) = "1"
        GrHeadSettings.chkMinistery.Checked = GetPrintParamValue(dictionary, 159) = "1"
        GrHeadSettings.chkEduForm.Checked = GetPrintParamValue(dictionary, 160) = "1"
        GrHeadSettings.chkProfile.Checked = GetPrintParamValue(dictionary, 161) = "1"
        GrHeadSettings.chkESign.Checked = GetPrintParamValue(dictionary, 198) = "1"
        GrHeadSettings.chkOrg.Checked = GetPrintParamValue(dictionary, 162) = "1"
        GrHeadSettings.chkYearBegin.Checked = GetPrintParamValue(dictionary, 163) = "1"
        GrHeadSettings.chkYear.Checked = GetPrintParamValue(dictionary, 164) = "1"
        GrHeadSettings.chkSigns.Checked = GetPrintParamValue(dictionary, 165) = "1"
        GrHeadSettings.chkLegend.Checked = GetPrintParamValue(dictionary, 166) = "1"
        GrHeadSettings.chkCoursesInPageHeader.Checked = GetPrintParamValue(dictionary, 167) = "1"

        ' Key 103 selects the scaling mode: "1" picks scaling by percent and "0" picks fitting to
        ' width. Any other value or a missing key sets both radios to unchecked.
        rbScalePlan.Checked = GetPrintParamValue(dictionary, 103) = "1"
        rbWidthPlan.Checked = GetPrintParamValue(dictionary, 103) = "0"
        ' An empty value leaves the spinner as it was. A non-empty value goes through Int, which
        ' drops any fractional part, so a non-numeric stored value makes the conversion fail.
        If GetPrintParamValue(dictionary, 104) <> "" Then numScalePlan.Value = Int(GetPrintParamValue(dictionary, 104))
        If GetPrintParamValue(dictionary, 105) <> "" Then numWidthPlan.Value = Int(GetPrintParamValue(dictionary, 105))

        chkPrintFooter.Checked = GetPrintParamValue(dictionary, 110) = "1"

        chkPlan_HideСчитатьВПлане.Checked = GetPrintParamValue(dictionary, 111) = "1"
        chkHideVZWithoutHours.Checked = GetPrintParamValue(dictionary, 112) = "1"
        chkPlan_HideCmpt.Checked = GetPrintParamValue(dictionary, 113) = "1"
        chkPlan_HideKafName.Checked = GetPrintParamValue(dictionary, 114) = "1"

        chkPSvod_HideKaf.Checked = GetPrintParamValue(dictionary, 141) = "1"
        chkNoExpandAllDetails.Checked = GetPrintParamValue(dictionary, 142) = "1"
        chkSetColorDiffPr.Checked = GetPrintParamValue(dictionary, 143) = "1"
        chkPrintWeekInHeader.Checked = GetPrintParamValue(dictionary, 144) = "1"
        chkPrintNIPartAttAsp2022.Checked = GetPrintParamValue(dictionary, 145) = "1"
        chkPrintBasePartAttAsp2022.Checked = GetPrintParamValue(dictionary, 146) = "1"

        chkRowAlignLeft.Checked = GetPrintParamValue(dictionary, 151) = "1"
        chkRepeatIndex.Checked = GetPrintParamValue(dictionary, 152) = "1"
        chkHideDateTime.Checked = GetPrintParamValue(dictionary, 153) = "1"
        chkHideUserName.Checked = GetPrintParamValue(dictionary, 154) = "1"

        ' Key 106 stores the course mode as the number of one of these codes. Code 107 is also the
        ' key of the stored course list. Example: 106 = "107" and 107 = "1,3" checks courses 1 and
        ' 3 in chkCmbCourses.
        Dim Выбранные As Integer = 107
        Dim Все As Integer = 108
        Dim Пустое As Integer = 109
        Dim val = GetPrintParamValue(dictionary, 106)
        rbPrintSelectedCourses.Checked = val = Выбранные.ToString
        Dim vt = GetPrintParamValue(dictionary, 107)
        ' The course list is applied only in "selected courses" mode and only when the list is
        ' non-empty.
        If rbPrintSelectedCourses.Checked AndAlso vt <> "" Then
            Dim courses = vt.Split(","c)
            Dim lCourses As New List(Of Integer)
            For Each cours In courses
                ' Each comma-separated piece must be numeric. An empty piece, as in "1,,3",
                ' reaches Int as "" and the conversion fails.
                lCourses.Add(Int(cours))
            Next
            ' Only matching items are set to checked. Items not in the stored list keep whatever
            ' state they already had.
            For Each course As CheckedListBoxItem In chkCmbCourses.Properties.Items
                If lCourses.Contains(course.Value) Then
                    course.CheckState = CheckState.Checked
                End If
            Next
        End If
        ' If key 106 holds none of the three codes, or is missing, all three course radios end up
        ' unchecked.
        rbPrintAllCourses.Checked = val = Все.ToString
        rbPrintNoEmptyCourses.Checked = val = Пустое.ToString

        ' Keys 168 to 175 hold options for course printing and for the pivot, competence, note and
        ' reduce sections.
        chkHideDateTimeCourse.Checked = GetPrintParamValue(dictionary, 168) = "1"
        chkPrintCourseFIO.Checked = GetPrintParamValue(dictionary, 169) = "1"
        chkPivot_Note.Checked = GetPrintParamValue(dictionary, 170) = "1"
        chkPrintCmptPS_HideEmpty.Checked = GetPrintParamValue(dictionary, 171) = "1"
        chkPrintCmptPS_OnlyVisible.Checked = GetPrintParamValue(dictionary, 172) = "1"
        chkPrintNote_HideHeader.Checked = GetPrintParamValue(dictionary, 173) = "1"
        chkPrintReduce_HideOc.Checked = GetPrintParamValue(dictionary, 174) = "1"
        chkPrintReduce_HideNotReduce.Checked = GetPrintParamValue(dictionary, 175) = "1"

        EduPartSettings.chkKolontitle.Checked = GetPrintParamValue(dictionary, 176) = "1"
        EduPartSettings.chkCaption.Checked = GetPrintParamValue(dictionary, 177) = "1"
        EduPartSettings.chkOOP.Checked = GetPrintParamValue(dictionary, 178) = "1"
        EduPartSettings.chkApprove.Checked = GetPrintParamValue(dictionary, 179) = "1"
        EduPartSettings.chkMinistery.Checked = GetPrintParamValue(dictionary, 180) = "1"
        EduPartSettings.chkEduForm.Checked = GetPrintParamValue(dictionary, 181) = "1"
        EduPartSettings.chkProfile.Checked = GetPrintParamValue(dictionary, 182) = "1"
        EduPartSettings.chkESign.Checked = GetPrintParamValue(dictionary, 183) = "1"
        EduPartSettings.chkOrg.Checked = GetPrintParamValue(dictionary, 184) = "1"
        EduPartSettings.chkYearBegin.Checked = GetPrintParamValue(dictionary, 185) = "1"
        EduPartSettings.chkSigns.Checked = GetPrintParamValue(dictionary, 186) = "1"
        NIRPartSettings.chkKolontitle.Checked = GetPrintParamValue(dictionary, 187) = "1"
        NIRPartSettings.chkCaption.Checked = GetPrintParamValue(dictionary, 188) = "1"
        NIRPartSettings.chkOOP.Checked = GetPrintParamValue(dictionary, 189) = "1"
        NIRPartSettings.chkApprove.Checked = GetPrintParamValue(dictionary, 190) = "1"
        NIRPartSettings.chkMinistery.Checked = GetPrintParamValue(dictionary, 191) = "1"
        NIRPartSettings.chkEduForm.Checked = GetPrintParamValue(dictionary, 192) = "1"
        NIRPartSettings.chkProfile.Checked = GetPrintParamValue(dictionary, 193) = "1"
        NIRPartSettings.chkESign.Checked = GetPrintParamValue(dictionary, 194) = "1"
        NIRPartSettings.chkOrg.Checked = GetPrintParamValue(dictionary, 195) = "1"
        NIRPartSettings.chkYearBegin.Checked = GetPrintParamValue(dictionary, 196) = "1"
        NIRPartSettings.chkSigns.Checked = GetPrintParamValue(dictionary, 197) = "1"

        chkHidePrintForm.Checked = GetPrintParamValue(dictionary, 1006) = "1"
    End Sub
    ''' <summary>
    ''' Missing keys give "" instead of raising an error, so the "= \"1\"" comparisons in
    ''' LoadPrintParam treat an absent setting the same as one switched off.
    ''' </summary>
    Private ReadOnly Property GetPrintParamValue(dictionary As Dictionary(Of Integer, String), key_param As Integer) As String
        Get
            If dictionary.ContainsKey(key_param) Then
                Return dictionary(key_param)
            Else
                Return ""
            End If
        End Get
    End Property
#End Region ' Загрузка сохраненных настроек для печати

End Class
