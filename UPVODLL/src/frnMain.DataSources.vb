' Binds the main form's lookups, grids and combo boxes to filtered, sorted DataViews over the
' plan's dataset, and handles form startup, background logging, registry paths and fatal thread
' errors. SetRUP stores the plan in myRUP, creates the CGD_RUP designer and tunes the GUI.
' SetDataSources builds views from its rup argument, calls SetDataSourcesFilials for the two
' organisation lookups, and also reads myRUP, so myRUP must already be assigned. ChangeDataSources
' later rebuilds only the profile lookup and the activity grid, and Form_Load either shuts the
' application down or starts the background checks.
Imports Microsoft.Win32
Imports System.Threading
Imports System.Math
Imports FlexCel.Core
Imports FlexCel.XlsAdapter
Imports FlexCel.Report
Imports DevExpress.Utils
Imports DevExpress.XtraRichEdit
Imports DevExpress.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.Spreadsheet
Imports UPDocSaver
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Export
Imports DevExpress.XtraPrinting.Export
Imports DevExpress.XtraPrinting.Native
Imports System.ComponentModel
Imports DRANOLOR
Imports UPVODLL.VODOtchetControlsHelper
Imports System.Linq

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Two views over the same Филиалы table split rows by the head-institution flag. The first
    ''' keeps only rows whose flag is true, because IsNull turns a null flag into false. The second
    ''' keeps rows whose flag is false or null. Each view also keeps the row whose code the plan
    ''' already stores, so a saved choice stays listed even if its flag would exclude it.
    ''' </summary>
    Public Sub SetDataSourcesFilials(rup As CRUP)
        Dim dv As New DataView(rup.PlanDS.Филиалы)
        dv.Sort = "Полное_название ASC"
        ' Example: with КодОрганизации 5 the filter ends in " or Код_филиала = 5". When the code
        ' is null, no clause is added.
        dv.RowFilter = "(IsNull([Головное_учреждение],false)=true or [Головное_учреждение]=true)" + If(Not rup.MyPlanRow.IsКодОрганизацииNull(), " or Код_филиала = " & rup.MyPlanRow.КодОрганизации, "")
        With lookMainInstitute.Properties
            .DataSource = dv
            .DisplayMember = "Полное_название"
            .ValueMember = "Код_филиала"
        End With

        dv = New DataView(rup.PlanDS.Филиалы)
        dv.Sort = "Полное_название ASC"
        ' The closing parenthesis is appended after the optional clause, so the code test sits
        ' inside the same outer group as the flag tests.
        dv.RowFilter = "(IsNull([Головное_учреждение],false)=false or [Головное_учреждение]=false" + If(Not rup.MyPlanRow.IsКодПодразделенияNull(), " or Код_филиала = " & rup.MyPlanRow.КодПодразделения, "") & ")"
        With InstituteNameEdit.Properties
            .DataSource = dv
            .DisplayMember = "Полное_название"
            .ValueMember = "Код_филиала"
        End With
    End Sub
    ''' <summary>
    ''' Each control gets its own new DataView, so filters and sorts never leak between controls
    ''' that share a table. Кафедры, for example, gets one view that hides deleted rows and another
    ''' that uses KafFilter. Repeated calls replace every binding and recreate the helper buttons.
    ''' </summary>
    Public Sub SetDataSources(rup As CRUP)
        Dim dv As New DataView(rup.PlanDS.ООП)
        ' The profile list shows only child programmes of the plan's КодООП that are marked
        ' IsSelect.
        dv.RowFilter = "[КодРодительскогоООП]=" & GetValueIsDBNull(rup.MyPlanRow.Item("КодООП")) & " and IsSelect=true"
        With TryCast(BarEditItemProfil.Edit, RepositoryItemLookUpEdit)
            .DataSource = dv
            .DisplayMember = "Название"
            .ValueMember = "Код"
        End With

        SetDataSourcesFilials(rup)

        dv = New DataView(rup.PlanDS.Факультеты)
        dv.Sort = "Факультет ASC"
        dv.RowFilter = rup.DefFilterFaculty
        With FacultyEdit.Properties
            .DataSource = dv
            .DisplayMember = "Факультет"
            .ValueMember = "Код"
        End With
        ' A new button and ButtonHelper are created on every call, and the new objects replace the
        ' references held in the form fields.
        ShowAllFacultyButton = New SimpleButton With {.Name = "showAllFacul", .Text = "Показать все"}
        lookUpEditFaculButtonHelper = New ButtonHelper(FacultyEdit, New System.Windows.Forms.Control() {ShowAllFacultyButton})

        dv = New DataView(rup.PlanDS.Кафедры)
        dv.Sort = "Номер ASC"
        ' The IsNull test keeps rows whose flag is null, which [Удалена]=false alone would drop.
        dv.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)"
        With CodeKafEdit.Properties
            .DataSource = dv
            .DisplayMember = "Номер"
            .ValueMember = "Код"
        End With
        ' The popup is made as wide as the Номер and Название columns together.
        CodeKafEdit.Properties.PopupWidth = CodeKafEdit.Properties.Columns("Номер").Width + CodeKafEdit.Properties.Columns("Название").Width
        ShowAllKafButton = New SimpleButton With {.Name = "showAllKaf", .Text = "Показать все"}
        lookUpEditKafButtonHelper = New ButtonHelper(CodeKafEdit, New System.Windows.Forms.Control() {ShowAllKafButton})

        dv = New DataView(rup.PlanDS.ФормаОбучения)
        ' When ZaochF is set, codes 2 and 3 are offered unless EduAsp is set with CountS at zero.
        ' That case falls through to the EduAssist test, which offers code 1 only. With neither
        ' branch taken, the view is left unfiltered.
        If (rup.ZaochF And ((Not rup.EduAsp) Or (rup.EduAsp And rup.CountS > 0))) Then
            dv.RowFilter = "([Код]=" & 2 & " or [Код]=" & 3 & ")"
        ElseIf rup.EduAssist Then
            dv.RowFilter = "([Код]=" & 1 & ")"
        End If
        With FormTypeEdit.Properties
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ФормаОбучения.ФормаОбученияColumn.ColumnName
            .ValueMember = rup.PlanDS.ФормаОбучения.КодColumn.ColumnName
        End With
        dv = New DataView(rup.PlanDS.ПрограммаПодготовки)
        With ProgramEdit.Properties
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ПрограммаПодготовки.НаименованиеColumn.ColumnName
            .ValueMember = rup.PlanDS.ПрограммаПодготовки.КодColumn.ColumnName
        End With
        dv = New DataView(rup.PlanDS.СправочникБазы)
        With BaseEdit.Properties
            .DataSource = dv
            .DisplayMember = rup.PlanDS.СправочникБазы.НаименованиеColumn.ColumnName
            .ValueMember = rup.PlanDS.СправочникБазы.КодColumn.ColumnName
        End With
        dv = New DataView(rup.PlanDS.ООП)
        ' The filter lists top-level programmes whose qualification matches the plan's
        ' КодУровняОбразования, with a null parent or qualification counted as 0. If any top-level
        ' row has Используется = 1, the list narrows to those rows plus the plan's current
        ' programme. Example: with КодООП 12 the filter gets " AND (Используется = 1 OR Код =
        ' 12)".
        dv.RowFilter = "IsNull(КодРодительскогоООП,0)=0 and IsNull(Квалификация,0)=" & GetValueIsDBNull(rup.MyPlanRow.Item("КодУровняОбразования")) &
                       If(rup.PlanDS.ООП.Select("ISNULL(Используется, 0) = 1 AND КодРодительскогоООП is null").Length > 0,
                          " AND (Используется = 1" + If(rup.MyPlanRow.IsКодООПNull, "", " OR Код = " & rup.MyPlanRow.КодООП) + ")",
                          "")
        ' When asAspFGT2022 is set, the list stays unsorted and gains a СрокЛет column. The
        ' Nothing check stops repeated calls from adding that column twice.
        If Not myRUP.asAspFGT2022 Then
            dv.Sort = "Шифр"
        ElseIf SpecCodeEdit.Properties.Columns("СрокЛет") Is Nothing Then
            SpecCodeEdit.Properties.Columns.Add(New LookUpColumnInfo("СрокЛет", "Срок освоения", 40))
        End If

        If myRUP.EduSPO3p OrElse myRUP.EduSPO3pp Then
            If SpecCodeEdit.Properties.Columns("Программа") Is Nothing Then
                SpecCodeEdit.Properties.Columns.Add(New LookUpColumnInfo("Программа", 90))
            End If
        End If

        ' NameSource is made visible when some ООП row has Источник=1. This method only ever turns
        ' the column on.
        If myRUP.PlanDS.ООП.Select("Источник=1").Length > 0 Then
            SpecCodeEdit.Properties.Columns("NameSource").Visible = True
        End If
        With SpecCodeEdit.Properties
            .DataSource = dv
            .DisplayMember = "Шифр"
            .ValueMember = "Код"
        End With
        SpecCodeEdit.Properties.PopupWidth = SpecCodeEdit.Properties.Columns("Шифр").Width + SpecCodeEdit.Properties.Columns("Название").Width


        dv = New DataView(rup.PlanDS.ПланыВидыДеятельности)
        If rup.MyPlanRow IsNot Nothing Then
            ' The activity grid filters by КодАктивногоООП when it is set, and otherwise by the
            ' plan's КодООП.
            dv.RowFilter = "([КодООП]=" & If(IsDBNull(rup.MyPlanRow.Item("КодАктивногоООП")), GetValueIsDBNull(rup.MyPlanRow.Item("КодООП")), rup.MyPlanRow.Item("КодАктивногоООП")) & ")"
        End If
        gcVD.DataSource = dv
        ' When a Тип=1 activity exists and neither SPO flag is set, rows are grouped by TypeName
        ' and expanded, and row 7 of the title layout gets a fixed height of 200.
        If myRUP.PlanDS.ПланыВидыДеятельности.Select("Тип=1").Length > 0 AndAlso Not myRUP.EduSPO3p AndAlso Not myRUP.EduSPO3pp Then

            gvVD.Columns("TypeName").GroupIndex = 0
            gvVD.Columns("TypeName").GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
            gvVD.ExpandAllGroups()
            tlpTitle.RowStyles(7).SizeType = SizeType.Absolute
            tlpTitle.RowStyles(7).Height = 200
        End If

        dv = New DataView(rup.PlanDS.ДолжЛица_Планы)
        If rup.MyPlanRow IsNot Nothing Then
            ' Signatories are this plan's rows with a null or zero Тип, further narrowed by the
            ' clause DefFilterOOPCode builds on КодООП.
            dv.RowFilter = "([КодПлана]=" & rup.MyPlanRow.Item("Код") & " AND IsNull(Тип,0)=0) AND " & rup.DefFilterOOPCode("КодООП", 0)
        End If
        GridControlSigns.DataSource = dv

        ' One view feeds three repository lookups. Each shows a different column but stores Код,
        ' so choosing by position, ФИО or rank selects the same ДолжностныеЛица row.
        dv = New DataView(rup.PlanDS.ДолжностныеЛица)
        With RepositoryItemLookUpEditDolgn
            .BestFitMode = BestFitMode.BestFitResizePopup
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ДолжностныеЛица.ДолжностьColumn.ColumnName
            .ValueMember = rup.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With
        With RepositoryItemLookUpEditFIO
            .BestFitMode = BestFitMode.BestFitResizePopup
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ДолжностныеЛица.ФИОColumn.ColumnName
            .ValueMember = rup.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With
        With RepositoryItemLookUpEditZvan
            .BestFitMode = BestFitMode.BestFitResizePopup
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ДолжностныеЛица.ЗваниеColumn.ColumnName
            .ValueMember = rup.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With
        With RepositoryItemLookUpEditVD
            ' This lookup binds to the table itself rather than to a DataView.
            .DataSource = rup.PlanDS.ВидыДеятельности
            .DisplayMember = rup.PlanDS.ВидыДеятельности.НаименованиеColumn.ColumnName
            .ValueMember = rup.PlanDS.ВидыДеятельности.КодColumn.ColumnName
        End With

        dv = New DataView(rup.PlanDS.Кафедры)
        dv.Sort = "Номер ASC"
        ' This second Кафедры view is filtered by KafFilter, independently of the CodeKafEdit
        ' view.
        dv.RowFilter = rup.KafFilter()
        With lookРукНаучПрог.Properties
            .DataSource = dv
            .DisplayMember = "Номер"
            .ValueMember = "Код"
        End With
        lookРукНаучПрог.Properties.PopupWidth = lookРукНаучПрог.Properties.Columns("Номер").Width + lookРукНаучПрог.Properties.Columns("Название").Width

        ' Each image is added just before its item, so the item's index is Count - 1; the third
        ' status row, for example, gets image 2. A fresh ImageCollection on each call restarts the
        ' indexes at 0.
        Dim ImageList As New ImageCollection()
        imcmbStatus.Properties.SmallImages = ImageList
        imcmbStatus.Properties.Items.Clear()
        For Each r As DataRow In Global.DRANOLOR.Global.PlanStatusDT.Rows
            ImageList.AddImage(TryCast(r("Image"), System.Drawing.Image))
            imcmbStatus.Properties.Items.Add(New ImageComboBoxItem(r("Значение").ToString, r("Код"), ImageList.Images.Count - 1))
        Next

        ' Clearing first keeps repeated calls from duplicating the fixed profile list.
        With cmbSOOProfile.Properties.Items
            .Clear()
            .Add("естественно-научный")
            .Add("гуманитарный")
            .Add("социально-экономический")
            .Add("технологический")
            .Add("универсальный")
        End With

    End Sub

    ''' <summary>
    ''' Uses myRUP rather than a parameter, and unlike SetDataSources it also sorts the profile list
    ''' by Название.
    ''' </summary>
    Private Sub ChangeDataSources()
        Dim dv As New DataView(myRUP.PlanDS.ООП, "[КодРодительскогоООП]=" & GetValueIsDBNull(myRUP.MyPlanRow.Item("КодООП")) & " and IsSelect=true", "Название ASC", DataViewRowState.CurrentRows)
        With TryCast(BarEditItemProfil.Edit, RepositoryItemLookUpEdit)
            .DataSource = dv
            .DisplayMember = "Название"
            .ValueMember = "Код"
        End With

        dv = New DataView(myRUP.PlanDS.ПланыВидыДеятельности)
        If myRUP.MyPlanRow IsNot Nothing Then
            dv.RowFilter = "([КодООП]=" & If(IsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП")), GetValueIsDBNull(myRUP.MyPlanRow.Item("КодООП")), myRUP.MyPlanRow.Item("КодАктивногоООП")) & ")"
        End If
        gcVD.DataSource = dv
    End Sub
    Public Sub UpdPrg(incr As Integer, text As String)
        ' When dLoad is Nothing, progress updates are silently skipped.
        If Not dLoad Is Nothing Then dLoad.ProgressIncrease(incr, text)

    End Sub
    ''' <summary>
    ''' There are three early exits: NeedClose closes the form and exits the application. An
    ''' inactive state closes every other open form and then this one, with CloseWithoutQuest set.
    ''' If reading EduForm throws, the form closes.
    ''' </summary>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If NeedClose Then
            Me.Close()
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If
        If Not InActive Then
            CloseWithoutQuest = True
            ' The forms are copied into a list first, because closing a form while looping over
            ' Application.OpenForms would change that collection mid-loop.
            Dim frmLst As New List(Of Form)
            For Each myForm As Object In Application.OpenForms
                If Not TypeOf myForm Is frnMain Then
                    frmLst.Add(CType(myForm, Form))
                End If
            Next
            For Each f As Form In frmLst
                f.Close()
            Next
            Me.Close()
            Exit Sub
        End If
        ' As background threads, the log and update checks do not block loading and do not keep
        ' the process alive after the main form exits.
        Dim logThread As Thread = New Thread(AddressOf Log)
        logThread.IsBackground = True
        logThread.Start()
        Main.NotLegalMsg(myRUP.IsLegal, "")

        Try
            ' The value is discarded; the read only tests whether the plan's EduForm can be
            ' evaluated.
            Dim EduForm As String = myRUP.EduForm
        Catch ex As Exception
            Me.Close()
            Exit Sub
        End Try
        If hidemode Then Me.Hide()

        Dim thread1 As Thread = New Thread(Sub() CheckUpdatesURL(False, ""))
        thread1.IsBackground = True
        thread1.Start()
        Dim thread2 As Thread = New Thread(Sub() CheckNews(False, ""))
        thread2.IsBackground = True
        thread2.Start()
        WhatsNew()

        If myRUP.EduSPO_NPO AndAlso Not NewDStemp Then MessageBox.Show("Внимание! После сохранения учебного плана в данном макете он НЕ может быть преобразован в старые форматы (osf, zsf, onf)", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub


    ''' <summary>
    ''' Sends the log at most once per calendar day, unless Main.Ukeibkrf is set. A non-empty reply
    ''' records today's date and sets Ukeibkrf to whether the reply was "block". An empty reply
    ''' leaves LastCheckTime unchanged, so the next call tries again, and every exception is
    ''' swallowed.
    ''' </summary>
    Private Sub Log()
        If myRUP Is Nothing Then Exit Sub

        Try
            If LastCheckTime.Date = Date.Now.Date AndAlso Not Main.Ukeibkrf Then Exit Sub

            Dim filial = CRUP.GetItByCode(myRUP.MyPlanRow.КодОрганизации, myRUP.PlanDS.Филиалы, "Полное_название").ToString

            ' A missing ParamMng or sOO yields Nothing, which Concat treats as empty. Example: "X"
            ' and filial "Y" give "X; " followed by CRLF and "Y", while an empty filial gives just
            ' "X".
            Dim dopinfo As String = String.Concat(myRUP.ParamMng?("sOO")?.Value, If(filial <> "", "; " & vbCrLf & filial, ""))
            Dim logRequest As New MMISLog(UserNum, dopinfo)
            Dim logresult As String = logRequest.GetData
            If logresult <> "" Then
                LastCheckTime = Date.Now.Date
                Main.Ukeibkrf = logresult = "block"
                If Not showedUnLeg Then Main.NotLegalMsg(myRUP.IsLegal, "")
            End If
        Catch
        End Try
    End Sub


    Public ReadOnly Property Designer As CGD_RUP
        Get
            Return DesRUP
        End Get
    End Property

    ''' <summary>
    ''' myRUP is assigned before CGD_RUP is created, because the constructor receives it. Unlike
    ''' UpdPrg, this method calls dLoad without a null check, so dLoad must exist here.
    ''' </summary>
    Public Sub SetRUP(rup As CRUP)
        myRUP = rup
        DesRUP = New CGD_RUP(Me, myRUP)
        dLoad.ProgressIncrease(10, "")
        GUI_Tuning()
        ' The plan's workspace, made, loaded and shown, says what goes wrong in the jobs on it.
        rup.MyWS.SetMsgBox(Sub(caption, text, buttons, icon) MessageBox.Show(text, caption, buttons, icon))
    End Sub

    ''' <summary>
    ''' All five Main values are reset first, so any missing key or subkey leaves its default.
    ''' DisableUpdate ends as exactly "0" or "1", because any value other than "1", including one
    ''' whose conversion throws, becomes "0". Both opened keys are closed after reading.
    ''' </summary>
    Private Sub ReadPath()
        Main.PostPath = ""
        Main.NetPath = ""
        Main.UpdatePath = ""
        Main.UOPath = ""
        Main.DisableUpdate = "0"
        Dim mm As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
        If mm IsNot Nothing Then
            Dim web As RegistryKey = mm.OpenSubKey("Common")
            If web IsNot Nothing Then
                Main.PostPath = CStr(web.GetValue("NetMail", ""))
                Main.NetPath = CStr(web.GetValue("NetPath", ""))
                Main.UpdatePath = CStr(web.GetValue("UpdatePath", ""))
                Main.UOPath = CStr(web.GetValue("UOPath", ""))
                Try
                    Main.DisableUpdate = CStr(web.GetValue("DisableUpdate", "0"))
                Catch ex As Exception
                End Try
                If Main.DisableUpdate <> "1" Then Main.DisableUpdate = "0"
                web.Close()
            End If
            mm.Close()
        End If
    End Sub

    ''' <summary>
    ''' The application exit sits in Finally, so it runs even if showing the message fails.
    ''' </summary>
    Public Sub ThreadException(sender As System.Object, e As System.Threading.ThreadExceptionEventArgs)
        Try
            MsgBox("При выполнении операции произошла следующая ошибка:" & vbCrLf & e.Exception.Message & vbCrLf & e.Exception.StackTrace, MsgBoxStyle.Exclamation, "Сообщение")
        Finally
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub


    ''' <summary>
    ''' Copies each designer tab page into its etp field. Note that tpPerezachet is stored as
    ''' etpReduceNew and tpPrPreparing as etpPrPrep.
    ''' </summary>
    Private Sub InitializeTabs()
        etpTitle = tpTitle
        etpGYP = tpGYP
        etpNewPlan = tpNewPlan
        etpKP = tpKP
        etpCompetence = tpCompetence
        etpPractices = tpPractices
        etpSpec = tpSpec
        etpIGA = tpIGA
        etpIGAGAK = tpIGA_GAK
        etpIGAGEK = tpIGA_GEK
        etpIGAVEx = tpIGA_VEx
        etpCourse = tpCourse
        etpPivotTbl = tpPivotTbl
        etpReduceNew = tpPerezachet
        etpDC = tpDC
        etpNorms = tpNorms
        etpKaf = tpKaf
        etpNote = tpNote
        etpAuds = tpAuds
        etpPrPrep = tpPrPreparing
        etpOPStructure = tpOPStructure
        etpNIRAsp = tpNIRAsp
    End Sub

End Class
