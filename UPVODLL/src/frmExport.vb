''' <summary>
''' Batch-converts chosen plans into Excel or PDF copies in a target folder and keeps a coloured log
''' in a grid. Sources come from an open-file dialog as paths or from a database plan picker as plan
''' codes, and FromDB records which. StartPause toggles Stoped, checks the inputs, then loads each
''' plan into a hidden frnMain by setting Main.file_name, exports it and disposes it. The fields n,
''' i and s hold the run's position, which the ProgressUpd callback reads while a plan exports.
''' Closing is blocked while a run is going, and the bOK button both starts and pauses.
''' </summary>
Public Class frmExport
    ''' <summary>
    ''' True means idle. The form starts idle, so the first click on bOK flips it to running.
    ''' </summary>
    Private stopp As Boolean = True
    ''' <summary>
    ''' Besides storing the flag, the setter swaps the bOK picture, so every change of run state
    ''' goes through here to keep the button in step.
    ''' </summary>
    Private Property Stoped() As Boolean 'пауза
        Get
            Return stopp
        End Get
        Set(ByVal value As Boolean)
            stopp = value
            If stopp Then
                bOK.BackgroundImage = My.Resources.Play
            Else
                bOK.BackgroundImage = My.Resources.stop_img
            End If
        End Set
    End Property
    ''' <summary>
    ''' One-based index of the plan being processed, used for the counter label and the progress
    ''' bar.
    ''' </summary>
    Dim n As Integer = 0
    ''' <summary>
    ''' Total number of plans in the run. It is the divisor for the progress percentage.
    ''' </summary>
    Dim i As Integer = 0
    ''' <summary>
    ''' The current source entry. The For Each loop in StartPause uses this field as its variable so
    ''' ProgressUpd can name the plan. It holds a path or a plan code.
    ''' </summary>
    Dim s As String = ""

    ''' <summary>
    ''' When True, txtSource.Tag holds database plan codes rather than file paths. This changes the
    ''' prefix put in Main.file_name and the fallback target folder.
    ''' </summary>
    Private FromDB As Boolean = False

    Private ReadOnly Property CopyT As Integer
        Get
            If Me.rbExcel.Checked Then Return 1 Else Return 2
        End Get
    End Property

    Public Sub New()
        Me.ConstructForm()
        txtTarget.Text = DefTrgtPath()
        bSrcBD.Visible = Not OfflineDB
    End Sub

    ''' <summary>
    ''' Presets the sources and target so a run can start without dialogs. A type of 1 selects Excel
    ''' and any other value selects PDF.
    ''' </summary>
    Public Sub New(ByVal files As String(), ByVal target As String, Optional type As Integer = 1)
        Me.ConstructForm()
        txtSource.Tag = files
        txtTarget.Text = target
        If type = 1 Then rbExcel.Checked = True Else rbPDF.Checked = True
        bSrcBD.Visible = Not OfflineDB
    End Sub

    Public Sub ConstructForm()
        Me.InitializeComponent()
        txtSource.Text = "Выберите план(ы)"
        ' Hides the header row and fixed column so the log shows as one wide column of messages.
        gridLog.Row(0).Visible = False
        gridLog.Column(0).Visible = False
        gridLog.Column(1).Width = 1000
    End Sub

    Private Function DefSrsPath() As String
        Return IO.Path.GetDirectoryName(Application.ExecutablePath) & "\MPlany"
    End Function
    Private Function DefTrgtPath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\TelleZo\Copies"
    End Function

    Private Sub bOK_Click(sender As System.Object, e As System.EventArgs) Handles bOK.Click
        StartPause()
    End Sub

    Public Sub StartPause()
        ' A click while running sets Stoped and returns here. The loop below sees it after its
        ' next DoEvents and aborts before the next plan.
        Stoped = Not Stoped
        If Stoped Then Exit Sub
        If txtSource.Tag Is Nothing Then
            MessageBox.Show("Не указаны планы, для которых необходимо выполнить операцию. Укажите планы.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Stoped = True : Exit Sub
        End If

        If txtTarget.Text = "" Then
            ' If the user accepts, a database run falls back to the default copies folder and a
            ' file run uses the folder of the first selected file.
            If MessageBox.Show("Путь к папке, в которую необходимо поместить результаты не указан. Поместить планы в папку с исходными планами?", "Ошибка", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then txtTarget.Text = If(FromDB, DefTrgtPath(), IO.Path.GetDirectoryName(CType(txtSource.Tag, String())(0))) Else Stoped = True : Exit Sub
        End If
        If Not IO.Directory.Exists(txtTarget.Text) Then
            If MessageBox.Show("Путь к папке, в которую необходимо поместить результаты не существует. Хотите создать указанный каталог? Иначе укажите корректный путь.", "Ошибка", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Try : IO.Directory.CreateDirectory(txtTarget.Text) : Catch : MessageBox.Show("Не удалось создать указанный каталог. Возможно путь введен некорректно или недостаточно прав для создания каталога.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Stoped = True : Exit Sub
                End Try
            Else
                Stoped = True : Exit Sub
            End If
        End If
        sContainer.Panel1.Enabled = False

        Dim old_file_name As String = Main.file_name
        Dim files() As String = CType(txtSource.Tag, String())
        Dim trgt As String = txtTarget.Text
        Dim Opts As CElementsForPrint = Nothing
        Dim PS As CPrintSettings = Nothing

        ' For example, with 4 files the label counts from [ 1 of 4 ] and each finished plan adds
        ' 25 to the bar.
        i = files.Length
        n = 1
        Dim old_cursor As Windows.Forms.Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        AddRow("Отчет от " & DateTime.Now.ToString, True, False, 13)
        For Each s In files
            ' Pumps messages so a pause click can be handled between plans. A plan already
            ' exporting is not interrupted here.
            Application.DoEvents()
            If Stoped Then AbortRun(trgt, old_file_name, old_cursor) : Exit Sub
            If FromDB Then
                ' frnMain is built with Main.file_name as its load request. It is set per plan and
                ' restored after the run or abort.
                Main.file_name = "&loadDB_ID=" & s
            Else
                Main.file_name = "&fopen" & s
            End If
            Dim rm As frnMain
            Try
                rm = New frnMain(True)
                rm.pu = AddressOf ProgressUpd
            Catch ex As Exception
                ' A plan that fails to load reports the abort and leaves at once.
                Stoped = True : MessageBox.Show("Операция прервана из-за проблем с подгрузкой плана..." & vbNewLine & ex.Message) : AbortRun(trgt, old_file_name, old_cursor) : Exit Sub
            End Try
            ' A missing myRUP means the plan did not load. It is logged in red as an error and
            ' skipped, but n still advances so later counters stay right.
            If rm Is Nothing OrElse rm.myRUP Is Nothing Then
                AddRow("Ошибка! Не удалось загрузить план " & s & "!", False, True, 10)
                If rm IsNot Nothing Then rm.Designer?.Dispose() : rm.Close() : rm.Dispose()
                n += 1
                Continue For
            End If
            Dim fname As String = rm.myRUP.FileName
            lblInfo.Text = "[ " & n.ToString & " из " & i.ToString & " ] План: " & fname : Me.Update()
            AddRow(fname, True, True, 11)
            Try
                If chkUseSettings.Checked Then
                    ' Print options are asked for only on the first loaded plan. Later plans reuse
                    ' Opts and get the first plan's print settings copied in.
                    If Opts Is Nothing Then
                        Dim dp As New DialogPrint(rm.Designer, "", If(rbExcel.Checked, -2, -1), trgt)
                        ' Cancelling the dialog falls back to printing everything with fresh
                        ' default settings. If chkUseSettings is off, Opts stays Nothing for the
                        ' export.
                        If dp.ShowDialog = Windows.Forms.DialogResult.OK Then Opts = dp.Options : PS = rm.myRUP.Settings.Print Else Opts = New CElementsForPrint : Opts.PrintAll = True : PS = New CPrintSettings
                    Else
                        rm.myRUP.Settings.Print = PS
                    End If
                End If
                ' The 1 or 2 code matches CopyT. An empty returned string means success, and any
                ' text is logged as the problems found.
                Dim er As String = rm.ExportPDForExcel(If(rbExcel.Checked, 1, 2), trgt, Opts)
                If er = "" Then
                    AddRow("Копия плана " & fname & " успешно создана.", , , 10)
                Else
                    AddRow("При создании копии плана " & fname & " обнаружены проблемы: " & vbNewLine & er, , , 10)
                End If
            Catch ex As Exception
                AddRow("При создании копии плана " & fname & " произошла ошибка." & vbNewLine & ex.Message, , , 10)
            End Try
            ' The hidden main form is torn down after each plan, with its designer first, before
            ' the next one loads.
            rm.Designer?.Dispose() : rm.Close() : rm.Dispose()
            GC.Collect()
            ' With n = 2 and i = 4 this sets the bar to 50 after the second plan.
            ProgressBar1.Value = CInt((n * 100) / i)
            Me.Update()
            n += 1
        Next
        ' Clears the shared counters so a late ProgressUpd call or the next run starts from a
        ' clean state.
        n = 0 : i = 0 : s = ""
        sContainer.Panel1.Enabled = True
        Stoped = True
        Main.file_name = old_file_name
        Me.Cursor = old_cursor
        If chkOpenDir.Checked Then Dim p : p = New System.Diagnostics.Process : p = System.Diagnostics.Process.Start(trgt)
        If chkSaveLog.Checked Then SaveLog(trgt)
        ' With chkClose set, a finished run closes the form with OK. Stoped is already True here,
        ' so FormClosing allows it.
        If chkClose.Checked Then Me.DialogResult = Windows.Forms.DialogResult.OK : Me.Close()
    End Sub

    ''' <summary>
    ''' Reports an aborted run, puts back Main.file_name, the cursor and the enabled panel, and offers to
    ''' save the log.
    ''' </summary>
    Private Sub AbortRun(ByVal trgt As String, ByVal old_file_name As String, ByVal old_cursor As Windows.Forms.Cursor)
        AddRow("Операция была прервана пользователем или программой (в случае критической ошибки)...", True, True, 10) : sContainer.Panel1.Enabled = True : Main.file_name = old_file_name : Me.Cursor = old_cursor
        If chkSaveLog.Checked AndAlso MessageBox.Show("Операция прервана. Хотите сохранить текущий отчет?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then SaveLog(trgt)
    End Sub

    Private Sub SaveLog(ByVal target As String)
        ' Writes the grid as HTML to log.htm in the target folder, replacing any earlier log
        ' there, then opens it with the shell.
        gridLog.ExportToHTML(target & "\log.htm")
        Dim p As New System.Diagnostics.Process
        p = System.Diagnostics.Process.Start(target & "\log.htm")
    End Sub

    ''' <summary>
    ''' Appends one wrapped, bold italic row. The head flag makes it blue and takes precedence over
    ''' err, where 2 is red, 1 is orange and anything else is grey.
    ''' </summary>
    Private Sub AddRow(ByVal text As String, Optional ByVal head As Boolean = False, Optional ByVal border As Boolean = True, Optional ByVal fsize As Integer = 10, Optional ByVal err As Integer = 0)
        With gridLog
            .Rows += 1
            With .Cell(.Rows - 1, 1)
                .Text = text : .WrapText = True : .Alignment = FlexCell.AlignmentEnum.MiddleLeft
                If border Then .Border(7) = FlexCell.LineStyleEnum.Single
                .FontBold = True : .FontItalic = True
                .FontSize = fsize
                If head Then .ForeColor = Color.Blue Else If err = 2 Then .ForeColor = Color.Red Else If err = 1 Then .ForeColor = Color.Orange Else .ForeColor = Color.DimGray
                ' Focusing the new cell and auto-fitting its row keep the latest message visible
                ' and its wrapped text fully shown.
                .SetFocus()
            End With
            .Row(.Rows - 1).AutoFit()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Called by frnMain during an export with a percentage for the current plan. It spreads that
    ''' percentage across the whole run.
    ''' </summary>
    Private Sub ProgressUpd(ByVal value As Integer, ByVal text As String, ByVal err_text As String)
        Application.DoEvents()
        lblInfo2.Text = text
        ' For example, n = 2, i = 4 and value = 50 give (100 + 50) / 4 = 37.5, which CInt rounds
        ' to 38.
        ProgressBar1.Value = CInt(((n - 1) * 100 + value) / i)
        If err_text <> "" Then AddRow("При выполнении операции для плана " & IO.Path.GetFileName(s) & " произошла ошибка '" & err_text & "'" & vbNewLine, , , 10)
        Me.Update()
    End Sub

    Private Sub bSrs_Click(sender As System.Object, e As System.EventArgs) Handles bSrs.Click
        SelectSources()
    End Sub
    Private Sub bSrcBD_Click(sender As Object, e As EventArgs) Handles bSrcBD.Click
        Dim frm As New DRANOLOR.frmPlans(True, False) : frm.Text &= " Укажите планы, для которых необходимо выполнить операцию и нажмите ОК."
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtSource.Text = ""
            Dim l As New List(Of String)
            ' Each picked row adds its file name to the display text and its code to the list that
            ' becomes the source Tag.
            For Each p As SOLBEFEN.dsSOLBEFEN.ПланыRow In frm._GetPlans
                txtSource.Text &= p.ИмяФайла & "; " : l.Add(p.Код.ToString)
            Next
            txtSource.Tag = l.ToArray
            txtTarget.Text = DefTrgtPath() : FromDB = True
        End If
    End Sub

    Private Sub txtSource_DoubleClick(sender As System.Object, e As System.EventArgs) Handles txtSource.DoubleClick
        SelectSources()
    End Sub

    Private Sub SelectSources()
        Dim [of] As New OpenFileDialog
        [of].Multiselect = True
        ' After a selection the text holds file names and not a folder, so the default plans
        ' folder is normally used.
        If txtSource.Text = "" Or Not IO.Directory.Exists(txtSource.Text) Then [of].InitialDirectory = DefSrsPath() Else [of].InitialDirectory = txtSource.Text
        [of].Title = "Укажите планы, для которых необходимо выполнить операцию и нажмите ОК."
        If [of].ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSource.Text = ""
            For Each fn As String In [of].FileNames
                txtSource.Text &= IO.Path.GetFileName(fn) & "; "
            Next
            txtSource.Tag = [of].FileNames
            txtTarget.Text = DefTrgtPath() : FromDB = False
        End If
    End Sub

    Private Sub bTrgt_Click(sender As System.Object, e As System.EventArgs) Handles bTrgt.Click
        Dim fb As New FolderBrowserDialog
        If txtTarget.Text = "" Or Not IO.Directory.Exists(txtTarget.Text) Then
            ' With no valid target, the default copies folder is offered unless the source text is
            ' itself an existing folder.
            If (txtSource.Text = "" Or Not IO.Directory.Exists(txtSource.Text)) Then fb.SelectedPath = DefTrgtPath() Else fb.SelectedPath = txtSource.Text
        Else
            fb.SelectedPath = txtTarget.Text
        End If
        fb.ShowNewFolderButton = True : fb.Description = "Укажите папку, в которую необходимо поместить результаты"
        If fb.ShowDialog = Windows.Forms.DialogResult.OK Then txtTarget.Text = fb.SelectedPath
    End Sub

    Private Sub frmExport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Refuses to close while a run is in progress, so the loop never continues against a
        ' disposed form.
        e.Cancel = Not Stoped
    End Sub

    Private Sub bOK_MouseHover(sender As System.Object, e As System.EventArgs) Handles bOK.MouseHover
        ' The tooltip names the action the next click will take: start when idle, abort while
        ' running.
        ttInfo.Show(If(Stoped, "Запуск", "Прервать"), Me.bOK)
    End Sub
End Class
