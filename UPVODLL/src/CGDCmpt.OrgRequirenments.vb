' Drives the tree lists and the two selection grids that edit the plan DataSet reached through
' myPlanMod.RUP.PlanDS. Tree cells are styled from a global color style number and the marker
' string in each node's Tag, and editing is blocked on some marked nodes. Organisation
' requirements and graduate wishes follow one pattern. A Fill method adds a hidden IsSelect
' column, sets it for rows linked to the current plan through a link table, and binds a filtered
' DataView. The grid's change handlers then add or delete link rows so that the link table matches
' the checkbox. CorrectCmptPS removes duplicate rows from a workspace's
' ПланыКомпетенцииПрофСтандарты table and saves the workspace to a file.
Imports SOLBEFEN.Const
Imports SOLBEFEN.MDBFunctions
Imports System.Data.OleDb
Imports SOLBEFEN

Imports DevExpress
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.Utils.Menu

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports RepControls = DevExpress.XtraEditors.Repository


Partial Public Class CGDCmpt

#Region "Code"


    ''' <summary>
    ''' Picks a seven-color palette from DRANOLOR.[Global].UpVOColorStyle, then styles each cell by
    ''' its node's Tag marker. {VD}, {PS} and {OTF} nodes get a vertical gradient between two
    ''' colors, and the other markers get a flat color. A new Font is created on every call for
    ''' every cell.
    ''' </summary>
    Private Sub fTlPSCmpList_NodeCellStyle(ByVal sender As Object, ByVal e As GetCustomNodeCellStyleEventArgs) Handles fTlPSCmpList.NodeCellStyle
        Dim boColor, boColor2, bpColor, bpColor2, opColor, tpColor, xpColor As Color
        Dim cs As Integer = DRANOLOR.[Global].UpVOColorStyle
        ' Only the values 1 and 2 assign the palette. Any other value leaves all seven colors at
        ' their default, Color.Empty, so the branches that use them set an empty back color.
        Select Case cs
            Case 1
                boColor = Color.FromArgb(255, 221, 236, 254) ' Цвета Блока
                boColor2 = Color.FromArgb(255, 132, 171, 228)
                bpColor = Color.FromArgb(255, 247, 251, 255) ' Цвета Части
                bpColor2 = Color.FromArgb(255, 154, 190, 243)
                opColor = Color.FromArgb(255, 193, 216, 247) ' Цвета Отдельностей
                tpColor = Color.FromArgb(255, 221, 236, 254)
                xpColor = Color.FromArgb(255, 231, 242, 254)
            Case 2
                boColor = Color.FromArgb(255, 244, 247, 222) ' Цвета Блока
                boColor2 = Color.FromArgb(255, 184, 199, 146)
                bpColor = Color.FromArgb(255, 254, 255, 244) ' Цвета Части
                bpColor2 = Color.FromArgb(255, 197, 207, 170)
                opColor = Color.FromArgb(255, 223, 230, 195) ' Цвета Отдельностей
                tpColor = Color.FromArgb(255, 213, 222, 183)
                xpColor = Color.FromArgb(255, 244, 247, 222)
        End Select
        ' Tag is compared as an object against marker strings. A node whose Tag matches none of
        ' the markers falls through to the final Else branch and gets xpColor.
        If e.Node.Tag = "{VD}" Then
            e.Appearance.BackColor = cColorGroupRow
            e.Appearance.BackColor2 = cColorGroupRow2
            e.Appearance.GradientMode = LinearGradientMode.Vertical
            e.Appearance.Font = New Font("Tahoma", 9, FontStyle.Bold)
        ElseIf e.Node.Tag = "{Cmpt}" Then
            e.Appearance.BackColor = boColor
            e.Appearance.Font = New Font("Tahoma", 9, FontStyle.Bold)
        ElseIf e.Node.Tag = "{Indicator}" Then
            e.Appearance.BackColor = Color.White
            e.Appearance.Font = New Font("Tahoma", 9)
        ElseIf e.Node.Tag = "{PS}" Then
            e.Appearance.BackColor = boColor ' Цвета Блока
            e.Appearance.BackColor2 = boColor2
            e.Appearance.GradientMode = LinearGradientMode.Vertical
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Bold)
        ElseIf e.Node.Tag = "{OTF}" Then
            e.Appearance.BackColor = bpColor
            e.Appearance.BackColor2 = bpColor2
            e.Appearance.GradientMode = LinearGradientMode.Vertical
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Regular)
        ElseIf e.Node.Tag = "{TF}" Then
            e.Appearance.BackColor = tpColor
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Regular)
        ElseIf e.Node.Tag = "{XF}" Then
            e.Appearance.BackColor = Color.WhiteSmoke
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Regular)
        Else
            e.Appearance.BackColor = xpColor
            e.Appearance.Font = New Font("Tahoma", 8, FontStyle.Regular)
        End If
    End Sub

