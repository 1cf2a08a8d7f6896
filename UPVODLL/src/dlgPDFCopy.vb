''' <summary>
''' Lets the user pick a destination folder and, optionally, a replacement title PDF, each through a
''' system dialog, and exposes both choices as read-only properties; the folder starts from the path
''' given to the constructor, while the title stays an empty string until a file is chosen.
''' </summary>
Public Class dlgPDFCopy
    Private spath As String = ""
    Private stitle As String = ""

    Public Sub New(ByVal spath As String)
        InitializeComponent()
        Me.spath = spath
        txtPathForCopy.Text = spath
    End Sub

    Public ReadOnly Property CopyPath As String
        Get
            Return spath
        End Get
    End Property

    Public ReadOnly Property FileTitle As String
        Get
            Return stitle
        End Get
    End Property

    Private Sub bPathForCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPathForCopy.Click
        Dim fd As New System.Windows.Forms.FolderBrowserDialog
        ' Opening the browser at the current folder lets the user adjust the existing choice.
        fd.SelectedPath = spath
        fd.Description = "Выберите папку, в которую будут сохраняться копии"
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On cancel, spath and the textbox keep their previous values.
            spath = fd.SelectedPath
            txtPathForCopy.Text = spath
        End If
    End Sub

    Private Sub bAddTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAddTitle.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "PDF-файлы|*.pdf"
        fd.Title = "Выберите PDF-файл, которым хотите заменить Титул"
        ' With single selection, FileName holds exactly one full path.
        fd.Multiselect = False
        If fd.ShowDialog() = DialogResult.OK Then
            stitle = fd.FileName
            txtTitle.Text = stitle
        End If
    End Sub

    Private Sub txtPathForCopy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPathForCopy.TextChanged

    End Sub
End Class
