' Builds one copy of the plan as either a PDF file or an Excel workbook. Each selected section
' prints itself into a temporary Sheets folder under a fixed file name, and the merge step then
' reads those same names in its own fixed order to build the single output file. That file is
' copied to CopyPath, or under flagMELRADEX to a dated index folder whose CSV index gains an
' entry, and the temporary folder is deleted afterwards. Throughout, num and numAll drive the
' progress bar, hidemode suppresses dialogs, and pu, when set, receives every section error.
' Sections switch TabMain to their own tab, and the tab that was selected at the start is restored
' before merging.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.Utils.Serializing
Imports UPVODLL.Main
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports MMIS
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.model
Imports DevExpress.XtraPrinting
Imports System.IO

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints each selected section into Copy_&lt;MyFN&gt;\Sheets under CopyPath and merges them
    ''' into Copy_&lt;MyFN&gt;\&lt;MyFN&gt; with the chosen extension. It then copies that file to
    ''' CopyPath, or under flagMELRADEX to an index folder below it, and deletes the temporary folder.
    ''' CopyT 1 gives Excel and 2 gives PDF. With type_copy 1 the content is at most the title and
    ''' the schedule. Returns error or warning text, which is empty on success unless a warning was
    ''' collected.
    ''' </summary>
    Private Function ExportPDForExcel(ByVal CopyT As Integer, ByVal CopyPath As String, ByVal MyFN As String, prof As String, FileTitle As String, options As CElementsForPrint, Optional type_copy As Integer = 0) As String 'CopyT:1-Excel,2-PDF
        'MyFN - Название файла копии
        'Системные копии:
        'type_copy=0 - Титул, план, ОПстуктура..., факультативные копии, error: Src-файлы не удалены -> OK
        'type_copy=1 - Приложение к договору: График, Учебный план, Приложение.  error: Src-файлы удалены -> Error
        Dim WbE As IWorkbook
        Dim str As String = ""
        ' When NotLegalMsg reports true for myRUP.IsLegal, no folder is created and the same text
        ' goes back to the caller as the error string.
        If NotLegalMsg(myRUP.IsLegal, "Создание копии недоступно.") Then Return "Создание копии недоступно."

        str = ""

        ' Prefix of every progress message; each stage appends "/" and its section name, e.g.
        ' "Создание PDF-копии.../График".
        Dim TransSheet As String = "Создание " & If(CopyT = 1, "Excel", "PDF") & "-копии..."

        ' Any CopyT other than 2 keeps ".xls" here; the Excel branch may still switch it to
        ' ".xlsx" after saving, so the final file name follows the format actually written.
        Dim TypeCN = ".xls"
        If CopyT = 2 Then
            TypeCN = ".pdf"
        End If
        ' A non-empty profile becomes a suffix, so MyFN "Plan" with prof "P1" becomes "Plan_P1";
        ' an empty prof leaves MyFN unchanged.
        MyFN &= If(prof <> "", "_" + prof, "")


        '** Проверка наличия ошибки с длинной пути файла копии
        Dim strLength As Integer = Path.Combine(CopyPath, "Copy_" + MyFN + "\" + MyFN + TypeCN).Length
        ' MyFN occurs twice in the full path, as the Copy_ folder name and as the file name, so
        ' the room left after CopyPath is halved between them. With CopyPath 100 characters long,
        ' strLength becomes (240 - 100) / 2 = 70 and MyFN is cut to its first 61 characters. The
        ' "/" gives a Double that is rounded to Integer on assignment.
        If strLength > 240 Then
            strLength = (240 - CopyPath.Length) / 2
            ' Below 10 characters there is no room for a usable name, so the export stops here
            ' before any folder has been created.
            If strLength < 10 Then
                str = "Копия не может быть создана. Слишком длинный путь! Обратитесь к специалисту тех. поддержки."
                If Not hidemode Then
                    Windows.Forms.MessageBox.Show(str, "Ошибка", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                Return str
            End If
            ' The nine characters held back make room for the "~prof~counter" tail. cntCut is
            ' shared across calls and grows on every cut, so two long names that share their first
            ' characters still end in different files.
            MyFN = MyFN.Substring(0, strLength - 9) + "~" & prof & "~" & cntCut
            cntCut += 1
        End If
        '* Проверка наличия ошибки с длинной пути файла копии - КОНЕЦ

        Dim strPath = System.IO.Path.Combine(CopyPath, "Copy_" + MyFN)
        If Not System.IO.Directory.Exists(strPath) Then
            System.IO.Directory.CreateDirectory(strPath)
        End If

        ' The merged file is first saved inside the temporary folder and only later copied out to
        ' its final place.
        Dim PathN = strPath + "\" + MyFN + TypeCN
        ' One file per section is written here. The names used when printing (sheetTitle,
        ' sheetGYP, ...) must match the names the merge step looks for, or that section is
        ' silently left out.
        Dim PathSheet = System.IO.Path.Combine(strPath, "Sheets")
        If Not System.IO.Directory.Exists(PathSheet) Then
            System.IO.Directory.CreateDirectory(PathSheet)
        End If

        ' Saved because most sections below switch TabMain to their own tab before printing; it is
        ' put back after the last section.
        Dim TabCurr As TabPage = TabMain.SelectedTab

        '*** Заголовки вкладок для объединения таблиц в одной книге
        Dim num As Integer = 1 ' Номер текущего этапа работы с печатной формой
        ' Progress for stage num is num * 100 / numAll. With options.Count 4, numAll is 5, so the
        ' title shows 20% and the next printed section 40%.
        Dim numAll As Integer = options.Count + 1 ' Количество этапов работы с печатной формой

        'Titul---------
        If options.PrintAll Or options.PrintTitle Then
            ' The title keeps num at 1. Unlike most sections it is not inside a Try, so an
            ' exception from this print reaches the caller. It is also the only section that
            ' receives type_copy.
            StatusProgress(num * 100 / numAll, TransSheet & "/Титул", 1)
            DesRUP.DTitle.Print(True, CopyT, PathSheet + "\sheetTitle" + TypeCN, type_copy)
        End If


        ' Under flagMELRADEX the schedule is printed only for type_copy 1, whatever the options say.
        ' Otherwise it follows the options.
        If Not myRUP.flagMELRADEX Then
            'Gyp-----------
            If options.PrintAll Or options.PrintGYP Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/График", 1)
                ' A failing section is reported, with a dialog unless hidemode and through pu when
                ' it is set, and the export carries on. The merge adds only files that exist, so
                ' the missing section simply does not appear.
                Try
                    DesRUP.DGYP.Print(True, CopyT, PathSheet + "\sheetGYP" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела График", MsgBoxStyle.Information, "Предупреждение")
                    ' pu receives the percentage as an Integer, the stage text and the error
                    ' message; the same call shape is repeated for every section.
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/График", "Ошибка при копировании раздела График")
                End Try
            End If
        Else
            ' The flagMELRADEX path prints the schedule only for contract appendices (type_copy 1)
            ' and ignores the options entirely.
            If type_copy = 1 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/График", 1)
                Try
                    DesRUP.DGYP.Print(True, CopyT, PathSheet + "\sheetGYP" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела График", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/График", "Ошибка при копировании раздела График")
                End Try
            End If
        End If

        ' The OP structure is printed only for plans with EduSPO4p, and only for type_copy 0.
        If myRUP.EduSPO4p Then


            'Структура ОП-----------
            If options.PrintAll Or options.PrintOPStruct Then
                If type_copy = 0 Then
                    Try
                        num += 1
                        StatusProgress(num * 100 / numAll, TransSheet & "/Структура ОП", 1)
                        ' FillData runs before Print so the designer prints current data rather
                        ' than whatever its grid last held.
                        DesRUP.DOPStruct.FillData()
                        DesRUP.DOPStruct.Print(True, CopyT, PathSheet + "\sheetOPStruct" & TypeCN)
                    Catch ex As Exception
                        If Not hidemode Then MsgBox("Ошибка при копировании раздела Структура ОП", MsgBoxStyle.Information, "Предупреждение")
                        If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Структура ОП", "Ошибка при копировании раздела Структура ОП")
                    End Try
                End If
            End If

        End If

        If options.PrintAll Or options.PrintPlanSvod Then
            ' This and every later section print only for type_copy 0, so a type_copy 1 copy holds
            ' at most the title and the schedule.
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/ПланСвод", 1)
                ' The summary plan is printed from the plan tab. When the form is hidden, it is
                ' shown minimized and TabPlanEnter is called so that tab is loaded, and it is
                ' hidden again afterwards.
                If Not TabMain.SelectedTab.Name = tpNewPlan.Name Then TabMain.SelectedTab = tpNewPlan
                Dim mflag As Boolean = False
                If Not Me.Visible Then
                    mflag = True
                    Me.WindowState = FormWindowState.Minimized
                    Me.Visible = True
                    TabPlanEnter()
                End If
                ' Empty rows are hidden only for the duration of the print. This block has no Try,
                ' so an exception here leaves VisEmptyRows False and reaches the caller.
                DesRUP.DPlanModule.VisEmptyRows = False
                ' In Excel mode this section writes a ".xlsx" file rather than TypeCN; the same
                ' holds for the plan, the educational-part and the practical-training files.
                DesRUP.DPlanModule.PrintPlanSvod(False, CopyT, PathSheet + "\sheetSPlan" & If(CopyT = 1, ".xlsx", TypeCN))
                DesRUP.DPlanModule.VisEmptyRows = True
                If mflag Then
                    Me.Visible = False
                End If
            End If
        End If


        'Сводный план
        If options.PrintAll Or options.PrintPlan Then

            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/План", 1)

                ' mflag is declared outside the Try so the Catch can tell whether it made the form
                ' visible and must hide it again.
                Dim mflag As Boolean = False
                Try
                    If Not TabMain.SelectedTab.Name = tpNewPlan.Name Then TabMain.SelectedTab = tpNewPlan
                    If Not Me.Visible Then
                        mflag = True
                        Me.WindowState = FormWindowState.Minimized
                        Me.Visible = True
                        TabPlanEnter()
                    End If
                    DesRUP.DPlanModule.VisEmptyRows = False
                    DesRUP.DPlanModule.Print(False, CopyT, PathSheet + "\sheetPlan" & If(CopyT = 1, ".xlsx", TypeCN), False)
                    DesRUP.DPlanModule.VisEmptyRows = True

                    If mflag Then
                        Me.Visible = False
                    End If
                Catch ex As Exception
                    ' On failure the Catch restores VisEmptyRows and visibility first, so a failed
                    ' plan print leaves the plan tab as it was before the export.
                    DesRUP.DPlanModule.VisEmptyRows = True
                    If mflag Then
                        Me.Visible = False
                    End If
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела План", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/План", "Ошибка при копировании раздела План")

                End Try

            End If
        End If

        ' ПОУ.П.Д.3. Образовательной деятельности
        If myRUP.asAspFGT2022 Then
            If options.PrintAll Or options.PrintPlanEduPart Then
                If type_copy = 0 Then
                    Try
                        num += 1
                        StatusProgress(num * 100 / numAll, TransSheet & "/План образовательной деятельности", 1)
                        If Not TabMain.SelectedTab.Name = tpNewPlan.Name Then TabMain.SelectedTab = tpNewPlan
                        ' Unlike the two plan sections above, the form is not made visible here;
                        ' only TabPlanEnter is called when it is hidden.
                        If Not Me.Visible Then
                            TabPlanEnter()
                        End If
                        DesRUP.DPlanModule.VisEmptyRows = False
                        ' The summary is printed again, to "SPlan", only when PrintAll is off and
                        ' not both PlanSvod and Plan were chosen. For example, PrintAll False,
                        ' PrintPlanSvod True and PrintPlan False make the condition True.
                        If (Not options.PrintAll) And Not (options.PrintPlanSvod And options.PrintPlan) Then
                            DesRUP.DPlanModule.PrintPlanSvod(False, CopyT, PathSheet + "\SPlan" & TypeCN)
                        End If

                        ' Same call as the plan section except for the last argument, which is
                        ' True here and False there; the output goes to sheetEduPart.
                        DesRUP.DPlanModule.Print(False, CopyT, PathSheet + "\sheetEduPart" & If(CopyT = 1, ".xlsx", TypeCN), True)
                        DesRUP.DPlanModule.VisEmptyRows = True

                    Catch ex As Exception
                        If Not hidemode Then MsgBox("Ошибка при копировании раздела План образовательной деятельности", MsgBoxStyle.Information, "Предупреждение")
                        If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/План образовательной деятельности", "Ошибка при копировании раздела План образовательной деятельности")
                    End Try
                End If
            End If
        End If

        If myRUP.asAspFGT2022 Then
            If options.PrintAll Or options.PrintPlanNIPart Then
                If type_copy = 0 Then
                    Try
                        num += 1
                        StatusProgress(num * 100 / numAll, TransSheet & "/План научной деятельности", 1)

                        ' The research tab is selected before FillData and Print, matching the
                        ' order used for the other tab-bound sections.
                        If Not TabMain.SelectedTab.Name = tpNIRAsp.Name Then TabMain.SelectedTab = tpNIRAsp

                        DesRUP.DNIRAsp.FillData()
                        DesRUP.DNIRAsp.Print(True, CopyT, PathSheet + "\sheetNIPart" & TypeCN)

                    Catch ex As Exception
                        If Not hidemode Then MsgBox("Ошибка при копировании плана научной деятельности", MsgBoxStyle.Information, "Предупреждение")
                        If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/План научной деятельности", "Ошибка при копировании плана научной деятельности")
                    End Try
                End If
            End If

        End If


        'Практическая подготовка
        If options.PrintAll Or options.PrintPrPrep Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Практическая подготовка", 1)
                Try
                    ' The practical training designer prints with False as its first argument,
                    ' like the plan prints, while most other sections pass True.
                    If Not TabMain.SelectedTab.Name = tpPrPreparing.Name Then TabMain.SelectedTab = tpPrPreparing
                    DesRUP.DPrPreparing.Print(False, CopyT, PathSheet + "\sheetPrPrep" & If(CopyT = 1, ".xlsx", TypeCN))
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Практическая подготовка", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Практическая подготовка", "Ошибка при копировании раздела Практическая подготовка")
                End Try
            End If
        End If

        'Переаттестация дисциплин--------------
        If myRUP.Settings.Sokr Or myRUP.Settings.Indiv Then
            If type_copy = 0 Then
                If options.PrintAll Or options.PrintReduceTbl Then
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Вкладка Переаттестовано", 1)
                    Try
                        If Not TabMain.SelectedTab.Name = tpPerezachet.Name Then TabMain.SelectedTab = tpPerezachet
                        ' FillData(True) refreshes the table before printing so that the sheet
                        ' reflects the current plan.
                        Designer.DReduceNew.FillData(True)
                        Designer.DReduceNew.Print(True, CopyT, PathSheet + "\sheetReduce" & TypeCN)
                    Catch ex As Exception
                        If Not hidemode Then MsgBox("Ошибка при копировании раздела Переаттестовано", MsgBoxStyle.Information, "Предупреждение")
                        If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Переаттестовано", "Ошибка при копировании раздела Переаттестовано")
                    End Try
                End If
            End If
        End If

        'Список компетенций------------
        If ListTabPages.Contains(etpCompetence) And (options.PrintAll Or options.PrintCmpt) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Список компетенций", 1)
                Try
                    ' The list is refilled and its subtab shown in every case except one: the plan
                    ' has more than one profile, AllProfil is False, and the user is already on
                    ' tabpCmptMng. In that case the data already loaded there is printed as it
                    ' stands.
                    If Not myRUP.PlanDS.ПланыПрофили.Count > 1 OrElse options.AllProfil = True OrElse TabMain.SelectedTab.Name <> "tpCompetence" OrElse (TabMain.SelectedTab.Name = "tpCompetence" AndAlso tabCmpt.SelectedTab.Name <> "tabpCmptMng") Then
                        TabMain.SelectedTab = tpCompetence
                        tabCmpt.SelectedTab = tabCmpt.TabPages("tabpCmptMng")
                        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
                    End If
                    DesRUP.DCmpt.PrintCmpt(True, CopyT, PathSheet + "\sheetCmptList" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Список компетенций", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Список компетенций", "Ошибка при копировании раздела Список компетенций")
                End Try
            End If
        End If
        'Распределение компетенций по дисциплинам
        If ListTabPages.Contains(etpCompetence) And (options.PrintAll Or options.PrintCmptDistr) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Распределение компетенций", 1)
                Try
                    ' Same test as the list section, but for tabpCmptDisc. Here the data is filled
                    ' before the tabs are switched, whereas the list section switches first and
                    ' fills afterwards.
                    If Not myRUP.PlanDS.ПланыПрофили.Count > 1 OrElse options.AllProfil = True OrElse TabMain.SelectedTab.Name <> "tpCompetence" OrElse (TabMain.SelectedTab.Name = "tpCompetence" AndAlso tabCmpt.SelectedTab.Name <> "tabpCmptDisc") Then
                        DesRUP.DCmpt.FillDataForDisc()
                        TabMain.SelectedTab = tpCompetence
                        tabCmpt.SelectedTab = tabCmpt.TabPages("tabpCmptDisc")
                    End If
                    DesRUP.DCmpt.PrintDistr(True, CopyT, PathSheet + "\sheetCmptDD" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Распределение компетенций", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Распределение компетенций", "Ошибка при копировании раздела Распределение компетенций")
                End Try
            End If
        End If

        'Профстандарты
        If ListTabPages.Contains(etpCompetence) And (options.PrintAll Or options.PrintCmptPS) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Проф.стандарты", 1)
                Try
                    ' And binds tighter than Or, so the data is refilled unless the PS subtab of
                    ' the competence tab is already open. Unlike the two sections above, this test
                    ' does not check the profile count or AllProfil.
                    If (TabMain.SelectedTab.Name <> "tpCompetence") Or TabMain.SelectedTab.Name = "tpCompetence" And tabCmpt.SelectedTab.Name <> "tabpCmptPS" Then
                        DesRUP.DCmpt.FillDataCmptPS(True)
                        TabMain.SelectedTab = tpCompetence
                        tabCmpt.SelectedTab = tabCmpt.TabPages("tabpCmptPS")
                    End If
                    DesRUP.DCmpt.PrintPS(True, CopyT, PathSheet + "\sheetCmptPS" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Проф.стандарты", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Проф.стандарты", "Ошибка при копировании раздела Проф.стандарты")
                End Try
            End If
        End If

        'Соотнесение пройф.стандартов с компетенциями
        If ListTabPages.Contains(etpCompetence) And (options.PrintAll Or options.PrintPSCmpt) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Компетенции-Проф.стандарты", 1)
                Try
                    ' Same rule as the previous section, with tabpPSCmpt as the subtab that allows
                    ' printing without a refill.
                    If ((TabMain.SelectedTab.Name <> "tpCompetence") Or (TabMain.SelectedTab.Name = "tpCompetence" And tabCmpt.SelectedTab.Name <> "tabpPSCmpt")) Then
                        DesRUP.DCmpt.FillDataForPSCmpt(myRUP.ShowAllCmpt)
                        TabMain.SelectedTab = tpCompetence
                        tabCmpt.SelectedTab = tabCmpt.TabPages("tabpPSCmpt")
                    End If
                    DesRUP.DCmpt.PrintPSCmpt(True, CopyT, PathSheet + "\sheetPSCmpt" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Компетенции-Проф.стандарты", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Компетенции-Проф.стандарты", "Ошибка при копировании раздела Компетенции-Проф.стандарты")
                End Try
            End If
        End If

        'Курсы
        If ListTabPages.Contains(etpCourse) And (options.PrintAll Or options.PrintCourses) Then
            If type_copy = 0 Then
                ' The progress step is raised before FillData. FillData sits outside the Try, so a
                ' failure while filling reaches the caller instead of being reported as a section
                ' error.
                num += 1 : StatusProgress(num * 100 / numAll, TransSheet & "/Курсы", 1)
                DesRUP.DCourse.FillData()
                Try
                    ' The merge steps read files named sheetCourse followed by a course number
                    ' from 1 to myRUP.CountC, not the plain name passed here.
                    Designer.DCourse.Print(False, CopyT, PathSheet + "\sheetCourse" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Курсы", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Курсы", "Ошибка при копировании раздела Курсы")
                End Try
            End If
        End If

        If ListTabPages.Contains(etpKP) And (options.PrintAll Or options.PrintKP) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Курсовые", 1)
                Try
                    DesRUP.DKP.FillData()
                    DesRUP.DKP.Print(True, CopyT, PathSheet + "\sheetKP" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Курсовые", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Курсовые", "Ошибка при копировании раздела Курсовые")
                End Try

            End If
        End If

        'Спец----------
        If ListTabPages.Contains(etpSpec) And (options.PrintAll Or options.PrintSpec) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Спец.", 1)
                Try
                    DesRUP.DSpec.FillData()
                    DesRUP.DSpec.Print(True, CopyT, PathSheet + "\sheetSpec" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Спец", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Спец", "Ошибка при копировании раздела Спец")
                End Try
            End If
        End If

        'ГИА--------------
        If ListTabPages.Contains(etpIGA) And (options.PrintAll Or options.PrintIGA) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/ГИА", 1)
                Try
                    ' Masters plans (EduMag) fill and print GEK and the final exams (Vex), while
                    ' all other plans fill and print GAK and GEK. All fills run before any print
                    ' inside one Try, so an error in any of them skips every remaining IGA print.
                    If Not myRUP.EduMag Then
                        DesRUP.DIGAGAK.FillData(True)
                    End If
                    'ДГЭ
                    DesRUP.DIGAGEK.FillData(True)
                    If myRUP.EduMag Then
                        DesRUP.DIGAVex.FillData(True)
                    End If
                    If Not myRUP.EduMag Then
                        DesRUP.DIGAGAK.Print(True, CopyT, PathSheet + "\sheetGAK" & TypeCN)
                    End If
                    'ДГЭ
                    DesRUP.DIGAGEK.Print(True, CopyT, PathSheet + "\sheetGEK" & TypeCN)
                    If myRUP.EduMag Then
                        DesRUP.DIGAVex.Print(True, CopyT, PathSheet + "\sheetVex" & TypeCN)
                    End If
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела ГИА", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/ГИА", "Ошибка при копировании раздела ГИА")
                End Try
            End If
        End If

        'Практики-----------
        If ListTabPages.Contains(etpPractices) And (options.PrintAll Or options.PrintPractices) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Практики", 1)
                Try
                    If Not TabMain.SelectedTab.Name = tpPractices.Name Then TabMain.SelectedTab = tpPractices
                    ' Practice data is refilled only when the form is hidden; when it is visible,
                    ' whatever the practices tab already holds is printed.
                    If Not Me.Visible Then DesRUP.DPractice.FillData(False)
                    DesRUP.DPractice.Print(True, CopyT, PathSheet + "\sheetPractices" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Практики", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Практики", "Ошибка при копировании раздела Практики")
                End Try
            End If
        End If

        'Тех.карта---------
        If ListTabPages.Contains(etpPivotTbl) And (options.PrintAll Or options.PrintPivotTbl) Then
            If type_copy = 0 Then
                num += 1
                StatusProgress(num * 100 / numAll, TransSheet & "/Свод", 1)
                Try
                    ' The pivot table is filled immediately before printing, as are the
                    ' course-work and specialization sections above.
                    DesRUP.DPivotTbl.FillData()
                    DesRUP.DPivotTbl.Print(True, CopyT, PathSheet + "\sheetPivotTable" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Свод", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Свод", "Ошибка при копировании раздела Свод")
                End Try
            End If
        End If

        'нормы
        If ListTabPages.Contains(etpNorms) Then
            If (options.PrintAll Or options.PrintNorms) Then
                If type_copy = 0 Then
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Нормы", 1)
                    Try
                        DesRUP.DNorm.Print(True, CopyT, PathSheet + "\sheetNorms" & TypeCN)
                    Catch ex As Exception
                        If Not hidemode Then MsgBox("Ошибка при копировании раздела Нормы", MsgBoxStyle.Information, "Предупреждение")
                        If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Нормы", "Ошибка при копировании раздела Нормы")
                    End Try
                End If
            End If
        End If

        ' The department, diagram, note and classroom sections depend only on the options and
        ' type_copy, not on ListTabPages.
        If options.PrintAll Or options.PrintKaf Then
            If type_copy = 0 Then
                Try
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Кафедры", 1)
                    DesRUP.DKaf.Print(True, CopyT, PathSheet + "\sheetKaf" & TypeCN)

                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Кафедры", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Кафедры", "Ошибка при копировании раздела Кафедры")
                End Try
            End If
        End If


        'диаграмма
        If options.PrintAll Or options.PrintCD Then
            If type_copy = 0 Then
                Try
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Диаграмма", 1)
                    Designer.DDiagramm.FillData()
                    Designer.DDiagramm.Print(True, CopyT, PathSheet + "\sheetDiag" & TypeCN)

                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Диаграмма", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Диаграмма", "Ошибка при копировании раздела Диаграмма")
                End Try
            End If
        End If

        'Примечание
        If options.PrintAll Or options.PrintNote Then
            If type_copy = 0 Then
                Try
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Примечание", 1)
                    ' The note and the classrooms are printed by user controls on the form rather
                    ' than by DesRUP designers; the file names still follow the sheet pattern.
                    UcNote1.PrintNote(True, CopyT, PathSheet + "\sheetNote" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Примечание", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Примечание", "Ошибка при копировании раздела Примечание")
                End Try
            End If
        End If

        'аудитории 
        If options.PrintAll Or options.PrintAuds Then
            If type_copy = 0 Then
                Try
                    num += 1
                    StatusProgress(num * 100 / numAll, TransSheet & "/Кабинеты", 1)
                    UcAuds1.Print(True, CopyT, PathSheet + "\sheetAuds" & TypeCN)
                Catch ex As Exception
                    If Not hidemode Then MsgBox("Ошибка при копировании раздела Кабинеты", MsgBoxStyle.Information, "Предупреждение")
                    If Not pu Is Nothing Then pu(CInt(num * 100 / numAll), TransSheet & "/Кабинеты", "Ошибка при копировании раздела Кабинеты")
                End Try

            End If
        End If

        '*** Заголовки вкладок для объединения таблиц в одной книге - КОНЕЦ
        If (Not TabCurr Is Nothing) And (TabMain.SelectedTab Is Nothing OrElse Not TabMain.SelectedTab.Equals(TabCurr)) Then TabMain.SelectedTab = TabCurr

        StatusProgress(95, TransSheet & "/Сохранение файла", 1)

        ' Pages are appended in the order of the calls below, which is not the print order; for
        ' example, courses come after the competence sheets, and practical training and
        ' re-certification follow the courses.
        If CopyT = 2 Then 'Это для пдф 
            Dim doc2 As New PdfSharp.Pdf.PdfDocument
            ' A supplied FileTitle PDF replaces the printed title page. A printed sheetTitle is
            ' used only when FileTitle is empty or does not exist.
            If FileTitle <> "" And IO.File.Exists(FileTitle) Then
                Try
                    CopyPagesPDF(doc2, FileTitle)
                Catch ex As Exception
                    ' A title that cannot be merged aborts the whole copy. Both temporary folders
                    ' are deleted and the error text is returned without copying anything to
                    ' CopyPath.
                    str = "Во время внедрения файла Титула произошла ошибка." & vbCrLf & "Убедитесь, что внедряемый pdf-файл соответствует формату PDF/A." & vbCrLf &
                                            "Большинство программ для работы с pdf имеют настройки совместимости сохраняемых файлов с форматом PDF/A." & vbCrLf &
                                             "Необходимую информацию можно получить в справочном руководстве используемой Вами программы." & vbCrLf & "Выгрузка копии прервана."
                    If Not hidemode Then
                        Windows.Forms.MessageBox.Show(str, "Ошибка", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

                    End If
                    If Not pu Is Nothing Then pu(95, TransSheet & "/Ошибка", str)
                    System.IO.Directory.Delete(PathSheet, True)
                    System.IO.Directory.Delete(strPath, True)
                    StatusProgress(100, "", 2)
                    Return str
                End Try
            ElseIf IO.File.Exists(PathSheet + "\sheetTitle" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetTitle" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetGYP" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetGYP" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetOPStruct" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetOPStruct" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetSPlan" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetSPlan" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetPlan" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetPlan" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetEduPart" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetEduPart" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetNIPart" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetNIPart" & TypeCN)
            End If

            If IO.File.Exists(PathSheet + "\sheetCmptList" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetCmptList" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetCmptDD" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetCmptDD" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetCmptPS" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetCmptPS" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetPSCmpt" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetPSCmpt" & TypeCN)
            End If

            ' One file per course is checked, from sheetCourse1 up to sheetCourse<CountC>; numbers
            ' with no file are skipped.
            For ii As Integer = 1 To myRUP.CountC
                If IO.File.Exists(PathSheet + "\sheetCourse" & ii & TypeCN) Then
                    CopyPagesPDF(doc2, PathSheet + "\sheetCourse" & ii & TypeCN)
                End If
            Next
            If IO.File.Exists(PathSheet + "\sheetPrPrep" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetPrPrep" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetReduce" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetReduce" & TypeCN)
            End If

            If IO.File.Exists(PathSheet + "\sheetPractices" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetPractices" & TypeCN)
            End If

            If IO.File.Exists(PathSheet + "\sheetKP" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetKP" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetPivotTable" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetPivotTable" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetGAK" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetGAK" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetGEK" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetGEK" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetVex" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetVex" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetSpec" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetSpec" & TypeCN)
            End If

            If IO.File.Exists(PathSheet + "\sheetNorms" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetNorms" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetKaf" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetKaf" & TypeCN)
            End If

            If IO.File.Exists(PathSheet + "\sheetDiag" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetDiag" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetAuds" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetAuds" & TypeCN)
            End If
            If IO.File.Exists(PathSheet + "\sheetNote" & TypeCN) Then
                CopyPagesPDF(doc2, PathSheet + "\sheetNote" & TypeCN)
            End If

            ' The merged PDF is saved inside the temporary folder as PathN and copied out further
            ' down.
            doc2.Save(PathN)
        ElseIf CopyT = 1 Then 'Это для ексель
            ' sheetHeaders is passed to GetNewWorkbook and disposed only after the workbook has
            ' been saved.
            Dim sheetHeaders As frmSHeet = Nothing
            WbE = GetNewWorkbook(sheetHeaders)
            Dim wsT As Worksheet
            ' CopyPagesExcel takes the section path without an extension plus the sheet name. A
            ' Nothing result is treated as "section absent", and that sheet's corrections are
            ' skipped.
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetTitle", "Титул")
            If Not wsT Is Nothing Then
                DesRUP.DTitle.CorrectExcelPage(wsT, Nothing, True)
                wsT = Nothing
            End If

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetGYP", "График")
            If Not wsT Is Nothing Then
                DesRUP.DGYP.CorrectExcelPage(wsT, False)
                wsT = Nothing
            End If
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetOPStruct", "Структура ОП")
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetSPlan", "ПланСвод")
            If Not wsT Is Nothing Then
                ' Row heights are fitted first, so the height checks further down use the final
                ' row size. Markers in the first two columns are then handled: "w" is cleared,
                ' while "i", "o" and "io" each become a matching resource picture placed at the
                ' cell, with the text cleared.
                For it = 0 To wsT.Rows.LastUsedIndex
                    wsT.Rows(it).AutoFit()
                    For jt = 0 To 1
                        If wsT.Cells(it, jt).Value.ToString = "w" Then
                            wsT.Cells(it, jt).Value = ""
                        ElseIf wsT.Cells(it, jt).Value.ToString = "i" Or wsT.Cells(it, jt).Value.ToString = "o" Or wsT.Cells(it, jt).Value.ToString = "io" Then
                            Dim picture As Picture
                            Dim val As String = wsT.Cells(it, jt).Value.ToString
                            If val = "i" Then
                                picture = wsT.Pictures.AddPicture(My.Resources.invalid, wsT.Cells(it, jt))
                            ElseIf val = "o" Then
                                picture = wsT.Pictures.AddPicture(My.Resources.e_learn1, wsT.Cells(it, jt))
                            ElseIf val = "io" Then
                                picture = wsT.Pictures.AddPicture(My.Resources.invalid_online, wsT.Cells(it, jt))
                            End If

                            wsT.Cells(it, jt).Value = ""
                            picture.Placement = DevExpress.Spreadsheet.Placement.FreeFloating
                            ' A picture taller than its row is shrunk to a square the height of
                            ' the row, so a 30-high picture in a 20-high row becomes 20 by 20.
                            ' Shorter pictures keep their size.
                            If picture.Height > wsT.Rows(it).Height Then
                                picture.Height = wsT.Rows(it).Height
                                picture.Width = picture.Height
                            End If
                        End If
                    Next
                Next
                wsT = Nothing
            End If

            '************************************ Корректировка листа План
            Dim MaxColumnCount As Integer = 0
            ' Plans marked eduWithoutPlan receive this sheet under the explanatory-note name
            ' instead of "План".
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetPlan", If(myRUP.reestr.eduWithoutPlan, "Пояснительная записка", "План"))
            MaxColumnCount = Math.Max(MaxColumnCount, CorrectPlan(wsT))

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetEduPart", "План образ.деятельности")
            MaxColumnCount = Math.Max(MaxColumnCount, CorrectPlan(wsT))

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetNIPart", "План науч. деятельности")


            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetCmptList", "Компетенции")
            If Not wsT Is Nothing Then
                For it = 0 To wsT.Rows.LastUsedIndex
                    wsT.Rows(it).AutoFit()
                Next
                wsT = Nothing
            End If
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetCmptDD", "Компетенции(2)")
            If Not wsT Is Nothing Then
                ' Only the last two used columns wrap their text. If the last used index is 7,
                ' columns 6 and 7 wrap. Rows are autofitted afterwards so their heights follow the
                ' wrapped text.
                Dim LasColumn As Integer = wsT.Columns.LastUsedIndex
                For jt = LasColumn - 1 To wsT.Columns.LastUsedIndex
                    wsT.Columns(jt).Alignment.WrapText = True
                Next
                For it = 0 To wsT.Rows.LastUsedIndex
                    wsT.Rows(it).AutoFit()
                Next
                wsT = Nothing
            End If
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetCmptPS", "Компетенции(3)")
            If Not wsT Is Nothing Then
                ' Every used column wraps here before the rows are autofitted; reversing the two
                ' loops would size rows for unwrapped text.
                For jt = 0 To wsT.Columns.LastUsedIndex
                    wsT.Columns(jt).Alignment.WrapText = True
                Next

                For it = 0 To wsT.Rows.LastUsedIndex
                    wsT.Rows(it).AutoFit()
                Next
                wsT = Nothing
            End If
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetPSCmpt", "Компетенции(4)")

            ' Sheets are named "Курс 1" up to "Курс <CountC>", in the same order as the PDF pages.
            For ii As Integer = 1 To myRUP.CountC
                wsT = CopyPagesExcel(WbE, PathSheet + "\sheetCourse" & ii, "Курс " & ii.ToString)
            Next

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetPrPrep", "Практическая  подготовка")
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetReduce", "Переаттестация")
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetPractices", "Практики")

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetKP", "Курсовые")
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetPivotTable", "Свод")
            If Not wsT Is Nothing Then
                ' Thin black borders are applied to the first two columns of every used row of the
                ' pivot sheet.
                For jt = 0 To 1
                    For it = 0 To wsT.Rows.LastUsedIndex
                        wsT.Cells(it, jt).Borders.SetAllBorders(Color.Black, BorderLineStyle.Thin)
                    Next
                Next

                wsT = Nothing
            End If

            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetGAK", "ГЭК (ВКР)")
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetGEK", "ГЭК")
            If myRUP.EduMag Then
                wsT = CopyPagesExcel(WbE, PathSheet + "\sheetVex", "Выпускные экзамены")
            End If
            ' The sheet name depends on EduSPO_NPO. The first column and the first row of this
            ' sheet are deleted after it is copied.
            wsT = CopyPagesExcel(WbE, PathSheet + "\sheetSpec", If(myRUP.EduSPO_NPO, "Комплексные", "Спец"))
            If Not wsT Is Nothing Then
                wsT.Columns(0).Delete()
                wsT.Rows(0).Delete()

                wsT = Nothing
            End If
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetNorms", "Нормы")
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetKaf", "Кафедры")
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetDiag", "Диаграмма")
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetAuds", "Кабинеты")
            wsT = CopyPagesExcel(WbE, PathSheet + "\\sheetNote", "Примечание")

            ' The first worksheet is removed, and whichever sheet then comes first becomes the
            ' active one.
            WbE.Worksheets.Remove(WbE.Worksheets(0))

            WbE.Worksheets.ActiveWorksheet = WbE.Worksheets(0)
            ' Every sheet is set to A4, whatever page size its section printed with.
            For Each wrk In WbE.Worksheets
                wrk.ActiveView.PaperKind = Printing.PaperKind.A4
            Next
            'Создание копии xls или xlsx
            If myRUP.Settings.Print.SaveToXLSX Then
                ' PathN still ends in TypeCN from the start, ".xls", even when xlsx content is
                ' written. TypeCN is changed afterwards so the file copied to CopyPath is named,
                ' for example, Plan.xlsx.
                WbE.SaveDocument(PathN, DevExpress.Spreadsheet.DocumentFormat.Xlsx)
                TypeCN = ".xlsx"
            Else
                WbE.SaveDocument(PathN, DevExpress.Spreadsheet.DocumentFormat.Xls)
                TypeCN = ".xls"
                ' Only the xls format triggers this check. The warning is appended to str, which
                ' is shown in the final message and returned to the caller.
                If MaxColumnCount > 255 Then
                    str &= If(str = "", "", vbCrLf) & "Обратите внимание, что вкладка План имеет очень большое число столбцов, из-за ограничения формата xls она будет урезана!"
                End If
            End If
            sheetHeaders.Dispose()
        End If

        StatusProgress(95, "", 1)

        ' The Sheets folder is removed right after the merge in both branches; the merged file in
        ' strPath stays until it has been copied out.
        System.IO.Directory.Delete(PathSheet, True)

        Dim pfil As String = ""


        'Работа с индексом
        If myRUP.flagMELRADEX Then
            ' The start year, when present, becomes a prefix ending in a space. The faculty
            ' abbreviation, when a faculty row exists, becomes a suffix starting with "_".
            Dim rn As String = If(GetValueIsDBNull(myRUP.MyPlanRow("ГодНачалаПодготовки")).ToString <> "", GetValueIsDBNull(myRUP.MyPlanRow("ГодНачалаПодготовки")).ToString + " ", "")
            Dim NrmShort As String = If(myRUP.MyPlanRow.ФакультетыRow IsNot Nothing, "_" & GetStrValueIsDBNull(myRUP.MyPlanRow.ФакультетыRow("Сокращение")), "")
            ' The target becomes CopyPath\<EduLevel>\<date><_faculty>\<T or C>\<year ><SpecCode>.
            ' The date uses yyyyMMdd for EduDPO and yyMMdd otherwise; T is used for type_copy 0
            ' and C for any other value.
            CopyPath = Path.Combine(CopyPath, myRUP.Title.EduLevel & "\" & If(myRUP.EduDPO, DateAndTime.Now.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture), DateAndTime.Now.ToString("yyMMdd", System.Globalization.CultureInfo.InvariantCulture)) & NrmShort & "\" & If(type_copy = 0, "T", "C")) & "\" & rn & myRUP.Title.SpecCode
            If Not System.IO.Directory.Exists(CopyPath) Then
                System.IO.Directory.CreateDirectory(CopyPath)
            End If
            Dim MELRADEX As New clMELRADEX(myRUP)

            ' The index read from CopyPath fills lstInfoFiles. New rows collect in
            ' lstNewInfoFiles, and the index is rewritten only when that list is non-empty.
            MELRADEX.ReadFileIndexCSV(CopyPath)

            If MELRADEX.lstInfoFiles.Count = 0 Then
                MELRADEX.lstNewInfoFiles.Add(MELRADEX.CreateInfoFile(MyFN + TypeCN, type_copy))
                MELRADEX.WriteFileIndexCSV(CopyPath)
            Else
                ' Each existing entry is tested with el(tmpCreateInfoFile). The first True result
                ' means the file is already listed, so no row is added and the index is left
                ' unwritten.
                Dim tmpCreateInfoFile = MELRADEX.CreateInfoFile(MyFN + TypeCN, type_copy)
                Dim flagfound As Boolean = False
                For Each el In MELRADEX.lstInfoFiles
                    If el(tmpCreateInfoFile) Then
                        flagfound = True
                        Exit For
                    End If
                Next

                If Not flagfound Then
                    MELRADEX.lstNewInfoFiles.Add(tmpCreateInfoFile)
                End If

                If MELRADEX.lstNewInfoFiles.Count > 0 Then
                    MELRADEX.WriteFileIndexCSV(CopyPath)
                End If
            End If

        End If
        '** Конец - работа с индексом

        Try
            ' The final copy overwrites any earlier file of the same name. When the target is
            ' locked, up to five further attempts are made, each preceded by a warning; in
            ' hidemode the attempts follow each other without a dialog.
            IO.File.Copy(PathN, IO.Path.Combine(CopyPath, MyFN + TypeCN), True)
        Catch ex As Exception
            For i As Integer = 1 To 5
                Try
                    If hidemode OrElse System.Windows.Forms.MessageBox.Show("Копия плана уже была создана ранее и в данный момент открыта. Закройте файл копии и нажмите ОК для продолжения сохранения новой копии.", "Ошибка [Осталось попыток:" & (5 - i).ToString + "]", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                        IO.File.Copy(PathN, IO.Path.Combine(CopyPath, MyFN + TypeCN), True)
                        Exit For
                    End If
                Catch ex2 As Exception
                    If i = 5 Then
                        ' After the fifth failed attempt, a random suffix is appended, e.g.
                        ' Plan_123456.xls. If that copy fails too, the exception reaches the
                        ' caller. pfil keeps the suffix so the final message names the file
                        ' actually written.
                        pfil = "_" & New Random().Next.ToString()
                        If Not hidemode Then System.Windows.Forms.MessageBox.Show("Ошибка сохранения файла копии. Вероятно копия плана уже была создана ранее и в данный момент открыта. Файл копии будет сохранен с новым именем: " + MyFN + pfil + TypeCN, "Запрос подтверждения", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                        IO.File.Copy(PathN, IO.Path.Combine(CopyPath, MyFN + pfil + TypeCN), True)
                    End If
                End Try
            Next
        End Try
        Try
            ' Cleanup failure does not fail the copy. It is shown as a warning, or in hidemode
            ' appended to the returned text.
            System.IO.Directory.Delete(strPath, True)
        Catch ex As Exception
            Dim str2 As String = "При очистке временных файлов произошла ошибка. Попробуйте удалить папку " + strPath + " вручную"
            If Not hidemode Then
                Windows.Forms.MessageBox.Show(str2, "Ошибка", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Else
                str &= If(str = "", "", vbCrLf) & str2
            End If
        End Try
        StatusProgress(100, TransSheet & "/Готово!", 1)

        If Not hidemode Then
            ' The success message also lists any collected warnings and offers to open Explorer
            ' with the written file selected.
            If MsgBox("Копия " + MyFN + pfil + TypeCN + " успешно создана в папке " + CopyPath + If(str <> "", vbCrLf + str, "") + vbCrLf + "Открыть папку?", MsgBoxStyle.YesNo, "Сообщение") = MsgBoxResult.Yes Then
                Shell("explorer /select, """ + Path.Combine(CopyPath, MyFN + pfil + TypeCN) + """", AppWinStyle.NormalFocus)
            End If
        End If
        StatusProgress(100, "", 2)
        ' An empty string means success without warnings; any text here is an error or a collected
        ' warning.
        Return str
    End Function

End Class
