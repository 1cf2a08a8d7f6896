' Keeps the specialty parameters of the open plan in step with the main form's editors. Each
' editor's change handler writes its value into a column of myRUP.MyPlanRow, and several also copy
' it to the first ПланыПрофили row whose КодООП equals the plan's КодАктивногоООП. Changing the
' ООП code in SpecCodeEdit is the heavy path: it confirms the change, calls UpdateOOP to rewrite
' the plan and profile rows, then calls SetInfoOOP and clears the tables that depend on the old
' code. Grid event handlers are detached around these bulk edits and reattached afterwards with
' the text that RemoveHandler_Grid returned.
Imports SOLBEFEN.Plan
Imports SOLBEFEN
Imports FastReport
Imports System.ComponentModel

Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraCharts

Imports FlexCell


Imports DRANOLOR


Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "Параметры специальности"
    ''' <summary>
    ''' Stores the chosen department code in КодПрофКафедры, refreshes the filter and the name
    ''' label, and mirrors the code into КодПодразделения of the active profile row.
    ''' </summary>
    Private Sub CodeKafEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As EventArgs) _
        Handles CodeKafEdit.EditValueChanged
        If myRUP Is Nothing Then Exit Sub
        ' A cleared lookup gives Nothing, so it is turned into DBNull. Rows.Find and the column
        ' assignment below then receive a database null rather than Nothing.
        If (CodeKafEdit.EditValue Is Nothing) Then
            CodeKafEdit.EditValue = DBNull.Value
        End If
        Dim kafRow As DataRow = myRUP.PlanDS.Кафедры.Rows.Find(CodeKafEdit.EditValue)
        myRUP.MyPlanRow("КодПрофКафедры") = CodeKafEdit.EditValue
        Dim _spec As dsSOLBEFEN.ПланыПрофилиRow()
        ChangeFilter(CodeKafEdit, myRUP.DefFilterKafedra)
        Try
            ' The label stays empty when no Кафедры row has that key, and also when reading
            ' Название throws.
            mKafedraEdit.Text = If(kafRow IsNot Nothing, kafRow("Название"), "")
        Catch ex As Exception
            mKafedraEdit.Text = ""
        End Try
        _spec = myRUP.PlanDS.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
        ' Only the first matching profile row is updated, and nothing is written when no row
        ' matches.
        If _spec.Length > 0 Then
            _spec(0)("КодПодразделения") = myRUP.MyPlanRow("КодПрофКафедры")
        End If
    End Sub


    Private Sub CodeKafEdit_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CodeKafEdit.StyleChanged
        styleChangedStandalone = True
    End Sub

    Private Sub ShowAllKafButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ShowAllKafButton.Click


        ' Toggles between the default department filter and the full list. The button caption
        ' names the action the next click will perform, and the popup is reopened so the user sees
        ' the new list at once.
        flagShowAllKaf = Not flagShowAllKaf
        UpdateKafDataSrc()
        ShowAllKafButton.Text = If(flagShowAllKaf, "Скрыть", "Показать все")
        CodeKafEdit.ShowPopup()
    End Sub

    Private Sub UpdateKafDataSrc()
        Dim kafView As New DataView(myRUP.PlanDS.Кафедры)
        kafView.Sort = "Номер ASC"
        ' In "show all" mode only rows with Удалена set to true are hidden, because IsNull counts
        ' a missing flag as 0. Otherwise myRUP.DefFilterKafedra applies. A new DataView is built
        ' each time and replaces the editor's data source.
        kafView.RowFilter = If(flagShowAllKaf, "([Удалена]=false or IsNull([Удалена],0)=0)", myRUP.DefFilterKafedra)
        CodeKafEdit.Properties.DataSource = kafView
    End Sub

    Private Sub ShowAllFacultyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ShowAllFacultyButton.Click


        flagShowAllFacul = Not flagShowAllFacul
        Dim facView As New DataView(myRUP.PlanDS.Факультеты)
        facView.Sort = "Факультет ASC"
        ' An empty RowFilter shows every faculty row with no deletion check, unlike the department
        ' list.
        facView.RowFilter = If(flagShowAllFacul, "", myRUP.DefFilterFaculty)
        FacultyEdit.Properties.DataSource = facView
        ShowAllFacultyButton.Text = If(flagShowAllFacul, "Скрыть", "Показать все")

        FacultyEdit.ShowPopup()
    End Sub

    ''' <summary>
    ''' Same pattern as the department editor: it writes КодКафРукНП to the plan row and to the
    ''' active profile row.
    ''' </summary>
    Private Sub lookРукНаучПрог_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookРукНаучПрог.EditValueChanged
        If myRUP Is Nothing Then Exit Sub
        If (lookРукНаучПрог.EditValue Is Nothing) Then
            lookРукНаучПрог.EditValue = DBNull.Value
        End If

        myRUP.PlanDS.Кафедры.Rows.Find(lookРукНаучПрог.EditValue)
        myRUP.MyPlanRow("КодКафРукНП") = lookРукНаучПрог.EditValue
        Dim _spec As dsSOLBEFEN.ПланыПрофилиRow() = myRUP.PlanDS.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
        If _spec.Length > 0 Then _spec(0)("КодКафРукНП") = myRUP.MyPlanRow("КодКафРукНП")
    End Sub

    Private Sub FormTypeEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormTypeEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                ' Whatever the assignment or conversion rejects is swallowed, so myRUP.FormType
                ' keeps its previous value.
                myRUP.MyPlanRow("КодФормыОбучения") = FormTypeEdit.EditValue
                myRUP.FormType = GetValueIsDBNull(myRUP.MyPlanRow("КодФормыОбучения"))
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub SpecCodeEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles SpecCodeEdit.KeyDown
        ' Enter moves focus to the name editor. Leaving this editor raises LostFocus, which
        ' applies the code.
        If (e.KeyCode = Keys.Enter) Then
            mSpecNameEdit.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub SpecCodeEdit_LostFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles SpecCodeEdit.LostFocus
        ' Because the change handler ignores edits while the editor has focus, this call applies
        ' the typed code once, when focus leaves.
        SpecCodeEdit_EditValueChanged(sender, e)

    End Sub


    Private Sub SpecCodeEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpecCodeEdit.EditValueChanged

        ' Intermediate values typed while the editor is focused are ignored, so the ООП update
        ' runs only after the user leaves the field.
        If SpecCodeEdit.EditorContainsFocus Then Exit Sub
        Dim oop_row As dsSOLBEFEN.ООПRow = Nothing
        Dim skipSimpleReCalc As Boolean = False
        If Not IsDBNull(SpecCodeEdit.EditValue) Then
            oop_row = myRUP.PlanDS.ООП.FindByКод(CInt(SpecCodeEdit.EditValue))
        End If

        If oop_row IsNot Nothing Then
            ' Re-entering the code already stored sets skipSimpleReCalc, which skips the title
            ' copy and the table reset below.
            If GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) = CInt(SpecCodeEdit.EditValue) Then
                'Сохранён тот же код ООП
                skipSimpleReCalc = True
            Else
                If IsDBNull(myRUP.MyPlanRow("КодООП")) = False Then
                    ' Replacing an existing code needs confirmation. Answering No puts the stored
                    ' КодООП back into the editor and stops.
                    If MsgBox("Изменение кода направления приведет к удалению информации о компетенциях и их закреплении. Вы действительно хотите изменить код направления?", MsgBoxStyle.YesNo, "Внимание!") = MsgBoxResult.Yes Then
                        UpdateOOP(oop_row.Код)
                    Else
                        SpecCodeEdit.EditValue = myRUP.MyPlanRow.КодООП
                        Exit Sub
                    End If
                Else
                    'Нет проверок - подставляем код ООП
                    UpdateOOP(oop_row.Код)
                End If
            End If

            If skipSimpleReCalc = False Then
                SetInfoOOP(oop_row)
            End If
        Else
            ' A DBNull value, or a code with no ООП row, passes 0 to UpdateOOP.
            UpdateOOP(0)
        End If
        ' The reset runs only when the code really changed and the plan now has a КодООП.
        If (skipSimpleReCalc = False) And (myRUP.MyPlanRow.IsКодООПNull = False) Then
            ' Lets pending UI messages, such as closing the confirmation dialog, be processed
            ' before the long reset starts.
            Application.DoEvents()
            Dim handleText As String
            Dim oldEnforceConstraints As Boolean
            handleText = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)
            myRUP.ImportVD(True)
            ' Constraints are off while dependent rows are deleted, so deleting them in any order
            ' does not raise constraint errors. The saved setting is restored afterwards.
            oldEnforceConstraints = myRUP.PlanDS.EnforceConstraints
            myRUP.PlanDS.EnforceConstraints = False
            myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.ДолжЛица_Планы)
            myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.ПланыКонтингент)
            ' Tracks and organisation requirements are deleted only when the plan uses them. Their
            ' lookup tables are then cleared and reloaded for the current plan row.
            If myRUP.HasTracks Then
                myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.ПланыСтроки_Треки)
                myRUP.PlanDS.Треки.Clear()
                clsTracks.LoadTracks(myRUP.PlanDS, myRUP.MyPlanRow)
            End If
            If myRUP.IsCALVOVIO Then
                myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.plOrgRequirenmentOOP)
                myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.plOrgRequirenmentsPlans)
                myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.plOrgRequirenmentsFuncs)
                myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.plOrgRequirenmentsSkills)
                myRUP.PlanDS.plOrgRequirenments.Clear()
                clsOrgRequirenments.LoadOrgRequirenments(myRUP.PlanDS, myRUP.MyPlanRow)
            End If
            ' Rows are deleted from the last index down. Deleting a newly added row removes it
            ' from the collection, and walking backwards keeps the remaining indexes valid.
            For ind As Integer = myRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Count - 1 To 0 Step -1
                myRUP.PlanDS.ПланыКомпетенцииПрофСтандарты(ind).Delete()
            Next
            For ind As Integer = myRUP.PlanDS.ПланыПрофСтандарты.Count - 1 To 0 Step -1
                myRUP.PlanDS.ПланыПрофСтандарты(ind).Delete()
            Next
            ' These tables are cleared outright, not marked deleted, and needToUpdateCmpt_CmptPS
            ' is set to true.
            myRUP.PlanDS.псХарактеристикиФункций.Clear()
            myRUP.PlanDS.псФункции.Clear()
            myRUP.PlanDS.псОбобщенныеФункции.Clear()
            myRUP.PlanDS.псСтандарты.Clear()
            myRUP.PlanDS.псГруппы.Clear()
            myRUP.needToUpdateCmpt_CmptPS = True
            myRUP.PlanDS.EnforceConstraints = oldEnforceConstraints
            If DesRUP IsNot Nothing Then
                DesRUP.DTitle.FillDataGlobal()
            End If
            DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, handleText, False)
        End If
        ' The profile selector is shown only when some ООП rows have this plan's КодООП as their
        ' parent, unless the plan is both asAspFGT2022 and has tracks. The three related bar items
        ' copy its visibility.
        BarEditItemProfil.Visibility = If((myRUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП")))).Length > 0 AndAlso Not (myRUP.asAspFGT2022 AndAlso myRUP.HasTracks), BarItemVisibility.Always, BarItemVisibility.Never)
        bbiOptionsProfil.Visibility = BarEditItemProfil.Visibility
        bbPlanCheckProf.Visibility = BarEditItemProfil.Visibility
        bbiPlanCheckProf.Visibility = BarEditItemProfil.Visibility

    End Sub

    Private Sub SetInfoOOP(ByVal oop_row As dsSOLBEFEN.ООПRow)
        If oop_row Is Nothing Or myRUP Is Nothing Then Exit Sub
        ' Титул becomes Шифр and Название joined by a space, for example "01.03.02" and "Name"
        ' give "01.03.02 Name". It becomes empty when Название is empty.
        myRUP.MyPlanRow.Титул = If(GetStrValueIsDBNull(oop_row("Название")) = "", "", GetStrValueIsDBNull(oop_row("Шифр")) & " " & GetStrValueIsDBNull(oop_row("Название")))
        ' Date and document number are copied only when the ООП row has them, so existing plan
        ' values are not overwritten with nulls.
        If Not oop_row.IsДатаДокументаNull Then
            myRUP.MyPlanRow.ДатаГОСа = oop_row.ДатаДокумента
        End If
        If Not oop_row.IsНомерДокументаNull Then
            myRUP.MyPlanRow.НомерФГОС = oop_row.НомерДокумента
        End If
        ' The study term is taken from СрокЛет only when myRUP.OchF is true.
        If Not oop_row.IsСрокЛетNull And myRUP.OchF Then
            myRUP.MyPlanRow.СрокОбучения = oop_row.СрокЛет
        End If

    End Sub

    Private Sub UpdateOOP(ByVal vIDOOP As Integer)
        Dim oldCursor As System.Windows.Forms.Cursor
        oldCursor = Me.Cursor
        ' A wait cursor and status text are shown, and Me.Update repaints them before the long
        ' work begins. The old cursor is restored at the end.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        tsStatus.Text = "Обновление ООП..."
        Me.Update()
        ' КодООП and КодАктивногоООП are both set to the new code, so the active profile becomes
        ' the main ООП itself.
        myRUP.MyPlanRow("КодООП") = SetValueIsDBNull(vIDOOP)
        myRUP.MyPlanRow("КодАктивногоООП") = SetValueIsDBNull(vIDOOP)
        If Designer IsNot Nothing Then
            Dim handleText As String

            handleText = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

            ' Detail rows are collapsed during the update. needToExpendRows records that they were
            ' open, so they can be expanded again later.
            Dim vExpend As Boolean = Designer.DPlanModule.VisDetailRows
            Designer.DPlanModule.VisDetailRows = False
            If vExpend Then
                myRUP.needToExpendRows = True
            End If

            myRUP.ModulPlan.UpdateOOPInTable(vIDOOP)
            ' Among this plan's profile rows, rows with no КодООП are deleted. So are rows whose
            ' ООП has a parent other than the new КодООП, after DeleteProfileFK is called for that
            ' parent. The loop runs backwards so deletions do not shift rows still to be visited.
            Dim _spec As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow() = myRUP.PlanDS.ПланыПрофили.Select("КодПлана=" & myRUP.MyPlanRow("Код"))
            For ind As Integer = _spec.Length - 1 To 0 Step -1
                If _spec(ind).IsКодООПNull Then
                    _spec(ind).Delete()
                Else
                    If GetValueIsDBNull(_spec(ind).ООПRow("КодРодительскогоООП")) <> GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) Then
                        DesRUP.DSpec.DeleteProfileFK(GetValueIsDBNull(_spec(ind).ООПRow("КодРодительскогоООП")))
                        _spec(ind).Delete()
                    End If
                End If
            Next
            ' ChangeProfileFK is then called with 0 and the new ООП code.
            Designer.DSpec.ChangeProfileFK(0, vIDOOP)
            DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, handleText, False)
        End If
        tsStatus.Text = "Готово"
        Me.Cursor = oldCursor
    End Sub

    Private Sub ProgramEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                ' Errors from the assignment are swallowed, so the plan keeps its previous value.
                myRUP.MyPlanRow("КодПрограммы") = ProgramEdit.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub BaseEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaseEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("КодБазы") = BaseEdit.EditValue
                ' The SOO profile label and combo box appear only when myRUP.isBase_OO reports
                ' true after the new base code has been stored.
                Dim _isBaseSOO As Boolean = myRUP.isBase_OO
                lblSOOProfile.Visible = _isBaseSOO
                cmbSOOProfile.Visible = _isBaseSOO
            Catch ex As Exception

            End Try
        End If

    End Sub


    Private Sub mSpecNameEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSpecNameEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                ' The name editor writes Титул directly, so manual edits override the title that
                ' SetInfoOOP builds.
                myRUP.MyPlanRow("Титул") = mSpecNameEdit.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub meMilSpec_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meMilSpec.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("ВоеннаяСпециальность") = meMilSpec.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub meMilSpecialisation_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meMilSpecialisation.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("Специализация") = meMilSpecialisation.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub meMilPrednaz_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meMilPrednaz.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("Предназначение") = meMilPrednaz.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub txtFIO_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFIO.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("ФИО") = txtFIO.EditValue
                ' FIO is pushed to the course control only when the two values differ, so the
                ' controls do not keep resetting each other.
                If UcPlanCourse1.mtxtFIO.EditValue <> txtFIO.EditValue Then
                    UcPlanCourse1.SetTextFIO(txtFIO.EditValue)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub cmbSOOProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSOOProfile.SelectedIndexChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("SOOProfile") = cmbSOOProfile.EditValue
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub QualifEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualifEdit.EditValueChanged
        If myRUP IsNot Nothing Then

            ' A cleared qualification is stored as an empty string rather than as a null.
            If QualifEdit.EditValue Is Nothing Then
                QualifEdit.EditValue = ""
            End If
            Try
                myRUP.MyPlanRow("Квалификация") = QualifEdit.EditValue
            Catch ex As Exception

            End Try

            Dim _spec As dsSOLBEFEN.ПланыПрофилиRow() = myRUP.PlanDS.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
            ' The stored qualification is copied to the first profile row that matches
            ' КодАктивногоООП.
            If _spec.Length > 0 Then _spec(0)("Квалификация") = myRUP.MyPlanRow("Квалификация")

        End If

    End Sub
    Private Sub txtYearBeginEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYearBeginEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                ' Any text that Convert.ToInt32 rejects, such as an empty or non-numeric value,
                ' stores DBNull.
                myRUP.MyPlanRow("ГодНачалаПодготовки") = Convert.ToInt32(txtYearBeginEdit.EditValue)
            Catch ex As Exception
                myRUP.MyPlanRow("ГодНачалаПодготовки") = DBNull.Value
            End Try
        End If
    End Sub

    Private Sub txtUchYearEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUchYearEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            Dim ar_year() As String = Split(GetStrValueIsDBNull(txtUchYearEdit.EditValue), "-")
            ' A nine-character "YYYY-YYYY" value must span one year. "2023-2025" is rewritten to
            ' "2023-2024" and the handler exits. The reassignment raises EditValueChanged again,
            ' and this time the value is stored.
            If ar_year.Length = 2 And Len(GetStrValueIsDBNull(txtUchYearEdit.EditValue)) = 9 Then
                If CInt(ar_year(1)) <> CInt(ar_year(0) + 1) Then
                    txtUchYearEdit.EditValue = CStr(CInt(ar_year(0))) + "-" + CStr(CInt(ar_year(0) + 1))
                    txtUchYearEdit.Update()
                    Exit Sub
                End If
            End If
            Try
                ' needToUpdateGYP is set before the column is overwritten, because it compares the
                ' old stored year with the new text.
                myRUP.needToUpdateGYP = GetStrValueIsDBNull(myRUP.MyPlanRow("УчебныйГод")) <> GetStrValueIsDBNull(txtUchYearEdit.EditValue)
                myRUP.MyPlanRow("УчебныйГод") = txtUchYearEdit.EditValue
            Catch ex As Exception
                myRUP.MyPlanRow("УчебныйГод") = DBNull.Value
            End Try
        End If
    End Sub

    Private Sub txtUchYearEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtUchYearEdit.KeyDown
        ' Enter moves focus to the name editor instead of being passed on to this editor.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            mSpecNameEdit.Focus()
            e.Handled = True
        End If
    End Sub
#End Region


End Class
