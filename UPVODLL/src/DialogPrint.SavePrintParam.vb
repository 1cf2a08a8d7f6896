' Drives the print dialog's buttons and check boxes and carries the form's state into two stores.
' SetOptionsEnabled keeps each section's options usable only while that section is printed. Every
' listed check box change and the Shown event run it, and it does nothing until RUP is set. On OK,
' AcceptPrintSettings writes the form into RUP.Settings.Print. SavePrintParam then writes it, when
' asked, into the plan's print parameters as "1"/"0" strings under fixed numeric keys. btnDefault
' resets the settings and rebuilds the form from them while keeping its layout.
Partial Public Class DialogPrint

#Region "Кнопки"
    ''' <summary>
    ''' A user who may not change the global print parameters (the box is hidden from him) does
    ''' not see the form when they hide it (1006): the print goes on with the loaded settings.
    ''' </summary>
    Private Sub DialogPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs before the automatic OK because it may clear chkRepeatIndex, and
        ' AcceptPrintSettings then stores that box as it is left.
        SetOptionsEnabled()
        ' PerformClick runs OK_Button_Click just as a user click would. It fires only when the
        ' hide flag is ticked and its box is hidden, which happens in the case the summary
        ' describes.
        If chkHidePrintForm.Checked AndAlso Not chkHidePrintForm.Visible Then OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' The chosen options go into the plan's print settings, which the print reads; the sections
    ''' are read by the caller through Options.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Runs on every OK, whether or not the parameters are saved, so the print always sees the
        ' current form.
        AcceptPrintSettings()
        ' Plan parameters are written only when the user asks for it. The settings above are taken
        ' either way.
        If chkSavePrintParam.Checked Then SavePrintParam()
        ' The stored copy path changes only when the copy panel is shown, saving is ticked and the
        ' box has text, so an empty box never overwrites Main.CopiesPath.
        If pCopy.Visible AndAlso chkSavePath.Checked AndAlso txtPathForCopy.Text <> "" Then Main.CopiesPath = txtPathForCopy.Text

        ' The result is set before closing so the caller can tell OK from cancel and then read
        ' Options, Copy and the other properties.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The plan's print parameters are saved in the plan and then as the defaults of its level of
    ''' education in the database.
    ''' </summary>
    Private Sub btnSaveGlobalParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveGlobalParam.Click
        ' Runs first so that the plan's parameters match the form when the global save uses them.
        SavePrintParam()
        SOLBEFEN.Plan.PrintParams.SaveGlobalPrintParam(RUP.MyWS)
        MessageBox.Show("Глобальные параметры печати сохранены.", "Сообщение", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The print settings go back to their defaults and the form is set up anew. FirstSettings also
    ''' moves and shrinks some controls, so the layout is kept as it is.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' The height and the two locations are captured before FirstSettings changes them, and
        ' they are put back right after it.
        Dim h As Integer = Me.Height
        Dim pSesGr As Point = chkGYPS_PrintSesGr.Location
        Dim pSesWithoutDate As Point = chkGYPS_HideSesWithoutDate.Location
        RUP.Settings.Print.ResetValues()
        ' Cleared after the reset, the opposite of the True that AcceptPrintSettings sets, so the
        ' defaults do not count as taken from the form.
        RUP.Settings.Print.flagIsChanged = False
        FirstSettings()
        Me.Height = h
        chkGYPS_PrintSesGr.Location = pSesGr
        chkGYPS_HideSesWithoutDate.Location = pSesWithoutDate
        ' The freshly filled ticks need their dependent options enabled or disabled again.
        SetOptionsEnabled()
    End Sub

    Private Sub btnElectSignSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElectSignSettings.Click
        ElectSignSettings()
    End Sub

    Private Sub bPathForCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPathForCopy.Click
        Dim fbd As New FolderBrowserDialog
        ' The browser opens at the folder already typed, if any.
        fbd.SelectedPath = txtPathForCopy.Text
        fbd.Description = "Выберите папку, в которую будут сохраняться копии"
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only OK changes the text box, so a cancelled browse keeps the old path.
            txtPathForCopy.Text = fbd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' The chosen PDF takes the place of the title in the PDF copy (FileTitle).
    ''' </summary>
    Private Sub bAddPDFTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAddPDFTitle.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Файлы PDF (*.pdf)|*.pdf"
        ofd.Title = lblPDFTitle.Text
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The full path is stored, and FileTitle returns it instead of stitle.
            txtPDFTitle.Text = ofd.FileName
        End If
    End Sub
#End Region ' Кнопки

#Region "Отметки"
    Private Sub chkPrintSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintSelect.CheckedChanged
        ' Each box whose tick changes raises its own CheckedChanged, and a listed box's handler
        ' then runs SetOptionsEnabled.
        SelectedChecks(chkPrintSelect.Checked)
    End Sub

    ''' <summary>
    ''' A ticked section opens its options, and some options close those they make pointless.
    ''' </summary>
    Private Sub chkPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintTitle.CheckedChanged,
            chkPrintGYP.CheckedChanged, chkPrintPlan.CheckedChanged, chkPrintPlanEduPart.CheckedChanged, chkPrintPlanNIPart.CheckedChanged,
            chkPrintKP.CheckedChanged, chkPrintPractices.CheckedChanged, chkPrintCmpt.CheckedChanged, chkPrintCmptDistr.CheckedChanged,
            chkPrintCmptPS.CheckedChanged, chkPrintPSCmpt.CheckedChanged, chkPrintIGA.CheckedChanged, chkPrintSpec.CheckedChanged,
            chkPrintPivotTbl.CheckedChanged, chkPrintCD.CheckedChanged, chkPrintReduceTbl.CheckedChanged, chkPrintNorms.CheckedChanged,
            chkPrintCourses.CheckedChanged, chkPrintKaf.CheckedChanged, chkPrintNote.CheckedChanged, chkPrintAuds.CheckedChanged,
            chkPrintPrPrep.CheckedChanged, chkPrintOPStruct.CheckedChanged,
            chkTitleS_Kafedra.CheckedChanged, chkTitleS_Facultet.CheckedChanged, chkTitleS_Odobr.CheckedChanged, chkTitleS_OdobrProtocol.CheckedChanged,
            chkTitleS_UchYear.CheckedChanged, chkTitleS_YearBegin.CheckedChanged, chkTitleS_SpecCode.CheckedChanged, chkTitleS_Kvalif.CheckedChanged,
            chkTitleS_HideVD.CheckedChanged, chkTitleS_HideCheckVD.CheckedChanged, chkTitleS_HideGrPS.CheckedChanged, chkTitleS_HidePS.CheckedChanged,
            chkTitleS_PrintPrefix.CheckedChanged, chkMilitary.CheckedChanged, chkRedact.CheckedChanged, chkReadablePDF_Title.CheckedChanged,
            chkGYPS_HideEmptyCourses.CheckedChanged, rbGYPS_PrintActiveCourse.CheckedChanged, rbGYPS_PrintCoursesWithCont.CheckedChanged,
            chkGYPS_PrintSesGr.CheckedChanged, chkGYPS_HideSesWithoutDate.CheckedChanged, chkGYPS_HideSvod.CheckedChanged,
            chkGYPS_HideSvodDO.CheckedChanged, chkGYPS_HideEdu.CheckedChanged, chkGYPS_HideContingent.CheckedChanged,
            chkGYPS_HideDays.CheckedChanged, chkReadablePDF_GYP.CheckedChanged, rbWidthPlan.CheckedChanged, chkHideHeaderFooter.CheckedChanged,
            chkPrintCmptPS_HideEmpty.CheckedChanged, chkPrintCmptPS_OnlyVisible.CheckedChanged, chkPivot_Note.CheckedChanged,
            chkPrintReduce_HideOc.CheckedChanged, chkPrintReduce_HideNotReduce.CheckedChanged, chkPrintNote_HideHeader.CheckedChanged,
            rbPrintAllCourses.CheckedChanged, rbPrintNoEmptyCourses.CheckedChanged, rbPrintSelectedCourses.CheckedChanged
        ' One handler serves all the listed boxes and buttons. It recomputes every enable state
        ' rather than only the one that changed.
        SetOptionsEnabled()
    End Sub

    ''' <summary>
    ''' Choosing a course in the list means printing the chosen courses.
    ''' </summary>
    Private Sub chkCmbCourses_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbCourses.EditValueChanged
        If RUP Is Nothing Then Exit Sub
        ' A non-empty selection switches to the selected-courses mode. That button's
        ' CheckedChanged then enables the course list through SetOptionsEnabled.
        If chkCmbCourses.EditValue IsNot Nothing AndAlso chkCmbCourses.EditValue.ToString <> "" Then rbPrintSelectedCourses.Checked = True
    End Sub

    ''' <summary>
    ''' Events raised while InitializeComponent runs come before RUP is set and are skipped.
    ''' </summary>
    Private Sub SetOptionsEnabled()
        If RUP Is Nothing Then Exit Sub
        'ТИТУЛЬНЫЙ ЛИСТ
        gbTitleSettings.Enabled = IsPrinted(chkPrintTitle)
        chkReadablePDF_Title.Enabled = IsPrinted(chkPrintTitle)
        ' Электронная подпись недоступна для редактируемого шаблона
        chkElectSign.Enabled = IsPrinted(chkPrintTitle) AndAlso Not chkRedact.Checked
        ' Follows the check box's Enabled value, so it must come after the line that sets it.
        btnElectSignSettings.Enabled = chkElectSign.Enabled
        ' The protocol option is locked while the whole approval block is ticked to be hidden.
        chkTitleS_OdobrProtocol.Enabled = Not chkTitleS_Odobr.Checked

        'ГРАФИК
        gbGYP.Enabled = IsPrinted(chkPrintGYP)
        ' Every graphic option below depends only on the graphic section being ticked and enabled.
        chkPersonalGYP.Enabled = IsPrinted(chkPrintGYP)
        chkReadablePDF_GYP.Enabled = IsPrinted(chkPrintGYP)
        btnGYPSign.Enabled = IsPrinted(chkPrintGYP)
        bPersGrSettings.Enabled = IsPrinted(chkPrintGYP)
        ' Hiding the summary makes its sub-options pointless, so they are locked.
        chkGYPS_HideSvodDO.Enabled = Not chkGYPS_HideSvod.Checked
        chkGYPS_PrintSvodActiveCourse.Enabled = Not chkGYPS_HideSvod.Checked
        chkGYPS_HideSesWithoutDate.Enabled = Not chkGYPS_PrintSesGr.Checked

        'ПЛАН
        pPlan.Enabled = IsPrinted(chkPrintPlan) OrElse IsPrinted(chkPrintPlanEduPart)
        ' The education part and research part buttons each follow their own section.
        bEduPartSettings.Enabled = IsPrinted(chkPrintPlanEduPart)
        btnEduPartSign.Enabled = IsPrinted(chkPrintPlanEduPart)
        bNIRPartSettings.Enabled = IsPrinted(chkPrintPlanNIPart)
        btnNIPartSign.Enabled = IsPrinted(chkPrintPlanNIPart)
        ' Only the number box that belongs to the chosen plan fitting mode can be edited.
        numScalePlan.Enabled = rbScalePlan.Checked
        numWidthPlan.Enabled = rbWidthPlan.Checked
        ' "Индекс" не повторяется при подгонке по ширине страницы (как в FirstSettings)
        If rbWidthPlan.Checked Or CopyT = 1 Or CopyT = -2 Or Not DesRUP.DPlanModule.MainGrid.Columns("Index").Visible Then
            chkRepeatIndex.Checked = False
            chkRepeatIndex.Enabled = False
        Else
            chkRepeatIndex.Enabled = True
        End If
        ' Header and footer settings are locked while headers and footers are hidden.
        gbColontitle.Enabled = Not chkHideHeaderFooter.Checked

        'СВОДНЫЕ ТАБЛИЦЫ
        chkPrintCmptPS_HideEmpty.Enabled = IsPrinted(chkPrintCmptPS)
        chkPrintCmptPS_OnlyVisible.Enabled = IsPrinted(chkPrintCmptPS)
        chkPivot_Note.Enabled = IsPrinted(chkPrintPivotTbl)
        chkPrintReduce_HideOc.Enabled = IsPrinted(chkPrintReduceTbl)
        chkPrintReduce_HideNotReduce.Enabled = IsPrinted(chkPrintReduceTbl)
        ' The note header option needs both the note section and visible headers.
        chkPrintNote_HideHeader.Enabled = IsPrinted(chkPrintNote) AndAlso Not chkHideHeaderFooter.Checked

        'ПЕЧАТЬ КУРСОВ
        gbCourses.Enabled = IsPrinted(chkPrintCourses)
        ' The course list can be edited only in the selected-courses mode.
        chkCmbCourses.Enabled = rbPrintSelectedCourses.Checked
    End Sub

    Private Function IsPrinted(ByVal chk As CheckBox) As Boolean
        ' A ticked but disabled box counts as not printed. For example, Checked True with Enabled
        ' False gives False, so that section's options stay locked.
        Return chk.Checked AndAlso chk.Enabled
    End Function
