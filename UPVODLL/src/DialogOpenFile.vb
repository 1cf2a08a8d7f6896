' Lets the user pick a curriculum-plan file and returns the choice to the code that shows the
' form. It builds a folder from the chosen location (default, user-chosen, or two network paths
' read from the registry), the education-level radio buttons and an optional year subfolder. It
' then lists the files whose parsed education form and study form match the current filter, shows
' a preview of the highlighted file, and on open validates the file and closes. Every change of
' location, level, year or extension ends in SetMainPath followed by RefreshFileList. The
' extension choices live in DTableExt, whose Visible flags are rewritten per level and bound to
' the lookup editor. After the form closes, the caller reads ActionCode, RInfo and Main.file_name.
Imports SOLBEFEN
Imports SOLBEFEN.clsStructWS
Imports System.Xml
Imports System.IO
Imports Microsoft.Win32
Imports FastReport
Imports FastReport.Utils
Imports FlexCell
Imports System.Math
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing

Public Class DialogOpenFile
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Result code read after the form closes: 0 on cancel or on a rejected file after parsing, 1
    ''' when a file was accepted by OpenFile, 2 when a new file is requested.
    ''' </summary>
    Public ActionCode As Integer    'Код действия
    ''' <summary>
    ''' Shared by OpenFile, MiniFileReader and RefreshFileList, each of which replaces it. After a
    ''' list refresh it describes the last file scanned, not the selected one.
    ''' </summary>
    Public RInfo As RUPInfo = Nothing
    Private fPathMain As String   'Путь к файлам по умолчанию
    Private fPathUsers As String  'Путь к файлам пользователя
    Private fUOPath As String     'Путь к сетевому ресурсу учебного отдела
    Private fNetPath As String    'Путь к сетевому ресурсу
    ''' <summary>
    ''' Registry values kept unchanged. SetMainPath resets fUOPath and fNetPath from these on every
    ''' call before appending the level and year parts.
    ''' </summary>
    Private fUOPathBase As String    'Путь к сетевому ресурсу учебного отдела в реестре
    Private fNetPathBase As String   'Путь к сетевому ресурсу в реестре
    ''' <summary>
    ''' Becomes True only once the setup key was found, so later ReadPath calls skip the registry.
    ''' </summary>
    Private readreg As Boolean = False        'Признак того, что пути уже прочитаны
    ''' <summary>
    ''' One row per entry of the Ext property (ID 0..15). Visible marks which extensions the lookup
    ''' editor offers for the current education level.
    ''' </summary>
    Private DTableExt As DataTable 'Таблица расширений

    ''' <summary>
    ''' Filter used by RefreshFileList: a file is listed when its education form equals EduForm and
    ''' its form type equals FormType or FormType2, except in the FormType = 2 case.
    ''' </summary>
    Private EduForm As Integer
    Private FormType As Integer
    Private FormType2 As Integer
    Public MinNewModAppVersion As Integer = 40000

    ''' <summary>
    ''' Order matters here: the table must exist and be filled before RefreshExtList binds it, and
    ''' ReadPath must supply the base network paths before SetMainPath builds folders from them.
    ''' </summary>
    Private Sub DialogOpenFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        animatedImage = New Bitmap(My.Resources.loading42)
        PictureEdit1.Visible = False
        PictureEdit1.Enabled = True
        ActionCode = 0

        EduForm = 2              'Бакалавриат
        FormType = 1             'Очная
        FormType2 = 3            'Очно-заочная

        CreateDTable()
        FillDTable()
        RefreshExtList()
        ReadPath()
        SetMainPath()
        ' The user path starts at the application folder until the user browses for another one.
        fPathUsers = Main.AppPath
        rbPathUsers.Text = fPathUsers
        Main.file_name = ""
        GroupBoxFileInfo.Visible = False
        ' Sets the filter fields and extension list from whichever level radio button is checked
        ' at load, replacing the defaults assigned above.
        ExtControlsFormat()
        RefreshFileList()
    End Sub

    ''' <summary>
    ''' ID is the primary key so that ChangeVisibleExt can reach rows with Rows.Find(id).
    ''' </summary>
    Private Sub CreateDTable()
        DTableExt = New DataTable
        DTableExt.Columns.Add(New DataColumn("ID", Type.GetType("System.Int32")))
        DTableExt.Columns.Add(New DataColumn("Ext", Type.GetType("System.String")))
        DTableExt.Columns("ID").Unique = True
        DTableExt.Columns("Ext").DefaultValue = ""
        DTableExt.Columns.Add(New DataColumn("Visible", Type.GetType("System.Boolean")))
        DTableExt.Columns("Visible").DefaultValue = False
        DTableExt.PrimaryKey = New DataColumn() {DTableExt.Columns("ID")}
    End Sub

    ''' <summary>
    ''' Loops 0 To 15 to match every code the Ext property maps; codes 0 (".pl*") and 1 (".plx")
    ''' start visible because every level shows them.
    ''' </summary>
    Private Sub FillDTable()
        Dim drowExt As DataRow
        For ik As Integer = 0 To 15
            drowExt = DTableExt.NewRow
            drowExt("ID") = ik
            drowExt("Ext") = Ext(ik)
            drowExt("Visible") = (ik = 0 Or ik = 1)
            DTableExt.Rows.Add(drowExt)
        Next
    End Sub

    ''' <summary>
    ''' Reads the two base network paths from the Common subkey of the setup key under
    ''' HKEY_LOCAL_MACHINE. An absent value leaves the field Nothing, and SetMainPath's comparisons
    ''' with "" treat Nothing as "not set", which disables that radio button.
    ''' </summary>
    Private Sub ReadPath()
        If Not readreg Then
            Dim registry_key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\DORVONOR Laboratory\\Setup")
            If registry_key IsNot Nothing Then
                Dim tmp As RegistryKey = registry_key.OpenSubKey("Common")
                If tmp IsNot Nothing Then
                    fNetPathBase = CStr(tmp.GetValue("NetPath"))
                    fUOPathBase = CStr(tmp.GetValue("UOPath"))
                    fUOPath = fUOPathBase
                    fNetPath = fNetPathBase
                    tmp.Close()
                End If
                registry_key.Close()
                readreg = True
            End If
            registry_key = Registry.CurrentUser.OpenSubKey("Software\\DORVONOR Laboratory\\Service")
            If registry_key IsNot Nothing Then
                Dim tmp As RegistryKey = registry_key.OpenSubKey("Common")
                If tmp IsNot Nothing Then tmp.Close()
                registry_key.Close()
            End If
        End If
    End Sub

    'Вызывается при открытиии файла как по кнопке, так и по DoubleClick
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click, ListViewFiles.DoubleClick
        ' Handles both the open button and a double click. The list's SelectedIndex is -1 when
        ' nothing is selected, and the indexer throws; the Catch turns that into a prompt to
        ' select a file.
        Dim file_name$ = ""
        Try
            file_name = CStr(ListViewFiles.Items(ListViewFiles.SelectedIndex))
        Catch ex As Exception
            MsgBox("Необходимо выбрать файл в списке!", vbCritical, "Ошибка")
            Exit Sub
        End Try

        ' The file can vanish between listing and opening, so it is checked again; in that case
        ' the list is rebuilt instead.
        If System.IO.File.Exists(System.IO.Path.Combine(MyPath, file_name)) Then
            OpenFile(System.IO.Path.Combine(MyPath, file_name), False, True)
            ' The error flag is not used here; success is read from ActionCode. OpenFile closes
            ' the form only when it accepts the file.
            If ActionCode = 1 Then Main.file_name = System.IO.Path.Combine(MyPath, file_name)
        Else
            MessageBox.Show("Выбранный файл не был найден! Список файлов будет обновлен.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshFileList()
        End If
    End Sub

    'По кнопке "Открыть" в форме ‘выбора пользовательского файла’
    Private Sub btnOpenUserFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenUserFile.Click
        ' Opens a file from anywhere on disk, bypassing the folder list, with the same validation
        ' as a list selection.
        Dim FileOpenDialog As OpenFileDialog = New OpenFileDialog
        FileOpenDialog.Filter = Main.FilterOpenFile
        FileOpenDialog.Title = "Выберите файл учебного плана ВО"
        If FileOpenDialog.ShowDialog() = DialogResult.OK Then
            Dim fname As String = FileOpenDialog.FileName
            OpenFile(fname, False, True)
            If ActionCode = 1 Then Main.file_name = fname
        End If
    End Sub

    'Процедура непосредственного открытия файла
    Public Sub OpenFile(ByVal fname As String, Optional ByRef flag_err As Boolean = False, Optional ByVal message As Boolean = True)
        ' ActionCode is set to 1 first, and each rejection after parsing resets it to 0. flag_err
        ' is ByRef so that callers can detect a missing file or an unsupported standard; message =
        ' False suppresses every dialog.
        ActionCode = 1
        'Проверки: если файл не найден, или пустое имя файла - выход
        If Not File.Exists(fname) Then
            If message Then MessageBox.Show("Указанный файл не был найден!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            flag_err = True
            Exit Sub
        End If
        RInfo = New RUPInfo(fname, Nothing, False, False)
        If RInfo.FError Then
            If message Then MsgBox(If(RInfo.Message = "", "Неопознанная ошибка!", RInfo.Message), MsgBoxStyle.Exclamation, "Ошибка")
            ActionCode = 0
            Exit Sub
        End If

        ' And binds tighter than Or, so this rejects any GOS below 3, and also NPO/SPO plans below
        ' 3.5. For example, an SPO plan with GOS 3.2 is rejected, while a bachelor plan with 3.2
        ' passes.
        If RInfo.GOS < 3 Or (RInfo.EduForm = EduForms.NPO Or RInfo.EduForm = EduForms.SPO) And RInfo.GOS < 3.5 Then 'ФГОС-3 и выше
            If message Then MsgBox("Загружать можно только файлы учебных планов под " & If(RInfo.EduForm = EduForms.NPO Or RInfo.EduForm = EduForms.SPO, "ФГОС-3+ поколения и выше", "ФГОС-3 поколения и выше") & " !", MsgBoxStyle.Exclamation, "Внимание!")
            ActionCode = 0
            flag_err = True
            Exit Sub
        End If

        If FileAlreadyOpen(fname) Then
            If message Then MsgBox("Файл " + fname + " уже открыт! Действие не выполнено", MsgBoxStyle.Exclamation, "Предупреждение")
            ActionCode = 0
            Exit Sub
        End If
        ' Closing here is the only path that leaves the form with an accepted file.
        Me.Close()
    End Sub

    'Сброс выбранного текста в StatusBar при изменении выбора пути к файлам и типу файлов
    Private Sub SelectFolderAndFileExt(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbPathMain.CheckedChanged, rbPathUsers.CheckedChanged, _
                rbNetPathUO.CheckedChanged, rbNetPathServer.CheckedChanged, _
                rbYearFolder.CheckedChanged, rbRoot.CheckedChanged, _
                rbeB.CheckedChanged, rbeM.CheckedChanged, _
                rbeI.CheckedChanged, rbeZ.CheckedChanged, _
                rbeA.CheckedChanged, rbeInt.CheckedChanged, _
                rbeOrd.CheckedChanged, rbDPO.CheckedChanged, _
                rbNPO.CheckedChanged, rbSPO.CheckedChanged
        ' Only the education-level buttons change the filter fields and the extension list; the
        ' location and year buttons skip ExtControlsFormat.
        If sender.Equals(rbeB) Or sender.Equals(rbeM) Or sender.Equals(rbeI) Or sender.Equals(rbeZ) Or sender.Equals(rbeA) _
           Or sender.Equals(rbeInt) Or sender.Equals(rbeOrd) Or sender.Equals(rbDPO) Or sender.Equals(rbNPO) Or sender.Equals(rbSPO) Then _
            ExtControlsFormat()
        LookUpExtEdit.Visible = True
        If rbPathMain.Checked Then
            rbPathMain.Image = My.Resources.check
        Else
            rbPathMain.Image = Nothing
        End If
        If rbNetPathUO.Checked Then
            rbNetPathUO.Image = My.Resources.check
        Else
            rbNetPathUO.Image = Nothing
        End If
        If rbNetPathServer.Checked Then
            rbNetPathServer.Image = My.Resources.check
        Else
            rbNetPathServer.Image = Nothing
        End If
        If rbPathUsers.Checked Then
            rbPathUsers.Image = My.Resources.check
        Else
            rbPathUsers.Image = Nothing
        End If
        ' CheckedChanged fires for the button being unchecked as well as for the newly checked
        ' one. Acting only when sender is checked rebuilds the path and the list once per switch.
        ' Checked is late-bound on sender.
        If sender.Checked = True Then
            SetMainPath()
            RefreshFileList()
        End If
    End Sub

    'Установка удобного формата для формы при включении определенной положении
    Private Sub ExtControlsFormat()
        ' Clears all highlights in GroupBox1 first, then highlights the checked level and sets
        ' EduForm, FormType and FormType2 for the file filter. Only the first checked button in
        ' this chain is used.
        Dim colInactTitle As Color = SystemColors.InactiveCaption
        Dim ctrl As Control
        For Each ctrl In GroupBox1.Controls
            ctrl.BackColor = Color.Transparent
        Next
        If rbeI.Checked Then
            rbeI.BackColor = colInactTitle
            EduForm = EduForms.Specialist
            FormType = 1
            FormType2 = 3 'Очно-з
        ElseIf rbeB.Checked Then
            rbeB.BackColor = colInactTitle
            EduForm = EduForms.Bachelor
            FormType = 1
            FormType2 = 3 'Очно-з
        ElseIf rbeM.Checked Then
            rbeM.BackColor = colInactTitle
            EduForm = EduForms.Master
            FormType = 1
            FormType2 = 3
        ElseIf rbeZ.Checked Then
            rbeZ.BackColor = colInactTitle
            ' EduForm is not changed in this branch because RefreshFileList ignores the education
            ' form when FormType is 2 and compares only the form type.
            FormType = 2
            FormType2 = 2
        ElseIf rbeA.Checked Then
            rbeA.BackColor = colInactTitle
            EduForm = EduForms.PhD
            FormType = 1
            FormType2 = 3
        ElseIf rbeInt.Checked Then
            rbeInt.BackColor = colInactTitle
            EduForm = EduForms.Intern
            FormType = 1
            FormType2 = 3
        ElseIf rbeOrd.Checked Then
            rbeOrd.BackColor = colInactTitle
            EduForm = EduForms.Ordinator
            FormType = 1
            FormType2 = 3
        ElseIf rbDPO.Checked Then
            rbDPO.BackColor = colInactTitle
            EduForm = EduForms.ContinuingProfEducation
            FormType = 1
            FormType2 = 3
        ElseIf rbNPO.Checked Then
            rbNPO.BackColor = colInactTitle
            EduForm = EduForms.NPO
            FormType = 1
            FormType2 = 3
        ElseIf rbSPO.Checked Then
            rbSPO.BackColor = colInactTitle
            EduForm = EduForms.SPO
            FormType = 1
            FormType2 = 3
        End If

        ' Visibility must be updated before RefreshExtList rebinds the lookup, so that the
        ' rebinding can tell whether the current extension is still offered.
        ChangeVisibleExt()
        RefreshExtList()
    End Sub

    'Изменение видимости в Ext
    Private Sub ChangeVisibleExt()
        Dim drow As DataRow

        ' Every row is hidden, then the level's rows are shown. IDs 0 and 1 always stay visible.
        ' For example, Specialist adds IDs 4 and 5 (".pli.xml", ".pli"), and bachelor or master
        ' adds IDs 2 and 3.
        If Not DTableExt Is Nothing Then
            For Each drow In DTableExt.Rows
                drow("Visible") = False
            Next
            DTableExt.Rows.Find(0)!Visible = True
            DTableExt.Rows.Find(1)!Visible = True
            If rbeI.Checked Then
                DTableExt.Rows.Find(4)!Visible = True
                DTableExt.Rows.Find(5)!Visible = True
            ElseIf rbeB.Checked Or rbeM.Checked Then
                DTableExt.Rows.Find(2)!Visible = True
                DTableExt.Rows.Find(3)!Visible = True
            ElseIf rbeA.Checked Then
                DTableExt.Rows.Find(6)!Visible = True
                DTableExt.Rows.Find(7)!Visible = True
                DTableExt.Rows.Find(8)!Visible = True
            ElseIf rbeInt.Checked Then
                DTableExt.Rows.Find(9)!Visible = True
            ElseIf rbeOrd.Checked Then
                DTableExt.Rows.Find(10)!Visible = True
            ElseIf rbeZ.Checked Then
                DTableExt.Rows.Find(11)!Visible = True
                DTableExt.Rows.Find(12)!Visible = True
            ElseIf rbNPO.Checked Then
                DTableExt.Rows.Find(13)!Visible = True
            ElseIf rbSPO.Checked Then
                DTableExt.Rows.Find(14)!Visible = True
                DTableExt.Rows.Find(15)!Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Year subfolders apply only under the default and the two network locations, so the year
    ''' group is disabled for the user-chosen folder.
    ''' </summary>
    Private Sub SelectPath(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPathMain.CheckedChanged, rbPathUsers.CheckedChanged, rbNetPathServer.CheckedChanged, rbNetPathUO.CheckedChanged
        GroupBoxFolder.Enabled = rbPathMain.Checked Or rbNetPathUO.Checked Or rbNetPathServer.Checked
    End Sub

    'Процедура, реагирующая на выбор в комбинированном списке с годами
    Private Sub ComboBoxYears_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxYears.SelectedValueChanged
        ' Checking rbYearFolder raises its CheckedChanged, which already rebuilds the path and
        ' list; the direct refresh is needed only when it was already checked.
        If Not rbYearFolder.Checked Then
            rbYearFolder.Checked = True
        Else
            SetMainPath()
            RefreshFileList()
        End If
    End Sub

    'По кнопке выбора папки пользователя
    Private Sub btnSelectUsersFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUsersFolder.Click
        ' The folder is created if missing so the browser can start in it.
        If Not Directory.Exists(fPathUsers) Then
            Directory.CreateDirectory(fPathUsers)
        End If
        FolderBrowser.SelectedPath = fPathUsers
        If FolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fPathUsers = FolderBrowser.SelectedPath
            rbPathUsers.Text = fPathUsers
            ' Both branches rebuild the list because fPathUsers changed even when the radio button
            ' was already selected.
            If Not rbPathUsers.Checked Then
                rbPathUsers.Checked = True
                RefreshFileList()                            'Обноление списка файлов
            Else
                RefreshFileList()                            'Обноление списка файлов
            End If
        End If
    End Sub

    Private Sub ListViewFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFiles.SelectedIndexChanged
        Dim list_item_text As String = ""
        Try
            ' An empty selection makes the indexer throw, and the preview is then skipped without
            ' a message.
            list_item_text = CStr(ListViewFiles.Items(ListViewFiles.SelectedIndex))
        Catch ex As Exception
            Exit Sub
        End Try
        ' Selecting a file only previews it; opening goes through OpenFile.
        MiniFileReader(MyPath & "\" & list_item_text)
    End Sub

#Region "Отображение служебной информации о выбранном (обведенном) файле"

    'Отображение служебной информации о файле
    Private Sub MiniFileReader(ByVal vfile_name As String)
        ' Parses the file with RUPInfo and, if it parsed, fills the info group. New-format files
        ' (NewDS) are read through a full workspace dataset, while older XML files are walked node
        ' by node. Either failure hides the group and shows the error text.
        RInfo = New RUPInfo(vfile_name, Nothing, False, False)
        If RInfo.FError Then 'Некорректный файл
            GroupBoxFileInfo.Visible = False
            MsgBox(If(RInfo.Message = "", "Неопознанная ошибка!", RInfo.Message), MsgBoxStyle.Exclamation, "Ошибка")
            'Отображает наличие ошибки???!!! (открытие выбранного файла)
        Else
            ' Main.file_name is set during preview, so after this it holds the previewed path
            ' until OpenFile or another preview changes it.
            Main.file_name = vfile_name
            Dim strPrimech As String = ""
            ' Courses 1..7 map to row indexes 0..6; semesters 1..CountI map to columns 0..CountI-1
            ' of strCoursesInfo.
            Dim koursov As Integer = 7   'число отображаемых курсов
            Dim strCoursesInfo(,) As String = New String(-1, -1) {}
            Dim studentsCount() As Integer = New Integer(-1) {}
            Dim groupsCount() As Integer = New Integer(-1) {}
            ReDim strCoursesInfo(koursov - 1, RInfo.CountI - 1)
            ReDim studentsCount(koursov - 1)
            ReDim groupsCount(koursov - 1)
            Dim xnTitul As XmlNode = Nothing
            If RInfo.NewDS Then

                ' Loads the whole plan into a dataset so that titles, contingent and schedule
                ' cells can be queried. Row 0 of Планы is taken as the plan.
                Dim C_DocDS As New clsWorkSpace(False, 0, 0.0, "", "", "", OfflineDB, Nothing)    'DS в новом варианте
                C_DocDS.LoadFromFile(Main.file_name) 'Заполнение основной части документа
                strPrimech = GetStrValueIsDBNull(C_DocDS.plds.Планы.Rows(0)("Титул"))

                Dim WeekCount As Integer = 0

                Try
                    ' Number of parts per week for the plan's schedule (the row whose Код equals
                    ' the plan's КодГрафика). If the lookup fails, WeekCount stays 0 and every
                    ' semester total below becomes 0.
                    WeekCount = GetValueIsDBNull(C_DocDS.plds.ПланыНовыеГрафики.Select("Код=" & C_DocDS.plds.Планы.Rows(0)("КодГрафика"))(0)("КоличествоЧастейВНеделе"))
                Catch ex As Exception

                End Try

                ' Any failure here hides the file information and reports the error.
                Try ' ВРЕМЕННО ДЛЯ ОПРЕДЕЛЕНИЯ ЗАВИСАНИЯ ОТКРЫТИЯ ФАЙЛА
                    ' The ?. operator leaves the label empty when no row has that code, instead of
                    ' throwing.
                    lblEduForm.Text = C_DocDS.plds.ФормаОбучения.FindByКод(RInfo.FormType)?.ФормаОбучения
                    lblSpec.Text = C_DocDS.plds.ООП.FindByКод(CInt(GetValueIsDBNull(C_DocDS.plds.Планы.Rows(0)("КодООП"))))?.Шифр
                    lblYearBegin.Text = CStr(GetValueIsDBNull(C_DocDS.plds.Планы.Rows(0)("ГодНачалаПодготовки")))

                    mPrimechEdit.Text = SOLBEFEN.[Global].RtfToText(CStr(GetStrValueIsDBNull(C_DocDS.plds.Планы.Rows(0)("Примечание"))))

                    For ik As Integer = 1 To koursov
                        ' Students are summed over all contingent rows of the course, while the
                        ' group count comes from the first row only.
                        Dim rowPlanCont() As SOLBEFEN.dsSOLBEFEN.ПланыКонтингентRow = C_DocDS.plds.ПланыКонтингент.Select("Курс=" & ik)
                        If rowPlanCont.Length > 0 Then
                            studentsCount(ik - 1) = CInt(GetValueIsDBNull(C_DocDS.plds.ПланыКонтингент.Compute("Sum(ЧислоОбучающихся)", "Курс=" & ik)))
                            groupsCount(ik - 1) = CInt(GetValueIsDBNull(rowPlanCont(0)("ЧислоГрупп")))
                        End If


                        ' For each course and semester, ycr counts the week parts taken by cells
                        ' of the GYPSymbol.Autumn activity code.
                        For jk As Integer = 1 To RInfo.CountI
                            Dim ycr As Integer = 0
                            For Each rowPGY As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In C_DocDS.plds.ПланыГрафикиЯчейки.Select("КодГрафика=" & C_DocDS.plds.Планы.Rows(0)("КодГрафика") & " and Курс=" & ik & " and Семестр=" & jk & " and КодВидаДеятельности=" & SOLBEFEN.[Global].GYPSymbol.Autumn)
                                ' Each matching cell adds WeekCount divided by the number of cells
                                ' in the same week. With WeekCount 6, a week stored as one cell
                                ' adds 6, and a week split into 6 cells adds 1 per cell, so a
                                ' whole week always counts WeekCount parts.
                                ycr += WeekCount / GetValueIsDBNull(C_DocDS.plds.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодГрафика=" & C_DocDS.plds.Планы.Rows(0)("КодГрафика") & " and Курс=" & ik & " and Семестр=" & jk & " and НомерНедели=" & rowPGY.НомерНедели))
                            Next
                            Dim ZnakVSetke As String = ""
                            ' Converts ycr into text. With CountD 1 the value is printed as is,
                            ' keeping its sign.
                            Select Case RInfo.CountD
                                Case 1
                                    ZnakVSetke = If(ycr = 0, "", If(ycr > 0, CStr(ycr), "-" & CStr(-ycr)))
                                Case Else
                                    ZnakVSetke = If(ycr < 0, "-", "")
                                    If ycr < 0 Then ycr = -ycr
                                    ' Whole weeks come first, then the remainder as a fraction of
                                    ' CountD. For example, CountD 6 and ycr 14 give "2 2/6", ycr 3
                                    ' gives " 3/6", and ycr -12 gives "-2".
                                    ZnakVSetke &= If(ycr \ RInfo.CountD > 0, ycr \ RInfo.CountD, "") & If(ycr Mod RInfo.CountD > 0, " " & CStr(ycr Mod RInfo.CountD) & "/" & CStr(RInfo.CountD), "")
                            End Select
                            strCoursesInfo(ik - 1, jk - 1) = ZnakVSetke
                        Next
                    Next

                Catch exUp As Exception
                    GroupBoxFileInfo.Visible = False
                    MsgBox(exUp.Message, MsgBoxStyle.Exclamation, "Ошибка")
                    Exit Sub
                End Try
            Else
                ' Older XML files: the title node holds specialty names, which are joined line by
                ' line into the info text, and the schedule, read per course.
                xnTitul = RInfo.Document.SelectSingleNode("//Документ/План/Титул")
                ReDim strCoursesInfo(koursov - 1, RInfo.CountI - 1)
                If Not xnTitul Is Nothing Then
                    For Each xn In xnTitul.ChildNodes
                        Select Case xn.Name
                            Case "Утверждение"
                                'дата утверждения
                            Case "Специальности"
                                For Each xnSpec In xn.ChildNodes
                                    strPrimech = strPrimech & If(strPrimech <> "", vbNewLine, "") & GetStrAttrib(xnSpec, "Название")
                                Next
                            Case "ГрафикУчПроцесса"
                                For Each xnGr In xn.ChildNodes
                                    If xnGr.Name = "Курс" Then
                                        Dim NKurs As Integer = GetValAttrib(xnGr, "Ном")
                                        ' Course numbers outside 1..7 are ignored so that they
                                        ' cannot index past the arrays.
                                        If NKurs > 0 And NKurs <= koursov Then
                                            studentsCount(NKurs - 1) = CInt(GetValAttrib(xnGr, If(RInfo.EduForm = EduForms.PhD, "Аспирантов", "Студентов")))
                                            groupsCount(NKurs - 1) = CInt(GetValAttrib(xnGr, "Групп"))
                                            ' In the old layout, semester week strings are
                                            ' attributes on the course node: НедОсень for semester
                                            ' 1, НедВесна for 2, and Нед3, Нед4 and so on after
                                            ' that. In the newer layout they are on child Семестр
                                            ' nodes.
                                            If RInfo.OldVer Then
                                                For jk As Integer = 1 To RInfo.CountI
                                                    Dim Swork$ = ""
                                                    Select Case jk
                                                        Case 1
                                                            Swork$ = "НедОсень"
                                                        Case 2
                                                            Swork$ = "НедВесна"
                                                        Case Is > 2
                                                            Swork$ = "Нед" & jk
                                                    End Select
                                                    strCoursesInfo(NKurs - 1, jk - 1) = GetStrAttrib(xnGr, Swork$)
                                                Next
                                            Else
                                                For Each xn1 In xnGr.ChildNodes
                                                    If xn1.Name = "Семестр" Then
                                                        Dim NSemestr = CInt(GetValAttrib(xn1, "Ном"))
                                                        ' Semester numbers outside 1..CountI are skipped to
                                                        ' stay inside strCoursesInfo.
                                                        If NSemestr > 0 And NSemestr <= RInfo.CountI Then
                                                            strCoursesInfo(NKurs - 1, NSemestr - 1) = GetStrAttrib(xn1, "СтрНедТО")
                                                        End If
                                                    End If
                                                Next
                                            End If      'Вариант чтения печати УП
                                        End If
                                    End If
                                Next
                        End Select
                    Next
                End If
            End If
            ' From here both formats share the display code. The labels set only in the new-format
            ' branch are filled from RInfo below for old files.
            lblFileName.Text = Main.file_name
            lblApplicationName.Text = RInfo.AppName & " v " & RInfo.AppVersion & " от " & RInfo.AppDate
            lblUPInfo.Text = strPrimech
            Dim eduType As String = ""
            Select Case RInfo.EduForm
                Case EduForms.Specialist
                    eduType = "Специалитет"
                    lblSpecCode.Text = "Код специальности"
                Case EduForms.Bachelor
                    eduType = "Бакалавриат"
                    lblSpecCode.Text = "Код направления"
                Case EduForms.Master
                    eduType = "Магистратура"
                    lblSpecCode.Text = "Код направления"
                Case EduForms.PhD
                    eduType = "Аспирантура"
                    lblSpecCode.Text = "Код специальности"
                Case EduForms.Assistant
                    eduType = "Асcистентура"
                    lblSpecCode.Text = "Код специальности"
                Case EduForms.Intern
                    eduType = "Интернатура"
                    lblSpecCode.Text = "Код специальности"
                Case EduForms.Ordinator
                    eduType = "Ординатура"
                    lblSpecCode.Text = "Код специальности"
                Case EduForms.ContinuingProfEducation, EduForms.Not_Defined
                    eduType = "ДПО"
                    lblSpecCode.Text = "Код направления"
                Case Else
                    eduType = ""
            End Select
            ' Appends the program kind in lower case. For example, a bachelor plan with
            ' AcademicProg shows "Бакалавриат (академ. бакалавриат)".
            lblEduType.Text = eduType & If(RInfo.EduProg = EduProgs.AcademicProg, " (академ. " & eduType.ToLower & ")", If(RInfo.EduProg = EduProgs.AppliedProg, " (приклад." & eduType.ToLower & ")", ""))
            lblSaveInfo.Text = CStr(File.GetLastWriteTime(Main.file_name))
            If Not RInfo.NewDS Then
                lblEduForm.Text = RInfo.FormTypeStr
                lblSpec.Text = RInfo.SpecCode
                lblYearBegin.Text = RInfo.Year
            End If

            ' If the document has a Примечание node, its note attribute replaces any note set
            ' above.
            Dim xnPrimech As XmlNode = RInfo.Document.SelectSingleNode("//Документ/План/Примечание")
            If Not xnPrimech Is Nothing Then
                mPrimechEdit.Text = RtfToText(GetStrAttrib(xnPrimech, "note"))
            End If

            GroupBoxFileInfo.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Strings shorter than 7 characters and strings whose first 7 characters lack "\rtf" are
    ''' returned unchanged. Otherwise the RTF is loaded into a temporary RichTextBox, and its plain
    ''' Text is returned; for example, "{\rtf1\ansi ..." is converted.
    ''' </summary>
    Private Function RtfToText(ByVal rtf As String) As String
        If rtf.Length < 7 Then
            RtfToText = rtf
            Exit Function
        End If

        If rtf = "" Then
            RtfToText = ""
            Exit Function
        ElseIf Not rtf.Substring(0, 7).Contains("\rtf") Then
            RtfToText = rtf
        Else
            Dim rich As Windows.Forms.RichTextBox = New System.Windows.Forms.RichTextBox
            rich.Rtf = rtf
            RtfToText = rich.Text
            rich.Dispose()
        End If
    End Function
