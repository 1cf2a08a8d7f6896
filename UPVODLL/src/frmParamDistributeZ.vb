' Dialog that edits the plan's settings for distributing hours and credit units, including the KSR
' options and the grid held in MyDistribute.MyGridFizkultZ. In distribution mode, Load either
' restores saved settings from the plan or resets them through AutoParam. In editor mode
' (IsDistribute False), Load hides the distribution controls and shows only the grid. Change
' handlers keep the public fields in step with the inputs, and SaveParamDistribute later copies
' those fields, the inputs and the grid's cells into the plan. OK saves (always in editor mode),
' exports hours and units to MyDistribute.DPhizRow when it exists and sets ActionCode to 1; Cancel
' can still save in distribution mode but clears MyDistribute.isGoodBuild.
Option Explicit On

Imports FlexCell
Public Class frmParamDistributeZ

    ''' <summary>
    ''' Result code for the caller: 0 after construction and Cancel, 1 after OK.
    ''' </summary>
    Public ActionCode As Integer
    Public MyDistribute As cDistributeZET
    ''' <summary>
    ''' Selects the mode: True is distribution, where all settings are shown and units are read once
    ''' per course; False is the editor, which hides the distribution controls, always saves on OK
    ''' and reads units per term.
    ''' </summary>
    Public IsDistribute As Boolean
    ''' <summary>
    ''' Initialised from the norms' HInWeek; saves and OK write the plan's MaxHinWTO from the
    ''' spHinWTO input instead.
    ''' </summary>
    Public maxHinWTO As Integer
    Public isIntZET As Boolean
    Public isFixChEx As Boolean
    Public IntZETforDisc As Boolean
    Public WithKSR As Boolean
    ''' <summary>
    ''' PersentKSR, isKSRfromSRS, isKSRfromAud and HoursKSR follow their inputs through the change
    ''' handlers below, and SaveParamDistribute copies these fields, not the inputs, into the plan.
    ''' </summary>
    Public PersentKSR As Single
    Public isKSRfromSRS As Boolean
    Public isKSRfromAud As Boolean
    Public isKSRforKP_KR As Boolean
    Public HoursKSR As Integer

    ''' <summary>
    ''' Set only by AutoParam, so it shows whether defaults were applied while this dialog was open.
    ''' </summary>
    Public isAutoParam As Boolean

    Private fPlan As CPlan
    Private PhizkName As String


    ''' <summary>
    ''' Stores the shared distribution object and plan and sets the KSR defaults (off, taken from
    ''' SRS, 0 hours). The plan must already hold its norms, because maxHinWTO is read from them
    ''' here. pname later replaces the [pname] placeholder in the grid group's caption.
    ''' </summary>
    Public Sub New(ByRef vDistribute As cDistributeZET, ByVal vIsDistribute As Boolean, ByVal vPlan As CPlan, Optional ByVal pname As String = "Физическая культура")
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        MyDistribute = vDistribute
        IsDistribute = vIsDistribute
        fPlan = vPlan
        isAutoParam = False
        WithKSR = False
        isKSRfromSRS = True
        isKSRfromAud = False
        isKSRforKP_KR = False
        maxHinWTO = fPlan.RUP.Norms.HInWeek
        HoursKSR = 0
        ActionCode = 0
        PhizkName = pname
    End Sub

    ''' <summary>
    ''' Three start-up paths: editor mode lays the form out around the grid alone; a plan with
    ''' SaveParam restores every input from the plan; otherwise AutoParam writes defaults into the
    ''' plan. Each path redraws the grid, either directly or through AutoParam, before focus is put
    ''' on the hours row.
    ''' </summary>
    Private Sub frmParamDistributeZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Not IsDistribute) Then
            Me.Text = "Редактор часов и з.е."
            Me.GroupBox4.Visible = False
            Me.chkWithKSR.Visible = False
            lblAttenFK.Visible = False
            Label4.Visible = False
            Me.chkSaveParam.Visible = False
            ' Moves the group to the top and stacks the buttons and form height under it; the
            ' OST-dependent block at the end of Load sets the grid's Y again.
            GroupBoxFizkult.Location = New System.Drawing.Point(GridForFizkult.Location.X, 10)
            GridForFizkult.Location = New System.Drawing.Point(GridForFizkult.Location.X, 30)
            GridForFizkult.Height = GridForFizkult.Height
            GroupBoxFizkult.Height = GridForFizkult.Height + 50
            Me.btnOK.Location = New System.Drawing.Point(Me.btnOK.Location.X, GroupBoxFizkult.Height + 20)
            Me.btnCancel.Location = New System.Drawing.Point(Me.btnCancel.Location.X, GroupBoxFizkult.Height + 20)
            Me.Height = GroupBoxFizkult.Height + Me.btnOK.Height + 60
            MyDistribute.MyGridFizkultZ.ReDraw()
        ElseIf (fPlan.SaveParam) Then
            Me.chkWithKSR.Checked = fPlan.WithKSR
            If (fPlan.isKSRfromSRS) Then
                Me.RadioGroup1.SelectedIndex = 0
            Else
                Me.RadioGroup1.SelectedIndex = 1
            End If
            Me.spEditPersentKSR.Value = fPlan.PersentKSR
            Me.chkWithKSR_KP_KR.Checked = fPlan.isKSRforKP_KR
            Me.spEditHoursKSR.Value = fPlan.HoursKSR
            Me.UpDownHoursEx.Value = fPlan.MinHoursForEx
            Me.UpDownHoursZach.Value = fPlan.RUP.Norms.NormHoursInZach
            Me.UpDownHoursZachO.Value = fPlan.RUP.Norms.NormHoursInZachO
            Me.spHinWTO.Value = fPlan.MaxHinWTO

            ' Both buttons are set, so the pair matches the stored flag whichever one was checked
            ' before.
            Me.rbtIntZETFizk.Checked = fPlan.IntZETFizk
            Me.rbtNotIntZETFizk.Checked = Not fPlan.IntZETFizk

            MyDistribute.MyGridFizkultZ.ReDraw()
        Else
            Me.AutoParam()
        End If
        ' If this changes the box in distribution mode, its handler writes True into the plan's
        ' SaveParam; in editor mode the plan flag is left alone.
        chkSaveParam.Checked = True
        MyDistribute.MyGridFizkultZ.Grid.Cell(MyDistribute.MyGridFizkultZ.RowChToIMestr, MyDistribute.MyGridFizkultZ.ColFirstCourse).SetFocus()

        ' With no row flagged ПризнакФизкультуры, the grid group is hidden and the buttons and
        ' form height are packed under GroupBoxKontrol and GroupBoxKSR.
        If (fPlan.RUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true").Length = 0) Then
            Me.GroupBoxFizkult.Visible = False
            Me.btnOK.Location = New System.Drawing.Point(Me.btnOK.Location.X, Me.GroupBoxKontrol.Height + Me.GroupBoxKSR.Height + 30)
            Me.btnCancel.Location = New System.Drawing.Point(Me.btnCancel.Location.X, Me.GroupBoxKontrol.Height + Me.GroupBoxKSR.Height + 30)
            Me.Height = Me.GroupBoxKontrol.Height + Me.GroupBoxKSR.Height + Me.btnOK.Height + 70
        End If
        ' OST picks the layout. From 3.5 up, GroupBox4 is hidden, the grid moves up and the
        ' warning quotes pname and the HInWeek limit; below 3.5, GroupBox4 stays and the warning
        ' text is fixed. The caption is rewritten in place, so [pname] is only found the first
        ' time.
        If fPlan.RUP.OST >= 3.5 Then
            Me.GroupBox4.Visible = False
            GroupBoxFizkult.Text = GroupBoxFizkult.Text.Replace("[pname]", PhizkName)
            GridForFizkult.Location = New System.Drawing.Point(GridForFizkult.Location.X, 19)
            Label4.Location = New System.Drawing.Point(GridForFizkult.Location.X, 138)
            lblAttenFK.Location = New System.Drawing.Point(GridForFizkult.Location.X, 166)
            lblAttenFK.Text = "При превышении максимально допустимого количества часов по дисциплине """ + PhizkName + """" + _
                " в год план не будет удовлетворять требованию недельной нагрузки - " + CStr(fPlan.RUP.Norms.HInWeek) + " часа"
        Else
            Me.GroupBox4.Visible = True
            GroupBoxFizkult.Text = GroupBoxFizkult.Text.Replace("[pname]", PhizkName)
            GridForFizkult.Location = New System.Drawing.Point(GridForFizkult.Location.X, 76)
            Label4.Location = New System.Drawing.Point(GridForFizkult.Location.X, 191)
            lblAttenFK.Location = New System.Drawing.Point(GridForFizkult.Location.X, 209)
            lblAttenFK.Text = "При превышении максимально допустимого количества часов по дисциплине 'Физическая культура' в год план не будет удовлетворять требованиям ФГОС-3"
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so isIntZET ends up with the value
    ''' from whichever of the two handlers ran last. The grid is recalculated only when this button
    ''' has focus and OST is below 3.5, so values set from code while focus is elsewhere do not
    ''' trigger it.
    ''' </summary>
    Private Sub rbtIntZETFizk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtIntZETFizk.CheckedChanged
        isIntZET = True

        If sender.focused And (fPlan.RUP.OST < 3.5) Then
            MyDistribute.MyGridFizkultZ.CalculateZETforFiz(isIntZET, MyDistribute.MyGridFizkultZ.isSelRowZET)
            Exit Sub
        End If
    End Sub

    Private Sub rbtNotIntZETFizk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtNotIntZETFizk.CheckedChanged
        isIntZET = False

        ' When the button has focus, the row-selection flag is cleared for any OST, but the
        ' recalculation still needs OST below 3.5.
        If sender.focused Then
            MyDistribute.MyGridFizkultZ.isSelRowZET = False
            If fPlan.RUP.OST < 3.5 Then
                MyDistribute.MyGridFizkultZ.CalculateZETforFiz(isIntZET, MyDistribute.MyGridFizkultZ.isSelRowZET)
            End If

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Cancel still writes the settings and grid values into the plan when the save box is checked
    ''' in distribution mode, and then clears MyDistribute.isGoodBuild.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionCode = 0
        fPlan.SaveParam = chkSaveParam.Checked
        If (fPlan.SaveParam And IsDistribute) Then
            SaveParamDistribute()
        End If

        MyDistribute.isGoodBuild = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK saves when the box is checked and always in editor mode, exports to DPhizRow, copies the
    ''' norm inputs, and finally sets every WeekTOFact entry of the plan to 1.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ActionCode = 1
        fPlan.SaveParam = chkSaveParam.Checked

        ' When the box is cleared in distribution mode, this save is skipped and the export below
        ' reads the units already held in the plan.
        If (fPlan.SaveParam Or Not IsDistribute) Then
            SaveParamDistribute()
        End If

        ' Must follow SaveParamDistribute, because the export reads the unit values it just
        ' copied from the grid.
        If Not MyDistribute.DPhizRow Is Nothing Then
            Me.ExportHAndZETFizkult()
        End If

        If (IsDistribute) Then
            ' Repeats two of the save's writes and also sets HoursForZach and HoursForZachO, which
            ' the save does not touch; this runs even when the save was skipped.
            fPlan.MinHoursForEx = UpDownHoursEx.Value
            fPlan.HoursForZach = UpDownHoursZach.Value
            fPlan.HoursForZachO = UpDownHoursZachO.Value
            fPlan.MaxHinWTO = spHinWTO.Value
        End If

        ' Courses and terms are counted from 1 up to CountC and CountI.
        For iC As Integer = 1 To fPlan.CountC
            For iI As Integer = 1 To fPlan.CountI
                fPlan.WeekTOFact(iC, iI) = 1
            Next
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each course's and term's hours and units into the DPhizRow columns, adds the
    ''' re-credit values, and also stores the re-credited hours and units in the plan.
    ''' </summary>
    Private Sub ExportHAndZETFizkult()
        With MyDistribute
            For iC As Integer = 1 To .CountC
                ' Replaces the study flag that SaveParamDistribute took from the RowCourseStudy
                ' cell with the grid's isFizkStudyInCourse result.
                fPlan.isStudyFizkInCourse(iC) = .MyGridFizkultZ.isFizkStudyInCourse(iC)
                For iI As Integer = 1 To .CountI
                    ' Columns are numbered across courses: with CountI = 2, course 3 term 2 gives
                    ' index 6, "ЧасовИтого6". In distribution mode every term of a course receives
                    ' the course's unit total; in editor mode each term receives its own units.
                    .DPhizRow("ЧасовИтого" & CStr((iC - 1) * .CountI + iI)) = .MyGridFizkultZ.Grid.Cell(.MyGridFizkultZ.RowChToIMestr, .MyGridFizkultZ.ColFirstCourse + (iC - 1) * .CountI + iI - 1).IntegerValue
                    .DPhizRow("ZET" & CStr((iC - 1) * .CountI + iI)) = If(IsDistribute, fPlan.ZETFizkForCourse(iC), fPlan.ZETFizkForImestr(iC, iI))
                Next
            Next
            ' ZETPereatt and ZETPereattPj both receive the same ZETPhizPerezach value.
            .DPhizRow("HoursPereatt") = .MyGridFizkultZ.ChPhizPerezach
            .DPhizRow("ZETPereatt") = .MyGridFizkultZ.ZETPhizPerezach
            .DPhizRow("ZETPereattPj") = .MyGridFizkultZ.ZETPhizPerezach
            fPlan.HoursFizkPerezachteno = .MyGridFizkultZ.ChPhizPerezach
            fPlan.ZETFizkPerezachteno = .MyGridFizkultZ.ZETPhizPerezach
        End With
    End Sub


    ''' <summary>
    ''' Copies the inputs, the KSR fields and the grid into the plan. A course's cells start at
    ''' ColFirstCourse + (iC - 1) * CountI, with one column per term; for example, CountI = 2 puts
    ''' course 2 in columns ColFirstCourse + 2 and + 3.
    ''' </summary>
    Private Sub SaveParamDistribute()
        Dim sumZET As Single

        fPlan.MinHoursForEx = UpDownHoursEx.Value
        fPlan.RUP.Norms.NormHoursInZach = UpDownHoursZach.Value
        fPlan.RUP.Norms.NormHoursInZachO = UpDownHoursZachO.Value
        fPlan.MaxHinWTO = spHinWTO.Value

        fPlan.IntZETFizk = rbtIntZETFizk.Checked
        ' WithKSR and isKSRforKP_KR are read straight from their check boxes; the other KSR values
        ' come from the fields kept by the change handlers.
        fPlan.WithKSR = chkWithKSR.Checked
        fPlan.PersentKSR = Me.PersentKSR
        fPlan.isKSRfromSRS = Me.isKSRfromSRS
        fPlan.isKSRfromAud = Me.isKSRfromAud
        fPlan.isKSRforKP_KR = chkWithKSR_KP_KR.Checked
        fPlan.HoursKSR = Me.HoursKSR

        With MyDistribute
            For iC As Integer = 1 To .CountC


                ' The study flag and, in distribution mode, the course units are read from the
                ' course's first column.
                fPlan.isStudyFizkInCourse(iC) = MyDistribute.MyGridFizkultZ.Grid.Cell(MyDistribute.MyGridFizkultZ.RowCourseStudy, MyDistribute.MyGridFizkultZ.ColFirstCourse + (iC - 1) * MyDistribute.CountI).BooleanValue

                If IsDistribute Then
                    fPlan.ZETFizkForCourse(iC) = MyDistribute.MyGridFizkultZ.Grid.Cell(MyDistribute.MyGridFizkultZ.RowZET, MyDistribute.MyGridFizkultZ.ColFirstCourse + (iC - 1) * MyDistribute.CountI).SingleValue
                    ' The course total is also stored as the units of the course's last term.
                    fPlan.ZETFizkForImestr(iC, MyDistribute.CountI) = fPlan.ZETFizkForCourse(iC)
                End If

                ' Reset for each course so the total covers only that course's terms; in editor
                ' mode, terms holding 1.5 and 2 units give a course total of 3.5.
                sumZET = 0
                For iI As Integer = 1 To .CountI
                    fPlan.HoursFizkForImestr(iC, iI) = MyDistribute.MyGridFizkultZ.Grid.Cell(MyDistribute.MyGridFizkultZ.RowChToIMestr, MyDistribute.MyGridFizkultZ.ColFirstCourse + (iC - 1) * MyDistribute.CountI + iI - 1).IntegerValue

                    If Not IsDistribute Then
                        fPlan.ZETFizkForImestr(iC, iI) = MyDistribute.MyGridFizkultZ.Grid.Cell(MyDistribute.MyGridFizkultZ.RowZET, MyDistribute.MyGridFizkultZ.ColFirstCourse + (iC - 1) * MyDistribute.CountI + iI - 1).SingleValue
                        sumZET = sumZET + fPlan.ZETFizkForImestr(iC, iI)
                    End If
                Next
                If Not IsDistribute Then
                    fPlan.ZETFizkForCourse(iC) = sumZET
                End If
            Next
            ' A save always leaves this False, and AutoParam sets it back to True.
            fPlan.isReCalcFizk = False
        End With
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IntZETforDisc = True
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IntZETforDisc = False
    End Sub

    ''' <summary>
    ''' Only distribution mode copies the box into the plan straight away; in editor mode the plan
    ''' flag changes on OK or Cancel.
    ''' </summary>
    Private Sub chkSaveParam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveParam.CheckedChanged
        If (IsDistribute) Then
            fPlan.SaveParam = chkSaveParam.Checked
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Resets the plan to defaults and pushes them back into the inputs, whose change handlers
    ''' refresh the form's KSR fields when a value changes. spHinWTO keeps its value, because
    ''' AutoParam does not set MaxHinWTO.
    ''' </summary>
    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        Me.AutoParam()

        chkWithKSR.Checked = fPlan.WithKSR
        spEditPersentKSR.EditValue = fPlan.PersentKSR
        RadioGroup1.SelectedIndex = If(fPlan.isKSRfromSRS, 0, 1)
        chkWithKSR_KP_KR.Checked = fPlan.isKSRforKP_KR
        spEditHoursKSR.EditValue = fPlan.HoursKSR
        Me.rbtIntZETFizk.Checked = fPlan.IntZETFizk
        Me.rbtNotIntZETFizk.Checked = Not fPlan.IntZETFizk


        UpDownHoursEx.Value = fPlan.MinHoursForEx
        UpDownHoursZach.Value = fPlan.RUP.Norms.NormHoursInZach
        UpDownHoursZachO.Value = fPlan.RUP.Norms.NormHoursInZachO

    End Sub

    ''' <summary>
    ''' Writes default settings into the plan: integer units, recalculation on, KSR off with a share
    ''' of 0.1 taken from SRS, 9 minimum hours for an exam, and 4 norm hours for each Zach kind.
    ''' Every course's study flag, hours and units are cleared, then only course 1 is marked as
    ''' studied, and the grid is redrawn from that state.
    ''' </summary>
    Private Sub AutoParam()
        isAutoParam = True
        fPlan.SaveParam = True
        fPlan.FixHoursForEx = False
        fPlan.IntZETDisc = True
        fPlan.IntZETFizk = True
        fPlan.isReCalcFizk = True
        fPlan.WithKSR = False
        fPlan.isKSRforKP_KR = False
        fPlan.PersentKSR = 0.1
        fPlan.isKSRfromAud = False
        fPlan.isKSRfromSRS = True
        fPlan.HoursKSR = 0
        fPlan.MinHoursForEx = 9
        fPlan.RUP.Norms.NormHoursInZach = 4
        fPlan.RUP.Norms.NormHoursInZachO = 4

        For iC As Integer = 1 To MyDistribute.CountC
            fPlan.isStudyFizkInCourse(iC) = False
            fPlan.ZETFizkForCourse(iC) = 0
            For iI As Integer = 1 To MyDistribute.CountI
                fPlan.HoursFizkForImestr(iC, iI) = 0
                fPlan.ZETFizkForImestr(iC, iI) = 0
            Next
        Next

        fPlan.isStudyFizkInCourse(1) = True

        MyDistribute.MyGridFizkultZ.ReDraw()
    End Sub

    Private Sub chkWithKSR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WithKSR = chkWithKSR.Checked
    End Sub

    Private Sub spEditPersentKSR_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spEditPersentKSR.EditValueChanged
        PersentKSR = CSng(spEditPersentKSR.EditValue)
    End Sub

    Private Sub RadioGroup1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioGroup1.SelectedIndexChanged
        ' Index 0 selects SRS and 1 selects Aud; any other index, such as -1 with nothing
        ' selected, clears both.
        isKSRfromSRS = (RadioGroup1.SelectedIndex = 0)
        isKSRfromAud = (RadioGroup1.SelectedIndex = 1)
    End Sub

    Private Sub spEditHoursKSR_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spEditHoursKSR.EditValueChanged
        HoursKSR = CInt(spEditHoursKSR.EditValue)
    End Sub

    Private Sub chkWithKSR_KP_KR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithKSR_KP_KR.CheckedChanged
        isKSRforKP_KR = chkWithKSR_KP_KR.Checked
    End Sub
End Class
