''' <summary>
''' Toolbar logic for a departments panel: Init stores the CGD_RUP holder, whose RUP object handles
''' the editor button and whose form's focused department row feeds a modal dialog; Init must run
''' before any click.
''' </summary>
Public Class ucKaf
    Private DesRUP As CGD_RUP = Nothing
    Private ReadOnly Property RUP As CRUP
        Get
            If DesRUP Is Nothing Then Return Nothing
            Return DesRUP.RUP
        End Get
    End Property

    Public Sub Init(DesRUP As UPVODLL.CGD_RUP)
        Me.DesRUP = DesRUP
        ' The editor button stays visible only when OfflineDB is True.
        If OfflineDB = False Then
            bbiRedactorKaf.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

    Private Sub bbiRedactorKaf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRedactorKaf.ItemClick
        RUP.KafEdit()
    End Sub

    Private Sub bbiCardKaf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCardKaf.ItemClick
        ' The row comes from the grid on the holder's form, reached through DesRUP.Form.
        Dim Kaf As SOLBEFEN.dsSOLBEFEN.КафедрыRow = DesRUP.Form.UcKaf1.GridKafedry.GetFocusedDataRow
        ' The dialog is disposed once it closes.
        Using NewItem As New UPVODLL.DialogObjects(DesRUP.RUP, Kaf)
            NewItem.ShowDialog()
        End Using
    End Sub
End Class