#End Region

#Region "Вспомогательные служебные процедуры"

    'Возвращает путь к файлам в зависимости от состояния контрола выбора пути
    Public ReadOnly Property MyPath() As String
        Get
            ' Resolves the folder of the checked location button. The values are full folders
            ' after SetMainPath has appended the level and year parts.
            If rbPathMain.Checked Then
                Return fPathMain
            ElseIf rbPathUsers.Checked Then
                Return fPathUsers
            ElseIf rbNetPathUO.Checked Then
                Return fUOPath
            ElseIf rbNetPathServer.Checked Then
                Return fNetPath
            Else
                ' No location checked gives Nothing, and Directory.GetFiles in RefreshFileList
                ' then throws; that is caught there and leaves the list empty.
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Maps extension codes, which are also the DTableExt IDs, to suffixes. Code 0 is the wildcard
    ''' ".pl*", which lists every ".pl..." file. Codes outside 0..15 give "".
    ''' </summary>
    Default Public ReadOnly Property Ext(ByVal code As Integer) As String
        Get
            Select Case code
                Case 0
                    Return ".pl*"
                Case 1
                    Return ".plx"
                Case 2
                    Return ".plm.xml"
                Case 3
                    Return ".plm"
                Case 4
                    Return ".pli.xml"
                Case 5
                    Return ".pli"
                Case 6
                    Return ".plax"
                Case 7
                    Return ".pla"
                Case 8
                    Return ".pla.xml"
                Case 9
                    Return ".plex"
                Case 10
                    Return ".plox"
                Case 11
                    Return ".plz.xml"
                Case 12
                    Return ".plz"
                Case 13
                    Return ".onf"
                Case 14
                    Return ".osf"
                Case 15
                    Return ".zsf"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    'Возвращает выбранное расширение
    Public ReadOnly Property MyExt() As String
        Get
            ' Falls back to the wildcard ".pl*" when the lookup has no value or an empty one;
            ' otherwise the stored ID is turned back into its suffix.
            If LookUpExtEdit.EditValue Is Nothing Then
                Return ".pl*"
            ElseIf LookUpExtEdit.EditValue.ToString <> "" Then
                Return Ext(CInt(LookUpExtEdit.EditValue))
            Else
                Return ".pl*"
            End If
        End Get
    End Property

    'Установка пути к файлам в зависимости установленных параметров формы - что, где, какая ветка?
    Private Sub SetMainPath()

        Dim path As String           'Путь местоположения файла
        ' Every call starts again from the base paths, so earlier level or year suffixes never
        ' pile up.
        fPathMain = AppPath
        fUOPath = fUOPathBase   'Путь к сетевому ресурсу учебного отдела
        fNetPath = fNetPathBase   'Путь к основному сетевому ресурсу

        ' Level subfolder: Specialist uses IPlany, bachelor and master share MPlany, and
        ' postgraduate, intern and ordinator share APlany.
        Dim path_end As String = ""   'Конечная часть пути
        If rbeI.Checked Then
            path_end = "\IPlany"
        ElseIf rbeB.Checked Or rbeM.Checked Then
            path_end = "\MPlany"
        ElseIf rbeZ.Checked Then
            path_end = "\ZPlany"
        ElseIf rbeA.Checked Or rbeInt.Checked Or rbeOrd.Checked Then
            path_end = "\APlany"
        ElseIf rbNPO.Checked Or rbSPO.Checked Then
            path_end = "\SOPlany"
        End If

        ' The default location is used unless a network button is checked, in which case its base
        ' replaces it.
        path = fPathMain & path_end
        Dim Path_RootMain As String = fPathMain
        If rbNetPathUO.Checked Then
            path = fUOPath & path_end
            Path_RootMain = fUOPath
        End If

        If rbNetPathServer.Checked Then
            path = fNetPath & path_end
            Path_RootMain = fNetPath
        End If

        Try
            ' A missing level folder falls back to the location root, and a missing root falls
            ' back to the application folder. For example, if the MPlany folder is absent under
            ' AppPath, AppPath itself is used.
            If Not Directory.Exists(path) Then
                If Directory.Exists(Path_RootMain) Then
                    path = Path_RootMain
                Else
                    path = AppPath
                End If
            End If
        Catch
            Exit Sub
        End Try


        ' Every subfolder of the resolved path is offered as a year. The previous year text is
        ' kept if that folder still exists.
        Dim selyear As String = Me.ComboBoxYears.Text
        Dim dir_years() As String = Directory.GetDirectories(path)
        Me.ComboBoxYears.Items.Clear()
        For ik As Integer = 1 To dir_years.Length
            Dim DirInfo As New FileInfo(dir_years(ik - 1))
            Me.ComboBoxYears.Items.Add(DirInfo.Name)
            If DirInfo.Name = selyear Then
                ' The handler is detached while the text is set so that restoring the year does
                ' not re-enter SetMainPath and RefreshFileList from within this call.
                RemoveHandler ComboBoxYears.SelectedValueChanged, AddressOf ComboBoxYears_SelectedValueChanged
                Me.ComboBoxYears.Text = DirInfo.Name
                AddHandler ComboBoxYears.SelectedValueChanged, AddressOf ComboBoxYears_SelectedValueChanged
            End If
        Next

        ' The year folder is appended only when the year option is on and a year is chosen.
        If rbYearFolder.Checked And Me.ComboBoxYears.Text <> "" Then path &= "\" & Me.ComboBoxYears.Text
        Me.ComboBoxYears.DropDownWidth = DropDownWidth(Me.ComboBoxYears)

        ' Only the checked location stores the full path. The other buttons show their base plus
        ' the level part, and network buttons without a registry path are disabled and show a
        ' notice instead.
        If rbPathMain.Checked Then
            fPathMain = path
            rbPathMain.Text = fPathMain
            rbNetPathUO.Text = If(fUOPathBase <> "", fUOPathBase & path_end, "Не указан путь к ресурсу учебного отдела")
            rbNetPathUO.Enabled = fUOPathBase <> ""
            rbNetPathServer.Text = If(fNetPathBase <> "", fNetPathBase & path_end, "Не указан путь к ресурсу основного сервера")
            rbNetPathServer.Enabled = fNetPathBase <> ""
        End If
        If rbNetPathUO.Checked Then
            fUOPath = path
            rbNetPathUO.Text = fUOPath
            rbNetPathServer.Text = If(fNetPathBase <> "", fNetPathBase & path_end, "Не указан путь к ресурсу основного сервера")
            rbNetPathServer.Enabled = fNetPathBase <> ""
            rbPathMain.Text = AppPath & path_end
        End If
        If rbNetPathServer.Checked Then
            fNetPath = path
            rbNetPathUO.Text = If(fUOPathBase <> "", fUOPathBase & path_end, "Не указан путь к ресурсу учебного отдела")
            rbNetPathUO.Enabled = fUOPathBase <> ""
            rbNetPathServer.Text = fNetPath
            rbPathMain.Text = AppPath & path_end
        End If

    End Sub

    'Обновление списка выбора расширения
    Private Sub RefreshExtList()
        ' Rebinds the lookup to the visible rows, keeping the current extension if it is still
        ' visible and falling back to ID 0 otherwise. For example, ".plm" (ID 3) becomes ".pl*"
        ' after switching to Specialist, because ID 3 is then hidden.
        Dim cur_ext As Integer = 0
        If Not DTableExt Is Nothing Then
            Dim DRows() As DataRow
            ' MyExt is read before the data source is replaced, so it still reflects the previous
            ' selection.
            DRows = DTableExt.Select("Ext = '" & MyExt & "' AND [Visible]=true")
            If DRows.Length > 0 Then
                cur_ext = Convert.ToInt32(DRows(0).Item("ID"))
            End If
            Dim DView As DataView = New DataView(DTableExt)
            DView.RowFilter = "[Visible]=true"
            Me.LookUpExtEdit.Properties.DataSource = DView
            Me.LookUpExtEdit.Properties.DisplayMember = "Ext"
            Me.LookUpExtEdit.Properties.ValueMember = "ID"
            ' Setting EditValue can raise EditValueChanged, which rebuilds the path and file list
            ' again.
            Me.LookUpExtEdit.EditValue = cur_ext
        End If
    End Sub

    'Обновление списка соответствующих файлов
    Private Sub RefreshFileList()
        ' Each call takes a new generation number. DoEvents lets other handlers start a newer
        ' refresh, and the older loop notices the changed number and stops, so only the latest
        ' refresh finishes.
        RefreshGeneration += 1
        Dim myGeneration As Integer = RefreshGeneration
        ListViewFiles.Items.Clear()

        PictureEdit1.Visible = True
        ' Lets the loading image paint before the scan.
        Application.DoEvents()
        If myGeneration <> RefreshGeneration Then Exit Sub

        'Запретить обновление(перерисовку) списка файлов
        ListViewFiles.BeginUpdate()

        Dim listFiles() As String
        Try
            ' The pattern is "*" plus the extension, so ".pl*" gives "*.pl*". A bad or Nothing
            ' folder ends the refresh with an empty list.
            listFiles = Directory.GetFiles(MyPath, "*" & MyExt)
        Catch ex As Exception
            PictureEdit1.Visible = False
            ListViewFiles.EndUpdate()
            Exit Sub
        End Try

        For ik As Integer = 1 To listFiles.Length
            Dim file_name = CStr(listFiles(ik - 1))
            Try
                ' Every candidate file is parsed. A file that fails to parse, or throws, is
                ' silently left out.
                RInfo = New RUPInfo(file_name, Nothing, True, (Path.GetExtension(file_name).ToUpper = ".PLX"))
                If Not RInfo.FError Then
                    ' Not applies only to the comparison, giving (FormType <> 2 And form matches
                    ' And type is FormType or FormType2) Or (FormType = 2 And type = 2). For
                    ' ContinuingProfEducation, files with Not_Defined also match. For example,
                    ' with the bachelor defaults (1 and 3), a bachelor file of type 3 is listed
                    ' and a master file of type 1 is not.
                    If Not FormType = 2 And ((If(EduForm <> EduForms.ContinuingProfEducation, RInfo.EduForm = EduForm, RInfo.EduForm = EduForm OrElse RInfo.EduForm = EduForms.Not_Defined)) And (RInfo.FormType = FormType Or RInfo.FormType = FormType2)) Or
                       (FormType = 2 And RInfo.FormType = FormType) Then
                        ListViewFiles.Items.Add(Path.GetFileName(file_name))

                    End If
                End If
            Catch ex As Exception
            End Try
            Application.DoEvents()
            ' A newer refresh has started, so this one stops after restoring drawing.
            If myGeneration <> RefreshGeneration Then
                ListViewFiles.EndUpdate()
                Exit Sub
            End If
        Next

        PictureEdit1.Visible = False
        'Разрешить обновление(перерисовку) списка файлов
        ListViewFiles.EndUpdate()
        ' The preview and the search position are reset because the list contents changed.
        GroupBoxFileInfo.Visible = False
        SearchLastIndex = -1
        txtSearchText.Tag = ""
    End Sub
