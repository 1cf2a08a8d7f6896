' Edits the parameters for distributing hours and з.е. over a CPlan: exam hour bounds, weekly load
' limits, KSR settings, parity, integer ZET for the PhizkName discipline and actual weeks per
' term. The constructor seeds defaults from the plan norms. Load then picks one of three layouts:
' editor mode when IsDistribute is false, a reduced mode when isNotHinWeek is true, or the full
' mode. In full mode it fills the controls from values the plan saved, or from AutoParam defaults.
' Change handlers mirror control values into public fields, and SaveParamDistribute copies those
' fields and the cDistributeZET grid cells into the plan. OK and Cancel then set ActionCode and
' DialogResult for the caller.
Imports SOLBEFEN
Public Class frmParamDistribute

    ''' <summary>
    ''' Set to 0 by the constructor and by Cancel, and to 1 by OK, so the caller can read it
    ''' together with DialogResult.
    ''' </summary>
    Public ActionCode As Integer
    ''' <summary>
    ''' Shared with the caller; its grids MyGridFizkult and MyGridWeekTOFact are read and written
    ''' directly, and CountC and CountI drive every course and term loop.
    ''' </summary>
    Public MyDistribute As cDistributeZET
    ''' <summary>
    ''' False selects the editor layout and makes OK save parameters even when chkSaveParam is
    ''' unchecked.
    ''' </summary>
    Public IsDistribute As Boolean
    ''' <summary>
    ''' minHEx through maxHinWEx are working copies of the four spin edits, kept current by their
    ''' change handlers and passed to UpdateWeekIMestr.
    ''' </summary>
    Public minHEx As Integer
    Public maxHEx As Integer
    Public maxHinWTO As Integer
    Public maxHinWEx As Integer
    Public isIntZET As Boolean
    Public IntZETforDisc As Boolean
    Public WithKSR As Boolean
    Public PersentKSR As Single
    Public isKSRfromSRS As Boolean
    Public isKSRfromAud As Boolean
    Public isKSRforKP_KR As Boolean
    Public HoursKSR As Integer
    Public isChetn As Boolean
    ''' <summary>
    ''' Becomes True once AutoParam runs; nothing in this class resets it.
    ''' </summary>
    Public isAutoParam As Boolean

    Private fPlan As CPlan
    Private PhizkName As String
    ''' <summary>
    ''' True selects the reduced layout and makes SaveParamDistribute skip the KSR and grid values.
    ''' </summary>
    Private isNotHinWeek As Boolean

    ''' <summary>
    ''' vPlan must not be Nothing, because its norms are read here; the 27 and 36 exam defaults
    ''' match those that AutoParam writes to the plan.
    ''' </summary>
    Public Sub New(ByRef vDistribute As cDistributeZET, ByVal vIsDistribute As Boolean, ByVal vPlan As CPlan, Optional ByVal pname As String = "Физическая культура", Optional ByVal bNotHinWeek As Boolean = False)
        Me.InitializeComponent()
        fPlan = vPlan
        minHEx = 27
        maxHEx = 36
        PersentKSR = 0.1
        maxHinWTO = fPlan.RUP.Norms.HInWeek
        maxHinWEx = fPlan.RUP.Norms.HInWeekEx
        IntZETforDisc = True
        WithKSR = False
        isKSRfromSRS = True
        isKSRfromAud = False
        isKSRforKP_KR = False
        HoursKSR = 0
        isChetn = True
        MyDistribute = vDistribute
        IsDistribute = vIsDistribute
        isAutoParam = False
        Me.ActionCode = 0
        PhizkName = pname
        isNotHinWeek = bNotHinWeek
    End Sub

    Private Sub frmParamDistribute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsDistribute Then
            Me.Text = "Редактор часов и з.е."
            Me.GroupBoxKSR.Visible = False
            Me.GroupBoxEx.Visible = False
            Me.GroupBox4.Visible = False
            Me.GroupBoxWeek.Visible = False
            Me.lblAttenFK.Visible = False
            Me.Label4.Visible = False
            Me.chkSaveParam.Visible = False
            ' The grid moves to the top of its group and the group and form heights are rebuilt
            ' from it, because the other groups are hidden in editor mode; 55 is the margin added
            ' under the OK button.
            Me.GridForFizkult.Location = New System.Drawing.Point(Me.GridForFizkult.Location.X, 30)
            Me.GridForFizkult.Height -= 20
            Me.GroupBoxFizkult.Height = Me.GridForFizkult.Height + 50
            Me.Height = Me.GroupBoxFizkult.Height + Me.btnOK.Height + 55
            MyDistribute.MyGridFizkult.ReDraw()
        Else
            If Me.isNotHinWeek Then
                Me.Text = "Корректировка часов СР и на экзамены"
                Me.chkSaveParam.Text = "Сохранять параметры"
                Me.GroupBoxKSR.Visible = False
                Me.GroupBoxWeek.Visible = False
                Me.GroupBoxFizkult.Visible = False
                Me.Height = Me.GroupBoxEx.Height + Me.GroupBoxNagr.Height + Me.btnOK.Height + 55
                ' The reduced mode always loads the stored exam and weekly limits, whether or not
                ' SaveParam is set.
                Me.spMinHEx.Value = fPlan.MinHoursForEx
                Me.spMaxHEx.Value = fPlan.MaxHoursForEx
                ' Raising the lower bound of the max spin keeps the maximum from being set below
                ' the minimum.
                Me.spMaxHEx.Properties.MinValue = fPlan.MinHoursForEx
                Me.spHinWTO.Value = fPlan.MaxHinWTO
                Me.spHinWEx.Value = fPlan.MaxHinWEx
            Else
                ' With saved parameters the controls are restored from the plan; otherwise
                ' AutoParam writes defaults into the plan.
                If fPlan.SaveParam Then
                    chkWithKSR.Checked = fPlan.WithKSR
                    RadioGroup1.SelectedIndex = If(fPlan.isKSRfromSRS, 0, 1)
                    spEditPersentKSR.Value = fPlan.PersentKSR
                    chkWithKSR_KP_KR.Checked = fPlan.isKSRforKP_KR
                    spEditHoursKSR.Value = fPlan.HoursKSR
                    chkChetnosty.Checked = fPlan.isChetnosty
                    rbtIntZETFizk.Checked = fPlan.IntZETFizk
                    rbtNotIntZETFizk.Checked = Not fPlan.IntZETFizk

                    Me.spMinHEx.Value = fPlan.MinHoursForEx
                    Me.spMaxHEx.Value = fPlan.MaxHoursForEx
                    Me.spMaxHEx.Properties.MinValue = fPlan.MinHoursForEx
                    Me.spHinWTO.Value = fPlan.MaxHinWTO
                    Me.spHinWEx.Value = fPlan.MaxHinWEx

                    ' The per-course study flag and ZET go into the grid before ReDraw, so the
                    ' redrawn grid shows the saved values.
                    For c As Integer = 1 To Me.MyDistribute.CountC
                        Me.MyDistribute.MyGridFizkult.isFizkStudyInCourse(c) = Me.fPlan.isStudyFizkInCourse(c)
                        Me.MyDistribute.MyGridFizkult(c) = Me.fPlan.ZETFizkForCourse(c)
                    Next
                    Me.MyDistribute.MyGridFizkult.ReDraw()

                    For C As Integer = 1 To Me.MyDistribute.CountC
                        For I As Integer = 1 To Me.MyDistribute.CountI
                            If Me.MyDistribute.RUP.GYP(C)(I).nW_T > 0 Then
                                Me.MyDistribute.MyGridWeekTOFact.Grid.Cell(1, (C - 1) * Me.MyDistribute.CountI + I).Text = If(Me.fPlan.WeekTOFact(C, I) > 0, Me.fPlan.WeekTOFact(C, I), Me.MyDistribute.RUP.GYP(C)(I).nW_T)
                            End If
                        Next
                    Next
                Else
                    Me.AutoParam()
                End If
            End If
            ' Forced on in both distribute modes; its CheckedChanged handler writes SaveParam=True
            ' to the plan immediately.
            Me.chkSaveParam.Checked = True
            If Not Me.isNotHinWeek Then
                ' Puts focus on the first course cell of the hours row, so the grid is ready for
                ' input.
                Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowChToIMestr, Me.MyDistribute.MyGridFizkult.ColFirstCourse).SetFocus()

                Dim dPrSel() As DataRow

                ' With no plan row flagged ПризнакФизкультуры the PE group is hidden and the form
                ' height is rebuilt from the remaining groups.
                dPrSel = fPlan.RUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true")

                If dPrSel.Length = 0 Then
                    Me.GroupBoxFizkult.Visible = False
                    Me.Height = Me.GroupBoxKSR.Height + Me.GroupBoxEx.Height + Me.GroupBoxNagr.Height _
                    + Me.GroupBoxWeek.Height + Me.btnOK.Height + 55
                End If

                ' When EduSPO_NPO is set only the week group stays visible. Otherwise OST >= 3.5
                ' hides GroupBox4 and shifts the grid and labels up, shrinking the heights by
                ' GroupBox4's height, while a lower OST keeps GroupBox4 and places them lower.
                If Not fPlan.RUP.EduSPO_NPO Then
                    If fPlan.RUP.OST >= 3.5 Then
                        Me.GroupBox4.Visible = False
                        Me.GroupBoxFizkult.Text = Me.GroupBoxFizkult.Text.Replace("[pname]", Me.PhizkName)
                        Me.GridForFizkult.Location = New Point(Me.GridForFizkult.Location.X, 23)
                        Me.Label4.Location = New Point(Me.GridForFizkult.Location.X, 232)
                        Me.lblAttenFK.Location = New Point(Me.GridForFizkult.Location.X, 247)
                        ' The warning quotes the weekly hour norm from the plan norms.
                        Me.lblAttenFK.Text = "При превышении максимально допустимого количества часов по дисциплине """ & Me.PhizkName & """ в год план не будет удовлетворять требованию недельной нагрузки - " & fPlan.RUP.Norms.HInWeek & " часа"
                        Me.GroupBoxFizkult.Height -= Me.GroupBox4.Height
                        Me.Height -= Me.GroupBox4.Height
                    Else
                        Me.GroupBox4.Visible = True
                        Me.GroupBoxFizkult.Text = Me.GroupBoxFizkult.Text.Replace("[pname]", Me.PhizkName)
                        Me.GridForFizkult.Location = New Point(Me.GridForFizkult.Location.X, 76)
                        Me.Label4.Location = New Point(Me.GridForFizkult.Location.X, 285)
                        Me.lblAttenFK.Location = New Point(Me.GridForFizkult.Location.X, 300)
                        Me.lblAttenFK.Text = "При превышении максимально допустимого количества часов по дисциплине """ & Me.PhizkName & """ в год план не будет удовлетворять требованиям ФГОС-3"
                    End If
                Else
                    Me.GroupBoxKSR.Visible = False
                    Me.GroupBoxEx.Visible = False
                    Me.GroupBoxNagr.Visible = False
                    Me.GroupBoxFizkult.Visible = False
                    Me.Height = Me.GroupBoxWeek.Height + Me.btnOK.Height + 55
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' isIntZET is always updated, but the recalculation runs only when the button has focus, that
    ''' is on a user click, not when Load or btnAuto set Checked in code; sender is late-bound for
    ''' the focused check.
    ''' </summary>
    Private Sub rbtIntZETFizk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtIntZETFizk.CheckedChanged
        isIntZET = True
        If sender.focused Then
            If Me.fPlan.RUP.OST < 3.5 Then
                Me.MyDistribute.MyGridFizkult.CalculateZETforFiz(Me.isIntZET, Me.MyDistribute.MyGridFizkult.isSelRowZET)
            End If
            Me.MyDistribute.MyGridFizkult.ReDraw()
        End If
    End Sub

    ''' <summary>
    ''' isSelRowZET is cleared before recalculating; unlike the integer option, no ReDraw follows
    ''' here.
    ''' </summary>
    Private Sub rbtNotIntZETFizk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtNotIntZETFizk.CheckedChanged
        isIntZET = False
        If sender.focused Then
            Me.MyDistribute.MyGridFizkult.isSelRowZET = False
            If Me.fPlan.RUP.OST < 3.5 Then
                Me.MyDistribute.MyGridFizkult.CalculateZETforFiz(Me.isIntZET, Me.MyDistribute.MyGridFizkult.isSelRowZET)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel can still save parameters when the checkbox is ticked in distribute mode, and it
    ''' always marks the distribution as not built.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionCode = 0
        fPlan.SaveParam = Me.chkSaveParam.Checked
        If fPlan.SaveParam And Me.IsDistribute Then Me.SaveParamDistribute()
        Me.MyDistribute.isGoodBuild = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Parameters are saved when the checkbox is ticked or in editor mode; isFillWeekTO is set only
    ''' on that path.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.ActionCode = 1
        Me.fPlan.SaveParam = Me.chkSaveParam.Checked
        If Me.fPlan.SaveParam Or Not Me.IsDistribute Then
            Me.SaveParamDistribute()
            Me.fPlan.isFillWeekTO = True
        End If
        ' The four limits reach the plan on every OK, even when parameters are not saved.
        With Me.fPlan
            .MinHoursForEx = Me.spMinHEx.Value
            .MaxHoursForEx = Me.spMaxHEx.Value
            .MaxHinWTO = Me.spHinWTO.Value
            .MaxHinWEx = Me.spHinWEx.Value
        End With

        ' The export runs only when the distribution has a PE row and the full layout was shown.
        If Me.MyDistribute.DPhizRow IsNot Nothing And Not isNotHinWeek Then
            ExportHAndZETFizkult()
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the grid's per-term hours into DPhizRow. The column suffix is the flat term number
    ''' (c-1)*CountI+I, so with CountI=2, c=3, I=2 the suffix is 6. ZET columns take
    ''' ZETFizkForCourse from the plan, which SaveParamDistribute fills when parameters are saved.
    ''' </summary>
    Private Sub ExportHAndZETFizkult()
        With MyDistribute
            For c As Integer = 1 To .CountC
                Me.fPlan.isStudyFizkInCourse(c) = .MyGridFizkult.isFizkStudyInCourse(c)
                For I As Integer = 1 To .CountI
                    ' The hours are read from the grid, since fPlan holds them only when the
                    ' parameters are saved.
                    Dim h As Integer = .MyGridFizkult.Grid.Cell(.MyGridFizkult.RowChToIMestr, .MyGridFizkult.ColFirstCourse + (c - 1) * .CountI + I - 1).IntegerValue
                    .DPhizRow("ЧасовИтогоPj" & (c - 1) * .CountI + I) = h
                    .DPhizRow("ЧасовИтого" & (c - 1) * .CountI + I) = h
                    ' The third hours column gets its name prefix from the plan's
                    ' GetVZ(103).AttrH.
                    .DPhizRow(Me.fPlan.GetVZ(103).AttrH & (c - 1) * .CountI + I) = h
                    .DPhizRow("ZET" & (c - 1) * .CountI + I) = Me.fPlan.ZETFizkForCourse(c)
                Next
            Next
            ' The credited hours and ZET are written both to the row and to the plan, so the two
            ' stay equal.
            .DPhizRow("HoursPereatt") = .MyGridFizkult.ChPhizPerezach
            .DPhizRow("ZETPereatt") = .MyGridFizkult.ZETPhizPerezach
            .DPhizRow("ZETPereattPj") = .MyGridFizkult.ZETPhizPerezach

            Me.fPlan.HoursFizkPerezachteno = .MyGridFizkult.ChPhizPerezach
            Me.fPlan.ZETFizkPerezachteno = .MyGridFizkult.ZETPhizPerezach
        End With
    End Sub

    ''' <summary>
    ''' Copies the four limits, then in the full layout the KSR, parity and PE settings. PersentKSR,
    ''' the KSR source and HoursKSR come from the handler-maintained fields, while the other
    ''' settings are read straight from their controls.
    ''' </summary>
    Private Sub SaveParamDistribute()
        With fPlan
            .MinHoursForEx = Me.spMinHEx.Value
            .MaxHoursForEx = Me.spMaxHEx.Value
            .MaxHinWTO = Me.spHinWTO.Value
            .MaxHinWEx = Me.spHinWEx.Value

            If Not isNotHinWeek Then
                Me.WithKSR = Me.chkWithKSR.Checked
                Me.isChetn = Me.chkChetnosty.Checked
                .WithKSR = Me.chkWithKSR.Checked
                .PersentKSR = Me.PersentKSR
                .isKSRfromSRS = Me.isKSRfromSRS
                .isKSRfromAud = Me.isKSRfromAud
                .isKSRforKP_KR = Me.chkWithKSR_KP_KR.Checked
                .HoursKSR = Me.HoursKSR
                .isChetnosty = Me.chkChetnosty.Checked
                .IntZETFizk = Me.rbtIntZETFizk.Checked
                Dim ZETPhiz As Single
                For c As Integer = 1 To Me.MyDistribute.CountC
                    ' The course-study flag comes from the RowCourseStudy cell in the first term
                    ' column of that course.
                    .isStudyFizkInCourse(c) = Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowCourseStudy, (Me.MyDistribute.MyGridFizkult.ColFirstCourse + (c - 1) * Me.MyDistribute.CountI)).BooleanValue
                    ' In distribute mode with OST < 3.5 the course ZET is reset and then summed
                    ' over its terms' RowZET cells; for example, 1.5 and 2 give 3.5. With OST >=
                    ' 3.5 the ZET values in the plan are left unchanged.
                    If Me.IsDistribute And Me.fPlan.RUP.OST < 3.5 Then
                        Me.fPlan.ZETFizkForCourse(c) = 0
                        For i As Integer = 1 To Me.MyDistribute.CountI
                            .ZETFizkForCourse(c) += Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowZET, (Me.MyDistribute.MyGridFizkult.ColFirstCourse + (c - 1) * Me.MyDistribute.CountI + i - 1)).SingleValue
                            .ZETFizkForImestr(c, i) = Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowZET, (Me.MyDistribute.MyGridFizkult.ColFirstCourse + (c - 1) * Me.MyDistribute.CountI + i - 1)).SingleValue
                        Next
                    End If
                    ZETPhiz = 0
                    ' Hours per term and actual weeks are saved for every term, and WeekTOFact is
                    ' read from row 1 of the week grid at the flat column.
                    For I As Integer = 1 To Me.MyDistribute.CountI
                        .HoursFizkForImestr(c, I) = Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowChToIMestr, (Me.MyDistribute.MyGridFizkult.ColFirstCourse + (c - 1) * Me.MyDistribute.CountI + I - 1)).IntegerValue
                        Me.fPlan.WeekTOFact(c, I) = Me.MyDistribute.MyGridWeekTOFact.Grid.Cell(1, ((c - 1) * Me.MyDistribute.CountI + I)).IntegerValue
                        ' Editor mode with OST < 3.5 computes the same course sum through ZETPhiz,
                        ' term by term.
                        If Not Me.IsDistribute And Me.fPlan.RUP.OST < 3.5 Then
                            Me.fPlan.ZETFizkForImestr(c, I) = Me.MyDistribute.MyGridFizkult.Grid.Cell(Me.MyDistribute.MyGridFizkult.RowZET, (Me.MyDistribute.MyGridFizkult.ColFirstCourse + (c - 1) * Me.MyDistribute.CountI + I - 1)).SingleValue
                            ZETPhiz += Me.fPlan.ZETFizkForImestr(c, I)
                        End If
                    Next
                    If Not Me.IsDistribute And Me.fPlan.RUP.OST < 3.5 Then
                        Me.fPlan.ZETFizkForCourse(c) = ZETPhiz
                    End If
                Next
                ' Cleared after saving; AutoParam sets it back to True.
                .isReCalcFizk = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only in distribute mode does toggling the checkbox reach the plan at once; editor mode
    ''' leaves it to the OK and Cancel handlers.
    ''' </summary>
    Private Sub chkSaveParam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveParam.CheckedChanged
        If IsDistribute Then
            Me.fPlan.SaveParam = Me.chkSaveParam.Checked
        End If
    End Sub

    ''' <summary>
    ''' Resets the plan through AutoParam and then reloads the controls from it. Setting the
    ''' controls fires their change handlers, so the public fields follow. The rbtIntZETFizk
    ''' handlers skip recalculation here because the button holds focus.
    ''' </summary>
    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        Me.AutoParam()
        Me.spMinHEx.Value = fPlan.MinHoursForEx
        Me.spMaxHEx.Value = fPlan.MaxHoursForEx
        Me.spHinWTO.Value = fPlan.MaxHinWTO
        Me.spHinWEx.Value = fPlan.MaxHinWEx

        If Not isNotHinWeek Then
            chkWithKSR.Checked = fPlan.WithKSR
            spEditPersentKSR.EditValue = fPlan.PersentKSR
            RadioGroup1.SelectedIndex = If(fPlan.isKSRfromSRS, 0, 1)
            chkWithKSR_KP_KR.Checked = fPlan.isKSRforKP_KR
            spEditHoursKSR.EditValue = fPlan.HoursKSR
            chkChetnosty.Checked = fPlan.isChetnosty
            rbtIntZETFizk.Checked = fPlan.IntZETFizk
            rbtNotIntZETFizk.Checked = Not fPlan.IntZETFizk


            ' Unlike Load, this fills only the terms whose nW_pureT_verPj is positive.
            For c As Integer = 1 To Me.MyDistribute.CountC
                For I As Integer = 1 To Me.MyDistribute.CountI
                    If Me.MyDistribute.RUP.GYP(c)(I).nW_pureT_verPj > 0 Then
                        Me.MyDistribute.MyGridWeekTOFact.Grid.Cell(1, (c - 1) * Me.MyDistribute.CountI + I).Text = Me.fPlan.WeekTOFact(c, I)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes defaults into the plan only and leaves the controls unchanged; btnAuto reloads them
    ''' afterwards.
    ''' </summary>
    Private Sub AutoParam()
        isAutoParam = True

        fPlan.MinHoursForEx = 27
        fPlan.MaxHoursForEx = 36

        fPlan.MaxHinWTO = Me.fPlan.RUP.Norms.HInWeek
        fPlan.MaxHinWEx = Me.fPlan.RUP.Norms.HInWeekEx
        fPlan.FixHoursForEx = False
        fPlan.IntZETDisc = True
        fPlan.WithKSR = False
        fPlan.isKSRforKP_KR = False
        fPlan.PersentKSR = 0.1
        fPlan.isKSRfromAud = False
        fPlan.isKSRfromSRS = True
        fPlan.HoursKSR = 0
        fPlan.isChetnosty = True
        fPlan.IntZETFizk = True

        fPlan.isReCalcFizk = True

        For c As Integer = 1 To Me.MyDistribute.CountC
            fPlan.isStudyFizkInCourse(c) = False
            fPlan.ZETFizkForCourse(c) = 0
            For i As Integer = 1 To Me.MyDistribute.CountI
                fPlan.HoursFizkForImestr(c, i) = 0
                fPlan.ZETFizkForImestr(c, i) = 0
                ' Each term's weeks default to nW_pureT_verPj, and КратностьЧасов rows for the
                ' plan override them below.
                fPlan.WeekTOFact(c, i) = Me.MyDistribute.RUP.GYP(c)(i).nW_pureT_verPj
            Next
        Next

        If fPlan.RUP.PlanParamRow IsNot Nothing Then
            Dim KratnRows() As dsSOLBEFEN.КратностьЧасовRow = fPlan.RUP.PlanDS.КратностьЧасов.Select("КодПлана=" & fPlan.RUP.PlanParamRow.КодПлана)
            ' isFillWeekTO is True exactly when the plan has КратностьЧасов rows.
            fPlan.isFillWeekTO = KratnRows.Length > 0
            Dim I, c As Integer
            For Each Row As dsSOLBEFEN.КратностьЧасовRow In KratnRows
                If Not (Row.IsСеместрNull Or Row.IsКратностьNull) Then
                    ' The flat semester number is split into course and term; with CountI=2,
                    ' Семестр=5 gives c=4\2+1=3 and I=5-4=1. Rows with a null semester or value
                    ' are skipped.
                    c = (Row.Семестр - 1) \ Me.MyDistribute.CountI + 1
                    I = Row.Семестр - (c - 1) * Me.MyDistribute.CountI
                    fPlan.WeekTOFact(c, I) = Row.Кратность
                End If
            Next
        End If

        ' Marks courses 1 through the smaller of FirstCours+2 and LastCours as studying, starting
        ' at 1 and not at FirstCours; FirstCours=1 with LastCours=4 marks courses 1 to 3.
        For i As Integer = 1 To If(Me.MyDistribute.FirstCours + 2 < Me.MyDistribute.LastCours, Me.MyDistribute.FirstCours + 2, Me.MyDistribute.LastCours)
            fPlan.isStudyFizkInCourse(i) = True
        Next
        Me.MyDistribute.MyGridFizkult.ReDraw()
        ' Set so that the next Load restores these defaults from the plan rather than calling
        ' AutoParam again.
        fPlan.SaveParam = True
    End Sub

    Private Sub chkWithKSR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithKSR.CheckedChanged
        Me.WithKSR = chkWithKSR.Checked
    End Sub

    Private Sub chkChetnosty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChetnosty.CheckedChanged
        Me.isChetn = chkChetnosty.Checked
    End Sub

    Private Sub spMinHEx_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spMinHEx.EditValueChanged
        Me.minHEx = Me.spMinHEx.Value
        ' Keeps the maximum at or above the minimum by raising its value and its lower bound.
        If Me.spMaxHEx.Value < Me.minHEx Then Me.spMaxHEx.Value = Me.minHEx
        Me.spMaxHEx.Properties.MinValue = Me.minHEx
    End Sub

    Private Sub spMaxHEx_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spMaxHEx.EditValueChanged
        Me.maxHEx = Me.spMaxHEx.Value
    End Sub

    Private Sub spHinWTO_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spHinWTO.EditValueChanged
        Me.maxHinWTO = Me.spHinWTO.Value
        ' The handler can fire before MyDistribute is assigned, so it returns early in that case.
        If Me.MyDistribute Is Nothing Then Exit Sub
        ' And binds tighter than Or, so the week update runs for non-ZaochF plans, and for ZaochF
        ' plans only when CountS is 0. The first argument is True when the exam hours are fixed,
        ' that is when the minimum equals the maximum.
        If Not Me.MyDistribute.RUP.ZaochF Or Me.MyDistribute.RUP.ZaochF And Me.MyDistribute.CountS = 0 Then
            Me.MyDistribute.MyGridFizkult.UpdateWeekIMestr(Me.minHEx = Me.maxHEx, Me.minHEx, Me.maxHinWTO, Me.maxHinWEx)
        End If
    End Sub

    Private Sub spHinWEx_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spHinWEx.EditValueChanged
        Me.maxHinWEx = Me.spHinWEx.Value
        ' Lowering MinValue before setting MaxValue keeps each spin range valid when the weekly
        ' exam limit drops below it.
        If Me.spMinHEx.Properties.MinValue > Me.maxHinWEx Then
            Me.spMinHEx.Properties.MinValue = Me.maxHinWEx
        End If
        Me.spMinHEx.Properties.MaxValue = Me.maxHinWEx
        If Me.spMaxHEx.Properties.MinValue > Me.maxHinWEx Then
            Me.spMaxHEx.Properties.MinValue = Me.maxHinWEx
        End If
        Me.spMaxHEx.Properties.MaxValue = Me.maxHinWEx
        If Me.MyDistribute Is Nothing Then Exit Sub
        If Not Me.MyDistribute.RUP.ZaochF Or Me.MyDistribute.RUP.ZaochF And Me.MyDistribute.CountS = 0 Then
            Me.MyDistribute.MyGridFizkult.UpdateWeekIMestr(Me.minHEx = Me.maxHEx, Me.minHEx, Me.maxHinWTO, Me.maxHinWEx)
        End If
    End Sub

    Private Sub spEditPersentKSR_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spEditPersentKSR.EditValueChanged
        ' EditValue is converted implicitly to the Single field.
        Me.PersentKSR = Me.spEditPersentKSR.EditValue
    End Sub

    Private Sub RadioGroup1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioGroup1.SelectedIndexChanged
        ' Index 0 means the KSR comes from SRS and index 1 means from Aud; any other index clears
        ' both flags.
        Me.isKSRfromSRS = (Me.RadioGroup1.SelectedIndex = 0)
        Me.isKSRfromAud = (Me.RadioGroup1.SelectedIndex = 1)
    End Sub

    Private Sub spEditHoursKSR_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spEditHoursKSR.EditValueChanged
        ' EditValue is converted implicitly to the Integer field.
        Me.HoursKSR = Me.spEditHoursKSR.EditValue
    End Sub

    Private Sub chkWithKSR_KP_KR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithKSR_KP_KR.CheckedChanged
        Me.isKSRforKP_KR = Me.chkWithKSR_KP_KR.Checked
    End Sub

End Class
