' Copies the IsSevenDaysInLastWeekGYP value from the CRUP given to the constructor into each plan
' file listed in ucSelectFilesForExportParamGYP. OK loads each file as a clsWorkSpace, changes and
' saves only default-type plans, and lists unreadable files in a final warning.
Imports System.IO
Imports SOLBEFEN

Public Class dlgSetParamForGYPinPlans
    Private RUP As CRUP

    Public Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        RUP = vRUP
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Dim wCount As Integer = 0, wI As Integer = 0
        Dim wListOfLockedFiles As String = ""

        ucSelectFilesForExportParamGYP.ProgressBar1.Maximum = 100
        wCount = ucSelectFilesForExportParamGYP.listFiles.Count

        If (ucSelectFilesForExportParamGYP.listFiles.Count = 0) Then
            MsgBox("Не выбран ни один файл учебного плана", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        wI = 1

        For Each wFileName As String In ucSelectFilesForExportParamGYP.listFiles

            ' DoEvents and Me.Update let the label and progress bar repaint during the loop.
            Application.DoEvents()
            ucSelectFilesForExportParamGYP.lblInfo.Text = wFileName
            ' wI starts at 1, so the last file reaches 100; with 3 files the bar shows 33, 67
            ' (rounded), then 100.
            ucSelectFilesForExportParamGYP.ProgressBar1.Value = wI * 100 / wCount
            Me.Update()


            Dim wWorkSpace As New clsWorkSpace(wFileName, False, "", "", "", OfflineDB, Nothing)
            ' A workspace without a PParamRow is treated as a file that could not be changed.
            If (Not wWorkSpace Is Nothing) AndAlso (Not wWorkSpace.PParamRow Is Nothing) Then
                ' Plans of any other TypeGYP are skipped and not reported.
                If (GetValueIsDBNull(wWorkSpace.PParamRow("TypeGYP")) = TypeGYP.DefaultGYP) Then
                    wWorkSpace.PParamRow("IsSevenDaysInLastWeekGYP") = RUP.PlanParamRow("IsSevenDaysInLastWeekGYP")
                    ' Saves to the same path, keeping the creation info and recording the current
                    ' version, the RUP's minimum version and the current time.
                    wWorkSpace.SaveToFile(wFileName, New PlAppInfo(wWorkSpace.AppInfo.CrAppVer, wWorkSpace.AppInfo.CrWrite, _
                                                                   MyApplicationVersionNum, RUP.MinVersionNum, _
                                                                   wWorkSpace.AppInfo.RUPHead, wWorkSpace.AppInfo.LastName, wWorkSpace.AppInfo.LastWrite, wFileName, Date.Now))
                End If
            Else
                ' Each entry is a tab, a dash, the file name without its folder, and a line feed.
                wListOfLockedFiles = wListOfLockedFiles & vbTab & "- " & Path.GetFileName(wFileName) & vbLf
            End If


            wI = wI + 1
        Next
        If (wListOfLockedFiles = "") Then
            MessageBox.Show("Процесс выполнен успешно", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            MessageBox.Show("Ошибка при попытке внести изменения в следующие файлы: " & vbLf & wListOfLockedFiles, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' The result is OK even when some files were listed as failed.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
