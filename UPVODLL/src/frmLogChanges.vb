''' <summary>
''' Shows the given table's rows in a grouped grid through a DataView; OK closes the dialog with an
''' OK result, and the save button passes the grid to SaveLog.
''' </summary>
Public Class frmLogChanges

    Public Sub New(dt As DataTable)

        ' Этот вызов является обязательным.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        GridLogControl.DataSource = New DataView(dt)
        ' Expanded here so every grouped row is visible on opening.
        GridLog.ExpandAllGroups()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btSaveLog_Click(sender As Object, e As EventArgs) Handles btSaveLog.Click
        DRANOLOR.Global.SaveLog(Me.GridLog)
    End Sub
End Class
