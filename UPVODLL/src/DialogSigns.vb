' Lets the user edit the ДолжностныеЛица table of RUP.PlanDS in a grid, recording each edit in a
' private change table so the dialog can commit or roll back. Grid events give new rows a
' generated sDopDolgn parameter name and log Added or Modified entries. The delete button only
' logs a Deleted entry and hides the row through a view filter. OK and the apply button carry out
' the logged deletions, and Cancel undoes every logged change through RUP. The apply button, shown
' only when OfflineDB is set, also copies each row's position and name into matching parameters
' and applies them.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR
Imports DevExpress.XtraGrid.Views.Base 
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Public Class DialogSigns
    ''' <summary>
    ''' Owner of the plan data set, the parameter manager and the change and undo helpers that every
    ''' handler here calls.
    ''' </summary>
    Dim RUP As CRUP
    ''' <summary>
    ''' Change log private to this dialog; it is emptied when the dialog closes through OK or
    ''' Cancel.
    ''' </summary>
    Dim TableChanges As DataTable
    Public Sub New(ByVal vRup As CRUP, Optional ByVal iDUtv As Integer = 0)
        InitializeComponent()
        RUP = vRup
        TableChanges = New DataTable
        ' Clone copies only the columns of RUP.DTableChange, so the log starts empty but has the
        ' layout RUP.AddRowChanges, DeleteRow and SetOldValue work on.
        TableChanges = RUP.DTableChange.Clone
        bbiApplyParam.Visibility = IIf(OfflineDB, BarItemVisibility.Always, BarItemVisibility.Never)
        Dim dv As DataView
        dv = New DataView(RUP.PlanDS.ДолжностныеЛица)
        GridDLControl.DataSource = dv
        If RUP.Settings.Military Then
            ' The combo items are added only when the list is empty, so they are not added a
            ' second time.
            If ricbZvan.Items.Count = 0 Then
                For Each str As String In MilitaryZvan()
                    ricbZvan.Items.Add(str)
                Next
            End If
            GridDL.Columns("Звание").ColumnEdit = ricbZvan
        End If
        dv = New DataView(RUP.PlanDS.Филиалы)
        ' The organisation column shows the short branch name for a stored Код_филиала, and its
        ' dropdown lists both short and full names.
        clOrg.ColumnEdit = GetBaseLookUp(dv, "Код_филиала", "Краткое_Название", New LookUpColumnInfo() {New LookUpColumnInfo("Краткое_Название", "Аббревиатура", 100), New LookUpColumnInfo("Полное_название", "Название", 300)}, Nothing)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim drarr() As DataRow
        ' Only Deleted entries are acted on here, oldest first; Added and Modified entries are
        ' already in the data set and are kept.
        drarr = TableChanges.Select("Status=" & UPVRecordStatus.Deleted, "Date ASC")
        For Each dr As DataRow In drarr
            Dim drDLPlan() As dsSOLBEFEN.ДолжЛица_ПланыRow
            ' Link rows pointing at the official are deleted first, so none is left referring to a
            ' removed official.
            drDLPlan = RUP.PlanDS.ДолжЛица_Планы.Select("КодДолжЛица=" & dr("IDRow"))
            For Each drDLP As DataRow In drDLPlan
                drDLP.Delete()
            Next
            Dim drDL As dsSOLBEFEN.ДолжностныеЛицаRow
            drDL = RUP.PlanDS.ДолжностныеЛица.FindByКод(dr("IDRow"))
            If Not drDL Is Nothing Then
                ' Both the position parameter and its companion with "Dolgn" replaced by "Name"
                ' are removed.
                RUP.ParamMng.DeleteItem(drDL("sParamName"))
                RUP.ParamMng.DeleteItem(Replace(drDL("sParamName"), "Dolgn", "Name"))
            End If
            RUP.DeleteRow(TableChanges, dr("ID"))
        Next
        ' Clearing the log means no undo is left for anything done in this session.
        TableChanges.Clear()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Dim drarr() As DataRow
        ' Every logged change is undone in reverse date order, whatever its status.
        drarr = TableChanges.Select(Nothing, "Date DESC")
        For Each dr As DataRow In drarr
            RUP.SetOldValue(TableChanges, dr("ID"))
        Next
        TableChanges.Clear()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GridDL_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridDL.CellValueChanged
        Dim dr As DataRow = TryCast(sender,GridView).GetDataRow(e.RowHandle)
        ' An edit is logged unless it is a change to Должность that leaves it empty.
        If (e.[Column].FieldName <> "Должность") OrElse (GetStrValueIsDBNull(dr.Item("Должность")) <> "") Then
            ' A Detached row is one typed into the grid's new row and not yet in the table; it is
            ' named, registered and added here.
            If dr.RowState = DataRowState.Detached Then
                ' The new row is numbered after the count of existing sDopDolgn rows, e.g. 2 such
                ' rows give "sDopDolgn3", skipping any number already used by a row.
                Dim iCnt As Integer = GetValueIsDBNull(RUP.PlanDS.ДолжностныеЛица.Compute("Count(Код)", "sParamName LIKE 'sDopDolgn*'"))
                Do While RUP.PlanDS.ДолжностныеЛица.Select("sParamName='sDopDolgn" & (iCnt + 1) & "'").Length > 0
                    iCnt += 1
                Loop
                dr("sParamName") = "sDopDolgn" & (iCnt + 1)
                ' A parameter is only created when none exists under the generated name, so an
                ' existing one is reused.
                If RUP.ParamMng.Item(dr("sParamName")) Is Nothing Then
                    RUP.ParamMng.AddNewDopDolgn(iCnt + 1, GetStrValueIsDBNull(dr("Должность")), "", "", False, False)
                End If
                RUP.PlanDS.ДолжностныеЛица.Rows.Add(dr)
                ' The Added entry is what Cancel later uses to take the row back out.
                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ДолжностныеЛица.TableName, dr("Код"), UPVRecordStatus.Added, "", Nothing, Nothing)
            Else
                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ДолжностныеЛица.TableName, dr("Код"), UPVRecordStatus.Modified, e.[Column].FieldName, dr.Item(e.[Column].FieldName, DataRowVersion.Current), dr.Item(e.[Column].FieldName))
            End If
        End If
    End Sub

    Private Sub GridDL_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridDL.FocusedRowChanged
        Dim dr As DataRow = GridDL.GetFocusedDataRow
        If Not dr Is Nothing Then
            ' Deletion is allowed only for rows whose parameter name contains sDopDolgn, unless
            ' offline mode is on.
            bbiDelete.Enabled = InStr(GetStrValueIsDBNull(dr.Item("sParamName")), "sDopDolgn") <> 0 OrElse OfflineDB
        End If
    End Sub

    Private Sub GridDL_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridDL.ShowingEditor
        Dim gv As GridView = TryCast(sender, GridView)
        Dim dr As DataRow = gv.GetFocusedDataRow
        ' On the new row only Должность can be edited at first; ФИО, Звание and КодОрганизации
        ' stay locked until the row exists.
        If (dr Is Nothing) And (gv.FocusedColumn.FieldName = "Должность") Then
        ElseIf ((dr Is Nothing)) And ((gv.FocusedColumn.FieldName = "ФИО") Or (gv.FocusedColumn.FieldName = "Звание") Or (gv.FocusedColumn.FieldName = "КодОрганизации")) Then
            e.Cancel = True
        ElseIf ((gv.FocusedColumn.FieldName = "ФИО") Or (gv.FocusedColumn.FieldName = "Звание")) AndAlso (GetStrValueIsDBNull(dr.Item("Должность"))="") Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GridDL_ValidateRow(sender As Object, e As ValidateRowEventArgs) Handles GridDL.ValidateRow
        Dim gridView As GridView = TryCast(sender, GridView)
        Dim column As GridColumn = gridView.Columns("Должность")
        ' Rejecting an empty position keeps the row from being committed, matching the
        ' CellValueChanged rule that needs a position before a row is added.
        Dim dolgnew As String = gridView.GetRowCellValue(e.RowHandle, column).ToString()
        If dolgnew = "" Then
            e.Valid = False
            e.ErrorText = "Название должности не может быть пустой строкой!"
        End If
    End Sub

    Private Sub ttInfo_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ttInfo.GetActiveObjectInfo
        If e.Info Is Nothing AndAlso e.SelectedControl.Equals(GridDL.GridControl) Then
            Dim info As GridHitInfo = GridDL.CalcHitInfo(e.ControlMousePosition)
            If info.InRowCell AndAlso (info.Column.FieldName = "sParamName") Then
                ' The tooltip id is built from the row handle and column, so each cell has its own
                ' tooltip.
                Dim id As String = info.RowHandle.ToString() + " - " + info.Column.ToString()
                e.Info = New ToolTipControlInfo(id, "Некоторые параметры являются специфическими и используются в определенных целях," & vbNewLine & "например, только для определенного уровня подготовки." & vbNewLine & "Такие строки нельзя удалять." & vbNewLine & "Удалять можно только записи с параметром sDopDolgn")
            End If
        End If
    End Sub

    Private Sub bbiLoadParam_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiLoadParam.ItemClick
        ' Reloads parameter group 2 and then refreshes the title values from it.
        RUP.ParamMng.LoadParam(New Integer() {2}, False)
        RUP.Title.SetParamValues(True)
    End Sub

    Private Sub bbiLoadSignsFromPlan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiLoadSignsFromPlan.ItemClick
        Dim openRegionFile As New OpenFileDialog
        openRegionFile.Filter = FilterOpenFile
        openRegionFile.Title = "Выберите файл учебного плана ВО"
        If openRegionFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim SourceWS As New clsWorkSpace(openRegionFile.FileName, True, "", "", "", OfflineDB, Nothing)
            ' Link rows are cleared before the officials they refer to. These clears and the
            ' import are not written to the change log, so Cancel does not restore them.
            RUP.PlanDS.ДолжЛица_Планы.Clear()
            RUP.PlanDS.ДолжностныеЛица.Clear()
            RUP.ImportDolgSign(SourceWS, RUP.MyWS, 0, False)
        End If
    End Sub

    Private Sub bbiApplyParam_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiApplyParam.ItemClick
        Dim drarr() As DataRow
        ' Same deletion pass as OK, with the "Zvan" companion parameter removed as well.
        drarr = TableChanges.Select("Status=" & UPVRecordStatus.Deleted, "Date ASC")
        For Each dr As DataRow In drarr
            Dim drDLPlan() As dsSOLBEFEN.ДолжЛица_ПланыRow
            drDLPlan = RUP.PlanDS.ДолжЛица_Планы.Select("КодДолжЛица=" & dr("IDRow"))
            For Each drDLP As DataRow In drDLPlan
                drDLP.Delete()
            Next
            Dim drDL As dsSOLBEFEN.ДолжностныеЛицаRow
            drDL = RUP.PlanDS.ДолжностныеЛица.FindByКод(dr("IDRow"))
            If Not drDL Is Nothing Then
                RUP.ParamMng.DeleteItem(drDL("sParamName"))
                RUP.ParamMng.DeleteItem(Replace(drDL("sParamName"), "Dolgn", "Name"))
                RUP.ParamMng.DeleteItem(Replace(drDL("sParamName"), "Dolgn", "Zvan"))
            End If
            RUP.DeleteRow(TableChanges, dr("ID"))
        Next
        TableChanges.Clear()

        For Each drDL As dsSOLBEFEN.ДолжностныеЛицаRow In RUP.PlanDS.ДолжностныеЛица.Rows
            If Not IsDBNull(drDL("sParamName")) Then
                Dim paramitem As CParamItem = RUP.ParamMng(drDL("sParamName"))
                ' Errors are swallowed, so a row whose parameter is missing is skipped without
                ' stopping the loop.
                Try
                    paramitem.Value = drDL.Должность
                Catch ex As Exception

                End Try
                Dim sParam As String = ""
                ' A name without DopDolgn just has "Dolgn" removed to give the name parameter. An
                ' additional one has "Dolgn" replaced by "Name", e.g. "sDopDolgn3" gives
                ' "sDopName3", the name the OK handler also deletes.
                If InStr(drDL("sParamName"), "DopDolgn") = 0 Then
                    sParam = Replace(drDL("sParamName"), "Dolgn", "")
                Else
                    sParam = Replace(drDL("sParamName"), "Dolgn", "Name")
                End If
                paramitem = RUP.ParamMng(sParam)
                Try
                    paramitem.Value = drDL.ФИО
                Catch ex As Exception

                End Try
            End If
        Next
        ' Only after every value has been copied is parameter group 2 applied in one call.
        RUP.ParamMng.ApplyParam(New Integer() {2}, False)
    End Sub

    Private Sub bbiDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiDelete.ItemClick
        Dim dr2 As DataRow = GridDL.GetFocusedDataRow
        If Not dr2 Is Nothing Then
            ' The row itself is not deleted yet; OK or the apply button removes it, and Cancel
            ' simply drops the entry.
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.ДолжностныеЛица.TableName, dr2("Код"), UPVRecordStatus.Deleted, "", Nothing, Nothing)
        End If
        Dim sFilter As String = ""
        Dim drTC As DataRow
        For Each drTC In TableChanges.Select("TableName='" & RUP.PlanDS.ДолжностныеЛица.TableName & "' and Status=" & UPVRecordStatus.Deleted)
            ' The filter hides every row logged as deleted so far, e.g. Код 5 and 8 give "Код<>5
            ' and Код<>8".
            sFilter &= IIf(sFilter = "", "", " and ") & "Код<>" & drTC("IDRow")
        Next
        Dim dv As DataView = New DataView(RUP.PlanDS.ДолжностныеЛица)
        dv.RowFilter = sFilter
        ' A new view is bound each time, so the grid always shows the current filter.
        GridDLControl.DataSource = dv
    End Sub
End Class
