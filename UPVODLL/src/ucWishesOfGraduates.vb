Public Class ucWishesOfGraduates
    Private DesRUP As CGD_RUP = Nothing
    ''' <summary>
    ''' Set from DesRUP.RUP in Init, so Init must run before the button handler or
    ''' SetTextSelectWishes uses it.
    ''' </summary>
    Private RUP As CRUP = Nothing

    Sub Init(ByVal vDesRUP As CGD_RUP)
        DesRUP = vDesRUP
        RUP = DesRUP.RUP
        ' The IsSelect column appears first when all wishes are not hidden; index -1 hides it.
        gvWishes.Columns("IsSelect").VisibleIndex = If(Not DesRUP.RUP.HideAllWishesOfGraduates, 0, -1)
    End Sub

    Private Sub bbiSelectWithes_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSelectWithes.ItemClick
        ' Toggles the shared flag first, so the column, the button text and the data refill below
        ' all follow the new state.
        DesRUP.RUP.HideAllWishesOfGraduates = Not DesRUP.RUP.HideAllWishesOfGraduates
        gvWishes.Columns("IsSelect").VisibleIndex = If(Not RUP.HideAllWishesOfGraduates, 0, -1)
        SetTextSelectWishes()

        ' Refills the data with the inverse of the hide flag.
        DesRUP.DCmpt.FillDataWishesOfGraduates(Not DesRUP.RUP.HideAllWishesOfGraduates)
    End Sub

    Public Sub SetTextSelectWishes()
        Dim Caption As String = If(RUP.HideAllWishesOfGraduates, "Выбрать пожелания выпускников", "Скрыть невыбранные пожелания выпускников")
        Dim Img As Image = If(RUP.HideAllWishesOfGraduates, My.Resources.grayR, My.Resources.green_r)
        bbiSelectWithes.Caption = Caption
        bbiSelectWithes.ImageOptions.Image = Img
    End Sub
End Class
