' A modal dialog that edits the general settings of the plan held by fRUP. The constructor binds
' several grids straight to tables in fRUP.PlanDS: plan rows of type 3, external officials, and
' task/object rows per group. It also copies form flags, durations, four percentages and the
' template path into controls. Grid edits, cell-change handlers and the import button change those
' tables as soon as they run. Only OK_Button_Click writes the form flags, durations and
' percentages back to fRUP.Settings and MyPlanRow, and saves the template path to
' PathTemplates.xml.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Office
Imports DevExpress.Office.Utils
Imports DevExpress.Office.Model
Imports DevExpress.Office.Services
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class dlgGeneralOPOP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The plan workspace passed to the constructor. Every handler reads and writes its PlanDS
    ''' tables, Settings and MyPlanRow, so it must be set before any event fires.
    ''' </summary>
    Private fRUP As CRUP

    Public Sub New(vRUP As CRUP, vDataRep As clDataReport)
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        fRUP = vRUP
        fDataRep = vDataRep

        Dim bVisibleColDiscipline As Boolean = False
        ' Shows the ДисциплинаКод column only when two counted type-3 rows share a discipline
        ' name. For example, rows with Код 10 and 11 both named the same make the inner Select
        ' non-empty, and the loop stops at the first such pair.
        For Each row1 As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and СчитатьВПлане and Дисциплина<>''")
            If (fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and СчитатьВПлане and Дисциплина = '" & Replace(row1.Дисциплина, "'", "''") & "' and Код<>" & row1.Код)).Length > 0 Then
                bVisibleColDiscipline = True
                Exit For
            End If
        Next

        Dim vdv As DataView = New DataView(fRUP.PlanDS.ПланыСтроки)
        ' The view limits the practice grid to counted, named type-3 rows of the current ООП,
        ' ordered by Порядок. Later imports walk this same view, so the filter decides which rows
        ' get new ЦелиОсвоения.
        vdv.RowFilter = "[ТипОбъекта]=3 AND [СчитатьВПлане]=True AND [Дисциплина]<>'' AND " & fRUP.DefFilterOOPCode("КодООП", 0)
        vdv.Sort = "Порядок ASC"
        gcPractTarget.DataSource = vdv

        gvPractTarget.Columns("ДисциплинаКод").Visible = bVisibleColDiscipline

        ' Online, the grid edits the link table PlanyExternalOfficials and picks companies through
        ' the lookup on Id. Offline, it edits ExternalOfficials itself, so the link column is
        ' hidden and Name and Post become editable and tinted.
        If Not OfflineDB Then
            vdv = New DataView(fRUP.PlanDS.ExternalOfficials)
            With repLookUpEditExtOff
                .DataSource = vdv
                .DisplayMember = "Company"
                .ValueMember = "Id"
            End With

            gcEmployer.DataSource = fRUP.PlanDS.PlanyExternalOfficials
        Else
            gvEmployer.Columns("IdExtOfficials").Visible = False
            gvEmployer.Columns("Company").VisibleIndex = 0
            gvEmployer.Columns("Name").AppearanceCell.BackColor = cPaleGreen
            gvEmployer.Columns("Name").OptionsColumn.AllowEdit = True
            gvEmployer.Columns("Post").AppearanceCell.BackColor = cPaleGreen
            gvEmployer.Columns("Post").OptionsColumn.AllowEdit = True
            gcEmployer.DataSource = fRUP.PlanDS.ExternalOfficials
        End If

        vdv = New DataView(fRUP.PlanDS.ПланыВидыДеятельности)
        ' The active ООП code takes priority over КодООП. With КодАктивногоООП = 15 the filter is
        ' "([КодООП]=15 AND [IsSelect]=True)", so only selected activity types appear in the
        ' lookup.
        vdv.RowFilter = "([КодООП]=" & If(IsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")), GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), fRUP.MyPlanRow.Item("КодАктивногоООП")) & " AND [IsSelect]=True)"

        With repLookUpEditVD
            .DataSource = vdv
            .DisplayMember = "Наименование"
            .ValueMember = "КодВидаДеятельности"
        End With

        ' Unlike the practice view, this one has no row filter, so rows of every ООП show, grouped
        ' by IdGroupPS.
        vdv = New DataView(fRUP.PlanDS.plTasksAndObjForVDObl)
        vdv.Sort = "IdGroupPS ASC"
        gcPS_OPOP.DataSource = vdv
        'Forms of training
        chOF.Checked = fRUP.Settings.FormTypeForOPOP(1)
        chOZF.Checked = fRUP.Settings.FormTypeForOPOP(3)
        chZF.Checked = fRUP.Settings.FormTypeForOPOP(2)

        ndGOF.Value = fRUP.Settings.SrokYearsForOPOP(1)
        ndGOZF.Value = fRUP.Settings.SrokYearsForOPOP(3)
        ndGZF.Value = fRUP.Settings.SrokYearsForOPOP(2)
        'Срок обучения (мес.)
        ndMOF.Value = fRUP.Settings.SrokMonthForOPOP(1)
        ndMOZF.Value = fRUP.Settings.SrokMonthForOPOP(3)
        ndMZF.Value = fRUP.Settings.SrokMonthForOPOP(2)

        ' A null plan column falls back to a fixed default: 40, 70, 60 and 5 for the four
        ' percentages. OK always writes the shown values back, so the defaults become stored
        ' values once OK is pressed.
        numObPart.Value = If(Not fRUP.MyPlanRow.IsPercentBasePartFGOSNull(), fRUP.MyPlanRow.PercentBasePartFGOS, 40)
        numProfDisc.Value = If(Not fRUP.MyPlanRow.IsPercentProfDiscFGOSNull(), fRUP.MyPlanRow.PercentProfDiscFGOS, 70)
        numDegree.Value = If(Not fRUP.MyPlanRow.IsPercentDegreeFGOSNull(), fRUP.MyPlanRow.PercentDegreeFGOS, 60)
        numWork.Value = If(Not fRUP.MyPlanRow.IsPercentEmployersFGOSNull(), fRUP.MyPlanRow.PercentEmployersFGOS, 5)

        txtSource.Text = ""

        ' The bundled template depends on EduSPO_NPO. A saved, non-empty path of type 4 (SPO) or 1
        ' overrides it.
        sFN = If(fRUP.EduSPO_NPO, CorPath("Dat\OPOP_GeneralSPO.frx"), CorPath("Dat\OPOP_General.frx"))
        ' The template list is reloaded from PathTemplates.xml on every open, so an OK in an
        ' earlier dialog is seen here.
        fRUP.DeserializeFilePathTemplates("PathTemplates.xml")
        If fRUP.pathTemplates IsNot Nothing Then
            Dim result = fRUP.pathTemplates.Find(Function(p As PathTemplate) p.type = If(fRUP.EduSPO_NPO, 4, 1))
            If result IsNot Nothing AndAlso result.path <> "" Then
                sFN = result.path
            End If
        End If
        ' A path that does not exist on disk leaves the text box empty rather than showing a stale
        ' entry.
        If IO.File.Exists(sFN) Then
            txtSource.Text = sFN
        End If

        AddToolTip()

    End Sub

    Private Sub AddToolTip()
        Dim ToolTip1 As New ToolTip()
        Dim ToolTip2 As New ToolTip()

        ToolTip1.SetToolTip(Me.bEdit, "Редактировать шаблон ОПОП*")
        ToolTip2.SetToolTip(Me.bSrc, "Указать путь к шаблону ОПОП")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When pathTemplates is Nothing, no template path is saved, but the settings below are
        ' still written.
        If fRUP.pathTemplates IsNot Nothing Then
            Dim result = fRUP.pathTemplates.Find(Function(p As PathTemplate) p.type = If(fRUP.EduSPO_NPO, 4, 1))
            If result IsNot Nothing Then

                ' The file is rewritten only when the path actually changed. A new entry of the
                ' current type is added and saved when none exists.
                If Not result.path.Equals(Me.txtSource.Text) Then
                    result.path = Me.txtSource.Text
                    fRUP.SerializeFilePathTemplates("PathTemplates.xml")
                End If
            ElseIf result Is Nothing Then
                Dim pathTemplate As New PathTemplate()
                pathTemplate.path = Me.txtSource.Text
                pathTemplate.type = If(fRUP.EduSPO_NPO, 4, 1)
                pathTemplate.isUsed = True
                fRUP.pathTemplates.Add(pathTemplate)
                fRUP.SerializeFilePathTemplates("PathTemplates.xml")
            End If
        End If
        ' Values written here are not checked against the enabled state of their controls. A
        ' disabled spinner still stores its current value.
        fRUP.Settings.FormTypeForOPOP(1) = chOF.Checked
        fRUP.Settings.FormTypeForOPOP(3) = chOZF.Checked
        fRUP.Settings.FormTypeForOPOP(2) = chZF.Checked

        fRUP.Settings.SrokYearsForOPOP(1) = ndGOF.Value
        fRUP.Settings.SrokYearsForOPOP(3) = ndGOZF.Value
        fRUP.Settings.SrokYearsForOPOP(2) = ndGZF.Value
        'Срок обучения (мес.)
        fRUP.Settings.SrokMonthForOPOP(1) = ndMOF.Value
        fRUP.Settings.SrokMonthForOPOP(3) = ndMOZF.Value
        fRUP.Settings.SrokMonthForOPOP(2) = ndMZF.Value

        fRUP.MyPlanRow.PercentBasePartFGOS = numObPart.Value
        fRUP.MyPlanRow.PercentProfDiscFGOS = numProfDisc.Value
        fRUP.MyPlanRow.PercentDegreeFGOS = numDegree.Value
        fRUP.MyPlanRow.PercentEmployersFGOS = numWork.Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens another plan file and copies three things into the current plan: its employer links,
    ''' task/object rows for the groups this plan already has, and ЦелиОсвоения for disciplines with
    ''' matching names.
    ''' </summary>
    Private Sub btnImportFromRUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFromRUP.Click
        Dim openfiledialog1 As New OpenFileDialog
        openfiledialog1.Filter = FilterOpenFile
        openfiledialog1.Title = "Выберите файл учебного плана ВО"

        If openfiledialog1.ShowDialog = DialogResult.OK Then
            Dim wrkRUP As New SOLBEFEN.clsWorkSpace(openfiledialog1.FileName, True, "", "", "", OfflineDB, Nothing)

            ' All employer links of the active ООП are removed before importing, so the import
            ' replaces rather than merges.
            Dim vPlanyExternalOfficialsRows = DirectCast(fRUP.PlanDS.PlanyExternalOfficials.Select("IdOOP=" & GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП"))), SOLBEFEN.dsSOLBEFEN.PlanyExternalOfficialsRow())
            For Each row In vPlanyExternalOfficialsRows
                row.Delete()
            Next

            Dim vPlanyExternalOfficialsRows_import = DirectCast(wrkRUP.plds.PlanyExternalOfficials.Select("IdOOP=" & GetValueIsDBNull(wrkRUP.PRow.Item("КодАктивногоООП"))), SOLBEFEN.dsSOLBEFEN.PlanyExternalOfficialsRow())
            For Each row In vPlanyExternalOfficialsRows_import
                Dim ex As SOLBEFEN.dsSOLBEFEN.ExternalOfficialsRow
                ' A company missing by Id is copied first, so the new link row points to an
                ' existing ExternalOfficials row. An existing one is reused as is.
                ex = fRUP.PlanDS.ExternalOfficials.FindById(GetValueIsDBNull(row.Item("IdExtOfficials")))
                If ex Is Nothing Then
                    fRUP.PlanDS.ExternalOfficials.ImportRow(row.ExternalOfficialsRow)
                End If

                Dim pNexOfficials = fRUP.PlanDS.PlanyExternalOfficials.NewPlanyExternalOfficialsRow
                pNexOfficials.IdPlan = fRUP.MyPlanRow.Код
                pNexOfficials.Item("IdOOP") = fRUP.MyPlanRow.Item("КодАктивногоООП")
                pNexOfficials.Item("IdExtOfficials") = row.Item("IdExtOfficials")
                fRUP.PlanDS.PlanyExternalOfficials.AddPlanyExternalOfficialsRow(pNexOfficials)
            Next

            ' Deleted rows give the list of groups to import. Rows of groups 5, 5 and 7 yield "5,
            ' 5, 7". When the plan has no rows under the ООП filter, the list is empty and nothing
            ' is imported.
            Dim vOPOPDelete = DirectCast(fRUP.PlanDS.plTasksAndObjForVDObl.Select(fRUP.DefFilterOOPCode("IdOOP", 0), "IdGroupPS ASC, IdVD ASC"), SOLBEFEN.dsSOLBEFEN.plTasksAndObjForVDOblRow())
            Dim vListGroupPS As String = ""
            For Each rowDelete In vOPOPDelete
                vListGroupPS += If(vListGroupPS = "", "", ", ") & rowDelete.Item("IdGroupPS")
                rowDelete.Delete()
            Next
            If vListGroupPS <> "" Then
                Dim vOPOP = DirectCast(wrkRUP.plds.plTasksAndObjForVDObl.Select("IsNull(IdGroupPS,0) IN (" & vListGroupPS & ")", "IdGroupPS ASC, IdVD ASC"), SOLBEFEN.dsSOLBEFEN.plTasksAndObjForVDOblRow())
                For Each row In vOPOP
                    ' A row is imported only when its activity type is selected in this plan.
                    ' Otherwise its IdVD would not match any entry in the lookup.
                    If fRUP.PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & GetValueIsDBNull(row.Item("IdVD")) & " and IsSelect").Length > 0 Then
                        Dim vRow = fRUP.PlanDS.plTasksAndObjForVDObl.NewplTasksAndObjForVDOblRow
                        ' After the copy, IdPlan and IdOOP are set to this plan's own values, so
                        ' the row belongs here and not to the source file.
                        ImportDataRow(row, vRow, New String() {"IdPlan", "IdOOP"}, False, False)
                        vRow.IdPlan = fRUP.MyPlanRow.Код
                        vRow.Item("IdOOP") = fRUP.MyPlanRow.Item("КодАктивногоООП")
                        fRUP.PlanDS.plTasksAndObjForVDObl.Rows.Add(vRow)
                    End If
                Next
            End If
            ' Runs after deletes and adds, so the table is rebuilt from the imported state.
            fRUP.FillTableTaskAndObjForVDObl()

            Dim vfilter As String = ""
            ' The import is narrowed to the same ООП only when both plans share КодООП. Otherwise
            ' vfilter stays empty and all counted rows of the other file are compared. Example:
            ' both 12, active codes both 15 gives " AND (IsNull(КодООП,0)= 12 OR IsNull(КодООП,0)=
            ' 15)".
            If GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")) = GetValueIsDBNull(wrkRUP.PRow.Item("КодООП")) Then
                vfilter = " AND (IsNull(КодООП,0)= " & GetValueIsDBNull(wrkRUP.PRow.Item("КодООП"))
                If GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")) = GetValueIsDBNull(wrkRUP.PRow.Item("КодАктивногоООП")) Then
                    vfilter = vfilter & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(wrkRUP.PRow.Item("КодАктивногоООП"))
                ElseIf wrkRUP.plds.ПланыПрофили.Rows.Count > 0 AndAlso wrkRUP.plds.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП"))).Length > 0 Then
                    vfilter = vfilter & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП"))
                Else
                    vfilter = vfilter & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(wrkRUP.PRow.Item("КодАктивногоООП"))
                End If
                vfilter = vfilter & ")"
            End If
            Dim aPlanRows_import = DirectCast(wrkRUP.plds.ПланыСтроки.Select("ТипОбъекта=3 And СчитатьВПлане=True And Дисциплина<>''" & vfilter), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow())

            ' This walks the current rows of the filtered view. Names are
            ' compared lower-cased through TrueStringShort, and when several imported rows match,
            ' the last one wins.
            For Each drvPT As DataRowView In TryCast(gcPractTarget.DataSource, DataView)
                Dim rowPT As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = CType(drvPT.Row, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
                For Each row In aPlanRows_import
                    If TrueStringShort(LCase(row.Item("Дисциплина"))) = TrueStringShort(LCase(rowPT.Item("Дисциплина"))) Then
                        rowPT.Item("ЦелиОсвоения") = row.Item("ЦелиОсвоения")
                    End If
                Next
            Next
            MsgBox("Процесс выполнен успешно", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' sFN holds the template path chosen at construction. It is shown in txtSource only if the
    ''' file exists.
    ''' </summary>
    Private fDataRep As clDataReport
    Private sFN As String = ""
    ''' <summary>
    ''' Offline, typing a company into the new row adds the detached row to ExternalOfficials and
    ''' creates its link row for this plan and ООП. Online, a link whose IdExtOfficials became
    ''' DBNull is deleted; otherwise it is stamped with the plan and ООП.
    ''' </summary>
    Private Sub gvEmployer_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvEmployer.CellValueChanged
        Dim dRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        If OfflineDB Then
            If e.Column.FieldName = "Company" AndAlso dRow.RowState = DataRowState.Detached Then
                fRUP.PlanDS.ExternalOfficials.Rows.Add(dRow)
                Dim newRowPL = fRUP.PlanDS.PlanyExternalOfficials.NewPlanyExternalOfficialsRow
                newRowPL.IdExtOfficials = dRow.Item("Id")
                newRowPL.IdPlan = fRUP.MyPlanRow.Код
                newRowPL.Item("IdOOP") = fRUP.MyPlanRow.Item("КодАктивногоООП")
                fRUP.PlanDS.PlanyExternalOfficials.Rows.Add(newRowPL)
            End If
        Else
            If dRow IsNot Nothing Then
                If IsDBNull(dRow.Item("IdExtOfficials")) Then
                    dRow.Delete()
                Else
                    dRow.Item("IdPlan") = fRUP.MyPlanRow.Код
                    dRow.Item("IdOOP") = fRUP.MyPlanRow.Item("КодАктивногоООП")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete sets the lookup to DBNull instead of leaving the old value. An IdExtOfficials cell
    ''' left DBNull is then removed in the online branch of gvEmployer_CellValueChanged.
    ''' </summary>
    Private Sub repLookUpEditExtOff_KeyDown(sender As Object, e As KeyEventArgs) Handles repLookUpEditExtOff.KeyDown
        If e.KeyCode = Keys.Delete Then
            Dim li = TryCast(sender, DevExpress.XtraEditors.LookUpEdit)
            li.EditValue = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Years and months for a form can only be edited while its box is checked. The same rule holds
    ''' in the two handlers below.
    ''' </summary>
    Private Sub chOF_CheckedChanged(sender As Object, e As EventArgs) Handles chOF.CheckedChanged
        If chOF.Checked Then
            ndGOF.Enabled = True
            ndMOF.Enabled = True
        Else
            ndGOF.Enabled = False
            ndMOF.Enabled = False
        End If
    End Sub

    Private Sub chOZF_CheckedChanged(sender As Object, e As EventArgs) Handles chOZF.CheckedChanged
        If chOZF.Checked Then
            ndGOZF.Enabled = True
            ndMOZF.Enabled = True
        Else
            ndGOZF.Enabled = False
            ndMOZF.Enabled = False
        End If
    End Sub

    Private Sub chZF_CheckedChanged(sender As Object, e As EventArgs) Handles chZF.CheckedChanged
        If chZF.Checked Then
            ndGZF.Enabled = True
            ndMZF.Enabled = True
        Else
            ndGZF.Enabled = False
            ndMZF.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps one spare row per IdGroupPS in plTasksAndObjForVDObl. Choosing an activity type adds a
    ''' fresh blank row for the group. Clearing the type or the text removes this row if another
    ''' blank row of that group already exists.
    ''' </summary>
    Private Sub gvPS_OPOP_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvPS_OPOP.CellValueChanged
        Dim dRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        Select Case e.Column.FieldName
            Case "IdVD"
                If GetValueIsDBNull(dRow.Item("IdVD")) <> 0 Then
                    Dim nrow As DataRow = fRUP.PlanDS.plTasksAndObjForVDObl.NewplTasksAndObjForVDOblRow()
                    dRow.Item("IdPlan") = fRUP.MyPlanRow.Код
                    nrow.Item("IdGroupPS") = dRow.Item("IdGroupPS")
                    nrow.Item("IdOOP") = dRow.Item("IdOOP")
                    ' Obl is built as the group's КодГруппы, a space, then its name through
                    ' ZamenaBigOnSmall. It is empty when Код is not found in псГруппы.
                    nrow.Item("Obl") = If(fRUP.PlanDS.псГруппы.FindByКод(dRow.Item("IdGroupPS")) IsNot Nothing, fRUP.PlanDS.псГруппы.FindByКод(dRow.Item("IdGroupPS")).Item("КодГруппы").ToString & " " & fRUP.ZamenaBigOnSmall(fRUP.PlanDS.псГруппы.FindByКод(dRow.Item("IdGroupPS")).Item("Группа")).ToString, "")
                    fRUP.PlanDS.plTasksAndObjForVDObl.Rows.Add(nrow)
                Else
                    ' When the activity type is cleared, another untyped row of the group with a
                    ' different Id means this row is redundant. If there is none, this row stays
                    ' as the spare and only its Task and Object are blanked.
                    Dim vDR = fRUP.PlanDS.plTasksAndObjForVDObl.Select("IdGroupPS=" & dRow.Item("IdGroupPS") & " and IsNull(IdVD,0)=0 and Id<>" & dRow.Item("Id"))

                    If vDR.Length > 0 Then
                        dRow.Delete()
                    Else
                        dRow.Item("Task") = ""
                        dRow.Item("Object") = ""
                    End If
                End If
            Case "Task", "Object"
                If GetStrValueIsDBNull(dRow.Item("Task")) = "" AndAlso GetStrValueIsDBNull(dRow.Item("Object")) = "" Then
                    ' A row whose Task and Object are both empty is deleted only if the group
                    ' already has another row with no type and no text. The edited row's own IdVD
                    ' is not checked.
                    Dim vDR = fRUP.PlanDS.plTasksAndObjForVDObl.Select("IdGroupPS=" & dRow.Item("IdGroupPS") & " and IsNull(IdVD,0)=0" & " and IsNull(Task,'')='' and IsNull(Object,'')='' and Id<>" & dRow.Item("Id"))
                    If vDR.Length > 0 Then
                        dRow.Delete()
                    End If
                End If
        End Select
    End Sub

End Class
