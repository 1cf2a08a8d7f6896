Imports SOLBEFEN

' The start program (UPVODLL/start, assembly PlanEditor) sets Main.file_name and Main.RuHunspell.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("PlanEditor")>

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set-up shared by both constructors. Main.file_name says where the plan comes from: "&amp;new"
    ''' (DialogNewPlan), "&amp;open" (DialogOpenFile, which may pass on to a new plan), "&amp;loadDB" (the
    ''' database's plan list), "&amp;loadDB_ID=code", "&amp;fopen" + path or a path, "&amp;newplantrack" +
    ''' "track|source", and "&amp;newz|…", "&amp;newoz|…", "&amp;newplan" + "form|…", which give an empty plan
    ''' that the caller fills and passes to SetDataSources and SetRUP itself. When no plan is made,
    ''' InActive stays False and Form_Load closes the window.
    ''' </summary>
    Private Sub ConstructForm()
        InitializeComponent()
        InitializeTabs()
        ReadPath()

        Dim isBlank As Boolean = False
        Dim rup As CRUP = MakePlan(isBlank)
        If rup Is Nothing Then
            If dLoad IsNot Nothing Then dLoad.Close()
            ' Form_Load closes this window; Mono reads the handle of a maximized form after Load,
            ' when the close has already disposed it.
            WindowState = FormWindowState.Normal
            Exit Sub
        End If

        myRUP = rup
        ShowModule()
        ' Mono sizes a tab page only when it is shown; the pages' controls lay themselves out in
        ' SetRUP from their page's size, as they do under Windows.
        For Each tp As TabPage In TabMain.TabPages
            tp.Bounds = TabMain.DisplayRectangle
        Next
        If Not isBlank Then
            SetDataSources(rup)
            SetRUP(rup)
        End If
        dLoad.Close()
        InActive = True
    End Sub

    ''' <summary>
    ''' Runs the dialog that Main.file_name asks for and builds the plan: Nothing when cancelled or
    ''' not loaded. isBlank tells the empty plans that the callers fill.
    ''' </summary>
    Private Function MakePlan(ByRef isBlank As Boolean) As CRUP
        Dim fn As String = Main.file_name
        Dim RI As RUPInfo = Nothing
        If fn = "&open" Then
            Dim dlgOpen As New DialogOpenFile()
            dlgOpen.ShowDialog()
            ' ActionCode 1: Main.file_name holds the chosen file; 2: "new file"; 0: cancelled.
            If dlgOpen.ActionCode = 0 Then Return Nothing
            If dlgOpen.ActionCode = 2 Then
                Main.file_name = "&new"
            Else
                RI = dlgOpen.RInfo
            End If
            fn = Main.file_name
        ElseIf fn = "&loadDB" Then
            Dim dlgDB As New DRANOLOR.frmPlans(False)
            If dlgDB.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return Nothing
            Dim plans() As DataRow = dlgDB._GetPlans()
            If plans.Length = 0 Then Return Nothing
            fn = "&loadDB_ID=" & plans(0)("Код").ToString
        End If

        Dim dlgNew As DialogNewPlan = Nothing
        If fn = "&new" Then
            dlgNew = New DialogNewPlan(OfflineDB)
            If dlgNew.ShowDialog() <> Windows.Forms.DialogResult.OK OrElse dlgNew.ActionCode <> 2 Then Return Nothing
        End If

        ' Kept after loading: SetRUP, also when a caller calls it again, reports to dLoad.
        dLoad = New SplashScreenProgress("Загрузка учебного плана...")
        If Not hidemode Then dLoad.Show()

        isBlank = fn.StartsWith("&newz|") OrElse fn.StartsWith("&newoz|") OrElse
                  (fn.StartsWith("&newplan") AndAlso Not fn.StartsWith("&newplantrack"))
        Dim rup As CRUP = Nothing
        Dim isNewDS As Boolean = True
        Try
            If isBlank Then
                rup = NewPlan(fn)
            ElseIf dlgNew IsNot Nothing Then
                rup = NewPlan(dlgNew)
            ElseIf fn.StartsWith("&newplantrack") Then
                ' "&newplantrack<track>|<source>": the source is a file path or the plan's code in the
                ' database (ucPlan.ZoomAndTracks.vb); the new plan keeps only that track's rows.
                Dim p() As String = fn.Substring("&newplantrack".Length).Split("|"c)
                rup = If(IO.File.Exists(p(1)), OpenPlan(p(1), Nothing, isNewDS), LoadPlanFromDB(CInt(p(1))))
                If rup IsNot Nothing Then
                    rup.ChangeActiveTrack(CInt(p(0)))
                    rup.FullFileName = ""
                End If
            ElseIf fn.StartsWith("&loadDB_ID=") Then
                rup = LoadPlanFromDB(CInt(fn.Substring("&loadDB_ID=".Length)))
            ElseIf fn.StartsWith("&fopen") Then
                rup = OpenPlan(fn.Substring("&fopen".Length), Nothing, isNewDS)
            ElseIf fn <> "" AndAlso Not fn.StartsWith("&") Then
                rup = OpenPlan(fn, RI, isNewDS)
            End If

            ' The plan rows go into the level tables of the plan grid, as frnMain.RebuildPlan.vb does for a
            ' rebuilt plan: without writing the grid's totals back into the plan, since their column
            ' formulas are made after. A blank plan's caller fills them (cBuildPlanOZ, cRebuildPlanZ)
            ' into the column formulas made here.
            If rup IsNot Nothing Then
                If Not isBlank Then rup.ModulPlan.ImportInfoFromPlanInTables(False, isNewDS, True)
                For i As Integer = 1 To rup.CountLevel
                    rup.CreateColumnsExpression(rup.myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString))
                Next
            End If
        Catch ex As Exception When Not hidemode
            ' In hidemode the caller (frmExport) reports the error itself.
            MessageBox.Show("Не удалось загрузить учебный план." & vbCrLf & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            rup = Nothing
        End Try
        Return rup
    End Function

    ''' <summary>
    ''' A new plan from the choices made in DialogNewPlan. A calendar schedule is set up as
    ''' bbiCalendarGYP_ItemClick (frnMain.CalendarGYP.vb) does it.
    ''' </summary>
    Private Function NewPlan(ByVal dlg As DialogNewPlan) As CRUP
        Dim eduForm As Integer = dlg.GetEduForm()
        Dim ost As Single = dlg.GetGOS()
        Dim ws As New clsWorkSpace(True, eduForm, ost, "", "", "", OfflineDB, Nothing)
        Dim rup As New CRUP(ws, eduForm, dlg.GetFormType(), ost, dlg.GetCountC(), dlg.GetCountIm(), dlg.GetCountDay(), dlg.GetCountS(),
                            dlg.GetMagM3(), True, True, dlg.GetMilitary(), Not dlg.GetZE(), dlg.GetOnlyAud(), dlg.GetHType(), dlg.GetBase())
        If dlg.GetSO() Then
            rup.Settings.Sokr = True
            rup.MyPlanRow("Сокращённое") = True
        End If
        If dlg.GetTypeGYP() = 1 Then
            rup.ModulPlan.DeleteAllRows(rup.PlanDS.ПланыГрафикиСеместры)
            rup.GYP.UpdateFirstDateGYP(rup.GYP.ActiveCourse, rup.GYP.ActiveImestr, dlg.GetStartDate())
            If rup.EduDPO AndAlso rup.CountC = 1 Then
                rup.GYP.UpdateEndDateGYP(rup.CountC, rup.CountI, dlg.GetEndDate())
            End If
            rup.PlanParamRow.TypeGYP = 1
            rup.ConvertToCalendarGYP(False, True)
            rup.Read_GYP_DS()
            rup.PlanParamRow.SesViewOption = 1
        End If
        Return rup
    End Function

    ''' <summary>
    ''' An empty plan from the fields other forms write after "&amp;newz", "&amp;newoz" (part-time and
    ''' evening forms) or "&amp;newplan" + form type: OST|CountC|CountI|CountS|MaxCountD|EduForm|MagM3|
    ''' Military|TypeHours, the flags as 1 or 0.
    ''' </summary>
    Private Function NewPlan(ByVal fn As String) As CRUP
        Dim p() As String = fn.Split("|"c)
        Dim formType As Integer = If(p(0) = "&newz", 2, If(p(0) = "&newoz", 3, CInt(p(0).Substring("&newplan".Length))))
        Dim ost As Single = CSng(p(1))
        Dim eduForm As Integer = CInt(p(6))
        Dim ws As New clsWorkSpace(True, eduForm, ost, "", "", "", OfflineDB, Nothing)
        Return New CRUP(ws, eduForm, formType, ost, CInt(p(2)), CInt(p(3)), CInt(p(5)), CInt(p(4)),
                        p(7) = "1", True, True, p(8) = "1", False, False, CInt(p(9)), 0)
    End Function

    ''' <summary>
    ''' Opens a plan file as frmParamForPlanZ.btnUseFile_Click does. RI is the file's header when
    ''' DialogOpenFile has read it already.
    ''' </summary>
    Private Function OpenPlan(ByVal fname As String, ByVal RI As RUPInfo, ByRef isNewDS As Boolean) As CRUP
        If RI Is Nothing Then RI = New RUPInfo(fname, Nothing, False, False)
        If RI.FError Then
            If Not hidemode Then MsgBox(If(RI.Message = "", "Неопознанная ошибка!", RI.Message), MsgBoxStyle.Exclamation, "Ошибка")
            Return Nothing
        End If
        Dim ws As New clsWorkSpace(Not RI.NewDS, RI.EduForm, RI.GOS, "", "", "", OfflineDB, Nothing)
        Dim rup As New CRUP(ws, RI.EduForm, RI.FormType, RI.GOS, RI.CountC, RI.CountI, RI.CountD, RI.CountS, RI.MagM3, False, RI.NewDS, RI.Military, False, False, 0, 0)
        ' CRUP.LoadFromFile converts the old formats from Main.file_name.
        Main.file_name = fname
        If Not rup.LoadFromFile(fname, RI.NewDS) Then Return Nothing
        isNewDS = RI.NewDS
        NewDStemp = RI.NewDS
        Return rup
    End Function

    Private Function LoadPlanFromDB(ByVal id As Integer) As CRUP
        Dim rup As New CRUP(id)
        rup.FillInfoPlan(True)
        ' A plan from the database has "[DB]" for its folder (DialogSaveFile.vb).
        rup.FullFileName = IO.Path.Combine("[DB]", GetStrValueIsDBNull(rup.MyPlanRow("ИмяФайла")))
        Return rup
    End Function
End Class
