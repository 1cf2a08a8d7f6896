' Partial form code that connects the plan-editing controls and the schedule (graph) toolbar to
' the shared myRUP plan object and the DesRUP.DGYP grid. The title-page editors write their values
' straight into myRUP.MyPlanRow, and the selection dialogs change plan data before this code
' re-reads it to refresh prompts, lookups and the plan title. The schedule actions change the cell
' symbols, the merging of weeks, the zoom, the header rows and the session display through DGYP.
' Most actions then redraw the grid or reset menu captions, so the menu text always shows the
' current state of the myRUP.GYP and PlanParamRow flags. Almost every handler first checks that
' myRUP is set, because no plan may be loaded yet.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Runtime.CompilerServices

Imports FastReport
Imports FastReport.Utils
Imports FastReport.Design

Imports ELTARIO.DevPrint
Imports ELTARIO.UPVO
Imports ELTARIO.ServiceDesk
Imports ELTARIO.Universal

Imports SOLBEFEN.Global

Imports DevExpress.XtraGrid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.Data

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.BrickExporters
Imports DevExpress.Export
Imports DevExpress.Export.Xl
Imports DevExpress.XtraTreeList
Imports DevExpress.Spreadsheet

Partial Class frnMain
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Обновляется НомерФГОС
    '''</summary>
    Private Sub txtOSTRegNumEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOSTRegNumEdit.EditValueChanged

        ' The editors can fire before a plan is loaded, so with no plan there is no row to write
        ' to.
        If myRUP Is Nothing Then
            Exit Sub
        End If

        ' ToString on a DBNull value (set by the Delete key handler) gives an empty string, but a
        ' Nothing EditValue throws, and the catch then stores DBNull so the column is cleared
        ' instead of the exception escaping.
        Try
            myRUP.MyPlanRow("НомерФГОС") = txtOSTRegNumEdit.EditValue.ToString()
        Catch ex As Exception
            myRUP.MyPlanRow("НомерФГОС") = DBNull.Value
        End Try
    End Sub

    '''<summary>
    '''Обновляется ДатаГОСа
    '''</summary>
    Private Sub OSTDateEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OSTDateEdit.EditValueChanged
        If myRUP Is Nothing Then
            Exit Sub
        End If

        Try
            ' CObj gives both branches of If the type Object. A DBNull EditValue (from the Delete
            ' key handler) is not Nothing, so Convert.ToDateTime throws InvalidCastException and
            ' the catch below stores DBNull.
            myRUP.MyPlanRow("ДатаГОСа") = If(OSTDateEdit.EditValue Is Nothing, CObj(DBNull.Value), Convert.ToDateTime(OSTDateEdit.EditValue))
        Catch ex As Exception
            myRUP.MyPlanRow("ДатаГОСа") = DBNull.Value
        End Try
    End Sub
    '''<summary>
    '''Номер протокола UMS (совета)
    '''</summary>
    Private Sub txtRatifProtokolEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatifProtokolEdit.EditValueChanged

        If myRUP Is Nothing Then
            Exit Sub
        End If

        Try
            ' A Nothing EditValue throws on ToString, and the catch then clears the column to
            ' DBNull.
            myRUP.MyPlanRow("НомПротокСовета") = txtRatifProtokolEdit.EditValue.ToString()
        Catch ex As Exception
            myRUP.MyPlanRow("НомПротокСовета") = DBNull.Value
        End Try
    End Sub
    '''<summary>
    '''Номер протокола UMS (совета) об изменении
    '''</summary>
    Private Sub txtRatifProtokolChangeEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatifProtokolChangeEdit.EditValueChanged

        If myRUP Is Nothing Then
            Exit Sub
        End If

        Try
            ' Same pattern as the other text editors: the text goes in as a string, and a failure
            ' leaves DBNull.
            myRUP.MyPlanRow("НомПротокСоветаИзм") = txtRatifProtokolChangeEdit.EditValue.ToString()
        Catch ex As Exception
            myRUP.MyPlanRow("НомПротокСоветаИзм") = DBNull.Value
        End Try
    End Sub
    '''<summary>
    '''Дата утверждения UMS (совета)
    '''</summary>
    Private Sub RatifDateEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RatifDateEdit.EditValueChanged
        If myRUP Is Nothing Then
            Exit Sub
        End If

        Try
            ' Same null and DBNull handling as the standard date: Nothing maps straight to DBNull,
            ' and a DBNull value reaches the catch.
            myRUP.MyPlanRow("ДатаУтверСоветом") = If(RatifDateEdit.EditValue Is Nothing, CObj(DBNull.Value), Convert.ToDateTime(RatifDateEdit.EditValue))
        Catch ex As Exception
            myRUP.MyPlanRow("ДатаУтверСоветом") = DBNull.Value
        End Try
    End Sub
    '''<summary>
    '''Дата утверждения UMS (совета) об изменении
    '''</summary>
    Private Sub RatifChangeDateEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RatifChangeDateEdit.EditValueChanged
        If myRUP Is Nothing Then
            Exit Sub
        End If

        Try
            ' Same handling as the other date editors. Any value that cannot be converted ends up
            ' as DBNull.
            myRUP.MyPlanRow("ДатаУтверСоветомИзм") = If(RatifChangeDateEdit.EditValue Is Nothing, CObj(DBNull.Value), Convert.ToDateTime(RatifChangeDateEdit.EditValue))
        Catch ex As Exception
            myRUP.MyPlanRow("ДатаУтверСоветомИзм") = DBNull.Value
        End Try
    End Sub
    '''<summary>
    '''Для возможности очистки полей выбора из списка (для полей ООП, уровня образования, факультета)
    '''</summary>
    Private Sub LookUpEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BaseEdit.KeyDown, ProgramEdit.KeyDown, FacultyEdit.KeyDown, SpecCodeEdit.KeyDown, CodeKafEdit.KeyDown, lookРукНаучПрог.KeyDown
        ' One handler serves all six lookup editors. Delete writes DBNull, and their own
        ' EditValueChanged logic then clears the bound value.
        If (e.KeyCode = Keys.Delete) Then
            TryCast(sender, LookUpEdit).EditValue = DBNull.Value
        End If
    End Sub
    '''<summary>
    '''Для возможности очистки дата-пикера
    '''</summary>
    Private Sub OSTDateEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OSTDateEdit.KeyDown
        ' Lets the standard date be cleared. The DBNull it sets goes through
        ' OSTDateEdit_EditValueChanged, which stores DBNull in ДатаГОСа.
        If (e.KeyCode = Keys.Delete) Then
            TryCast(sender, DateEdit).EditValue = DBNull.Value
        End If
    End Sub
    '''<summary>
    '''Выбор ООП
    '''</summary>
    Private Sub btnSpecEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpecEdit.Click

        If myRUP Is Nothing Then
            Exit Sub
        End If

        ' The dialog gets the plan object and 0. The editor and the title are only updated when
        ' the dialog returns OK.
        Dim dlgSpec As DialogSpecList = New DialogSpecList(myRUP, 0)
        Dim dlgres As DialogResult

        dlgres = dlgSpec.ShowDialog()

        If dlgres = DialogResult.OK Then
            Try
                ' The chosen code goes into the designer's editor first. The row lookup below
                ' reads КодООП from the plan row, so the title is built from whatever that row now
                ' holds.
                DesRUP.Form.SpecCodeEdit.EditValue = dlgSpec.SpecCode
                ' Rows.Find looks up the primary key. If no ООП row matches, Row is Nothing and
                ' building the title throws.
                Dim Row As DataRow = myRUP.PlanDS.ООП.Rows.Find(GetValueIsDBNull(myRUP.MyPlanRow("КодООП")))
                Try
                    ' The title is the level word, then Шифр, then either a single space
                    ' (flagNewPlanWithMod) or SpecCode2 and a space, then Название. For example,
                    ' with flagNewPlanWithMod set, a non-specialist level, Шифр "01.03.02" and
                    ' Название "X", the title is "Направление 01.03.02 X".
                    myRUP.MyPlanRow("Титул") = If(myRUP.MyPlanRow("КодУровняОбразования") = EduForm.Специальность, "Специальность ", "Направление ") & Row("Шифр") & If(myRUP.flagNewPlanWithMod, " ", myRUP.Title.SpecCode2 & " ") & Row("Название")
                Catch exp As Exception
                    ' If the title cannot be built (for example, no matching ООП row), the title
                    ' is reset to an empty string rather than left stale.
                    myRUP.MyPlanRow("Титул") = ""
                End Try
            Catch Exp As Exception
            End Try
        End If
        ' The dialog is disposed on every path, including Cancel.
        dlgSpec.Dispose()
    End Sub

    '''<summary>
    '''Выбор кафедры
    '''</summary>
    Private Sub btnKafEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKafEdit.Click

        ' The toolbar button and the bar menu item share one implementation.
        KafEdit()
    End Sub

    Private Sub bbiMainKafEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiMainKafEdit.ItemClick
        KafEdit()
    End Sub

    ''' <summary>
    ''' The department is chosen through myRUP. The GIA tab depends on that choice, so it is rebuilt
    ''' at once when it is the visible tab. Other tabs are not refreshed here.
    ''' </summary>
    Private Sub KafEdit()
        If myRUP Is Nothing Then
            Exit Sub
        End If

        myRUP.KafEdit()

        If Not Me.TabMain.SelectedTab Is Nothing Then
            If TabMain.SelectedTab.Name = tpIGA.Name Then
                TabGIAEnter()
            End If
        End If

    End Sub

    '''<summary>
    '''Выбор факультета
    '''</summary>
    Private Sub btnFacultyEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFacultyEdit.Click

        If myRUP Is Nothing Then
            Exit Sub
        End If

        ' The dialog result is not checked, so the prompt and dependent editors are re-evaluated
        ' after both OK and Cancel.
        Dim dlgFac As DialogFacultyList = New DialogFacultyList(myRUP)
        dlgFac.ShowDialog()

        Try
            ' With no faculty code the filter is an empty string, so Select returns every row and
            ' the prompt is cleared whenever the table has any rows. Otherwise only rows whose
            ' Код_филиала equals the plan's КодФакультета count.
            If myRUP.PlanDS.Факультеты.Select(If(IsDBNull(myRUP.MyPlanRow("КодФакультета")), "", "Код_филиала=" & myRUP.MyPlanRow("КодФакультета"))).Length > 0 Then
                FacultyEdit.Properties.NullValuePrompt = ""
            End If

            ' Calling the change handler directly re-runs its dependent updates after the dialog
            ' has changed the plan row. Any failure here is swallowed.
            FacultyEdit_EditValueChanged(Nothing, Nothing)
        Catch ex As Exception
        End Try

        dlgFac.Dispose()
    End Sub

    '''<summary>
    '''Выбор института
    '''</summary>
    Private Sub btnInstituteEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstituteEdit.Click

        If myRUP Is Nothing Then
            Exit Sub
        End If

        Dim dlgInstitute As DialogInstituteList

        ' The second argument is False. As with the faculty dialog, the outcome is not checked.
        dlgInstitute = New DialogInstituteList(myRUP, False)
        dlgInstitute.ShowDialog()

        Try
            ' Only non-head institutions are counted. When КодПодразделения is set, they must also
            ' be its children. For example, code 5 gives the filter "Головное_учреждение=false and
            ' КодРодителя=5".
            If myRUP.PlanDS.Филиалы.Select("Головное_учреждение=false" & If(IsDBNull(myRUP.MyPlanRow("КодПодразделения")), "", " and КодРодителя=" & myRUP.MyPlanRow("КодПодразделения"))).Length > 0 Then
                InstituteNameEdit.Properties.NullValuePrompt = ""
            End If
        Catch ex As Exception
        End Try

        ' The branch data sources are rebuilt outside the Try, so they are reloaded even if the
        ' prompt check failed.
        SetDataSourcesFilials(myRUP)

        dlgInstitute.Dispose()
    End Sub


    '--------------------------------GYP Actions----------------------------------------
