''' <summary>
''' Runs a correction over every plan file chosen in the embedded file selector, opening each as a
''' workspace and passing it to the CGD_RUP object given to the constructor. Failed file names are
''' gathered into one list and shown in a single message at the end, after which the dialog closes
''' with OK.
''' </summary>
Public Class dlgChangePlanFiles
    Dim DesRUP As CGD_RUP

    Public Sub New(ByVal vDesRUP As CGD_RUP)

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.DesRUP = vDesRUP
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim iFiles As Integer = 0, iFilesCounter As Integer = 0, ErrorList As String = ""
        ucSelectFilesForChange.ProgressBar1.Maximum = 100
        iFiles = ucSelectFilesForChange.listFiles.Count

        ' Besides warning the user, this keeps iFiles above zero for the progress division below.
        If ucSelectFilesForChange.listFiles.Count = 0 Then
            MsgBox("Не выбран ни один файл учебного плана", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        iFilesCounter = 1
        For Each filePath As String In ucSelectFilesForChange.listFiles
            ' Lets the label and progress bar repaint between files while the loop holds the UI
            ' thread.
            Application.DoEvents()
            ucSelectFilesForChange.lblInfo.Text = filePath
            ' The counter starts at 1, so with 3 files the bar reads 33, 67 and then 100.
            ucSelectFilesForChange.ProgressBar1.Value = CInt(iFilesCounter * 100 / iFiles)
            Me.Update()

            ' A file that cannot be opened throws; a damaged one loads without a plan row. Either is
            ' listed, and the next file is corrected.
            Try
                Dim wsPlan As New SOLBEFEN.clsWorkSpace(filePath, False, "", "", "", Constants.OfflineDB, Nothing)
                If Not wsPlan.PRow Is Nothing Then
                    DesRUP.DCmpt.CorrectCmptPS(filePath, wsPlan)
                Else
                    ErrorList = ErrorList & vbTab & "- " & System.IO.Path.GetFileName(filePath) & vbLf
                End If
            Catch
                ErrorList = ErrorList & vbTab & "- " & System.IO.Path.GetFileName(filePath) & vbLf
            End Try
            iFilesCounter += 1
        Next

        If ErrorList = "" Then
            MessageBox.Show("Процесс выполнен успешно", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Ошибка при попытке проверить отличия в следующих файлах: " + vbLf + ErrorList, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' OK is returned even when some files were listed as failed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
