' Applies conversion options to a loaded plan, keeps the norm edit boxes in step with myRUP.Norms,
' and lets the user show or hide tab pages. SetOtherParam clears or rebuilds competence, standard
' and programme data in myRUP.PlanDS according to the flags in its parameter, then reloads
' PreemInfo. Each norm handler writes the typed value into myRUP.Norms, clamps the box against its
' paired min or max, and refreshes the plan grid footer totals. Tab visibility is driven by check
' items built from ListTabPages, with each choice stored through myRUP.ParamMng. Leaving the
' tpPerezachet tab first asks whether its pending changes should be exported.
Imports System.Data.OleDb
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Drawing.Printing
Imports System.Data
Imports System.Drawing
Imports ELTARIO_Interfaces

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Printing
Imports DevExpress.XtraEditors.Repository


Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "Настройки"
    ''' <summary>
    ''' Does nothing unless both myRUP and param are set. The flag blocks run in a fixed order, so
    ''' the ООП lookup under ClearSpec sees competences and activity kinds already cleared by
    ''' ClearCmpt, and the work-kind, attestation and total-option steps after them run on every
    ''' call regardless of flags.
    ''' </summary>
    Sub SetOtherParam(ByVal param As CParamConvertGOS_3_plus)
        If Not myRUP Is Nothing AndAlso Not param Is Nothing Then
            Dim dr() As DataRow = Nothing
            myRUP.FullFileName = ""
            SetHeaderText()

            If param.ClearCmpt Then
                ' Constraint checking is turned off while the linked tables are emptied one by
                ' one, child tables before their parents. The earlier setting is then restored
                ' rather than forced to True.
                Dim EnforceCheck As Boolean = DirectCast(myRUP.PlanDS, System.Data.DataSet).EnforceConstraints
                DirectCast(myRUP.PlanDS, System.Data.DataSet).EnforceConstraints = False
                DirectCast(myRUP.PlanDS.ПланыКомпетенцииДисциплины, System.Data.DataTable).Clear()
                DirectCast(myRUP.PlanDS.ПланыКомпетенцииПрофСтандарты, System.Data.DataTable).Clear()
                DirectCast(myRUP.PlanDS.ПланыКомпетенции, System.Data.DataTable).Clear()
                DirectCast(myRUP.PlanDS.Компетенции, System.Data.DataTable).Clear()
                DirectCast(myRUP.PlanDS.ПланыВидыДеятельности, System.Data.DataTable).Clear()
                DirectCast(myRUP.PlanDS.ВидыДеятельности, System.Data.DataTable).Clear()
                myRUP.ModulPlan.ClearInfoCmpt()
                DirectCast(myRUP.PlanDS, System.Data.DataSet).EnforceConstraints = EnforceCheck
            End If
            If param.ClearFGOSInfo Then
                myRUP.MyPlanRow("НомерФГОС") = DBNull.Value
                myRUP.MyPlanRow("ДатаГОСа") = DBNull.Value
                DesRUP.Form.txtOSTRegNumEdit.EditValue = DBNull.Value
                DesRUP.Form.OSTDateEdit.EditValue = DBNull.Value
            End If
            ' This does not depend on any flag: for OST 3.75 or higher the programme code is
            ' dropped on every call.
            If myRUP.OST >= 3.75 Then
                myRUP.MyPlanRow("КодПрограммы") = DBNull.Value
            End If
            If param.ClearSpec Then
                Dim fndrow As SOLBEFEN.dsSOLBEFEN.ООПRow = Nothing
                Try
                    ' fndrow stays Nothing when the plan has no ООП code or no matching row, and
                    ' then the Else branch runs, so SetInfoOOP can receive Nothing here.
                    If Not myRUP.MyPlanRow.IsКодООПNull Then
                        fndrow = myRUP.PlanDS.ООП.FindByКод(myRUP.MyPlanRow.КодООП)
                    End If
                    ' An ООП whose standard type differs from the plan's is unlinked. Otherwise,
                    ' when no activity kinds are loaded yet, they are imported for the current ООП
                    ' and spread into the plan.
                    If Not fndrow Is Nothing AndAlso fndrow.ТипГОСа <> myRUP.OST Then
                        myRUP.MyPlanRow("КодООП") = DBNull.Value
                        myRUP.MyPlanRow("КодАктивногоООП") = DBNull.Value
                    Else
                        If myRUP.PlanDS.ВидыДеятельности.Count = 0 Then
                            SetInfoOOP(fndrow)
                            myRUP.MyWS.importVD(myRUP.MyPlanRow, Nothing)
                            myRUP.ModulPlan.FillVDforPlan()
                        End If
                    End If
                Catch ex As Exception
                    ' A failure is only shown as a warning; the lookup and the rest of the method
                    ' still run.
                    MessageBox.Show(ex.Message, "Предупреждение", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                End Try
                ' A replacement ООП is searched for only when FindCodeOOP is given, the plan is
                ' left without an ООП, and its standard type is known. Three filters are tried in
                ' turn until one returns rows: cipher with Используется = 1, cipher alone, then
                ' name with programme kind. All require a row without a parent, and each is sorted
                ' by Код descending, so dr(0) is the highest code.
                If param.FindCodeOOP <> "" AndAlso myRUP.MyPlanRow.IsКодООПNull AndAlso Not myRUP.MyPlanRow.IsТипГОСаNull Then
                    dr = myRUP.PlanDS.ООП.Select("Шифр = '" & param.FindCodeOOP & "' AND ТипГОСа = " & myRUP.MyPlanRow.ТипГОСа.ToString & " AND КодРодительскогоООП is null AND Используется = 1", "Код DESC")
                    If dr.Length = 0 Then
                        dr = myRUP.PlanDS.ООП.Select("Шифр = '" & param.FindCodeOOP & "' AND ТипГОСа = " & myRUP.MyPlanRow.ТипГОСа.ToString & " AND КодРодительскогоООП is null", "Код DESC")
                    End If
                    If dr.Length = 0 Then
                        dr = myRUP.PlanDS.ООП.Select("Название = '" & param.FindNameOOP & "' AND ТипГОСа = " & myRUP.MyPlanRow.ТипГОСа.ToString & " AND КодРодительскогоООП is null AND ПрограммаПодготовки = " & param.FindTProgOOP, "Код DESC")
                    End If
                    If dr.Length > 0 Then
                        myRUP.MyPlanRow("КодООП") = dr(0).Item("Код")
                        myRUP.MyPlanRow("КодАктивногоООП") = dr(0).Item("Код")
                        SetInfoOOP(dr(0))
                        myRUP.MyWS.importVD(myRUP.MyPlanRow, Nothing)
                        myRUP.ModulPlan.FillVDforPlan()
                        Dim CopyPlanRows() As DataRow
                        ' Select() with no filter returns every plan row, and each one is given
                        ' the plan's new ООП code.
                        CopyPlanRows = myRUP.PlanDS.ПланыСтроки.Select()
                        For Each row As DataRow In CopyPlanRows
                            row("КодООП") = myRUP.MyPlanRow("КодООП")
                        Next
                    End If
                End If
                ' Runs whenever ClearSpec is set, even if no ООП was found: every profile row
                ' without an ООП is deleted, walking the array from its end.
                dr = myRUP.PlanDS.ПланыПрофили.Select("КодООП IS NULL")
                For I As Integer = dr.Length - 1 To 0 Step -1
                    dr(I).Delete()
                Next
            End If
            If param.ClearPivot Then
                myRUP.ModulPlan.ClearBlockZETMinMax()
            End If
            If param.RenameCycle Then
                myRUP.DefaultBlockName()
                myRUP.ModulPlan.SetIndexOfModAndDisc(1, False, False)
            End If
            If param.ConvertPhiz Then
                myRUP.ModulPlan.PhizToFGOS3plus()
            End If
            ' For EduSPO_NPO plans with OST 4, the rows for work kind 108 are removed from
            ' СкрытьВидыРабот.
            If myRUP.EduSPO_NPO AndAlso myRUP.OST = 4 Then
                dr = myRUP.PlanDS.СкрытьВидыРабот.Select("КодВидаРабот = " & 108)
                For I As Integer = dr.Length - 1 To 0 Step -1
                    dr(I).Delete()
                Next

            End If
            ' Applies only when AllowPAtt is False; the mode is set before the module's
            ' attestation rows are deleted.
            If myRUP.EduSPO3pp AndAlso param.AllowPAtt = False Then
                myRUP.PlanParamRow.spoPAttMode = 1 'Не аттестовывать свободный выбор
                DesRUP.DPlanModule.DeleteVZPAtt()
            End If

            ' Outside offline mode, PreemInfo is emptied and reloaded for the plan and its active
            ' ООП. Any error is swallowed so the two total options below are still reset.
            Try
                If Not Constants.OfflineDB AndAlso Not myRUP Is Nothing AndAlso Not myRUP.MyPlanRow Is Nothing Then
                    myRUP.PlanDS.PreemInfo.Clear()
                    myRUP.MyWS.AddPreemInfo(myRUP.MyPlanRow.Код, myRUP.MyPlanRow("КодАктивногоООП"), DBNull.Value)
                End If
            Catch
            End Try
            myRUP.Settings.spoTotalWithoutOP = False
            myRUP.Settings.spoTotalWithoutPAtt = False
        End If
    End Sub


#End Region

#Region "Нормы"
    ''' <summary>
    ''' Enter applies the value, which is always read from txtNorm_HInZETEdit even when TextEdit1
    ''' raised the event. Only a positive whole number reaches SetHInZET, and only when Designer and
    ''' its DNorm exist. Afterwards the box is reloaded from Norms.HInZet, so typing abc or 0 just
    ''' restores the stored value.
    ''' </summary>
    Private Sub txtNorm_HInZETEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNorm_HInZETEdit.KeyDown, TextEdit1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not myRUP Is Nothing Then
                Dim oldCurs = Cursor
                Cursor = Cursors.WaitCursor
                tsStatus.Text = "Выполняется процесс..."
                ' Repaints the status bar at once so the busy text is visible while SetHInZET runs
                ' on the UI thread.
                StatusBar.Refresh()
                Dim hh As Integer = 0
                If Integer.TryParse(txtNorm_HInZETEdit.Text, hh) AndAlso hh > 0 AndAlso Not Designer Is Nothing AndAlso Not Designer.DNorm Is Nothing Then
                    Designer.DNorm.SetHInZET(hh)
                End If
                Me.txtNorm_HInZETEdit.EditValue = myRUP.Norms.HInZet
                tsStatus.Text = "Готово"
                Cursor = oldCurs
            End If
        End If
    End Sub
    ''' <summary>
    ''' Leaving the box without pressing Enter discards the typed text by reloading the stored
    ''' value.
    ''' </summary>
    Private Sub txtNorm_HInZETEdit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorm_HInZETEdit.Leave, TextEdit1.Leave
        If Not myRUP Is Nothing Then
            Me.txtNorm_HInZETEdit.EditValue = myRUP.Norms.HInZet
        End If
    End Sub
    ''' <summary>
    ''' When GetValueIsDBNull gives 0 for HInWeekEx, it is set to 54 first. A numeric entry is
    ''' stored before it is clamped: typing 150 saves 150, then sets the box to 144, which raises
    ''' this handler again and stores 144. Non-numeric text is replaced by the stored value.
    ''' </summary>
    Private Sub txtNorm_HInWeekEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNorm_HInWeekEdit.EditValueChanged
        If Not myRUP Is Nothing Then
            If GetValueIsDBNull(myRUP.Norms.HInWeekEx) = 0 Then myRUP.Norms.HInWeekEx = 54
            If IsNumeric(txtNorm_HInWeekEdit.EditValue) Then
                myRUP.Norms.HInWeek = txtNorm_HInWeekEdit.EditValue
                If myRUP.Norms.HInWeek > 144 Then txtNorm_HInWeekEdit.EditValue = 144
            Else
                txtNorm_HInWeekEdit.EditValue = myRUP.Norms.HInWeek
            End If
            If Not Designer Is Nothing Then
                Designer.DPlanModule.MainGridFooter.UpdateTotalSummary()
            End If
        End If
    End Sub
    ''' <summary>
    ''' HInWeekEx is reset to 54 before each read, so non-numeric text makes the box show 54.
    ''' Setting the box raises this handler again, which then stores 54.
    ''' </summary>
    Private Sub txtNorm_HInWeekExEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNorm_HInWeekExEdit.EditValueChanged
        If Not myRUP Is Nothing Then
            myRUP.Norms.HInWeekEx = 54
            If IsNumeric(txtNorm_HInWeekExEdit.EditValue) Then
                myRUP.Norms.HInWeekEx = txtNorm_HInWeekExEdit.EditValue
                If myRUP.Norms.HInWeekEx > 144 Then txtNorm_HInWeekExEdit.EditValue = 144
            Else
                txtNorm_HInWeekExEdit.EditValue = myRUP.Norms.HInWeekEx
            End If
            If Not Designer Is Nothing Then
                Designer.DPlanModule.MainGridFooter.UpdateTotalSummary()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the whole-period pair MinKontAll and MaxKontAll when ZaochF or asZaochF is set, and
    ''' otherwise the weekly pair. The minimum is reset to 0 first, so non-numeric text shows 0. A
    ''' minimum above the maximum is pulled down: 30 typed against a weekly max of 27 stores 30,
    ''' sets the box to 27, and the raised handler stores 27.
    ''' </summary>
    Private Sub txtNorm_MinKontInWeekEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorm_MinKontInWeekEdit.EditValueChanged
        If Not myRUP Is Nothing Then
            If myRUP.ZaochF OrElse myRUP.asZaochF Then
                myRUP.Norms.MinKontAll = 0
                If IsNumeric(txtNorm_MinKontInWeekEdit.EditValue) Then
                    myRUP.Norms.MinKontAll = txtNorm_MinKontInWeekEdit.EditValue
                    If myRUP.Norms.MinKontAll > myRUP.Norms.MaxKontAll Then txtNorm_MinKontInWeekEdit.EditValue = myRUP.Norms.MaxKontAll
                Else
                    txtNorm_MinKontInWeekEdit.EditValue = myRUP.Norms.MinKontAll
                End If
            Else
                myRUP.Norms.MinKontInWeek = 0
                If IsNumeric(txtNorm_MinKontInWeekEdit.EditValue) Then
                    myRUP.Norms.MinKontInWeek = txtNorm_MinKontInWeekEdit.EditValue
                    If myRUP.Norms.MinKontInWeek > myRUP.Norms.MaxKontInWeek Then txtNorm_MinKontInWeekEdit.EditValue = myRUP.Norms.MaxKontInWeek
                Else
                    txtNorm_MinKontInWeekEdit.EditValue = myRUP.Norms.MinKontInWeek
                End If
            End If
            ' Designer may be Nothing; the null-conditional call then skips the footer refresh.
            Designer?.DPlanModule.MainGridFooter.UpdateTotalSummary()
        End If
    End Sub
    ''' <summary>
    ''' Raised by three boxes, but the value is always read from and written to
    ''' txtNorm_MaxKontInWeekEdit. Before the read, the maximum gets a default: 160 or 200 for the
    ''' whole period, 36 or 27 per week, with the lower figure for EduSPO_NPO. Non-numeric text
    ''' therefore shows that default, and a maximum below the minimum is raised to it.
    ''' </summary>
    Private Sub txtNorm_MaxKontInWeekEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNorm_MaxKontInWeekEdit.EditValueChanged, TextEdit2.EditValueChanged, TextEdit3.EditValueChanged
        If Not myRUP Is Nothing Then
            If myRUP.ZaochF OrElse myRUP.asZaochF Then
                myRUP.Norms.MaxKontAll = If(myRUP.EduSPO_NPO, 160, 200)
                If IsNumeric(txtNorm_MaxKontInWeekEdit.EditValue) Then
                    myRUP.Norms.MaxKontAll = txtNorm_MaxKontInWeekEdit.EditValue
                    If myRUP.Norms.MaxKontAll < myRUP.Norms.MinKontAll Then txtNorm_MaxKontInWeekEdit.EditValue = myRUP.Norms.MinKontAll
                Else
                    txtNorm_MaxKontInWeekEdit.EditValue = myRUP.Norms.MaxKontAll
                End If
            Else
                myRUP.Norms.MaxKontInWeek = If(myRUP.EduSPO_NPO, 36, 27)
                If IsNumeric(txtNorm_MaxKontInWeekEdit.EditValue) Then
                    myRUP.Norms.MaxKontInWeek = txtNorm_MaxKontInWeekEdit.EditValue
                    If myRUP.Norms.MaxKontInWeek < myRUP.Norms.MinKontInWeek Then txtNorm_MaxKontInWeekEdit.EditValue = myRUP.Norms.MinKontInWeek
                Else
                    txtNorm_MaxKontInWeekEdit.EditValue = myRUP.Norms.MaxKontInWeek
                End If
            End If
            Designer?.DPlanModule.MainGridFooter.UpdateTotalSummary()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the contact minimum, applied to the auditory pair: reset to 0, store the
    ''' typed number, and clamp the box down to the matching maximum.
    ''' </summary>
    Private Sub txtNorm_MinAudInWeekEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorm_MinAudInWeekEdit.EditValueChanged
        If Not myRUP Is Nothing Then
            If myRUP.ZaochF OrElse myRUP.asZaochF Then
                myRUP.Norms.MinAudAll = 0
                If IsNumeric(txtNorm_MinAudInWeekEdit.EditValue) Then
                    myRUP.Norms.MinAudAll = txtNorm_MinAudInWeekEdit.EditValue
                    If myRUP.Norms.MinAudAll > myRUP.Norms.MaxAudAll Then txtNorm_MinAudInWeekEdit.EditValue = myRUP.Norms.MaxAudAll
                Else
                    txtNorm_MinAudInWeekEdit.EditValue = myRUP.Norms.MinAudAll
                End If
            Else
                myRUP.Norms.MinAudInWeek = 0
                If IsNumeric(txtNorm_MinAudInWeekEdit.EditValue) Then
                    myRUP.Norms.MinAudInWeek = txtNorm_MinAudInWeekEdit.EditValue
                    If myRUP.Norms.MinAudInWeek > myRUP.Norms.MaxAudInWeek Then txtNorm_MinAudInWeekEdit.EditValue = myRUP.Norms.MaxAudInWeek
                Else
                    txtNorm_MinAudInWeekEdit.EditValue = myRUP.Norms.MinAudInWeek
                End If
            End If
            Designer?.DPlanModule.MainGridFooter.UpdateTotalSummary()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the contact maximum, applied to the auditory pair: the default depends on
    ''' EduSPO_NPO, and the box is clamped up to the matching minimum.
    ''' </summary>
    Private Sub txtNorm_MaxAudInWeekEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNorm_MaxAudInWeekEdit.EditValueChanged
        If Not myRUP Is Nothing Then
            If myRUP.ZaochF OrElse myRUP.asZaochF Then
                myRUP.Norms.MaxAudAll = If(myRUP.EduSPO_NPO, 160, 200)
                If IsNumeric(txtNorm_MaxAudInWeekEdit.EditValue) Then
                    myRUP.Norms.MaxAudAll = txtNorm_MaxAudInWeekEdit.EditValue
                    If myRUP.Norms.MaxAudAll < myRUP.Norms.MinAudAll Then txtNorm_MaxAudInWeekEdit.EditValue = myRUP.Norms.MinAudAll
                Else
                    txtNorm_MaxAudInWeekEdit.EditValue = myRUP.Norms.MaxAudAll
                End If
            Else
                myRUP.Norms.MaxAudInWeek = If(myRUP.EduSPO_NPO, 36, 27)
                If IsNumeric(txtNorm_MaxAudInWeekEdit.EditValue) Then
                    myRUP.Norms.MaxAudInWeek = txtNorm_MaxAudInWeekEdit.EditValue
                    If myRUP.Norms.MaxAudInWeek < myRUP.Norms.MinAudInWeek Then txtNorm_MaxAudInWeekEdit.EditValue = myRUP.Norms.MinAudInWeek
                Else
                    txtNorm_MaxAudInWeekEdit.EditValue = myRUP.Norms.MaxAudInWeek
                End If
            End If
            Designer?.DPlanModule.MainGridFooter.UpdateTotalSummary()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Enter opens the cell editor in whichever view currently has focus in the sending grid.
    ''' </summary>
    Private Sub GridControlPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim gv As GridView = TryCast(sender, GridControl).FocusedView
        If e.KeyCode = Keys.Enter Then
            gv.ShowEditor()
        End If
    End Sub

#Region "Вкладки"
    ''' <summary>
    ''' On a right click, the tab under the pointer is kept in TabHide, and the popup menu is
    ''' rebuilt with one check item per entry of ListTabPages. An item is checked when TabMain
    ''' currently holds that page. CloseSubMenuOnClick is False so several tabs can be toggled
    ''' without the submenu closing.
    ''' </summary>
    Private Sub TabMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabMain.MouseClick
        Dim isRight As Boolean = (e.Button = Windows.Forms.MouseButtons.Right)

        If isRight Then
            For tabIndex As Integer = 0 To TabMain.TabCount - 1
                Dim tabRect As Rectangle = TabMain.GetTabRect(tabIndex)

                If tabRect.Contains(e.Location) Then
                    TabHide = TabMain.TabPages(tabIndex)
                End If

            Next
            Dim menu As DevExpress.XtraBars.PopupMenu = PopupMenuTabs

            ' Earlier items are disposed, so repeated right clicks do not pile up menu items or
            ' their click handlers.
            ReleaseLinkedItems(menu.ItemLinks)

            Dim menuItem As New BarSubItem(BarManagerTabs, "Отображать вкладки")

            For Each tabP As TabPage In ListTabPages
                Dim dropDownItem = New BarCheckItem(BarManagerTabs, (Not TabMain.TabPages(tabP.Name) Is Nothing))
                dropDownItem.Name = tabP.Name
                dropDownItem.Caption = tabP.Text
                dropDownItem.Tag = tabP.Name
                dropDownItem.CloseSubMenuOnClick = False
                AddHandler dropDownItem.ItemClick, AddressOf SubBarItem_CheckedChanged
                menuItem.AddItem(dropDownItem)
            Next
            menu.AddItem(menuItem)

            menu.ShowPopup(PointToScreen(e.Location))
        End If

    End Sub

    'https://www.devexpress.com/Support/Center/E1502
    Private Sub bsiTabPages_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsiTabPages.Popup
        FillListTabPages()
    End Sub

    ''' <summary>
    ''' Items are collected before the links are cleared, so disposing them never changes the
    ''' collection being iterated. Submenus are emptied recursively before their own disposal, so
    ''' nested items are disposed as well.
    ''' </summary>
    Private Sub ReleaseLinkedItems(ByVal links As BarItemLinkCollection)
        Dim items As New List(Of BarItem)()
        For Each link As BarItemLink In links
            items.Add(link.Item)
        Next
        links.Clear()
        For Each item As BarItem In items
            Dim subItem As BarSubItem = TryCast(item, BarSubItem)
            If Not subItem Is Nothing Then ReleaseLinkedItems(subItem.ItemLinks)
            item.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilt every time bsiTabPages opens, so the check states match the tabs that are shown at
    ''' that moment. Each item's Name and Tag hold the tab page name that SubBarItem_CheckedChanged
    ''' looks up.
    ''' </summary>
    Private Sub FillListTabPages()
        Dim menuItem As BarSubItem = bsiTabPages
        ReleaseLinkedItems(menuItem.ItemLinks)
        For Each tabP As TabPage In ListTabPages
            Dim dropDownItem = New BarCheckItem(BarManagerMainMenu, (Not TabMain.TabPages(tabP.Name) Is Nothing))
            dropDownItem.Caption = tabP.Text
            dropDownItem.Name = tabP.Name
            dropDownItem.Tag = tabP.Name
            dropDownItem.CloseSubMenuOnClick = False
            AddHandler dropDownItem.ItemClick, AddressOf SubBarItem_CheckedChanged
            menuItem.AddItem(dropDownItem)
        Next
    End Sub


    ''' <summary>
    ''' Works from a ToolStripMenuItem whose Name equals a tab page name. Checked shows the page,
    ''' and unchecked removes it. The choice is written to ParamMng as 1 or 0, and any failure there
    ''' is ignored.
    ''' </summary>
    Private Sub ChangeVisibleTabPages(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

        Dim tp As TabPage = Nothing
        Dim preTabInd As Integer = -1

        If item.Checked Then

            ' ListTabPages is scanned in order up to the target, and preTabInd ends as the index
            ' of the last page before it that is shown. Example: with list A, B, C and only A
            ' shown at index 0, showing C gives preTabInd 0, so C is inserted at 1 and the list
            ' order is kept.
            For Each tp1 In ListTabPages
                If Not TabMain.TabPages(tp1.Name) Is Nothing Then
                    preTabInd = TabMain.TabPages.IndexOf(TabMain.TabPages(tp1.Name))
                End If
                If tp1.Name = item.Name Then
                    tp = tp1
                    Exit For
                End If
            Next
            ' The tab goes right after that tab; with no shown tab before it, it goes to position 0.
            If preTabInd >= 0 Then
                TabMain.TabPages.Insert(preTabInd + 1, tp)
            Else
                TabMain.TabPages.Insert(0, tp)
            End If
            Try
                myRUP.ParamMng(tp.Name).Value = "1"
                myRUP.ParamMng.ApplyParam({4}, True)
            Catch ex As Exception
            End Try
        Else
            Try
                myRUP.ParamMng(item.Name).Value = "0"
                myRUP.ParamMng.ApplyParam({4}, True)
            Catch ex As Exception
            End Try
            TabMain.TabPages.Remove(TabMain.TabPages(item.Name))
        End If

        ' Owner drop-downs are pushed from the inner one outward, then popped and reopened from
        ' the outermost inward, so the menu stays open after the click.
        Dim tStrk As New Stack(Of ToolStripDropDownItem)()
        Dim tMenu As ToolStripDropDownItem = item.OwnerItem
        Do
            If tMenu Is Nothing Then Exit Do
            tStrk.Push(tMenu)
            tMenu = TryCast(tMenu.OwnerItem, ToolStripDropDownItem)
        Loop Until tMenu Is Nothing

        Do While tStrk.Count > 0
            tMenu = tStrk.Pop()
            tMenu.ShowDropDown()
        Loop

    End Sub


    ''' <summary>
    ''' Bar-item counterpart of ChangeVisibleTabPages, using the same placement and parameter logic.
    ''' e.Item.Name is the tab page name set when the item was built.
    ''' </summary>
    Private Sub SubBarItem_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim bsubitem = TryCast(e.Item, BarCheckItem)
        Dim tp As TabPage = Nothing
        Dim preTabInd As Integer = -1

        If bsubitem.Checked Then
            For Each tp1 In ListTabPages
                If Not TabMain.TabPages(tp1.Name) Is Nothing Then
                    preTabInd = TabMain.TabPages.IndexOf(TabMain.TabPages(tp1.Name))
                End If
                If tp1.Name = e.Item.Name Then
                    tp = tp1
                    Exit For
                End If
            Next
            If preTabInd >= 0 Then
                TabMain.TabPages.Insert(preTabInd + 1, tp)
            Else
                TabMain.TabPages.Insert(0, tp)
            End If
            Try
                myRUP.ParamMng(tp.Name).Value = "1"
                myRUP.ParamMng.ApplyParam({4}, True)
            Catch ex As Exception
            End Try
        Else
            Try
                myRUP.ParamMng(e.Item.Name).Value = "0"
                myRUP.ParamMng.ApplyParam({4}, True)
            Catch ex As Exception
            End Try
            TabMain.TabPages.Remove(TabMain.TabPages(e.Item.Name))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Attached to Deselecting, so it runs when the user leaves tpPerezachet. Choosing Cancel in
    ''' the prompt keeps that tab selected.
    ''' </summary>
    Private Sub TabMain_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabMain.Deselecting
        If Not e.TabPage Is Nothing AndAlso e.TabPage.Name = tpPerezachet.Name Then
            If HasReduceChange(1) = Windows.Forms.DialogResult.Cancel Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns No when there is no designer, no DReduceNew, or nothing pending. Otherwise it asks
    ''' Yes/No/Cancel, wording the question for exit (opt 1), ИУП building (opt 2) or saving (any
    ''' other value). On Yes the data is exported before Yes is returned, so the caller only has to
    ''' act on Cancel.
    ''' </summary>
    Private Function HasReduceChange(opt As Integer) As DialogResult
        If DesRUP Is Nothing Then Return Windows.Forms.DialogResult.No
        If DesRUP.DReduceNew Is Nothing Then Return Windows.Forms.DialogResult.No
        Dim addRepInfo As String = ""
        Select Case opt
            Case 1 'выходом
                addRepInfo = "выходом"
            Case 2  'построением ИУП
                addRepInfo = "построением ИУП"
            Case Else
                addRepInfo = "сохранением"
        End Select
        If DesRUP.DReduceNew.HasReduceChange Then
            Dim Rez As DialogResult = MessageBox.Show("Во вкладке Переаттестация имеются незафиксированные изменения." & vbCrLf & "Экспортировать данные в План перед " & addRepInfo & "?", "Предупреждение", System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)
            If Rez = DialogResult.Yes Then tsbtSaveInfoReduse_Click(Nothing, Nothing)
            Return Rez
        Else
            Return Windows.Forms.DialogResult.No
        End If
    End Function


End Class
