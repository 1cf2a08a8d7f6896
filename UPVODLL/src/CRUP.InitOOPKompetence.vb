' Imports the competencies of the ООП row linked to the current plan into PlanDS and reconciles
' them with the plan's ПланыКомпетенции rows, and also saves the plan to a file with an optional
' timestamped backup and deletes empty plan rows. InitOOPKompetence loads the source rows into a
' temporary table through MyWS.importCmpt and rebuilds PlanDS.Компетенции from them. It then
' matches each source row to a plan competency row, calling ImportCmptData to copy the columns or
' to create a new row, and deletes plan rows whose competency is gone. Constraint checking on
' PlanDS is switched off for the rebuild and restored afterwards. The public SaveToFile stamps the
' plan row and recalculates before handing off to the private overload, which writes the file,
' offers retries and then calls ReserveSave.
Option Strict Off

Imports SOLBEFEN
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Office.Utils
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Commands.Internal

Partial Public Class CRUP

    Public Sub InitOOPKompetence()
        ' Without a plan row nothing is imported and no message is shown.
        If MyPlanRow Is Nothing Then Exit Sub
        ' When no ООП row matches, dt stays empty and only the "not found" message at the end
        ' runs.
        Dim OOPRow As dsSOLBEFEN.ООПRow = PlanDS.ООП.FindByКод(MyPlanRow.КодООП)
        Dim dt As New dsSOLBEFEN.КомпетенцииDataTable
        If Not OOPRow Is Nothing Then
            ' dt receives top-level rows, where КодРодителя is null, and child rows whose
            ' КодРодителя holds the Код of a top-level row.
            MyWS.importCmpt(OOPRow.Код, dt)
            ' The original setting is restored at the end. The cancel exit below happens before
            ' constraints are switched off, so it needs no restore.
            Dim bEnforceConstraints As Boolean = PlanDS.EnforceConstraints
            Dim isCopyBackCmpt As Boolean = False
            ' Captured before any edits. Used at the end so that the mode-2 restructuring only
            ' runs on a plan that had no child competency rows to begin with.
            Dim has_plancmpt As Boolean = PlanDS.ПланыКомпетенции.Select("КодРодителя is not null").Length > 0
            ' A TypeWorkIndicator of zero means no mode has been chosen yet. The dialog is shown
            ' only when the source actually has child rows. Cancelling leaves PlanDS untouched.
            If dt.Select("КодРодителя is not null").Length > 0 And TypeWorkIndicator = 0 Then
                Dim dlg_cmpt As New dlgCmptMsg
                If dlg_cmpt.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    TypeWorkIndicator = dlg_cmpt.SelectedType
                    isCopyBackCmpt = True
                Else
                    Exit Sub
                End If
            End If
            ' With checks off, Компетенции can be cleared and refilled while ПланыКомпетенции rows
            ' still point at removed keys. The checks apply again when the saved setting is
            ' restored.
            PlanDS.EnforceConstraints = False
            PlanDS.Компетенции.Clear()
            ' Each child row is imported right after its parent, and only when a mode is set. With
            ' mode 0, Компетенции ends up holding top-level rows only.
            For Each cmpt_row As dsSOLBEFEN.КомпетенцииRow In dt.Select("КодРодителя is null") ' изначально импорт только за-компетенций
                PlanDS.Компетенции.ImportRow(cmpt_row)
                If TypeWorkIndicator <> 0 Then
                    For Each cmpt_child_row As dsSOLBEFEN.КомпетенцииRow In dt.Select("КодРодителя=" & cmpt_row.Код)
                        PlanDS.Компетенции.ImportRow(cmpt_child_row)
                    Next
                End If
            Next
            ' Each top-level source row is matched in tiers. First come plan rows already linked
            ' by КодКомпетенции. Next is a plan row of this plan with the same trimmed cipher and
            ' an ООП code that is 0 or equal. Last is a scan comparing ciphers by uppercase with
            ' spaces removed. With no match, a new plan row is created.
            For Each cmpt_row As dsSOLBEFEN.КомпетенцииRow In dt.Select("КодРодителя is null") ' изначально импорт только за-компетенций
                Dim plancmpts As DataRow() = PlanDS.ПланыКомпетенции.Select("КодКомпетенции=" & cmpt_row.Код)
                If plancmpts.Length > 0 Then
                    For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In plancmpts
                        ImportCmptData(plancmptrow, cmpt_row)
                        For Each child_plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In plancmptrow.GetПланыКомпетенцииRows
                            ' ImportCmptData has just overwritten the parent's КодООП, so each
                            ' child row is given the same value.
                            child_plancmptrow.Item("КодООП") = plancmptrow.Item("КодООП")
                        Next
                    Next
                Else
                    Dim addition_plancmpt_select As String = ""
                    If EduSPO4p Then
                        ' In EduSPO4p mode the cipher match must also agree on
                        ' КодВидаДеятельности. The filter maps a null value to 0 on the plan side.
                        addition_plancmpt_select = " (IsNull(КодВидаДеятельности,0)=" & GetValueIsDBNull(cmpt_row.Item("КодВидаДеятельности")) & ")"
                    End If
                    ' For example, cipher "УК-1" with ООП code 5 yields "КодПлана=<plan> and
                    ' ШифрКомпетенции='УК-1' and (IsNull(КодООП,0)=0 or IsNull(КодООП,0)=5)", plus
                    ' the activity-kind clause when one is built.
                    Dim cur_plancmpt_rows() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодПлана=" & MyPlanRow.Код & " and ШифрКомпетенции='" & STrim(cmpt_row.ШифрКомпетенции) & "' and (IsNull(КодООП,0)=0 or IsNull(КодООП,0)=" & GetValueIsDBNull(cmpt_row.Item("КодООП")) & ")" & If(addition_plancmpt_select <> "", " AND " & addition_plancmpt_select, ""))
                    If cur_plancmpt_rows.Length > 0 Then
                        ' Only the first matching plan row is relinked to the source competency.
                        ' Its fields are copied here directly rather than through ImportCmptData,
                        ' so its Номер is kept.
                        Dim parent_plancmpt_row As dsSOLBEFEN.ПланыКомпетенцииRow = cur_plancmpt_rows(0)
                        ' The discipline links are looked up by the plan row's own Код before it
                        ' is relinked. They only decide whether ShowAllCmpt is turned on.
                        Dim parent_cmptdisc_rows() As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & parent_plancmpt_row.Код)
                        parent_plancmpt_row.КодКомпетенции = cmpt_row.Код
                        parent_plancmpt_row.Item("КодВидаДеятельности") = cmpt_row.Item("КодВидаДеятельности")
                        parent_plancmpt_row.Item("КодООП") = cmpt_row.Item("КодООП")
                        parent_plancmpt_row.Item("Наименование") = cmpt_row.Item("Наименование")
                        parent_plancmpt_row.Item("Удалена") = cmpt_row.Item("Удалена")
                        If parent_plancmpt_row.IsNull("Удалена") Then
                            parent_plancmpt_row.Item("Удалена") = False
                        End If
                        parent_plancmpt_row.Item("КодПлана") = MyPlanRow.Item("Код")
                        parent_plancmpt_row.Item("Вид") = cmpt_row.Item("Вид")
                        parent_plancmpt_row.Item("Источник") = cmpt_row.Item("Источник")
                        parent_plancmpt_row.Item("Категория") = cmpt_row.Item("Категория")
                        parent_plancmpt_row.Item("Тип") = cmpt_row.Item("Тип")
                        ' ShowAllCmpt is turned on when the competency has an activity kind and
                        ' the plan row already has discipline links.
                        If Not cmpt_row.IsКодВидаДеятельностиNull And parent_cmptdisc_rows.Length > 0 Then
                            ShowAllCmpt = True
                        End If
                        ' The child plan rows take the parent's new КодООП so that later ООП
                        ' filters treat the parent and its children alike.
                        For Each oop_plancmpt_row As dsSOLBEFEN.ПланыКомпетенцииRow In parent_plancmpt_row.GetПланыКомпетенцииRows
                            oop_plancmpt_row.Item("КодООП") = cmpt_row.Item("КодООП")
                        Next
                    Else
                        Dim is_find_plancpt As Boolean = False
                        ' With an empty filter, Select returns every row of ПланыКомпетенции.
                        ' Otherwise only rows of the matching activity kind are scanned.
                        For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(addition_plancmpt_select)
                            If plancmptrow.RowState = DataRowState.Deleted Then Continue For
                            Dim cpt1 = STrim(UCase(cmpt_row.ШифрКомпетенции))
                            Dim cpt2 = STrim(UCase(plancmptrow.ШифрКомпетенции))
                            ' For example, " ук - 1" and "УК-1" both become "УК-1" after trimming,
                            ' uppercasing and removing spaces, so they match.
                            cpt1 = Replace(cpt1, " ", "")
                            cpt2 = Replace(cpt2, " ", "")

                            If cpt2 IsNot Nothing AndAlso cpt1 IsNot Nothing AndAlso cpt2.Equals(cpt1) Then
                                ' A plan row is accepted when its ООП code equals the source's or
                                ' is 0. The first accepted row wins because of Exit For.
                                If (GetValueIsDBNull(plancmptrow("КодООП")) = GetValueIsDBNull(cmpt_row("КодООП"))) _
                                    OrElse (GetValueIsDBNull(plancmptrow("КодООП")) = 0) Then
                                    is_find_plancpt = True
                                    ImportCmptData(plancmptrow, cmpt_row)

                                    If Not plancmptrow.IsКодВидаДеятельностиNull AndAlso PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & plancmptrow.Код).Length > 0 Then
                                        ShowAllCmpt = True
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                        If Not is_find_plancpt Then
                            ' Passing Nothing makes ImportCmptData create and append a new plan
                            ' row that takes Номер from the source.
                            ImportCmptData(Nothing, cmpt_row)
                        End If
                    End If
                End If
                ' This runs for every top-level row once child rows exist and a mode is set. It
                ' also sets isCopyBackCmpt, so the indicator update runs even when the mode was
                ' chosen on an earlier call.
                If dt.Select("КодРодителя is not null").Length > 0 And TypeWorkIndicator <> 0 Then
                    isCopyBackCmpt = True
                    For Each cmpt_child_row As dsSOLBEFEN.КомпетенцииRow In dt.Select("КодРодителя=" & cmpt_row.Код)
                        Dim plancmpts_child As DataRow() = PlanDS.ПланыКомпетенции.Select("КодКомпетенции=" & cmpt_child_row.Код)
                        If plancmpts_child.Length > 0 Then
                            For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In plancmpts_child
                                ImportCmptData(plancmptrow, cmpt_child_row)
                            Next
                        Else
                            ' The parent's plan row is found by the КодКомпетенции that the tiers
                            ' above just set. If there is none, this child is skipped and no plan
                            ' row is created for it.
                            Dim curpcur_rows() As dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодПлана=" & MyPlanRow.Код & " and КодКомпетенции=" & cmpt_row.Код)
                            Dim plancmpt_child_finded As Boolean = False
                            If curpcur_rows.Length > 0 Then
                                For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & curpcur_rows(0).Код)
                                    ' Names are compared by uppercasing them, passing them through
                                    ' TrueStringShort, removing spaces and dropping one trailing
                                    ' period. For example, "Способен анализировать." and "способен
                                    ' анализировать" both become "СПОСОБЕНАНАЛИЗИРОВАТЬ".
                                    Dim cmpt1 = TrueStringShort(UCase(GetStrValueIsDBNull(cmpt_child_row("Наименование"))))
                                    Dim cmpt2 = TrueStringShort(UCase(GetStrValueIsDBNull(plancmptrow("Наименование"))))
                                    Dim cmptdisc_rows() As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & plancmptrow.Код)
                                    If cmpt1 <> "" Then
                                        cmpt1 = Replace(cmpt1, " ", "")
                                        If Right(cmpt2, 1) = "." Then cmpt2 = Left(cmpt2, cmpt2.Length - 1)
                                    End If
                                    If cmpt2 <> "" Then
                                        cmpt2 = Replace(cmpt2, " ", "")
                                        If Right(cmpt1, 1) = "." Then cmpt1 = Left(cmpt1, cmpt1.Length - 1)
                                    End If
                                    If cmpt2.Equals(cmpt1) Then
                                        plancmpt_child_finded = True
                                        ImportCmptData(plancmptrow, cmpt_child_row)
                                        If Not plancmptrow.IsКодВидаДеятельностиNull And cmptdisc_rows.Length > 0 Then
                                            ShowAllCmpt = True
                                        End If
                                        Exit For
                                    End If
                                Next
                                ' A child with no name match among the parent's plan children gets
                                ' a new plan row, linked by ImportCmptData to the parent's plan
                                ' row.
                                If Not plancmpt_child_finded Then
                                    ImportCmptData(Nothing, cmpt_child_row)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            ' Top-level plan rows whose КодКомпетенции no longer exists in the rebuilt Компетенции
            ' are deleted, children first. Rows with a null КодКомпетенции are kept. Select takes
            ' its snapshot before the loop, so the deletions do not disturb it.
            For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
                If Not plancmptrow.IsКодКомпетенцииNull Then
                    If PlanDS.Компетенции.FindByКод(plancmptrow.КодКомпетенции) Is Nothing Then
                        For Each child_plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In plancmptrow.GetПланыКомпетенцииRows
                            child_plancmptrow.Delete()
                        Next
                        plancmptrow.Delete()
                    End If
                End If
            Next
            ' Runs only in mode 2 on a plan that had no child rows before. Each top-level row
            ' copies its own cipher and number into the parent fields. Its discipline links are
            ' copied to the second and later children and then moved to the first child. For
            ' example, a parent linked to D1 and D2 with three children leaves every child with D1
            ' and D2 and the parent with no links.
            If Not has_plancmpt And TypeWorkIndicator = 2 Then
                For Each plancmptrow As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
                    plancmptrow("ШифрРодителя") = plancmptrow.ШифрКомпетенции
                    If Not plancmptrow.IsНомерNull Then
                        plancmptrow("НомерРодителя") = plancmptrow.Номер
                    End If
                    Dim parent_pcmptcode As Integer = 0
                    Dim parent_count As Integer = 0
                    For Each child_cmptpln_row As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & plancmptrow.Код)
                        parent_count += 1
                        If parent_count = 1 Then
                            parent_pcmptcode = child_cmptpln_row.Код
                        Else
                            For Each cmptdiscrow In plancmptrow.GetПланыКомпетенцииДисциплиныRows
                                Dim newcmptdiscrow = PlanDS.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
                                ' "Код" is passed to ImportDataRow in its list, and the copy is
                                ' then pointed at the current child before it is added.
                                ImportDataRow(cmptdiscrow, newcmptdiscrow, {"Код"}, False, False)
                                newcmptdiscrow.КодКомпетенции = child_cmptpln_row.Код
                                PlanDS.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(newcmptdiscrow)
                            Next
                        End If
                    Next
                    If parent_count > 0 Then
                        For Each cmptdiscrow In plancmptrow.GetПланыКомпетенцииДисциплиныRows
                            cmptdiscrow.КодКомпетенции = parent_pcmptcode
                        Next
                    End If
                Next
            End If
            PlanDS.EnforceConstraints = bEnforceConstraints
            If isCopyBackCmpt Then
                ' The indicator update runs only when child competencies were involved in this
                ' import.
                ModulPlan.UpdateIndicatorForCmpt(PlanDS, False)
            End If
        End If
        ' The success message depends only on dt having rows, not on how many matched. An empty dt
        ' shows the not-found text, with an empty cipher when there was no ООП row.
        If dt.Count > 0 Then
            MsgBox("Импорт компетенций выполнен успешно!", MsgBoxStyle.Information, "Сообщение")
        Else
            MsgBox("Не найдены компетенции для " & If(OOPRow Is Nothing, "", OOPRow.Шифр) & "!", MsgBoxStyle.Information, "Сообщение")
        End If
    End Sub

    ''' <summary>
    ''' Copies every column that ПланыКомпетенции shares with Компетенции onto pcmpt, skipping
    ''' unique columns and Номер. ПромежуточныйИндикатор and КритерииОценивания are also skipped
    ''' when the source value is empty, so existing text survives. Passing Nothing creates a new row
    ''' and forces the number to be copied.
    ''' </summary>
    Public Sub ImportCmptData(ByVal pcmpt As dsSOLBEFEN.ПланыКомпетенцииRow, ByVal cmpt As dsSOLBEFEN.КомпетенцииRow, Optional ByVal change_num As Boolean = False)
        Dim is_added As Boolean = False
        If pcmpt Is Nothing Then
            pcmpt = PlanDS.ПланыКомпетенции.NewПланыКомпетенцииRow()
            is_added = True
            change_num = True
        End If
        For Each column As DataColumn In PlanDS.ПланыКомпетенции.Columns
            If column.Unique Then Continue For
            If column.ColumnName = "Номер" Then Continue For
            If PlanDS.Компетенции.Columns(column.ColumnName) IsNot Nothing Then
                If (column.ColumnName = "ПромежуточныйИндикатор" OrElse column.ColumnName = "КритерииОценивания") AndAlso cmpt(column.ColumnName).ToString = "" Then Continue For
                pcmpt(column.ColumnName) = cmpt(column.ColumnName)
            End If
        Next
        ' A child competency needs a plan row for its parent, found by that parent's competency
        ' Код. When none exists the method exits before adding the row, so a new row is discarded.
        ' An existing row keeps the columns already copied but is not relinked.
        If Not cmpt.IsКодРодителяNull Then
            Dim parent_rows() = PlanDS.ПланыКомпетенции.Select("КодКомпетенции = " & cmpt.КодРодителя)
            If parent_rows.Length > 0 Then
                pcmpt.КодРодителя = parent_rows(0).Item("Код")
            Else
                Exit Sub
            End If
        End If
        pcmpt.КодКомпетенции = cmpt.Код
        pcmpt.Item("КодПлана") = MyPlanRow.Item("Код")
        If pcmpt.IsNull("Удалена") Then
            pcmpt.Item("Удалена") = False
        End If
        ' An existing plan row keeps its own numbering unless change_num is set or its Номер is
        ' null. New rows always take the source number.
        If change_num OrElse pcmpt.IsNull("Номер") Then
            pcmpt.Item("Номер") = cmpt.Item("Номер")
        End If
        If is_added Then
            PlanDS.ПланыКомпетенции.AddПланыКомпетенцииRow(pcmpt)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the user declines to overwrite or the target directory does not exist.
    ''' Otherwise it stamps the application, user and file name on the plan row and recalculates
    ''' hours and the GIA period before writing. Progress is reported at 1 and 10, and the overload
    ''' continues from 70.
    ''' </summary>
    Public Function SaveToFile(ByVal file_name As String) As Boolean
        If IO.File.Exists(file_name) AndAlso MsgBox("Файл " & file_name & " уже существует. Заменить?", MsgBoxStyle.YesNo, "Сохранение файла") = MsgBoxResult.No Then
            Return False
        End If
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(file_name)) Then
            MsgBox("Каталог " & IO.Path.GetDirectoryName(file_name) & " не существует." & ControlChars.CrLf & "Сохранение файла не выполнено!", MsgBoxStyle.Critical, "Ошибка")
            Return False
        End If
        Dim view_progr As Boolean = Not Progress Is Nothing
        Dim prog_mess As String = "Сохранение файла " & IO.Path.GetFileName(file_name)
        If view_progr Then
            Progress.Invoke(1, prog_mess)
        End If
        fFileName = file_name
        MyPlanRow.НомерВерсииПриложения = MyApplicationVersionNum
        MyPlanRow.ДатаВерсииПриложения = MyApplicationVersionDate
        MyPlanRow.ИмяПриложения = MyApplicationName
        MyPlanRow.НомерПользователя = Main.UserNum
        MyPlanRow.ИмяПользователя = Main.UserName
        MyPlanRow.ИмяФайла = FileName
        ModulPlan.UpdateHoursOstIzuchAll()
        MyWS.CorrectionPeriodGIA()
        If view_progr Then
            Progress.Invoke(10, prog_mess)
        End If
        Return SaveToFile(file_name, Nothing, view_progr)
    End Function

    ''' <summary>
    ''' The PlAppInfo built on the first call is passed to every retry, so all retries carry the
    ''' first attempt's time. If MyWS.SaveToFile returns False, the result is False with no message.
    ''' </summary>
    Private Function SaveToFile(ByVal file_name As String, ByVal appi As PlAppInfo, ByRef view_progr As Boolean) As Boolean
        If appi Is Nothing Then
            appi = New PlAppInfo(FileAppInfo.CrAppVer, FileAppInfo.CrWrite, MyApplicationVersionNum,
                                           MinVersionNum, Title.RUPText, FileAppInfo.LastName, FileAppInfo.LastWrite, FileName, Date.Now)
        End If
        ' The backup is made only after the main file is written. UnauthorizedAccessException,
        ' thrown directly or as the inner exception, ends the save without offering a retry. Any
        ' other error lets the user retry recursively as often as they choose.
        Try
            If MyWS.SaveToFile(file_name, appi) Then
                If view_progr Then
                    Progress(70, "Сохранение резервной копии...")
                End If
                ReserveSave(file_name)
                If view_progr Then
                    Progress(100, "Сохранение успешно завершено")
                End If
                MsgBox("Сохранение файла " & file_name & " успешно выполнено", MsgBoxStyle.Information, "Сообщение")
                Return True
            End If
        Catch ex As Exception
            If ex.GetType() Is GetType(UnauthorizedAccessException) OrElse
                ex.InnerException IsNot Nothing AndAlso ex.InnerException.GetType() Is GetType(UnauthorizedAccessException) Then
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If MessageBox.Show(ex.Message & ControlChars.CrLf &
                  ControlChars.CrLf & "Сохранить повторно?", "Ошибка", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                Return SaveToFile(file_name, appi, view_progr)
            End If
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does nothing when PostPath is empty. All errors are swallowed, so a failed backup never
    ''' affects the main save's result.
    ''' </summary>
    Public Sub ReserveSave(ByVal fn As String)
        Try
            If PostPath = "" Then Exit Sub
            ' Inserts a "[yyyyMMdd_HH-mm-ss]" stamp between the name and the extension given by
            ' FileExt(-1). Saves made in different seconds therefore never overwrite each other's
            ' backups.
            fn = IO.Path.GetFileName(fn).Replace(FileExt(-1), "") & "[" &
                Date.Now.ToString("yyyyMMdd_HH-mm-ss") & "]" & FileExt(-1)
            Dim save_dir As String = IO.Path.Combine(PostPath, "Plany")
            If Not IO.Directory.Exists(save_dir) Then
                IO.Directory.CreateDirectory(save_dir)
            End If
            MyWS.SaveToFile(IO.Path.Combine(save_dir, fn), New PlAppInfo(FileAppInfo.CrAppVer, FileAppInfo.CrWrite, MyApplicationVersionNum,
                                                       MinVersionNum, Title.RUPText, FileAppInfo.LastName, FileAppInfo.LastWrite, fn, Date.Now))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For each level from 1 to CountLevel, rows flagged IsNotEmpty=false are used to find
    ''' ПланыСтроки rows by their ID key, and those rows are deleted. IDs with no matching row are
    ''' ignored.
    ''' </summary>
    Public Sub DeleteEmptyInfo()
        For Level = 1 To CountLevel
            For Each row As DataRow In ModulPlan(Level).Select("IsNotEmpty=false")
                Dim delrow = PlanDS.ПланыСтроки.Rows.Find(row.Item("ID"))
                If Not delrow Is Nothing Then
                    delrow.Delete()
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the two ModulPlan steps in this order: FillVDforPlan first, then InitEmpyRazd.
    ''' </summary>
    Public Sub InitEmptyInfo()
        ModulPlan.FillVDforPlan()
        ModulPlan.InitEmpyRazd(True, True)
    End Sub

End Class
