' Drives the editable grid of reduction rows in CGDReduceNew. It decides which cells may be
' edited, normalises typed credit (ZET) and hour values, and cascades a change of PzType or
' PzTypeControl onto the columns that depend on it. Rows that share IDDisc and Imestr but differ
' in Number form one group, and ChangePzType and the memo editor copy credits and hours across
' that group. fRUP.TypeReduce chooses the mode: in mode 1 each control type has a flag column
' named with a trailing P, and in mode 2 each row carries its own control type and grade.
' DeleteReduceRow and ImportInfoFromReduse carry the grid state back into the plan dataset and the
' module plan.
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports SOLBEFEN.[Global]

Partial Public Class CGDReduceNew

    ''' <summary>
    ''' Locks cells by cancelling the editor. Only the second group of checks exits early, so the
    ''' remaining checks can still cancel a column that passed the first group.
    ''' </summary>
    Private Sub fGrid_ShowingEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles fGrid.ShowingEditor
        Dim vView As GridView
        Dim vRow As DataRow
        Dim vCell As GridCellInfo

        vView = TryCast(sender, GridView)
        vRow = DirectCast(vView.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        vCell = CType(CType(vView.GetViewInfo, GridViewInfo).RowsInfo.FindRow(CType(vView, ColumnView).FocusedRowHandle), GridDataRowInfo).Cells(CType(vView, ColumnView).FocusedColumn)
        ' In mode 2 only, the control type and grade need both a PzType and a ControlType. The
        ' grade also stays closed while the control type is none or Зачет.
        If fRUP.TypeReduce = 2 AndAlso (((vView.FocusedColumn.FieldName = "PzTypeControl" Or vView.FocusedColumn.FieldName = "PzOcenka") And (Main.GetValueIsDBNull(vRow("PzType")) = ReduceType.None Or IsDBNull(vRow("ControlType")))) Or (vView.FocusedColumn.FieldName = "PzOcenka" And (Main.GetValueIsDBNull(vRow("PzTypeControl")) = PzType.None Or Main.GetValueIsDBNull(vRow("PzTypeControl")) = PzType.Зачет))) Then
            e.Cancel = True
        End If
        ' And binds tighter than Or here. The P flag columns after PzOcenka, ZETPereatt and
        ' HoursPereatt are locked while PzType is none. Separately, ZETPereatt is locked when
        ' ZETExp is 0 and HoursPereatt when HoursItogo is 0.
        If (vView.FocusedColumn.AbsoluteIndex > vView.Columns("PzOcenka").AbsoluteIndex And Right(vView.FocusedColumn.FieldName, 1) = "P" Or vView.FocusedColumn.FieldName = "ZETPereatt" Or vView.FocusedColumn.FieldName = "HoursPereatt") And Main.GetValueIsDBNull(vRow("PzType")) = PzType.None Or (vView.FocusedColumn.FieldName = "ZETPereatt" And Main.GetValueIsDBNull(vRow("ZETExp")) = 0) Or (vView.FocusedColumn.FieldName = "HoursPereatt" And Main.GetValueIsDBNull(vRow("HoursItogo")) = 0) Then
            e.Cancel = True
            Exit Sub
        End If
        ' IsWithoutZET makes credits and hours exclusive: when it is set only hours are editable,
        ' otherwise only credits, and hours are then derived in edit_EditValueChanged. IsDelete is
        ' never editable here.
        If (vView.FocusedColumn.FieldName = "ZETPereatt" And Main.GetValueIsDBNull(vRow("IsWithoutZET"))) Or vView.FocusedColumn.FieldName = "IsDelete" Then
            e.Cancel = True
        End If
        If vView.FocusedColumn.FieldName = "HoursPereatt" And Not Main.GetValueIsDBNull(vRow("IsWithoutZET")) Then
            e.Cancel = True
        End If
        If vView.FocusedColumn.FieldName = "OrigImestr" AndAlso Main.GetValueIsDBNull(vRow("PzTypeControl")) = PzType.None Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Re-derives the dependent columns after PzType changes. The group sync at the end runs after
    ''' the Select Case, so siblings receive the values just set.
    ''' </summary>
    Private Sub ChangePzType(ByVal vRow As DataRow)
        Dim vMaxNagr As Integer = 0
        Dim vIndexNagr As Integer = 0
        Dim vLen As Integer
        Dim vPzType As CControlType
        Dim i As Integer
        Select Case vRow("PzType")
            Case PzType.Экзамен, PzType.ЭкзаменЗЕТ
                vRow("ZETPereatt") = vRow("ZETExp")
                vRow("HoursPereatt") = vRow("HoursItogo")

                ' Mode 1 marks the P flag of the control type whose column holds the highest
                ' semester. For example, if one column's characters give 3 and 5 and another's
                ' give 4, the first type wins. Because the test is strictly greater, the earlier
                ' type in ControlsColl keeps a tie. If no character gives more than 0, vIndexNagr
                ' stays 0 and no flag is set.
                If fRUP.TypeReduce = 1 Then
                    For Each vPzType In fRUP.Plan.ControlsColl
                        vLen = GetStrValueIsDBNull(vRow.Item(vPzType.ExtShortName)).Length
                        For i = 1 To vLen
                            If GetNumImestrStr(Mid(GetStrValueIsDBNull(vRow.Item(vPzType.ExtShortName)), i, 1)) > vMaxNagr Then
                                vMaxNagr = GetNumImestrStr(Mid(GetStrValueIsDBNull(vRow.Item(vPzType.ExtShortName)), i, 1))
                                vIndexNagr = vPzType.Code
                            End If
                        Next
                    Next

                    If Not vIndexNagr = 0 Then
                        vRow.Item(fRUP.Plan.ControlDic(vIndexNagr).ExtShortName & "P") = True
                    End If
                ElseIf Not IsDBNull(vRow("ControlType")) Then
                    vRow("PzTypeControl") = vRow("PzType")
                    If Main.GetValueIsDBNull(vRow("ControlType")) = ControlsType.ЭК Then vRow("PzOcenka") = Ocenka.None
                    Dim vRows() As DataRow = NewTable.Select("IDDisc=" & vRow("IDDisc") & " and Imestr=" & vRow("Imestr") & " and Number<>" & vRow("Number"))
                    Dim vSecondRow As DataRow
                    For Each vSecondRow In vRows
                        vSecondRow("PzTypeControl") = vRow("PzTypeControl")
                        If Main.GetValueIsDBNull(vSecondRow("ControlType")) = ControlsType.ЭК Then vSecondRow("PzOcenka") = Ocenka.None
                    Next
                End If

            Case PzType.ЗачетЗЕТ
                ' In mode 2 a pass is set only for a row that has no siblings and has a
                ' ControlType.
                If fRUP.TypeReduce = 2 Then
                    If NewTable.Select("IDDisc=" & vRow("IDDisc") & " and Imestr=" & vRow("Imestr") & " and Number<>" & vRow("Number")).Length = 0 And Not IsDBNull(vRow("ControlType")) Then
                        vRow("PzTypeControl") = PzType.Зачет
                        vRow("PzOcenka") = DBNull.Value
                    End If
                Else
                    vRow("PzTypeControl") = PzType.Зачет
                    vRow("PzOcenka") = DBNull.Value
                End If
            Case PzType.None
                vRow("ZETPereatt") = DBNull.Value
                vRow("HoursPereatt") = DBNull.Value
                vRow("PzTypeControl") = PzType.None
                vRow("PzOcenka") = DBNull.Value

                If fRUP.TypeReduce = 1 Then
                    For Each vPzType In fRUP.Plan.ControlsColl
                        vRow.Item(vPzType.ExtShortName & "P") = False
                    Next
                End If
        End Select

        ' Mode 2 keeps every sibling's credits and hours equal to this row's. When PzType is none,
        ' it also clears the siblings' control type and grade.
        If fRUP.TypeReduce = 2 Then
            Dim vRows() As DataRow = NewTable.Select("IDDisc=" & vRow("IDDisc") & " and Imestr=" & vRow("Imestr") & " and Number<>" & vRow("Number"))
            Dim vSecondRow As DataRow
            For Each vSecondRow In vRows
                vSecondRow("ZETPereatt") = vRow("ZETPereatt")
                vSecondRow("HoursPereatt") = vRow("HoursPereatt")
                If Main.GetValueIsDBNull(vRow("PzType")) = PzType.None Then
                    vSecondRow("PzTypeControl") = PzType.None
                    vSecondRow("PzOcenka") = DBNull.Value
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The grade follows the control type: an exam with ЭК or ЭК_ДЗ starts from Ocenka.None, and
    ''' none or Зачет carries no grade. Other combinations leave PzOcenka unchanged.
    ''' </summary>
    Private Sub ChangePzTypeControl(ByVal vRow As DataRow)
        Select Case vRow("PzTypeControl")
            Case PzType.Экзамен, PzType.ЭкзаменЗЕТ
                If Main.GetValueIsDBNull(vRow("ControlType")) = ControlsType.ЭК Or Main.GetValueIsDBNull(vRow("ControlType")) = ControlsType.ЭК_ДЗ Then vRow("PzOcenka") = Ocenka.None

            Case PzType.None, PzType.Зачет
                vRow("PzOcenka") = DBNull.Value
        End Select
    End Sub

    ''' <summary>
    ''' Delegates the comparison of NewTable against the plan data to the module plan.
    ''' </summary>
    Public Function HasReduceChange() As Boolean
        Return fRUP.ModulPlan.HasReduceChange(NewTable)
    End Function

    Public Sub ImportInfoFromReduse()
        Dim vMod As String = ""
        ' The progress callback is attached before the import so the module plan can report
        ' progress to the form's status bar.
        fRUP.ModulPlan.Progress = AddressOf PDes.Form.StatusProgress

        If fRUP.TypeReduce = 1 Then
            fRUP.ModulPlan.ImportInfoFromReduse(NewTable, vMod)
        Else
            fRUP.ModulPlan.ImportInfoFromDetailReduse(NewTable, vMod)
        End If
        ' Shown after whichever import returns; an exception thrown by the import skips it.
        MsgBox("Информация успешно перенесена!", MsgBoxStyle.OkOnly, "АС 'Учебные планы ВО'")
    End Sub

    ''' <summary>
    ''' Removes from the plan dataset the reattestation detail records that this grid row stands
    ''' for. Nothing happens when no module row matches LevelNum and IDDisc.
    ''' </summary>
    Private Sub DeleteReduceRow(ByVal vRow As DataRow)
        Dim vModRow As DataRow
        Dim vStrRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim vDeleteRows() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow
        Dim i As Integer

        vModRow = fRUP.ModulPlan.Item(vRow("LevelNum")).Rows.Find(vRow("IDDisc"))
        If Not vModRow Is Nothing Then
            vStrRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vModRow("ID"))
            ' These are the credit or hour records: the work-kind code is picked by isWithoutZET
            ' and matched on course, semester and PzType. They are collected now but deleted only
            ' after the check below.
            vDeleteRows = CType(fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & vModRow("ID") & _
                                                    " and КодВидаРабот=" & If(vRow("isWithoutZET") = True, ViewWorks.ItogMSTR, HoursType.HoursWithoutZET) & _
                                                    " and IsNull(Курс,0)=" & vRow("Course") & _
                                                    " and IsNull(Семестр,0)=" & vRow("Im") & _
                                                    " and ТипЗачета=" & Main.GetValueIsDBNull(vRow("PzType"))), SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow())

            ' With IDPereatt set, the filter narrows to that one record. Without it, every record
            ' of this plan row matching control type, course, semester and PzTypeControl is removed.
            Dim vControlRows() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow = CType(fRUP.PlanDS.ПереаттестацияДетали.Select(If(IsDBNull(vRow("IDPereatt")), "КодСтроки=" & vModRow("ID") & " and ", "Код=" & Main.GetValueIsDBNull(vRow("IDPereatt")) & " and ") & _
                                                                                             "КодВидаРабот=" & Main.GetValueIsDBNull(vRow("ControlType")) & _
                                                                                             " and IsNull(Курс,0)=" & vRow("Course") & _
                                                                                             " and IsNull(Семестр,0)=" & vRow("Im") & _
                                                                                             " and ТипЗачета=" & Main.GetValueIsDBNull(vRow("PzTypeControl"))), SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow())
            For i = 0 To vControlRows.Length - 1
                vControlRows(i).Delete()
            Next
            ' Other grid rows with the same discipline, course, semester and PzType can share
            ' these records. They are therefore deleted only when no other such row remains.
            If NewTable.Select("ID<>" & vRow("ID") & " and IDDisc=" & vRow("IDDisc") & " and IsNull(Course,0)=" & vRow("Course") & " and IsNull(Im,0)=" & vRow("Im") & " and PzType=" & vRow("PzType")).Length = 0 Then
                For Each vDeleteRow In vDeleteRows
                    vDeleteRow.Delete()
                Next
            End If
        End If
    End Sub

    Private Sub fGrid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fGrid.ValidatingEditor
        Dim vView As GridView
        Dim vNewSuffix As String


        vView = TryCast(sender, GridView)


        ' An empty cell becomes "", which is treated as 0 below.
        vNewSuffix = If(IsDBNull(e.Value), "", e.Value)

        If vView.FocusedColumn.FieldName = "ZETPereatt" Or _
            vView.FocusedColumn.FieldName = "HoursPereatt" Then
            ' The comma is swapped for a dot before the numeric test. Empty or non-numeric input
            ' counts as 0, and 0 clears the cell to DBNull.
            If vNewSuffix <> "" Then
                vNewSuffix = Replace(vNewSuffix, ",", ".")
                If Not IsNumeric(vNewSuffix) Then
                    vNewSuffix = "0"
                End If
            Else
                vNewSuffix = "0"
            End If
            If CType(vNewSuffix, Double) = 0 Then
                e.Value = DBNull.Value
                Exit Sub
            End If
            ' The value is clamped to the row's limit. For example, "2,5" typed with ZETExp 2
            ' becomes 2.5, and Math.Min then gives 2.
            If vView.FocusedColumn.FieldName = "ZETPereatt" Then
                vNewSuffix = Math.Min(Convert.ToSingle(vNewSuffix), Main.GetValueIsDBNull(vView.GetRowCellValue(vView.FocusedRowHandle, "ZETExp")))
            Else
                vNewSuffix = Math.Min(Convert.ToSingle(vNewSuffix), Main.GetValueIsDBNull(vView.GetRowCellValue(vView.FocusedRowHandle, "HoursItogo")))
            End If
            e.Value = vNewSuffix
        End If

    End Sub

    ''' <summary>
    ''' Handles live typing in the memo editor. The row is found by hit-testing the editor's own
    ''' location in the grid, and values are written straight into the DataRow.
    ''' </summary>
    Private Sub edit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edit.EditValueChanged
        Dim vNewSuffix As String = TryCast(sender, MemoEdit).Text
        Dim vHitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        Dim vRow As DataRow
        Dim vRows() As DataRow
        Dim vSecondRow As DataRow

        vHitInfo = fGrid.CalcHitInfo(TryCast(sender, MemoEdit).Location.X, TryCast(sender, MemoEdit).Location.Y)
        vRow = fGrid.GetDataRow(vHitInfo.RowHandle)
        If Not vRow Is Nothing Then

            ' Without the IsWithoutZET flag the text is credits and hours are derived, so 3
            ' credits with HinZET 36 give 108 hours. With the flag the text is hours and credits
            ' are left as they are.
            If Not Main.GetValueIsDBNull(vRow("IsWithoutZET")) Then
                vRow("ZETPereatt") = If(vNewSuffix <> "" AndAlso IsNumeric(vNewSuffix), vNewSuffix, DBNull.Value)
                vRow("HoursPereatt") = Main.SetValueIsDBNull(Main.GetValueIsDBNull(vRow("ZETPereatt")) * Main.GetValueIsDBNull(vRow("HinZET")))
            Else
                vRow("HoursPereatt") = If(vNewSuffix <> "" AndAlso IsNumeric(vNewSuffix), vNewSuffix, DBNull.Value)
            End If


            ' Siblings with the same IDDisc and Imestr take the same credits and hours, matching
            ' the mode 2 sync in ChangePzType.
            vRows = NewTable.Select("IDDisc=" & vRow("IDDisc") & " and Imestr=" & vRow("Imestr") & " and Number<>" & vRow("Number"))
            For Each vSecondRow In vRows
                vSecondRow("ZETPereatt") = vRow("ZETPereatt")
                vSecondRow("HoursPereatt") = vRow("HoursPereatt")
            Next
        End If

    End Sub



End Class