#End Region ' Отметки

#Region "Сохранение настроек для печати"
    ''' <summary>
    ''' The form back into RUP.Settings.Print, as FirstSettings reads it.
    ''' </summary>
    Private Sub AcceptPrintSettings()
        With RUP.Settings.Print
            ' Marks the settings as taken from the form, as opposed to the reset in btnDefault.
            .flagIsChanged = True
            .flagElectSign = chkElectSign.Checked

            'ТИТУЛЬНЫЙ ЛИСТ
            If CopyT = 2 OrElse CopyT = -1 Then
                ' The readable-PDF flags are written only when CopyT is 2 or -1. Otherwise they
                ' keep their earlier values.
                .Title_ReadablePDF = chkReadablePDF_Title.Checked
                .GYP_ReadablePDF = chkReadablePDF_GYP.Checked
            End If
            .Title_MilTemplate = chkMilitary.Checked
            .Title_EditTemplate = chkRedact.Checked
            .Title_HideKaf = chkTitleS_Kafedra.Checked
            .Title_HideFac = chkTitleS_Facultet.Checked
            .Title_HideOdobr = chkTitleS_Odobr.Checked
            .Title_HideOdobrProtocol = chkTitleS_OdobrProtocol.Checked
            .Title_HideUchYear = chkTitleS_UchYear.Checked
            .Title_HideYearBegin = chkTitleS_YearBegin.Checked
            .Title_HideSpecCode = chkTitleS_SpecCode.Checked
            .Title_HideKvalif = chkTitleS_Kvalif.Checked
            .Title_HideVD = chkTitleS_HideVD.Checked
            .Title_HideCheckVD = chkTitleS_HideCheckVD.Checked
            .Title_HideGrPS = chkTitleS_HideGrPS.Checked
            .Title_HidePS = chkTitleS_HidePS.Checked
            .Title_PrintPrefix = chkTitleS_PrintPrefix.Checked
            .Title_HideDateUtv = chkTitleS_DateUtv.Checked
            .Title_HideUtv = chkTitleS_Utv.Checked
            .Title_HideSogl = chkTitleS_Sogl.Checked
            ' SelectedIndex -1, meaning nothing is chosen, leaves the stored mode unchanged.
            If cmbSPOProfInfoMode.SelectedIndex >= 0 Then .Title_SPOProfInfoMode = cmbSPOProfInfoMode.SelectedIndex

            'ГРАФИК
            .GYP_Personal = chkPersonalGYP.Checked
            .GYP_HideEmptyCourses = chkGYPS_HideEmptyCourses.Checked
            .GYP_PrintActiveCourse = rbGYPS_PrintActiveCourse.Checked
            .GYP_PrintNumCourse = chkGYPS_PrintNumCourse.Checked
            .GYP_PrintCoursesWithCont = rbGYPS_PrintCoursesWithCont.Checked
            .GYP_PrintSvodActiveCourse = chkGYPS_PrintSvodActiveCourse.Checked
            .GYP_HideSesGr = chkGYPS_PrintSesGr.Checked
            .GYP_HideSesWithoutDate = chkGYPS_HideSesWithoutDate.Checked
            .GYP_HideSvod = chkGYPS_HideSvod.Checked
            .GYP_HideSvodDO = chkGYPS_HideSvodDO.Checked
            .GYP_HideEdu = chkGYPS_HideEdu.Checked
            .GYP_HideContingent = chkGYPS_HideContingent.Checked
            .GYP_HideDays = chkGYPS_HideDays.Checked

            'ПЛАН
            .Plan_ViewTypePercent = rbScalePlan.Checked
            ' The value comes from the box that matches the mode. With scaling chosen and
            ' numScalePlan at 85, ViewTypePercent is True and ViewTypeValue is 85.
            .Plan_ViewTypeValue = CInt(If(rbScalePlan.Checked, numScalePlan.Value, numWidthPlan.Value))
            .Plan_RowAlignLeft = chkRowAlignLeft.Checked
            .Plan_PrintFooter = chkPrintFooter.Checked
            .Plan_PrintWeekInHeader = chkPrintWeekInHeader.Checked
            ' The box is stored inverted, so a ticked "no expand" means the details are not
            ' expanded.
            .Plan_ExpandAllDetails = Not chkNoExpandAllDetails.Checked
            .Plan_HideColIsSelect = chkPlan_HideСчитатьВПлане.Checked
            .Plan_HideColCmpt = chkPlan_HideCmpt.Checked
            .Plan_HideColKafName = chkPlan_HideKafName.Checked
            .Plan_HideDateTime = chkHideDateTime.Checked
            .Plan_HideUserName = chkHideUserName.Checked
            .Plan_HideVZWithoutHours = chkHideVZWithoutHours.Checked
            .Plan_SetColorDiffPr = chkSetColorDiffPr.Checked
            .Plan_PrintNIPartAttAsp2022 = chkPrintNIPartAttAsp2022.Checked
            .Plan_PrintBasePartAttAsp2022 = chkPrintBasePartAttAsp2022.Checked
            ' Removing before the conditional Add means repeated OKs never add a second copy of
            ' grIndexBand.
            .Plan_RepeatCl.Remove("grIndexBand")
            If chkRepeatIndex.Checked Then .Plan_RepeatCl.Add("grIndexBand")
            .PlanSvod_HideKaf = chkPSvod_HideKaf.Checked

            'СВОДНЫЕ ТАБЛИЦЫ
            .CmptPS_HideEmpty = chkPrintCmptPS_HideEmpty.Checked
            .CmptPS_OnlyVisible = chkPrintCmptPS_OnlyVisible.Checked
            .Svod_WithNote = chkPivot_Note.Checked
            .Reduce_HideOc = chkPrintReduce_HideOc.Checked
            .Reduce_HideNotReduce = chkPrintReduce_HideNotReduce.Checked
            .Note_HideHeader = chkPrintNote_HideHeader.Checked

            'ПЕЧАТЬ КУРСОВ (1 - выбранные, 2 - непустые, 0 - все)
            .Courses_Mode = If(rbPrintSelectedCourses.Checked, 1, If(rbPrintNoEmptyCourses.Checked, 2, 0))
            ' A new list replaces the old one, so courses unticked since the last OK drop out.
            .Courses_List = New List(Of Integer)
            For Each itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourses.Properties.Items
                ' Only fully checked items count, and each value is converted to an integer.
                If itm.CheckState = CheckState.Checked Then .Courses_List.Add(Convert.ToInt32(itm.Value))
            Next
            .Courses_HideDateTime = chkHideDateTimeCourse.Checked
            .CourseStng_FIO = chkPrintCourseFIO.Checked

            .HideHeaderFooter = chkHideHeaderFooter.Checked
            ' The XLSX choice is stored only when CopyT is 1 or -2.
            If CopyT = 1 OrElse CopyT = -2 Then .SaveToXLSX = rbXLSX.Checked
        End With
        ' The three header panels write their own settings after the main block.
        GrHeadSettings.AcceptSettings()
        EduPartSettings.AcceptSettings()
        NIRPartSettings.AcceptSettings()
    End Sub

    ''' <summary>
    ''' The form into the plan's print parameters, under the numbers LoadPrintParam reads.
    ''' </summary>
    Public Sub SavePrintParam()
        Dim ws As clsWorkSpace = RUP.MyWS
        ' Every Boolean option is stored as the string "1" or "0" under its numeric key.
        Dim add = Sub(key_param As Integer, value As Boolean) SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, key_param, If(value, "1", "0"))

        add(1000, chkPrintSelect.Checked)
        add(1001, chkHideHeaderFooter.Checked)
        add(1002, chkElectSign.Checked)
        add(1004, chkAllProfil.Checked)
        add(1006, chkHidePrintForm.Checked)

        ' Section keys count up from 1 in this array's order, not the order of SectionChecks.
        ' chkPrintTitle gets 1, chkPrintKP 12 and chkPrintCourses 24, so inserting or moving a box
        ' shifts every later key.
        Dim key_section As Integer = 1
        For Each chk As CheckBox In New CheckBox() {chkPrintTitle, chkPrintGYP, chkPrintPlan, chkPrintPlanSvod, chkPrintPlanEduPart, chkPrintPlanNIPart,
                                                    chkPrintCmpt, chkPrintCmptDistr, chkPrintCmptPS, chkPrintPSCmpt, chkPrintPivotTbl, chkPrintKP,
                                                    chkPrintPractices, chkPrintCD, chkPrintIGA, chkPrintKaf, chkPrintNorms, chkPrintNote, chkPrintSpec,
                                                    chkPrintPrPrep, chkPrintAuds, chkPrintOPStruct, chkPrintReduceTbl, chkPrintCourses}
            add(key_section, chk.Checked)
            key_section += 1
        Next

        ' From here on the keys are fixed numbers, and each must match what LoadPrintParam reads
        ' for that box.
        add(100, chkPersonalGYP.Checked)
        add(110, chkPrintFooter.Checked)
        add(111, chkPlan_HideСчитатьВПлане.Checked)
        add(112, chkHideVZWithoutHours.Checked)
        add(113, chkPlan_HideCmpt.Checked)
        add(114, chkPlan_HideKafName.Checked)
        add(115, chkGYPS_HideEmptyCourses.Checked)
        add(116, rbGYPS_PrintCoursesWithCont.Checked)
        add(117, chkGYPS_HideSvod.Checked)
        add(118, chkGYPS_HideSvodDO.Checked)
        add(119, chkGYPS_HideEdu.Checked)
        add(120, chkGYPS_HideContingent.Checked)
        add(121, chkGYPS_HideDays.Checked)
        add(122, rbGYPS_PrintActiveCourse.Checked)
        add(123, chkGYPS_PrintNumCourse.Checked)
        add(125, chkTitleS_Kafedra.Checked)
        add(126, chkTitleS_Facultet.Checked)
        add(127, chkTitleS_UchYear.Checked)
        add(128, chkTitleS_YearBegin.Checked)
        add(129, chkTitleS_SpecCode.Checked)
        add(130, chkTitleS_Kvalif.Checked)
        add(131, chkTitleS_HidePS.Checked)
        add(132, chkTitleS_HideGrPS.Checked)
        add(133, chkTitleS_HideVD.Checked)
        add(134, chkTitleS_HideCheckVD.Checked)
        add(135, chkTitleS_Utv.Checked)
        add(136, chkTitleS_Odobr.Checked)
        add(137, chkTitleS_Sogl.Checked)
        add(138, chkTitleS_OdobrProtocol.Checked)
        add(139, chkTitleS_DateUtv.Checked)
        add(140, chkTitleS_PrintPrefix.Checked)
        add(141, chkPSvod_HideKaf.Checked)
        add(142, chkNoExpandAllDetails.Checked)
        add(143, chkSetColorDiffPr.Checked)
        add(144, chkPrintWeekInHeader.Checked)
        add(145, chkPrintNIPartAttAsp2022.Checked)
        add(146, chkPrintBasePartAttAsp2022.Checked)
        add(147, chkReadablePDF_GYP.Checked)
        add(148, chkGYPS_PrintSesGr.Checked)
        add(149, chkGYPS_HideSesWithoutDate.Checked)
        add(150, chkReadablePDF_Title.Checked)
        add(151, chkRowAlignLeft.Checked)
        add(152, chkRepeatIndex.Checked)
        add(153, chkHideDateTime.Checked)
        add(154, chkHideUserName.Checked)

        ' Шапки: 155-167 график (161 - профиль), 198 - эл. подпись графика, 176-186 образовательная часть, 187-197 научная часть
        With GrHeadSettings
            ' The graphic header keys run from 155 to 167, plus 198 for its signature box.
            add(155, .chkKolontitle.Checked) : add(156, .chkCaption.Checked) : add(157, .chkOOP.Checked)
            add(158, .chkApprove.Checked) : add(159, .chkMinistery.Checked) : add(160, .chkEduForm.Checked)
            add(161, .chkProfile.Checked) : add(162, .chkOrg.Checked) : add(163, .chkYearBegin.Checked)
            add(164, .chkYear.Checked) : add(165, .chkSigns.Checked) : add(166, .chkLegend.Checked)
            add(167, .chkCoursesInPageHeader.Checked) : add(198, .chkESign.Checked)
        End With
        ' Each panel has 11 boxes, so EduPartSettings gets 176 to 186 and NIRPartSettings gets 187
        ' to 197. A twelfth box would move NIRPartSettings up to 198, which the graphic signature
        ' already uses.
        Dim key_head As Integer = 176
        For Each head As ucPrintHeaderSettings In New ucPrintHeaderSettings() {EduPartSettings, NIRPartSettings}
            For Each chk As CheckBox In New CheckBox() {head.chkKolontitle, head.chkCaption, head.chkOOP, head.chkApprove, head.chkMinistery,
                                                        head.chkEduForm, head.chkProfile, head.chkESign, head.chkOrg, head.chkYearBegin, head.chkSigns}
                add(key_head, chk.Checked)
                key_head += 1
            Next
        Next

        ' Keys 168 to 175 follow the header block and hold the course and summary table options.
        add(168, chkHideDateTimeCourse.Checked)
        add(169, chkPrintCourseFIO.Checked)
        add(170, chkPivot_Note.Checked)
        add(171, chkPrintCmptPS_HideEmpty.Checked)
        add(172, chkPrintCmptPS_OnlyVisible.Checked)
        add(173, chkPrintNote_HideHeader.Checked)
        add(174, chkPrintReduce_HideOc.Checked)
        add(175, chkPrintReduce_HideNotReduce.Checked)

        ' 103 - режим масштаба ("1" - в процентах, "0" - по ширине), 106 - режим курсов (107, 108 или 109), 107 - список курсов
        SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, 103, If(rbScalePlan.Checked, "1", "0"))
        ' Both the scale and the width values are stored whichever mode is active, each rounded by
        ' CInt.
        SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, 104, CInt(numScalePlan.Value).ToString)
        SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, 105, CInt(numWidthPlan.Value).ToString)
        ' The course mode is stored as a key number rather than the 1/2/0 used in Courses_Mode.
        ' All courses gives "108" and non-empty courses gives "109".
        SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, 106, If(rbPrintSelectedCourses.Checked, "107", If(rbPrintAllCourses.Checked, "108", "109")))
        Dim courses As New List(Of String)
        ' Only checked items are kept, in the order of the list.
        For Each itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourses.Properties.Items
            If itm.CheckState = CheckState.Checked Then courses.Add(itm.Value.ToString)
        Next
        ' Checked courses 1 and 3 are stored as "1,3".
        SOLBEFEN.Plan.PrintParams.AddPrintParam(ws, 107, String.Join(",", courses))
    End Sub
#End Region ' Сохранение настроек для печати

End Class