#End Region

#Region "Обработка событий для анимации"

    ''' <summary>
    ''' Index of the last match found by FindPlan; -1 means the next search starts at the top.
    ''' </summary>
    Private SearchLastIndex As Integer  'Индекс последней найденной строки
    ''' <summary>
    ''' Incremented by each RefreshFileList call so that an older, interrupted refresh can detect
    ''' that it was superseded.
    ''' </summary>
    Private RefreshGeneration As Integer  'Номер текущего обновления списка файлов
    Private animatedImage As Image

    Private Sub OnFrameChanged(ByVal o As Object, ByVal e As EventArgs)
    End Sub

#End Region

#Region "Обработка событий на форме"
    ''' <summary>
    ''' Leaves ActionCode 0 so that the caller opens nothing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionCode = 0
        Me.Close()
    End Sub
#End Region


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindPlan()
    End Sub

    ''' <summary>
    ''' Steps through the list, selecting the next item that contains the text, ignoring case unless
    ''' CheckBoxWithRegistr is checked. After the last match, it wraps to the top once, and it
    ''' reports "not found" only if the wrapped pass also finds nothing.
    ''' </summary>
    Private Sub FindPlan()
        Dim searchtext As String = txtSearchText.Text
        If Not CheckBoxWithRegistr.Checked Then
            searchtext = searchtext.ToUpper()
        End If

        If searchtext <> "" Then
            ' Tag holds the text of the previous search. A different text, or a last match at the
            ' end of the list, restarts from the top.
            If txtSearchText.Tag <> txtSearchText.Text Or SearchLastIndex + 1 >= ListViewFiles.Items.Count Then
                ' проверьте не новое ли слово или индекс подбирается к концу списка
                SearchLastIndex = -1
            End If

            If ListViewFiles.Items.Count > 0 Then
                Dim trigger_exit As Integer = 0

                ' The loop runs at most twice: first from after the last match, then, after a
                ' reset to -1, from the start. For example, with matches at 2 and 5 and
                ' SearchLastIndex 5, the first pass finds nothing and the second selects 2.
                While trigger_exit < 2
                    Dim isFindText As Boolean = False
                    'Цикл по элементам (строкам) списка
                    For ik As Integer = SearchLastIndex + 1 To ListViewFiles.Items.Count - 1
                        Dim sITem As String = ListViewFiles.Items(ik).ToString
                        If Not CheckBoxWithRegistr.Checked Then sITem = sITem.ToUpper

                        If InStr(sITem, searchtext) > 0 Then
                            ListViewFiles.SetSelected(ik, True)
                            SearchLastIndex = ik
                            isFindText = True
                            Exit For
                        End If
                    Next
                    If isFindText Then
                        Exit While
                    Else
                        If trigger_exit > 0 Then
                            SearchLastIndex = -1
                            MsgBox("Искомый техт не найден", MsgBoxStyle.Information, "Сообщение")
                            Exit While
                        Else
                            SearchLastIndex = -1
                        End If
                        trigger_exit = 1
                    End If
                End While
            End If
            ' Remembered so that pressing Find again with the same text continues from the last
            ' match.
            txtSearchText.Tag = txtSearchText.Text
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent creates the controls, so it has to run before any other code touches
    ''' them.
    ''' </summary>
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавьте код инициализации после вызова InitializeComponent().

    End Sub


    ''' <summary>
    ''' Leaves ActionCode 2 for the caller, which is expected to create a new file instead of
    ''' opening one.
    ''' </summary>
    Private Sub btnNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewFile.Click
        ActionCode = 2
        Me.Close()
    End Sub

    Private Sub btnDelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelFile.Click
        Dim curFname As String = ""
        Try
            ' Needs a selected list item. Without one, the indexer throws and the user is asked to
            ' select a file.
            curFname = CStr(ListViewFiles.Items(ListViewFiles.SelectedIndex))
        Catch ex As Exception
            MsgBox("Выберите файл, который Вы хотите удалить!", vbCritical, "Ошибка")
            Exit Sub
        End Try
        Dim result As DialogResult = MessageBox.Show("Вы действительно хотите удалить файл: " & vbNewLine & curFname, "Запрос подтверждения", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.OK Then
            ' The file is deleted only after confirmation and only if it still exists; the list is
            ' then rebuilt.
            If Not System.IO.File.Exists(MyPath & "\" & curFname) Then Exit Sub
            System.IO.File.Delete(MyPath & "\" & curFname)
            Me.RefreshFileList()
        End If
    End Sub

    ''' <summary>
    ''' A new extension changes the search pattern, so the path and the list are rebuilt.
    ''' </summary>
    Private Sub LookUpExtEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookUpExtEdit.EditValueChanged
        SetMainPath()
        RefreshFileList()
    End Sub

    ''' <summary>
    ''' Enter runs the same search as the Find button.
    ''' </summary>
    Private Sub txtSearchText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchText.KeyDown
        If e.KeyCode = Keys.Enter Then
            FindPlan()
        End If
    End Sub

    ''' <summary>
    ''' Measures each item with a temporary label's PreferredWidth. The width is at least the
    ''' combo's own width and at most 1000. For example, items up to 80 px on a 120 px combo give
    ''' 120, and a 1200 px item gives 1000.
    ''' </summary>
    Private Function DropDownWidth(ByVal myCombo As System.Windows.Forms.ComboBox) As Integer
        Dim maxWidth As Integer = 0
        Dim temp As Integer = 0
        Dim lbl As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        For Each obj As Object In myCombo.Items
            lbl.Text = obj.ToString()
            temp = lbl.PreferredWidth
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        lbl.Dispose()
        Return If(maxWidth <= 1000, If(maxWidth > myCombo.Width, maxWidth, myCombo.Width), 1000)
    End Function
End Class
