' Collects settings for deriving a new plan from the plan open in the main form, then builds that
' plan in a fresh frnMain instance when OK is pressed. The constructor copies the qualifying block
' rows into BlockProcTable with a default percentage and computes the study length SrokObuch. Load
' fills the per-course days grid, and btnUseFile_Click can overwrite that grid from a second plan
' file after OpenFilePlan checks it. btnOk_Click encodes the parameters into Main.file_name,
' creates the new form, validates the options, drives cBuildPlanOZ and writes the grid back into
' ЗаездыНормы rows. ActionCode is shared state: 0 makes OK act as Cancel, and ReleaseNewForm
' undoes partial work on every validation failure.
Imports SOLBEFEN.dsSOLBEFEN
Imports System.IO
Imports System.Xml
Imports SOLBEFEN
Imports System.Text

Public Class frmParamForPlanZ

    ''' <summary>
    ''' Source main form. Its myRUP is read by every handler and is never modified here except
    ''' through Main.file_name.
    ''' </summary>
    Public FFormMain As frnMain
    ''' <summary>
    ''' Created in btnOk_Click before validation runs. ReleaseNewForm disposes it if any check
    ''' fails, so it survives only on a successful OK.
    ''' </summary>
    Public FFormMainNew As frnMain 'Новая форма создания УП заочной формы
    Public MyBuildPlanZ As cBuildPlanOZ
    Public UPtype As Integer 'внутренний тип формы (с проведения, и т.д.)
    Public FormType As Integer
    Public GOStype As Integer 'Вид ГОС 0 - ГОС-2 1 - ГОС-3
    Public CountIMestr, CountDays As Integer
    Public MinNewAppVersion As Integer = 40000
    Private ВерсияПриложения As Integer = 0
    ''' <summary>
    ''' Typed copy of the selected ПланыЦиклы rows plus an extra "Procent" column. It is bound to
    ''' GridControlBlocks, and chkFacultativy filters it.
    ''' </summary>
    Public BlockProcTable As ПланыЦиклыDataTable
    ''' <summary>
    ''' Target plan, taken from FFormMainNew.myRUP in btnOk_Click.
    ''' </summary>
    Private FMyRUPZ As CRUP
    ''' <summary>
    ''' Source plan, assigned from FFormMain.myRUP in btnOk_Click. InfoAboutPlan reads it, so that
    ''' method may only run after this assignment.
    ''' </summary>
    Private FMyRUPOch As CRUP
    ''' <summary>
    ''' Plan loaded from the file picked in btnUseFile_Click. btnOk_Click refuses session import
    ''' while it is Nothing.
    ''' </summary>
    Private FRUPZ2 As CRUP
    Private FPathUsers As String
    Private FFileNameZ As String
    ''' <summary>
    ''' Study length in years with the months as a fraction, so 4 years 6 months gives 4.5. The grid
    ''' row visibility and the year limit are derived from it.
    ''' </summary>
    Private SrokObuch As Single
    Public isFileZOpen As Boolean = False
    ''' <summary>
    ''' 0 means no usable plan or rejected file, so btnOk_Click only cancels. Any other value lets
    ''' OK proceed. Set to 1 at the end of the constructor and by OpenFilePlan on a passing file.
    ''' </summary>
    Public ActionCode As Integer = 0

    '//////////////////////////////////////////////////////////////////////////////
    Public Sub New(ByRef vFormMain As frnMain)
        MyBase.New()
        Me.InitializeComponent()

        Me.FFormMain = vFormMain
        ' Main.file_name is tested for an empty value further down, after the block table is
        ' already filled.
        Main.file_name = FFormMain.myRUP.FileName
        '==========================================================================================
        BlockProcTable = New ПланыЦиклыDataTable
        ' The extra column lets each block carry an editable percentage alongside its copied cycle
        ' fields.
        BlockProcTable.Columns.Add("Procent", Type.GetType("System.Single"))

        ' Keeps main and additional blocks only, excluding physical-culture rows and rows of
        ' object type ИГА.
        Dim RowArr = FFormMain.myRUP.PlanDS.ПланыЦиклы.Select("(ТипБлока=" & eТипБлока.Основной & " or ТипБлока=" & eТипБлока.Дополнительный & ") and Физкультура=false and ТипОбъекта<>" & eТипОбъекта.ИГА)
        Dim I As Integer
        For I = 0 To RowArr.Length - 1
            Dim MyRow = CType(RowArr(I), ПланыЦиклыRow)
            If MyRow.ТипОбъекта = eТипОбъекта.ПрактикаКалендарная Then
                ' Calendar-practice blocks are kept only when the plan has at least one dispersed
                ' calendar practice in ПланыСтроки. The test covers the whole plan, not just this
                ' cycle.
                If (FFormMain.myRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & eТипОбъекта.ПрактикаКалендарная & " and РассредПрактика=true")).Length = 0 Then Continue For
            End If

            Dim ProcRow = BlockProcTable.NewПланыЦиклыRow
            SOLBEFEN.[Global].ImportDataRow(MyRow, ProcRow, Nothing, False, True)
            ' Defaults to 15 when OST is below 3.5 and the identifier has no "3", otherwise 20.
            ' With OST 3, identifier "Б1" gives 15 and "Б3" gives 20; with OST 4 it is 20 whatever
            ' the identifier. Both conditions are evaluated because And does not short-circuit.
            ProcRow("Procent") = If(FFormMain.myRUP.OST < 3.5 And InStr(Main.GetStrValueIsDBNull(MyRow("Идентификатор")), "3") = 0, 15, 20)
            ' Overrides the value above, so every row of an EduAsp plan starts at 100.
            If FFormMain.myRUP.EduAsp Then ProcRow("Procent") = 100
            BlockProcTable.Rows.Add(ProcRow)

        Next

        '==========================================================================================
        If Main.file_name = "" Then
            MsgBox("Не загружен учебный план!", vbExclamation, "Внимание!")
            DialogResult = Windows.Forms.DialogResult.Cancel
            ' ActionCode is still 0 here, so even if the dialog stays reachable, OK only cancels.
            Me.Close()
            Exit Sub
        End If
        ' Missing values come through GetValueIsDBNull, so a plan with years 4 and months 6 gives
        ' 4 + 6/12 = 4.5.
        SrokObuch = Main.GetValueIsDBNull(FFormMain.myRUP.MyPlanRow("СрокОбучения")) + Main.GetValueIsDBNull(FFormMain.myRUP.MyPlanRow("СрокОбученияМесяцев")) / 12
        ActionCode = 1
    End Sub

    Public Property MyRUPOch() As CRUP
        Get
            Return FMyRUPOch
        End Get
        Set(ByVal Value As CRUP)
            FMyRUPOch = Value
        End Set
    End Property
    Public Property MyRUPZ() As CRUP
        Get
            Return FMyRUPZ
        End Get
        Set(ByVal Value As CRUP)
            FMyRUPZ = Value
        End Set
    End Property
    Public Property RUPZ2() As CRUP
        Get
            Return FRUPZ2
        End Get
        Set(ByVal Value As CRUP)
            FRUPZ2 = Value
        End Set
    End Property
    Private Sub frmParamForPlanZ_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim I, J As Integer

        chkDiffNIR.Visible = FFormMain.myRUP.EduAsp
        GridControlBlocks.DataSource = BlockProcTable
        ' When the checkbox is unchecked, only rows whose Факультативы is false are shown. The
        ' same expression is reapplied in chkFacultativy_CheckedChanged.
        GridBlocks.ActiveFilterString = If(chkFacultativy.Checked, "", "[Факультативы]=false")

        '///////////////////////////////////////////////////////////////////////
        With GridDaySession
            ' Row 0 is the header, and rows 1..CountC map directly to course numbers. Both
            ' btnUseFile_Click and btnOk_Click rely on that mapping.
            .Rows = 1 + FFormMain.myRUP.CountC
            .Cell(0, 0).Text = "Курс"
            .Cell(0, 1).Text = "Всего"
            .Cell(0, 2).Text = "Дорога"
            .Column(0).Width = 50 : .Column(1).Width = 60 : .Column(2).Width = 70
            .Row(0).Height = 18
            For J = 0 To 2
                .Cell(0, J).Alignment = FlexCell.AlignmentEnum.CenterCenter
                .Cell(0, J).FontBold = True
            Next
            For I = 1 To FFormMain.myRUP.CountC
                .Row(I).Height = 20
                .Cell(I, 0).Text = I
                ' Default days per course: 30 for EduAsp plans, otherwise 40 for courses 1 and 2
                ' and 50 from course 3. btnUmol_Click restores the same defaults.
                .Cell(I, 1).Text = If(FFormMain.myRUP.EduAsp, 30, If(I < 3, 40, 50))
                .Cell(I, 2).Text = 1
                For J = 0 To 2
                    .Cell(I, J).Alignment = FlexCell.AlignmentEnum.CenterCenter
                Next
                ' Rows past the rounded-up length are hidden. SrokObuch 4.5 keeps courses 1–5
                ' visible.
                If I > Math.Ceiling(SrokObuch) Then
                    .Row(I).Visible = False
                End If
            Next
        End With
        '///////////////////////////////////////////////////////////////////////
        UpDownSrokYear.Maximum = FFormMain.myRUP.CountC - Math.Ceiling(SrokObuch)
        UpDownSrokYear.Enabled = False
        UpDownSrokMongth.Enabled = False

        ' Semester mode is preselected for EduAsp plans, and for SPO plans whose CountS is 0.
        rbtImestr.Checked = FFormMain.myRUP.EduAsp OrElse (FFormMain.myRUP.EduSPO AndAlso FFormMain.myRUP.CountS = 0)
        chkMaxAudCh.Checked = Not FFormMain.myRUP.EduAsp
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the grid and numeric defaults. Row visibility is only reset indirectly: setting
    ''' optSame zeroes the year and month controls, which fires their ValueChanged handlers.
    ''' </summary>
    Private Sub btnUmol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUmol.Click
        Dim I As Integer

        With GridDaySession
            For I = 1 To FFormMain.myRUP.CountC
                .Cell(I, 0).Text = I
                .Cell(I, 1).Text = If(FFormMain.myRUP.EduAsp, 30, If(I < 3, 40, 50))
                .Cell(I, 2).Text = 1
            Next
        End With

        optSame.Checked = True
        UpDownSrokYear.Value = 0
        UpDownSrokMongth.Value = 0

        chkMaxAudCh.Checked = Not FFormMain.myRUP.EduAsp
        UpDownMaxAudCh.Value = 200
        UpDownMinAudCh.Value = 160
        UpDownHoursEx.Value = 9 : UpDownHoursZach.Value = 4 : UpDownHoursZachO.Value = 4

        chkMinAudCh.Checked = False

    End Sub

    Private Sub chkMaxAudCh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxAudCh.CheckedChanged
        If chkMaxAudCh.Checked Then
            UpDownMaxAudCh.Enabled = True
        Else
            UpDownMaxAudCh.Enabled = False
        End If

    End Sub

    Private Sub chkMinAudCh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinAudCh.CheckedChanged
        If chkMinAudCh.Checked Then
            UpDownMinAudCh.Enabled = True
        Else
            UpDownMinAudCh.Enabled = False
        End If

    End Sub

    Private Sub btnUseFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUseFile.Click
        Dim dlgOpen = New OpenFileDialog
        Dim RInfo As RUPInfo = Nothing
        Dim флБылаАктивной As Boolean
        Dim прежнийКод As Integer = ActionCode
        Dim vWS As clsWorkSpace
        Dim myGrid As FlexCell.Grid
        Dim MyRowZN As ЗаездыНормыRow
        ' The session-import box is ticked before the dialog opens, so it stays ticked even if the
        ' user cancels.
        chkImportSesZ.Checked = True
        dlgOpen.Filter = "Учебные планы (*.PLZ.XML, *.PLX)|*.PLZ.XML;*.PLX"
        dlgOpen.Title = "Выберите файл учебного плана"

        If dlgOpen.ShowDialog() = DialogResult.OK Then
            флБылаАктивной = btnOk.Enabled
            btnOk.Enabled = False
            isFileZOpen = True

            FFileNameZ = dlgOpen.FileName

            ' OpenFilePlan sets ActionCode to 1, or to 0 with a message on the first failed check,
            ' and fills RInfo only when the file exists.
            OpenFilePlan(FFileNameZ, RInfo)
            If ActionCode = 0 Then
                isFileZOpen = False
                ' Restores the previous code, so a bad second file does not block an OK that the
                ' source plan already allowed.
                ActionCode = прежнийКод
                btnOk.Enabled = флБылаАктивной
                Exit Sub
            End If
            vWS = New clsWorkSpace(Not RInfo.NewDS, RInfo.EduForm, RInfo.GOS, "", "", "", Constants.OfflineDB, Nothing)
            ' Builds an empty plan object from the header values in RInfo, and LoadFromFile fills
            ' it on the next line.
            FRUPZ2 = New CRUP(vWS, RInfo.EduForm, RInfo.FormType, RInfo.GOS, RInfo.CountC, RInfo.CountI, RInfo.CountD, RInfo.CountS, RInfo.MagM3, False, RInfo.NewDS, RInfo.Military, False, False, 0, 0)

            ' A failed load sets ActionCode to 0. The grid is then left untouched, and OK depends
            ' only on its earlier state.
            If FRUPZ2.LoadFromFile(FFileNameZ, RInfo.NewDS) = False Then isFileZOpen = False : ActionCode = 0
            txtFileName.Text = FFileNameZ
            If ActionCode <> 0 Then
                myGrid = Me.GridDaySession
                For Each MyRowZN In FRUPZ2.PlanDS.ЗаездыНормы.Rows
                    ' Only rows whose course lies in 1..CountC of the source plan are copied.
                    ' Other rows are ignored, and grid rows with no matching row keep their
                    ' values.
                    If Not MyRowZN.IsКурсNull AndAlso MyRowZN.Курс >= 1 AndAlso MyRowZN.Курс <= FFormMain.myRUP.CountC Then
                        myGrid.Cell(MyRowZN.Курс, 0).Text = MyRowZN.Курс
                        ' A zero or missing value is shown as a blank cell rather than 0.
                        myGrid.Cell(MyRowZN.Курс, 1).Text = If(Main.GetValueIsDBNull(MyRowZN("Дней")) = 0, "", Main.GetValueIsDBNull(MyRowZN("Дней")))
                        myGrid.Cell(MyRowZN.Курс, 2).Text = If(Main.GetValueIsDBNull(MyRowZN("Дорога")) = 0, "", Main.GetValueIsDBNull(MyRowZN("Дорога")))
                        ' The row is shown even if it lies beyond the current study length,
                        ' because the loaded file has data for that course.
                        myGrid.Row(MyRowZN.Курс).Visible = True
                    End If
                Next
                myGrid = Nothing
            End If
            ' OK is enabled if this load succeeded or if it was already enabled before.
            btnOk.Enabled = (ActionCode <> 0) Or флБылаАктивной
        End If
    End Sub

    Private Sub OpenFilePlan(ByVal fname As String, ByRef vRInfo As RUPInfo)
        ' Starts at success, and each check below resets it to 0 and stops at the first failure.
        ActionCode = 1
        If Not System.IO.File.Exists(fname) Then
            MessageBox.Show("Указанный файл не был найден!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ActionCode = 0 : Exit Sub
        End If
        vRInfo = New RUPInfo(fname, Nothing, False, False)
        If vRInfo.FError Then
            MsgBox(If(vRInfo.Message <> "", vRInfo.Message, "Неопознанная ошибка!"), vbExclamation, "Ошибка")
            ActionCode = 0 : Exit Sub
        End If

        ' Only plans with GOS 3 or higher are accepted.
        If vRInfo.GOS < 3 Then
            MsgBox("Перенести график можно только из учебных планов под ФГОС 3 поколения и выше!", vbExclamation, "Внимание!")
            ActionCode = 0 : Exit Sub
        End If

        ' In effect this rejects any non-Заочная plan and any Заочная plan with CountS = 0.
        If vRInfo.FormType <> eFormType.Заочная Or (vRInfo.FormType = eFormType.Заочная And vRInfo.CountS = 0) Then
            MsgBox("Выбранный план не заочной формы или не содержит сессий!", vbExclamation, "Внимание!")
            ActionCode = 0 : Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Recomputes SrokObuch from MyRUPOch and caps it at the number of courses whose
    ''' HoursFullItogWithFTD total is positive. Example: a 4.5-year plan with hours in only 4
    ''' courses becomes 4. A length of 0 is also replaced by that count.
    ''' </summary>
    Private Sub InfoAboutPlan()
        Dim I, II, sr, sm As Integer
        sr = Main.GetValueIsDBNull(MyRUPOch.MyPlanRow("СрокОбучения"))
        sm = Main.GetValueIsDBNull(MyRUPOch.MyPlanRow("СрокОбученияМесяцев"))
        SrokObuch = sr + sm / 12
        II = 0
        For I = 1 To MyRUPOch.CountC
            If MyRUPOch.ModulPlan.HoursFullItogWithFTD(I, 0, 0) > 0 Then
                II += 1
            End If
        Next
        If SrokObuch > II Or SrokObuch = 0 Then
            SrokObuch = II : sr = II : sm = 0
        End If
    End Sub

    ''' <summary>
    ''' Undoes the partial work of btnOk_Click. It restores Main.file_name from the source plan,
    ''' because btnOk_Click overwrote it before creating FFormMainNew.
    ''' </summary>
    Private Sub ReleaseNewForm()
        MyBuildPlanZ = Nothing
        If FFormMainNew IsNot Nothing Then FFormMainNew.Dispose()
        FFormMainNew = Nothing
        Main.file_name = FFormMain.myRUP.FileName
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim COC, COC1, I As Integer
        Dim SrokNew As Single
        Dim myRowsZN() As Data.DataRow
        Dim MyRowNew As ЗаездыНормыRow
        Dim myGrid As FlexCell.Grid
        ' With no usable plan, OK behaves exactly like Cancel.
        If ActionCode = 0 Then DialogResult = Windows.Forms.DialogResult.Cancel : Me.Close() : Exit Sub
        ' COC and COC1 default to 1 and 3. Course mode takes COC1 from numCountS, and semester
        ' mode replaces both with CountI and 0.
        COC = 1
        COC1 = 3
        If rbtCourse.Checked Then
            COC1 = System.Convert.ToInt32(numCountS.Value)
        End If

        If rbtImestr.Checked Then COC = FFormMain.myRUP.CountI : COC1 = 0
        Main.file_name = "&newz|"
        ' The string is pipe-separated: OST, CountC, COC, COC1, MaxCountD, EduForm, MagM3 flag,
        ' Military flag, then TypeHours. Example: "&newz|3|5|1|3|…". It is built just before
        ' frnMain is constructed and is restored by ReleaseNewForm on any failure exit.
        Main.file_name = Main.file_name & FFormMain.myRUP.OST & "|" & FFormMain.myRUP.CountC & "|" & COC & "|" & COC1 & "|" & FFormMain.myRUP.GYP.MaxCountD & "|" & FFormMain.myRUP.EduForm & "|" & If(FFormMain.myRUP.Settings.MagM3, 1, 0) & "|" & If(FFormMain.myRUP.Settings.Military, 1, 0) & "|"
        Main.file_name = Main.file_name & Main.GetValueIsDBNull(FFormMain.myRUP.PlanParamRow.Item("TypeHours"))
        FFormMainNew = New frnMain()
        FMyRUPOch = FFormMain.myRUP
        FMyRUPZ = FFormMainNew.myRUP
        ' x1 marks a change of education form between the two plans. It drives the caption and
        ' symbol reset here, and ProjectImportData at the end.
        Dim x1 As Boolean = (FMyRUPZ.EduForm <> FMyRUPOch.EduForm)
        If x1 Then
            FMyRUPZ.Title.EduForm = FMyRUPOch.EduForm
            FMyRUPZ.GYP.NewSymbolsCollection()

            Select Case FMyRUPZ.EduForm
                Case 1
                    FFormMainNew.Text = "УП ВО(" & Chr(34) & "специалисты (ЗФО)" & Chr(34) & ") "
                Case 2
                    FFormMainNew.Text = "УП ВО(" & Chr(34) & "бакалавры (ЗФО)" & Chr(34) & ") "
                Case 3
                    FFormMainNew.Text = "УП ВО(" & Chr(34) & "магистры (ЗФО)" & Chr(34) & ") "
                Case 13, eFormType.Перекв
                    FFormMainNew.Text = "УП ДО "
                Case Else
                    FFormMainNew.Text = "УП ВО "
            End Select
        End If

        FMyRUPZ.DetailGiA = FMyRUPOch.DetailGiA
        ' The builder is created before validation, and each failure branch below drops it through
        ' ReleaseNewForm.
        MyBuildPlanZ = New cBuildPlanOZ(FMyRUPOch, FMyRUPZ, Me, True)
        ' Must follow the FMyRUPOch assignment above, because InfoAboutPlan reads it.
        Call InfoAboutPlan()
        ' At least one of the eight transfer checkboxes must be ticked.
        If Not chkTitul.Checked And Not chkPlan.Checked And Not chkIGA.Checked And Not chkPract.Checked _
                And Not chkNormy.Checked And Not chkSvod.Checked And Not chkImportSpec.Checked And Not chkImportSesZ.Checked Then
            MsgBox("Не выбраны для переноса данные из УП дневников!", vbExclamation, "Внимание!")
            ReleaseNewForm()
            Exit Sub
        End If
        ' Runs only when the minimum is enabled. It compares the control values even if the
        ' maximum checkbox is off.
        If chkMinAudCh.Checked And UpDownMaxAudCh.Value < UpDownMinAudCh.Value Then
            MsgBox("Значение минимальной аудиторной нагрузки больше чем значение максимальной аудиторной нагрузки в год!", vbExclamation, "Внимание!")
            ReleaseNewForm()
            Exit Sub
        End If

        If chkImportSesZ.Checked And RUPZ2 Is Nothing Then
            MsgBox("Не выбран файл заочной формы обучения для импорта графика сессий!", vbExclamation, "Внимание!")
            ReleaseNewForm()
            Exit Sub
        End If

        With MyBuildPlanZ
            .SrokObuch = SrokObuch
            .MaxAudNagr = If(chkMaxAudCh.Checked, UpDownMaxAudCh.Value, 0)
            .MinAudNagr = If(chkMinAudCh.Checked, UpDownMinAudCh.Value, 0)
            .HoursEx = UpDownHoursEx.Value
            .HoursZach = UpDownHoursZach.Value
            .HoursZachO = UpDownHoursZachO.Value
            ' Example: length 4.5 plus 1 year 3 months gives NewSrokObuch 5.75, NewSrokYear 5 and
            ' NewSrokMongth 3 + 6 = 9. Month totals of 12 or more carry into a year.
            .NewSrokObuch = .SrokObuch + UpDownSrokYear.Value + UpDownSrokMongth.Value / 12
            .NewSrokYear = Int(.SrokObuch) + UpDownSrokYear.Value
            .NewSrokMongth = UpDownSrokMongth.Value + (.SrokObuch - Int(.SrokObuch)) * 12
            If .NewSrokMongth >= 12 Then .NewSrokMongth -= 12 : .NewSrokYear += 1
            ' Last course reached: FirstCourse plus the length rounded up, minus 1. FirstCourse 1
            ' with NewSrokObuch 5.75 gives 1 + 6 − 1 = 6, which fails when CountC is 5.
            SrokNew = .FirstCourse + If(.NewSrokObuch - Int(.NewSrokObuch) = 0, .NewSrokObuch, Int(.NewSrokObuch) + 1) - 1
            If SrokNew > .CountC Then
                ' The year word is chosen by NewSrokObuch < 5, and the month word by NewSrokMongth
                ' < 5.
                MsgBox("Невозможно построить учебный план на " & .NewSrokYear & If(.NewSrokObuch < 5, " года", " лет") & If(.NewSrokMongth > 0, " и" & .NewSrokMongth & If(.NewSrokMongth < 5, " месяца", " месяцев"), "") _
                & ", начиная обучение с " & .FirstCourse & " курса", MsgBoxStyle.Critical, "Внимание!")
                ReleaseNewForm()
                Exit Sub
            End If
        End With
        ' The import runs only after every check has passed, so nothing is written into FMyRUPZ
        ' before validation.
        MyBuildPlanZ.ImportInformationInRUPZ()

        FMyRUPZ.ModulPlan.InitProgramName()
        ' The norms and load limits that the builder used are also stored in the new plan's
        ' parameters.
        With FMyRUPZ.PlanParamRow
            .NormHoursEx = MyBuildPlanZ.HoursEx
            .NormHoursZ = MyBuildPlanZ.HoursZach
            .NormHoursZo = MyBuildPlanZ.HoursZachO
            .HinWAuditMax = MyBuildPlanZ.MaxAudNagr
            .HinWAuditMin = MyBuildPlanZ.MinAudNagr
        End With
        myGrid = GridDaySession
        With FMyRUPZ.PlanDS.ЗаездыНормы
            For I = 1 To FFormMain.myRUP.CountC
                ' Upsert per course: an existing row for this plan code and course is reused,
                ' otherwise a new one is added. Every course 1..CountC is written, including
                ' courses whose grid rows are hidden.
                myRowsZN = FMyRUPZ.PlanDS.ЗаездыНормы.Select("КодПлана=" & FMyRUPZ.MyPlanRow.Код & " and Курс=" & I.ToString)
                If myRowsZN.Length = 0 Then
                    MyRowNew = FMyRUPZ.PlanDS.ЗаездыНормы.NewЗаездыНормыRow()
                Else
                    MyRowNew = myRowsZN(0)
                End If
                MyRowNew("КодПлана") = FMyRUPZ.MyPlanRow.Код
                MyRowNew("Курс") = myGrid.Cell(I, 0).Text
                MyRowNew("Дней") = myGrid.Cell(I, 1).IntegerValue
                MyRowNew("Дорога") = myGrid.Cell(I, 2).IntegerValue
                If myRowsZN.Length = 0 Then .AddЗаездыНормыRow(MyRowNew)
            Next
        End With
        myGrid = Nothing
        FMyRUPZ.ModulPlan.FillProfilforPlan()
        FFormMainNew.SetDataSources(FMyRUPZ)
        FFormMainNew.myRUP.FullFileName = ""
        FFormMainNew.SetRUP(FMyRUPZ)

        ' The link to the source plan is recorded only online and when both plans have a plan row.
        ' Any exception is discarded, so the dialog still closes with OK.
        Try
            If Not Constants.OfflineDB AndAlso FMyRUPZ IsNot Nothing AndAlso FMyRUPZ.MyPlanRow IsNot Nothing AndAlso FMyRUPOch IsNot Nothing AndAlso FMyRUPOch.MyPlanRow IsNot Nothing Then
                FMyRUPZ.PlanDS.PreemInfo.Clear()
                FMyRUPZ.MyWS.AddPreemInfo(FMyRUPOch.MyPlanRow.Код, FMyRUPOch.MyPlanRow.Item("КодАктивногоООП"), SOLBEFEN.[Global].PreemInfo.ПеревестиНаЗаочную)

            End If
        Catch
        End Try

        If x1 Then
            ' Runs only when the education form was changed above.
            FMyRUPZ.ModulPlan.ProjectImportData()
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub UpDownSrok_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpDownSrokYear.ValueChanged
        Dim I As Integer
        txtSrokYear.Text = UpDownSrokYear.Value
        ' Rows up to Int(SrokObuch) are never touched. Rows above it are shown, then those past
        ' the rounded-up new length are hidden again. SrokObuch 4.5 plus 1 year gives a limit of
        ' 6, so rows 5 and 6 are shown and rows 7 and up are hidden.
        For I = Int(SrokObuch) To FFormMain.myRUP.CountC
            If I > Int(SrokObuch) Then
                GridDaySession.Row(I).Visible = True
            End If
            If I > Math.Ceiling(SrokObuch + UpDownSrokYear.Value + UpDownSrokMongth.Value / 12) Then
                GridDaySession.Row(I).Visible = False
            End If
        Next
    End Sub

    Private Sub UpDownSrokMongth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpDownSrokMongth.ValueChanged
        Dim I As Integer
        txtSrokMongth.Text = UpDownSrokMongth.Value
        ' Shrinks the year limit as months are added. CountC 6 with SrokObuch 4.5 allows 1 year at
        ' 6 months (ceiling 5) but 0 years at 7 months (ceiling 5.08 → 6).
        UpDownSrokYear.Maximum = FFormMain.myRUP.CountC - Math.Ceiling(SrokObuch + UpDownSrokMongth.Value / 12)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Ставим возможность редактирования для срока обучения
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For I = Int(SrokObuch) To FFormMain.myRUP.CountC
            If I > Int(SrokObuch) Then
                GridDaySession.Row(I).Visible = True
            End If
            If I > Math.Ceiling(SrokObuch + UpDownSrokYear.Value + UpDownSrokMongth.Value / 12) Then
                GridDaySession.Row(I).Visible = False
            End If
        Next
    End Sub

    Private Sub optUvelich_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUvelich.CheckedChanged
        Me.txtSrokYear.Enabled = True
        UpDownSrokYear.Enabled = True
        txtSrokMongth.Enabled = True
        UpDownSrokMongth.Enabled = True
    End Sub

    Private Sub optSame_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSame.CheckedChanged
        ' Zeroing both controls fires their ValueChanged handlers, which re-hide the extra course
        ' rows.
        UpDownSrokYear.Value = 0
        txtSrokYear.Enabled = False
        UpDownSrokYear.Enabled = False
        UpDownSrokMongth.Value = 0
        txtSrokMongth.Enabled = False
        UpDownSrokMongth.Enabled = False
    End Sub
    Private Sub chkPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlan.CheckedChanged
        ' Competences depend on the plan or practice box, and every other option here depends on
        ' the plan box alone. Unchecking the plan box also clears those options.
        chkKompetence.Enabled = chkPlan.Checked Or chkPract.Checked
        chkKompetence.Checked = chkKompetence.Checked And (chkPlan.Checked Or chkPract.Checked)
        chkKursovye.Enabled = chkPlan.Checked : chkKursovye.Checked = chkKursovye.Checked And chkPlan.Checked
        chkFizkult.Enabled = chkPlan.Checked : chkFizkult.Checked = chkFizkult.Checked And chkPlan.Checked
        chkInterHours.Enabled = chkPlan.Checked : chkInterHours.Checked = chkInterHours.Checked And chkPlan.Checked
        chkDistHours.Enabled = chkPlan.Checked : chkDistHours.Checked = chkDistHours.Checked And chkPlan.Checked
        chkPrPreparingHours.Enabled = chkPlan.Checked : chkPrPreparingHours.Checked = chkPrPreparingHours.Checked And chkPlan.Checked
        chkDiffNIR.Enabled = chkPlan.Checked : chkDiffNIR.Checked = chkDiffNIR.Checked And chkPlan.Checked
    End Sub

    Private Sub chkPract_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPract.CheckedChanged
        ' Only the enabled state follows here. A ticked competence box stays ticked when practice
        ' is unchecked.
        chkKompetence.Enabled = chkPlan.Checked Or chkPract.Checked
    End Sub

    Private Sub chkImportSesZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImportSesZ.CheckedChanged
        ' Only the displayed name is cleared. FRUPZ2 stays loaded, so ticking the box again reuses
        ' it without a new file.
        If Not chkImportSesZ.Checked Then txtFileName.Text = ""
    End Sub

    Private Sub rbtCourse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtCourse.CheckedChanged
        If rbtCourse.Checked Then
            ' Course mode allows 1–4 sessions with 3 as the default. Other modes pin numCountS to
            ' 0.
            SetValNumS(1, 4, 3)
            Me.numCountS.Enabled = True
            grbDaysDoroga.Visible = True
            grbHoursCtrl.Visible = True
        Else
            SetValNumS(0, 0, 0)
            Me.numCountS.Enabled = False
            grbDaysDoroga.Visible = False
            grbHoursCtrl.Visible = False
        End If
    End Sub

    Private Sub chkFacultativy_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkFacultativy.CheckedChanged
        GridBlocks.ActiveFilterString = If(chkFacultativy.Checked, "", "[Факультативы]=false")
    End Sub

    Private Sub SetValNumS(ByVal min As Integer, ByVal max As Integer, ByVal val As Integer)
        ' Inconsistent or negative arguments are ignored, and the control keeps its current range.
        If val < min Or val > max Or min > max Or min < 0 Or max < 0 Or val < 0 Then Exit Sub
        ' NumericUpDown rejects a Value outside Minimum..Maximum, so the minimum and value drop to
        ' 0 first and the new bounds are applied around them. From 0/0/0, SetValNumS(1, 4, 3)
        ' passes through min 0, value 0, max 4, value 3, min 1.
        numCountS.Minimum = 0
        numCountS.Value = 0
        numCountS.Maximum = max
        numCountS.Value = val
        numCountS.Minimum = min
    End Sub
End Class
