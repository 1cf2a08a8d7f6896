''' <summary>
''' A user control that fills listFiles with paths of .plx files, picked either one by one or as the
''' contents of a folder. Picking files replaces the list and disables the subfolder checkbox.
''' Picking a folder replaces the list with that folder's own .plx files and enables the checkbox.
''' Ticking or clearing the checkbox then adds or removes the .plx files of every nested subfolder
''' of the last picked folder.
''' </summary>
Public Class ucSelectFiles
    'Выборка файлов учебных планов
    Public listFiles As List(Of String)
    ''' <summary>
    ''' Last picked folder; the subfolder toggle works on it, and it stays empty until a folder is
    ''' picked.
    ''' </summary>
    Dim selectedPath As String = ""

    Public Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        listFiles = New List(Of String)
    End Sub

    Private Sub bSrs_Click(sender As System.Object, e As System.EventArgs) Handles bSrs.Click
        Dim openFilePlansDialog As New OpenFileDialog()

        openFilePlansDialog.Filter = "Файлы учебных планов (*.plx)|*.plx;"
        openFilePlansDialog.Multiselect = True

        ' On Cancel the list and the text box keep their earlier content.
        If openFilePlansDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            chkIncludeSubFolders.Enabled = False
            txtSource.Text = ""
            listFiles.Clear()
            For Each file In openFilePlansDialog.FileNames
                listFiles.Add(file)
                ' Names are joined with "; ", so picking a.plx and b.plx shows "a.plx; b.plx; ".
                txtSource.Text &= IO.Path.GetFileName(file) & "; "
            Next file

            txtSource.Tag = openFilePlansDialog.FileNames
        End If
        openFilePlansDialog.Dispose()
    End Sub

    Private Sub bSrcFolder_Click(sender As Object, e As System.EventArgs) Handles bSrcFolder.Click
        Dim SrcOpenDialog As New FolderBrowserDialog

        If SrcOpenDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            chkIncludeSubFolders.Enabled = True
            selectedPath = SrcOpenDialog.SelectedPath
            txtSource.Text = selectedPath
            listFiles.Clear()
            For Each file In IO.Directory.GetFiles(selectedPath, "*.plx")
                listFiles.Add(file)
            Next
            ' The checkbox keeps its state from earlier picks, so if it is already ticked the
            ' subfolders are scanned at once.
            If chkIncludeSubFolders.Checked Then
                GetFilesFromSubDir(selectedPath)
            End If
        End If
        SrcOpenDialog.Dispose()

    End Sub

    Private Sub ucSelectFiles_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        tpHint.SetToolTip(bSrs, "Выбрать файлы учебных планов")
        tpHint.SetToolTip(bSrcFolder, "Выбрать папку с файлами учебных планов")
    End Sub

    Private Sub chkIncludeSubFolders_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIncludeSubFolders.CheckedChanged
        If chkIncludeSubFolders.Checked Then
            GetFilesFromSubDir(selectedPath)
        Else
            RemoveFilesFromSubDir(selectedPath)
        End If
    End Sub

    Private Sub GetFilesFromSubDir(ByVal path As String)

        ' Each call adds the files of the direct subfolders and then recurses into them, so the
        ' folder passed in contributes none of its own files.
        If IO.Directory.GetDirectories(path).Length <> 0 Then
            For Each sdir As String In IO.Directory.GetDirectories(path)
                For Each file In IO.Directory.GetFiles(sdir, "*.plx")
                    listFiles.Add(file)
                Next

                GetFilesFromSubDir(sdir)
            Next
        End If

    End Sub

    Private Sub RemoveFilesFromSubDir(ByVal path As String)
        If IO.Directory.GetDirectories(path).Length <> 0 Then
            For Each sdir As String In IO.Directory.GetDirectories(path)

                For Each file In IO.Directory.GetFiles(sdir, "*.plx")

                    ' Remove drops only the first matching entry.
                    listFiles.Remove(file)

                Next

                RemoveFilesFromSubDir(sdir)
            Next
        End If
    End Sub

End Class
