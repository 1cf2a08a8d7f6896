' Handles the main form's tab switching, its news panel, the re-attestation toolbars and the
' military display option. Entering a tab refreshes only that tab's view, driven by dirty flags on
' myRUP that the plan tab clears once it has applied them. The news panel is rebuilt from the
' sorted list returned by _checkNews, and SetNewsIcon keeps the enable/disable menu item in step
' with DisableNews. Protocol printing runs the first report builder whose template file exists
' under Dat, in a fixed order, and the military toggle flips a setting and then reapplies
' visibility and menu text.
Imports FlexCell
Imports FastReport.Export.Pdf
Imports DevExpress.XtraBars
Imports SOLBEFEN.DB
Imports System.IO
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DRANOLOR.MMISDoc
Imports SOLBEFEN
Imports DRANOLOR.MMISGrid


Partial Public Class frnMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each tab refreshes its view when it is entered, not on every data change. Index -1 means no
    ''' tab is selected. The tpIGA and tpKaf branches run only when EduDPO or flagMELRADEX is set;
    ''' otherwise entering them refreshes nothing.
    ''' </summary>
    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabMain.SelectedIndexChanged
        If TabMain.SelectedIndex <> -1 Then
            If TabMain.TabPages(TabMain.SelectedIndex).Name = tpNewPlan.Name Then
                Call TabPlanEnter()
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpCompetence.Name Then
                ' BeginDataUpdate/EndDataUpdate around the renumbering let the grid redraw once
                ' after all numbers change rather than once per row.
                If myRUP.needToUpdatePNumber Then
                    DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                    myRUP.ModulPlan.UpdatePNumberObject()
                    DesRUP.DPlanModule.MainGrid.EndDataUpdate()
                End If
                DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpNorms.Name Then
                DesRUP.DNorm.Rebuild()
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpPerezachet.Name Then
                ' A stored value of 0 is shown as an empty box rather than "0"; any other value is
                ' shown as its string form.
                txtKontRItogo.Text = If(GetValueIsDBNull(myRUP.MyPlanRow("ИзученоКонтЧасов")) = 0, "", CStr(GetValueIsDBNull(myRUP.MyPlanRow("ИзученоКонтЧасов"))))
                DesRUP.DReduceNew.ChangeVisibleColumns()
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpAuds.Name Then
                UcAuds1.Init(DesRUP)
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpIGA.Name AndAlso myRUP.EduDPO Then
                ' The tab caption falls back to Symbol(11).Name whenever GetSpecSymName(11)
                ' returns an empty string.
                tpIGA_GEK.Text = If(myRUP.GYP.GetSpecSymName(11) = "", myRUP.GYP.Symbol(11).Name, myRUP.GYP.GetSpecSymName(11))
            ElseIf TabMain.TabPages(TabMain.SelectedIndex).Name = tpKaf.Name AndAlso myRUP.flagMELRADEX Then
                DesRUP.DKaf.RefreshGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Brings the plan grid up to date when its tab is entered. Competence lists and column
    ''' visibility are rebuilt only when their flags are set. Fixed columns, filtering by the plan
    ''' row's КодАктивногоООП, summaries and height are redone on every entry, under a wait cursor.
    ''' </summary>
    Private Sub TabPlanEnter()
        Dim saveCursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        With DesRUP.DPlanModule
            ' The grid and its footer are both held in update mode so each repaints once. The flag
            ' is cleared afterwards so later entries skip this rebuild until something sets it
            ' again.
            If myRUP.needToUpdatePlan_Competence Then
                DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
                myRUP.ModulPlan.UpdateAllCmptList(False)
                DesRUP.DPlanModule.MainGrid.EndDataUpdate()
                DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
                myRUP.needToUpdatePlan_Competence = False
            End If
            .isUpdateCellStyle = True
            .SetWeeksInHeader()
            ' Column visibility is recomputed only when requested, and the flag is reset so the
            ' work is not repeated on the next entry.
            If myRUP.needToRedrawVisibleColumn Then
                .ChangeVisibleColumnsInGrid("", True)
                myRUP.needToRedrawVisibleColumn = False
            End If

            DesRUP.DPlanModule.UpdateFixedColumns()

            ' Filtering runs between BeginSort and EndSort, so the grid re-sorts once after the
            ' filter is applied instead of during it.
            .MainGrid.BeginSort()

            DesRUP.DPlanModule.FilterData(CInt(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП"))))
            .MainGrid.EndSort()

            ' Group summaries are recalculated only when the plan row has no КодАктивногоООП
            ' value; the footer totals below are updated in every case.
            If myRUP.MyPlanRow.IsКодАктивногоООПNull Then
                .MainGrid.UpdateGroupSummary()
            End If

            .MainGridFooter.UpdateTotalSummary()
            If myRUP.needToExpendRows Then
                .VisDetailRows = True
            End If
            ' The same height call is used by frnMain_Resize, so the grid is sized the same way on
            ' tab entry and on window resize.
            .UpdateGridHeight(-1, 100000, False)
        End With

        ' The saved cursor is restored rather than Cursors.Default, so a cursor that was set
        ' before entry comes back.
        Cursor = saveCursor
    End Sub

    Private Sub frnMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The grid height is recalculated only while the plan tab is the visible one.
        If DesRUP IsNot Nothing And TabMain.SelectedTab.Name = tpNewPlan.Name Then
            DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
        End If
    End Sub

    Private Sub bbiInfoObject_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiInfoObject.ItemClick
        Dim df As New DialogObjectCorrect(myRUP)
        df.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        df.Dispose()
    End Sub


    Private Sub bbiNews_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiNews.ItemClick
        flpNews.Visible = Not flpNews.Visible
    End Sub

    Private Sub bNewsClose_Click(sender As Object, e As EventArgs) Handles bNewsClose.Click
        flpNews.Hide()
    End Sub

    ''' <summary>
    ''' Returns True only when _checkNews yields a list with at least one item. enforse runs the
    ''' check even while news is disabled, as the manual check and re-enable do. Any exception while
    ''' fetching or building the controls is swallowed, so the result reflects whatever was added
    ''' before the failure.
    ''' </summary>
    Private Overloads Function CheckNews(Optional enforse As Boolean = False, Optional ByRef msg As String = "") As Boolean
        Dim exis As Boolean = False

        ' DisableNews is reloaded from _DisableNews only while it reads False; a True value is
        ' left as it is.
        If Not DisableNews Then
            DisableNews = _DisableNews
        End If
        If Not DisableNews Or enforse Then
            Try

                Dim sl As SortedList(Of String, cNews) = _checkNews()
                If sl IsNot Nothing Then
                    ' The loop runs backwards so removing a control does not shift the indexes
                    ' still to be visited. Only ucNews controls are removed and disposed; controls
                    ' of other types stay in the panel.
                    For i As Integer = flpNews.Controls.Count - 1 To 0 Step -1
                        If TypeOf flpNews.Controls(i) Is ucNews Then
                            Dim oldNews As Control = flpNews.Controls(i)
                            flpNews.Controls.Remove(oldNews)
                            oldNews.Dispose()
                        End If
                    Next
                    Dim ucN As ucNews = Nothing
                    For Each No As cNews In sl.Values
                        ' The news menu item becomes visible as soon as one item exists; nothing
                        ' here hides it when the list is empty.
                        bbiNews.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                        exis = True

                        ucN = New ucNews
                        ucN.Init(No)
                        ' The HID delegate lets each news control ask the form to take it out of
                        ' the panel through HideN.
                        ucN.HID = New ucNews.Hidden(AddressOf HideN)
                        flpNews.Controls.Add(ucN)


                    Next

                End If


            Catch

            End Try

        End If
        ' SetNewsIcon runs even when the check was skipped or failed, so the menu item always
        ' matches the current DisableNews state.
        Try
            SetNewsIcon()
        Catch ex As Exception

        End Try
        Return exis
    End Function

    Private Sub HideN(ucN As ucNews)
        flpNews.Controls.Remove(ucN)
    End Sub

    Private Sub bbiCheckNews_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiCheckNews.ItemClick

        Dim ms As String = ""
        ' The message appears only when nothing was found; when items exist, the panel is filled
        ' without a prompt.
        If Not CheckNews(True, ms) Then
            MessageBox.Show("Новостей не обнаружено." & If(ms <> "", vbCrLf & ms, ""), "Новости", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub bbiDisableNews_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiDisableNews.ItemClick
        ' The new state is stored in _DisableNews. When news is disabled the menu item is hidden;
        ' otherwise a forced check repopulates the panel.
        _DisableNews = Not DisableNews

        If DisableNews Then
            bbiNews.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        Else
            CheckNews(True)
        End If
        SetNewsIcon()
    End Sub

    ''' <summary>
    ''' The caption and glyph describe the action the button will take next: a gray icon with
    ''' "enable" text while news is off, and a green icon with "stop" text while it is on.
    ''' </summary>
    Private Sub SetNewsIcon()
        Dim txt As String = ""
        Dim img As Image = Nothing
        If DisableNews Then
            txt = "Включить получение новостей"
            img = My.Resources.grayR
        Else
            txt = "Не получать новости"
            img = My.Resources.green_r
        End If
        bbiDisableNews.Glyph = img
        bbiDisableNews.Caption = txt
    End Sub

    ''' <summary>
    ''' One handler serves three toolbar buttons. AllGridBeginUpdates returns a string that is
    ''' passed back to AllGridEndUpdates, so the grids resume in the state recorded before the
    ''' import.
    ''' </summary>
    Private Sub tsbtSaveInfoReduse_Click(sender As Object, e As EventArgs) Handles tsbtSaveInfoReduse.Click, ToolStripButton19.Click, ToolStripButton24.Click
        Dim saveCursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tsStatus.Text = "Выполняется процесс..."


        Dim s As String = DesRUP.DPlanModule.AllGridBeginUpdates()

        DesRUP.DReduceNew.ImportInfoFromReduse()
        DesRUP.DReduceNew.FillData(True)

        DesRUP.DPlanModule.AllGridEndUpdates(s, False)

        tsStatus.Text = "Готово"
        Cursor = saveCursor
    End Sub

    ''' <summary>
    ''' Unlike the save handler, this one calls FillData with False only and does not suspend the
    ''' plan grids.
    ''' </summary>
    Private Sub tsbtLoadInfoReduse_Click(sender As Object, e As EventArgs) Handles tsbtLoadInfoReduse.Click, ToolStripButton18.Click, ToolStripButton23.Click
        Dim saveCursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        tsStatus.Text = "Выполняется процесс..."
        DesRUP.DReduceNew.FillData(False)
        tsStatus.Text = "Готово"
        Cursor = saveCursor
    End Sub

    Private Sub tsbtHelpPereatt_Click(sender As Object, e As EventArgs) Handles tsbtHelpPereatt.Click, ToolStripButton22.Click, ToolStripButton27.Click
        RunHelp(4)
    End Sub

    Private Sub tsbAttComis_Click(sender As Object, e As EventArgs) Handles tsbAttComis.Click, ToolStripButton20.Click, ToolStripButton25.Click
        If myRUP Is Nothing Then Exit Sub
        Dim f As New dlgAttComis(myRUP, 1)
        f.ShowDialog()
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        SplitContainer3.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Fits the lower panel to the session grid. The height starts at 25 and adds the heights of
    ''' all visible rows, and the splitter moves only when the panel is taller than that. Example:
    ''' three visible rows of 20 give h = 85; with a control height of 400 and a panel height of
    ''' 200, SplitterDistance becomes 315.
    ''' </summary>
    Private Sub SplitContainerGYP3_Resize(sender As Object, e As EventArgs) Handles SplitContainerGYP3.Resize
        If Not SplitContainerGYP3.Panel2Collapsed Then
            Dim h As Integer = 25
            For i As Integer = 0 To gridGYPSession.Rows - 1
                If gridGYPSession.Row(i).Visible Then
                    h += gridGYPSession.Row(i).Height
                End If
            Next
            If SplitContainerGYP3.Panel2.Height > h Then
                SplitContainerGYP3.SplitterDistance = SplitContainerGYP3.Height - h
            End If
        End If

    End Sub

    Private Sub tsbPereattReport_Click(sender As Object, e As EventArgs) Handles tsbPereattReport.Click, ToolStripButton21.Click, ToolStripButton26.Click
        'печать протокола аттестационной комисиии
        If HasReduceChange(1) = DialogResult.Cancel Then Exit Sub

        ' When TypeReduce is 2 and flagGeneralProtokol is set, the general protocol is built and
        ' none of the template files are checked.
        If myRUP.TypeReduce = 2 AndAlso myRUP.flagGeneralProtokol Then
            myRUP.CreateProtokol_General()
        Else
            ' Templates are tested in this order and the first one found wins, so when several
            ' files exist, any later ones are ignored.
            If File.Exists(CorPath("Dat\ProtokolMIROFEN.frx")) Then
                myRUP.CreateProtokolMIROFEN()
            ElseIf File.Exists(CorPath("Dat\ProtokolDORVIVAN.frx")) Then
                myRUP.CreateProtokolDORVIVAN()
            ElseIf File.Exists(CorPath("Dat\ProtokolReportSelvoTix.frx")) Then
                myRUP.CreateReportProtokolSelvoTix()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_BRIVIRIO.frx")) Then
                myRUP.CreateProtokol_BRIVIRIO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_FENDELIO.frx")) Then
                myRUP.CreateProtokol_FENDELIO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_ZENTAREX.frx")) Then
                myRUP.CreateProtokol_ZENTAREX()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_GARDARIX.frx")) Then
                myRUP.CreateProtokol_GARDARIX()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_BridaVel.frx")) Then
                myRUP.CreateProtokol_BridaVel()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
                myRUP.CreateProtokol_SOLMEVIO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
                myRUP.CreateProtokol_SYBELIX()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_GALRARO.frx")) Then
                myRUP.CreateProtokol_GALRARO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_BELRORO.frx")) Then
                myRUP.CreateProtokol_BELRORO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_AlreMex.frx")) Then
                myRUP.CreateProtokol_AlreMex()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_WELNOTIA.frx")) Then
                myRUP.CreateProtokol_WELNOTIA()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_GARVAVO.frx")) Then
                myRUP.CreateProtokol_GARVAVO()
            ElseIf File.Exists(CorPath("Dat\ProtokolReport_CALVEFEN.frx")) Then
                myRUP.CreateProtokol_CALVEFEN()
            ElseIf GetIndividualNumber() = "3556" OrElse File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
                Dim df As New dlgCreateProtokol(myRUP, Nothing)
                df.ShowDialog()
            ElseIf isFileExistsDorreVan() OrElse GetIndividualNumber() = "2346" Then
                myRUP.CreateProtokol_DorreVan()
            ElseIf myRUP.flagLANRIVO OrElse isFileExistsNORROVAN() Then
                myRUP.CreateProtokol_NORROVAN()
            Else
                ' The default protocol report is used when no template file or number matched.
                myRUP.CreateFReportProtokol()
            End If
        End If
    End Sub


   Private Sub bbiMilitary_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiMilitary.ItemClick
        If myRUP Is Nothing Then Exit Sub
        ' The setting is flipped first, because both calls below read it to decide visibility and
        ' menu text.
        myRUP.Settings.Military = Not myRUP.Settings.Military
        ViewMilitaryOption()
        SetTextMilitaryOption()


    End Sub

    ''' <summary>
    ''' The two panels follow the setting even when DesRUP is Nothing. The GYP symbols, the clZvan
    ''' column and SetGLParamForMilitary are updated only once DesRUP exists.
    ''' </summary>
    Private Sub ViewMilitaryOption()
        If myRUP Is Nothing Then Exit Sub
        panelMilmenu.Visible = myRUP.Settings.Military
        pTitMilitary.Visible = myRUP.Settings.Military
        If DesRUP Is Nothing Then Exit Sub
        If DesRUP.DGYP IsNot Nothing Then
            DesRUP.DGYP.ChangeGYPSymbols()
        End If
        clZvan.Visible = myRUP.Settings.Military
        myRUP.SetGLParamForMilitary()

    End Sub

    ''' <summary>
    ''' The caption and glyph describe what the next click will do: show the military functions when
    ''' they are off, and hide them when they are on.
    ''' </summary>
    Private Sub SetTextMilitaryOption()
        If myRUP Is Nothing Then Exit Sub

        Dim ms As String = "Отображать дополнительные функции для военных образовательных организаций"
        Dim img As Image = My.Resources.mil_off
        If myRUP.Settings.Military Then
            img = My.Resources.mil_on
            ms = "Скрыть дополнительные функции для военных образовательных организаций"
        End If
        bbiMilitary.Caption = ms
        bbiMilitary.Glyph = img
    End Sub

End Class
