' A dialog for batch-editing a user-built list of plan files. Each file is loaded into a
' clsWorkSpace, and the checked operations run through a clBeltaRen and a clDistrKontactHours
' built on that workspace's plds. The file is then saved back to its own path. Every file shares
' the CRUP given to the constructor. After closing, callers can read flagOK and FileList to learn
' which saves failed.
Imports SOLBEFEN

Public Class dlgBeltaRen
    Dim myRUP As CRUP
    Dim WS As clsWorkSpace = Nothing
    Public flagOK As Boolean
    Public FileList As New List(Of String)

    Public Sub New(vRUP As CRUP)
        MyBase.New()
        InitializeComponent()
        myRUP = vRUP
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        flagOK = True
        ProgressBar1.Properties.Minimum = 0  'сбрасываем значения для строки прогресса
        ' The range is 0 to the file count, so each processed file advances the bar by exactly
        ' one.
        ProgressBar1.Properties.Maximum = lstListFiles.Items.Count
        ProgressBar1.EditValue = 0
        lblProc.Text = Format(0.0, "0%")
        Application.DoEvents()
        Dim i As Integer = 0

        For Each flPlan As String In lstListFiles.Items.Cast(Of String)().ToList()
            i += 1
            ProgressBar1.EditValue = i
            lblComment.Text = System.IO.Path.GetFileName(flPlan)
            ' With 3 files, the second gives 2/3, which formats as "67%".
            lblProc.Text = Format(i / lstListFiles.Items.Count, "0%")
            ' The loop runs on the UI thread, so DoEvents lets the bar and labels repaint between
            ' files.
            Application.DoEvents()

            Dim planWS As New clsWorkSpace(flPlan, True, "", "", "", Constants.OfflineDB, Nothing)
            If planWS IsNot Nothing Then
                Dim beltaRen As clBeltaRen = New clBeltaRen(myRUP, planWS.plds)
                Dim distrKontactHours As New clDistrKontactHours(myRUP, "2960", planWS.plds)
                ' All column additions happen before any operation below runs, whichever boxes are
                ' checked.
                If chkDistributeKontactH.Checked Then
                    distrKontactHours.AddVZColumn()
                End If
                If chkImportPrInSem.Checked Then
                    beltaRen.AddVZColumn()
                End If

                ' The operations always run in this fixed order, whatever order the boxes were
                ' ticked in.
                If chkDistributeKontactH.Checked Then distrKontactHours.DistributeKontactHours()    'распределение контактных часов
                If chkImportPrInSem.Checked Then beltaRen.ImportPrHoursInSem()    'импорт часов из практики в семинары
                If chkChangeFakult.Checked Then beltaRen.ChangeFacult()   'Замена факультативов по выборам
                If chkAddCmptPrDPract.Checked Then beltaRen.AddCmptPrDPract()   'дополнить практику компетенциями практики
                If chkMoveHoursOnSession.Checked Then beltaRen.MoveHoursOnSession()    'перенести часы из установочных сессий

                If chkClearLekGIA.Checked Then beltaRen.ClearLecGIA()

                Try
                    planWS.SaveToFile(flPlan, Nothing)
                Catch ex As Exception
                    ' A failed save is recorded and the loop moves on to the next file. Only
                    ' access-denied errors show a message.
                    FileList.Add(flPlan)
                    flagOK = False
                    If ex.GetType Is GetType(System.UnauthorizedAccessException) Then
                        MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Try
            End If

        Next

        ' The result is OK even if some saves failed, so callers must check flagOK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bOpenFile_Click(sender As Object, e As EventArgs) Handles bOpenFile.Click
        Dim fl As New OpenFileDialog
        fl.Multiselect = True
        fl.Filter = FilterOpenFile
        fl.Title = "Выберите файл учебного плана ВО по очно-заочной ф.о."
        If fl.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Duplicates are not filtered, so a file added twice is processed twice.
            lstListFiles.Items.AddRange(fl.FileNames)
        End If
    End Sub

    Private Sub bDeleteFile_Click(sender As Object, e As EventArgs) Handles bDeleteFile.Click
        Dim selArray As New ArrayList
        ' Selected items are copied first, because removing items during the enumeration would
        ' shift SelectedIndices.
        For Each index As Integer In lstListFiles.SelectedIndices
            selArray.Add(lstListFiles.Items(index))
        Next
        If selArray.Count = 0 Then MessageBox.Show("Не выбран ни один файл", "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Information)
        For Each val As Object In selArray
            lstListFiles.Items.Remove(val)
        Next
    End Sub
End Class