#End Region


#Region "Элементы Управления страницы Дисциплины (блоки, части, модули)"

    ''' <summary>
    ''' Writes only the Tasks column back to the plan. The node's ID is looked up as Код in
    ''' ПланыСтроки, and the new value goes into ЦелиОсвоения. Edits to other columns, and nodes
    ''' with no matching plan row, change nothing here.
    ''' </summary>
    Private Sub fTreeListDisc_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles fTreeListDisc.CellValueChanged
        If e.Node Is Nothing Then Return
        Dim cPId As Integer = e.Node("ID")

        Dim xRow As dsSOLBEFEN.ПланыСтрокиRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(cPId)
        If xRow Is Nothing Then Return
        If e.Column.FieldName = "Tasks" Then
            xRow("ЦелиОсвоения") = e.Value.ToString
        End If
    End Sub

    ''' <summary>
    ''' Cancels the in-place editor on {Block}, {Part} and {VB} nodes, so only rows with other
    ''' markers can be edited.
    ''' </summary>
    Private Sub fTreeListDisc_ShowingEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles fTreeListDisc.ShowingEditor
        Dim tl As TreeList = TryCast(sender, TreeList)
        If tl.FocusedNode.Tag = "{Block}" OrElse tl.FocusedNode.Tag = "{Part}" OrElse tl.FocusedNode.Tag = "{VB}" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Either appends the linked activity names to each {Module} node's Name, or restores Name from
    ''' the plan row's Дисциплина. The show branch appends to whatever Name currently holds. It
    ''' therefore expects the plain name that the hide branch sets.
    ''' </summary>
    Public Sub ShowVDforProfModules(ByVal vIsShow As Boolean)

        ' The link table can hold several rows per КодСтроки. The list keeps each row code once,
        ' so each node is processed once.
        Dim cList As New List(Of Integer)

        For Each rw As dsSOLBEFEN.ПланыВидыДеятельностиМодулиRow In RUP.PlanDS.ПланыВидыДеятельностиМодули.Rows
            If Not cList.Contains(rw.КодСтроки) Then cList.Add(rw.КодСтроки)
        Next

        For Each CPId As Integer In cList
            Dim Nc As TreeListNode = FindNode(TlDisc, "ID", CPId, "{Module}")
            Dim vds As String = ""
            If vIsShow Then
                For Each rw2 As dsSOLBEFEN.ПланыВидыДеятельностиМодулиRow In RUP.PlanDS.ПланыВидыДеятельностиМодули.Select("КодСтроки=" & CPId)
                    ' Link rows without a parent ВидыДеятельностиRow add nothing to the text.
                    If Not rw2.ВидыДеятельностиRow Is Nothing Then
                        vds += If(vds = "", vbLf + "(Виды деятельности: ", ";") & vbLf + vbTab + "- " + rw2.ВидыДеятельностиRow.Наименование
                    End If
                Next
                If vds <> "" Then vds += ".)"
                If Not Nc Is Nothing Then
                    Nc(("Name")) = Nc(("Name")) & " " & vds
                End If
            Else
                Dim _rw As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(CPId)
                If Not Nc Is Nothing AndAlso Not _rw Is Nothing Then
                    Nc(("Name")) = _rw("Дисциплина")
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Marks the requirements linked to the current plan and binds them to GridRequire.
    ''' vIsAllVisible=False shows only the linked rows, and True shows every row so that links can
    ''' be chosen.
    ''' </summary>
    Public Sub FillDataOrgRequirenments(Optional ByVal vIsAllVisible As Boolean = False)
        Dim vTable As DataTable = myPlanMod.RUP.PlanDS.plOrgRequirenments
        ' The IsSelect column is added once per table. Its False default leaves new rows
        ' unchecked, and the Hidden mapping keeps it out of XML written from the DataSet.
        If vTable.Columns("IsSelect") Is Nothing Then
            myPlanMod.RUP.AddColumn(vTable, "IsSelect", Type.GetType("System.Boolean"))
            vTable.Columns("IsSelect").DefaultValue = False
            vTable.Columns("IsSelect").ColumnMapping = System.Data.MappingType.Hidden
        End If
        Dim xListIds As String = ""
        For Each rw As dsSOLBEFEN.plOrgRequirenmentsPlansRow In myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код)
            If rw.RowState = DataRowState.Deleted Or rw.RowState = DataRowState.Detached Then Continue For
            xListIds &= If(xListIds <> "", ", ", "") & rw.RequirenmentId
        Next
        ' Skipped when there are no links, so no filter with an empty IN list is built.
        If xListIds <> "" Then
            ' Only sets True. A row that is not in the list keeps its existing IsSelect value.
            For Each rw As dsSOLBEFEN.plOrgRequirenmentsRow In myPlanMod.RUP.PlanDS.plOrgRequirenments.Select("Id IN (" & xListIds & ")")
                rw("IsSelect") = True
            Next
        End If
        Dim vView As New DataView(vTable)
        Dim rowFilter As String = If(vIsAllVisible, "", "IsSelect=true")
        vView.RowFilter = rowFilter
        ' A new DataView is bound on each call, so the grid picks up the current filter.
        GridRequire.GridControl.DataSource = vView
    End Sub
    ''' <summary>
    ''' Runs while the IsSelect checkbox is being edited. It flips the stored IsSelect value and
    ''' posts the row with UpdateCurrentRow. It then uses the editor's new value, e.Value, to keep
    ''' plOrgRequirenmentsPlans in step.
    ''' </summary>
    Private Sub fGridRequire_CellValueChanging(ByVal sender As Object, _
            ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridRequire.CellValueChanging
        Dim cView As GridView = TryCast(sender, GridView)
        Dim cRow As DataRow = cView.GetDataRow(e.RowHandle)
        If cRow Is Nothing Then Return
        If cView.FocusedColumn.FieldName = "IsSelect" Then
            cRow("IsSelect") = Not GetValueIsDBNull(cRow("IsSelect"))
            cView.UpdateCurrentRow()
            ' Finds the link rows for the current plan and this requirement. Rows already Deleted
            ' are not returned by Select.
            Dim rws() As dsSOLBEFEN.plOrgRequirenmentsPlansRow = DirectCast(myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код & " and RequirenmentId=" & cRow("Id")), dsSOLBEFEN.plOrgRequirenmentsPlansRow())
            If e.Value Then
                ' The add is guarded, so checking a box that is already linked creates no second
                ' link row.
                If rws.Length = 0 Then
                    Dim caRow As dsSOLBEFEN.plOrgRequirenmentsPlansRow = myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.NewplOrgRequirenmentsPlansRow
                    caRow.RequirenmentId = cRow("Id")
                    caRow.PlanId = myPlanMod.RUP.MyPlanRow.Код
                    myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.AddplOrgRequirenmentsPlansRow(caRow)
                End If
            Else
                ' Removes every matching link. Delete drops a row that is only Added outright and
                ' marks an unchanged row as Deleted.
                For Each rw As dsSOLBEFEN.plOrgRequirenmentsPlansRow In rws
                    rw.Delete()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by both grids and applied only to group rows, where e.Value holds an organisation Id.
    ''' An empty value or an unknown Id shows "-".
    ''' </summary>
    Private Sub fGridRequire_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles fGridRequire.CustomColumnDisplayText, fGridDesires.CustomColumnDisplayText
        If Not e.IsForGroupRow Then Return
        ' The grids are told apart by comparing the sender's Name with fGridRequire's Name. Only
        ' the requirements grid adds delegate details.
        Dim IsRequire As Boolean = (TryCast(sender, GridView).Name = fGridRequire.Name)
        Dim rwOrg As dsSOLBEFEN.plOrganisationRow = Nothing
        If e.Value Is Nothing OrElse e.Value.ToString = "" Then
            e.DisplayText = "-"
            Return
        End If
        Dim orgRows() As DataRow = myPlanMod.RUP.PlanDS.plOrganisation.Select("Id=" & e.Value)
        If orgRows.Length > 0 Then rwOrg = DirectCast(orgRows(0), dsSOLBEFEN.plOrganisationRow)

        If rwOrg Is Nothing Then
            e.DisplayText = "-"
            Return
        End If
        Dim deleg As String = ""
        If IsRequire AndAlso GetStrValueIsDBNull(rwOrg("Delegate")) <> "" Then
            ' Builds ", " + lower-cased post + delegate, then adds the phone and e-mail parts only
            ' when they are non-empty. For example, post "Директор", delegate P, an empty phone
            ' and e-mail m give ", директор P, E-mail: m".
            deleg &= ", " & If(GetStrValueIsDBNull(rwOrg("DelegatePost")) <> "", LCase(GetStrValueIsDBNull(rwOrg("DelegatePost"))) & " ", "") & rwOrg("Delegate") & If(GetStrValueIsDBNull(rwOrg("DelegatePhone")) <> "", ", тел.: " & GetStrValueIsDBNull(rwOrg("DelegatePhone")), "") & If(GetStrValueIsDBNull(rwOrg("DelegateEMail")) <> "", ", E-mail: " & GetStrValueIsDBNull(rwOrg("DelegateEMail")), "")
        End If
        e.DisplayText = rwOrg("Name") & If(IsRequire AndAlso deleg <> "", deleg, "")
    End Sub
    ''' <summary>
    ''' Applies the same link update after the edit is committed, without toggling IsSelect. Deleted
    ''' rows are not found again and the add is guarded, so running it after CellValueChanging
    ''' leaves a single link state.
    ''' </summary>
    Private Sub fGridRequire_CellValueChanged(ByVal sender As Object, _
            ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridRequire.CellValueChanged
        Dim cView As GridView = TryCast(sender, GridView)
        Dim cRow As DataRow = cView.GetDataRow(e.RowHandle)
        If e.Column.FieldName = "IsSelect" Then
            Dim rws() As dsSOLBEFEN.plOrgRequirenmentsPlansRow = DirectCast(myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код & " and RequirenmentId=" & cRow("Id")), dsSOLBEFEN.plOrgRequirenmentsPlansRow())
            If e.Value Then
                If rws.Length = 0 Then
                    Dim caRow As dsSOLBEFEN.plOrgRequirenmentsPlansRow = myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.NewplOrgRequirenmentsPlansRow
                    caRow.RequirenmentId = cRow("Id")
                    caRow.PlanId = myPlanMod.RUP.MyPlanRow.Код
                    myPlanMod.RUP.PlanDS.plOrgRequirenmentsPlans.AddplOrgRequirenmentsPlansRow(caRow)
                End If
            Else
                For Each rw As dsSOLBEFEN.plOrgRequirenmentsPlansRow In rws
                    rw.Delete()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each live row, finds other rows with the same КодКомпетенции. Among those, it deletes
    ''' any whose group, standard, ОТФ, ТФ and ХФ codes are all equal to the current row's.
    ''' </summary>
    Public Sub CorrectCmptPS(ByVal vFileName As String, ByVal vWS As clsWorkSpace)
        ' Select() takes a snapshot of the rows up front. Rows deleted during the loop are still
        ' visited, so they are skipped by the state check.
        For Each rw As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In vWS.plds.ПланыКомпетенцииПрофСтандарты.Select()
            If rw.RowState = DataRowState.Deleted OrElse rw.RowState = DataRowState.Detached Then Continue For
            For Each rwp As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In vWS.plds.ПланыКомпетенцииПрофСтандарты.Select("Код<>" & rw.Код & " and КодКомпетенции=" & GetValueIsDBNull(rw("КодКомпетенции")))
                If rwp.RowState = DataRowState.Deleted OrElse rwp.RowState = DataRowState.Detached Then Continue For
                ' For example, rows Код 1 and Код 2 with equal codes: visiting row 1 deletes row
                ' 2. Row 2 is skipped when its turn comes, so row 1 is the one kept.
                If GetValueIsDBNull(rw("КодГруппыПС")) = GetValueIsDBNull(rwp("КодГруппыПС")) AndAlso GetValueIsDBNull(rw("КодПС")) = GetValueIsDBNull(rwp("КодПС")) AndAlso GetValueIsDBNull(rw("КодОТФ")) = GetValueIsDBNull(rwp("КодОТФ")) AndAlso GetValueIsDBNull(rw("КодТФ")) = GetValueIsDBNull(rwp("КодТФ")) AndAlso GetValueIsDBNull(rw("КодХФ")) = GetValueIsDBNull(rwp("КодХФ")) Then
                    rwp.Delete()
                End If
            Next
        Next
        ' Saves with an app-info record that copies the workspace's existing AppInfo fields, the
        ' current application version number, RUP.MinVersionNum, the file name and the current
        ' time.
        vWS.SaveToFile(vFileName, New SOLBEFEN.PlAppInfo(vWS.AppInfo.CrAppVer, vWS.AppInfo.CrWrite, Constants.MyApplicationVersionNum, RUP.MinVersionNum, vWS.AppInfo.RUPHead, vWS.AppInfo.LastName, vWS.AppInfo.LastWrite, vFileName, Date.Now))
    End Sub

#End Region

#Region "Пожелания выпускников"

    ''' <summary>
    ''' Same steps as FillDataOrgRequirenments, applied to plStudentsDesires, its link table
    ''' plStudentsDesiresPlans keyed by DesireId, and GridDesires.
    ''' </summary>
    Public Sub FillDataWishesOfGraduates(Optional ByVal vIsAllVisible As Boolean = False)
        Dim vTable As DataTable = myPlanMod.RUP.PlanDS.plStudentsDesires
        If vTable.Columns("IsSelect") Is Nothing Then
            myPlanMod.RUP.AddColumn(vTable, "IsSelect", Type.GetType("System.Boolean"))
            vTable.Columns("IsSelect").DefaultValue = False
            vTable.Columns("IsSelect").ColumnMapping = System.Data.MappingType.Hidden
        End If
        Dim xListIds As String = ""
        ' Collects the DesireId values linked to the current plan into a comma list for the IN
        ' filter below.
        For Each rw As dsSOLBEFEN.plStudentsDesiresPlansRow In myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код)
            If rw.RowState = DataRowState.Deleted Or rw.RowState = DataRowState.Detached Then Continue For
            xListIds &= If(xListIds <> "", ", ", "") & rw.DesireId
        Next
        If xListIds <> "" Then
            For Each rw As dsSOLBEFEN.plStudentsDesiresRow In myPlanMod.RUP.PlanDS.plStudentsDesires.Select("Id IN (" & xListIds & ")")
                rw("IsSelect") = True
            Next
        End If
        Dim vView As New DataView(vTable)
        Dim rowFilter As String = If(vIsAllVisible, "", "IsSelect=true")
        vView.RowFilter = rowFilter
        GridDesires.GridControl.DataSource = vView
    End Sub

    ''' <summary>
    ''' Committed-edit counterpart for wishes. It adds one link row per checked wish and plan, and
    ''' deletes all matching link rows when a wish is unchecked.
    ''' </summary>
    Private Sub fGridDesires_CellValueChanged(ByVal sender As Object, _
            ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridDesires.CellValueChanged
        Dim cView As GridView = TryCast(sender, GridView)
        Dim cRow As DataRow = cView.GetDataRow(e.RowHandle)
        If e.Column.FieldName = "IsSelect" Then
            ' There is no check that cRow exists here, unlike in CellValueChanging.
            Dim rws() As dsSOLBEFEN.plStudentsDesiresPlansRow = DirectCast(myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код & " and DesireId=" & cRow("Id")), dsSOLBEFEN.plStudentsDesiresPlansRow())
            If e.Value Then
                If rws.Length = 0 Then
                    Dim caRow As dsSOLBEFEN.plStudentsDesiresPlansRow = myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.NewplStudentsDesiresPlansRow
                    caRow.DesireId = cRow("Id")
                    caRow.PlanId = myPlanMod.RUP.MyPlanRow.Код
                    myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.AddplStudentsDesiresPlansRow(caRow)
                End If
            Else
                For Each rw As dsSOLBEFEN.plStudentsDesiresPlansRow In rws
                    rw.Delete()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs during the checkbox edit. It flips the stored IsSelect value, posts it, and then syncs
    ''' plStudentsDesiresPlans from e.Value, guarded like the requirements handler.
    ''' </summary>
    Private Sub fGridDesires_CellValueChanging(ByVal sender As Object, _
            ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridDesires.CellValueChanging
        Dim cView As GridView = TryCast(sender, GridView)
        Dim cRow As DataRow = cView.GetDataRow(e.RowHandle)
        If cRow Is Nothing Then Return
        If cView.FocusedColumn.FieldName = "IsSelect" Then
            cRow("IsSelect") = Not GetValueIsDBNull(cRow("IsSelect"))
            cView.UpdateCurrentRow()
            ' Select returns only live link rows for this plan and wish, so the delete loop below
            ' never meets a row that is already deleted.
            Dim rws() As dsSOLBEFEN.plStudentsDesiresPlansRow = DirectCast(myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.Select("PlanId=" & myPlanMod.RUP.MyPlanRow.Код & " and DesireId=" & cRow("Id")), dsSOLBEFEN.plStudentsDesiresPlansRow())
            If e.Value Then
                If rws.Length = 0 Then
                    Dim caRow As dsSOLBEFEN.plStudentsDesiresPlansRow = myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.NewplStudentsDesiresPlansRow
                    caRow.DesireId = cRow("Id")
                    caRow.PlanId = myPlanMod.RUP.MyPlanRow.Код
                    myPlanMod.RUP.PlanDS.plStudentsDesiresPlans.AddplStudentsDesiresPlansRow(caRow)
                End If
            Else
                For Each rw As dsSOLBEFEN.plStudentsDesiresPlansRow In rws
                    rw.Delete()
                Next
            End If
        End If
    End Sub

#End Region


End Class