#Region "GYP Actions"

    ''' <summary>
    ''' The handler takes no parameters. VB relaxed delegate conversion allows this for a Click
    ''' event.
    ''' </summary>
    Private Sub MergeCells() Handles tsbMerge.Click
        DesRUP.DGYP.MergeCells()
    End Sub

    '''<summary>
    '''Разделение недель на дни (7)
    '''</summary>
    Private Sub tsmi7Cell_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmi7Cell.Click
        ' The argument is the number of cells each selected week is split into: 7, 6, 3 or 2
        ' across these four menu items.
        DesRUP.DGYP.UnMergeCells(7)
    End Sub
    '''<summary>
    '''Разделение недель на дни (6)
    '''</summary>
    Private Sub tsmi6Cell_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmi6Cell.Click
        DesRUP.DGYP.UnMergeCells(6)
    End Sub
    '''<summary>
    '''Разделение недель на дни (3)
    '''</summary>
    Private Sub tsmi3Cell_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmi3Cell.Click
        DesRUP.DGYP.UnMergeCells(3)
    End Sub
    '''<summary>
    '''Разделение недель на дни (2)
    '''</summary>
    Private Sub tsmi2Cell_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmi2Cell.Click
        DesRUP.DGYP.UnMergeCells(2)
    End Sub

    ''' <summary>
    ''' Merging and splitting only make sense when a week holds more than one cell. When MaxCountD
    ''' is 1, both buttons are disabled and their captions give the reason.
    ''' </summary>
    Private Sub SetEnableMergeWeekItem()
        If myRUP Is Nothing Then Exit Sub
        Dim flagDoNone = myRUP.GYP.MaxCountD = 1 'если неделя, то ничего делать не надо
        ' The suffix is empty when the buttons are enabled, so the captions below show only their
        ' plain text in that case.
        Dim st = If(flagDoNone, " (недоступо при календарном планировании ""неделя"")", "")

        tsbMerge.Enabled = Not flagDoNone
        tsbUnMerge.Enabled = Not flagDoNone

        tsbMerge.Text = "Объединить ячейки в неделю (клавиша 1)" & st
        tsbUnMerge.Text = "Разбить неделю" & st
    End Sub

    '''<summary>
    '''Вставка графика из учебного плана
    '''</summary>
    Private Sub tsbImportGYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImportGYP.Click, tsmiImportGYPfromFile.Click

        ' One handler serves both the toolbar button and the menu item for importing a schedule
        ' from a plan file.
        Dim OpenFileDialog As OpenFileDialog
        OpenFileDialog = New OpenFileDialog
        OpenFileDialog.Filter = FilterOpenFile
        OpenFileDialog.Title = "Выберите файл учебного плана ВО"

        If OpenFileDialog.ShowDialog = DialogResult.OK Then
            ' Import comes first. Read_GYP_DS then reloads the schedule dataset so the grid sees
            ' the imported data.
            myRUP.MyWS.ImportGrafFromPlan(OpenFileDialog.FileName)
            myRUP.Read_GYP_DS()

            ' The update flag is set, a new schedule resets to course 1, and the seven-days
            ' checkbox is synced from the plan parameters after the reload.
            myRUP.needToUpdateGYP = True
            If myRUP.IsNewGYP Then myRUP.GYP.ActiveCourse = 1
            chkIsSevenDaysInLastW.Checked = GetValueIsDBNull(myRUP.PlanParamRow("IsSevenDaysInLastWeekGYP"))

            ' Re-running the tab's enter handler rebuilds the schedule view from the reloaded
            ' data.
            tpGYP_Enter(Nothing, Nothing)
        End If
    End Sub
    '''<summary>
    '''Вставка графика из учебного плана
    '''</summary>
    Private Sub tsmiImportGYPfromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImportGYPfromDB.Click
        Dim dialog As New DRANOLOR.frmPlans(False)

        If dialog.ShowDialog = DialogResult.OK Then
            Dim plans() As DataRow, FromPlanDB As SOLBEFEN.dsSOLBEFEN.ПланыRow
            ' Only the first selected plan is used. Its row is converted to the typed ПланыRow
            ' through late binding, and its Код is passed to the import.
            plans = dialog._GetPlans

            ' With an empty selection nothing is imported and the current schedule stays as it is.
            If plans.Length > 0 Then
                FromPlanDB = plans(0)
                myRUP.MyWS.ImportGrafFromPlan(FromPlanDB.Код)

                ' Same reload and refresh sequence as the file import, in the same order.
                myRUP.Read_GYP_DS()
                myRUP.needToUpdateGYP = True
                If myRUP.IsNewGYP Then myRUP.GYP.ActiveCourse = 1
                chkIsSevenDaysInLastW.Checked = GetValueIsDBNull(myRUP.PlanParamRow("IsSevenDaysInLastWeekGYP"))

                tpGYP_Enter(Nothing, Nothing)
            End If
        End If
        ' The plan picker is disposed whether or not a plan was chosen.
        dialog.Dispose()
    End Sub

    '''<summary>
    '''Увеличение строки с графиком (в размерах)
    '''</summary>
    Private Sub GYP_SetMaxRowSize() Handles tsmiZoomOn.Click
        ' Only one zoom direction is enabled at a time, so the two items act as a toggle between
        ' the enlarged and the normal row size.
        DesRUP.DGYP.SetRowsSize("+")
        tsmiZoomOn.Enabled = False
        tsmiZoomOff.Enabled = True
    End Sub
    '''<summary>
    '''Уменьшение строки с графиком (в размерах)
    '''</summary>
    Private Sub GYP_SetMinRowSize() Handles tsmiZoomOff.Click
        ' Turns off the reduce item and turns on the enlarge item, the reverse of
        ' GYP_SetMaxRowSize.
        DesRUP.DGYP.SetRowsSize("-")
        tsmiZoomOff.Enabled = False
        tsmiZoomOn.Enabled = True
    End Sub

    '''<summary>
    '''Устанавливает параметер отображения сессий в графике: по-недельно или по дате
    '''</summary>
    Private Sub tsmiSesViewOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSesViewOption.Click
        If myRUP Is Nothing Then Exit Sub
        If myRUP.PlanParamRow Is Nothing Then Exit Sub

        ' A value of 0 switches to 1, and any other value switches to 0, so repeated clicks
        ' alternate between the two modes.
        If SOLBEFEN.Global.GetValueIsDBNull(myRUP.PlanParamRow("SesViewOption")) = 0 Then
            myRUP.PlanParamRow.SesViewOption = 1
        Else
            myRUP.PlanParamRow.SesViewOption = 0
        End If
        ' The caption is updated first. The course rows are then refilled, and the session shading
        ' is redrawn last so it is painted on the refreshed rows.
        SetTextSesViewOption()
        DesRUP.DGYP.FillCoursesWithUpdate()
        DesRUP.DGYP.FillSession()
    End Sub

    Private Sub SetTextSesViewOption()
        If myRUP Is Nothing Then Exit Sub
        If myRUP.PlanParamRow Is Nothing Then Exit Sub

        ' Unless SesViewOption is 1, the item shows the day-accurate text and its icon. A value of
        ' 1 switches both to the weekly wording.
        Dim st = "Закрашивать сессии в графике с точностью до дня, согласно датам заголовка", img = My.Resources.ses_opt
        If SOLBEFEN.Global.GetValueIsDBNull(myRUP.PlanParamRow("SesViewOption")) = 1 Then
            img = My.Resources.ses_opt_std
            st = "Закрашивать сессии по неделям"
        End If
        tsmiSesViewOption.Text = st
        tsmiSesViewOption.Image = img
    End Sub

    '''<summary>
    '''Устанавливает параметер отображения даты в графике
    '''</summary>
    Private Sub tsmiGYPViewDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGYPViewDate.Click
        If myRUP Is Nothing Then Exit Sub
        If myRUP.GYP Is Nothing Then Exit Sub

        ' Each of the three view toggles flips one flag on myRUP.GYP, refreshes all three captions
        ' and redraws only the header, not the cell data.
        myRUP.GYP.VisibleDate = Not myRUP.GYP.VisibleDate
        SetTextViewDate()
        DesRUP.DGYP.ReDrawHeaderGraf()
    End Sub

    '''<summary>
    '''Устанавливает параметер отображения месяцев в графике
    '''</summary>
    Private Sub tsmiGYPViewMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGYPViewMonth.Click
        If myRUP Is Nothing Then Exit Sub
        If myRUP.GYP Is Nothing Then Exit Sub

        ' Flips whether month names appear in the header, then redraws the header to match.
        myRUP.GYP.VisibleMonth = Not myRUP.GYP.VisibleMonth
        SetTextViewDate()
        DesRUP.DGYP.ReDrawHeaderGraf()
    End Sub

    '''<summary>
    '''Устанавливает параметер отображения недель в графике
    '''</summary>
    Private Sub tsmiGYPViewNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGYPViewNum.Click
        If myRUP Is Nothing Then Exit Sub
        If myRUP.GYP Is Nothing Then Exit Sub

        ' Flips whether week numbers appear in the header, then redraws the header to match.
        myRUP.GYP.VisibleNum = Not myRUP.GYP.VisibleNum
        SetTextViewDate()
        DesRUP.DGYP.ReDrawHeaderGraf()
    End Sub

    '''<summary>
    '''Устанавливает текст в строках изменяющих вид графика
    '''</summary>
    Private Sub SetTextViewDate()
        If myRUP Is Nothing Then Exit Sub
        If myRUP.GYP Is Nothing Then Exit Sub

        ' A visible element gets a "hide" caption and the split icon. A hidden one gets a "show"
        ' caption and the join icon, so each item offers the opposite of the current state.
        tsmiGYPViewDate.Image = If(myRUP.GYP.VisibleDate = True, My.Resources.layout_split_vertical, My.Resources.layout_join_vertical)
        tsmiGYPViewDate.Text = (If(myRUP.GYP.VisibleDate = True, "Скрыть", "Отобразить")) & " даты в графике"

        tsmiGYPViewMonth.Image = If(myRUP.GYP.VisibleMonth = True, My.Resources.layout_split_vertical, My.Resources.layout_join_vertical)
        tsmiGYPViewMonth.Text = (If(myRUP.GYP.VisibleMonth = True, "Скрыть", "Отобразить")) & " месяцы в графике"

        tsmiGYPViewNum.Image = If(myRUP.GYP.VisibleNum = True, My.Resources.layout_split_vertical, My.Resources.layout_join_vertical)
        tsmiGYPViewNum.Text = (If(myRUP.GYP.VisibleNum = True, "Скрыть", "Отобразить")) & " номера недель в графике"

    End Sub

    '''<summary>
    '''Возвращает кнопку обозначения учебного процесса, для определенного кода блоков, 
    '''и отдельно для форм образования Очн,ОФТ,ОДТ,ОВ,Заоч.,ЗаоФТ,ЗаоДТ,ЗаоВ
    '''</summary>
    Default Public ReadOnly Property tsbGYPSym(ByVal sym_type As Integer, ByVal EduForm As Integer) As ToolStripButton
        Get
            ' Block codes with no case below leave the result as Nothing, so callers must allow a
            ' missing button.
            Dim tsb As ToolStripButton = Nothing

            Select Case sym_type
                Case 1 : tsb = tsbGYPSymT
                Case 3 : tsb = tsbGYPSymEx
                Case 4 : tsb = tsbGYPSymYPr
                Case 18 : tsb = tsbGYPSymNPr
                Case 5 : tsb = tsbGYPSymPr
                Case 45 : tsb = tsbGYPSymPrD
                Case 49 : tsb = tsbGYPSymPAtt

                Case 8 : tsb = tsbGYPSymPVKR
                Case 7 : tsb = tsbGYPSymVKR
                Case 50 : tsb = tsbGYPSymPGosEx
                Case 11 : tsb = tsbGYPSymGosEx

                Case 12 : tsb = tsbGYPSymK
                Case 13 : tsb = tsbGYPSymNone

                Case 17 : tsb = tsbGYPSymA
                ' Codes 4 and 43 both map to the same button, tsbGYPSymYPr.
                Case 43 : tsb = tsbGYPSymYPr

                Case 2 : tsb = tsbGYPSymPole
                Case 14 : tsb = tsbGYPSymRez
                Case 15 : tsb = tsbGYPSymPzd

            End Select
            Return tsb
        End Get
    End Property
    '''<summary>
    '''Возвращает текст в виде клавишь с помощью которых вставляются обозначения учебного процесса
    ''' по их коду блоков
    '''</summary>
    Public ReadOnly Property tsbGYPSymKeys(ByVal sym_type As Integer) As String
        Get
            ' Codes with no key binding return an empty string. The legend then shows empty quotes
            ' for them.
            Dim tsb As String = ""

            Select Case sym_type
                Case 1 : tsb = "Delete или BACKSPACE"
                Case 3 : tsb = "E"
                Case 4 : tsb = "Y"
                Case 18 : tsb = "N"
                Case 5 : tsb = "P"
                Case 45 : tsb = "R"
                Case 49 : tsb = "A"

                Case 7 : tsb = "D"
                Case 11 : tsb = "G"

                Case 12 : tsb = "K"
                Case 13 : tsb = "="

                ' For example, code 15 returns "* или H", and code 45 returns "R".
                Case 15 : tsb = "* или H"

            End Select
            Return tsb
        End Get
    End Property


    '''<summary>
    '''Скрыть строку
    '''</summary>
    Private Sub tsbHideDifPr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHideDifPr.Click
        ' The negative code -2 hides a row and +2 shows it. The row comes from the button's Tag,
        ' and a Tag of Nothing converts to 0.
        DesRUP.DGYP.InsertSymbolInCells(-2, CType(tsbHideDifPr.Tag, Integer))
    End Sub

    '''<summary>
    '''Отобразить строку
    '''</summary>
    Private Sub tsbShowDifPr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbShowDifPr.Click
        DesRUP.DGYP.InsertSymbolInCells(2, CType(tsbShowDifPr.Tag, Integer))
    End Sub

    '''<summary>
    '''Установить перезачтенные дисциплины в графике
    '''</summary>
    Private Sub tsbPerezachteno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPerezachteno.Click
        ' The negative codes -1 and -3 mark re-credited and distance cells. They are separate from
        ' the positive symbol codes handled through tsbGYPSym.
        DesRUP.DGYP.InsertSymbolInCells(-1, 0)
    End Sub

    '''<summary>
    '''Установить дистанционное обучение в графике
    '''</summary>
    Private Sub tsbDistObuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDistObuch.Click
        DesRUP.DGYP.InsertSymbolInCells(-3, 0)
        ' After marking, the cells are recounted. The distance-learning checkbox is shown only
        ' while at least one cell has IsDist set.
        chkVisibleDO.Visible = myRUP.PlanDS.ПланыГрафикиЯчейки.Select("IsDist=true").Length > 0

        If myRUP.PlanDS.ПланыГрафикиЯчейки.Select("IsDist=true").Length = 0 Then
            ' When no distance cells remain, unchecking a checked box raises
            ' chkVisibleDO_CheckedChanged, which saves False and clears the overlay.
            chkVisibleDO.Checked = False
            Exit Sub
        End If

        ' The overlay is redrawn only if the user already has it switched on, so the new cells
        ' appear straight away.
        If chkVisibleDO.Checked Then
            DesRUP.DGYP.DOView(chkVisibleDO.Checked)
        End If
    End Sub

    '''<summary>
    '''Отобразить условные обозначения для графика
    '''</summary>
    Private Sub ShowSpecifications(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsbSpecifications.Click
        ' The legend window is built in code. Each row is placed t pixels down, and t grows by 38
        ' per row.
        Dim frm As New Form
        Dim lbl, lbl_txt As Label
        Dim t As Integer = 10

        ' One row per symbol in the collection, in collection order. For example, 10 symbols move
        ' t from 10 to 390 before the three fixed rows are added.
        For Each ssym As CSymbol In myRUP.GYP.SymbolsColl
            lbl = New Label
            lbl_txt = New Label
            lbl.Text = ssym.Symbol
            lbl_txt.Text = ssym.Name & " (клавиша """ & tsbGYPSymKeys(ssym.Code) & """)"

            lbl.Location = New Point(10, t)
            ' Each symbol is shown in its own font so it looks the way it does in the grid. These
            ' fonts are disposed after the dialog closes.
            lbl.Font = New Font(ssym.FontName, 10)
            lbl.AutoSize = False
            lbl.Height = 22
            lbl.Width = 28
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.BackColor = Color.Ivory
            lbl.BorderStyle = BorderStyle.FixedSingle


            lbl_txt.Location = New Point(40, t)
            lbl_txt.Font = New Font("Microsoft Sans Serif", 8.25!)
            lbl_txt.AutoSize = False
            lbl_txt.Width = 310
            lbl_txt.Height = 28
            lbl_txt.TextAlign = ContentAlignment.MiddleLeft
            frm.Controls.AddRange(New Control() {lbl, lbl_txt})
            t += 38
        Next

        Dim pic As PictureBox = New PictureBox
        pic.Location = New Point(10, t)
        pic.AutoSize = False
        pic.Height = 26
        pic.Width = 22
        pic.SizeMode = PictureBoxSizeMode.StretchImage
        pic.Image = My.Resources.fweek

        lbl_txt = New Label
        lbl_txt.Text = "Первая неделя курса/семестра"
        lbl_txt.AutoSize = True
        lbl_txt.Location = New Point(35, t + 5)

        frm.Controls.AddRange(New Control() {pic, lbl_txt})
        t += 38

        pic = New PictureBox
        pic.Location = New Point(10, t)
        pic.AutoSize = False
        pic.Height = 26
        pic.Width = 22
        pic.SizeMode = PictureBoxSizeMode.StretchImage
        pic.Image = My.Resources.ses

        lbl_txt = New Label
        lbl_txt.Text = "Недели сессий заочников (автоматически появляются после заполнения графика заездов в Развернутом плане)"
        lbl_txt.Location = New Point(35, t + 5)
        ' frm.Width is read here, before it is set to 380 below, so the width comes from the
        ' form's default size.
        lbl_txt.Width = frm.Width - 4 - lbl_txt.Location.X
        lbl_txt.Height = 26

        frm.Controls.AddRange(New Control() {pic, lbl_txt})
        t += 38


        pic = New PictureBox
        pic.Location = New Point(10, t)
        pic.AutoSize = False
        pic.Height = 26
        pic.Width = 22
        pic.SizeMode = PictureBoxSizeMode.StretchImage
        pic.BorderStyle = BorderStyle.FixedSingle
        pic.BackColor = Color.LightYellow
        pic.Image = My.Resources.elern2

        lbl_txt = New Label
        lbl_txt.Text = "Дистанционное обучение (клавиша ""O"")"
        lbl_txt.Location = New Point(35, t + 5)
        lbl_txt.Width = frm.Width - 4 - lbl_txt.Location.X
        lbl_txt.Height = 26

        frm.Controls.AddRange(New Control() {pic, lbl_txt})
        t += 38

        frm.Text = "Список обозначений для графика"
        frm.Icon = My.Resources.help2
        frm.Width = 380
        ' The height follows the rows. With 10 symbols, t ends at 504, so the form is 539 pixels
        ' tall.
        frm.Height = t + 35
        frm.ShowDialog()
        ' Only fonts created above differ from frm.Font. Controls that never got their own font
        ' return the form's font and are skipped, which keeps the form's font alive until
        ' frm.Dispose.
        For Each c As Control In frm.Controls
            If c.Font IsNot frm.Font Then c.Font.Dispose()
        Next
        frm.Dispose()
    End Sub

    '''<summary>
    '''Перемещение назад по настраиваемой сетке для установленного курса и семестра
    '''</summary>
    Private Sub Back_Click() Handles tsbIBBack.Click
        ' Each button passes a signed step to SetFirstCell: ±1 for single moves and ±3 for the
        ' double-arrow buttons.
        SetFirstCell(-1)
    End Sub

    '''<summary>
    '''Перемещение вперед по настраиваемой сетке для установленного курса и семестра
    '''</summary>
    Private Sub Forward_Click() Handles tsbIBForward.Click
        SetFirstCell(1)
    End Sub

    '''<summary>
    '''Перемещение назад по настраиваемой сетке для установленного курса и семестра
    '''</summary>
    Private Sub Back2_Click() Handles tsbIBBack2.Click
        SetFirstCell(-3)
    End Sub

    '''<summary>
    '''Перемещение вперед по настраиваемой сетке для установленного курса и семестра
    '''</summary>
    Private Sub Forward2_Click() Handles tsbIBForward2.Click
        SetFirstCell(3)
    End Sub

    ''' <summary>
    ''' Parses the course and semester from the combo boxes. An unparsable value leaves 0, which
    ''' cancels the move with a warning.
    ''' </summary>
    Private Sub SetFirstCell(ByVal Cstep As Object)
        Dim C As Integer = 0, s As Integer = 0
        Try
            C = CInt(cboCourse.Text)
        Catch ex As Exception
        End Try

        If C = 0 Then
            MsgBox("Укажите курс! Действие отменено.", vbExclamation, "Предупреждение")
            Exit Sub
        End If


        Try
            s = CInt(cboNMestr.Text)
        Catch ex As Exception
        End Try

        ' When CountI is above 1 the semester is required, and when it is 1 the semester is forced
        ' to 1. For example, course "2", an empty semester and CountI 1 lead to SetFirstCell(2, 1,
        ' step).
        Select Case myRUP.Plan.CountI
            Case Is > 1
                If s = 0 Then
                    MsgBox("Укажите семестр! Действие отменено.", vbExclamation, "Предупреждение")
                    Exit Sub
                End If
            Case 1
                s = 1
        End Select

        ' A zero step does nothing. Otherwise the start cell moves and the grid data is refilled
        ' to show it.
        If Cstep <> 0 Then
            myRUP.GYP.SetFirstCell(C, s, CType(Cstep, Integer))
            DesRUP.DGYP.FillData()
        End If

    End Sub

    '''<summary>
    '''Отображение графика максимальное
    '''</summary>
    Private Sub GYPSetMaxView(sender As Object, e As EventArgs) Handles rbGYPmaxi.CheckedChanged
        ' sender is used through late binding. The checked radio turns the orange colour (ARGB
        ' 255,255,192,128), and the unchecked one reverts to white, because CheckedChanged fires
        ' on both.
        sender.BackColor = If(sender.Checked, Color.FromArgb(255, 255, 192, 128), Color.White)

        ' Requiring focus means only a user click switches the view. When the check changes in
        ' code, only the colour is updated.
        If sender.Focused And sender.Checked Then
            DesRUP.DGYP.MaxView()
        End If
    End Sub

    '''<summary>
    '''Отображение графика минимальное
    '''</summary>
    Private Sub GYPSetMinView(sender As Object, e As EventArgs) Handles rbGYPmini.CheckedChanged
        ' Same colouring and focus rule as GYPSetMaxView, but switches to the minimal view.
        sender.BackColor = If(sender.Checked, Color.FromArgb(255, 255, 192, 128), Color.White)

        If sender.Focused And sender.Checked Then
            DesRUP.DGYP.MinView()
        End If
    End Sub


    ''' <summary>
    ''' Включение отображение дистанционного обучения
    ''' </summary>
    Private Sub chkVisibleDO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVisibleDO.CheckedChanged
        ' The choice is saved in the plan parameters when they exist, then the overlay is shown or
        ' hidden. The same path runs when tsbDistObuch unchecks the box.
        If myRUP Is Nothing OrElse DesRUP Is Nothing Then Exit Sub

        If Not myRUP.PlanParamRow Is Nothing Then
            myRUP.PlanParamRow.FlagVisibleDOinGYP = chkVisibleDO.Checked
        End If

        DesRUP.DGYP.DOView(chkVisibleDO.Checked)
    End Sub

    Private Sub rbGYPWeeks_CheckedChanged(sender As Object, e As EventArgs) Handles rbGYPWeeks.CheckedChanged
        If myRUP Is Nothing OrElse DesRUP Is Nothing Then Exit Sub
        ' The weekly pivot mode is type 0. Because it was just set, the three visibility
        ' expressions below, which require type 1, all give False and hide their controls.
        myRUP.TypeViewGYPPivot = 0
        chkIsSevenDaysInLastW.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
        btnExportParamSevenDaysInWeek.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
        chkExDaysInGYP.Visible = (myRUP.OZF OrElse myRUP.ZaochF) AndAlso myRUP.CountS = 0 AndAlso myRUP.TypeViewGYPPivot = 1
        ' The pivot table is refilled after the mode and control visibility are set.
        DesRUP.DGYP.FillPivotTable()
    End Sub


#End Region

End Class
