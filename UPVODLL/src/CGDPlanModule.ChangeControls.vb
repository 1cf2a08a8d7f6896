' Moves control and final-attestation (ГИА) data of plan rows between profiles and sessions, edits
' a module's controls and reacts to a change of attestation mode. All of it reads and writes the
' plan state shared through fRUP (dataset, plan parameters, settings, Diplom helper) and through
' fModPlan, rather than returning data. Methods that touch the main grid bracket their writes with
' BeginDataUpdate/EndDataUpdate or RemoveHandler_Grid/AddHandler_Grid and restore scroll position,
' handlers or summaries afterwards, so those pairs must stay matched.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports FlexCell
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports SOLBEFEN.dsSOLBEFEN
Imports FastReport
Imports DevExpress.XtraGrid.Columns

Partial Public Class CGDPlanModule

#Region "Private"
    ''' <summary>
    ''' Decides whether row ir may go to profile IDprof and settles its ГИА data on the way: True
    ''' means go on, False means ir was Nothing or the user cancelled. When a ГИА row exists for
    ''' ir's own КодООП and Код, its data is moved with MoveData without asking. Otherwise a dialog
    ''' decides between switching the GIAforProfil flag, clearing ir's data with ClearData, or
    ''' stopping.
    ''' </summary>
    Private Function ChangeProfileInGIARow(ByVal ir As ПланыСтрокиRow, ByVal IDprof As Integer) As Boolean
        Dim GR As ПланыСтрокиRow
        Dim fMes As Integer
        Dim fDel As Boolean
        If ir Is Nothing Then Return False
        GR = Nothing
        ' A non-zero GIAforProfil means ГИА is kept per profile; IDprof 0 or the plan's own КодООП
        ' is handled as the plan-wide target.
        If GetValueIsDBNull(fRUP.PlanParamRow("GIAforProfil")) <> 0 Then ' GIA в профиле
            If IDprof = 0 Or (IDprof = GetValueIsDBNull(fRUP.MyPlanRow("КодООП"))) Then 'в какой-то профиль
                GR = fRUP.Diplom.GetGIARow(ir.КодООП, ir.Код)
                If GR Is Nothing Then
                    fDel = True
                    ' fDel stays True only if no other profile has a ГИА row (Код 0) with planned
                    ' hours. Only then is the three-way dialog, whose Yes switches per-profile ГИА
                    ' off, shown; otherwise the user can only clear or cancel.
                    For Each pr As ПланыПрофилиRow In fRUP.PlanDS.ПланыПрофили
                        If pr.КодООП <> ir.КодООП Then
                            GR = fRUP.Diplom.GetGIARow(pr.КодООП, 0)
                            If (GR IsNot Nothing) AndAlso (fRUP.Diplom.GetGIA_PlHours(Convert.ToInt32(GR("Код"))).Length > 0) Then
                                fDel = False
                            End If
                        End If
                    Next
                    fMes = Windows.Forms.DialogResult.Cancel
                    If fDel Then
                        fMes = MessageBox.Show("Во вкладке ГИА есть заполненные данные!" & vbCrLf & _
                                               "Да --- Данные вкладки ГИА будут перенесены в указанный профиль." & vbCrLf & _
                                               "Нет --- Данные вкладки ГИА для указанного элемента будут удалены!" & vbCrLf & _
                                               "Отмена --- отменить операцию.", "Внимание!", _
                                       MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    Else
                        fMes = MessageBox.Show("Во вкладке ГИА есть заполненные данные!" & vbCrLf & _
                                               "Если Вы продолжите операцию, данные вкладки ГИА для указанного элемента будут удалены! Продолжить?", "Внимание!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                    End If
                    ' Yes can come only from the three-way dialog and OK only from the two-way
                    ' one; OK and No both lead to ClearData, anything else returns False.
                    If fMes = Windows.Forms.DialogResult.Yes Then
                        fRUP.PlanParamRow.GIAforProfil = False
                        Return True
                    ElseIf fMes = Windows.Forms.DialogResult.OK Or fMes = Windows.Forms.DialogResult.No Then
                        fRUP.Diplom.ClearData(ir)
                        Return True
                    Else
                        Return False
                    End If
                Else
                    fRUP.Diplom.MoveData(ir, GR)
                    Return True
                End If
            Else 'в собственный профиль
                ' Target is another profile: its ГИА row is looked up with Код 0, and if it is
                ' missing or has no planned hours nothing needs settling and the move goes ahead.
                GR = fRUP.Diplom.GetGIARow(IDprof, 0)
                If GR Is Nothing Then
                    Return True
                ElseIf fRUP.Diplom.GetGIA_PlHours(Convert.ToInt32(GR("Код"))).Length > 0 Then
                    GR = fRUP.Diplom.GetGIARow(ir.КодООП, ir.Код)
                    If GR Is Nothing Then
                        If MessageBox.Show("Во вкладке ГИА есть заполненные данные!" & vbCrLf & _
                                               "Если Вы продолжите операцию, данные вкладки ГИА для указанного элемента будут удалены! Продолжить?", "Внимание!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                            fRUP.Diplom.ClearData(ir)
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        fRUP.Diplom.MoveData(ir, GR)
                        Return True
                    End If
                Else
                    Return True
                End If
            End If
        Else
            ' ГИА is plan-wide here; with no ГИА row for ir the dialog's Yes switches per-profile
            ' ГИА on, and only No clears ir's data.
            GR = fRUP.Diplom.GetGIARow(ir.КодООП, ir.Код)
            If GR Is Nothing Then 'если нет данных в ГИА
                fMes = MessageBox.Show("Во вкладке ГИА есть заполненные данные!" & vbCrLf & _
                                       "Да --- Данные вкладки ГИА будут перенесены в указанный профиль." & vbCrLf & _
                                       "Нет --- Данные вкладки ГИА для указанного элемента будут удалены!" & vbCrLf & _
                                       "Отмена --- отменить операцию.", "Внимание!", _
                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                If fMes = Windows.Forms.DialogResult.Yes Then
                    fRUP.PlanParamRow.GIAforProfil = True
                    Return True
                ElseIf fMes = Windows.Forms.DialogResult.No Then
                    fRUP.Diplom.ClearData(ir)
                    Return True
                Else
                    Return False
                End If
            Else
                fRUP.Diplom.MoveData(ir, GR)
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Lists the control forms of vRow for course C in a dialog grid, one line per control, with
    ''' one column per session, and on OK writes the per-session counts back through fModPlan.
    ''' </summary>
    Private Sub ChangeControlSes(ByRef vRow As DataRow, ByVal C As Integer)
        Dim Dial As New DialogControlInDP(fRUP.CountS)
        Dim grid As FlexCell.Grid
        Dim [CType] As CControlType
        Dim fCurRows, fSesRows, fRow As Integer
        Dial.txtDiscName.Text = GetStrValueIsDBNull(vRow("Index")) & "." & vRow("Name")
        Dial.txtKurs.Text = C.ToString & "-й курс"
        grid = Dial.gridControls
        grid.AutoRedraw = False
        ' Rows 0 and 1 are headers; each semester-level control (Семестр set, Сессия empty) adds
        ' Количество lines, so a count still at 2 means nothing to show, and only Dispose runs.
        grid.Rows = 2
        For Each [CType] In fRUP.Plan.ControlsColl
            For Each ar As ПланыНовыеЧасыRow In fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & [CType].Code & " and Курс=" & C & " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0")
                If Not (ar.IsКоличествоNull) Then grid.Rows += ar.Количество
            Next
        Next
        If grid.Rows <> 2 Then
            grid.FixedRows = 2
            grid.Cols = fRUP.CountS + 1
            grid.Column(0).Width = 130
            For I As Integer = 1 To fRUP.CountS
                grid.Column(I).Width = 100
            Next
            ' Session columns are 100 wide, so with more than three the dialog is widened by 100.
            If fRUP.CountS > 3 Then
                Dial.Width += 100
            End If
            ' The column 0 header spans both header rows; the session title spans all session
            ' columns in row 0, with each session's name under it in row 1.
            grid.Range(0, 0, 1, 0).Merge()
            grid.Range(0, 1, 0, fRUP.CountS).Merge()
            grid.Cell(0, 0).Text = "Форма контроля"
            grid.Cell(0, 0).Alignment = AlignmentEnum.GeneralCentered
            grid.Cell(0, 0).WrapText = True
            grid.Cell(0, 1).Text = "Наименование сессии"
            grid.Cell(0, 1).Alignment = AlignmentEnum.GeneralCentered
            grid.Cell(0, 1).WrapText = True
            grid.Row(0).AutoFit()
            For K As Integer = 1 To fRUP.CountS
                grid.Cell(1, K).Text = fRUP.NameSession(C, K, False)
                grid.Cell(1, K).Alignment = AlignmentEnum.GeneralCentered
                grid.Cell(1, K).WrapText = True
            Next
            grid.Row(1).AutoFit()
            grid.Range(0, 0, 1, fRUP.CountS).BackColor = System.Drawing.Color.Gainsboro
            fRow = 2
            For K As Integer = 1 To grid.Cols - 1
                grid.Column(K).CellType = CellTypeEnum.Numeric
            Next
            fSesRows = 0
            fCurRows = 0
            If fRUP.CountS > 0 Then

                ' For each type and session I, min(session-0 total, session-I total) lines get the
                ' type name and a 1 in column I; then session-0 total minus the total over all
                ' sessions get only the name. Example: 2 semester controls, one in session 1 and
                ' one in session 2, give one line marked in column 1, one in column 2 and no
                ' unmarked line. Compute returns DBNull when no rows match; that result goes
                ' through GetValueIsDBNull.
                For Each [CType] In fRUP.Plan.ControlsColl
                    For I As Integer = 1 To fRUP.CountS
                        fCurRows = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & [CType].Code & " and Курс=" & C & " and IsNull(Сессия,0)=0"))
                        fSesRows = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & [CType].Code & " and Курс=" & C & " and IsNull(Сессия,0)=" & I))
                        For K As Integer = 0 To Math.Min(fSesRows, fCurRows) - 1
                            grid.Cell(fRow, 0).Text = [CType].InfName
                            grid.Cell(fRow, I).Text = CStr(1)
                            fRow += 1
                        Next
                    Next
                    fSesRows = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & [CType].Code & " and Курс=" & C & " and IsNull(Сессия,0)<>0"))
                    fCurRows = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & [CType].Code & " and Курс=" & C & " and IsNull(Сессия,0)=0"))
                    For K As Integer = 0 To fCurRows - fSesRows - 1
                        grid.Cell(fRow, 0).Text = [CType].InfName
                        fRow += 1
                    Next
                Next
                ' Sorting column 0 puts lines of the same control type next to each other.
                grid.Column(0).Sort(SortEnum.Ascending)
            End If
            grid.AutoRedraw = True
            grid.Refresh()
            If Dial.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The scroll position saved here is restored after the update, and the grid
                ' control is shifted up by it so the view matches.
                Dim fGrV As Integer = FVScrollBar.Value
                FMainGrid.BeginDataUpdate()
                For I As Integer = 1 To fRUP.CountS
                    ' Per session, counts lines marked 1 for each InfName; Add throws if two
                    ' control types share an InfName, and lines whose name is not a key are
                    ' skipped. Every type is then written, so a type with no marks gets 0 for that
                    ' session; two lines of one type marked in column 2 give a count of 2 for
                    ' session 2.
                    Dim mss As New SortedList(Of String, Integer)
                    For Each [CType] In fRUP.Plan.ControlsColl
                        mss.Add([CType].InfName, 0)
                    Next
                    For K As Integer = 2 To grid.Rows - 1
                        If (grid.Cell(K, I).IntegerValue = 1) AndAlso (mss.ContainsKey(grid.Cell(K, 0).Text)) Then
                            mss(grid.Cell(K, 0).Text) += 1
                        End If
                    Next
                    For Each [CType] In fRUP.Plan.ControlsColl
                        If mss.ContainsKey([CType].InfName) Then
                            fModPlan.UpdateControlsSes([CType], vRow, C, I, mss([CType].InfName), False)
                            fModPlan.FillSessionCtrlHours(CInt(vRow("ID")), CInt(vRow("LevelNum")), C, I, False)
                            ' For a discipline, when the plan does not allow unequal controls and
                            ' vRow is neither multiselect nor IsDVnotEquals, the same count and
                            ' hours also go to every non-empty sibling with the same IDParent at
                            ' that level.
                            If (vRow("VidObject") = VidObject.Dis) AndAlso (Not fRUP.PlanParamRow.IsNotEqualsCtrl) AndAlso
                            (Not fRUP.ModulPlan.IsMultiselect(vRow)) AndAlso (Not fRUP.ModulPlan.IsDVnotEquals(vRow)) Then
                                For Each dr As DataRow In fModPlan(CInt(vRow("LevelNum"))).Select("ID<>" & vRow("ID") & " and IDParent=" & vRow("IDParent") & " and IsNotEmpty=true")
                                    fModPlan.UpdateControlsSes([CType], dr, C, I, mss([CType].InfName), False)
                                    fModPlan.FillSessionCtrlHours(CInt(dr("ID")), CInt(vRow("LevelNum")), C, I, False)
                                Next
                            End If
                        End If
                    Next
                Next
                FMainGrid.EndDataUpdate()
                FVScrollBar.Value = fGrV
                FMainGridControl.Location = New Point(FMainGridControl.Location.X, -FVScrollBar.Value)
            End If
            Dial.Hide()
            grid = Nothing
        End If
        ' Dispose runs whether or not the grid had rows and whichever button closed the dialog.
        Dial.Dispose()
    End Sub

    ''' <summary>
    ''' Edits the module controls of vRow in DialogAddControlMod and, on OK, writes the dialog's
    ''' ContrImColl with UpdateControlMod.
    ''' </summary>
    Private Sub ChangeControlMod(ByRef vRow As DataRow)
        Dim tID As Integer = vRow("ID")
        Dim ModID As Integer = GetValueIsDBNull(vRow("IDParent"))
        Dim tLevel As Integer = GetValueIsDBNull(vRow("LevelNum"))
        Dim MRow As DataRow
        ' The dialog opens only if vRow's parent is found: in fModPlan one level up, or in
        ' ПланыЦиклы for level 1.
        If tLevel > 1 Then
            MRow = fModPlan(tLevel - 1).Rows.Find(ModID)
        Else
            MRow = fRUP.PlanDS.ПланыЦиклы.Rows.Find(ModID)
        End If
        If MRow IsNot Nothing Then
            Dim fdial As New DialogAddControlMod(vRow, fModPlan, True)
            If fdial.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim sn As String
                ' Grid handlers are detached during the update; the string RemoveHandler_Grid
                ' returns must be handed back to AddHandler_Grid to put them back.
                sn = RemoveHandler_Grid(FMainGrid, False)
                fModPlan.UpdateControlMod(vRow, fdial.ContrImColl)
                AddHandler_Grid(FMainGrid, sn, False)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Acts only when SPOPAttMode is 1: DeleteVZPAtt runs with the main grid's handlers detached
    ''' and the footer inside a data update, and if it returns False the mode is set back to 0.
    ''' Group summaries are then recomputed, and the pivot table is refilled only when its tab is
    ''' the one shown.
    ''' </summary>
    Public Sub ChangeSPOPAttMode()
        If fRUP.Settings.SPOPAttMode = 1 Then
            Dim sn As String
            sn = PDes.DPlanModule.RemoveHandler_Grid(PDes.DPlanModule.MainGrid, False)
            PDes.DPlanModule.MainGridFooter.BeginDataUpdate()
            If Not DeleteVZPAtt() Then
                fRUP.Settings.SPOPAttMode = 0
            End If
            PDes.DPlanModule.AddHandler_Grid(PDes.DPlanModule.MainGrid, sn, False)
            PDes.DPlanModule.MainGrid.UpdateGroupSummary()
            PDes.DPlanModule.MainGridFooter.EndDataUpdate()
            If PDes.Form.TabMain.SelectedTab.Name = PDes.Form.tpPivotTbl.Name Then
                PDes.DPivotTbl.FillData()
            End If
        End If
    End Sub
End Class
